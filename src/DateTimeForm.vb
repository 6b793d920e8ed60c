''' <summary>
''' Shows the meter's clock and lets the user set it. On load, the date and time pickers get the PC
''' time, the form subscribes to g_Meter events and timClock starts. Each tick, unless the port is
''' offline, asks the meter for its time, and the reply event writes that time into the text box. OK
''' and Apply both send the pickers' date and time to the meter. Closing stops the timer and removes
''' the same handlers that were added on load.
''' </summary>
Public Class DateTimeForm

    Private Sub DateTimeForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Stopping the timer first keeps further ticks from queuing requests while the form is
        ' closing.
        timClock.Stop()

        '取消EventHandle
        Meter_RemoveHandlers()

    End Sub

    Private Sub frmDateTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NewDateDateTimePicker.Value = Now
        NewTimeDateTimePicker.Value = Now

        Meter_AddHandlers()
        timClock.Start()
    End Sub

    Private Sub timClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timClock.Tick

        ' The queue check keeps requests from piling up when the meter replies slower than the
        ' timer fires.
        If g_Meter.Port.Status = PortControl.PORT_STATUS.Offline Then Exit Sub

        '1000ms讀取一次現在Meter的時間
        If g_Meter.OutputQueue_IndexOf(Meter.COMMAND.GetDeviceDateTime) < 0 Then
            g_Meter.SendCMD_GetDeviceDateTime()
        End If

        ' While synchronizing, the pickers follow the PC clock, so OK or Apply sends the current
        ' PC time.
        If chkSynchronizeWithPC.Checked = True Then
            NewDateDateTimePicker.Value = Now
            NewTimeDateTimePicker.Value = Now
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ChangeMeterDateTime()

    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        ChangeMeterDateTime()

    End Sub

#Region "Meter Handlers"

    Private Sub Meter_AddHandlers()
        AddHandler g_Meter.RecvAckOfGetDeviceDateTime, AddressOf Meter_RecvAckOfGetDeviceDateTime
        AddHandler g_Meter.PortOffline, AddressOf Meter_PortOffline
        AddHandler g_Meter.PortOnline, AddressOf Meter_PortOnline
    End Sub

    Private Sub Meter_RemoveHandlers()
        RemoveHandler g_Meter.RecvAckOfGetDeviceDateTime, AddressOf Meter_RecvAckOfGetDeviceDateTime
        RemoveHandler g_Meter.PortOffline, AddressOf Meter_PortOffline
        RemoveHandler g_Meter.PortOnline, AddressOf Meter_PortOnline
    End Sub

    Private Sub Meter_RecvAckOfGetDeviceDateTime(ByVal objMeter As Meter, ByVal DateTime As Date)

        ShowDateTimeOfMeter(DateTime)

    End Sub

    Private Sub Meter_PortOffline(ByVal objMeter As Meter)
        ' Both buttons stay disabled until PortOnline fires again.
        cmdOK.Enabled = False
        cmdApply.Enabled = False
        MsgBox("Meter no response!", MsgBoxStyle.Critical)
    End Sub

    Private Sub Meter_PortOnline(ByVal objMeter As Meter)
        cmdOK.Enabled = True
        cmdApply.Enabled = True
    End Sub

#End Region


#Region "Functions"

    Private Sub ChangeMeterDateTime()
        Dim dteDateTime As Date

        dteDateTime = NewDateDateTimePicker.Value
        ' The date comes from the date picker and the time from the time picker; milliseconds are
        ' dropped.
        dteDateTime = New Date(dteDateTime.Year, NewDateDateTimePicker.Value.Month, NewDateDateTimePicker.Value.Day, NewTimeDateTimePicker.Value.Hour, NewTimeDateTimePicker.Value.Minute, NewTimeDateTimePicker.Value.Second)

        g_Meter.SendCMD_SetDeviceDateTime(dteDateTime)
    End Sub

    Public Sub ShowDateTimeOfMeter(ByVal dteDateTime As Date)
        ' Gives the short date of the current culture followed by a 24-hour time.
        txtMeterDateTime.Text = String.Format("{0:d} {0:HH:mm:ss}", dteDateTime)
    End Sub

#End Region

End Class
