Imports System.Drawing
Imports System.Reflection
Imports TM_184

Public Class MemoryTests
    Implements IDisposable

    ''' <summary>
    ''' The fixture arguments match the checks below: a download lists six readings, and the count
    ''' label reads "n/30", so thirty is the meter's capacity.
    ''' </summary>
    Private ReadOnly Program As New ProgramFixture(6, 30)
    Private ReadOnly Form As MainForm = Program.Form
    ''' <summary>
    ''' Every temporary file made through NewFile is recorded here, and Dispose deletes it after the
    ''' fixture has been disposed.
    ''' </summary>
    Private ReadOnly Files As New List(Of String)

    ''' <summary>
    ''' The program fixture is torn down first, then each recorded temporary file is deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Program.Dispose()
        For Each F As String In Files
            IO.File.Delete(F)
        Next
    End Sub

    ''' <summary>
    ''' Writes each argument as one line of a new temporary file and records the file for Dispose.
    ''' Called with "", it writes a single blank line, which the upload test treats as its empty
    ''' file.
    ''' </summary>
    Private Function NewFile(ByVal ParamArray Lines() As String) As String
        Dim FileName As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(FileName, Lines)
        Files.Add(FileName)
        Return FileName
    End Function

    ''' <summary>
    ''' Builds one CSV row: the date in short format and the time, the temperature text, then fixed
    ''' values 55.5 and 20.1 and "OL". For i = 29 in the upload test, the time is 07:29:00 and (i /
    ''' 2) is 14.5, because VB's / divides as floating point. That row is the last one sent, and its
    ''' "OL" becomes an upper-overload dew point.
    ''' </summary>
    Private Shared Function Line(ByVal Time As Date, ByVal Temperature As String) As String
        Return String.Format("{0:d} {0:HH:mm:ss},{1},55.5,20.1,OL", Time, Temperature)
    End Function

    ''' <summary>
    ''' Starts the download on the main form and waits until it stops. It then returns the list form
    ''' that the download filled. A timeout fails the test instead of returning a half-filled list.
    ''' </summary>
    Private Function Download() As ThmDataForm
        Form.StartDownload()
        Assert.True(WaitFor(Function() Not Form.IsDownloading()))
        Return Main.frmThmData
    End Function

    <Fact>
    Public Sub Download_ListsEveryStoredReading()
        Dim List As ThmDataForm = Download()

        Assert.Equal("Meter memories", List.Text)
        ' One "50" command goes out per stored reading, so the list, the list view and the sent
        ' commands all count six.
        Assert.Equal(6, List.ThmData_List.Count)
        Assert.Equal(6, List.ThmDataListView.Items.Count)
        Assert.Equal(6, Program.CommandsSent("50").Count)
        Assert.Equal(TimeSpan.FromMinutes(1), List.ThmData_List(1).DateTime - List.ThmData_List(0).DateTime)
        ' Item text is numbered from one, so the sixth row, at index 5, reads "6", and sub-item 3
        ' holds the humidity.
        Assert.Equal("6", List.ThmDataListView.Items(5).Text)
        Assert.Equal(List.ThmData_List(0).Humidity.ToString(), List.ThmDataListView.Items(0).SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub Upload_SendsAtMostTheCapacity_AndTheCountFollows()
        ' Forty readings are written, ten more than the capacity of thirty.
        Dim Lines As New List(Of String)
        For i As Integer = 0 To 39
            Lines.Add(Line(New Date(2022, 5, 6, 7, 0, 0).AddMinutes(i), (i / 2).ToString("0.0")))
        Next
        Dim Upload As New UPLOAD(Form, g_Meter, NewFile(Lines.ToArray()))
        Dim Cancelled As Boolean? = Nothing
        AddHandler Upload.Complete, Sub(s, Cancel) Cancelled = Cancel
        Upload._Start()

        ' The longer limit allows time for thirty sends and their replies.
        Assert.True(WaitFor(Function() Cancelled.HasValue, 20000))
        Assert.False(Cancelled.Value)
        ' Only the first thirty rows are sent, one "51" each, and the upload still completes
        ' without cancelling.
        Assert.Equal(30, Program.CommandsSent("51").Count)
        Assert.True(WaitFor(Function() Form.ThmDataCountToolStripStatusLabel.Text = "30/30"))

        ' The meter now holds the file's readings.
        Dim List As ThmDataForm = Download()
        ' Reading 29 is the last one sent, so it must carry the file's 07:29 time, 14.5 degrees
        ' and the OL dew point.
        Assert.Equal(New Date(2022, 5, 6, 7, 29, 0), List.ThmData_List(29).DateTime)
        Assert.Equal(14.5, List.ThmData_List(29).Temperature.RealValue)
        Assert.True(List.ThmData_List(29).DewPointTemp.IsUpperOverload)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub Upload_OfABadOrEmptyFile_GivesAnError_AndSendsNothing(ByVal Empty As Boolean)
        ' In the bad case the first row is valid and only "warm" is wrong. With no "51" sent, the
        ' whole file must be checked before anything goes out.
        Dim FileName As String = If(Empty, NewFile(""), NewFile(Line(Now, "20.0"), Line(Now, "warm")))
        Dim Upload As New UPLOAD(Form, g_Meter, FileName)
        Dim Errors As Integer = 0, Cancelled As Boolean? = Nothing
        AddHandler Upload.DataError, Sub(s, Name) Errors += 1
        AddHandler Upload.Complete, Sub(s, Cancel) Cancelled = Cancel
        Upload._Start()

        Assert.True(WaitFor(Function() Cancelled.HasValue))
        Assert.True(Cancelled.Value)
        Assert.Equal(1, Errors)
        ' Pumping first gives any late send time to appear before asserting that none was made.
        Pump(300)
        Assert.Empty(Program.CommandsSent("51"))
    End Sub

    <Fact>
    Public Sub EraseAcknowledgement_EmptiesTheCount_AndDisablesDownloadAndErase()
        ' With six readings stored, download and erase both start enabled.
        Assert.True(Form.DownloadToolStripButton.Enabled AndAlso Form.EraseToolStripButton.Enabled)

        ' The erase goes straight through g_Meter, so the form changes only in response to the
        ' meter's acknowledgement.
        g_Meter.SendCMD_EraseThmData()

        Assert.True(WaitFor(Function() Form.ThmDataCountToolStripStatusLabel.Text = "0/30"))
        Assert.False(Form.DownloadToolStripButton.Enabled)
        Assert.False(Form.Erase2ToolStripMenuItem.Enabled)
        ' Upload stays enabled, since an empty memory can still be filled.
        Assert.True(Form.UploadToolStripButton.Enabled)
    End Sub

End Class

''' <summary>
''' Works on a standalone list form without the program fixture, and reads and writes files in the
''' one temporary file it is given.
''' </summary>
Public Class ReadingFileTests
    Implements IDisposable

    Private ReadOnly List As New ThmDataForm
    Private ReadOnly FileName As String = IO.Path.GetTempFileName()

    Public Sub New()
        ' Settings are reset so each test starts from the defaults, since
        ' GraphOptions_ApplyOkAndCancel writes them.
        TM_184.My.MySettings.Default.Reset()
        List.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        List.Close()
        IO.File.Delete(FileName)
    End Sub

    ''' <summary>
    ''' Raw meter values are in tenths: 253 appears as 25.3. Wet bulb is 4.0 below the temperature
    ''' and dew point 9.0 below, so 253 gives 213 and 163. An overloaded temperature copies its raw
    ''' value into both, which keeps OL or -OL in every column.
    ''' </summary>
    Private Shared Function Reading(ByVal Minute As Integer, ByVal Temperature As Short, ByVal Humidity As Short) As Meter.THM_DATA
        Dim Data As Meter.THM_DATA
        Data.DateTime = New Date(2023, 7, 8, 9, Minute, 30)
        Data.Temperature.MeterValue = Temperature
        Data.Humidity.MeterValue = Humidity
        Data.WetBulbTemp.MeterValue = If(Data.Temperature.IsOverload, Temperature, Temperature - 40S)
        Data.DewPointTemp.MeterValue = If(Data.Temperature.IsOverload, Temperature, Temperature - 90S)
        Return Data
    End Function

    ''' <summary>Opens FileName into the list as MainForm does; returns the events raised.</summary>
    Private Function Open() As List(Of String)
        Dim Events As New List(Of String)
        ' The returned list is read as soon as _Start returns, so the tests rely on every event
        ' having been raised by then.
        Dim OpenFile As New OPEN_FILE(List, List, FileName)
        AddHandler OpenFile.DataError, Sub(s, Name) Events.Add("DataError")
        AddHandler OpenFile.EmptyFile, Sub(s, Name) Events.Add("EmptyFile")
        AddHandler OpenFile.Complete, Sub(s, Cancel) Events.Add("Complete " & Cancel)
        OpenFile._Start()
        Return Events
    End Function

    Private Sub Save(ByVal Readings As List(Of Meter.THM_DATA))
        ' The file is overwritten rather than appended to, and each reading goes through
        ' THM_WriteItem, the same writer whose output Open parses back.
        Using Writer As New IO.StreamWriter(FileName, False, System.Text.Encoding.Default)
            For Each Data As Meter.THM_DATA In Readings
                THM_WriteItem(Writer, Data)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Returns the text of sub-item Index for each row in its current display order; index 0 is the
    ''' item number.
    ''' </summary>
    Private Function Column(ByVal Index As Integer) As String()
        Return List.ThmDataListView.Items.Cast(Of ListViewItem)().Select(Function(Item) Item.SubItems(Index).Text).ToArray()
    End Function

    <Fact>
    Public Sub SavedFile_OpensBackTheSame()
        ' Includes both overload extremes and a negative temperature, so the round trip covers OL,
        ' -OL and a sign.
        Dim Readings As New List(Of Meter.THM_DATA) From {Reading(1, 253, 455), Reading(2, Short.MaxValue, Short.MaxValue), Reading(3, Short.MinValue, 0), Reading(4, -125, 1000)}
        Save(Readings)

        Assert.Equal({"Complete False"}, Open())

        Assert.Equal(Readings, List.ThmData_List)
        ' The temperature column shows Celsius then Fahrenheit: 25.3 gives 77.5 and -12.5 gives
        ' 9.5. Short.MaxValue shows as OL and Short.MinValue as -OL.
        Assert.Equal({"25.3/77.5", "OL/OL", "-OL/-OL", "-12.5/9.5"}, Column(2))
        Assert.Equal({"45.5", "OL", "0.0", "100.0"}, Column(3))
    End Sub

    <Fact>
    Public Sub Open_OfBadDataOrAnEmptyFile_GivesAnError()
        ' A row with only four values is a data error, and the open is cancelled.
        IO.File.WriteAllText(FileName, "2023-07-08 09:00:00,20.0,50.0,15.0" & vbCrLf)
        Assert.Equal({"DataError", "Complete True"}, Open())

        ' "-OL" in the humidity position is also rejected as a data error.
        IO.File.WriteAllText(FileName, "2023-07-08 09:00:00,20.0,-OL,15.0,10.0" & vbCrLf)
        Assert.Equal({"DataError", "Complete True"}, Open())

        ' A file of blank lines raises EmptyFile rather than DataError.
        IO.File.WriteAllText(FileName, vbCrLf & vbCrLf)
        Assert.Equal({"EmptyFile", "Complete True"}, Open())
    End Sub

    <Fact>
    Public Sub ColumnClick_SortsByThatColumn_AndMarksIt()
        ' Raw temperatures 253, OL, -125 and 99 sort ascending as items 3, 4, 1, 2. Humidities
        ' 455, 300, OL and 600 sort as 2, 1, 4, 3. OL sorts last in both.
        Save(New List(Of Meter.THM_DATA) From {Reading(1, 253, 455), Reading(2, Short.MaxValue, 300), Reading(3, -125, Short.MaxValue), Reading(4, 99, 600)})
        Open()
        ' OnColumnClick is protected, so it is called by reflection to raise ColumnClick the way a
        ' header click would.
        Dim Click As MethodInfo = GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance)

        Click.Invoke(List.ThmDataListView, {New ColumnClickEventArgs(2)})
        Assert.Equal({"3", "4", "1", "2"}, Column(0))
        Assert.StartsWith("*Temperature", List.ThmDataListView.Columns(2).Text)
        Assert.Equal("Item", List.ThmDataListView.Columns(0).Text)

        Click.Invoke(List.ThmDataListView, {New ColumnClickEventArgs(3)})
        Assert.Equal({"2", "1", "4", "3"}, Column(0))

        ' Clicking the item column restores file order, and the "*" mark moves to that header.
        Click.Invoke(List.ThmDataListView, {New ColumnClickEventArgs(0)})
        Assert.Equal({"1", "2", "3", "4"}, Column(0))
        Assert.Equal("*Item", List.ThmDataListView.Columns(0).Text)
    End Sub

    <Fact>
    Public Sub Graph_OfAllRows_ThenOfTheSelectedRows()
        ' The minutes are 1, 2, 3 and 5, and each reading is at :30, so the whole graph spans
        ' 09:01:30 to 09:05:30.
        Save(New List(Of Meter.THM_DATA) From {Reading(1, 253, 455), Reading(2, 200, 300), Reading(3, -125, 700), Reading(5, 99, 600)})
        Open()
        ' The flag is set so that ViewThmDataGraph redraws instead of reusing an older image.
        List.RedrawGraph = True
        List.ViewThmDataGraph()

        Assert.True(List.IsViewingThmDataGraphNow())
        Assert.Equal(4, List.ThmData_Graph.Length)
        Assert.Equal("09:01:30", List.MinTimeLabel.Text)
        Assert.Equal("09:05:30", List.MaxTimeLabel.Text)
        ' The humidity line stays between the scale rows, a twelfth of the height from the top and the bottom.
        Dim Image As Bitmap = CType(List.ThmDataGraphPictureBox.Image, Bitmap)
        ' Collects every row that holds an exactly blue pixel. Blue is taken here as the humidity
        ' line's colour.
        Dim BlueRows As List(Of Integer) = Enumerable.Range(0, Image.Height).Where(Function(Y) Enumerable.Range(0, Image.Width).Any(Function(X) Image.GetPixel(X, Y).ToArgb() = Color.Blue.ToArgb())).ToList()
        ' One pixel of slack is allowed at each margin. For a height of 240, the rows must lie
        ' within 19 to 221.
        Assert.True(BlueRows.Min() >= Image.Height \ 12 - 1 AndAlso BlueRows.Max() <= Image.Height - Image.Height \ 12 + 1)

        ' Sorted by temperature, the first two rows are the readings of 09:03 and 09:05.
        List.ViewThmDataList()
        ' The lowest temperatures are -125 at 09:03 and 99 at 09:05, so after sorting they become
        ' the first two rows.
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(List.ThmDataListView, {New ColumnClickEventArgs(2)})
        List.ThmDataListView.Items(0).Selected = True
        List.ThmDataListView.Items(1).Selected = True
        List.ViewThmDataGraph()

        ' Only the selected rows are graphed, so the time labels narrow to those two readings.
        Assert.Equal(2, List.ThmData_Graph.Length)
        Assert.Equal("09:03:30", List.MinTimeLabel.Text)
        Assert.Equal("09:05:30", List.MaxTimeLabel.Text)
    End Sub

    <Fact>
    Public Sub SeriesColours_StillAtTheirDefaults_SurviveSaveAndReload()
        Dim Settings = TM_184.My.MySettings.Default
        ' The defaults restored by the constructor are saved and read back, and the colour values
        ' must come back unchanged.
        Settings.Save()
        Settings.Reload()
        Assert.Equal(Color.Black, Settings.LogGraph_TemperatureColor)
        Assert.Equal(Color.Red, Settings.MeasuredGraph_DewPointTempColor)
    End Sub

    <Fact>
    Public Sub GraphOptions_ApplyOkAndCancel()
        Save(New List(Of Meter.THM_DATA) From {Reading(1, 253, 455), Reading(2, 200, 300)})
        Open()
        ' The options dialog works on Main.frmThmData, so this list is set there, and the test
        ' clears it again at the end.
        Main.frmThmData = List
        List.ViewThmDataGraph()
        Dim Options As GraphOptionsForm = TM_184.My.MyProject.Forms.GraphOptionsForm
        List.OptionsToolStripButton.PerformClick()
        ' The options button stays disabled while the dialog is open.
        Assert.False(List.OptionsToolStripButton.Enabled)

        ' Fahrenheit, no humidity, a manual temperature scale: Apply keeps the dialog open.
        Options.FahrenheitRadioButton.Checked = True
        Options.HumidityCheckBox.Checked = False
        Options.AutoScaleTemperatureCheckBox.Checked = False
        Options.MinTemperatureNumericUpDown.Value = 50
        Options.MaxTemperatureNumericUpDown.Value = 86
        Options.cmdApply.PerformClick()
        Dim Settings = TM_184.My.MySettings.Default
        ' The setting stores 1 for Fahrenheit and keeps the maximum as entered, 86. The form
        ' converts it for its own scale: (86 - 32) × 5 / 9 = 30.
        Assert.Equal(1, Settings.LogGraph_TemperatureUnit)
        Assert.False(Settings.LogGraph_ViewHumidity)
        Assert.Equal(86.0, Settings.LogGraph_MaxTemperature)
        Assert.Equal(30.0, List.MaxTemperature)
        Assert.Equal("30/86", List.MaxTemperatureLabel.Text)
        ' With humidity hidden, the humidity scale label is blank.
        Assert.Equal("", List.MaxHumidityLabel.Text)
        Assert.True(Options.Visible)

        ' Cancel drops what was not applied.
        Options.HumidityCheckBox.Checked = True
        Options.cmdCancel.PerformClick()
        ' The humidity change was never applied, so it is dropped, and closing the dialog
        ' re-enables the options button.
        Assert.False(Settings.LogGraph_ViewHumidity)
        Assert.True(List.OptionsToolStripButton.Enabled)

        ' OK applies and closes.
        Options = TM_184.My.MyProject.Forms.GraphOptionsForm
        List.OptionsToolStripButton.PerformClick()
        Options.CelsiusRadioButton.Checked = True
        Options.cmdOK.PerformClick()
        Assert.Equal(0, Settings.LogGraph_TemperatureUnit)
        Assert.False(Options.Visible)
        ' The main form's reference is cleared so later tests do not act on this list.
        Main.frmThmData = Nothing
    End Sub

End Class
