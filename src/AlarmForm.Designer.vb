<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmForm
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
        Me.TemperatureGroupBox = New System.Windows.Forms.GroupBox()
        Me.TemperatureUpperBoundNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TemperatureLowerBoundNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HumidityGroupBox = New System.Windows.Forms.GroupBox()
        Me.HumidityUpperBoundNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HumidityLowerBoundNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TemperatureGroupBox.SuspendLayout()
        CType(Me.TemperatureUpperBoundNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureLowerBoundNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HumidityGroupBox.SuspendLayout()
        CType(Me.HumidityUpperBoundNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HumidityLowerBoundNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TemperatureGroupBox
        '
        Me.TemperatureGroupBox.Controls.Add(Me.TemperatureUpperBoundNumericUpDown)
        Me.TemperatureGroupBox.Controls.Add(Me.Label2)
        Me.TemperatureGroupBox.Controls.Add(Me.TemperatureLowerBoundNumericUpDown)
        Me.TemperatureGroupBox.Controls.Add(Me.Label1)
        Me.TemperatureGroupBox.Location = New System.Drawing.Point(8, 8)
        Me.TemperatureGroupBox.Name = "TemperatureGroupBox"
        Me.TemperatureGroupBox.Size = New System.Drawing.Size(168, 88)
        Me.TemperatureGroupBox.TabIndex = 0
        Me.TemperatureGroupBox.TabStop = False
        Me.TemperatureGroupBox.Text = "Temperature Alarm , °C"
        '
        'TemperatureUpperBoundNumericUpDown
        '
        Me.TemperatureUpperBoundNumericUpDown.DecimalPlaces = 1
        Me.TemperatureUpperBoundNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TemperatureUpperBoundNumericUpDown.Location = New System.Drawing.Point(96, 56)
        Me.TemperatureUpperBoundNumericUpDown.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.TemperatureUpperBoundNumericUpDown.Minimum = New Decimal(New Integer() {199, 0, 0, -2147418112})
        Me.TemperatureUpperBoundNumericUpDown.Name = "TemperatureUpperBoundNumericUpDown"
        Me.TemperatureUpperBoundNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.TemperatureUpperBoundNumericUpDown.TabIndex = 3
        Me.TemperatureUpperBoundNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TemperatureUpperBoundNumericUpDown.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Upper bound :"
        '
        'TemperatureLowerBoundNumericUpDown
        '
        Me.TemperatureLowerBoundNumericUpDown.DecimalPlaces = 1
        Me.TemperatureLowerBoundNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TemperatureLowerBoundNumericUpDown.Location = New System.Drawing.Point(96, 24)
        Me.TemperatureLowerBoundNumericUpDown.Maximum = New Decimal(New Integer() {599, 0, 0, 65536})
        Me.TemperatureLowerBoundNumericUpDown.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.TemperatureLowerBoundNumericUpDown.Name = "TemperatureLowerBoundNumericUpDown"
        Me.TemperatureLowerBoundNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.TemperatureLowerBoundNumericUpDown.TabIndex = 1
        Me.TemperatureLowerBoundNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TemperatureLowerBoundNumericUpDown.Value = New Decimal(New Integer() {20, 0, 0, -2147483648})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lower bound :"
        '
        'HumidityGroupBox
        '
        Me.HumidityGroupBox.Controls.Add(Me.HumidityUpperBoundNumericUpDown)
        Me.HumidityGroupBox.Controls.Add(Me.Label3)
        Me.HumidityGroupBox.Controls.Add(Me.HumidityLowerBoundNumericUpDown)
        Me.HumidityGroupBox.Controls.Add(Me.Label4)
        Me.HumidityGroupBox.Location = New System.Drawing.Point(184, 8)
        Me.HumidityGroupBox.Name = "HumidityGroupBox"
        Me.HumidityGroupBox.Size = New System.Drawing.Size(168, 88)
        Me.HumidityGroupBox.TabIndex = 1
        Me.HumidityGroupBox.TabStop = False
        Me.HumidityGroupBox.Text = "Humidity Alarm , %RH"
        '
        'HumidityUpperBoundNumericUpDown
        '
        Me.HumidityUpperBoundNumericUpDown.DecimalPlaces = 1
        Me.HumidityUpperBoundNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.HumidityUpperBoundNumericUpDown.Location = New System.Drawing.Point(96, 55)
        Me.HumidityUpperBoundNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.HumidityUpperBoundNumericUpDown.Name = "HumidityUpperBoundNumericUpDown"
        Me.HumidityUpperBoundNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.HumidityUpperBoundNumericUpDown.TabIndex = 3
        Me.HumidityUpperBoundNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HumidityUpperBoundNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Upper bound :"
        '
        'HumidityLowerBoundNumericUpDown
        '
        Me.HumidityLowerBoundNumericUpDown.DecimalPlaces = 1
        Me.HumidityLowerBoundNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.HumidityLowerBoundNumericUpDown.Location = New System.Drawing.Point(96, 23)
        Me.HumidityLowerBoundNumericUpDown.Maximum = New Decimal(New Integer() {999, 0, 0, 65536})
        Me.HumidityLowerBoundNumericUpDown.Name = "HumidityLowerBoundNumericUpDown"
        Me.HumidityLowerBoundNumericUpDown.Size = New System.Drawing.Size(56, 22)
        Me.HumidityLowerBoundNumericUpDown.TabIndex = 1
        Me.HumidityLowerBoundNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Lower bound :"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(216, 104)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(64, 24)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(288, 104)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(64, 24)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        '
        'AlarmForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 138)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.HumidityGroupBox)
        Me.Controls.Add(Me.TemperatureGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AlarmForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Temperature/Humidity alarm Settings into meter"
        Me.TemperatureGroupBox.ResumeLayout(False)
        Me.TemperatureGroupBox.PerformLayout()
        CType(Me.TemperatureUpperBoundNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureLowerBoundNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HumidityGroupBox.ResumeLayout(False)
        Me.HumidityGroupBox.PerformLayout()
        CType(Me.HumidityUpperBoundNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HumidityLowerBoundNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TemperatureGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TemperatureLowerBoundNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HumidityGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TemperatureUpperBoundNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HumidityUpperBoundNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HumidityLowerBoundNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
