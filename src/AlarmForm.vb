''' <summary>
''' Dialog that reads the meter's temperature and humidity alarm bounds, lets the user edit them,
''' and writes them back through the shared g_Meter object. On load it disables the editors, hooks
''' the meter events and requests the current settings. The get-acknowledgement fills the spin boxes
''' and re-enables the controls. OK sends the edited bounds and waits, and the set-acknowledgement
''' closes the form with DialogResult.OK. The handlers are removed in FormClosing, and the flags
''' below decide what a port going offline or coming back online does.
''' </summary>
Public Class AlarmForm

    ''' <summary>
    ''' Set by any bound change, including the values written in by the get-acknowledgement;
    ''' together with IsLoaded it stops PortOnline from requesting the settings again and
    ''' overwriting them.
    ''' </summary>
    Dim IsChanged As Boolean = False
    Dim IsLoaded As Boolean = False
    ''' <summary>
    ''' True while a get request is outstanding, cleared when its acknowledgement arrives.
    ''' </summary>
    Dim IsLoading As Boolean = False
    ''' <summary>
    ''' True once OK has sent the settings, so that a port failure after that closes the dialog
    ''' instead of leaving it open and disabled.
    ''' </summary>
    Dim IsSettings As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles OK_Button.Click

        'send alarm settings to meter

        Dim objAlarmSettings As Meter.METER_ALARM
        ' NumericUpDown.Value is Decimal, so each bound is converted to the Double fields of
        ' METER_ALARM.
        objAlarmSettings.RealValueOfLowerBoundOfTemperature = Convert.ToDouble(TemperatureLowerBoundNumericUpDown.Value)
        objAlarmSettings.RealValueOfUpperBoundOfTemperature = Convert.ToDouble(TemperatureUpperBoundNumericUpDown.Value)
        objAlarmSettings.RealValueOfLowerBoundOfHumidity = Convert.ToDouble(HumidityLowerBoundNumericUpDown.Value)
        objAlarmSettings.RealValueOfUpperBoundOfHumidity = Convert.ToDouble(HumidityUpperBoundNumericUpDown.Value)

        'disable all control of form
        Me.EnableControls(False, False, False, True)
        ' The controls stay disabled, apart from Cancel, until the set-acknowledgement or
        ' PortOffline arrives.
        Me.Cursor = Cursors.WaitCursor
        IsSettings = True

        ' The reply comes back through Meter_RecvAckOfSetAlarmSettings, so the form does not close
        ' here.
        g_Meter.SendCMD_SetAlarmSettings(objAlarmSettings)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles Cancel_Button.Click

        ' No settings are sent on this path.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' g_Meter is shared and outlives this form, so its handlers must be unhooked or it would keep
    ''' calling into a closed form.
    ''' </summary>
    Private Sub AlarmForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'remove event handler

        Meter_RemoveHandlers()

    End Sub

    Private Sub AlarmForm_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        'disable all control of form
        EnableControls(False, False, False, True)

        'add event handler
        Meter_AddHandlers()

        'sent get alarm settings CMD to meter
        IsLoading = True
        ' The handlers are added before sending, so the acknowledgement cannot arrive unobserved.
        g_Meter.SendCMD_GetAlarmSettings()
        Me.Cursor = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Every call in this class passes True for Cancel, so the user can always leave while waiting
    ''' on the meter.
    ''' </summary>
    Sub EnableControls(ByVal EnableTemperature As Boolean, ByVal EnableHumidity As Boolean, ByVal EnableOK As Boolean, ByVal EnableCancel As Boolean)

        TemperatureGroupBox.Enabled = EnableTemperature
        HumidityGroupBox.Enabled = EnableHumidity
        OK_Button.Enabled = EnableOK
        Cancel_Button.Enabled = EnableCancel

    End Sub

    Private Function CheckControl_OK() As Boolean

        ' OK is allowed only while the port is not Offline.
        If g_Meter.Port.Status = PortControl.PORT_STATUS.Offline Then
            Return False
        End If

        Return True
    End Function

    Private Sub Meter_AddHandlers()

        '### add event handler ### 
        'add RecvackOfGetAlarmSettings event handler
        AddHandler g_Meter.RecvAckOfGetAlarmSettings, AddressOf Me.Meter_RecvAckOfGetAlarmSettings
        AddHandler g_Meter.RecvAckOfSetAlarmSettings, AddressOf Me.Meter_RecvAckOfSetAlarmSettings

        AddHandler g_Meter.PortOffline, AddressOf Me.Meter_PortOffline
        AddHandler g_Meter.PortOnline, AddressOf Me.Meter_PortOnline

    End Sub

    Private Sub Meter_RemoveHandlers()

        '### remove event handler ### 
        'remove RecvackOfGetAlarmSettings event handler
        RemoveHandler g_Meter.RecvAckOfGetAlarmSettings, AddressOf Me.Meter_RecvAckOfGetAlarmSettings
        RemoveHandler g_Meter.RecvAckOfSetAlarmSettings, AddressOf Me.Meter_RecvAckOfSetAlarmSettings

        RemoveHandler g_Meter.PortOffline, AddressOf Me.Meter_PortOffline
        RemoveHandler g_Meter.PortOnline, AddressOf Me.Meter_PortOnline

    End Sub

    Private Sub Meter_RecvAckOfSetAlarmSettings(ByVal objMeter As Meter)

        ' Close raises FormClosing, which unhooks all four meter handlers.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Meter_RecvAckOfGetAlarmSettings(ByVal objMeter As Meter, _
        ByVal AlarmSettings As Meter.METER_ALARM)

        '（1） set IsLoaded = True
        'alarm settings  data received , tag that settings data is loaded
        IsLoaded = True
        IsLoading = False

        '（2） update alarm settings from firmware to control

        If AlarmSettings.IsNoLowerBoundOfTemperature = False AndAlso AlarmSettings.IsNoUpperBoundOfTemperature = False Then
            ' The bounds are written only when both are present; otherwise the spin boxes keep
            ' their current values. Setting lower first runs the ordering handlers: with boxes at
            ' 0 and 40 and meter bounds 45 and 60, lower becomes 45, upper is bumped to 40.1, and
            ' then it is set to 60.
            TemperatureLowerBoundNumericUpDown.Value = CDec(AlarmSettings.LowerBoundOfTemperature.RealValue)
            TemperatureUpperBoundNumericUpDown.Value = CDec(AlarmSettings.UpperBoundOfTemperature.RealValue)
        End If

        If AlarmSettings.IsNoLowerBoundOfHumidity = False AndAlso AlarmSettings.IsNoUpperBoundOfHumidity = False Then
            HumidityLowerBoundNumericUpDown.Value = CDec(AlarmSettings.LowerBoundOfHumidity.RealValue)
            HumidityUpperBoundNumericUpDown.Value = CDec(AlarmSettings.UpperBoundOfHumidity.RealValue)
        End If

        'enable all control of form
        EnableControls(g_Meter.IsOnline, g_Meter.IsOnline, CheckControl_OK, True)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Meter_PortOffline(ByVal objMeter As Meter)

        'disable all control of form
        Me.Cursor = Cursors.Default
        EnableControls(False, False, False, True)

        ' The message is shown before any close, so the user sees it either way.
        MsgBox("A error occur in communication with Meter.", vbCritical + vbOKOnly)

        ' If a set was pending, the dialog closes with OK even though no set-acknowledgement was
        ' received.
        If IsSettings = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Meter_PortOnline(ByVal objMeter As Meter)

        ' On reconnect, settings that were loaded or edited are kept, and only the controls are
        ' re-enabled. Otherwise the get request is sent again.
        If IsLoaded = True OrElse IsChanged = True Then

            EnableControls(True, True, CheckControl_OK, True)

        Else
            '（3） get alarm settings from firmware , 
            '     set IsLoading = True

            Me.Cursor = Cursors.WaitCursor
            IsLoading = True

            'sent get alarm settings CMD to meter
            g_Meter.SendCMD_GetAlarmSettings()
        End If
    End Sub

    Private Sub AlarmSettingsNumericUpDown_ValueChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles TemperatureLowerBoundNumericUpDown.ValueChanged, _
                TemperatureUpperBoundNumericUpDown.ValueChanged, _
                HumidityLowerBoundNumericUpDown.ValueChanged, _
                HumidityUpperBoundNumericUpDown.ValueChanged

        ' Shared handler for all four boxes, which keeps OK tied to the port state on every edit.
        IsChanged = True
        OK_Button.Enabled = CheckControl_OK()

    End Sub

    Private Sub TemperatureLowerBoundNumericUpDown_ValueChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles TemperatureLowerBoundNumericUpDown.ValueChanged

        Dim objNumericUpDown As NumericUpDown = CType(sender, NumericUpDown)
        ' This keeps upper above lower by pushing upper up one step. For example, upper 30.0 and
        ' lower raised to 30.0 gives upper 30.1. The upper handler then sees 30.1 > 30.0 and
        ' stops.
        If objNumericUpDown.Value >= TemperatureUpperBoundNumericUpDown.Value Then
            TemperatureUpperBoundNumericUpDown.Value += 0.1
        End If
    End Sub

    Private Sub TemperatureUpperBoundNumericUpDown_ValueChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles TemperatureUpperBoundNumericUpDown.ValueChanged

        Dim objNumericUpDown As NumericUpDown = CType(sender, NumericUpDown)
        ' Mirror rule: lowering upper to or below lower pushes lower down 0.1, e.g. lower 20.0 and
        ' upper set to 20.0 gives lower 19.9.
        If objNumericUpDown.Value <= TemperatureLowerBoundNumericUpDown.Value Then
            TemperatureLowerBoundNumericUpDown.Value -= 0.1
        End If
    End Sub

    Private Sub HumidityLowerBoundNumericUpDown_ValueChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles HumidityLowerBoundNumericUpDown.ValueChanged

        Dim objNumericUpDown As NumericUpDown = CType(sender, NumericUpDown)
        ' The same ordering rule for humidity: lower at or above upper bumps upper by 0.1.
        If objNumericUpDown.Value >= HumidityUpperBoundNumericUpDown.Value Then
            HumidityUpperBoundNumericUpDown.Value += 0.1
        End If
    End Sub

    Private Sub HumidityUpperBoundNumericUpDown_ValueChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles HumidityUpperBoundNumericUpDown.ValueChanged

        Dim objNumericUpDown As NumericUpDown = CType(sender, NumericUpDown)
        ' Upper at or below lower pushes humidity lower down by 0.1.
        If objNumericUpDown.Value <= HumidityLowerBoundNumericUpDown.Value Then
            HumidityLowerBoundNumericUpDown.Value -= 0.1
        End If
    End Sub
End Class
