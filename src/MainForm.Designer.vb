<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphicModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartRecordingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopRecordingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UploadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EraseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DateTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlarmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BottomStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.MessageToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SensorIdToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MeterIdToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ThmDataCountToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PortStatusToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartRecordingToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StopRecordingToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.UploadToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DownloadToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.EraseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.DateTimeToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlarmToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConnectToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.TopStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.DateTimeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ClientPanel = New System.Windows.Forms.Panel()
        Me.RelSetButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.PowerPictureBox = New System.Windows.Forms.PictureBox()
        Me.BacklightButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.MaxMinButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.TmpRhButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.HoldButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.RecButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.MeterPictureBox = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Open2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.Exit2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewGraph2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphicMode2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Connect2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Options2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartRecording2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopRecording2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.Upload2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Download2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.Erase2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.DateTime2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.Alarm2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.BottomStatusStrip.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TopStatusStrip.SuspendLayout()
        Me.ClientPanel.SuspendLayout()
        CType(Me.RelSetButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PowerPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BacklightButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxMinButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TmpRhButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HoldButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeterPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(288, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.toolStripSeparator, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(34, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(138, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewGraphToolStripMenuItem, Me.GraphicModeToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ViewGraphToolStripMenuItem
        '
        Me.ViewGraphToolStripMenuItem.CheckOnClick = True
        Me.ViewGraphToolStripMenuItem.Image = CType(resources.GetObject("ViewGraphToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewGraphToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.ViewGraphToolStripMenuItem.Name = "ViewGraphToolStripMenuItem"
        Me.ViewGraphToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ViewGraphToolStripMenuItem.Text = "&Graph"
        '
        'GraphicModeToolStripMenuItem
        '
        Me.GraphicModeToolStripMenuItem.Checked = True
        Me.GraphicModeToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GraphicModeToolStripMenuItem.Name = "GraphicModeToolStripMenuItem"
        Me.GraphicModeToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.GraphicModeToolStripMenuItem.Text = "Graphic &Window Mode"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem, Me.ToolStripSeparator7, Me.OptionsToolStripMenuItem, Me.ToolStripSeparator5, Me.StartRecordingToolStripMenuItem, Me.StopRecordingToolStripMenuItem, Me.ToolStripSeparator1, Me.UploadToolStripMenuItem, Me.DownloadToolStripMenuItem, Me.ToolStripSeparator2, Me.EraseToolStripMenuItem, Me.ToolStripSeparator3, Me.DateTimeToolStripMenuItem, Me.ToolStripSeparator4, Me.AlarmToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.Image = CType(resources.GetObject("ConnectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConnectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ConnectToolStripMenuItem.Text = "&Connect"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(149, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Image = CType(resources.GetObject("OptionsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OptionsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(149, 6)
        '
        'StartRecordingToolStripMenuItem
        '
        Me.StartRecordingToolStripMenuItem.Image = CType(resources.GetObject("StartRecordingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StartRecordingToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.StartRecordingToolStripMenuItem.Name = "StartRecordingToolStripMenuItem"
        Me.StartRecordingToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.StartRecordingToolStripMenuItem.Text = "&Start Recording..."
        '
        'StopRecordingToolStripMenuItem
        '
        Me.StopRecordingToolStripMenuItem.Image = CType(resources.GetObject("StopRecordingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StopRecordingToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.StopRecordingToolStripMenuItem.Name = "StopRecordingToolStripMenuItem"
        Me.StopRecordingToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.StopRecordingToolStripMenuItem.Text = "S&top Recording"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'UploadToolStripMenuItem
        '
        Me.UploadToolStripMenuItem.Image = CType(resources.GetObject("UploadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UploadToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Silver
        Me.UploadToolStripMenuItem.Name = "UploadToolStripMenuItem"
        Me.UploadToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UploadToolStripMenuItem.Text = "&Upload..."
        '
        'DownloadToolStripMenuItem
        '
        Me.DownloadToolStripMenuItem.Image = CType(resources.GetObject("DownloadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DownloadToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Silver
        Me.DownloadToolStripMenuItem.Name = "DownloadToolStripMenuItem"
        Me.DownloadToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DownloadToolStripMenuItem.Text = "&Download..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(149, 6)
        '
        'EraseToolStripMenuItem
        '
        Me.EraseToolStripMenuItem.Image = CType(resources.GetObject("EraseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EraseToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.EraseToolStripMenuItem.Name = "EraseToolStripMenuItem"
        Me.EraseToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EraseToolStripMenuItem.Text = "&Erase"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(149, 6)
        '
        'DateTimeToolStripMenuItem
        '
        Me.DateTimeToolStripMenuItem.Image = CType(resources.GetObject("DateTimeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DateTimeToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.DateTimeToolStripMenuItem.Name = "DateTimeToolStripMenuItem"
        Me.DateTimeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DateTimeToolStripMenuItem.Text = "Date/Ti&me..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(149, 6)
        '
        'AlarmToolStripMenuItem
        '
        Me.AlarmToolStripMenuItem.Image = CType(resources.GetObject("AlarmToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlarmToolStripMenuItem.Name = "AlarmToolStripMenuItem"
        Me.AlarmToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AlarmToolStripMenuItem.Text = "&Alarm..."
        '
        'BottomStatusStrip
        '
        Me.BottomStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MessageToolStripStatusLabel, Me.SensorIdToolStripStatusLabel, Me.MeterIdToolStripStatusLabel, Me.ThmDataCountToolStripStatusLabel, Me.PortStatusToolStripStatusLabel})
        Me.BottomStatusStrip.Location = New System.Drawing.Point(0, 371)
        Me.BottomStatusStrip.Name = "BottomStatusStrip"
        Me.BottomStatusStrip.ShowItemToolTips = True
        Me.BottomStatusStrip.Size = New System.Drawing.Size(288, 22)
        Me.BottomStatusStrip.TabIndex = 10
        Me.BottomStatusStrip.Text = "StatusStrip1"
        '
        'MessageToolStripStatusLabel
        '
        Me.MessageToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.MessageToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.MessageToolStripStatusLabel.Name = "MessageToolStripStatusLabel"
        Me.MessageToolStripStatusLabel.Size = New System.Drawing.Size(111, 17)
        Me.MessageToolStripStatusLabel.Spring = True
        '
        'SensorIdToolStripStatusLabel
        '
        Me.SensorIdToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.SensorIdToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.SensorIdToolStripStatusLabel.Name = "SensorIdToolStripStatusLabel"
        Me.SensorIdToolStripStatusLabel.Size = New System.Drawing.Size(45, 17)
        Me.SensorIdToolStripStatusLabel.Text = "---------"
        Me.SensorIdToolStripStatusLabel.ToolTipText = "Sensor ID"
        '
        'MeterIdToolStripStatusLabel
        '
        Me.MeterIdToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.MeterIdToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.MeterIdToolStripStatusLabel.Name = "MeterIdToolStripStatusLabel"
        Me.MeterIdToolStripStatusLabel.Size = New System.Drawing.Size(45, 17)
        Me.MeterIdToolStripStatusLabel.Text = "---------"
        Me.MeterIdToolStripStatusLabel.ToolTipText = "Meter ID"
        '
        'ThmDataCountToolStripStatusLabel
        '
        Me.ThmDataCountToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ThmDataCountToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ThmDataCountToolStripStatusLabel.Name = "ThmDataCountToolStripStatusLabel"
        Me.ThmDataCountToolStripStatusLabel.Size = New System.Drawing.Size(20, 17)
        Me.ThmDataCountToolStripStatusLabel.Text = "-/-"
        Me.ThmDataCountToolStripStatusLabel.ToolTipText = "Stored measured data items in meter / Max. storing capacity of measured data"
        '
        'PortStatusToolStripStatusLabel
        '
        Me.PortStatusToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.PortStatusToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.PortStatusToolStripStatusLabel.ForeColor = System.Drawing.Color.Red
        Me.PortStatusToolStripStatusLabel.Name = "PortStatusToolStripStatusLabel"
        Me.PortStatusToolStripStatusLabel.Size = New System.Drawing.Size(52, 17)
        Me.PortStatusToolStripStatusLabel.Text = "No COM"
        Me.PortStatusToolStripStatusLabel.ToolTipText = "Port name"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.ToolStripSeparator8, Me.OptionsToolStripButton, Me.toolStripSeparator6, Me.StartRecordingToolStripButton, Me.StopRecordingToolStripButton, Me.ToolStripSeparator9, Me.UploadToolStripButton, Me.DownloadToolStripButton, Me.ToolStripSeparator10, Me.EraseToolStripButton, Me.ToolStripSeparator11, Me.DateTimeToolStripButton, Me.ToolStripSeparator12, Me.AlarmToolStripButton, Me.ToolStripSeparator13, Me.ConnectToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(288, 25)
        Me.ToolStrip1.TabIndex = 11
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "&Open"
        Me.OpenToolStripButton.ToolTipText = "Open a file storing measured data"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'OptionsToolStripButton
        '
        Me.OptionsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OptionsToolStripButton.Image = CType(resources.GetObject("OptionsToolStripButton.Image"), System.Drawing.Image)
        Me.OptionsToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OptionsToolStripButton.Name = "OptionsToolStripButton"
        Me.OptionsToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OptionsToolStripButton.Text = "&Options"
        Me.OptionsToolStripButton.ToolTipText = "Options"
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'StartRecordingToolStripButton
        '
        Me.StartRecordingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StartRecordingToolStripButton.Image = CType(resources.GetObject("StartRecordingToolStripButton.Image"), System.Drawing.Image)
        Me.StartRecordingToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.StartRecordingToolStripButton.Name = "StartRecordingToolStripButton"
        Me.StartRecordingToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StartRecordingToolStripButton.Text = "&Start Recording..."
        Me.StartRecordingToolStripButton.ToolTipText = "Start to record measured data"
        '
        'StopRecordingToolStripButton
        '
        Me.StopRecordingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StopRecordingToolStripButton.Image = CType(resources.GetObject("StopRecordingToolStripButton.Image"), System.Drawing.Image)
        Me.StopRecordingToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.StopRecordingToolStripButton.Name = "StopRecordingToolStripButton"
        Me.StopRecordingToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StopRecordingToolStripButton.Text = "ToolStripButton1"
        Me.StopRecordingToolStripButton.ToolTipText = "Stop to record measured data"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'UploadToolStripButton
        '
        Me.UploadToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UploadToolStripButton.Image = CType(resources.GetObject("UploadToolStripButton.Image"), System.Drawing.Image)
        Me.UploadToolStripButton.ImageTransparentColor = System.Drawing.Color.Silver
        Me.UploadToolStripButton.Name = "UploadToolStripButton"
        Me.UploadToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.UploadToolStripButton.Text = "&Upload"
        Me.UploadToolStripButton.ToolTipText = "Upload measurement record into TM-184 meter."
        '
        'DownloadToolStripButton
        '
        Me.DownloadToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DownloadToolStripButton.Image = CType(resources.GetObject("DownloadToolStripButton.Image"), System.Drawing.Image)
        Me.DownloadToolStripButton.ImageTransparentColor = System.Drawing.Color.Silver
        Me.DownloadToolStripButton.Name = "DownloadToolStripButton"
        Me.DownloadToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DownloadToolStripButton.Text = "&Download"
        Me.DownloadToolStripButton.ToolTipText = "Download recorded measurement record  from TM-184 meter"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'EraseToolStripButton
        '
        Me.EraseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EraseToolStripButton.Image = CType(resources.GetObject("EraseToolStripButton.Image"), System.Drawing.Image)
        Me.EraseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EraseToolStripButton.Name = "EraseToolStripButton"
        Me.EraseToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.EraseToolStripButton.Text = "&Erase"
        Me.EraseToolStripButton.ToolTipText = "Erase measured data that stored in TM-184 meter"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'DateTimeToolStripButton
        '
        Me.DateTimeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DateTimeToolStripButton.Image = CType(resources.GetObject("DateTimeToolStripButton.Image"), System.Drawing.Image)
        Me.DateTimeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DateTimeToolStripButton.Name = "DateTimeToolStripButton"
        Me.DateTimeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DateTimeToolStripButton.Text = "Date/Ti&me"
        Me.DateTimeToolStripButton.ToolTipText = "Sets Date/Time into meter"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'AlarmToolStripButton
        '
        Me.AlarmToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlarmToolStripButton.Image = CType(resources.GetObject("AlarmToolStripButton.Image"), System.Drawing.Image)
        Me.AlarmToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlarmToolStripButton.Name = "AlarmToolStripButton"
        Me.AlarmToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AlarmToolStripButton.Text = "&Alarm"
        Me.AlarmToolStripButton.ToolTipText = "Sets alarm settings into TM-184 meter"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'ConnectToolStripButton
        '
        Me.ConnectToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ConnectToolStripButton.Image = CType(resources.GetObject("ConnectToolStripButton.Image"), System.Drawing.Image)
        Me.ConnectToolStripButton.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ConnectToolStripButton.Name = "ConnectToolStripButton"
        Me.ConnectToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ConnectToolStripButton.Text = "&Connect"
        Me.ConnectToolStripButton.ToolTipText = "Automatic detect port which connect with TM-184 meter"
        '
        'TopStatusStrip
        '
        Me.TopStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateTimeToolStripStatusLabel})
        Me.TopStatusStrip.Location = New System.Drawing.Point(0, 349)
        Me.TopStatusStrip.Name = "TopStatusStrip"
        Me.TopStatusStrip.Size = New System.Drawing.Size(288, 22)
        Me.TopStatusStrip.TabIndex = 12
        Me.TopStatusStrip.Text = "StatusStrip2"
        '
        'DateTimeToolStripStatusLabel
        '
        Me.DateTimeToolStripStatusLabel.Name = "DateTimeToolStripStatusLabel"
        Me.DateTimeToolStripStatusLabel.Size = New System.Drawing.Size(273, 17)
        Me.DateTimeToolStripStatusLabel.Spring = True
        '
        'ClientPanel
        '
        Me.ClientPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientPanel.Controls.Add(Me.RelSetButtonPictureBox)
        Me.ClientPanel.Controls.Add(Me.PowerPictureBox)
        Me.ClientPanel.Controls.Add(Me.BacklightButtonPictureBox)
        Me.ClientPanel.Controls.Add(Me.MaxMinButtonPictureBox)
        Me.ClientPanel.Controls.Add(Me.TmpRhButtonPictureBox)
        Me.ClientPanel.Controls.Add(Me.HoldButtonPictureBox)
        Me.ClientPanel.Controls.Add(Me.RecButtonPictureBox)
        Me.ClientPanel.Controls.Add(Me.MeterPictureBox)
        Me.ClientPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientPanel.Location = New System.Drawing.Point(0, 49)
        Me.ClientPanel.Name = "ClientPanel"
        Me.ClientPanel.Size = New System.Drawing.Size(288, 300)
        Me.ClientPanel.TabIndex = 13
        '
        'RelSetButtonPictureBox
        '
        Me.RelSetButtonPictureBox.Location = New System.Drawing.Point(152, 80)
        Me.RelSetButtonPictureBox.Name = "RelSetButtonPictureBox"
        Me.RelSetButtonPictureBox.Size = New System.Drawing.Size(100, 50)
        Me.RelSetButtonPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.RelSetButtonPictureBox.TabIndex = 7
        Me.RelSetButtonPictureBox.TabStop = False
        '
        'PowerPictureBox
        '
        Me.PowerPictureBox.Location = New System.Drawing.Point(128, 80)
        Me.PowerPictureBox.Name = "PowerPictureBox"
        Me.PowerPictureBox.Size = New System.Drawing.Size(100, 50)
        Me.PowerPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PowerPictureBox.TabIndex = 6
        Me.PowerPictureBox.TabStop = False
        '
        'BacklightButtonPictureBox
        '
        Me.BacklightButtonPictureBox.Location = New System.Drawing.Point(104, 80)
        Me.BacklightButtonPictureBox.Name = "BacklightButtonPictureBox"
        Me.BacklightButtonPictureBox.Size = New System.Drawing.Size(100, 50)
        Me.BacklightButtonPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.BacklightButtonPictureBox.TabIndex = 5
        Me.BacklightButtonPictureBox.TabStop = False
        '
        'MaxMinButtonPictureBox
        '
        Me.MaxMinButtonPictureBox.Location = New System.Drawing.Point(80, 80)
        Me.MaxMinButtonPictureBox.Name = "MaxMinButtonPictureBox"
        Me.MaxMinButtonPictureBox.Size = New System.Drawing.Size(100, 50)
        Me.MaxMinButtonPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MaxMinButtonPictureBox.TabIndex = 4
        Me.MaxMinButtonPictureBox.TabStop = False
        '
        'TmpRhButtonPictureBox
        '
        Me.TmpRhButtonPictureBox.Location = New System.Drawing.Point(56, 80)
        Me.TmpRhButtonPictureBox.Name = "TmpRhButtonPictureBox"
        Me.TmpRhButtonPictureBox.Size = New System.Drawing.Size(100, 50)
        Me.TmpRhButtonPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.TmpRhButtonPictureBox.TabIndex = 3
        Me.TmpRhButtonPictureBox.TabStop = False
        '
        'HoldButtonPictureBox
        '
        Me.HoldButtonPictureBox.Location = New System.Drawing.Point(32, 80)
        Me.HoldButtonPictureBox.Name = "HoldButtonPictureBox"
        Me.HoldButtonPictureBox.Size = New System.Drawing.Size(100, 50)
        Me.HoldButtonPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.HoldButtonPictureBox.TabIndex = 2
        Me.HoldButtonPictureBox.TabStop = False
        '
        'RecButtonPictureBox
        '
        Me.RecButtonPictureBox.Location = New System.Drawing.Point(8, 80)
        Me.RecButtonPictureBox.Name = "RecButtonPictureBox"
        Me.RecButtonPictureBox.Size = New System.Drawing.Size(100, 50)
        Me.RecButtonPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.RecButtonPictureBox.TabIndex = 1
        Me.RecButtonPictureBox.TabStop = False
        '
        'MeterPictureBox
        '
        Me.MeterPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MeterPictureBox.Location = New System.Drawing.Point(56, 24)
        Me.MeterPictureBox.Name = "MeterPictureBox"
        Me.MeterPictureBox.Size = New System.Drawing.Size(112, 64)
        Me.MeterPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MeterPictureBox.TabIndex = 0
        Me.MeterPictureBox.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem6, Me.ToolStripMenuItem8})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(97, 70)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Open2ToolStripMenuItem, Me.ToolStripSeparator14, Me.Exit2ToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(96, 22)
        Me.ToolStripMenuItem1.Text = "&File"
        '
        'Open2ToolStripMenuItem
        '
        Me.Open2ToolStripMenuItem.Image = CType(resources.GetObject("Open2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Open2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Open2ToolStripMenuItem.Name = "Open2ToolStripMenuItem"
        Me.Open2ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.Open2ToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.Open2ToolStripMenuItem.Text = "&Open..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(138, 6)
        '
        'Exit2ToolStripMenuItem
        '
        Me.Exit2ToolStripMenuItem.Name = "Exit2ToolStripMenuItem"
        Me.Exit2ToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.Exit2ToolStripMenuItem.Text = "E&xit"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewGraph2ToolStripMenuItem, Me.GraphicMode2ToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(96, 22)
        Me.ToolStripMenuItem6.Text = "&View"
        '
        'ViewGraph2ToolStripMenuItem
        '
        Me.ViewGraph2ToolStripMenuItem.CheckOnClick = True
        Me.ViewGraph2ToolStripMenuItem.Image = CType(resources.GetObject("ViewGraph2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewGraph2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.ViewGraph2ToolStripMenuItem.Name = "ViewGraph2ToolStripMenuItem"
        Me.ViewGraph2ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ViewGraph2ToolStripMenuItem.Text = "&Graph"
        '
        'GraphicMode2ToolStripMenuItem
        '
        Me.GraphicMode2ToolStripMenuItem.Checked = True
        Me.GraphicMode2ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GraphicMode2ToolStripMenuItem.Name = "GraphicMode2ToolStripMenuItem"
        Me.GraphicMode2ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.GraphicMode2ToolStripMenuItem.Text = "Graphic &Window Mode"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Connect2ToolStripMenuItem, Me.ToolStripSeparator15, Me.Options2ToolStripMenuItem, Me.ToolStripSeparator16, Me.StartRecording2ToolStripMenuItem, Me.StopRecording2ToolStripMenuItem, Me.ToolStripSeparator17, Me.Upload2ToolStripMenuItem, Me.Download2ToolStripMenuItem, Me.ToolStripSeparator18, Me.Erase2ToolStripMenuItem, Me.ToolStripSeparator19, Me.DateTime2ToolStripMenuItem, Me.ToolStripSeparator20, Me.Alarm2ToolStripMenuItem})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(96, 22)
        Me.ToolStripMenuItem8.Text = "&Tools"
        '
        'Connect2ToolStripMenuItem
        '
        Me.Connect2ToolStripMenuItem.Image = CType(resources.GetObject("Connect2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Connect2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Connect2ToolStripMenuItem.Name = "Connect2ToolStripMenuItem"
        Me.Connect2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Connect2ToolStripMenuItem.Text = "&Connect"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(149, 6)
        '
        'Options2ToolStripMenuItem
        '
        Me.Options2ToolStripMenuItem.Image = CType(resources.GetObject("Options2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Options2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.Options2ToolStripMenuItem.Name = "Options2ToolStripMenuItem"
        Me.Options2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Options2ToolStripMenuItem.Text = "&Options..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(149, 6)
        '
        'StartRecording2ToolStripMenuItem
        '
        Me.StartRecording2ToolStripMenuItem.Image = CType(resources.GetObject("StartRecording2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StartRecording2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.StartRecording2ToolStripMenuItem.Name = "StartRecording2ToolStripMenuItem"
        Me.StartRecording2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.StartRecording2ToolStripMenuItem.Text = "&Start Recording..."
        '
        'StopRecording2ToolStripMenuItem
        '
        Me.StopRecording2ToolStripMenuItem.Image = CType(resources.GetObject("StopRecording2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StopRecording2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.StopRecording2ToolStripMenuItem.Name = "StopRecording2ToolStripMenuItem"
        Me.StopRecording2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.StopRecording2ToolStripMenuItem.Text = "S&top Recording"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(149, 6)
        '
        'Upload2ToolStripMenuItem
        '
        Me.Upload2ToolStripMenuItem.Image = CType(resources.GetObject("Upload2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Upload2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Upload2ToolStripMenuItem.Name = "Upload2ToolStripMenuItem"
        Me.Upload2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Upload2ToolStripMenuItem.Text = "&Upload..."
        '
        'Download2ToolStripMenuItem
        '
        Me.Download2ToolStripMenuItem.Image = CType(resources.GetObject("Download2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Download2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Download2ToolStripMenuItem.Name = "Download2ToolStripMenuItem"
        Me.Download2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Download2ToolStripMenuItem.Text = "&Download..."
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(149, 6)
        '
        'Erase2ToolStripMenuItem
        '
        Me.Erase2ToolStripMenuItem.Image = CType(resources.GetObject("Erase2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Erase2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.Erase2ToolStripMenuItem.Name = "Erase2ToolStripMenuItem"
        Me.Erase2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Erase2ToolStripMenuItem.Text = "&Erase"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(149, 6)
        '
        'DateTime2ToolStripMenuItem
        '
        Me.DateTime2ToolStripMenuItem.Image = CType(resources.GetObject("DateTime2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DateTime2ToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.DateTime2ToolStripMenuItem.Name = "DateTime2ToolStripMenuItem"
        Me.DateTime2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DateTime2ToolStripMenuItem.Text = "Date/Ti&me..."
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(149, 6)
        '
        'Alarm2ToolStripMenuItem
        '
        Me.Alarm2ToolStripMenuItem.Image = CType(resources.GetObject("Alarm2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Alarm2ToolStripMenuItem.Name = "Alarm2ToolStripMenuItem"
        Me.Alarm2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Alarm2ToolStripMenuItem.Text = "&Alarm..."
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(288, 393)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.ClientPanel)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TopStatusStrip)
        Me.Controls.Add(Me.BottomStatusStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.BottomStatusStrip.ResumeLayout(False)
        Me.BottomStatusStrip.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TopStatusStrip.ResumeLayout(False)
        Me.TopStatusStrip.PerformLayout()
        Me.ClientPanel.ResumeLayout(False)
        Me.ClientPanel.PerformLayout()
        CType(Me.RelSetButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PowerPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BacklightButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxMinButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TmpRhButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HoldButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeterPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BottomStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StartRecordingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MessageToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ThmDataCountToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PortStatusToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StopRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StopRecordingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UploadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EraseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DateTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlarmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UploadToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DownloadToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EraseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DateTimeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlarmToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConnectToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MeterIdToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SensorIdToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TopStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents DateTimeToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClientPanel As System.Windows.Forms.Panel
    Friend WithEvents RelSetButtonPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents PowerPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents BacklightButtonPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MaxMinButtonPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TmpRhButtonPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents HoldButtonPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents RecButtonPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MeterPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents GraphicModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Open2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Exit2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewGraph2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphicMode2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Connect2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Options2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartRecording2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopRecording2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Upload2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Download2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Erase2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DateTime2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Alarm2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
