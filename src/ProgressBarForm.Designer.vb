<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressBarForm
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
        Me.components = New System.ComponentModel.Container()
        Me.WorkingProgressBar = New System.Windows.Forms.ProgressBar()
        Me.PercentageLabel = New System.Windows.Forms.Label()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ElapsedTime_ValueLabel = New System.Windows.Forms.Label()
        Me.ElapsedTimer = New System.Windows.Forms.Timer(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'WorkingProgressBar
        '
        Me.WorkingProgressBar.Location = New System.Drawing.Point(8, 40)
        Me.WorkingProgressBar.Name = "WorkingProgressBar"
        Me.WorkingProgressBar.Size = New System.Drawing.Size(208, 23)
        Me.WorkingProgressBar.TabIndex = 0
        '
        'PercentageLabel
        '
        Me.PercentageLabel.Location = New System.Drawing.Point(176, 24)
        Me.PercentageLabel.Name = "PercentageLabel"
        Me.PercentageLabel.Size = New System.Drawing.Size(36, 12)
        Me.PercentageLabel.TabIndex = 2
        Me.PercentageLabel.Text = "0%"
        Me.PercentageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(8, 24)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(0, 12)
        Me.MessageLabel.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Elapsed Time :"
        '
        'ElapsedTime_ValueLabel
        '
        Me.ElapsedTime_ValueLabel.Location = New System.Drawing.Point(144, 8)
        Me.ElapsedTime_ValueLabel.Name = "ElapsedTime_ValueLabel"
        Me.ElapsedTime_ValueLabel.Size = New System.Drawing.Size(68, 16)
        Me.ElapsedTime_ValueLabel.TabIndex = 5
        Me.ElapsedTime_ValueLabel.Text = "00:00:00"
        Me.ElapsedTime_ValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElapsedTimer
        '
        Me.ElapsedTimer.Interval = 1000
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(224, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        '
        'ProgressBarForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(317, 72)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.WorkingProgressBar)
        Me.Controls.Add(Me.ElapsedTime_ValueLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.PercentageLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProgressBarForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmProgressBar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WorkingProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents PercentageLabel As System.Windows.Forms.Label
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ElapsedTime_ValueLabel As System.Windows.Forms.Label
    Friend WithEvents ElapsedTimer As System.Windows.Forms.Timer
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
