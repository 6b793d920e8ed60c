<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ThmDataForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ThmDataForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ListToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraphToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.OptionsToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ListViewPanel = New System.Windows.Forms.Panel
        Me.ThmDataListView = New System.Windows.Forms.ListView
        Me.ItemColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.DateTimeColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.TemperatureColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.HumidityColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.WetBulbTemperatureColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.DewPointTemperatureColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.GraphPanel = New System.Windows.Forms.Panel
        Me.HumidityUnitLabel = New System.Windows.Forms.Label
        Me.MinHumidityLabel = New System.Windows.Forms.Label
        Me.MiddleHumidityLabel = New System.Windows.Forms.Label
        Me.MaxHumidityLabel = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.DewPointTempColorPictureBox = New System.Windows.Forms.PictureBox
        Me.WetBulbTempColorPictureBox = New System.Windows.Forms.PictureBox
        Me.HumidityColorPictureBox = New System.Windows.Forms.PictureBox
        Me.TemperatureColorPictureBox = New System.Windows.Forms.PictureBox
        Me.TemperatureUnitLabel = New System.Windows.Forms.Label
        Me.LowerOverloadLabel = New System.Windows.Forms.Label
        Me.UpperOverloadLabel = New System.Windows.Forms.Label
        Me.MiddleTemperatureLabel = New System.Windows.Forms.Label
        Me.MaxTimeLabel = New System.Windows.Forms.Label
        Me.MaxDateLabel = New System.Windows.Forms.Label
        Me.MiddleTimeLabel = New System.Windows.Forms.Label
        Me.MiddleDateLabel = New System.Windows.Forms.Label
        Me.MinTemperatureLabel = New System.Windows.Forms.Label
        Me.MinTimeLabel = New System.Windows.Forms.Label
        Me.MinDateLabel = New System.Windows.Forms.Label
        Me.MaxTemperatureLabel = New System.Windows.Forms.Label
        Me.ThmDataGraphPictureBox = New System.Windows.Forms.PictureBox
        Me.ToolStrip1.SuspendLayout()
        Me.ListViewPanel.SuspendLayout()
        Me.GraphPanel.SuspendLayout()
        CType(Me.DewPointTempColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WetBulbTempColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HumidityColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThmDataGraphPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.toolStripSeparator, Me.ListToolStripButton, Me.GraphToolStripButton, Me.ToolStripSeparator1, Me.OptionsToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(641, 25)
        Me.ToolStrip1.TabIndex = 2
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
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "&Print"
        Me.PrintToolStripButton.Visible = False
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ListToolStripButton
        '
        Me.ListToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ListToolStripButton.Enabled = False
        Me.ListToolStripButton.Image = CType(resources.GetObject("ListToolStripButton.Image"), System.Drawing.Image)
        Me.ListToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ListToolStripButton.Name = "ListToolStripButton"
        Me.ListToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ListToolStripButton.Text = "ToolStripButton1"
        Me.ListToolStripButton.ToolTipText = "List"
        '
        'GraphToolStripButton
        '
        Me.GraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphToolStripButton.Image = CType(resources.GetObject("GraphToolStripButton.Image"), System.Drawing.Image)
        Me.GraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphToolStripButton.Name = "GraphToolStripButton"
        Me.GraphToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GraphToolStripButton.Text = "ToolStripButton1"
        Me.GraphToolStripButton.ToolTipText = "Graph"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'OptionsToolStripButton
        '
        Me.OptionsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OptionsToolStripButton.Image = CType(resources.GetObject("OptionsToolStripButton.Image"), System.Drawing.Image)
        Me.OptionsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OptionsToolStripButton.Name = "OptionsToolStripButton"
        Me.OptionsToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OptionsToolStripButton.Text = "ToolStripButton1"
        Me.OptionsToolStripButton.ToolTipText = "Graph Options"
        '
        'ListViewPanel
        '
        Me.ListViewPanel.Controls.Add(Me.ThmDataListView)
        Me.ListViewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewPanel.Location = New System.Drawing.Point(0, 25)
        Me.ListViewPanel.Name = "ListViewPanel"
        Me.ListViewPanel.Size = New System.Drawing.Size(641, 321)
        Me.ListViewPanel.TabIndex = 3
        '
        'ThmDataListView
        '
        Me.ThmDataListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ItemColumnHeader, Me.DateTimeColumnHeader, Me.TemperatureColumnHeader, Me.HumidityColumnHeader, Me.WetBulbTemperatureColumnHeader, Me.DewPointTemperatureColumnHeader})
        Me.ThmDataListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThmDataListView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ThmDataListView.FullRowSelect = True
        Me.ThmDataListView.GridLines = True
        Me.ThmDataListView.Location = New System.Drawing.Point(0, 0)
        Me.ThmDataListView.Name = "ThmDataListView"
        Me.ThmDataListView.Size = New System.Drawing.Size(641, 321)
        Me.ThmDataListView.TabIndex = 4
        Me.ThmDataListView.UseCompatibleStateImageBehavior = False
        Me.ThmDataListView.View = System.Windows.Forms.View.Details
        '
        'ItemColumnHeader
        '
        Me.ItemColumnHeader.Text = "Item"
        Me.ItemColumnHeader.Width = 46
        '
        'DateTimeColumnHeader
        '
        Me.DateTimeColumnHeader.Text = "Date/Time"
        Me.DateTimeColumnHeader.Width = 117
        '
        'TemperatureColumnHeader
        '
        Me.TemperatureColumnHeader.Text = "Temperature,°C/°F"
        Me.TemperatureColumnHeader.Width = 106
        '
        'HumidityColumnHeader
        '
        Me.HumidityColumnHeader.Text = "Humidity,%RH"
        Me.HumidityColumnHeader.Width = 94
        '
        'WetBulbTemperatureColumnHeader
        '
        Me.WetBulbTemperatureColumnHeader.Text = "Wet bulb temp.,°C/°F"
        Me.WetBulbTemperatureColumnHeader.Width = 117
        '
        'DewPointTemperatureColumnHeader
        '
        Me.DewPointTemperatureColumnHeader.Text = "Dew point temp.,°C/°F"
        Me.DewPointTemperatureColumnHeader.Width = 120
        '
        'GraphPanel
        '
        Me.GraphPanel.BackColor = System.Drawing.Color.White
        Me.GraphPanel.Controls.Add(Me.HumidityUnitLabel)
        Me.GraphPanel.Controls.Add(Me.MinHumidityLabel)
        Me.GraphPanel.Controls.Add(Me.MiddleHumidityLabel)
        Me.GraphPanel.Controls.Add(Me.MaxHumidityLabel)
        Me.GraphPanel.Controls.Add(Me.Label6)
        Me.GraphPanel.Controls.Add(Me.Label5)
        Me.GraphPanel.Controls.Add(Me.Label4)
        Me.GraphPanel.Controls.Add(Me.Label3)
        Me.GraphPanel.Controls.Add(Me.DewPointTempColorPictureBox)
        Me.GraphPanel.Controls.Add(Me.WetBulbTempColorPictureBox)
        Me.GraphPanel.Controls.Add(Me.HumidityColorPictureBox)
        Me.GraphPanel.Controls.Add(Me.TemperatureColorPictureBox)
        Me.GraphPanel.Controls.Add(Me.TemperatureUnitLabel)
        Me.GraphPanel.Controls.Add(Me.LowerOverloadLabel)
        Me.GraphPanel.Controls.Add(Me.UpperOverloadLabel)
        Me.GraphPanel.Controls.Add(Me.MiddleTemperatureLabel)
        Me.GraphPanel.Controls.Add(Me.MaxTimeLabel)
        Me.GraphPanel.Controls.Add(Me.MaxDateLabel)
        Me.GraphPanel.Controls.Add(Me.MiddleTimeLabel)
        Me.GraphPanel.Controls.Add(Me.MiddleDateLabel)
        Me.GraphPanel.Controls.Add(Me.MinTemperatureLabel)
        Me.GraphPanel.Controls.Add(Me.MinTimeLabel)
        Me.GraphPanel.Controls.Add(Me.MinDateLabel)
        Me.GraphPanel.Controls.Add(Me.MaxTemperatureLabel)
        Me.GraphPanel.Controls.Add(Me.ThmDataGraphPictureBox)
        Me.GraphPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphPanel.Location = New System.Drawing.Point(0, 0)
        Me.GraphPanel.Name = "GraphPanel"
        Me.GraphPanel.Size = New System.Drawing.Size(641, 346)
        Me.GraphPanel.TabIndex = 4
        '
        'HumidityUnitLabel
        '
        Me.HumidityUnitLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.HumidityUnitLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HumidityUnitLabel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HumidityUnitLabel.Location = New System.Drawing.Point(88, 8)
        Me.HumidityUnitLabel.Name = "HumidityUnitLabel"
        Me.HumidityUnitLabel.Size = New System.Drawing.Size(56, 21)
        Me.HumidityUnitLabel.TabIndex = 42
        Me.HumidityUnitLabel.Text = "%RH"
        Me.HumidityUnitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MinHumidityLabel
        '
        Me.MinHumidityLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MinHumidityLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinHumidityLabel.Location = New System.Drawing.Point(88, 256)
        Me.MinHumidityLabel.Name = "MinHumidityLabel"
        Me.MinHumidityLabel.Size = New System.Drawing.Size(56, 16)
        Me.MinHumidityLabel.TabIndex = 41
        Me.MinHumidityLabel.Text = "0.0"
        Me.MinHumidityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MiddleHumidityLabel
        '
        Me.MiddleHumidityLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MiddleHumidityLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MiddleHumidityLabel.Location = New System.Drawing.Point(88, 136)
        Me.MiddleHumidityLabel.Name = "MiddleHumidityLabel"
        Me.MiddleHumidityLabel.Size = New System.Drawing.Size(56, 16)
        Me.MiddleHumidityLabel.TabIndex = 40
        Me.MiddleHumidityLabel.Text = "50.0"
        Me.MiddleHumidityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaxHumidityLabel
        '
        Me.MaxHumidityLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MaxHumidityLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxHumidityLabel.Location = New System.Drawing.Point(88, 48)
        Me.MaxHumidityLabel.Name = "MaxHumidityLabel"
        Me.MaxHumidityLabel.Size = New System.Drawing.Size(56, 16)
        Me.MaxHumidityLabel.TabIndex = 39
        Me.MaxHumidityLabel.Text = "100.0"
        Me.MaxHumidityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(496, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 16)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "Dew point temp."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(368, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 16)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Wet bulb temp."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(280, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Humidity"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(168, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 16)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Temperature"
        '
        'DewPointTempColorPictureBox
        '
        Me.DewPointTempColorPictureBox.BackColor = System.Drawing.Color.Red
        Me.DewPointTempColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DewPointTempColorPictureBox.Location = New System.Drawing.Point(480, 11)
        Me.DewPointTempColorPictureBox.Name = "DewPointTempColorPictureBox"
        Me.DewPointTempColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.DewPointTempColorPictureBox.TabIndex = 34
        Me.DewPointTempColorPictureBox.TabStop = False
        '
        'WetBulbTempColorPictureBox
        '
        Me.WetBulbTempColorPictureBox.BackColor = System.Drawing.Color.Green
        Me.WetBulbTempColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WetBulbTempColorPictureBox.Location = New System.Drawing.Point(352, 11)
        Me.WetBulbTempColorPictureBox.Name = "WetBulbTempColorPictureBox"
        Me.WetBulbTempColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.WetBulbTempColorPictureBox.TabIndex = 33
        Me.WetBulbTempColorPictureBox.TabStop = False
        '
        'HumidityColorPictureBox
        '
        Me.HumidityColorPictureBox.BackColor = System.Drawing.Color.Blue
        Me.HumidityColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HumidityColorPictureBox.Location = New System.Drawing.Point(264, 11)
        Me.HumidityColorPictureBox.Name = "HumidityColorPictureBox"
        Me.HumidityColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.HumidityColorPictureBox.TabIndex = 32
        Me.HumidityColorPictureBox.TabStop = False
        '
        'TemperatureColorPictureBox
        '
        Me.TemperatureColorPictureBox.BackColor = System.Drawing.Color.Black
        Me.TemperatureColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TemperatureColorPictureBox.Location = New System.Drawing.Point(152, 11)
        Me.TemperatureColorPictureBox.Name = "TemperatureColorPictureBox"
        Me.TemperatureColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.TemperatureColorPictureBox.TabIndex = 31
        Me.TemperatureColorPictureBox.TabStop = False
        '
        'TemperatureUnitLabel
        '
        Me.TemperatureUnitLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TemperatureUnitLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TemperatureUnitLabel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemperatureUnitLabel.Location = New System.Drawing.Point(8, 8)
        Me.TemperatureUnitLabel.Name = "TemperatureUnitLabel"
        Me.TemperatureUnitLabel.Size = New System.Drawing.Size(80, 21)
        Me.TemperatureUnitLabel.TabIndex = 30
        Me.TemperatureUnitLabel.Text = "°C/°F"
        Me.TemperatureUnitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowerOverloadLabel
        '
        Me.LowerOverloadLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowerOverloadLabel.ForeColor = System.Drawing.Color.Red
        Me.LowerOverloadLabel.Location = New System.Drawing.Point(104, 272)
        Me.LowerOverloadLabel.Name = "LowerOverloadLabel"
        Me.LowerOverloadLabel.Size = New System.Drawing.Size(40, 16)
        Me.LowerOverloadLabel.TabIndex = 29
        Me.LowerOverloadLabel.Text = "OL"
        Me.LowerOverloadLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UpperOverloadLabel
        '
        Me.UpperOverloadLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpperOverloadLabel.ForeColor = System.Drawing.Color.Red
        Me.UpperOverloadLabel.Location = New System.Drawing.Point(104, 32)
        Me.UpperOverloadLabel.Name = "UpperOverloadLabel"
        Me.UpperOverloadLabel.Size = New System.Drawing.Size(40, 16)
        Me.UpperOverloadLabel.TabIndex = 28
        Me.UpperOverloadLabel.Text = "OL"
        Me.UpperOverloadLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MiddleTemperatureLabel
        '
        Me.MiddleTemperatureLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MiddleTemperatureLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MiddleTemperatureLabel.Location = New System.Drawing.Point(8, 136)
        Me.MiddleTemperatureLabel.Name = "MiddleTemperatureLabel"
        Me.MiddleTemperatureLabel.Size = New System.Drawing.Size(80, 16)
        Me.MiddleTemperatureLabel.TabIndex = 13
        Me.MiddleTemperatureLabel.Text = "50.0/50.0"
        Me.MiddleTemperatureLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaxTimeLabel
        '
        Me.MaxTimeLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxTimeLabel.Location = New System.Drawing.Point(456, 280)
        Me.MaxTimeLabel.Name = "MaxTimeLabel"
        Me.MaxTimeLabel.Size = New System.Drawing.Size(90, 16)
        Me.MaxTimeLabel.TabIndex = 12
        Me.MaxTimeLabel.Text = "00:00:00"
        Me.MaxTimeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MaxDateLabel
        '
        Me.MaxDateLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxDateLabel.Location = New System.Drawing.Point(456, 296)
        Me.MaxDateLabel.Name = "MaxDateLabel"
        Me.MaxDateLabel.Size = New System.Drawing.Size(88, 16)
        Me.MaxDateLabel.TabIndex = 11
        Me.MaxDateLabel.Text = "04/15/2007"
        Me.MaxDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MiddleTimeLabel
        '
        Me.MiddleTimeLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MiddleTimeLabel.Location = New System.Drawing.Point(304, 280)
        Me.MiddleTimeLabel.Name = "MiddleTimeLabel"
        Me.MiddleTimeLabel.Size = New System.Drawing.Size(88, 16)
        Me.MiddleTimeLabel.TabIndex = 10
        Me.MiddleTimeLabel.Text = "00:00:00"
        Me.MiddleTimeLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MiddleDateLabel
        '
        Me.MiddleDateLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MiddleDateLabel.Location = New System.Drawing.Point(304, 296)
        Me.MiddleDateLabel.Name = "MiddleDateLabel"
        Me.MiddleDateLabel.Size = New System.Drawing.Size(88, 16)
        Me.MiddleDateLabel.TabIndex = 9
        Me.MiddleDateLabel.Text = "04/15/2007"
        Me.MiddleDateLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MinTemperatureLabel
        '
        Me.MinTemperatureLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MinTemperatureLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinTemperatureLabel.Location = New System.Drawing.Point(8, 256)
        Me.MinTemperatureLabel.Name = "MinTemperatureLabel"
        Me.MinTemperatureLabel.Size = New System.Drawing.Size(80, 16)
        Me.MinTemperatureLabel.TabIndex = 6
        Me.MinTemperatureLabel.Text = "0.0/0.0"
        Me.MinTemperatureLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinTimeLabel
        '
        Me.MinTimeLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinTimeLabel.Location = New System.Drawing.Point(144, 280)
        Me.MinTimeLabel.Name = "MinTimeLabel"
        Me.MinTimeLabel.Size = New System.Drawing.Size(88, 16)
        Me.MinTimeLabel.TabIndex = 5
        Me.MinTimeLabel.Text = "00:00:00"
        '
        'MinDateLabel
        '
        Me.MinDateLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinDateLabel.Location = New System.Drawing.Point(144, 296)
        Me.MinDateLabel.Name = "MinDateLabel"
        Me.MinDateLabel.Size = New System.Drawing.Size(88, 16)
        Me.MinDateLabel.TabIndex = 4
        Me.MinDateLabel.Text = "04/15/2007"
        '
        'MaxTemperatureLabel
        '
        Me.MaxTemperatureLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MaxTemperatureLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxTemperatureLabel.Location = New System.Drawing.Point(8, 48)
        Me.MaxTemperatureLabel.Name = "MaxTemperatureLabel"
        Me.MaxTemperatureLabel.Size = New System.Drawing.Size(80, 16)
        Me.MaxTemperatureLabel.TabIndex = 1
        Me.MaxTemperatureLabel.Text = "999.9/999.9"
        Me.MaxTemperatureLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ThmDataGraphPictureBox
        '
        Me.ThmDataGraphPictureBox.BackColor = System.Drawing.Color.White
        Me.ThmDataGraphPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ThmDataGraphPictureBox.Location = New System.Drawing.Point(144, 40)
        Me.ThmDataGraphPictureBox.Name = "ThmDataGraphPictureBox"
        Me.ThmDataGraphPictureBox.Size = New System.Drawing.Size(488, 240)
        Me.ThmDataGraphPictureBox.TabIndex = 0
        Me.ThmDataGraphPictureBox.TabStop = False
        '
        'ThmDataForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 346)
        Me.Controls.Add(Me.ListViewPanel)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GraphPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ThmDataForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ListViewPanel.ResumeLayout(False)
        Me.GraphPanel.ResumeLayout(False)
        Me.GraphPanel.PerformLayout()
        CType(Me.DewPointTempColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WetBulbTempColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HumidityColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ThmDataGraphPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListViewPanel As System.Windows.Forms.Panel
    Friend WithEvents ThmDataListView As System.Windows.Forms.ListView
    Friend WithEvents ItemColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateTimeColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents TemperatureColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents HumidityColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents WetBulbTemperatureColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents DewPointTemperatureColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents GraphPanel As System.Windows.Forms.Panel
    Friend WithEvents ThmDataGraphPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MinTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents MinTimeLabel As System.Windows.Forms.Label
    Friend WithEvents MinDateLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleTimeLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleDateLabel As System.Windows.Forms.Label
    Friend WithEvents MaxTimeLabel As System.Windows.Forms.Label
    Friend WithEvents MaxDateLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents ListToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UpperOverloadLabel As System.Windows.Forms.Label
    Friend WithEvents LowerOverloadLabel As System.Windows.Forms.Label
    Friend WithEvents MaxTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents TemperatureUnitLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DewPointTempColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents WetBulbTempColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents HumidityColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TemperatureColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MiddleHumidityLabel As System.Windows.Forms.Label
    Friend WithEvents MaxHumidityLabel As System.Windows.Forms.Label
    Friend WithEvents MinHumidityLabel As System.Windows.Forms.Label
    Friend WithEvents HumidityUnitLabel As System.Windows.Forms.Label

End Class
