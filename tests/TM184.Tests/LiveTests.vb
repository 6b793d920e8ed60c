Imports System.Drawing
Imports TM_184

''' <summary>
''' xUnit builds a new instance for each test and disposes it after, so each test gets its own
''' running program with the meter online, its own message-box catcher and an empty temp file.
''' </summary>
Public Class LiveTests
    Implements IDisposable

    ''' <summary>
    ''' Three stored readings, capacity 30; the constructor throws unless the meter is Online with
    ''' both ids shown.
    ''' </summary>
    Private ReadOnly Program As New ProgramFixture(3, 30)
    Private ReadOnly Form As MainForm = Program.Form
    ''' <summary>
    ''' Its Windows Forms timer closes boxes only while messages are pumped, as in WaitFor, Pump or
    ''' a modal loop.
    ''' </summary>
    Private ReadOnly Boxes As New MessageBoxes
    Private ReadOnly FileName As String = IO.Path.GetTempFileName()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Program goes first so Boxes still catches boxes during the DoEvents in Program.Dispose.
        Program.Dispose()
        Boxes.Dispose()
        IO.File.Delete(FileName)
    End Sub

    Private Shared Function Has(ByVal Image As Bitmap, ByVal Color As Color) As Boolean
        ' Compares ToArgb values because Color equality also compares whether a colour is named,
        ' so a pixel read from a bitmap does not equal Color.Blue; it stops at the first match.
        Return Enumerable.Range(0, Image.Width).Any(Function(X) Enumerable.Range(0, Image.Height).Any(Function(Y) Image.GetPixel(X, Y).ToArgb() = Color.ToArgb()))
    End Function

    <Fact>
    Public Sub Record_WritesOneLinePerInterval_WithTheReadingsSent()
        ' With an interval of 2, three Record events span two intervals, hence the 3 to 5 seconds
        ' between the first and third readings below.
        Dim Record As New AUTO_RECORD(g_Meter, FileName, 2)
        Dim Written As New List(Of Meter.THM_DATA)
        AddHandler Record.Record, Sub(s, Time) Written.Add(g_Meter.LastThmData)
        Record._Start()
        Assert.True(WaitFor(Function() Written.Count = 3, 8000))
        Record._Stop()
        ' Pumps past one more interval, so a recording that kept going would leave a fourth line.
        Pump(2500)

        Assert.False(Record.IsRunning)
        Dim Lines() As String = IO.File.ReadAllLines(FileName)
        Assert.Equal(3, Lines.Length)
        Assert.InRange((Written(2).DateTime - Written(0).DateTime).TotalSeconds, 3, 5)

        ' The file opens back as the readings recorded.
        Using List As New ThmDataForm
            List.Show()
            Dim OpenFile As New OPEN_FILE(List, List, FileName)
            OpenFile._Start()
            ' Assert.Equal compares the lists element by element, so count and order must match
            ' too.
            Assert.Equal(Written, List.ThmData_List)
        End Using
    End Sub

    <Fact>
    Public Sub Record_ToAFileThatCannotBeOpened_GivesAnError()
        Dim Record As New AUTO_RECORD(g_Meter, "/nonexistent/folder/x.csv", 1)
        Dim Errors As New List(Of String)
        AddHandler Record.FileError, Sub(s, Name, ex) Errors.Add(Name)

        Record._Start()

        ' Checked with no pumping, so FileError must be raised once, inside _Start, with the name
        ' as given.
        Assert.Equal({"/nonexistent/folder/x.csv"}, Errors)
        Assert.False(Record.IsRunning)
    End Sub

    <Fact>
    Public Sub SamplingTimeOptions_RefuseZero()
        Using Options As New MainOptionsForm
            Options.Show()
            ' Today is midnight, so the picker's time of day is zero.
            Options.SamplingTimeDateTimePicker.Value = Today
            Options.cmdOK.PerformClick()
            Assert.True(WaitFor(Function() Boxes.Texts.Count = 1))
            Assert.Equal("The Sampling Time can not be zero.", Boxes.Texts(0))
            ' Still the default restored by Reset in the fixture.
            Assert.Equal(TimeSpan.FromSeconds(1), TM_184.My.MySettings.Default.Log_SamplingTime)

            Options.SamplingTimeDateTimePicker.Value = Today.AddSeconds(75)
            Options.cmdOK.PerformClick()
            Assert.Equal(TimeSpan.FromSeconds(75), TM_184.My.MySettings.Default.Log_SamplingTime)
        End Using
    End Sub

    <Fact>
    Public Sub LiveGraph_PlotsReadings_AndItsCheckBoxesHideSeries()
        Form.ViewGraphToolStripMenuItem.PerformClick()
        Dim Graph As GraphForm = TM_184.My.MyProject.Forms.GraphForm
        Assert.True(Graph.Visible)

        Assert.True(WaitFor(Function() Has(CType(Graph.GraphPictureBox.Image, Bitmap), Color.Blue), 6000))
        Assert.True(Has(CType(Graph.GraphPictureBox.Image, Bitmap), Color.Black))

        Graph.TemperatureCheckBox.Checked = False
        ' Checked with no pumping, so unchecking redraws at once and only the black series goes.
        Assert.False(Has(CType(Graph.GraphPictureBox.Image, Bitmap), Color.Black))
        Assert.True(Has(CType(Graph.GraphPictureBox.Image, Bitmap), Color.Blue))

        Form.ViewGraphToolStripMenuItem.PerformClick()
        Assert.False(Graph.Visible)
    End Sub

    <Fact>
    Public Sub LiveGraph_TicksWithoutANewReading_LeaveGaps()
        ' Ten ticks a second and a reading each second: a line joins only two ticks in a row that
        ' both had a new reading, which leaves a few pixels at most.
        TM_184.My.MySettings.Default.MeasuredGraph_SamplingTime = TimeSpan.FromMilliseconds(100)
        Form.ViewGraphToolStripMenuItem.PerformClick()
        Dim Graph As GraphForm = TM_184.My.MyProject.Forms.GraphForm
        Pump(3000)
        Dim Image As Bitmap = CType(Graph.GraphPictureBox.Image, Bitmap)
        ' Counts exactly black pixels; zero passes, since the readings may never land on two ticks
        ' in a row.
        Dim Black As Integer = Enumerable.Range(0, Image.Width).Sum(Function(X) Enumerable.Range(0, Image.Height).Count(Function(Y) Image.GetPixel(X, Y).ToArgb() = Color.Black.ToArgb()))
        Graph.Close()
        Assert.InRange(Black, 0, 20)
    End Sub

    <Fact>
    Public Sub LiveGraph_PastOneWidth_NewColourReachesTheWholeTrace_AndOldFramesAreLetGo()
        TM_184.My.MySettings.Default.MeasuredGraph_TimeWidth = 4
        Form.ViewGraphToolStripMenuItem.PerformClick()
        Dim Graph As GraphForm = TM_184.My.MyProject.Forms.GraphForm
        ' With the timer stopped, only the calls below draw, each a sample of the same fixed
        ' reading.
        Graph.DrawGraphTimer.Stop()
        Dim Reading As New Meter.THM_DATA
        Reading.Temperature.MeterValue = 250
        Reading.Humidity.MeterValue = 500
        Reading.WetBulbTemp.MeterValue = 180
        For Sample As Integer = 1 To 6
            Graph.DrawNewThmData(Reading)
        Next
        ' Each new frame lets go of the one shown before.
        Dim Shown As Image = Graph.GraphPictureBox.Image
        Graph.DrawNewThmData(Reading)
        ' Width on a disposed GDI+ image throws ArgumentException, so this passes only if the
        ' seventh sample disposed the frame shown before it.
        Assert.Throws(Of ArgumentException)(Function() Shown.Width)

        ' The trace now runs into the right half of its double-width bitmap. Magenta is picked in the
        ' swatch's colour dialog.
        Dim Pick As New Timer With {.Interval = 50}
        ' While the dialog's modal loop pumps, this finds the form titled Color, sets its
        ' ColorDialog, reached through the non-public owner field, to magenta, and ends it with
        ' OK.
        AddHandler Pick.Tick, Sub()
                                  For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Text = "Color").ToList()
                                      Dim Owner As Reflection.FieldInfo = Dialog.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                      CType(Owner.GetValue(Dialog), ColorDialog).Color = Color.Magenta
                                      Dialog.DialogResult = DialogResult.OK
                                  Next
                              End Sub
        Pick.Start()
        ' OnClick is protected, hence reflection; Pick stops as soon as Invoke returns and nothing
        ' is pumped after, so the dialog must be answered and the graph redrawn within this call.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Graph.TemperatureColorPictureBox, {EventArgs.Empty})
        Pick.Stop()

        Assert.True(Has(CType(Graph.GraphPictureBox.Image, Bitmap), Color.Magenta))
        ' No black left means the already drawn part was repainted too, not only new samples.
        Assert.False(Has(CType(Graph.GraphPictureBox.Image, Bitmap), Color.Black))
        Graph.Close()
    End Sub

    <Fact>
    Public Sub LiveGraph_FromTheMeterMenu_OpensAndCloses_WithBothCheckMarksInStep()
        Form.ViewGraph2ToolStripMenuItem.PerformClick()
        Assert.True(TM_184.My.MyProject.Forms.GraphForm.Visible)
        Assert.True(Form.ViewGraphToolStripMenuItem.Checked)
        Form.ViewGraph2ToolStripMenuItem.PerformClick()
        Assert.False(TM_184.My.MyProject.Forms.GraphForm.Visible)
        Assert.False(Form.ViewGraphToolStripMenuItem.Checked)

        ' Closing the graph window itself clears both check marks.
        Form.ViewGraphToolStripMenuItem.PerformClick()
        Assert.True(Form.ViewGraph2ToolStripMenuItem.Checked)
        ' Closing the form directly, not through a menu, still clears the mark at once.
        TM_184.My.MyProject.Forms.GraphForm.Close()
        Assert.False(Form.ViewGraph2ToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub DateTimeDialog_ShowsTheMeterClock_AndSetsIt()
        Dim Dialog As New DateTimeForm
        Try
            Dialog.Show()
            Dialog.NewDateDateTimePicker.Value = New Date(2024, 2, 29)
            ' Only this picker's time of day counts; the expected text takes its date from the
            ' other picker.
            Dialog.NewTimeDateTimePicker.Value = New Date(2000, 1, 1, 23, 58, 0)
            Dialog.cmdApply.PerformClick()
            ' Ending the prefix at 23:58:0 lets seconds 00 to 09 pass while the meter clock runs
            ' on.
            Assert.True(WaitFor(Function() Dialog.txtMeterDateTime.Text.StartsWith(String.Format("{0:d} 23:58:0", New Date(2024, 2, 29))), 4000))

            ' Synchronize with PC: the pickers follow the PC clock, and Apply sets the meter to it.
            Dialog.chkSynchronizeWithPC.Checked = True
            Pump(1200)
            ' The picker may lag the PC clock by up to two seconds but not run ahead.
            Assert.InRange(Dialog.NewTimeDateTimePicker.Value.TimeOfDay, Now.TimeOfDay.Add(TimeSpan.FromSeconds(-2)), Now.TimeOfDay)
            Dialog.cmdApply.PerformClick()
            Assert.True(WaitFor(Function() Dialog.txtMeterDateTime.Text.StartsWith(String.Format("{0:d} ", Today)), 4000))
        Finally
            Dialog.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AlarmDialog_ShowsTheBounds_KeepsLowBelowHigh_AndOkWritesThem()
        Dim Dialog As New AlarmForm
        Dialog.Show()
        ' Waits for OK to be enabled before reading the bounds, which by then come from the meter.
        Assert.True(WaitFor(Function() Dialog.OK_Button.Enabled))
        Assert.Equal(10D, Dialog.TemperatureLowerBoundNumericUpDown.Value)
        Assert.Equal(80D, Dialog.HumidityUpperBoundNumericUpDown.Value)

        ' Raising low to high pushes high up.
        Dialog.TemperatureLowerBoundNumericUpDown.Value = 35
        Assert.True(Dialog.TemperatureUpperBoundNumericUpDown.Value > 35)
        Dialog.TemperatureUpperBoundNumericUpDown.Value = 38.5D
        Dialog.HumidityLowerBoundNumericUpDown.Value = 22.5D

        Dialog.OK_Button.PerformClick()
        Assert.True(WaitFor(Function() Dialog.IsDisposed OrElse Not Dialog.Visible))
        Assert.Equal(DialogResult.OK, Dialog.DialogResult)
        ' Exactly one command 43, compared byte for byte, so any change in how the bounds are
        ' encoded fails here.
        Assert.Equal({"cmd 43 data 5E-01-81-01-E1-00-20-03"}, Program.CommandsSent("43"))
    End Sub

    <Fact>
    Public Sub AlarmDialog_CancelLeavesWithoutWriting()
        Dim Dialog As New AlarmForm
        Dialog.Show()
        Assert.True(WaitFor(Function() Dialog.OK_Button.Enabled))
        Dialog.TemperatureLowerBoundNumericUpDown.Value = 0

        Dialog.Cancel_Button.PerformClick()

        Assert.True(Dialog.IsDisposed OrElse Not Dialog.Visible)
        Assert.Equal(DialogResult.Cancel, Dialog.DialogResult)
        ' Gives a late write time to arrive before checking that none was sent.
        Pump(500)
        Assert.Empty(Program.CommandsSent("43"))
    End Sub

    <Fact>
    Public Sub MeterGoingAway_WithADialogOpen_ShowsTheCommunicationError()
        Dim Dialog As New DateTimeForm
        Dim Alarm As New AlarmForm
        Try
            Dialog.Show()
            Alarm.Show()
            Assert.True(WaitFor(Function() Alarm.OK_Button.Enabled))
            StopProcess(Program.StandIn)

            ' Exactly two boxes are awaited; their order is not checked.
            Assert.True(WaitFor(Function() Boxes.Texts.Count = 2, 8000))
            Assert.Contains("Meter no response!", Boxes.Texts)
            Assert.Contains("A error occur in communication with Meter.", Boxes.Texts)
            Assert.False(Dialog.cmdApply.Enabled)
            Assert.False(Alarm.OK_Button.Enabled)
        Finally
            Dialog.Close()
            Alarm.Close()
        End Try
    End Sub

End Class
