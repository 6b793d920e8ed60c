''' <summary>
''' Shows a progress bar, a percentage label, a message and an elapsed-time clock for a long task.
''' InitProgressBar sets the title and message, resets the bar to 0% and starts the clock. A
''' Stopwatch measures the time while ElapsedTimer refreshes the hh:mm:ss label on each tick.
''' Closing the form, including through Cancel, stops both.
''' </summary>
Public Class ProgressBarForm

    Dim objElapsedTime As Stopwatch

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub ProgressBarForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call StopProgress()
    End Sub

    Private Sub ElapsedTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElapsedTimer.Tick
        objElapsedTime.Stop()
        Me.ShowElapsedTime(objElapsedTime.Elapsed)
        objElapsedTime.Start()
    End Sub

    Public Sub StartProgress()
        Me.ElapsedTimer.Stop()
        objElapsedTime = Stopwatch.StartNew
        Me.ElapsedTimer.Start()
        Me.ShowElapsedTime(New TimeSpan(0))
    End Sub

    Public Sub StopProgress()
        Me.ElapsedTimer.Stop()
        ' objElapsedTime stays Nothing until StartProgress runs, so this guards a close before any
        ' progress started.
        If objElapsedTime IsNot Nothing Then objElapsedTime.Stop()
    End Sub

    Public Sub ShowProgressBar(ByVal intPercentage As Integer)
        Me.PercentageLabel.Text = CStr(intPercentage) & "%"
        Me.WorkingProgressBar.Value = intPercentage
    End Sub

    Public Sub ShowProgressBar(ByVal Now As Long, ByVal Max As Long)
        Dim intPercentage As Integer
        ' Integer division gives a whole percentage: Now 45 of Max 180 gives 4500 \ 180 = 25. Max
        ' must not be 0.
        intPercentage = CInt(Now * 100 \ Max)
        Call Me.ShowProgressBar(intPercentage)
    End Sub

    Private Sub ShowElapsedTime(ByVal objTime As TimeSpan)

        Me.ElapsedTime_ValueLabel.Text = _
            String.Format("{0:00}:{1:00}:{2:00}", objTime.Hours, objTime.Minutes, objTime.Seconds)
    End Sub

    Public Sub InitProgressBar( _
                     Optional ByRef strTitle As String = Nothing, _
                     Optional ByRef strMessage As String = Nothing)

        Me.Text = strTitle
        Me.MessageLabel.Text = strMessage
        Call Me.ShowProgressBar(0)
        Call Me.StartProgress()
    End Sub

End Class
