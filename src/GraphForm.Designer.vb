<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphForm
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
        Me.components = New System.ComponentModel.Container
        Me.GraphPanel = New System.Windows.Forms.Panel
        Me.DewPointTempCheckBox = New System.Windows.Forms.CheckBox
        Me.HumidityUnitLabel = New System.Windows.Forms.Label
        Me.MinHumidityLabel = New System.Windows.Forms.Label
        Me.MiddleHumidityLabel = New System.Windows.Forms.Label
        Me.MaxHumidityLabel = New System.Windows.Forms.Label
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
        Me.GraphPictureBox = New System.Windows.Forms.PictureBox
        Me.TemperatureCheckBox = New System.Windows.Forms.CheckBox
        Me.HumidityCheckBox = New System.Windows.Forms.CheckBox
        Me.WetBulbTempCheckBox = New System.Windows.Forms.CheckBox
        Me.DrawGraphTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GraphPanel.SuspendLayout()
        CType(Me.DewPointTempColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WetBulbTempColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HumidityColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GraphPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GraphPanel
        '
        Me.GraphPanel.BackColor = System.Drawing.Color.White
        Me.GraphPanel.Controls.Add(Me.DewPointTempCheckBox)
        Me.GraphPanel.Controls.Add(Me.HumidityUnitLabel)
        Me.GraphPanel.Controls.Add(Me.MinHumidityLabel)
        Me.GraphPanel.Controls.Add(Me.MiddleHumidityLabel)
        Me.GraphPanel.Controls.Add(Me.MaxHumidityLabel)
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
        Me.GraphPanel.Controls.Add(Me.GraphPictureBox)
        Me.GraphPanel.Controls.Add(Me.TemperatureCheckBox)
        Me.GraphPanel.Controls.Add(Me.HumidityCheckBox)
        Me.GraphPanel.Controls.Add(Me.WetBulbTempCheckBox)
        Me.GraphPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphPanel.Location = New System.Drawing.Point(0, 0)
        Me.GraphPanel.Name = "GraphPanel"
        Me.GraphPanel.Size = New System.Drawing.Size(642, 291)
        Me.GraphPanel.TabIndex = 5
        '
        'DewPointTempCheckBox
        '
        Me.DewPointTempCheckBox.AutoSize = True
        Me.DewPointTempCheckBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DewPointTempCheckBox.Location = New System.Drawing.Point(512, 10)
        Me.DewPointTempCheckBox.Name = "DewPointTempCheckBox"
        Me.DewPointTempCheckBox.Size = New System.Drawing.Size(117, 19)
        Me.DewPointTempCheckBox.TabIndex = 46
        Me.DewPointTempCheckBox.Text = "Dew point temp."
        Me.DewPointTempCheckBox.UseVisualStyleBackColor = True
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
        'DewPointTempColorPictureBox
        '
        Me.DewPointTempColorPictureBox.BackColor = System.Drawing.Color.Red
        Me.DewPointTempColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DewPointTempColorPictureBox.Location = New System.Drawing.Point(494, 11)
        Me.DewPointTempColorPictureBox.Name = "DewPointTempColorPictureBox"
        Me.DewPointTempColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.DewPointTempColorPictureBox.TabIndex = 34
        Me.DewPointTempColorPictureBox.TabStop = False
        '
        'WetBulbTempColorPictureBox
        '
        Me.WetBulbTempColorPictureBox.BackColor = System.Drawing.Color.Green
        Me.WetBulbTempColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WetBulbTempColorPictureBox.Location = New System.Drawing.Point(366, 11)
        Me.WetBulbTempColorPictureBox.Name = "WetBulbTempColorPictureBox"
        Me.WetBulbTempColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.WetBulbTempColorPictureBox.TabIndex = 33
        Me.WetBulbTempColorPictureBox.TabStop = False
        '
        'HumidityColorPictureBox
        '
        Me.HumidityColorPictureBox.BackColor = System.Drawing.Color.Blue
        Me.HumidityColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HumidityColorPictureBox.Location = New System.Drawing.Point(270, 11)
        Me.HumidityColorPictureBox.Name = "HumidityColorPictureBox"
        Me.HumidityColorPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.HumidityColorPictureBox.TabIndex = 32
        Me.HumidityColorPictureBox.TabStop = False
        '
        'TemperatureColorPictureBox
        '
        Me.TemperatureColorPictureBox.BackColor = System.Drawing.Color.Black
        Me.TemperatureColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TemperatureColorPictureBox.Location = New System.Drawing.Point(150, 11)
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
        Me.MaxTimeLabel.Visible = False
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
        Me.MaxDateLabel.Visible = False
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
        Me.MiddleTimeLabel.Visible = False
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
        Me.MiddleDateLabel.Visible = False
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
        Me.MinTimeLabel.Visible = False
        '
        'MinDateLabel
        '
        Me.MinDateLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinDateLabel.Location = New System.Drawing.Point(144, 296)
        Me.MinDateLabel.Name = "MinDateLabel"
        Me.MinDateLabel.Size = New System.Drawing.Size(88, 16)
        Me.MinDateLabel.TabIndex = 4
        Me.MinDateLabel.Text = "04/15/2007"
        Me.MinDateLabel.Visible = False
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
        'GraphPictureBox
        '
        Me.GraphPictureBox.BackColor = System.Drawing.Color.White
        Me.GraphPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GraphPictureBox.Location = New System.Drawing.Point(144, 40)
        Me.GraphPictureBox.Name = "GraphPictureBox"
        Me.GraphPictureBox.Size = New System.Drawing.Size(488, 240)
        Me.GraphPictureBox.TabIndex = 0
        Me.GraphPictureBox.TabStop = False
        '
        'TemperatureCheckBox
        '
        Me.TemperatureCheckBox.AutoSize = True
        Me.TemperatureCheckBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemperatureCheckBox.Location = New System.Drawing.Point(168, 10)
        Me.TemperatureCheckBox.Name = "TemperatureCheckBox"
        Me.TemperatureCheckBox.Size = New System.Drawing.Size(100, 19)
        Me.TemperatureCheckBox.TabIndex = 43
        Me.TemperatureCheckBox.Text = "&Temperature"
        Me.TemperatureCheckBox.UseVisualStyleBackColor = True
        '
        'HumidityCheckBox
        '
        Me.HumidityCheckBox.AutoSize = True
        Me.HumidityCheckBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HumidityCheckBox.Location = New System.Drawing.Point(288, 11)
        Me.HumidityCheckBox.Name = "HumidityCheckBox"
        Me.HumidityCheckBox.Size = New System.Drawing.Size(75, 19)
        Me.HumidityCheckBox.TabIndex = 44
        Me.HumidityCheckBox.Text = "&Humidity"
        Me.HumidityCheckBox.UseVisualStyleBackColor = True
        '
        'WetBulbTempCheckBox
        '
        Me.WetBulbTempCheckBox.AutoSize = True
        Me.WetBulbTempCheckBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WetBulbTempCheckBox.Location = New System.Drawing.Point(384, 10)
        Me.WetBulbTempCheckBox.Name = "WetBulbTempCheckBox"
        Me.WetBulbTempCheckBox.Size = New System.Drawing.Size(111, 19)
        Me.WetBulbTempCheckBox.TabIndex = 45
        Me.WetBulbTempCheckBox.Text = "Wet bulb temp."
        Me.WetBulbTempCheckBox.UseVisualStyleBackColor = True
        '
        'DrawGraphTimer
        '
        Me.DrawGraphTimer.Interval = 1000
        '
        'GraphForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 291)
        Me.Controls.Add(Me.GraphPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "GraphForm"
        Me.Text = "Graph"
        Me.GraphPanel.ResumeLayout(False)
        Me.GraphPanel.PerformLayout()
        CType(Me.DewPointTempColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WetBulbTempColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HumidityColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GraphPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GraphPanel As System.Windows.Forms.Panel
    Friend WithEvents HumidityUnitLabel As System.Windows.Forms.Label
    Friend WithEvents MinHumidityLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleHumidityLabel As System.Windows.Forms.Label
    Friend WithEvents MaxHumidityLabel As System.Windows.Forms.Label
    Friend WithEvents DewPointTempColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents WetBulbTempColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents HumidityColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TemperatureColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TemperatureUnitLabel As System.Windows.Forms.Label
    Friend WithEvents LowerOverloadLabel As System.Windows.Forms.Label
    Friend WithEvents UpperOverloadLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents MaxTimeLabel As System.Windows.Forms.Label
    Friend WithEvents MaxDateLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleTimeLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleDateLabel As System.Windows.Forms.Label
    Friend WithEvents MinTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents MinTimeLabel As System.Windows.Forms.Label
    Friend WithEvents MinDateLabel As System.Windows.Forms.Label
    Friend WithEvents MaxTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents GraphPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DrawGraphTimer As System.Windows.Forms.Timer
    Friend WithEvents TemperatureCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HumidityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DewPointTempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents WetBulbTempCheckBox As System.Windows.Forms.CheckBox
End Class
