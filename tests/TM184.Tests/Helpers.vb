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
    Public Function StartProcess(ByVal FileName As String, ByVal Arguments As String, ByVal ErrorLines As List(Of String), ByVal ParamArray WaitPaths() As String) As Process
        Dim Info As New ProcessStartInfo(FileName, Arguments) With {.UseShellExecute = False, .RedirectStandardError = True}
        Dim Proc As Process = Process.Start(Info)
        AddHandler Proc.ErrorDataReceived, Sub(s, e)
                                               If ErrorLines IsNot Nothing AndAlso e.Data IsNot Nothing Then SyncLock ErrorLines : ErrorLines.Add(e.Data) : End SyncLock
                                           End Sub
        Proc.BeginErrorReadLine()
        For Each Path As String In WaitPaths
            If Not WaitFor(Function() IO.File.Exists(Path), 10000) Then Throw New TimeoutException(Path)
        Next
        Return Proc
    End Function

    Public Sub StopProcess(ByVal Proc As Process)
        If Proc Is Nothing OrElse Proc.HasExited Then Exit Sub
        ' SIGTERM lets socat remove its link, as a device that goes away takes its name along.
        Process.Start("kill", Proc.Id.ToString()).WaitForExit()
        If Not Proc.WaitForExit(5000) Then Proc.Kill()
    End Sub

    ''' <summary>The meter stand-in behind a pty at Link, with its memory and capacity.</summary>
    Public Function StartStandIn(ByVal Link As String, Optional ByVal Readings As Integer = 5, Optional ByVal Capacity As Integer = 20, Optional ByVal Commands As List(Of String) = Nothing) As Process
        Dim Folder As String = IO.Path.GetDirectoryName(GetType(Helpers).Assembly.Location)
        Do Until IO.Directory.Exists(IO.Path.Combine(Folder, "stubs"))
            Folder = IO.Path.GetDirectoryName(Folder)
        Loop
        Dim Exe As String = IO.Path.Combine(Folder, "stubs/MeterStandIn/bin/Debug/net48/MeterStandIn.exe")
        Return StartProcess("socat", String.Format("PTY,raw,echo=0,link={0} ""EXEC:mono {1} {2} {3}""", Link, Exe, Readings, Capacity), Commands, Link)
    End Function

    ''' <summary>A Meter on Link with short timeouts, its port open.</summary>
    Public Function OpenMeter(ByVal Link As String) As TM_184.Meter
        Dim Meter As New TM_184.Meter(Link, 38400, Winsoft.ComPort.Parity.None, Winsoft.ComPort.DataBits.Eight, Winsoft.ComPort.StopBits.One, 300, 20, 100)
        Assert.True(Meter.Port.OpenPort())
        Return Meter
    End Function

    Public Function NewLink() As String
        Return "/tmp/tm184-" & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Public Function SocatPair(ByVal A As String, ByVal B As String) As Process
        Return StartProcess("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", A, B), Nothing, A, B)
    End Function

End Module

''' <summary>
''' The program as Main starts it: a MainForm shown and scanning the ports, and the meter stand-in
''' behind a pty at a /dev/ttyS link (Mono lists those as serial ports), found and Online.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public ReadOnly Link As String = "/dev/ttyS" & New Random().Next(40, 99)
    Public ReadOnly Commands As New List(Of String)
    Public StandIn As Process
    Public ReadOnly Form As New TM_184.MainForm

    Public Sub New(Optional ByVal Readings As Integer = 5, Optional ByVal Capacity As Integer = 20)
        TM_184.PortControl.IsClosingAll = False
        TM_184.My.MySettings.Default.Reset()
        TM_184.Main.frmMain = Form
        StandIn = StartStandIn(Link, Readings, Capacity, Commands)
        Try
            Form.Show()
            Form.StartAutoPort()
            Assert.True(WaitFor(Function() TM_184.g_Meter.IsOnline() AndAlso Form.PortStatusToolStripStatusLabel.Text = Link AndAlso _
                                           Form.MeterIdToolStripStatusLabel.Text <> New String("-"c, 9) AndAlso Form.SensorIdToolStripStatusLabel.Text <> New String("-"c, 9), 15000))
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    Public Function CommandsSent(ByVal Command As String) As List(Of String)
        SyncLock Commands
            Return Commands.Where(Function(Line) Line.StartsWith("cmd " & Command)).ToList()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If TM_184.Main.frmThmData IsNot Nothing Then TM_184.Main.frmThmData.Close()
        Form.Close()
        StopProcess(StandIn)
        Application.DoEvents()
        TM_184.PortControl.IsClosingAll = False
    End Sub
End Class

''' <summary>Closes each message box as it opens, keeping its text.</summary>
Public Class MessageBoxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private WithEvents Watch As New Timer With {.Interval = 50}

    Public Sub New()
        Watch.Start()
    End Sub

    Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watch.Tick
        For Each Box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.GetType().Name = "MessageBoxForm").ToList()
            Texts.Add(CStr(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box)))
            Box.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Stop()
    End Sub
End Class
