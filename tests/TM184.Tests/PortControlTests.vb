Imports Winsoft.ComPort

Public Class PortControlTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own path under /tmp, so socat links from earlier tests cannot collide
    ''' with it.
    ''' </summary>
    Private ReadOnly Link As String = "/tmp/tm184-pc-" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly Pair As Process = SocatPair(Link & "a", Link & "b")
    ''' <summary>
    ''' The PortControl drives end "a" with three timers of its own, while Peer is a raw port on end
    ''' "b" that checks what crosses the link.
    ''' </summary>
    Private ReadOnly Port As New TM_184.PortControl(TM_184.PortControl.NewSerialPort(Link & "a", 38400, Parity.None, DataBits.Eight, StopBits.One), New Timer, New Timer, New Timer)
    Private ReadOnly Peer As ComPort = TM_184.PortControl.NewSerialPort(Link & "b", 38400, Parity.None, DataBits.Eight, StopBits.One)
    Private ReadOnly Events As New List(Of String)

    ''' <summary>
    ''' Events are recorded in the order they are raised, and the tests compare that order.
    ''' </summary>
    Public Sub New()
        AddHandler Port.PortOpening, Sub(s, Name) Events.Add("Opening " & Name)
        AddHandler Port.PortOpened, Sub(s, Name) Events.Add("Opened " & Name)
        AddHandler Port.PortClosed, Sub(s) Events.Add("Closed")
        AddHandler Port.DataSent, Sub(s) Events.Add("Sent")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Port.Close()
        Peer.Close()
        StopProcess(Pair)
    End Sub

    <Fact>
    Public Sub OpenPort_RaisesOpeningAndOpenedWithTheNameGiven()
        Assert.True(Port.OpenPort(Link & "a"))

        Assert.True(Port.IsOpen)
        Assert.Equal({"Opening " & Link & "a", "Opened " & Link & "a"}, Events)
    End Sub

    <Fact>
    Public Sub OpenPort_FailsOnAMissingDevice()
        ' Opening a device that does not exist fails without raising the open events.
        Assert.False(Port.OpenPort(Link & "missing"))
        Assert.False(Port.IsOpen)

        ' Nothing is sent on a closed port, and nothing is reported as sent.
        Assert.False(Port.SendData(New Byte() {1}))
        Assert.False(Port.SendData("A"))
        Assert.DoesNotContain("Sent", Events)
    End Sub

    <Fact>
    Public Sub SendDataAndReadData_CarryBytesBothWays()
        ' OpenPort with no argument opens the port the control was built with, end "a".
        Port.OpenPort()
        Peer.Open()

        Assert.True(Port.SendData(New Byte() {1, 2, 250}))
        ' The string "A" is sent as the single byte 65.
        Assert.True(Port.SendData("A"))
        Assert.Equal({"Sent", "Sent"}, Events.Where(Function(E) E = "Sent"))
        Assert.True(WaitFor(Function() Peer.InputCount() = 4))
        Assert.Equal(New Byte() {1, 2, 250, 65}, Peer.ReadBytes(4))

        Peer.WriteBytes(New Byte() {9, 8})
        Dim Received() As Byte = Nothing
        Assert.True(WaitFor(Function() Port.ReadData(Received)))
        Assert.Equal(New Byte() {9, 8}, Received)
        ' ReadData returns False once no bytes are pending.
        Assert.False(Port.ReadData(Received))
    End Sub

    <Fact>
    Public Sub ReadData_ClosesThePortWhenTheReadFails()
        Port.OpenPort()
        Events.Clear()
        ' Stopping socat removes the pty that the open port depends on.
        StopProcess(Pair)

        ' The pty is gone: the next read fails, closes the port and raises PortClosed.
        Dim Received() As Byte = Nothing
        ' The loop ends either on a read or on the port closing. Only the close, with a single
        ' Closed event, is accepted.
        WaitFor(Function() Port.ReadData(Received) OrElse Not Port.IsOpen, 2000)

        Assert.False(Port.IsOpen)
        Assert.Equal({"Closed"}, Events)
    End Sub

End Class
