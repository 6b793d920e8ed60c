' Main window of the meter program: it shows a picture of the meter whose LCD and buttons mirror
' the device, and it runs connect, record, upload, download, open-file and erase work through the
' shared g_Meter object. Recording, upload, download and open-file jobs share one pattern: a Start
' method creates the job object, attaches handlers and calls _Start, and the Complete handler
' detaches them, clears the field and calls CheckToolsBAR_ALL. Meter events update the status
' labels and feed display bytes to the nested LCD class. The nested METER_BUTTON class turns mouse
' presses, with Ctrl latching, into key maps sent to the meter.
Imports TM_184.PortControl
Imports TM_184.Misc
Imports TM_184.RemoteControl
Imports TM_184.Main

Public Class MainForm

    ''' <summary>
    ''' Pixels of this color are made transparent in the meter resource in InitMeterGraphics, so
    ''' they stay transparent in MeterImage.
    ''' </summary>
    Private Shared TransparentCOLOR_METER As Color = Color.FromArgb(192, 192, 192)
    ''' <summary>
    ''' Made transparent in each LCD item's OFF image, so an unlit item leaves the reference image
    ''' visible underneath.
    ''' </summary>
    Private Shared TransparentCOLOR_LCD As Color = Color.FromArgb(42, 33, 35)
    ''' <summary>
    ''' Made transparent in both images of every button, so the meter picture copied behind a button
    ''' shows through its edges.
    ''' </summary>
    Private Shared TransparentCOLOR_BUTTON As Color = Color.FromArgb(111, 157, 59)

    '[VARIABLE]
    Private MeterImage As Bitmap 'Reference with the RESOURCE.
    'Do not dispose after assign to MeterLCD object.

    Private AutoRecord As AUTO_RECORD 'Auto start recording.
    ''' <summary>
    ''' Non-Nothing only between StartUpload and Upload_Complete; IsUploading and the toolbar checks
    ''' rely on that.
    ''' </summary>
    Private _Upload As UPLOAD
    ''' <summary>
    ''' Non-Nothing only between StartDownload and Download_Complete.
    ''' </summary>
    Private _Download As DOWNLOAD
    ''' <summary>
    ''' Non-Nothing only between StartOpenFile and OpenFile_Complete.
    ''' </summary>
    Private OpenFile As OPEN_FILE
    ''' <summary>
    ''' Created in InitMeterGraphics, or lazily by the display-image handler; every LcdData write
    ''' repaints MeterPictureBox.
    ''' </summary>
    Private MeterLCD As LCD
    ''' <summary>
    ''' Built after the LCD and after MeterPictureBox is centred, because it places the button boxes
    ''' from the picture box's Left/Top and copies their backgrounds from its current image.
    ''' </summary>
    Private MeterButton As METER_BUTTON

    ''' <summary>
    ''' Screen shift added to the form's Location on entering graphic mode and subtracted on return,
    ''' so the meter doesn't jump on screen across the switch.
    ''' </summary>
    Private GraphicFormLocationOffset As Point

    '[PROPERTY]
    Private WithEvents AutoPort As New AUTO_PORT(g_Meter)

    '[FORM]
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Detached first so meter events that arrive during shutdown no longer reach this form's
        ' labels, LCD or toolbar.
        g_Meter_RemoveHandlers()

        ' The port search is stopped before the settings are saved and the port itself is closed.
        AutoPort.Close()

        'Save form area size and form location
        My.Settings.Save()

        '<<<<Graphic form is automatically closed when the main form is closing.>>>

        'Stop all I/O operations
        IsClosingAll = True

        'Close port safer....
        g_Meter.Port.ClosePort()

        ' Lets pending window messages run once before the form finishes closing.
        Application.DoEvents()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Must run first: it sizes the form to the meter image and creates MeterLCD and
        ' MeterButton, which the key and meter handlers use.
        InitMeterGraphics()

        '<<<Initialize form position & tool bar & graphics & event handler>>>

        Me.Location = New Point((My.Computer.Screen.Bounds.Width - Me.Width) \ 2, (My.Computer.Screen.Bounds.Height - Me.Height) \ 2)
        Me.Text = String.Format("{0} {1}.{2}.{3:d2}", My.Application.Info.Title, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)

        'Event handler
        g_Meter_AddHandlers()

        ' Open and Options start enabled; every other command follows the current meter and job
        ' state.
        CheckToolsBAR_ALL()

        ' The window opens in the borderless layout; ShowForm_NormalMode brings the bars back when
        ' the pointer leaves the meter across its top edge.
        ShowForm_GraphicMode()
    End Sub

    ''' <summary>
    ''' Pressing Ctrl latches the buttons currently held with the mouse into MeterComplexKeyMap, so
    ''' they stay reported as pressed after the mouse lets go.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.ControlKey Then
            ' A held Ctrl repeats KeyDown; returning here keeps the first latched set from being
            ' overwritten.
            If MeterButton.MeterComplexKeyMap <> 0 Then Exit Sub

            MeterButton.MeterComplexKeyMap = MeterButton.MeterKeyMap
        End If
    End Sub

    ''' <summary>
    ''' Releasing Ctrl ends the latch: latched buttons are drawn up again and the meter gets the
    ''' plain mouse key map.
    ''' </summary>
    Private Sub MainForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.ControlKey Then
            If MeterButton.MeterComplexKeyMap = 0 Then Exit Sub

            'Key UP.
            If (MeterButton.MeterKeyMap And MeterButton.MeterComplexKeyMap) = 0 Then
                ' Loops over every slot, including the empty one, which DrawButton returns from at
                ' once.
                For Index As Integer = 0 To METER_BUTTON.ButtonCount - 1
                    If (MeterButton.MeterComplexKeyMap And U8Bits(Index)) <> 0 Then
                        MeterButton.DrawButton(CType(Index, METER_BUTTON.BitNUMBER_MeterKeyMAP), METER_BUTTON.BUTTON_STATUS.BUTTON_UP)
                    End If
                Next
            End If

            ' Cleared before sending, so latched keys are no longer included in what the meter
            ' receives.
            MeterButton.MeterComplexKeyMap = 0

            '!!!
            g_Meter.SendCMD_SendKeyStatus(MeterButton.MeterKeyMap)
        End If
    End Sub

    ''' <summary>
    ''' Each handler here serves the toolbar button and both menu copies of one command.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click, OpenToolStripMenuItem.Click, Open2ToolStripMenuItem.Click
        StartOpenFile(Me)
    End Sub

    Private Sub OptionsToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsToolStripButton.Click, OptionsToolStripMenuItem.Click, Options2ToolStripMenuItem.Click
        ' Using disposes the dialog once ShowDialog returns.
        Using frm As New MainOptionsForm()
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub StartRecordingToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartRecordingToolStripButton.Click, StartRecordingToolStripMenuItem.Click, StartRecording2ToolStripMenuItem.Click
        StartAutoRecord()
    End Sub

    Private Sub StopRecordingToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopRecordingToolStripButton.Click, StopRecordingToolStripMenuItem.Click, StopRecording2ToolStripMenuItem.Click
        StopAutoRecord()
    End Sub

    Private Sub UploadToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadToolStripButton.Click, UploadToolStripMenuItem.Click, Upload2ToolStripMenuItem.Click
        StartUpload()
    End Sub

    Private Sub DownloadToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadToolStripButton.Click, DownloadToolStripMenuItem.Click, Download2ToolStripMenuItem.Click
        StartDownload()
    End Sub

    Private Sub EraseToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EraseToolStripButton.Click, EraseToolStripMenuItem.Click, Erase2ToolStripMenuItem.Click

        Dim Answer As MsgBoxResult = MsgBox("It will erase all of measurement record which stored in meter.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Erase")

        ' Only OK continues; Cancel or closing the box sends nothing.
        If MsgBoxResult.Ok <> Answer Then Exit Sub

        ' The stored-record count refreshes later, when the erase ack leads to a new
        ' device-information request.
        g_Meter.SendCMD_EraseThmData()

    End Sub

    Private Sub DateTimeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeToolStripButton.Click, DateTimeToolStripMenuItem.Click, DateTime2ToolStripMenuItem.Click
        Using frm As New DateTimeForm()
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub AlarmToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlarmToolStripButton.Click, AlarmToolStripMenuItem.Click, Alarm2ToolStripMenuItem.Click
        Using frm As New AlarmForm()
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Closing runs MainForm_FormClosing, which stops the port work and saves the settings.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, Exit2ToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enabled only while AutoPort isn't running, per CheckToolBAR_Connect.
    ''' </summary>
    Private Sub ConnectToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConnectToolStripButton.Click, ConnectToolStripMenuItem.Click, Connect2ToolStripMenuItem.Click
        StartAutoPort()
    End Sub

    Private Sub GraphToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewGraphToolStripMenuItem.Click, ViewGraph2ToolStripMenuItem.Click
        ' Both items use CheckOnClick, so Checked already holds the new state when Click fires.
        ' The other item follows the one clicked.
        ViewGraphToolStripMenuItem.Checked = CType(sender, ToolStripMenuItem).Checked
        ViewGraph2ToolStripMenuItem.Checked = ViewGraphToolStripMenuItem.Checked
        If CType(sender, ToolStripMenuItem).Checked = True Then
            ' The graph window is shown owned by this form; the View Graph items are enabled only
            ' while the meter is online.
            GraphForm.Show(Me)
        Else
            GraphForm.Close()
        End If
    End Sub

    '[FUNCTION]
    Public Sub ShowStatusBAR_PortStatus()
        ' Any status other than Offline or Online leaves the label text empty and its color unset.
        Dim Status As String = ""
        Dim Color As Color

        Select Case g_Meter.Port.Status
            Case PORT_STATUS.Offline
                Status = "No COM"
                Color = Drawing.Color.Red

            Case PORT_STATUS.Online
                Status = g_Meter.Port.PortName
                Color = Drawing.Color.Black
        End Select

        With PortStatusToolStripStatusLabel
            .Text = Status
            .ForeColor = Color
        End With
    End Sub

    Public Sub ShowStatusBAR_Message(ByVal Message As String)
        MessageToolStripStatusLabel.Text = Message
    End Sub

    Public Sub ShowStatusBAR_DateTime(ByVal DateTime As String)
        DateTimeToolStripStatusLabel.Text = DateTime
    End Sub

    ''' <summary>
    ''' Stored records over capacity, e.g. 120 stored of 4000 reads "120/4000"; offline it reads
    ''' "-/-".
    ''' </summary>
    Public Sub ShowStatusBAR_ThmDataCount()
        Dim ThmDataCount As String = ""

        If g_Meter.IsOnline Then
            ThmDataCount = String.Format("{0}/{1}", g_Meter.MeterINFO.ThmDataCount, g_Meter.MeterINFO.MaxThmData)
        Else
            ThmDataCount = "-/-"
        End If

        ThmDataCountToolStripStatusLabel.Text = ThmDataCount
    End Sub

    Public Sub ShowStatusBAR_MeterID()
        Dim MeterID As String
        Dim Color As Color

        ' Zero and UInt32.MaxValue are special id values shown in red; any other id is padded to
        ' nine digits, so 12345 reads "000012345". Offline shows nine dashes.
        If g_Meter.IsOnline Then
            Select Case g_Meter.MeterID.TM184_ID
                Case 0
                    MeterID = "No ID"
                    Color = Drawing.Color.Red

                Case UInt32.MaxValue
                    MeterID = "No EEPROM"
                    Color = Drawing.Color.Red

                Case Else
                    MeterID = String.Format("{0:d9}", g_Meter.MeterID.TM184_ID)
                    Color = Drawing.Color.Black
            End Select
        Else
            MeterID = New String("-"c, 9)
            Color = Drawing.Color.Black
        End If

        With MeterIdToolStripStatusLabel
            .Text = MeterID
            .ForeColor = Color
        End With
    End Sub

    Public Sub ShowStatusBAR_SensorID()
        Dim SensorID As String
        Dim Color As Color

        ' Same scheme as the meter id plus a suffix: "S" for an SYH humidity sensor and "I" for
        ' any other, so 42 with SYH reads "000000042S"; red marks a manually calibrated sensor.
        If g_Meter.IsOnline Then
            Select Case g_Meter.MeterID.SensorID
                Case 0
                    SensorID = "No ID"
                    Color = Drawing.Color.Red

                Case UInt32.MaxValue
                    SensorID = "No sensor"
                    Color = Drawing.Color.Red

                Case Else
                    SensorID = String.Format("{0:d9}", g_Meter.MeterID.SensorID)

                    If g_Meter.MeterID.HumiditySensor = Meter.HUMIDITY_SENSOR.SYH Then
                        SensorID += "S"
                    Else
                        SensorID += "I"
                    End If

                    If g_Meter.MeterID.IsManuCalibrated Then
                        Color = Drawing.Color.Red
                    Else
                        Color = Drawing.Color.Black
                    End If
            End Select
        Else
            SensorID = New String("-"c, 9)
            Color = Drawing.Color.Black
        End If

        With SensorIdToolStripStatusLabel
            .Text = SensorID
            .ForeColor = Color
        End With
    End Sub

    ''' <summary>
    ''' Open and Options are always enabled here; each other group takes its CheckToolBAR_ result.
    ''' Called from the start and complete handlers and on port changes.
    ''' </summary>
    Public Sub CheckToolsBAR_ALL()
        EnableToolBAR_ALL(True, True, _
            CheckToolBAR_StartRecording(), CheckToolBAR_StopRecording(), _
            CheckToolBAR_Upload(), CheckToolBAR_Download(), _
            CheckToolBAR_Erase(), CheckToolBAR_DateTime(), CheckToolBAR_Alarm(), _
            CheckToolBAR_Connect())
        ' The graph menu items aren't part of EnableToolBAR_ALL, so they are set separately.
        ViewGraphToolStripMenuItem.Enabled = g_Meter.IsOnline()
        ViewGraph2ToolStripMenuItem.Enabled = ViewGraphToolStripMenuItem.Enabled
    End Sub

    Public Function CheckToolBAR_StartRecording() As Boolean
        ' Start is offered only while online and while no recording object is running.
        If g_Meter.IsOnline = False OrElse (AutoRecord IsNot Nothing AndAlso AutoRecord.IsRunning = True) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function CheckToolBAR_StopRecording() As Boolean
        ' Stop depends only on the recording object, so a running recording can still be stopped
        ' after the meter goes offline.
        If AutoRecord Is Nothing OrElse AutoRecord.IsRunning = False Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function CheckToolBAR_Upload() As Boolean
        ' Upload needs meter capacity (MaxThmData above zero); Download and Erase below need at
        ' least one stored record.
        If g_Meter.IsOnline = False OrElse g_Meter.MeterINFO.MaxThmData <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function CheckToolBAR_Download() As Boolean
        If g_Meter.IsOnline = False OrElse g_Meter.MeterINFO.ThmDataCount <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function CheckToolBAR_Erase() As Boolean
        If g_Meter.IsOnline = False OrElse g_Meter.MeterINFO.ThmDataCount <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function CheckToolBAR_DateTime() As Boolean
        Return g_Meter.IsOnline()
    End Function

    Public Function CheckToolBAR_Alarm() As Boolean
        Return g_Meter.IsOnline()
    End Function

    Public Function CheckToolBAR_Connect() As Boolean
        ' Connect is offered again once the port search is no longer running.
        Return Not AutoPort.IsRunning
    End Function

    Public Sub EnableToolBAR_Open(ByVal bolEnabled As Boolean)
        OpenToolStripButton.Enabled = bolEnabled
        OpenToolStripMenuItem.Enabled = bolEnabled
        Open2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_Options(ByVal bolEnabled As Boolean)
        OptionsToolStripButton.Enabled = bolEnabled
        OptionsToolStripMenuItem.Enabled = bolEnabled
        Options2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_StartRecording(ByVal bolEnabled As Boolean)
        StartRecordingToolStripButton.Enabled = bolEnabled
        StartRecordingToolStripMenuItem.Enabled = bolEnabled
        StartRecording2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_StopRecording(ByVal bolEnabled As Boolean)
        StopRecordingToolStripButton.Enabled = bolEnabled
        StopRecordingToolStripMenuItem.Enabled = bolEnabled
        StopRecording2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_Upload(ByVal bolEnabled As Boolean)
        UploadToolStripButton.Enabled = bolEnabled
        UploadToolStripMenuItem.Enabled = bolEnabled
        Upload2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_Download(ByVal bolEnabled As Boolean)
        DownloadToolStripButton.Enabled = bolEnabled
        DownloadToolStripMenuItem.Enabled = bolEnabled
        Download2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_Erase(ByVal bolEnabled As Boolean)
        EraseToolStripButton.Enabled = bolEnabled
        EraseToolStripMenuItem.Enabled = bolEnabled
        Erase2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_DateTime(ByVal bolEnabled As Boolean)
        DateTimeToolStripButton.Enabled = bolEnabled
        DateTimeToolStripMenuItem.Enabled = bolEnabled
        DateTime2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_Alarm(ByVal bolEnabled As Boolean)
        AlarmToolStripButton.Enabled = bolEnabled
        AlarmToolStripMenuItem.Enabled = bolEnabled
        Alarm2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    Public Sub EnableToolBAR_Connect(ByVal bolEnabled As Boolean)
        ConnectToolStripButton.Enabled = bolEnabled
        ConnectToolStripMenuItem.Enabled = bolEnabled
        Connect2ToolStripMenuItem.Enabled = bolEnabled
    End Sub

    ''' <summary>
    ''' Each flag drives the toolbar button and both menu copies of one command.
    ''' </summary>
    Public Sub EnableToolBAR_ALL(ByVal EnableOpen As Boolean, ByVal EnableOptions As Boolean, ByVal EnableStartRecording As Boolean, ByVal EnableStopRecording As Boolean, ByVal EnableUpload As Boolean, ByVal EnableDownload As Boolean, ByVal EnableErase As Boolean, ByVal EnableDateTime As Boolean, ByVal EnableAlarm As Boolean, ByVal EnableConnect As Boolean)
        EnableToolBAR_Open(EnableOpen)
        EnableToolBAR_Options(EnableOptions)
        EnableToolBAR_StartRecording(EnableStartRecording)
        EnableToolBAR_StopRecording(EnableStopRecording)
        EnableToolBAR_Upload(EnableUpload)
        EnableToolBAR_Download(EnableDownload)
        EnableToolBAR_Erase(EnableErase)
        EnableToolBAR_DateTime(EnableDateTime)
        EnableToolBAR_Alarm(EnableAlarm)
        EnableToolBAR_Connect(EnableConnect)
    End Sub

    Public Sub EnableToolBAR_ALL(ByVal EnableAll As Boolean)
        ' Sets all ten command groups to the same flag.
        EnableToolBAR_ALL(EnableAll, EnableAll, EnableAll, EnableAll, EnableAll, EnableAll, EnableAll, EnableAll, EnableAll, EnableAll)
    End Sub

    '[AUTO PORT]
    Public Sub StartAutoPort()
        ' Handlers must be attached before _Start so the Start event reaches AutoPort_Start.
        AutoPort_AddHandlers()

        AutoPort._Start("")
    End Sub

    Public Sub AutoPort_AddHandlers()
        ' Off first, so each handler is attached once however often Connect is clicked.
        AutoPort_RemoveHandlers()
        AddHandler Me.AutoPort.Start, AddressOf AutoPort_Start
        AddHandler Me.AutoPort.Complete, AddressOf AutoPort_Complete
    End Sub

    Public Sub AutoPort_RemoveHandlers()
        RemoveHandler Me.AutoPort.Start, AddressOf AutoPort_Start
        RemoveHandler Me.AutoPort.Complete, AddressOf AutoPort_Complete
    End Sub

    Private Sub AutoPort_Start(ByVal objAutoPort As AUTO_PORT)
        ' Wait cursor and a status message while the port search runs; the toolbar refresh
        ' disables Connect.
        Me.Cursor = Cursors.WaitCursor

        CheckToolsBAR_ALL()

        ShowStatusBAR_Message("Detecting port...")
    End Sub

    Private Sub AutoPort_Complete(ByVal objAutoPort As AUTO_PORT)
        ' Restores the cursor and clears the message; the toolbar refresh re-enables Connect and
        ' reflects any port change.
        Me.Cursor = Cursors.Default

        CheckToolsBAR_ALL()

        ShowStatusBAR_Message("")
    End Sub

    '[METER]
    Public Sub g_Meter_AddHandlers()
        ' Attached once in MainForm_Load and detached in MainForm_FormClosing; both lists must
        ' stay identical, or a handler would stay attached after the form closes.
        AddHandler g_Meter.PortOnline, AddressOf g_Meter_PortOnline
        AddHandler g_Meter.PortOffline, AddressOf g_Meter_PortOffline
        AddHandler g_Meter.RecvAckOfRetrieveDeviceInformation, AddressOf g_Meter_RecvAckOfRetrieveDeviceInformation
        AddHandler g_Meter.RecvCmdOfReportDisplayImageData, AddressOf g_Meter_RecvCmdOfReportDisplayImageData
        ' The query ack carries the same display bytes as the report, so both feed the LCD.
        AddHandler g_Meter.RecvAckOfQueryDisplayImageData, AddressOf g_Meter_RecvCmdOfReportDisplayImageData 'Treat Ack as Cmd.

        AddHandler g_Meter.RecvCmdOfReportTHMData, AddressOf g_Meter_RecvCmdOfReportTHMData

        AddHandler g_Meter.RecvAckOfRetrieveDeviceID, AddressOf g_Meter_RecvAckOfRetrieveDeviceID
        AddHandler g_Meter.RecvAckOfEraseThmData, AddressOf g_Meter_RecvAckOfEraseThmData
    End Sub

    Public Sub g_Meter_RemoveHandlers()
        RemoveHandler g_Meter.PortOnline, AddressOf g_Meter_PortOnline
        RemoveHandler g_Meter.PortOffline, AddressOf g_Meter_PortOffline
        RemoveHandler g_Meter.RecvAckOfRetrieveDeviceInformation, AddressOf g_Meter_RecvAckOfRetrieveDeviceInformation
        RemoveHandler g_Meter.RecvCmdOfReportDisplayImageData, AddressOf g_Meter_RecvCmdOfReportDisplayImageData
        RemoveHandler g_Meter.RecvAckOfQueryDisplayImageData, AddressOf g_Meter_RecvCmdOfReportDisplayImageData

        RemoveHandler g_Meter.RecvCmdOfReportTHMData, AddressOf g_Meter_RecvCmdOfReportTHMData

        RemoveHandler g_Meter.RecvAckOfRetrieveDeviceID, AddressOf g_Meter_RecvAckOfRetrieveDeviceID
        RemoveHandler g_Meter.RecvAckOfEraseThmData, AddressOf g_Meter_RecvAckOfEraseThmData
    End Sub

    Private Sub g_Meter_PortOnline(ByVal objMeter As Meter)

        '파라메타 설정 - Port명
        My.Settings.PortName = objMeter.Port.PortName

        ' Both id requests are answered through g_Meter_RecvAckOfRetrieveDeviceID, which refreshes
        ' the matching label.
        objMeter.SendCMD_RetrieveDeviceID(Meter.METER_ID.ID_KIND.SENSOR)
        objMeter.SendCMD_RetrieveDeviceID(Meter.METER_ID.ID_KIND.TM184)

        ShowStatusBAR_PortStatus()
        ' Shows whatever MeterINFO holds now; it is refreshed when device information arrives.
        ShowStatusBAR_ThmDataCount()
        CheckToolsBAR_ALL()
    End Sub

    Private Sub g_Meter_PortOffline(ByVal objMeter As Meter)
        ' Each status helper re-reads g_Meter, so the labels fall back to their offline text once
        ' IsOnline is false.
        ShowStatusBAR_PortStatus()
        ShowStatusBAR_ThmDataCount()
        ShowStatusBAR_Message("")
        ShowStatusBAR_DateTime("")

        ShowStatusBAR_MeterID()
        ShowStatusBAR_SensorID()

        ' Guards against the event arriving before the form's graphics exist.
        If MeterLCD IsNot Nothing Then MeterLCD.ClearLCD()
        CheckToolsBAR_ALL()
    End Sub

    Private Sub g_Meter_RecvAckOfRetrieveDeviceInformation(ByVal objMeter As Meter, ByVal MeterINFO As Meter.METER_INFO)
        ShowStatusBAR_ThmDataCount()
    End Sub

    Private Sub g_Meter_RecvCmdOfReportDisplayImageData(ByVal objMeter As Meter, ByVal bytData() As Byte)
        ' MeterImage is set in InitMeterGraphics; before that there is no reference image to draw
        ' on.
        If Me.MeterImage Is Nothing Then Exit Sub

        ' Built lazily if missing; the shared item table is reused.
        If Me.MeterLCD Is Nothing Then MeterLCD = New LCD(Me.MeterPictureBox, Me.MeterImage)

        ' Setting LcdData repaints the whole picture box from this array; bytes past the eleventh
        ' are ignored.
        Me.MeterLCD.LcdData = bytData
    End Sub

    Private Sub g_Meter_RecvCmdOfReportTHMData(ByVal objMeter As Meter, ByVal objThmData As Meter.THM_DATA)
        ' Shows the data's timestamp, with the record index appended while recording.
        THM_ShowDateTime(objThmData.DateTime)
    End Sub

    Private Sub g_Meter_RecvAckOfRetrieveDeviceID(ByVal sender As Meter, ByVal IdKind As Meter.METER_ID.ID_KIND, ByVal ID As UInt32, ByVal IsManuCalibrated As Boolean, ByVal HumiditySensor As Meter.HUMIDITY_SENSOR)
        ' Each id kind refreshes only its own label, which reads the id from g_Meter.MeterID
        ' rather than from these arguments.
        Select Case IdKind
            Case Meter.METER_ID.ID_KIND.SENSOR
                '센서
                ShowStatusBAR_SensorID()

            Case Meter.METER_ID.ID_KIND.TM184
                ShowStatusBAR_MeterID()
        End Select
    End Sub

    Private Sub g_Meter_RecvAckOfEraseThmData(ByVal objMeter As Meter)
        ' Requests device information again; its ack refreshes the stored-record count on the
        ' status bar.
        objMeter.SendCMD_RetrieveDeviceInformation()
    End Sub

    '[AUTO RECORD]
    Public Sub StartAutoRecord()
        Dim FileName As String = GetFileNameForSave()

        ' An empty or Nothing name stops here without creating a recorder.
        If String.IsNullOrEmpty(FileName) Then Exit Sub

        ' A zero or negative sampling time becomes one second, and the new value is kept in the
        ' settings.
        If My.Settings.Log_SamplingTime.TotalSeconds <= 0.0R Then My.Settings.Log_SamplingTime = New TimeSpan(0, 0, 1)

        ' CInt rounds to whole seconds with banker's rounding, so 1.5 s becomes 2 and 2.5 s also
        ' becomes 2.
        Me.AutoRecord = New AUTO_RECORD(g_Meter, FileName, CInt(My.Settings.Log_SamplingTime.TotalSeconds))

        'Event handler
        AutoRecord_AddHandlers()

        'Start
        AutoRecord._Start()
    End Sub

    Public Sub StopAutoRecord()
        ' Cleanup (handlers off, field cleared, toolbar refresh) is left to AutoRecord_Complete.
        AutoRecord._Complete()
    End Sub

    Public Sub AutoRecord_AddHandlers()
        AddHandler AutoRecord.Start, AddressOf AutoRecord_Start
        AddHandler AutoRecord.Complete, AddressOf AutoRecord_Complete
        AddHandler AutoRecord.FileError, AddressOf AutoRecord_FileError
        AddHandler AutoRecord.WriteError, AddressOf AutoRecord_WriteError
        AddHandler AutoRecord.Record, AddressOf AutoRecord_Record
    End Sub

    Public Sub AutoRecord_RemoveHandlers()
        RemoveHandler AutoRecord.Start, AddressOf AutoRecord_Start
        RemoveHandler AutoRecord.Complete, AddressOf AutoRecord_Complete
        RemoveHandler AutoRecord.FileError, AddressOf AutoRecord_FileError
        RemoveHandler AutoRecord.WriteError, AddressOf AutoRecord_WriteError
        RemoveHandler AutoRecord.Record, AddressOf AutoRecord_Record
    End Sub

    Private Sub AutoRecord_Start(ByVal objAutoRecord As AUTO_RECORD)
        CheckToolsBAR_ALL()
    End Sub

    Private Sub AutoRecord_Complete(ByVal objAutoRecord As AUTO_RECORD)
        ' Guarded so a repeated Complete doesn't try to detach handlers from Nothing.
        If AutoRecord IsNot Nothing Then
            AutoRecord_RemoveHandlers()
            AutoRecord = Nothing
        End If

        CheckToolsBAR_ALL()
    End Sub

    Private Sub AutoRecord_FileError(ByVal objAutoRecord As AUTO_RECORD, ByVal FileName As String, ByVal ex As System.Exception)
        MsgBox("Could not open file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Record")
    End Sub

    Private Sub AutoRecord_WriteError(ByVal objAutoRecord As AUTO_RECORD, ByVal FileName As String, ByVal ex As System.Exception)
        MsgBox("Unable to write to file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Record")
    End Sub

    Private Sub AutoRecord_Record(ByVal objAutoRecord As AUTO_RECORD, ByVal RecordTime As DateTime)
        ' Each recorded sample updates the date-time label, with the running index appended.
        THM_ShowDateTime(RecordTime)
    End Sub

    '[UPLOAD]
    Public Sub StartUpload()
        Dim FileName As String = GetFileNameForOpen()

        ' Same pattern as recording: no file name, no upload.
        If String.IsNullOrEmpty(FileName) Then Exit Sub

        _Upload = New UPLOAD(Me, g_Meter, FileName)

        Upload_AddHandlers()

        _Upload._Start()
    End Sub

    Public Sub Upload_AddHandlers()
        AddHandler _Upload.Start, AddressOf Upload_Start
        AddHandler _Upload.Complete, AddressOf Upload_Complete
        AddHandler _Upload.MeterOffline, AddressOf Upload_MeterOffline
        AddHandler _Upload.FileError, AddressOf Upload_FileError
        AddHandler _Upload.ReadError, AddressOf Upload_ReadError
        AddHandler _Upload.DataError, AddressOf Upload_DataError
    End Sub

    Public Sub Upload_RemoveHandlers()
        RemoveHandler _Upload.Start, AddressOf Upload_Start
        RemoveHandler _Upload.Complete, AddressOf Upload_Complete
        RemoveHandler _Upload.MeterOffline, AddressOf Upload_MeterOffline
        RemoveHandler _Upload.FileError, AddressOf Upload_FileError
        RemoveHandler _Upload.ReadError, AddressOf Upload_ReadError
        RemoveHandler _Upload.DataError, AddressOf Upload_DataError
    End Sub

    Private Sub Upload_Start(ByVal objUpload As UPLOAD)
        Me.Cursor = Cursors.WaitCursor
        CheckToolsBAR_ALL()
    End Sub

    Private Sub Upload_Complete(ByVal objUpload As UPLOAD, ByVal Cancel As Boolean)
        If _Upload IsNot Nothing Then
            Upload_RemoveHandlers()
            _Upload = Nothing
        End If

        ' The cursor and toolbar are restored whether or not the upload was cancelled.
        Me.Cursor = Cursors.Default

        CheckToolsBAR_ALL()
    End Sub

    Private Sub Upload_FileError(ByVal objUpload As UPLOAD, ByVal FileName As String, ByVal ex As Exception)
        MsgBox("Could not open file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Upload")
    End Sub

    Private Sub Upload_ReadError(ByVal objUpload As UPLOAD, ByVal FileName As String, ByVal ex As System.Exception)
        MsgBox("Unable to read data from file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Upload")
    End Sub

    Private Sub Upload_DataError(ByVal objUpload As UPLOAD, ByVal FileName As String)
        MsgBox("Unable to upload data to meter from file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & "The file include some invalid data or the file has been damaged.", MsgBoxStyle.Critical, "Upload")
    End Sub

    Private Sub Upload_MeterOffline(ByVal objUpload As UPLOAD, ByVal objMeter As Meter)
        MsgBox("Unable to upload data to meter. A error occur in communication with meter.", MsgBoxStyle.Critical, "Upload")
    End Sub

    '[DOWNLOAD]
    Public Sub StartDownload()
        ' An open data form is reused so the download fills the same window; only a new form gets
        ' shown.
        If frmThmData Is Nothing Then
            frmThmData = New ThmDataForm()
            frmThmData.Show(Me)
        End If
        frmThmData.Text = "Meter memories"

        _Download = New DOWNLOAD(frmThmData, g_Meter, frmThmData)

        Download_AddHandlers()

        _Download._Start()
    End Sub

    Private Sub Download_AddHandlers()
        AddHandler _Download.Start, AddressOf Download_Start
        AddHandler _Download.Complete, AddressOf Download_Complete
        AddHandler _Download.MeterOffline, AddressOf Download_MeterOffline
        AddHandler _Download.ListError, AddressOf Download_ListError
    End Sub

    Private Sub Download_RemoveHandlers()
        RemoveHandler _Download.Start, AddressOf Download_Start
        RemoveHandler _Download.Complete, AddressOf Download_Complete
        RemoveHandler _Download.MeterOffline, AddressOf Download_MeterOffline
        RemoveHandler _Download.ListError, AddressOf Download_ListError
    End Sub

    Private Sub Download_Start(ByVal objDownload As DOWNLOAD)
        Me.Cursor = Cursors.WaitCursor
        CheckToolsBAR_ALL()
    End Sub

    Private Sub Download_Complete(ByVal objDownload As DOWNLOAD, ByVal Cancel As Boolean)
        ' The guard clears _Download, so a repeated Complete does nothing. A cancelled download
        ' closes the data form and drops the reference, so the next one creates a fresh form.
        If _Download IsNot Nothing Then
            Download_RemoveHandlers()
            _Download = Nothing

            Me.Cursor = Cursors.Default

            CheckToolsBAR_ALL()

            If Cancel = True AndAlso frmThmData IsNot Nothing Then
                frmThmData.Close()
                frmThmData = Nothing
            End If
        End If
    End Sub

    Private Sub Download_MeterOffline(ByVal objDownload As DOWNLOAD, ByVal objMeter As Meter)
        MsgBox("Unable to download data from meter. A error occur in communication with meter.", MsgBoxStyle.Critical, "Download")
    End Sub

    Private Sub Download_ListError(ByVal objDownload As DOWNLOAD, ByVal ex As System.Exception)
        MsgBox("Unable to make the download data to list : " & ex.Message, MsgBoxStyle.Critical, "Download")
    End Sub

    '[OPEN FILE]
    Public Sub StartOpenFile(ByVal Owner As Form)
        Dim FileName As String = GetFileNameForOpen()

        ' Cancelling the file choice leaves any open data form untouched.
        If String.IsNullOrEmpty(FileName) Then Exit Sub

        If frmThmData Is Nothing Then
            frmThmData = New ThmDataForm()
            frmThmData.Show(Me)
        End If

        ' The data form's title shows only the file name, without its folder.
        frmThmData.Text = System.IO.Path.GetFileName(FileName)

        ' Owner is the caller's form, while the data form itself stays owned by this window.
        OpenFile = New OPEN_FILE(Owner, frmThmData, FileName)

        OpenFile_AddHandlers()

        OpenFile._Start()
    End Sub

    Private Sub OpenFile_AddHandlers()
        AddHandler OpenFile.Start, AddressOf OpenFile_Start
        AddHandler OpenFile.Complete, AddressOf OpenFile_Complete
        AddHandler OpenFile.FileError, AddressOf OpenFile_FileError
        AddHandler OpenFile.ReadError, AddressOf OpenFile_ReadError
        AddHandler OpenFile.DataError, AddressOf OpenFile_DataError
        AddHandler OpenFile.ListError, AddressOf OpenFile_ListError
        AddHandler OpenFile.EmptyFile, AddressOf OpenFile_EmptyFile
    End Sub

    Private Sub OpenFile_RemoveHandlers()
        RemoveHandler OpenFile.Start, AddressOf OpenFile_Start
        RemoveHandler OpenFile.Complete, AddressOf OpenFile_Complete
        RemoveHandler OpenFile.FileError, AddressOf OpenFile_FileError
        RemoveHandler OpenFile.ReadError, AddressOf OpenFile_ReadError
        RemoveHandler OpenFile.DataError, AddressOf OpenFile_DataError
        RemoveHandler OpenFile.ListError, AddressOf OpenFile_ListError
        RemoveHandler OpenFile.EmptyFile, AddressOf OpenFile_EmptyFile
    End Sub

    Private Sub OpenFile_Start(ByVal objOpenFile As OPEN_FILE)
        '<<<Default status>>>
    End Sub

    Private Sub OpenFile_Complete(ByVal objOpenFile As OPEN_FILE, ByVal Cancel As Boolean)
        ' On cancel the data form is closed and forgotten; on success it is marked for a graph
        ' redraw, and redrawn right away only if its graph is already on screen.
        If OpenFile IsNot Nothing Then
            OpenFile_RemoveHandlers()
            OpenFile = Nothing

            If Cancel = True AndAlso frmThmData IsNot Nothing Then
                frmThmData.Close()
                frmThmData = Nothing
            ElseIf Not Cancel Then
                frmThmData.RedrawGraph = True
                If frmThmData.IsViewingThmDataGraphNow() = True Then frmThmData.ViewThmDataGraph()
            End If
        End If
    End Sub

    Private Sub OpenFile_FileError(ByVal objOpenFile As OPEN_FILE, ByVal FileName As String, ByVal ex As Exception)
        MsgBox("Could not open file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Open")
    End Sub

    Private Sub OpenFile_ReadError(ByVal objOpenFile As OPEN_FILE, ByVal FileName As String, ByVal ex As System.Exception)
        MsgBox("Unable to read data from file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Open")
    End Sub

    Private Sub OpenFile_DataError(ByVal objOpenFile As OPEN_FILE, ByVal FileName As String)
        MsgBox("Unable to open file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & "The file include some invalid data or the file has been damaged.", MsgBoxStyle.Critical, "Open")
    End Sub

    Private Sub OpenFile_EmptyFile(ByVal objOpenFile As OPEN_FILE, ByVal FileName As String)
        MsgBox("Unable to open file : " & System.IO.Path.GetFileName(FileName) & vbNewLine & "The file has no data.", MsgBoxStyle.Critical, "Open")
    End Sub

    Private Sub OpenFile_ListError(ByVal objOpenFile As OPEN_FILE, ByVal ex As System.Exception)
        MsgBox("Unable to make the file data to list : " & ex.Message, MsgBoxStyle.Critical, "Open")
    End Sub

    Public Function IsAutoPortRunning() As Boolean
        ' These Is... checks treat a missing object the same as one that isn't running.
        If AutoPort Is Nothing OrElse AutoPort.IsRunning = False Then Return False

        Return True
    End Function

    Public Function IsAutoRecordRunning() As Boolean
        If AutoRecord Is Nothing OrElse AutoRecord.IsRunning = False Then Return False

        Return True
    End Function

    Public Function IsUploading() As Boolean
        If _Upload Is Nothing OrElse _Upload.IsRunning = False Then Return False

        Return True
    End Function

    Public Function IsDownloading() As Boolean
        If _Download Is Nothing OrElse _Download.IsRunning = False Then Return False

        Return True
    End Function

    Public Sub THM_ShowDateTime(ByVal dteDateTime As DateTime)
        ' Short date of the current culture plus 24-hour time such as "13:05:09".
        Dim DateTime As String = String.Format("{0:d} {0:HH:mm:ss}", dteDateTime)

        If IsAutoRecordRunning() Then
            Dim strIndex As String

            ' While recording, " - #17" style text is appended, or " - #MAX" once the index
            ' reaches UInt32.MaxValue.
            If AutoRecord.Index = UInt32.MaxValue Then
                strIndex = "MAX"
            Else
                strIndex = CStr(AutoRecord.Index)
            End If

            DateTime = String.Format("{0} - #{1}", DateTime, strIndex)
        End If

        ShowStatusBAR_DateTime(DateTime)
    End Sub

    Private Sub InitMeterGraphics()
        'Resize client area to meet its image.
        Dim ClientWidth, ClientHeight As Integer
        With Me
            ClientWidth = .Width
            ClientHeight = .Height

            ' The form grows by however much ClientPanel falls short of the meter image in each
            ' direction, e.g. a panel 20 px narrower than the image widens the form by 20 px; it
            ' never shrinks here.
            If ClientPanel.Width < My.Resources.Meter.Width Then ClientWidth += My.Resources.Meter.Width - ClientPanel.Width
            If ClientPanel.Height < My.Resources.Meter.Height Then ClientHeight += My.Resources.Meter.Height - ClientPanel.Height

            If .Width <> ClientWidth OrElse .Height <> ClientHeight Then
                .Size = New Size(ClientWidth, ClientHeight)
            End If
        End With

        '<<<<Store the reference image for dynamically update LCD>>>
        Dim MeterBitmap As Bitmap = My.Resources.Meter
        With MeterBitmap
            ' Key-colored pixels become transparent before the copy, so MeterImage holds the meter
            ' without that background.
            .MakeTransparent(TransparentCOLOR_METER)

            ' MeterImage is kept as the LCD's reference; the LCD copies it for every redraw
            ' instead of drawing on it.
            Me.MeterImage = New Bitmap(.Width, .Height)
            With System.Drawing.Graphics.FromImage(Me.MeterImage)
                .DrawImage(MeterBitmap, 0, 0)
            End With
        End With

        'Dynamically update a LCD.
        Me.MeterLCD = New LCD(Me.MeterPictureBox, MeterImage)
        Me.MeterLCD.ClearLCD()

        'Locate PictureBox to center.
        Me.MeterPictureBox.Location = New Point((Me.ClientPanel.Width - Me.MeterPictureBox.Width) \ 2, (Me.ClientPanel.Height - Me.MeterPictureBox.Height) \ 2)

        'Init button
        Me.MeterButton = New METER_BUTTON(Me.MeterPictureBox, Me.PowerPictureBox, Me.TmpRhButtonPictureBox, Me.HoldButtonPictureBox, Me.MaxMinButtonPictureBox, Me.RecButtonPictureBox, Me.RelSetButtonPictureBox, Me.BacklightButtonPictureBox)
    End Sub

    Private Sub ShowForm_NormalMode()
        ' Acts only from the borderless layout, and moves the form back by
        ' GraphicFormLocationOffset so the meter stays where it is on screen.
        If Me.FormBorderStyle <> FormBorderStyle.None Then Exit Sub

        ' Computed before the strips return, from the Location that graphic mode set.
        Dim OldLocation As New Point(Me.Location.X - GraphicFormLocationOffset.X, Me.Location.Y - GraphicFormLocationOffset.Y)

        ' Layout is suspended so the four strips and the border change are laid out once.
        Me.SuspendLayout()

        'ToolBar controls
        Me.MenuStrip1.Visible = True
        Me.ToolStrip1.Visible = True
        Me.TopStatusStrip.Visible = True
        Me.BottomStatusStrip.Visible = True

        ' A key of Color.Empty turns the form's transparency off.
        Me.TransparencyKey = Nothing
        Me.FormBorderStyle = FormBorderStyle.FixedSingle

        Me.Location = OldLocation

        Me.ResumeLayout()
    End Sub

    Private Sub ShowForm_GraphicMode()
        ' Acts only from the framed layout, the mirror of ShowForm_NormalMode.
        If Me.FormBorderStyle = FormBorderStyle.None Then Exit Sub

        ' Screen place of the meter before the bars and border go, so the form can be moved to keep
        ' the meter where it was on screen.
        Dim MeterLocationOld As Point = Me.MeterPictureBox.PointToScreen(Point.Empty)

        Me.SuspendLayout()

        'ToolBar controls
        Me.MenuStrip1.Visible = False
        Me.ToolStrip1.Visible = False
        Me.TopStatusStrip.Visible = False
        Me.BottomStatusStrip.Visible = False

        ' The form's own color shows through, so only the meter is seen.
        Me.FormBorderStyle = FormBorderStyle.None
        Me.TransparencyKey = Me.BackColor

        Me.ResumeLayout()

        ' Measured after ResumeLayout so the new layout is in effect.
        Dim MeterLocationNew As Point = Me.MeterPictureBox.PointToScreen(Point.Empty)
        ' If hiding the strips moved the meter 50 px up on screen, the offset is (0, 50) and the
        ' form moves 50 px down; ShowForm_NormalMode later subtracts the same 50.
        GraphicFormLocationOffset = New Point(MeterLocationOld.X - MeterLocationNew.X, MeterLocationOld.Y - MeterLocationNew.Y)
        Me.Location = New Point(Me.Location.X + GraphicFormLocationOffset.X, Me.Location.Y + GraphicFormLocationOffset.Y)
    End Sub

    Private Sub MeterPictureBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MeterPictureBox.MouseEnter
        ' Hides the strips again when the pointer returns to the meter, as long as graphic mode is
        ' checked.
        If GraphicModeToolStripMenuItem.Checked Then ShowForm_GraphicMode()
    End Sub

    Private Sub MeterPictureBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MeterPictureBox.MouseLeave
        ' Leaving through the top edge (pointer Y at or above the picture box's top) brings back
        ' the framed layout so the menus can be reached; other edges change nothing, and the call
        ' does nothing if the form already has a border.
        If MeterPictureBox.PointToClient(Windows.Forms.Control.MousePosition).Y <= 0 Then
            ShowForm_NormalMode()
        End If
    End Sub

    Private Sub GraphicModeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicModeToolStripMenuItem.Click, GraphicMode2ToolStripMenuItem.Click
        ' Toggled by hand rather than by CheckOnClick, and the second menu copy mirrors the first.
        GraphicModeToolStripMenuItem.Checked = Not GraphicModeToolStripMenuItem.Checked
        GraphicMode2ToolStripMenuItem.Checked = GraphicModeToolStripMenuItem.Checked

        If GraphicModeToolStripMenuItem.Checked Then
            ShowForm_GraphicMode()
        Else
            ShowForm_NormalMode()
        End If
    End Sub

    ''' <summary>
    ''' Drives the seven on-screen meter buttons: each has its own PictureBox showing an up or down
    ''' image over a copy of the meter behind it, and presses become a bit map sent to the meter.
    ''' </summary>
    Private Class METER_BUTTON
        ''' <summary>
        ''' The values double as indexes into BUTTON_IMAGE.Image: 0 is the key-up image, 1 the
        ''' key-down one.
        ''' </summary>
        Public Enum BUTTON_STATUS As Integer
            BUTTON_UP
            BUTTON_DOWN
        End Enum

        ''' <summary>
        ''' Bit positions in the key maps; bit 4 has no button, so slot 4 of ButtonImage and
        ''' ButtonPictureBox stays Nothing.
        ''' </summary>
        Public Enum BitNUMBER_MeterKeyMAP As Integer
            POWER = 0
            TEMP_RH_WB_DP
            HOLD
            MAX_MIN
            REC_C_F = 5
            REL_SET_TIME
            BACKLIGHT
        End Enum

        Private Class BUTTON_IMAGE
            Public Image() As Bitmap
            Public Location As Point

            Public Sub New(ByVal objKeyUpImage As Bitmap, ByVal objKeyDownImage As Bitmap, ByVal objLocation As Point)
                ' Two slots, indexed by BUTTON_STATUS.
                ReDim Me.Image(1)
                Me.Image(0) = objKeyUpImage
                Me.Image(1) = objKeyDownImage

                Me.Location = objLocation
            End Sub
        End Class

        ''' <summary>
        ''' Sized by BACKLIGHT (7), which in VB gives eight slots 0 to 7, one per key-map bit; each
        ''' Location is a pixel offset within the meter image.
        ''' </summary>
        Private Shared ButtonImage() As BUTTON_IMAGE = New BUTTON_IMAGE(BitNUMBER_MeterKeyMAP.BACKLIGHT) _
          {New BUTTON_IMAGE(My.Resources.KeyUP_POWER, My.Resources.KeyDOWN_POWER, New Point(91, 392)), _
           New BUTTON_IMAGE(My.Resources.KeyUP_TMP_RH_WB_DP, My.Resources.KeyDOWN_TMP_RH_WB_DP, New Point(91, 317)), _
           New BUTTON_IMAGE(My.Resources.KeyUP_HOLD, My.Resources.KeyDOWN_HOLD, New Point(146, 282)), _
           New BUTTON_IMAGE(My.Resources.KeyUP_MAX_MIN_MEM, My.Resources.KeyDOWN_MAX_MIN_MEM, New Point(48, 348)), _
           Nothing, _
           New BUTTON_IMAGE(My.Resources.KeyUP_REC_C_F, My.Resources.KeyDOWN_REC_C_F, New Point(39, 282)), _
           New BUTTON_IMAGE(My.Resources.KeyUP_REL_SET_TIME, My.Resources.KeyDOWN_REL_SET_TIME, New Point(91, 441)), _
           New BUTTON_IMAGE(My.Resources.KeyUP_BACKLIGHT, My.Resources.KeyDOWN_BACKLIGHT, New Point(138, 348))}

        ''' <summary>
        ''' Buttons currently held down with the mouse, one bit per BitNUMBER_MeterKeyMAP value.
        ''' </summary>
        Public MeterKeyMap As Byte
        ''' <summary>
        ''' Buttons latched by Ctrl; zero means no latch. While set, its bits are Or'ed into every
        ''' key status sent.
        ''' </summary>
        Public MeterComplexKeyMap As Byte

        Private ButtonPictureBox() As PictureBox
        Private MeterPictureBox As PictureBox

        Public Sub New(ByRef objMeterPictureBox As PictureBox, ByRef objPowerButtonPictureBox As PictureBox, ByRef objTmpRhButtonPictureBox As PictureBox, ByRef objHoldButtonPictureBox As PictureBox, ByRef objMaxMinButtonPictureBox As PictureBox, ByRef objRecButtonPictureBox As PictureBox, ByRef objRelSetButtonPictureBox As PictureBox, ByRef objBacklightButtonPictureBox As PictureBox)
            Me.MeterKeyMap = 0

            Me.MeterPictureBox = objMeterPictureBox

            ' Eight slots to match ButtonImage, so one index addresses both arrays.
            ReDim ButtonPictureBox(ButtonImage.Length - 1)
            Me.ButtonPictureBox(BitNUMBER_MeterKeyMAP.POWER) = objPowerButtonPictureBox
            Me.ButtonPictureBox(BitNUMBER_MeterKeyMAP.TEMP_RH_WB_DP) = objTmpRhButtonPictureBox
            Me.ButtonPictureBox(BitNUMBER_MeterKeyMAP.HOLD) = objHoldButtonPictureBox
            Me.ButtonPictureBox(BitNUMBER_MeterKeyMAP.MAX_MIN) = objMaxMinButtonPictureBox
            Me.ButtonPictureBox(BitNUMBER_MeterKeyMAP.REC_C_F) = objRecButtonPictureBox
            Me.ButtonPictureBox(BitNUMBER_MeterKeyMAP.REL_SET_TIME) = objRelSetButtonPictureBox
            Me.ButtonPictureBox(BitNUMBER_MeterKeyMAP.BACKLIGHT) = objBacklightButtonPictureBox

            ' For each button: clear its key color, draw it up, and place its box over the same
            ' spot of the meter, e.g. POWER's image offset (91, 392) plus MeterPictureBox's Left
            ' and Top.
            For Index As Integer = 0 To METER_BUTTON.ButtonCount - 1
                If ButtonImage(Index) Is Nothing = False Then
                    ButtonImage(Index).Image(0).MakeTransparent(TransparentCOLOR_BUTTON)
                    ButtonImage(Index).Image(1).MakeTransparent(TransparentCOLOR_BUTTON)

                    Me.DrawButton(CType(Index, BitNUMBER_MeterKeyMAP), BUTTON_STATUS.BUTTON_UP)

                    Me.ButtonPictureBox(Index).Location = New Point(ButtonImage(Index).Location.X + Me.MeterPictureBox.Left, ButtonImage(Index).Location.Y + Me.MeterPictureBox.Top)
                End If
            Next

            ButtonPictureBox_AddHandlers()
        End Sub

        ''' <summary>
        ''' Counts every slot, the empty one included, so loops using it must skip Nothing entries.
        ''' </summary>
        Public Shared ReadOnly Property ButtonCount() As Integer
            Get
                Return METER_BUTTON.ButtonImage.Length
            End Get
        End Property

        Public Sub DrawButton(ByVal Index As BitNUMBER_MeterKeyMAP, ByVal Status As BUTTON_STATUS)
            ' The empty slot has nothing to draw.
            If ButtonImage(Index) Is Nothing Then Exit Sub

            With ButtonImage(Index)
                ' Composes the button image onto a crop of the meter picture at the button's
                ' position, so its transparent parts show the meter instead of the form.
                Dim ButtonDrawBuffer As New Bitmap(.Image(Status).Width, .Image(Status).Height)

                'Background image.
                With System.Drawing.Graphics.FromImage(ButtonDrawBuffer)
                    ' The source rectangle is the button's Location and size in meter-picture
                    ' pixels, read from whatever image MeterPictureBox holds now, i.e. the latest
                    ' LCD drawing.
                    .DrawImage(Me.MeterPictureBox.Image, 0, 0, New Rectangle(ButtonImage(Index).Location.X, ButtonImage(Index).Location.Y, ButtonImage(Index).Image(Status).Width, ButtonImage(Index).Image(Status).Height), GraphicsUnit.Pixel)
                    .DrawImage(ButtonImage(Index).Image(Status), 0, 0)
                    .Dispose()
                End With

                ' The old bitmap is disposed only after the new one is assigned, so the box never
                ' shows a disposed image.
                Dim OldImage As Image = Me.ButtonPictureBox(Index).Image
                Me.ButtonPictureBox(Index).Image = ButtonDrawBuffer
                If OldImage IsNot Nothing Then OldImage.Dispose()
            End With
        End Sub

        Private Sub ButtonPictureBox_AddHandlers()
            For Index As Integer = 0 To METER_BUTTON.ButtonCount - 1
                Me.ButtonPictureBox_AddHandlers(Index)
            Next
        End Sub

        Private Sub ButtonPictureBox_AddHandlers(ByVal Index As Integer)
            If Me.ButtonPictureBox(Index) Is Nothing = False Then
                AddHandler Me.ButtonPictureBox(Index).MouseUp, AddressOf ButtonPictureBox_MouseUp
                AddHandler Me.ButtonPictureBox(Index).MouseDown, AddressOf ButtonPictureBox_MouseDown
            End If
        End Sub

        Private Sub ButtonPictureBox_RemoveHandlers()
            For Index As Integer = 0 To METER_BUTTON.ButtonCount - 1
                Me.ButtonPictureBox_RemoveHandlers(Index)
            Next
        End Sub

        Private Sub ButtonPictureBox_RemoveHandlers(ByVal Index As Integer)
            If Me.ButtonPictureBox(Index) IsNot Nothing Then
                RemoveHandler Me.ButtonPictureBox(Index).MouseUp, AddressOf ButtonPictureBox_MouseUp
                RemoveHandler Me.ButtonPictureBox(Index).MouseDown, AddressOf ButtonPictureBox_MouseDown
            End If
        End Sub

        Public Sub ButtonPictureBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            ' Only the left mouse button presses meter keys.
            If (e.Button And Windows.Forms.MouseButtons.Left) = 0 Then Exit Sub

            ' The sender's slot in ButtonPictureBox is also its bit number.
            Dim Index As Integer = Array.IndexOf(ButtonPictureBox, CType(sender, PictureBox))

            Me.DrawButton(CType(Index, BitNUMBER_MeterKeyMAP), BUTTON_STATUS.BUTTON_DOWN)

            Misc.SetBit(Me.MeterKeyMap, Index)

            ' With Ctrl held at the first press, the key map including this button is latched into
            ' MeterComplexKeyMap, so the meter keeps seeing it pressed after release.
            If My.Computer.Keyboard.CtrlKeyDown AndAlso Me.MeterComplexKeyMap = 0 Then Me.MeterComplexKeyMap = Me.MeterKeyMap

            ' Held and latched keys are sent together, e.g. POWER latched while HOLD is pressed
            ' reports both.
            g_Meter.SendCMD_SendKeyStatus(Me.MeterKeyMap Or Me.MeterComplexKeyMap)
        End Sub

        Public Sub ButtonPictureBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            If (e.Button And Windows.Forms.MouseButtons.Left) = 0 Then Exit Sub

            Dim Index As Integer = Array.IndexOf(ButtonPictureBox, CType(sender, PictureBox))

            Misc.ClearBit(Me.MeterKeyMap, Index)

            ' While Ctrl is down and this button is the only latched one, it stays drawn down and
            ' nothing is sent; MainForm_KeyUp releases it when Ctrl is let go.
            If My.Computer.Keyboard.CtrlKeyDown AndAlso Me.MeterComplexKeyMap = U8Bits(Index) Then Exit Sub

            ' Otherwise it is drawn up and the remaining keys are reported, still Or'ed with any
            ' latch.
            Me.DrawButton(CType(Index, BitNUMBER_MeterKeyMAP), BUTTON_STATUS.BUTTON_UP)

            g_Meter.SendCMD_SendKeyStatus(Me.MeterKeyMap Or Me.MeterComplexKeyMap)
        End Sub
    End Class
    ''' <summary>
    ''' The meter's LCD, drawn on a fresh copy of the reference image each time LcdData is set. Each data
    ''' bit (byte, bit) is one LCD item: its ON image when set, its OFF image (all TransparentCOLOR_LCD,
    ''' so nothing shows) when clear.
    ''' </summary>
    Private Class LCD
        ''' <summary>
        ''' One byte per row of Items, and each byte holds eight item bits.
        ''' </summary>
        Private Const DataLength As Integer = 11

        Private Class LCD_ITEM
            Public ImageON As Bitmap
            Public ImageOFF As Bitmap
            Public Location As Point

            Public Sub New(ByVal objImageON As Bitmap, ByVal objImageOFF As Bitmap, ByVal X As Integer, ByVal Y As Integer)
                ImageON = objImageON
                ImageOFF = objImageOFF
                ' Only the OFF image gets its key color cleared; the ON image is drawn as it is.
                ImageOFF.MakeTransparent(TransparentCOLOR_LCD)
                Location = New Point(X, Y)
            End Sub
        End Class

        ''' <summary>
        ''' Built once by the first LCD and shared by every later one; slots without an item stay
        ''' Nothing and are skipped when drawing.
        ''' </summary>
        Private Shared Items(,) As LCD_ITEM

        Private PictureBox As PictureBox
        ''' <summary>
        ''' Each redraw starts from a copy of this image; it is never drawn on itself.
        ''' </summary>
        Private ReferenceImage As Bitmap
        Private _LcdData(DataLength - 1) As Byte

        Public Sub New(ByVal objPictureBox As PictureBox, ByVal objReferenceImage As Bitmap)
            PictureBox = objPictureBox
            ReferenceImage = objReferenceImage
            ' Later LCD objects reuse the table rather than loading the resources again.
            If Items Is Nothing Then Items = NewItems()
            ClearLCD()
        End Sub

        ''' <summary>
        ''' Bytes 0-3 are the large digits and 4-7 the small ones, left to right: bits 0-6 are segments
        ''' A-G and bit 7 the point after the digit (byte 5 bit 7 is the colon). Bytes 8-10 are the
        ''' symbols.
        ''' </summary>
        Private Shared Function NewItems() As LCD_ITEM(,)
            ' Eleven rows of eight bits each.
            Dim NewItem(DataLength - 1, 7) As LCD_ITEM
            Dim R = My.Resources.ResourceManager
            Dim Segment() As String = {"A", "B", "C", "D", "E", "F", "G"}
            ' Segment offsets within a large digit cell; the small digits use half of each offset.
            Dim SegmentX() As Integer = {4, 24, 24, 4, 0, 0, 4}
            Dim SegmentY() As Integer = {0, 4, 28, 48, 28, 4, 24}
            For Digit As Integer = 0 To 3
                For Bit As Integer = 0 To 6
                    ' Large digit d, segment B: X = 50 + 38·d + 24 and Y = 110 + 4, so digit 1
                    ' puts B at (112, 114). For small digits \ binds tighter than +, so only the
                    ' offset is halved: digit 2, segment C gives (110 + 44 + 12, 190 + 14) = (166,
                    ' 204).
                    NewItem(Digit, Bit) = New LCD_ITEM(R.GetObject("L_7SEG_" & Segment(Bit) & "_ON"), R.GetObject("L_7SEG_" & Segment(Bit) & "_OFF"), 50 + 38 * Digit + SegmentX(Bit), 110 + SegmentY(Bit))
                    NewItem(Digit + 4, Bit) = New LCD_ITEM(R.GetObject("S_7SEG_" & Segment(Bit) & "_ON"), R.GetObject("S_7SEG_" & Segment(Bit) & "_OFF"), 110 + 22 * Digit + SegmentX(Bit) \ 2, 190 + SegmentY(Bit) \ 2)
                Next
                ' Bit 7 of each digit byte is its point, drawn under the right side of the digit.
                NewItem(Digit, 7) = New LCD_ITEM(My.Resources.POINT_ON, My.Resources.POINT_OFF, 50 + 38 * Digit + 30, 158)
                NewItem(Digit + 4, 7) = New LCD_ITEM(My.Resources.POINT_ON, My.Resources.POINT_OFF, 110 + 22 * Digit + 15, 212)
            Next
            ' Replaces small digit 1's point, so byte 5 bit 7 lights the colon instead.
            NewItem(5, 7) = New LCD_ITEM(My.Resources.COLON_ON, My.Resources.COLON_OFF, 110 + 22 + 15, 196)

            ' The 22 symbols fill bytes 8 to 10 in order, eight per byte, so bits 6 and 7 of byte
            ' 10 stay empty.
            Dim Symbol() As String = {"Celsius", "Fahrenheit", "RH", "WET", "DEW", "HOLD", "MAX", "MIN", _
                                      "REC", "MEM", "REL", "SET", "ALARM", "HIGH", "LOW", "BATTERY", _
                                      "AutoOFF", "HM", "MD", "SEC", "S1", "S2"}
            For Index As Integer = 0 To Symbol.Length - 1
                ' Byte and bit come from groups of eight, but the screen position uses rows of
                ' six: index 7 ("MIN") is byte 8 bit 7, drawn at (36 + 28, 44 + 14) = (64, 58).
                NewItem(8 + Index \ 8, Index Mod 8) = New LCD_ITEM(R.GetObject(Symbol(Index) & "_ON"), R.GetObject(Symbol(Index) & "_OFF"), 36 + 28 * (Index Mod 6), 44 + 14 * (Index \ 6))
            Next
            Return NewItem
        End Function

        Public Sub ClearLCD()
            ' An all-zero array draws every item with its OFF image, leaving the plain reference
            ' image.
            LcdData = New Byte(DataLength - 1) {}
        End Sub

        ''' <summary>
        ''' The getter returns the array last set; the setter keeps the caller's array itself rather
        ''' than a copy, then redraws.
        ''' </summary>
        Public Property LcdData() As Byte()
            Get
                Return _LcdData
            End Get
            Set(ByVal value As Byte())
                _LcdData = value
                ' A fresh copy each time, so ON images from an earlier redraw never linger.
                Dim Image As New Bitmap(ReferenceImage)
                Using G As Graphics = Graphics.FromImage(Image)
                    ' Only the first eleven bytes are used; a shorter array leaves later rows
                    ' undrawn, which looks the same as all OFF.
                    For Index As Integer = 0 To Math.Min(value.Length, DataLength) - 1
                        For Bit As Integer = 0 To 7
                            Dim Item As LCD_ITEM = Items(Index, Bit)
                            If Item IsNot Nothing Then
                                ' BitValue picks the ON image when the bit is 1, otherwise the OFF
                                ' image.
                                G.DrawImage(If(BitValue(value(Index), Bit) = 1, Item.ImageON, Item.ImageOFF), Item.Location)
                            End If
                        Next
                    Next
                End Using
                Dim OldImage As Image = PictureBox.Image
                PictureBox.Image = Image
                ' The previous bitmap is disposed only after the swap, so the box never shows a
                ' disposed image.
                If OldImage IsNot Nothing Then OldImage.Dispose()
            End Set
        End Property
    End Class
End Class
