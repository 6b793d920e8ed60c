''' <summary>
''' Edits the logging sampling interval through a time-of-day picker. On load, the stored TimeSpan
''' is reset to one second if it is invalid, then shown as today's date at that hour, minute and
''' second. On OK, the picker's time part becomes the new TimeSpan unless it is zero.
''' </summary>
Public Class MainOptionsForm

    Private Sub OptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The picker holds only a time under one day, so zero or a day or more falls back to one
        ' second.
        If My.Settings.Log_SamplingTime.TotalMilliseconds = 0 Or (My.Settings.Log_SamplingTime.Days > 0) Then
            My.Settings.Log_SamplingTime = TimeSpan.FromSeconds(1)
        End If

        ' Milliseconds are dropped, so 1.5 seconds shows as 00:00:01.
        SamplingTimeDateTimePicker.Value = New Date(Now.Year, Now.Month, Now.Day, _
                                                    My.Settings.Log_SamplingTime.Hours, _
                                                    My.Settings.Log_SamplingTime.Minutes, _
                                                    My.Settings.Log_SamplingTime.Seconds)

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim selectedDateTime As DateTime = SamplingTimeDateTimePicker.Value
        Dim selectedTimeSpan As New TimeSpan(selectedDateTime.Hour, selectedDateTime.Minute, selectedDateTime.Second)

        If selectedTimeSpan.TotalSeconds = 0 Then
            MsgBox("The Sampling Time can not be zero.", MsgBoxStyle.Critical)
            SamplingTimeDateTimePicker.Focus()
            ' Setting None keeps the dialog open so the user can correct the value.
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            My.Settings.Log_SamplingTime = selectedTimeSpan
        End If

    End Sub


End Class
