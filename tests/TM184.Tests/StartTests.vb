''' <summary>
''' Launches the program twice under mono and counts desktop windows by title with xdotool. The
''' first copy must show exactly one window titled with the name and a version number. The second
''' copy must then show one window titled with the bare name, while the count of versioned windows
''' stays at one. Both processes are killed even when an assertion fails.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' xdotool prints one window id per line for each title that matches the Name pattern, so the
    ''' count of non-empty lines is the number of windows, 0 when none match.
    ''' </summary>
    Private Shared Function Windows(ByVal Name As String) As Integer
        Dim Search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --name """ & Name & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Found As String = Search.StandardOutput.ReadToEnd()
        Search.WaitForExit()
        Return Found.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    <Fact>
    Public Sub SecondStart_SaysItIsRunning()
        Dim Exe As String = GetType(TM_184.MainForm).Assembly.Location
        Dim First As Process = StartProcess("mono", Exe, Nothing)
        Dim Second As Process = Nothing
        Try
            Assert.True(WaitFor(Function() Windows("^TM184 [0-9.]+$") = 1, 20000))
            Second = StartProcess("mono", Exe, Nothing)

            ' The second copy shows the "is running" box, titled with the bare program name, and no
            ' main window of its own.
            Assert.True(WaitFor(Function() Windows("^TM184$") = 1, 20000))
            ' Waiting a second gives the second copy time to open a main window of its own before
            ' the versioned windows are counted again.
            Pump(1000)
            Assert.Equal(1, Windows("^TM184 [0-9.]+$"))
        Finally
            If Second IsNot Nothing Then Second.Kill()
            First.Kill()
        End Try
    End Sub

End Class
