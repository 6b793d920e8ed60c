' Test helpers: a pty pair from socat, and a wait that pumps Windows Forms messages (timers).
Module Helpers

    ''' <summary>Pumps messages until Condition holds or TimeoutMs passes; returns Condition.</summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal TimeoutMs As Integer = 5000) As Boolean
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        Do Until Condition()
            If Watch.ElapsedMilliseconds > TimeoutMs Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return True
    End Function

    Public Sub Pump(ByVal Ms As Integer)
        WaitFor(Function() False, Ms)
    End Sub

    ''' <summary>Starts a program and waits until each path in WaitPaths exists.</summary>
    Public Function StartProcess(ByVal FileName As String, ByVal Arguments As String, ByVal ParamArray WaitPaths() As String) As Process
        Dim Info As New ProcessStartInfo(FileName, Arguments) With {.UseShellExecute = False, .RedirectStandardError = True}
        Dim Proc As Process = Process.Start(Info)
        Proc.BeginErrorReadLine()
        For Each Path As String In WaitPaths
            If Not WaitFor(Function() IO.File.Exists(Path), 10000) Then Throw New TimeoutException(Path)
        Next
        Return Proc
    End Function

    Public Sub StopProcess(ByVal Proc As Process)
        If Proc Is Nothing OrElse Proc.HasExited Then Exit Sub
        Proc.Kill()
        Proc.WaitForExit(5000)
    End Sub

    Public Function SocatPair(ByVal A As String, ByVal B As String) As Process
        Return StartProcess("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", A, B), A, B)
    End Function

End Module
