''' <summary>
''' Finds and watches the serial port a meter answers on, and runs the meter's record transfers and
''' file work. AUTO_PORT opens each port in turn until one answers the device-information command,
''' then polls every two seconds to rescan when a port appears or to close a port that has vanished.
''' READ_FILE parses comma-separated record lines into THM_DATA, and MAKE_THM_LIST fills a
''' ThmDataForm list view from them; OPEN_FILE chains the two, and DOWNLOAD reads records from the
''' meter and then chains MAKE_THM_LIST. UPLOAD reads a file and sends it one record per
''' acknowledgement, and AUTO_RECORD writes the meter's latest report on a timer through
''' THM_WriteItem. Long work runs from the Shown handler of a modal ProgressBarForm, so ShowDialog
''' returns only once the work or the user closes the form. Each class detaches its handlers in
''' Close, and every class but AUTO_PORT guards _Complete with _IsRunning so a run finishes only
''' once.
''' </summary>
Module RemoteControl

    ''' <summary>
    ''' The meter object shared by the program, set up for COM1 at 38400 baud with no parity, eight
    ''' data bits and one stop bit.
    ''' </summary>
    Public g_Meter As New Meter("COM1", 38400, Winsoft.ComPort.Parity.None, Winsoft.ComPort.DataBits.Eight, Winsoft.ComPort.StopBits.One, 500, 100, 1000)

    Public Const strTemperatureUnit_Celsius As String = "°C"
    Public Const strTemperatureUnit_Fahrenheit As String = "°F"
    Public Const strHumidityUnit As String = "%RH"

    ''' <summary>
    ''' Index 0 is Celsius and index 1 is Fahrenheit, the same order as the two unit constants
    ''' above.
    ''' </summary>
    Public strTemperatureUNIT() As String = {strTemperatureUnit_Celsius, strTemperatureUnit_Fahrenheit}


    ''' <summary>
    ''' Number of comma-separated fields a record line must have; READ_FILE rejects any non-empty
    ''' line that splits into a different count. It has to match the members of
    ''' THM_DATA_ITEM_IN_FILE and the five fields THM_WriteItem writes.
    ''' </summary>
    Public CountOfThmDataItemInFile As Integer = 5

    ''' <summary>
    ''' Field positions within one record line, used directly as indexes into the split line; the
    ''' order is the one THM_WriteItem writes.
    ''' </summary>
    Public Enum THM_DATA_ITEM_IN_FILE
        DateTime
        Temperature
        Humidity
        WetBulbTemperature
        DewPointTemperature
    End Enum

    ''' <summary>
    ''' Writes one record as a line of five comma-separated fields: the date in the current
    ''' culture's short date pattern and the 24-hour time joined by a space, then temperature,
    ''' humidity, wet-bulb and dew-point through their own ToString. READ_FILE parses this same
    ''' layout, so the field order must stay in step with THM_DATA_ITEM_IN_FILE. Any failure of the
    ''' writer goes back to the caller; AUTO_RECORD turns it into WriteError and stops recording.
    ''' </summary>
    Public Sub THM_WriteItem(ByVal objStream As System.IO.StreamWriter, ByVal objThmData As Meter.THM_DATA)
        Try
            objStream.WriteLine(String.Format("{0:d} {0:HH:mm:ss},{1},{2},{3},{4}", _
                                              objThmData.DateTime, objThmData.Temperature.ToString, _
                                              objThmData.Humidity.ToString, _
                                              objThmData.WetBulbTemp.ToString, objThmData.DewPointTemp.ToString))
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Finds the port the meter is on. _Start opens each serial port in turn and sends the
    ''' device-information command; an OutputError from the meter moves on to the next port, and any
    ''' reply ends the scan, with a TM_184 product ID also marking the meter Online. Between scans
    ''' CheckPortsTimer compares the port list and the meter's status to decide whether to rescan,
    ''' re-ask or close.
    ''' </summary>
    Public Class AUTO_PORT
        ''' <summary>
        ''' Milliseconds between port-list checks while no scan is running.
        ''' </summary>
        Private Const PollingCYCLE_CheckPorts As Integer = 2000
        ''' <summary>
        ''' Port names from the last scan, or from the last port closure while idle;
        ''' CheckPortsTimer_Tick compares its length with a fresh list to spot an added port.
        ''' </summary>
        Private PortsName() As String
        ''' <summary>
        ''' Position in PortsName of the port being tried, or -1 while a port named by the caller is
        ''' tried.
        ''' </summary>
        Private Index As Integer
        ''' <summary>
        ''' True only while a scan is in progress; the error and tick handlers use it to tell
        ''' scanning from idle polling.
        ''' </summary>
        Private _IsRunning As Boolean
        Private ConnectedMeter As Meter
        Public WithEvents CheckPortsTimer As New Timer()

        Public Sub New(ByVal objMeter As Meter)
            ConnectedMeter = objMeter
        End Sub

        ''' <summary>
        ''' Stops polling, detaches this scanner from the meter and its port, then drops the meter;
        ''' _Start must not be called afterwards because ConnectedMeter is Nothing.
        ''' </summary>
        Public Sub Close()

            CheckPortsTimer.Stop()

            RemoveHandler ConnectedMeter.RecvAckOfRetrieveDeviceInformation, AddressOf ConnectedMeter_RecvAckOfRetrieveDeviceInformation
            RemoveHandler ConnectedMeter.OutputError, AddressOf ConnectedMeter_OutputError
            RemoveHandler ConnectedMeter.Port.PortClosed, AddressOf ConnectedMeter_PortClosed

            ConnectedMeter = Nothing

        End Sub

        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _IsRunning
            End Get
        End Property
        Public Event Start(ByVal sender As AUTO_PORT)
        ''' <summary>
        ''' Starts a scan. A named port is tried first and, if it cannot be opened or the meter
        ''' reports an error, the scan falls back to every listed port from the first. With no ports
        ''' listed it finishes at once without raising Start; _Complete still rearms the polling
        ''' timer, so a port plugged in later is noticed.
        ''' </summary>
        Public Sub _Start(Optional ByVal strPortName As String = "")
            PortsName = System.IO.Ports.SerialPort.GetPortNames()

            If PortsName Is Nothing OrElse PortsName.Length = 0 Then
                _Complete()
                Return
            End If

            _IsRunning = True
            ' Polling is paused while scanning; _Complete restarts it.
            CheckPortsTimer.Stop()
            RaiseEvent Start(Me)

            ConnectedMeter.ClearCommunicationBuffer()
            ConnectedMeter_AddHandlers()

            ' NextPort adds 1 before use, so -1 makes the first port the first one tried.
            Index = -1
            NextPort(strPortName)
        End Sub

        ''' <summary>
        ''' Tries ports until one opens, sends it the device-information command and returns; the
        ''' answer comes later through the meter's events, and an error calls NextPort again.
        ''' Example with PortsName {COM1, COM2}: Index goes -1 to 0 and COM1 opens; an error brings
        ''' Index to 1, COM2 fails to open, Index becomes 2, which reaches the length 2, so the port
        ''' is closed and the scan completes.
        ''' </summary>
        Public Sub NextPort(Optional ByVal strPortName As String = "")
            Do While True
                If String.IsNullOrEmpty(strPortName) Then
                    Index += 1
                    If Index >= PortsName.Length Then
                        ' Every port has been tried without a reply, so the meter's port is closed
                        ' before the scan is reported complete.
                        ConnectedMeter.Port.ClosePort()
                        _Complete()
                        Exit Sub
                    End If
                    strPortName = PortsName(Index)
                Else
                    ' The named port is outside the list; Index -1 makes a later fallback begin at
                    ' the first listed port.
                    Index = -1
                End If

                If ConnectedMeter.Port.OpenPort(strPortName) Then
                    ConnectedMeter.SendCMD_RetrieveDeviceInformation()
                    Exit Do
                Else
                    ' An open failure clears the name, so the next pass takes the next listed
                    ' port, also when a named port failed.
                    strPortName = ""
                End If
            Loop
        End Sub

        Public Event Complete(ByVal sender As AUTO_PORT)
        ''' <summary>
        ''' Ends a scan whether or not a meter was found. Only the error handler comes off here: the
        ''' reply and port-closed handlers stay attached while idle, which lets a reply to a command
        ''' sent from CheckPortsTimer_Tick bring the meter Online, and lets a port closure refresh
        ''' PortsName.
        ''' </summary>
        Public Sub _Complete()
            _IsRunning = False
            ConnectedMeter_RemoveHandlers()

            Trigger_CheckPortsTimer()

            RaiseEvent Complete(Me)
        End Sub

        Private Sub ConnectedMeter_AddHandlers()
            ' A rescan comes here again while the reply and port-closed handlers of the last scan
            ' are still attached: they come off first, so each is attached once.
            RemoveHandler ConnectedMeter.RecvAckOfRetrieveDeviceInformation, AddressOf ConnectedMeter_RecvAckOfRetrieveDeviceInformation
            RemoveHandler ConnectedMeter.Port.PortClosed, AddressOf ConnectedMeter_PortClosed
            AddHandler ConnectedMeter.RecvAckOfRetrieveDeviceInformation, AddressOf ConnectedMeter_RecvAckOfRetrieveDeviceInformation
            ' Removed again in _Complete, so a meter error moves to the next port only during a
            ' scan.
            AddHandler ConnectedMeter.OutputError, AddressOf ConnectedMeter_OutputError
            AddHandler ConnectedMeter.Port.PortClosed, AddressOf ConnectedMeter_PortClosed
        End Sub

        Private Sub ConnectedMeter_RemoveHandlers()
            RemoveHandler ConnectedMeter.OutputError, AddressOf ConnectedMeter_OutputError
        End Sub

        ''' <summary>
        ''' Handles replies both during a scan and while idle, since this handler stays attached
        ''' after _Complete. Only the TM_184 product ID stores the port name in the application
        ''' settings, sets the meter Online and sends the query-display-image-data command.
        ''' </summary>
        Private Sub ConnectedMeter_RecvAckOfRetrieveDeviceInformation(ByVal objMeter As Meter, ByVal MeterINFO As Meter.METER_INFO)
            If MeterINFO.ProductID = Meter.METER_INFO.PRODUCT_ID.TM_184 Then

                My.Settings.PortName = objMeter.Port.PortName

                objMeter.SetCommunicationStatus(PortControl.PORT_STATUS.Online)
                objMeter.SendCMD_QueryDisplayImageData()
            End If

            ' Any reply, matching or not, ends the scan here rather than moving to the next port.
            _Complete()
        End Sub

        ''' <summary>
        ''' During a scan the current port is given up and the next one tried; outside a scan errors
        ''' are ignored.
        ''' </summary>
        Private Sub ConnectedMeter_OutputError(ByVal objMeter As Meter, ByVal Command As Byte)
            If _IsRunning Then
                NextPort()
            End If
        End Sub

        ''' <summary>
        ''' While idle, a closed port refreshes PortsName to the now shorter list, so when the port
        ''' returns the fresh list at the next tick is longer and a rescan starts.
        ''' </summary>
        Private Sub ConnectedMeter_PortClosed(ByVal objPort As PortControl)
            If Not _IsRunning Then _
                PortsName = System.IO.Ports.SerialPort.GetPortNames()
        End Sub

        ''' <summary>
        ''' Restarts the countdown from the full two seconds, so the first tick comes two seconds
        ''' after the latest call.
        ''' </summary>
        Public Sub Trigger_CheckPortsTimer()
            With CheckPortsTimer
                .Stop()
                .Interval = PollingCYCLE_CheckPorts
                .Start()
            End With
        End Sub

        ''' <summary>
        ''' Idle check of the ports. Offline: a fresh list longer than PortsName means a port was
        ''' added, so a full scan starts; otherwise an open port is sent the device-information
        ''' command again. Online: the port is closed once its name drops out of the list. The timer
        ''' is stopped during the check and started again after it, even when a scan has begun,
        ''' since ticks return at once while _IsRunning is True.
        ''' </summary>
        Private Sub CheckPortsTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckPortsTimer.Tick
            If _IsRunning Then Exit Sub
            CType(sender, Timer).Stop()

            Dim _PortsName() As String = System.IO.Ports.SerialPort.GetPortNames()

            Select Case ConnectedMeter.Port.Status
                Case PortControl.PORT_STATUS.Offline
                    If _PortsName IsNot Nothing AndAlso _PortsName.Length > 0 Then
                        ' Example: PortsName holds 1 name and the fresh list 2, so a scan starts;
                        ' equal or shorter lengths start none. PortsName is Nothing before any
                        ' scan, so then any listed port starts one.
                        If PortsName Is Nothing OrElse _
                           PortsName.Length < _PortsName.Length Then
                            _Start()
                            Exit Select
                        End If
                    End If
                    ' Offline with the port still open, the meter is asked again; a TM_184 reply
                    ' through the retained reply handler brings it back Online.
                    If ConnectedMeter.Port.IsOpen Then _
                        ConnectedMeter.SendCMD_RetrieveDeviceInformation()
                Case PortControl.PORT_STATUS.Online
                    ' The fresh list is used here, so a port that has gone away is closed.
                    If Array.IndexOf(_PortsName, ConnectedMeter.Port.PortName) < 0 Then _
                        ConnectedMeter.Port.ClosePort()
            End Select

            CType(sender, Timer).Start()
        End Sub

    End Class

    ''' <summary>
    ''' Reads record lines from a file into a list of THM_DATA while a modal progress dialog is
    ''' shown. _Start opens the file and shows the dialog, and the dialog's Shown event runs
    ''' ReadThmDatas, which closes the dialog after the last line so ShowDialog returns and
    ''' _Complete reports the list. A user closing the dialog early, or an open, read or format
    ''' error, completes the run as cancelled.
    ''' </summary>
    Public Class READ_FILE
        Private _IsRunning As Boolean
        ''' <summary>
        ''' Stays True until the whole read succeeds, so a dialog closed for any other reason counts
        ''' as cancelled.
        ''' </summary>
        Private _Cancel As Boolean = True
        Private Index As Integer
        ''' <summary>
        ''' Largest number of records to read; zero or less reads the whole file.
        ''' </summary>
        Private Max As Integer
        Private _FileName As String
        Private Title As String
        Private Message As String
        Private ThmData As List(Of Meter.THM_DATA)
        Private ReadStream As System.IO.StreamReader
        Private _Owner As Form
        Private ReadFileProgressBarForm As ProgressBarForm

        Public Sub New(ByVal objOwner As Form, ByVal strFileName As String, ByVal strTitle As String, _
                       ByVal strMessage As String, ByVal intMax As Integer)
            _Owner = objOwner
            _FileName = strFileName
            Title = strTitle
            Message = strMessage
            Max = intMax
        End Sub

        Public Sub Close()
            If ReadStream IsNot Nothing Then
                ReadStream.Close()
                ReadStream = Nothing
            End If

            If ReadFileProgressBarForm IsNot Nothing Then
                ReadFileProgressBarForm_RemoveHandlers()
                ReadFileProgressBarForm.Close()
                ReadFileProgressBarForm = Nothing
            End If
        End Sub

        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _IsRunning
            End Get
        End Property
        Public ReadOnly Property Owner() As Form
            Get
                Return _Owner
            End Get
        End Property
        Public ReadOnly Property FileName() As String
            Get
                Return _FileName
            End Get
        End Property

        Public Event Start(ByVal sender As READ_FILE)
        Public Event FileError(ByVal sender As READ_FILE, ByVal FileName As String, ByVal ex As Exception)
        Public Sub _Start()
            _IsRunning = True
            _Cancel = True
            Index = 0
            ThmData = New List(Of Meter.THM_DATA)
            RaiseEvent Start(Me)

            Try
                ' Same Encoding.Default that AUTO_RECORD writes with.
                ReadStream = New System.IO.StreamReader(_FileName, System.Text.Encoding.Default)
            Catch ex As Exception
                ' An unopenable file is reported and the run ends as cancelled before any dialog
                ' is shown.
                RaiseEvent FileError(Me, _FileName, ex)
                _Complete(True)
                Exit Sub
            End Try

            Using ReadFileProgressBarForm
                ReadFileProgressBarForm = New ProgressBarForm
                ReadFileProgressBarForm_AddHandlers()
                ReadFileProgressBarForm.InitProgressBar(Title, Message)
                ' Blocks until the form closes; all reading happens inside this call through the
                ' Shown handler.
                ReadFileProgressBarForm.ShowDialog(_Owner)
            End Using

            ' _Cancel is False only when ReadThmDatas reached its end; if a handler already
            ' completed the run, _Complete returns at once because _IsRunning is False.
            _Complete(_Cancel)
        End Sub

        Public Event Complete(ByVal sender As READ_FILE, ByVal ThmData As List(Of Meter.THM_DATA), ByVal Cancel As Boolean)
        ''' <summary>
        ''' Runs once per run. The collected list, possibly partial, is passed with the cancel flag
        ''' even on cancel, so handlers must check Cancel first. Close detaches the dialog's
        ''' handlers before closing it, so FormClosing does not come back here, and closing the form
        ''' lets ShowDialog in _Start return when completion comes from inside the read loop.
        ''' </summary>
        Public Sub _Complete(Optional ByVal Cancel As Boolean = False)
            If Not IsRunning Then Exit Sub
            _IsRunning = False
            Dim TempThmData As List(Of Meter.THM_DATA) = ThmData
            Close()
            RaiseEvent Complete(Me, TempThmData, Cancel)
        End Sub

        ''' <summary>
        ''' Turns one temperature field back into TEMPERATURE_DATA: "OL" and "-OL" set MeterValue to
        ''' the Int16 maximum and minimum, numeric text sets RealValue, and anything else throws
        ''' ArgumentException, which ReadThmDatas turns into a format error. Example: "23.5" gives
        ''' RealValue 23.5 where the current culture uses a point as decimal separator.
        ''' </summary>
        Private Function TemperatureTextToValue(ByVal Text As String) As Meter.THM_DATA.TEMPERATURE_DATA
            Dim TemperatureData As Meter.THM_DATA.TEMPERATURE_DATA
            If Text = "OL" Then
                TemperatureData.MeterValue = Int16.MaxValue
            ElseIf Text = "-OL" Then
                TemperatureData.MeterValue = Int16.MinValue
            ElseIf IsNumeric(Text) Then
                TemperatureData.RealValue = CDec(Text)
            Else
                Throw New ArgumentException
            End If
            Return TemperatureData
        End Function

        Public Event ReadError(ByVal sender As READ_FILE, ByVal FileName As String, ByVal ex As Exception)
        Public Event DataError(ByVal sender As READ_FILE, ByVal FileName As String)
        ''' <summary>
        ''' Read loop run from the dialog's Shown event. Blank lines are skipped; any other line
        ''' must split into five fields with a valid date, temperatures TemperatureTextToValue
        ''' accepts and a humidity of "OL" or a number. The first bad line raises DataError and ends
        ''' the run as cancelled. DoEvents after each record keeps the dialog responsive and lets a
        ''' user close it, which clears _IsRunning through FormClosing and ends the loop.
        ''' </summary>
        Private Sub ReadThmDatas()
            Dim ItemString As String
            Dim Items() As String
            Dim DateTime As String, TemperatureText As String, HumidityText As String
            Dim WetBulbTempText As String, DewPointTempText As String
            Dim BufThmData As Meter.THM_DATA
            Do While _IsRunning
                Try
                    ' End of file is checked before each read; an empty file leaves the list empty
                    ' and still counts as a finished read.
                    If ReadStream.EndOfStream Then Exit Do
                    ' A failing read raises ReadError and ends the run as cancelled.
                    ItemString = ReadStream.ReadLine().Trim()
                Catch ex As Exception
                    RaiseEvent ReadError(Me, _FileName, ex)
                    _Complete(True)
                    Exit Sub
                End Try

                Try
                    If Not String.IsNullOrEmpty(ItemString) Then
                        Items = ItemString.Split(","c)
                        ' A line splitting into four or six fields jumps to Format_Error.
                        If Items.Length = CountOfThmDataItemInFile Then
                            DateTime = Items(THM_DATA_ITEM_IN_FILE.DateTime)
                            TemperatureText = Items(THM_DATA_ITEM_IN_FILE.Temperature)
                            HumidityText = Items(THM_DATA_ITEM_IN_FILE.Humidity)
                            WetBulbTempText = Items(THM_DATA_ITEM_IN_FILE.WetBulbTemperature)
                            DewPointTempText = Items(THM_DATA_ITEM_IN_FILE.DewPointTemperature)
                            ' IsDate and CDate read the date in the current culture, the same one
                            ' THM_WriteItem formats it with.
                            If IsDate(DateTime) Then
                                BufThmData.DateTime = CDate(DateTime)
                            Else
                                GoTo Format_Error
                            End If
                            BufThmData.Temperature = TemperatureTextToValue(TemperatureText)
                            ' Humidity has only "OL" as an overrange marker; "-OL" is neither that
                            ' nor numeric and jumps to Format_Error.
                            If HumidityText = "OL" Then
                                BufThmData.Humidity.MeterValue = Int16.MaxValue
                            ElseIf IsNumeric(HumidityText) Then
                                BufThmData.Humidity.RealValue = CDec(HumidityText)
                            Else
                                GoTo Format_Error
                            End If
                            BufThmData.WetBulbTemp = TemperatureTextToValue(WetBulbTempText)
                            BufThmData.DewPointTemp = TemperatureTextToValue(DewPointTempText)
                            ThmData.Add(BufThmData)

                            ' Progress is the byte position of the underlying stream over its
                            ' length, so it tracks bytes read rather than records, and the
                            ' reader's buffering can make it run ahead of the records parsed.
                            ReadFileProgressBarForm.ShowProgressBar(ReadStream.BaseStream.Position, ReadStream.BaseStream.Length)
                            Application.DoEvents()

                            Index += 1
                            ' Example: with Max 100 the loop stops after the 100th record and the
                            ' bar jumps to full; with Max 0, as OPEN_FILE passes, it reads to the
                            ' end.
                            If Max > 0 AndAlso Index >= Max Then
                                Index = 0
                                ReadFileProgressBarForm.ShowProgressBar(100, 100)
                                Application.DoEvents()
                                Exit Do
                            End If
                        Else
                            GoTo Format_Error
                        End If
                    End If
                Catch ex As Exception
                    GoTo Format_Error
                End Try
            Loop

            ' Only a loop that ended by itself marks success; _Cancel is cleared before the dialog
            ' closes so FormClosing leaves completion to _Start, which reports Cancel False.
            If _IsRunning Then
                _Cancel = False
                ReadFileProgressBarForm.Close()
            End If
            Exit Sub

' Reached by GoTo from any failed check, and from any exception while parsing a line.
Format_Error:
            RaiseEvent DataError(Me, _FileName)
            _Complete(True)
        End Sub

        Private Sub ReadFileProgressBarForm_AddHandlers()
            AddHandler ReadFileProgressBarForm.FormClosing, AddressOf ReadFileProgressBarForm_FormClosing
            AddHandler ReadFileProgressBarForm.Shown, AddressOf ReadFileProgressBarForm_Shown
        End Sub
        Private Sub ReadFileProgressBarForm_RemoveHandlers()
            RemoveHandler ReadFileProgressBarForm.FormClosing, AddressOf ReadFileProgressBarForm_FormClosing
            RemoveHandler ReadFileProgressBarForm.Shown, AddressOf ReadFileProgressBarForm_Shown
        End Sub
        ''' <summary>
        ''' A close while _Cancel is still True, as when the user closes the dialog, completes the
        ''' run as cancelled; the read loop then finds _IsRunning False and stops.
        ''' </summary>
        Private Sub ReadFileProgressBarForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
            If _IsRunning AndAlso _Cancel Then _Complete(True)
        End Sub
        ''' <summary>
        ''' Reading starts only once the dialog is visible, inside ShowDialog's message loop.
        ''' </summary>
        Private Sub ReadFileProgressBarForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
            ReadThmDatas()
        End Sub
    End Class

    ''' <summary>
    ''' Fills ThmDataForm's list view from a list of records under a modal progress dialog, in the
    ''' same Shown and FormClosing pattern as READ_FILE. The list view is hidden while rows are
    ''' added and shown again on completion, and after a full pass the records are also stored in
    ''' the form's ThmData_List.
    ''' </summary>
    Public Class MAKE_THM_LIST
        Private _IsRunning As Boolean
        Private _Cancel As Boolean = True
        Private Title As String
        Private Message As String
        Private ThmData As List(Of Meter.THM_DATA)
        Private _Owner As Form
        Private ThmListForm As ThmDataForm
        Private ThmListProgressBarForm As ProgressBarForm

        Public Sub New(ByVal objOwner As Form, ByVal objThmListForm As ThmDataForm, _
                       ByVal objThmData As List(Of Meter.THM_DATA), ByVal strTitle As String, _
                       ByVal strMessage As String)
            _Owner = objOwner
            ThmListForm = objThmListForm
            ThmData = objThmData
            Title = strTitle
            Message = strMessage
        End Sub

        Public Sub Close()
            If ThmListProgressBarForm IsNot Nothing Then
                ThmListProgressBarForm_RemoveHandlers()
                ThmListProgressBarForm.Close()
                ThmListProgressBarForm = Nothing
            End If
            ThmListForm = Nothing
            ThmData = Nothing
        End Sub
        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _IsRunning
            End Get
        End Property
        Public ReadOnly Property Owner() As Form
            Get
                Return _Owner
            End Get
        End Property

        Public Event Start(ByVal sender As MAKE_THM_LIST)
        Public Sub _Start()
            _IsRunning = True
            _Cancel = True
            RaiseEvent Start(Me)

            Using ThmListProgressBarForm
                ThmListProgressBarForm = New ProgressBarForm
                ThmListProgressBarForm_AddHandlers()
                ThmListProgressBarForm.InitProgressBar(Title, Message)
                ThmListProgressBarForm.ShowDialog(Owner)
            End Using

            ' Reports success only if MakeThmList finished; otherwise _IsRunning is already False
            ' and this returns at once.
            _Complete(_Cancel)
        End Sub

        Public Event Complete(ByVal sender As MAKE_THM_LIST, ByVal Cancel As Boolean)
        ''' <summary>
        ''' Shows the list view again whether or not the fill finished, so a cancelled fill leaves
        ''' the rows added so far visible; Close then drops the form and the records.
        ''' </summary>
        Public Sub _Complete(Optional ByVal Cancel As Boolean = False)
            If Not _IsRunning Then Exit Sub
            _IsRunning = False
            ThmListForm.ThmDataListView.Show()
            ' Under Mono the column headers stay hidden after Hide and Show; setting the view again
            ' brings them back.
            ThmListForm.ThmDataListView.View = View.List
            ThmListForm.ThmDataListView.View = View.Details
            Close()
            RaiseEvent Complete(Me, Cancel)
        End Sub

        Public Event ListError(ByVal sender As MAKE_THM_LIST, ByVal ex As Exception)
        ''' <summary>
        ''' Clears the list view, then adds one row per record and advances the bar. Example: record
        ''' index 0 becomes row 1 and the bar reads 1 of Count. Any exception raises ListError and
        ''' ends the run as cancelled.
        ''' </summary>
        Private Sub MakeThmList()
            ThmListForm.ThmDataListView.Hide()
            Try
                ThmListForm.ThmDataListView.Items.Clear()
                For i As Integer = 0 To ThmData.Count - 1
                    Application.DoEvents()
                    ' Checked right after DoEvents because a close during DoEvents runs _Complete,
                    ' which sets ThmListForm and ThmData to Nothing.
                    If Not IsRunning Then Exit Sub
                    ' Columns in order: row number, date and time, temperature as
                    ' Celsius/Fahrenheit, humidity, then wet-bulb and dew-point temperatures as
                    ' Celsius/Fahrenheit.
                    Dim ThmDataItem As New ListViewItem(New String() _
                        {(i + 1), _
                         String.Format("{0:d} {0:HH:mm:ss}", ThmData(i).DateTime), _
                         String.Format("{0}/{1}", ThmData(i).Temperature.ToString(Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Celsius), ThmData(i).Temperature.ToString(Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Fahrenheit)), _
                         ThmData(i).Humidity.ToString, _
                         String.Format("{0}/{1}", ThmData(i).WetBulbTemp.ToString(Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Celsius), ThmData(i).WetBulbTemp.ToString(Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Fahrenheit)), _
                         String.Format("{0}/{1}", ThmData(i).DewPointTemp.ToString(Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Celsius), ThmData(i).DewPointTemp.ToString(Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Fahrenheit))})
                    ThmListForm.ThmDataListView.Items.Add(ThmDataItem)
                    ThmListProgressBarForm.ShowProgressBar(i + 1, ThmData.Count)
                Next
                ' Only a full pass stores the records on the form; a cancel leaves the loop before
                ' this.
                ThmListForm.ThmData_List = ThmData
                If _IsRunning Then
                    _Cancel = False
                    ' _Cancel goes False before the close so FormClosing does not complete the run
                    ' as cancelled.
                    ThmListProgressBarForm.Close()
                End If
            Catch ex As Exception
                RaiseEvent ListError(Me, ex)
                _Complete(True)
            End Try
        End Sub

        Private Sub ThmListProgressBarForm_AddHandlers()
            AddHandler ThmListProgressBarForm.FormClosing, AddressOf ThmListProgressBarForm_FormClosing
            AddHandler ThmListProgressBarForm.Shown, AddressOf ThmListProgressBarForm_Shown
        End Sub
        Private Sub ThmListProgressBarForm_RemoveHandlers()
            RemoveHandler ThmListProgressBarForm.FormClosing, AddressOf ThmListProgressBarForm_FormClosing
            RemoveHandler ThmListProgressBarForm.Shown, AddressOf ThmListProgressBarForm_Shown
        End Sub
        Private Sub ThmListProgressBarForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
            MakeThmList()
        End Sub
        Private Sub ThmListProgressBarForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
            If _IsRunning AndAlso _Cancel Then _Complete(True)
        End Sub
    End Class

    ''' <summary>
    ''' Opens a record file in two stages: READ_FILE reads the whole file, then, if any record was
    ''' read, MAKE_THM_LIST shows them in the ThmDataForm. Reader errors are forwarded with this
    ''' object's file name. Complete is raised once, with Cancel True for a cancelled or failed
    ''' read, an empty file, or a cancelled or failed list.
    ''' </summary>
    Public Class OPEN_FILE
        Private _IsRunning As Boolean
        Private FileName As String
        Private _Owner As Form
        Private ThmData As List(Of Meter.THM_DATA)
        Private _ThmDataForm As ThmDataForm
        Private ReadFile As READ_FILE
        Private MakeThmDataList As MAKE_THM_LIST

        Public Sub New(ByVal objOwner As Form, ByVal objThmDataForm As ThmDataForm, _
                       ByVal strFileName As String)
            _Owner = objOwner
            _ThmDataForm = objThmDataForm
            FileName = strFileName
        End Sub

        Public Sub Close()
            If ReadFile IsNot Nothing Then
                ReadFile_RemoveHandlers()
                ReadFile.Close()
                ReadFile = Nothing
            End If

            If MakeThmDataList IsNot Nothing Then
                MakeList_RemoveHandlers()
                MakeThmDataList.Close()
                MakeThmDataList = Nothing
            End If

            ThmData = Nothing
            _ThmDataForm = Nothing
        End Sub
        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _IsRunning
            End Get
        End Property
        Public ReadOnly Property Owner() As Form
            Get
                Return _Owner
            End Get
        End Property

        Public Event Start(ByVal sender As OPEN_FILE)
        Public Sub _Start()
            _IsRunning = True
            RaiseEvent Start(Me)
            StartReadFile()
        End Sub

        Public Event Complete(ByVal sender As OPEN_FILE, ByVal Cancel As Boolean)
        Public Sub _Complete(Optional ByVal Cancel As Boolean = False)
            If Not IsRunning Then Exit Sub
            _IsRunning = False
            Close()
            RaiseEvent Complete(Me, Cancel)
        End Sub

        Public Sub StartReadFile()
            ReadFile = New READ_FILE(_Owner, FileName, "Opening", "Reading data...", 0)
            ReadFile_AddHandlers()
            ' Blocks in the reader's dialog; ReadFile_Complete runs before this returns and may
            ' start the list stage inside it.
            ReadFile._Start()
        End Sub
        Private Sub ReadFile_AddHandlers()
            AddHandler ReadFile.Complete, AddressOf ReadFile_Complete
            AddHandler ReadFile.FileError, AddressOf ReadFile_FileError
            AddHandler ReadFile.ReadError, AddressOf ReadFile_ReadError
            AddHandler ReadFile.DataError, AddressOf ReadFile_DataError
        End Sub
        Private Sub ReadFile_RemoveHandlers()
            RemoveHandler ReadFile.Complete, AddressOf ReadFile_Complete
            RemoveHandler ReadFile.FileError, AddressOf ReadFile_FileError
            RemoveHandler ReadFile.ReadError, AddressOf ReadFile_ReadError
            RemoveHandler ReadFile.DataError, AddressOf ReadFile_DataError
        End Sub

        Public Event EmptyFile(ByVal sender As OPEN_FILE, ByVal FileName As String)
        ''' <summary>
        ''' Runs inside READ_FILE._Complete after its dialog has closed, so the list stage's own
        ''' modal dialog opens before READ_FILE._Start returns.
        ''' </summary>
        Private Sub ReadFile_Complete(ByVal objReadFile As READ_FILE, ByVal objThmData As List(Of Meter.THM_DATA), ByVal Cancel As Boolean)
            If ReadFile IsNot Nothing Then
                ReadFile_RemoveHandlers()
                ' Cleared first so Close, reached through _Complete, does not detach and close
                ' this reader a second time.
                ReadFile = Nothing

                If Cancel Then
                    _Complete(True)
                    Exit Sub
                End If

                ' A finished read with no records raises EmptyFile and completes as cancelled.
                If objThmData.Count = 0 Then
                    RaiseEvent EmptyFile(Me, FileName)
                    _Complete(True)
                    Exit Sub
                End If

                ThmData = objThmData
                StartMakeList()
            End If
        End Sub

        Public Event FileError(ByVal sender As OPEN_FILE, ByVal FileName As String, ByVal ex As Exception)
        Private Sub ReadFile_FileError(ByVal sender As READ_FILE, ByVal FileName As String, ByVal ex As System.Exception)
            RaiseEvent FileError(Me, Me.FileName, ex)
        End Sub

        Public Event ReadError(ByVal sender As OPEN_FILE, ByVal FileName As String, ByVal ex As Exception)
        Private Sub ReadFile_ReadError(ByVal sender As READ_FILE, ByVal FileName As String, ByVal ex As System.Exception)
            RaiseEvent ReadError(Me, Me.FileName, ex)
        End Sub

        Public Event DataError(ByVal sender As OPEN_FILE, ByVal FileName As String)
        Private Sub ReadFile_DataError(ByVal sender As READ_FILE, ByVal FileName As String)
            RaiseEvent DataError(Me, Me.FileName)
        End Sub

        Private Sub StartMakeList()
            MakeThmDataList = New MAKE_THM_LIST(_Owner, _ThmDataForm, ThmData, "Opening", "Making list...")
            MakeList_AddHandlers()
            MakeThmDataList._Start()
        End Sub

        Public Sub MakeList_AddHandlers()
            AddHandler MakeThmDataList.Complete, AddressOf MakeList_Complete
            AddHandler MakeThmDataList.ListError, AddressOf MakeList_ListError
        End Sub
        Public Sub MakeList_RemoveHandlers()
            RemoveHandler MakeThmDataList.Complete, AddressOf MakeList_Complete
            RemoveHandler MakeThmDataList.ListError, AddressOf MakeList_ListError
        End Sub

        ''' <summary>
        ''' Passes the list stage's cancel flag on as the result of the whole open.
        ''' </summary>
        Public Sub MakeList_Complete(ByVal objMakeList As MAKE_THM_LIST, ByVal Cancel As Boolean)
            If MakeThmDataList IsNot Nothing Then
                MakeList_RemoveHandlers()
                MakeThmDataList = Nothing
            End If
            _Complete(Cancel)
        End Sub
        Public Event ListError(ByVal sender As OPEN_FILE, ByVal ex As Exception)
        Public Sub MakeList_ListError(ByVal objMakeList As MAKE_THM_LIST, ByVal ex As System.Exception)
            RaiseEvent ListError(Me, ex)
        End Sub
    End Class

    ''' <summary>
    ''' Sends a record file to the meter. READ_FILE first reads up to MeterINFO.MaxThmData records;
    ''' then a modal dialog is shown and records go out one at a time, each after the meter
    ''' acknowledges the one before. After the last acknowledgement, or when the user closes the
    ''' dialog, the device-information command is sent, and its reply ends the upload with _Cancel
    ''' as the flag. A port going offline ends it as cancelled with MeterOffline.
    ''' </summary>
    Public Class UPLOAD
        Private _IsRunning As Boolean
        Private Index As Integer
        Private FileName As String
        Private ThmData As List(Of Meter.THM_DATA)
        ''' <summary>
        ''' Set True only when the user closes the progress dialog; read when the closing
        ''' device-information reply arrives.
        ''' </summary>
        Private _Cancel As Boolean
        Private Owner As Form
        Private RemoteMeter As Meter
        Private UploadProgressBarForm As ProgressBarForm
        Private ReadFile As READ_FILE

        Public Sub New(ByVal objOwner As Form, ByVal objMeter As Meter, ByVal strFileName As String)
            Owner = objOwner
            RemoteMeter = objMeter
            FileName = strFileName
        End Sub

        Public Sub Close()
            If UploadProgressBarForm IsNot Nothing Then
                UploadProgressBarForm_RemoveHandlers()
                UploadProgressBarForm.Close()
                UploadProgressBarForm = Nothing
            End If

            If ReadFile IsNot Nothing Then
                ReadFile_RemoveHandlers()
                ReadFile.Close()
                ReadFile = Nothing
            End If

            If RemoteMeter IsNot Nothing Then
                RemoteMeter_RemoveHandlers()
                RemoteMeter = Nothing
            End If
        End Sub
        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _IsRunning
            End Get
        End Property

        Public Event Start(ByVal sender As UPLOAD)
        Public Sub _Start()
            _IsRunning = True
            Index = 0
            RaiseEvent Start(Me)
            _Cancel = False

            RemoteMeter.ClearCommunicationBuffer()

            ThmData = New List(Of Meter.THM_DATA)
            ' The meter's MaxThmData caps the read, so a longer file uploads only its first
            ' MaxThmData records.
            ReadFile = New READ_FILE(Owner, FileName, "Uploading...", "Reading data...", RemoteMeter.MeterINFO.MaxThmData)
            ReadFile_AddHandlers()
            ReadFile._Start()
        End Sub

        Public Event Complete(ByVal sender As UPLOAD, ByVal Cancel As Boolean)
        Public Sub _Complete(Optional ByVal Cancel As Boolean = False)
            If _IsRunning Then
                _IsRunning = False
                Close()
                RaiseEvent Complete(Me, Cancel)
            End If
        End Sub

        ''' <summary>
        ''' Sends the record at Index with Index as the first argument; does nothing once the run
        ''' has ended.
        ''' </summary>
        Private Sub UploadOneItem()
            If Not IsRunning Then Exit Sub
            RemoteMeter.SendCMD_SaveTHMData(Index, ThmData(Index))
        End Sub

        Private Sub ReadFile_AddHandlers()
            AddHandler ReadFile.Complete, AddressOf ReadFile_Complete
            AddHandler ReadFile.FileError, AddressOf ReadFile_FileError
            AddHandler ReadFile.ReadError, AddressOf ReadFile_ReadError
            AddHandler ReadFile.DataError, AddressOf ReadFile_DataError
        End Sub
        Private Sub ReadFile_RemoveHandlers()
            RemoveHandler ReadFile.Complete, AddressOf ReadFile_Complete
            RemoveHandler ReadFile.FileError, AddressOf ReadFile_FileError
            RemoveHandler ReadFile.ReadError, AddressOf ReadFile_ReadError
            RemoveHandler ReadFile.DataError, AddressOf ReadFile_DataError
        End Sub

        Public Event FileError(ByVal sender As UPLOAD, ByVal FileName As String, ByVal ex As Exception)
        Public Event ReadError(ByVal sender As UPLOAD, ByVal FileName As String, ByVal ex As Exception)
        Public Event DataError(ByVal sender As UPLOAD, ByVal FileName As String)
        ''' <summary>
        ''' Runs inside READ_FILE._Complete; this opens the upload dialog, so that dialog is nested
        ''' in the reader's completion.
        ''' </summary>
        Private Sub ReadFile_Complete(ByVal objReadFile As READ_FILE, ByVal objThmData As List(Of Meter.THM_DATA), ByVal Cancel As Boolean)
            ' A cancelled or failed read ends the upload before anything is sent to the meter. An
            ' empty file has nothing to send and is reported as bad data.
            If Not Cancel AndAlso objThmData.Count = 0 Then RaiseEvent DataError(Me, FileName)
            If Cancel OrElse objThmData.Count = 0 Then
                _Complete(True)
                Exit Sub
            End If

            ThmData = objThmData

            ReadFile_RemoveHandlers()
            ReadFile = Nothing

            ' Meter events are handled from here until Close.
            RemoteMeter_AddHandlers()

            UploadProgressBarForm = New ProgressBarForm
            UploadProgressBarForm_AddHandlers()
            UploadProgressBarForm.InitProgressBar("Uploading...", "Uploading...")
            ' Blocks until _Complete closes the dialog; the Shown handler sends the first record.
            UploadProgressBarForm.ShowDialog(Owner)
        End Sub

        Private Sub ReadFile_FileError(ByVal sender As READ_FILE, ByVal FileName As String, ByVal ex As System.Exception)
            RaiseEvent FileError(Me, FileName, ex)
        End Sub
        Private Sub ReadFile_ReadError(ByVal sender As READ_FILE, ByVal FileName As String, ByVal ex As System.Exception)
            RaiseEvent ReadError(Me, FileName, ex)
        End Sub
        Private Sub ReadFile_DataError(ByVal sender As READ_FILE, ByVal FileName As String)
            RaiseEvent DataError(Me, FileName)
        End Sub

        Private Sub RemoteMeter_AddHandlers()
            AddHandler RemoteMeter.RecvAckOfRetrieveDeviceInformation, AddressOf RemoteMeter_RecvAckOfRetrieveDeviceInformation
            AddHandler RemoteMeter.RecvAckOfSaveThmData, AddressOf RemoteMeter_RecvAckOfSaveThmData
            AddHandler RemoteMeter.PortOffline, AddressOf RemoteMeter_PortOffline
        End Sub
        Private Sub RemoteMeter_RemoveHandlers()
            RemoveHandler RemoteMeter.RecvAckOfRetrieveDeviceInformation, AddressOf RemoteMeter_RecvAckOfRetrieveDeviceInformation
            RemoveHandler RemoteMeter.RecvAckOfSaveThmData, AddressOf RemoteMeter_RecvAckOfSaveThmData
            RemoveHandler RemoteMeter.PortOffline, AddressOf RemoteMeter_PortOffline
        End Sub
        ''' <summary>
        ''' Reply to the device-information command that every non-offline upload ends with, sent
        ''' after the last record or by the close handler; _Cancel tells which.
        ''' </summary>
        Public Sub RemoteMeter_RecvAckOfRetrieveDeviceInformation(ByVal objMeter As Meter, ByVal MeterINFO As Meter.METER_INFO)
            _Complete(_Cancel)
        End Sub

        ''' <summary>
        ''' Each acknowledgement counts one record as stored. Example with 3 records: the first two
        ''' move Index to 1 and 2 and send records 1 and 2, and the third makes Index 3, which
        ''' reaches Count, so the closing device-information command goes out instead.
        ''' </summary>
        Private Sub RemoteMeter_RecvAckOfSaveThmData(ByVal objMeter As Meter)
            Index += 1
            UploadProgressBarForm.ShowProgressBar(Index, ThmData.Count)
            Application.DoEvents()
            If Index >= ThmData.Count Then
                Index = 0
                objMeter.SendCMD_RetrieveDeviceInformation()
            Else
                UploadOneItem()
            End If
        End Sub

        Public Event MeterOffline(ByVal sender As UPLOAD, ByVal objMeter As Meter)
        Public Sub RemoteMeter_PortOffline(ByVal objMeter As Meter)
            RaiseEvent MeterOffline(Me, RemoteMeter)
            _Complete(True)
        End Sub

        Public Sub UploadProgressBarForm_AddHandlers()
            AddHandler UploadProgressBarForm.FormClosing, AddressOf UploadProgressBarForm_FormClosing
            AddHandler UploadProgressBarForm.Shown, AddressOf UploadProgressBarForm_Shown
        End Sub
        Public Sub UploadProgressBarForm_RemoveHandlers()
            RemoveHandler UploadProgressBarForm.FormClosing, AddressOf UploadProgressBarForm_FormClosing
            RemoveHandler UploadProgressBarForm.Shown, AddressOf UploadProgressBarForm_Shown
        End Sub
        ''' <summary>
        ''' A user close does not end the run at once: it sets _Cancel and sends the
        ''' device-information command, and the reply ends the upload. When _Complete closes the
        ''' dialog through Close, this handler is already detached, so the command is not sent
        ''' again.
        ''' </summary>
        Public Sub UploadProgressBarForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
            If Not _IsRunning Then Exit Sub
            _Cancel = True
            RemoteMeter.SendCMD_RetrieveDeviceInformation()
        End Sub
        Private Sub UploadProgressBarForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
            UploadOneItem()
        End Sub
    End Class

    ''' <summary>
    ''' Reads all records from the meter into a list under a modal progress dialog, then shows them
    ''' through MAKE_THM_LIST. The Shown event asks for record 0, and each reply stores the record
    ''' and asks for the next until MeterINFO.ThmDataCount is reached, then closes the dialog with
    ''' _Cancel False. A user close or PortOffline ends the run as cancelled.
    ''' </summary>
    Public Class DOWNLOAD
        Private _IsRunning As Boolean
        Private _Cancel As Boolean = True
        Private Index As Integer
        Private ThmData As List(Of Meter.THM_DATA)
        Private Owner As Form
        Private RemoteMeter As Meter
        Private _ThmDataForm As ThmDataForm
        Private DownloadProgressBarForm As ProgressBarForm
        Private MakeThmDataList As MAKE_THM_LIST

        Public Sub New(ByVal objOwner As Form, ByVal objMeter As Meter, ByVal objThmDataForm As ThmDataForm)
            Owner = objOwner
            RemoteMeter = objMeter
            _ThmDataForm = objThmDataForm
        End Sub

        Public Sub Close()
            If DownloadProgressBarForm IsNot Nothing Then
                DownloadProgressBarForm_RemoveHandlers()
                DownloadProgressBarForm.Close()
                DownloadProgressBarForm = Nothing
            End If

            If MakeThmDataList IsNot Nothing Then
                MakeList_RemoveHandlers()
                MakeThmDataList.Close()
                MakeThmDataList = Nothing
            End If

            If RemoteMeter IsNot Nothing Then
                RemoteMeter_RemoveHandlers()
                RemoteMeter = Nothing
            End If

            _ThmDataForm = Nothing
            ThmData = Nothing
        End Sub
        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _IsRunning
            End Get
        End Property

        Public Event Start(ByVal sender As DOWNLOAD)
        Public Sub _Start()
            _IsRunning = True
            _Cancel = True
            Index = 0
            RaiseEvent Start(Me)

            RemoteMeter.ClearCommunicationBuffer()

            ThmData = New List(Of Meter.THM_DATA)

            RemoteMeter_AddHandlers()

            Using DownloadProgressBarForm
                DownloadProgressBarForm = New ProgressBarForm
                DownloadProgressBarForm_AddHandlers()
                DownloadProgressBarForm.InitProgressBar("Downloading...", "Downloading...")
                ' Blocks until the last record closes the dialog, the user closes it, or the port
                ' goes offline.
                DownloadProgressBarForm.ShowDialog(Owner)
            End Using

            ' IsRunning is already False if a close or PortOffline completed the run; otherwise a
            ' success moves on to the list, and the run ends later through MakeList_Complete.
            If IsRunning AndAlso Not _Cancel Then
                Index = 0
                StartMakeList()
            End If
        End Sub

        Public Event Complete(ByVal sender As DOWNLOAD, ByVal Cancel As Boolean)
        Public Sub _Complete(Optional ByVal Cancel As Boolean = False)
            If _IsRunning Then
                _IsRunning = False

                Close()

                RaiseEvent Complete(Me, Cancel)
            End If
        End Sub

        Private Sub DownloadOneItem()
            If Not IsRunning Then Exit Sub
            RemoteMeter.SendCMD_ReadTHMData(Index)
        End Sub

        Private Sub RemoteMeter_AddHandlers()
            AddHandler RemoteMeter.RecvAckOfReadTHMData, AddressOf RemoteMeter_RecvAckOfReadTHMData
            AddHandler RemoteMeter.PortOffline, AddressOf RemoteMeter_PortOffline
        End Sub
        Private Sub RemoteMeter_RemoveHandlers()
            RemoveHandler RemoteMeter.RecvAckOfReadTHMData, AddressOf RemoteMeter_RecvAckOfReadTHMData
            RemoveHandler RemoteMeter.PortOffline, AddressOf RemoteMeter_PortOffline
        End Sub

        ''' <summary>
        ''' The parameter ThmData hides the field, hence Me.ThmData for the list. Example with
        ''' ThmDataCount 3: replies move Index to 1, 2 and 3, and at 3 the dialog closes instead of
        ''' asking for another record.
        ''' </summary>
        Private Sub RemoteMeter_RecvAckOfReadTHMData(ByVal objMeter As Meter, ByVal ThmData As Meter.THM_DATA)
            Me.ThmData.Add(ThmData)
            Index += 1
            DownloadProgressBarForm.ShowProgressBar(Index, objMeter.MeterINFO.ThmDataCount)
            Application.DoEvents()
            If Index >= objMeter.MeterINFO.ThmDataCount Then
                If DownloadProgressBarForm IsNot Nothing Then
                    ' Cleared before the close so FormClosing does not complete the run as
                    ' cancelled.
                    _Cancel = False
                    DownloadProgressBarForm.Close()
                End If
            Else
                DownloadOneItem()
            End If
        End Sub

        Public Event MeterOffline(ByVal sender As DOWNLOAD, ByVal objMeter As Meter)
        Public Sub RemoteMeter_PortOffline(ByVal objMeter As Meter)
            RaiseEvent MeterOffline(Me, RemoteMeter)
            _Complete(True)
        End Sub

        Public Sub DownloadProgressBarForm_AddHandlers()
            AddHandler DownloadProgressBarForm.FormClosing, AddressOf DownloadProgressBarForm_FormClosing
            AddHandler DownloadProgressBarForm.Shown, AddressOf DownloadProgressBarForm_Shown
        End Sub
        Public Sub DownloadProgressBarForm_RemoveHandlers()
            RemoveHandler DownloadProgressBarForm.FormClosing, AddressOf DownloadProgressBarForm_FormClosing
            RemoveHandler DownloadProgressBarForm.Shown, AddressOf DownloadProgressBarForm_Shown
        End Sub
        Public Sub DownloadProgressBarForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
            If _IsRunning AndAlso _Cancel Then _Complete(True)
        End Sub
        Private Sub DownloadProgressBarForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
            DownloadOneItem()
        End Sub

        Private Sub StartMakeList()
            MakeThmDataList = New MAKE_THM_LIST(Owner, _ThmDataForm, ThmData, "Downloading...", "Making list...")
            MakeList_AddHandlers()
            MakeThmDataList._Start()
        End Sub

        Public Sub MakeList_AddHandlers()
            AddHandler MakeThmDataList.Complete, AddressOf MakeList_Complete
            AddHandler MakeThmDataList.ListError, AddressOf MakeList_ListError
        End Sub
        Public Sub MakeList_RemoveHandlers()
            RemoveHandler MakeThmDataList.Complete, AddressOf MakeList_Complete
            RemoveHandler MakeThmDataList.ListError, AddressOf MakeList_ListError
        End Sub

        Public Sub MakeList_Complete(ByVal objMakeList As MAKE_THM_LIST, ByVal Cancel As Boolean)
            If MakeThmDataList IsNot Nothing Then
                MakeList_RemoveHandlers()
                MakeThmDataList = Nothing
            End If
            _Complete(Cancel)
        End Sub
        Public Event ListError(ByVal sender As DOWNLOAD, ByVal ex As Exception)
        Public Sub MakeList_ListError(ByVal objMakeList As MAKE_THM_LIST, ByVal ex As System.Exception)
            RaiseEvent ListError(Me, ex)
        End Sub
    End Class

    ''' <summary>
    ''' Logs the meter's readings to a file at a fixed interval. A report-data command from the
    ''' meter only sets NewThmData; each RecordTimer tick writes RemoteMeter.LastThmData through
    ''' THM_WriteItem if a report came since the last write, giving at most one line per interval.
    ''' Index starts at 1 and rises by one per written line, so it holds the number the next line
    ''' would get.
    ''' </summary>
    Public Class AUTO_RECORD
        Private _IsRunning As Boolean
        Private NewThmData As Boolean
        Private _RecordSeconds As Integer
        Private FileName As String
        Private RecordStream As System.IO.StreamWriter
        Private _Index As UInt32
        Public Const Max As UInt32 = UInt32.MaxValue
        Private RemoteMeter As Meter
        ''' <summary>
        ''' Started by Trigger_RecordTimer; each tick calls _Record.
        ''' </summary>
        Public WithEvents RecordTimer As New Timer()

        Public Sub New(ByVal objMeter As Meter, ByVal strFileName As String, ByVal intRecordSeconds As Integer)
            RemoteMeter = objMeter
            FileName = strFileName
            ' A zero or negative interval becomes one second.
            If intRecordSeconds <= 0 Then intRecordSeconds = 1
            _RecordSeconds = intRecordSeconds
        End Sub

        Public Sub Close()
            If RecordStream IsNot Nothing Then
                RecordStream.Close()
                RecordStream = Nothing
            End If

            If RecordTimer IsNot Nothing Then
                RecordTimer.Stop()
                RecordTimer = Nothing
            End If

            If RemoteMeter IsNot Nothing Then
                RemoteMeter_RemoveHandlers()
                RemoteMeter = Nothing
            End If
        End Sub
        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _IsRunning
            End Get
        End Property
        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property
        ''' <summary>
        ''' A new interval takes effect at once while the timer runs, restarting the countdown from
        ''' the full new interval.
        ''' </summary>
        Public Property RecordSeconds() As Integer
            Get
                Return _RecordSeconds
            End Get
            Set(ByVal value As Integer)
                _RecordSeconds = value
                If RecordTimer.Enabled Then
                    Trigger_RecordTimer()
                End If
            End Set
        End Property

        Public Event FileError(ByVal sender As AUTO_RECORD, ByVal FileName As String, ByVal ex As Exception)
        Public Event Start(ByVal sender As AUTO_RECORD)
        Public Sub _Start()
            _IsRunning = True
            _Index = 1
            RaiseEvent Start(Me)

            Try
                ' False overwrites any existing file; the encoding matches what READ_FILE reads
                ' with.
                RecordStream = New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)
            Catch ex As Exception
                ' An uncreatable file is reported and the run ends before any handler or timer is
                ' set up.
                RaiseEvent FileError(Me, FileName, ex)
                _Complete()
                Exit Sub
            End Try

            ' Cleared so only reports arriving during this run are written.
            NewThmData = False
            RemoteMeter_AddHandlers()
            Trigger_RecordTimer()
        End Sub

        Public Sub _Stop()
            _Complete()
        End Sub

        Public Event Complete(ByVal sender As AUTO_RECORD)
        Public Sub _Complete()
            If _IsRunning Then
                _IsRunning = False

                Close()

                RaiseEvent Complete(Me)
            End If
        End Sub

        Public Event Record(ByVal sender As AUTO_RECORD, ByVal RecordTime As Date)
        Public Event WriteError(ByVal sender As AUTO_RECORD, ByVal FileName As String, ByVal ex As Exception)
        Private Sub _Record()
            ' A tick with no report since the last write adds no line, so a silent meter leaves no
            ' repeated lines.
            If Not NewThmData Then Exit Sub
            NewThmData = False


            Try
                THM_WriteItem(RecordStream, RemoteMeter.LastThmData)
            Catch ex As Exception
                RaiseEvent WriteError(Me, FileName, ex)
                ' A failed write raises WriteError and stops recording.
                _Complete()
                Exit Sub
            End Try


            ' Index stops at Max instead of wrapping to 0.
            If _Index < Max Then
                _Index += 1
            End If


            ' Passes the time stamp of the record just written.
            RaiseEvent Record(Me, RemoteMeter.LastThmData.DateTime)
        End Sub

        Private Sub RemoteMeter_AddHandlers()
            AddHandler RemoteMeter.RecvCmdOfReportTHMData, AddressOf RemoteMeter_RecvCmdOfReportTHMData
        End Sub
        Private Sub RemoteMeter_RemoveHandlers()
            RemoveHandler RemoteMeter.RecvCmdOfReportTHMData, AddressOf RemoteMeter_RecvCmdOfReportTHMData
        End Sub
        Private Sub RemoteMeter_RecvCmdOfReportTHMData(ByVal sender As Meter, ByVal ThmData As Meter.THM_DATA)
            NewThmData = True
        End Sub
        Public Sub Trigger_RecordTimer()
            With RecordTimer
                .Stop()
                ' Example: 5 seconds gives an interval of 5000.
                .Interval = _RecordSeconds * 1000 'ms
                .Start()
            End With
        End Sub
        Private Sub RecordTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecordTimer.Tick
            _Record()
        End Sub
    End Class
End Module
