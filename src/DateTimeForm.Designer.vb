<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateTimeForm
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblMeterDateTime_Title = New System.Windows.Forms.Label
        Me.txtMeterDateTime = New System.Windows.Forms.TextBox
        Me.timClock = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSynchronizeWithPC = New System.Windows.Forms.CheckBox
        Me.NewDateDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.NewTimeDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMeterDateTime_Title
        '
        Me.lblMeterDateTime_Title.AutoSize = True
        Me.lblMeterDateTime_Title.Location = New System.Drawing.Point(8, 8)
        Me.lblMeterDateTime_Title.Name = "lblMeterDateTime_Title"
        Me.lblMeterDateTime_Title.Size = New System.Drawing.Size(124, 12)
        Me.lblMeterDateTime_Title.TabIndex = 0
        Me.lblMeterDateTime_Title.Text = "Date/Time of meter now :"
        '
        'txtMeterDateTime
        '
        Me.txtMeterDateTime.Location = New System.Drawing.Point(8, 24)
        Me.txtMeterDateTime.Name = "txtMeterDateTime"
        Me.txtMeterDateTime.ReadOnly = True
        Me.txtMeterDateTime.Size = New System.Drawing.Size(232, 22)
        Me.txtMeterDateTime.TabIndex = 1
        '
        'timClock
        '
        Me.timClock.Interval = 1000
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSynchronizeWithPC)
        Me.GroupBox1.Controls.Add(Me.NewDateDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.NewTimeDateTimePicker)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 72)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "&New date/time of meter :"
        '
        'chkSynchronizeWithPC
        '
        Me.chkSynchronizeWithPC.AutoSize = True
        Me.chkSynchronizeWithPC.Checked = True
        Me.chkSynchronizeWithPC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSynchronizeWithPC.Location = New System.Drawing.Point(8, 48)
        Me.chkSynchronizeWithPC.Name = "chkSynchronizeWithPC"
        Me.chkSynchronizeWithPC.Size = New System.Drawing.Size(122, 16)
        Me.chkSynchronizeWithPC.TabIndex = 2
        Me.chkSynchronizeWithPC.Text = "&Synchronize with PC"
        Me.chkSynchronizeWithPC.UseVisualStyleBackColor = True
        '
        'NewDateDateTimePicker
        '
        Me.NewDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.NewDateDateTimePicker.Location = New System.Drawing.Point(8, 16)
        Me.NewDateDateTimePicker.Name = "NewDateDateTimePicker"
        Me.NewDateDateTimePicker.Size = New System.Drawing.Size(96, 22)
        Me.NewDateDateTimePicker.TabIndex = 0
        '
        'NewTimeDateTimePicker
        '
        Me.NewTimeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.NewTimeDateTimePicker.Location = New System.Drawing.Point(112, 16)
        Me.NewTimeDateTimePicker.Name = "NewTimeDateTimePicker"
        Me.NewTimeDateTimePicker.ShowUpDown = True
        Me.NewTimeDateTimePicker.Size = New System.Drawing.Size(112, 22)
        Me.NewTimeDateTimePicker.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(32, 136)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 24)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(104, 136)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 24)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(176, 136)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(64, 23)
        Me.cmdApply.TabIndex = 5
        Me.cmdApply.Text = "&Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'DateTimeForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(247, 167)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtMeterDateTime)
        Me.Controls.Add(Me.lblMeterDateTime_Title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DateTimeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set date/time of meter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMeterDateTime_Title As System.Windows.Forms.Label
    Friend WithEvents txtMeterDateTime As System.Windows.Forms.TextBox
    Friend WithEvents timClock As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSynchronizeWithPC As System.Windows.Forms.CheckBox
    Friend WithEvents NewDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents NewTimeDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
End Class
