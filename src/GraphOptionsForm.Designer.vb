<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphOptionsForm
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
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.GeneralTabPage = New System.Windows.Forms.TabPage
        Me.DewPointTempCheckBox = New System.Windows.Forms.CheckBox
        Me.WetBulbTempCheckBox = New System.Windows.Forms.CheckBox
        Me.HumidityCheckBox = New System.Windows.Forms.CheckBox
        Me.TemperatureCheckBox = New System.Windows.Forms.CheckBox
        Me.DewPointTempColorPictureBox = New System.Windows.Forms.PictureBox
        Me.WetBulbTempColorPictureBox = New System.Windows.Forms.PictureBox
        Me.HumidityColorPictureBox = New System.Windows.Forms.PictureBox
        Me.TemperatureColorPictureBox = New System.Windows.Forms.PictureBox
        Me.TemperatureTabPage = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.FahrenheitRadioButton = New System.Windows.Forms.RadioButton
        Me.CelsiusRadioButton = New System.Windows.Forms.RadioButton
        Me.ManuScaleTemperatureGroupBox = New System.Windows.Forms.GroupBox
        Me.MaxTemperatureUnitLabel = New System.Windows.Forms.Label
        Me.MinTemperatureUnitLabel = New System.Windows.Forms.Label
        Me.MaxTemperatureNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.MinTemperatureNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.AutoScaleTemperatureCheckBox = New System.Windows.Forms.CheckBox
        Me.HumidityTabPage = New System.Windows.Forms.TabPage
        Me.ManuScaleHumidityGroupBox = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.MaxHumidityNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.MinHumidityNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.AutoScaleHumidityCheckBox = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.GeneralTabPage.SuspendLayout()
        CType(Me.DewPointTempColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WetBulbTempColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HumidityColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TemperatureTabPage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ManuScaleTemperatureGroupBox.SuspendLayout()
        CType(Me.MaxTemperatureNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinTemperatureNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HumidityTabPage.SuspendLayout()
        Me.ManuScaleHumidityGroupBox.SuspendLayout()
        CType(Me.MaxHumidityNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinHumidityNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(8, 232)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(72, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(168, 232)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(72, 24)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(88, 232)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(72, 23)
        Me.cmdApply.TabIndex = 2
        Me.cmdApply.Text = "&Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.GeneralTabPage)
        Me.TabControl1.Controls.Add(Me.TemperatureTabPage)
        Me.TabControl1.Controls.Add(Me.HumidityTabPage)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(232, 208)
        Me.TabControl1.TabIndex = 0
        '
        'GeneralTabPage
        '
        Me.GeneralTabPage.Controls.Add(Me.DewPointTempCheckBox)
        Me.GeneralTabPage.Controls.Add(Me.WetBulbTempCheckBox)
        Me.GeneralTabPage.Controls.Add(Me.HumidityCheckBox)
        Me.GeneralTabPage.Controls.Add(Me.TemperatureCheckBox)
        Me.GeneralTabPage.Controls.Add(Me.DewPointTempColorPictureBox)
        Me.GeneralTabPage.Controls.Add(Me.WetBulbTempColorPictureBox)
        Me.GeneralTabPage.Controls.Add(Me.HumidityColorPictureBox)
        Me.GeneralTabPage.Controls.Add(Me.TemperatureColorPictureBox)
        Me.GeneralTabPage.Location = New System.Drawing.Point(4, 21)
        Me.GeneralTabPage.Name = "GeneralTabPage"
        Me.GeneralTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.GeneralTabPage.Size = New System.Drawing.Size(224, 183)
        Me.GeneralTabPage.TabIndex = 0
        Me.GeneralTabPage.Text = "General"
        Me.GeneralTabPage.UseVisualStyleBackColor = True
        '
        'DewPointTempCheckBox
        '
        Me.DewPointTempCheckBox.AutoSize = True
        Me.DewPointTempCheckBox.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DewPointTempCheckBox.Location = New System.Drawing.Point(72, 120)
        Me.DewPointTempCheckBox.Name = "DewPointTempCheckBox"
        Me.DewPointTempCheckBox.Size = New System.Drawing.Size(101, 16)
        Me.DewPointTempCheckBox.TabIndex = 3
        Me.DewPointTempCheckBox.Text = "&Dew point temp."
        Me.DewPointTempCheckBox.UseVisualStyleBackColor = True
        '
        'WetBulbTempCheckBox
        '
        Me.WetBulbTempCheckBox.AutoSize = True
        Me.WetBulbTempCheckBox.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WetBulbTempCheckBox.Location = New System.Drawing.Point(72, 96)
        Me.WetBulbTempCheckBox.Name = "WetBulbTempCheckBox"
        Me.WetBulbTempCheckBox.Size = New System.Drawing.Size(96, 16)
        Me.WetBulbTempCheckBox.TabIndex = 2
        Me.WetBulbTempCheckBox.Text = "&Wet bulb temp."
        Me.WetBulbTempCheckBox.UseVisualStyleBackColor = True
        '
        'HumidityCheckBox
        '
        Me.HumidityCheckBox.AutoSize = True
        Me.HumidityCheckBox.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HumidityCheckBox.Location = New System.Drawing.Point(72, 73)
        Me.HumidityCheckBox.Name = "HumidityCheckBox"
        Me.HumidityCheckBox.Size = New System.Drawing.Size(68, 16)
        Me.HumidityCheckBox.TabIndex = 1
        Me.HumidityCheckBox.Text = "&Humidity"
        Me.HumidityCheckBox.UseVisualStyleBackColor = True
        '
        'TemperatureCheckBox
        '
        Me.TemperatureCheckBox.AutoSize = True
        Me.TemperatureCheckBox.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemperatureCheckBox.Location = New System.Drawing.Point(72, 49)
        Me.TemperatureCheckBox.Name = "TemperatureCheckBox"
        Me.TemperatureCheckBox.Size = New System.Drawing.Size(83, 16)
        Me.TemperatureCheckBox.TabIndex = 0
        Me.TemperatureCheckBox.Text = "&Temperature"
        Me.TemperatureCheckBox.UseVisualStyleBackColor = True
        '
        'DewPointTempColorPictureBox
        '
        Me.DewPointTempColorPictureBox.BackColor = System.Drawing.Color.Red
        Me.DewPointTempColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DewPointTempColorPictureBox.Location = New System.Drawing.Point(48, 120)
        Me.DewPointTempColorPictureBox.Name = "DewPointTempColorPictureBox"
        Me.DewPointTempColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.DewPointTempColorPictureBox.TabIndex = 29
        Me.DewPointTempColorPictureBox.TabStop = False
        '
        'WetBulbTempColorPictureBox
        '
        Me.WetBulbTempColorPictureBox.BackColor = System.Drawing.Color.Lime
        Me.WetBulbTempColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WetBulbTempColorPictureBox.Location = New System.Drawing.Point(48, 96)
        Me.WetBulbTempColorPictureBox.Name = "WetBulbTempColorPictureBox"
        Me.WetBulbTempColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.WetBulbTempColorPictureBox.TabIndex = 28
        Me.WetBulbTempColorPictureBox.TabStop = False
        '
        'HumidityColorPictureBox
        '
        Me.HumidityColorPictureBox.BackColor = System.Drawing.Color.Blue
        Me.HumidityColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HumidityColorPictureBox.Location = New System.Drawing.Point(48, 73)
        Me.HumidityColorPictureBox.Name = "HumidityColorPictureBox"
        Me.HumidityColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.HumidityColorPictureBox.TabIndex = 27
        Me.HumidityColorPictureBox.TabStop = False
        '
        'TemperatureColorPictureBox
        '
        Me.TemperatureColorPictureBox.BackColor = System.Drawing.Color.Black
        Me.TemperatureColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TemperatureColorPictureBox.Location = New System.Drawing.Point(48, 49)
        Me.TemperatureColorPictureBox.Name = "TemperatureColorPictureBox"
        Me.TemperatureColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.TemperatureColorPictureBox.TabIndex = 26
        Me.TemperatureColorPictureBox.TabStop = False
        '
        'TemperatureTabPage
        '
        Me.TemperatureTabPage.Controls.Add(Me.GroupBox1)
        Me.TemperatureTabPage.Controls.Add(Me.ManuScaleTemperatureGroupBox)
        Me.TemperatureTabPage.Controls.Add(Me.AutoScaleTemperatureCheckBox)
        Me.TemperatureTabPage.Location = New System.Drawing.Point(4, 21)
        Me.TemperatureTabPage.Name = "TemperatureTabPage"
        Me.TemperatureTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.TemperatureTabPage.Size = New System.Drawing.Size(224, 183)
        Me.TemperatureTabPage.TabIndex = 1
        Me.TemperatureTabPage.Text = "Temperature"
        Me.TemperatureTabPage.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FahrenheitRadioButton)
        Me.GroupBox1.Controls.Add(Me.CelsiusRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 40)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Temperature unit"
        '
        'FahrenheitRadioButton
        '
        Me.FahrenheitRadioButton.AutoSize = True
        Me.FahrenheitRadioButton.Location = New System.Drawing.Point(104, 16)
        Me.FahrenheitRadioButton.Name = "FahrenheitRadioButton"
        Me.FahrenheitRadioButton.Size = New System.Drawing.Size(32, 16)
        Me.FahrenheitRadioButton.TabIndex = 1
        Me.FahrenheitRadioButton.Text = "°&F"
        Me.FahrenheitRadioButton.UseVisualStyleBackColor = True
        '
        'CelsiusRadioButton
        '
        Me.CelsiusRadioButton.AutoSize = True
        Me.CelsiusRadioButton.Checked = True
        Me.CelsiusRadioButton.Location = New System.Drawing.Point(48, 16)
        Me.CelsiusRadioButton.Name = "CelsiusRadioButton"
        Me.CelsiusRadioButton.Size = New System.Drawing.Size(34, 16)
        Me.CelsiusRadioButton.TabIndex = 0
        Me.CelsiusRadioButton.TabStop = True
        Me.CelsiusRadioButton.Text = "°&C"
        Me.CelsiusRadioButton.UseVisualStyleBackColor = True
        '
        'ManuScaleTemperatureGroupBox
        '
        Me.ManuScaleTemperatureGroupBox.Controls.Add(Me.MaxTemperatureUnitLabel)
        Me.ManuScaleTemperatureGroupBox.Controls.Add(Me.MinTemperatureUnitLabel)
        Me.ManuScaleTemperatureGroupBox.Controls.Add(Me.MaxTemperatureNumericUpDown)
        Me.ManuScaleTemperatureGroupBox.Controls.Add(Me.MinTemperatureNumericUpDown)
        Me.ManuScaleTemperatureGroupBox.Controls.Add(Me.Label2)
        Me.ManuScaleTemperatureGroupBox.Controls.Add(Me.Label1)
        Me.ManuScaleTemperatureGroupBox.Location = New System.Drawing.Point(16, 40)
        Me.ManuScaleTemperatureGroupBox.Name = "ManuScaleTemperatureGroupBox"
        Me.ManuScaleTemperatureGroupBox.Size = New System.Drawing.Size(192, 136)
        Me.ManuScaleTemperatureGroupBox.TabIndex = 1
        Me.ManuScaleTemperatureGroupBox.TabStop = False
        Me.ManuScaleTemperatureGroupBox.Text = "&Manual-Scale"
        '
        'MaxTemperatureUnitLabel
        '
        Me.MaxTemperatureUnitLabel.AutoSize = True
        Me.MaxTemperatureUnitLabel.Location = New System.Drawing.Point(168, 104)
        Me.MaxTemperatureUnitLabel.Name = "MaxTemperatureUnitLabel"
        Me.MaxTemperatureUnitLabel.Size = New System.Drawing.Size(16, 12)
        Me.MaxTemperatureUnitLabel.TabIndex = 6
        Me.MaxTemperatureUnitLabel.Text = "°C"
        '
        'MinTemperatureUnitLabel
        '
        Me.MinTemperatureUnitLabel.AutoSize = True
        Me.MinTemperatureUnitLabel.Location = New System.Drawing.Point(168, 72)
        Me.MinTemperatureUnitLabel.Name = "MinTemperatureUnitLabel"
        Me.MinTemperatureUnitLabel.Size = New System.Drawing.Size(16, 12)
        Me.MinTemperatureUnitLabel.TabIndex = 5
        Me.MinTemperatureUnitLabel.Text = "°C"
        '
        'MaxTemperatureNumericUpDown
        '
        Me.MaxTemperatureNumericUpDown.DecimalPlaces = 1
        Me.MaxTemperatureNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.MaxTemperatureNumericUpDown.Location = New System.Drawing.Point(104, 99)
        Me.MaxTemperatureNumericUpDown.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.MaxTemperatureNumericUpDown.Minimum = New Decimal(New Integer() {198, 0, 0, -2147418112})
        Me.MaxTemperatureNumericUpDown.Name = "MaxTemperatureNumericUpDown"
        Me.MaxTemperatureNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.MaxTemperatureNumericUpDown.TabIndex = 4
        Me.MaxTemperatureNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MinTemperatureNumericUpDown
        '
        Me.MinTemperatureNumericUpDown.DecimalPlaces = 1
        Me.MinTemperatureNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.MinTemperatureNumericUpDown.Location = New System.Drawing.Point(104, 67)
        Me.MinTemperatureNumericUpDown.Maximum = New Decimal(New Integer() {598, 0, 0, 65536})
        Me.MinTemperatureNumericUpDown.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.MinTemperatureNumericUpDown.Name = "MinTemperatureNumericUpDown"
        Me.MinTemperatureNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.MinTemperatureNumericUpDown.TabIndex = 1
        Me.MinTemperatureNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Ma&x. temperature :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "M&in. temperature :"
        '
        'AutoScaleTemperatureCheckBox
        '
        Me.AutoScaleTemperatureCheckBox.AutoSize = True
        Me.AutoScaleTemperatureCheckBox.Location = New System.Drawing.Point(24, 16)
        Me.AutoScaleTemperatureCheckBox.Name = "AutoScaleTemperatureCheckBox"
        Me.AutoScaleTemperatureCheckBox.Size = New System.Drawing.Size(99, 16)
        Me.AutoScaleTemperatureCheckBox.TabIndex = 0
        Me.AutoScaleTemperatureCheckBox.Text = "&Automatic Scale"
        Me.AutoScaleTemperatureCheckBox.UseVisualStyleBackColor = True
        '
        'HumidityTabPage
        '
        Me.HumidityTabPage.Controls.Add(Me.ManuScaleHumidityGroupBox)
        Me.HumidityTabPage.Controls.Add(Me.AutoScaleHumidityCheckBox)
        Me.HumidityTabPage.Location = New System.Drawing.Point(4, 21)
        Me.HumidityTabPage.Name = "HumidityTabPage"
        Me.HumidityTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.HumidityTabPage.Size = New System.Drawing.Size(224, 183)
        Me.HumidityTabPage.TabIndex = 2
        Me.HumidityTabPage.Text = "Humidity"
        Me.HumidityTabPage.UseVisualStyleBackColor = True
        '
        'ManuScaleHumidityGroupBox
        '
        Me.ManuScaleHumidityGroupBox.Controls.Add(Me.Label3)
        Me.ManuScaleHumidityGroupBox.Controls.Add(Me.Label4)
        Me.ManuScaleHumidityGroupBox.Controls.Add(Me.MaxHumidityNumericUpDown)
        Me.ManuScaleHumidityGroupBox.Controls.Add(Me.MinHumidityNumericUpDown)
        Me.ManuScaleHumidityGroupBox.Controls.Add(Me.Label5)
        Me.ManuScaleHumidityGroupBox.Controls.Add(Me.Label6)
        Me.ManuScaleHumidityGroupBox.Location = New System.Drawing.Point(16, 56)
        Me.ManuScaleHumidityGroupBox.Name = "ManuScaleHumidityGroupBox"
        Me.ManuScaleHumidityGroupBox.Size = New System.Drawing.Size(192, 96)
        Me.ManuScaleHumidityGroupBox.TabIndex = 3
        Me.ManuScaleHumidityGroupBox.TabStop = False
        Me.ManuScaleHumidityGroupBox.Text = "&Manual-Scale"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(152, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "%RH"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(152, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "%RH"
        '
        'MaxHumidityNumericUpDown
        '
        Me.MaxHumidityNumericUpDown.DecimalPlaces = 1
        Me.MaxHumidityNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.MaxHumidityNumericUpDown.Location = New System.Drawing.Point(88, 56)
        Me.MaxHumidityNumericUpDown.Name = "MaxHumidityNumericUpDown"
        Me.MaxHumidityNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.MaxHumidityNumericUpDown.TabIndex = 4
        Me.MaxHumidityNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MinHumidityNumericUpDown
        '
        Me.MinHumidityNumericUpDown.DecimalPlaces = 1
        Me.MinHumidityNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.MinHumidityNumericUpDown.Location = New System.Drawing.Point(88, 24)
        Me.MinHumidityNumericUpDown.Name = "MinHumidityNumericUpDown"
        Me.MinHumidityNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.MinHumidityNumericUpDown.TabIndex = 1
        Me.MinHumidityNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Max. h&umidity"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Mi&n. humidity :"
        '
        'AutoScaleHumidityCheckBox
        '
        Me.AutoScaleHumidityCheckBox.AutoSize = True
        Me.AutoScaleHumidityCheckBox.Location = New System.Drawing.Point(24, 32)
        Me.AutoScaleHumidityCheckBox.Name = "AutoScaleHumidityCheckBox"
        Me.AutoScaleHumidityCheckBox.Size = New System.Drawing.Size(99, 16)
        Me.AutoScaleHumidityCheckBox.TabIndex = 2
        Me.AutoScaleHumidityCheckBox.Text = "Automatic &Scale"
        Me.AutoScaleHumidityCheckBox.UseVisualStyleBackColor = True
        '
        'GraphOptionsForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(248, 275)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GraphOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Graph Options"
        Me.TabControl1.ResumeLayout(False)
        Me.GeneralTabPage.ResumeLayout(False)
        Me.GeneralTabPage.PerformLayout()
        CType(Me.DewPointTempColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WetBulbTempColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HumidityColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TemperatureTabPage.ResumeLayout(False)
        Me.TemperatureTabPage.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ManuScaleTemperatureGroupBox.ResumeLayout(False)
        Me.ManuScaleTemperatureGroupBox.PerformLayout()
        CType(Me.MaxTemperatureNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinTemperatureNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HumidityTabPage.ResumeLayout(False)
        Me.HumidityTabPage.PerformLayout()
        Me.ManuScaleHumidityGroupBox.ResumeLayout(False)
        Me.ManuScaleHumidityGroupBox.PerformLayout()
        CType(Me.MaxHumidityNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinHumidityNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GeneralTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TemperatureTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ManuScaleTemperatureGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AutoScaleTemperatureCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DewPointTempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents WetBulbTempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HumidityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TemperatureCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DewPointTempColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents WetBulbTempColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents HumidityColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TemperatureColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MinTemperatureNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MinTemperatureUnitLabel As System.Windows.Forms.Label
    Friend WithEvents MaxTemperatureNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MaxTemperatureUnitLabel As System.Windows.Forms.Label
    Friend WithEvents HumidityTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ManuScaleHumidityGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MaxHumidityNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MinHumidityNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AutoScaleHumidityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FahrenheitRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CelsiusRadioButton As System.Windows.Forms.RadioButton
End Class
