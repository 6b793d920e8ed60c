Imports System.Drawing
Imports System.Reflection
Imports TM_184

''' <summary>
''' xUnit builds a new instance per test, so each starts with a fresh program whose meter holds 7 of
''' 30 readings and is already Online.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private ReadOnly Program As New ProgramFixture(7, 30)
    Private ReadOnly Form As MainForm = Program.Form

    Public Sub Dispose() Implements IDisposable.Dispose
        Program.Dispose()
    End Sub

    ''' <summary>
    ''' Calls Control's protected On method by name, raising the event as real input would.
    ''' </summary>
    Private Shared Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
    End Sub

    <Fact>
    Public Sub Connect_ShowsPortIdsAndCount()
        ' Ids are those the StandIn process reports; they are already shown once the fixture
        ' returns.
        Assert.Equal("000987654S", Form.SensorIdToolStripStatusLabel.Text)
        Assert.Equal(Color.Black, Form.SensorIdToolStripStatusLabel.ForeColor)
        Assert.Equal("123456789", Form.MeterIdToolStripStatusLabel.Text)
        ' The fixture does not wait for the count, so it is awaited here; 7/30 matches the
        ' fixture's 7 readings and capacity 30.
        Assert.True(WaitFor(Function() Form.ThmDataCountToolStripStatusLabel.Text = "7/30"))
        Assert.Equal(Program.Link, TM_184.My.MySettings.Default.PortName)
    End Sub

    <Fact>
    Public Sub MeterGoingAway_TurnsOffline_AndComingBack_Reconnects()
        ' Stopping socat removes the link, so the port name disappears along with the meter.
        StopProcess(Program.StandIn)

        Assert.True(WaitFor(Function() Form.PortStatusToolStripStatusLabel.Text = "No COM", 10000))
        Assert.Equal("-/-", Form.ThmDataCountToolStripStatusLabel.Text)
        Assert.Equal(New String("-"c, 9), Form.MeterIdToolStripStatusLabel.Text)
        Assert.False(g_Meter.IsOnline())

        Dim Commands As New List(Of String)
        ' Two readings this time, so 2/30 proves the count was read anew and not left from 7/30.
        Program.StandIn = StartStandIn(Program.Link, 2, 30, Commands)
        Assert.True(WaitFor(Function() Form.ThmDataCountToolStripStatusLabel.Text = "2/30", 20000))
        Assert.Equal(Program.Link, Form.PortStatusToolStripStatusLabel.Text)

        ' The rescan answers the meter's device information once: one display query, not one per scan.
        g_Meter.SendCMD_RetrieveDeviceInformation()
        Pump(1000)
        SyncLock Commands
            ' The reconnect and the explicit call each send one; a third would mean the rescan
            ' queried again.
            Assert.Equal(2, Commands.Where(Function(Line) Line.StartsWith("cmd 32")).Count())
        End SyncLock
    End Sub

    <Fact>
    Public Sub PortNameThatGoesAway_WhileTheLineStillAnswers_IsClosed()
        ' Only the name goes; socat keeps the pty open and the meter keeps answering, so just the
        ' vanished name must close the port.
        IO.File.Delete(Program.Link)

        Assert.True(WaitFor(Function() Form.PortStatusToolStripStatusLabel.Text = "No COM", 10000))
        Assert.False(g_Meter.Port.IsOpen)
    End Sub

    <Fact>
    Public Sub LiveDisplay_DarkensExactlyTheLitSegments()
        ' Segment offsets inside a large digit, as the LCD places them; digit n is at (50 + 38n, 110).
        Dim SegmentCenter() As Point = {New Point(14, 2), New Point(26, 14), New Point(26, 38), New Point(14, 50), New Point(2, 38), New Point(2, 14), New Point(14, 26)}
        ' Only the first display report is checked; later ones return at once.
        Dim Checked As Boolean = False
        AddHandler g_Meter.RecvCmdOfReportDisplayImageData, _
            Sub(s, Data)
                If Checked Then Exit Sub
                Dim Image As Bitmap = CType(Form.MeterPictureBox.Image, Bitmap)
                For Digit As Integer = 0 To 3
                    For Bit As Integer = 0 To 6
                        Dim Pixel As Color = Image.GetPixel(50 + 38 * Digit + SegmentCenter(Bit).X, 110 + SegmentCenter(Bit).Y)
                        ' Bit n of Data(Digit) must be set exactly when that segment's pixel is
                        ' black; digit 1, segment 2 samples (50 + 38 + 26, 110 + 38) = (114, 148).
                        Assert.True(((Data(Digit) >> Bit) And 1) = If(Pixel.ToArgb() = Color.Black.ToArgb(), 1, 0), String.Format("digit {0} segment {1}", Digit, Bit))
                    Next
                Next
                Assert.NotEqual(0, Data(2) And &H80) ' the decimal point of 25.3 and the like
                Checked = True
            End Sub

        ' The asserts run inside the event handler, so this waits for one report to reach Checked.
        Assert.True(WaitFor(Function() Checked, 3000))
    End Sub

    <Fact>
    Public Sub Buttons_SendTheKeyMap_AndCtrlLatchesUntilReleased()
        Dim Hold As PictureBox = Form.HoldButtonPictureBox
        Dim Display() As Byte = Nothing
        AddHandler g_Meter.RecvCmdOfReportDisplayImageData, Sub(s, Data) Display = Data

        ' Pressing darkens the button image to grey 100 at the sampled point.
        Raise(Hold, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal(Color.FromArgb(100, 100, 100).ToArgb(), CType(Hold.Image, Bitmap).GetPixel(24, 14).ToArgb())
        ' Ctrl goes down while the mouse is still held, which latches the key.
        Raise(Form, "OnKeyDown", New KeyEventArgs(Keys.ControlKey))
        Raise(Hold, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.True(WaitFor(Function() Program.CommandsSent("33").Count = 2))
        ' Still latched: the key is reported held after the mouse let go.
        Assert.Equal({"cmd 33 data 04", "cmd 33 data 04"}, Program.CommandsSent("33"))

        ' Releasing Ctrl ends the latch: a third report with 00 and the image back to grey 170.
        Raise(Form, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
        Assert.True(WaitFor(Function() Program.CommandsSent("33").Count = 3))
        Assert.Equal("cmd 33 data 00", Program.CommandsSent("33")(2))
        Assert.Equal(Color.FromArgb(170, 170, 170).ToArgb(), CType(Hold.Image, Bitmap).GetPixel(24, 14).ToArgb())

        ' The stand-in holds its display and shows HOLD (byte 8 bit 5).
        Display = Nothing
        ' Display is cleared first so only a report arriving after the release counts.
        Assert.True(WaitFor(Function() Display IsNot Nothing AndAlso (Display(8) And &H20) <> 0, 3000))
    End Sub

    <Fact>
    Public Sub LiveReading_PutsItsDateAndTimeInTheStatusBar()
        Dim Shown As String = Nothing
        ' Formats the reading's time as the status bar is expected to, short date then 24-hour
        ' time.
        AddHandler g_Meter.RecvCmdOfReportTHMData, Sub(s, Data) Shown = String.Format("{0:d} {0:HH:mm:ss}", Data.DateTime)

        Assert.True(WaitFor(Function() Shown IsNot Nothing, 3000))
        Assert.Equal(Shown, Form.DateTimeToolStripStatusLabel.Text)
    End Sub

    <Fact>
    Public Sub GraphicMode_HidesTheBars_AndNormalModeBringsThemBack()
        Assert.Equal(FormBorderStyle.None, Form.FormBorderStyle)
        Assert.False(Form.MenuStrip1.Visible)
        Dim MeterOnScreen As Point = Form.MeterPictureBox.PointToScreen(Point.Empty)

        Form.GraphicModeToolStripMenuItem.PerformClick()

        Assert.Equal(FormBorderStyle.FixedSingle, Form.FormBorderStyle)
        Assert.True(Form.MenuStrip1.Visible AndAlso Form.BottomStatusStrip.Visible)
        Assert.False(Form.GraphicMode2ToolStripMenuItem.Checked)

        Form.GraphicModeToolStripMenuItem.PerformClick()

        Assert.Equal(FormBorderStyle.None, Form.FormBorderStyle)
        Assert.False(Form.ToolStrip1.Visible OrElse Form.TopStatusStrip.Visible)
        Assert.Equal(Form.BackColor, Form.TransparencyKey)
        ' After the round trip the meter must sit at the same screen point as before.
        Assert.Equal(MeterOnScreen, Form.MeterPictureBox.PointToScreen(Point.Empty))
    End Sub

End Class
