''' <summary>
''' Lets the user edit the log graph's display options (temperature unit, series colors, which
''' series are shown, and auto or manual scale ranges) and pushes them into My.Settings and the
''' frmThmData window. Load copies the stored settings into the controls, and each edit handler
''' enables Apply and OK to mark a pending change. Apply writes back whatever differs, then tells
''' frmThmData to relabel, redraw now, or flag a later redraw. Until Apply runs, the picture boxes'
''' BackColor and the controls' values are the only record of the user's choices. The unit radio
''' buttons switch the temperature boxes' limits and convert their values whenever the unit changes.
''' </summary>
Public Class GraphOptionsForm

    ''' <summary>
    ''' Celsius limits for the two temperature boxes. The minimum box tops out 0.2 below the maximum
    ''' box's top, and the maximum box bottoms out 0.2 above the minimum box's bottom, so the two
    ''' ranges are offset by 0.2 at each end.
    ''' </summary>
    Private Const UpperBoundOfMinTemperature_C As Double = 59.8
    Private Const LowerBoundOfMinTemperature_C As Double = -20.0
    Private Const DefaultOfMinTemperature_C As Double = -20.0

    Private Const UpperBoundOfMaxTemperature_C As Double = 60.0
    Private Const LowerBoundOfMaxTemperature_C As Double = -19.8
    Private Const DefaultOfMaxTemperature_C As Double = 60.0

    ''' <summary>
    ''' Fahrenheit counterparts. -20 and 60 °C are -4 and 140 °F, and here the offset at each end is
    ''' 0.4.
    ''' </summary>
    Private Const UpperBoundOfMinTemperature_F As Double = 139.6
    Private Const LowerBoundOfMinTemperature_F As Double = -4.0
    Private Const DefaultOfMinTemperature_F As Double = -4.0

    Private Const UpperBoundOfMaxTemperature_F As Double = 140.0
    Private Const LowerBoundOfMaxTemperature_F As Double = -3.6
    Private Const DefaultOfMaxTemperature_F As Double = 140.0

    ''' <summary>
    ''' Load indexes these arrays by the stored unit's numeric value; element 0 holds the Celsius
    ''' figure and element 1 the Fahrenheit figure.
    ''' </summary>
    Private Shared UpperBoundOfMinTemperature() As Double = {UpperBoundOfMinTemperature_C, UpperBoundOfMinTemperature_F}
    Private Shared LowerBoundOfMinTemperature() As Double = {LowerBoundOfMinTemperature_C, LowerBoundOfMinTemperature_F}
    Private Shared DefaultOfMinTemperature() As Double = {DefaultOfMinTemperature_C, DefaultOfMinTemperature_F}

    Private Shared UpperBoundOfMaxTemperature() As Double = {UpperBoundOfMaxTemperature_C, UpperBoundOfMaxTemperature_F}
    Private Shared LowerBoundOfMaxTemperature() As Double = {LowerBoundOfMaxTemperature_C, LowerBoundOfMaxTemperature_F}
    Private Shared DefaultOfMaxTemperature() As Double = {DefaultOfMaxTemperature_C, DefaultOfMaxTemperature_F}

    ''' <summary>
    ''' Humidity limits, offset by 0.2 at each end like the temperature pairs.
    ''' </summary>
    Private Const UpperBoundOfMinHumidity As Double = 99.8
    Private Const LowerBoundOfMinHumidity As Double = 0.0
    Private Const DefaultOfMinHumidity As Double = 0.0

    Private Const UpperBoundOfMaxHumidity As Double = 100.0
    Private Const LowerBoundOfMaxHumidity As Double = 0.2
    Private Const DefaultOfMaxHumidity As Double = 100.0

    ''' <summary>
    ''' Re-enables the main window's Options button that Load disabled, whichever way the form
    ''' closes: OK, Cancel or the title bar.
    ''' </summary>
    Private Sub frmGraphOptions_FormClosed(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.FormClosedEventArgs) _
            Handles Me.FormClosed

        frmThmData.OptionsToolStripButton.Enabled = True

    End Sub

    Private Sub GraphOptionsForm_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.Load

        ' Stays disabled while this form is open, so the Options button cannot be used again until
        ' FormClosed restores it.
        frmThmData.OptionsToolStripButton.Enabled = False

        ' Checking a radio button here fires its CheckedChanged handler, which rescales the
        ' temperature boxes and enables Apply and OK. The range and value set below then override
        ' that, and the buttons are disabled again at the end of Load.
        If My.Settings.LogGraph_TemperatureUnit = Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Celsius Then
            CelsiusRadioButton.Checked = True
        Else
            FahrenheitRadioButton.Checked = True
        End If

        ' Swatches start from the stored colors; Apply later compares them against the same
        ' settings to detect changes.
        TemperatureColorPictureBox.BackColor = My.Settings.LogGraph_TemperatureColor
        HumidityColorPictureBox.BackColor = My.Settings.LogGraph_HumidityColor
        WetBulbTempColorPictureBox.BackColor = My.Settings.LogGraph_WetBulbTempColor
        DewPointTempColorPictureBox.BackColor = My.Settings.LogGraph_DewPointTempColor

        TemperatureCheckBox.Checked = My.Settings.LogGraph_ViewTemperature
        HumidityCheckBox.Checked = My.Settings.LogGraph_ViewHumidity
        WetBulbTempCheckBox.Checked = My.Settings.LogGraph_ViewWetBulbTemp
        DewPointTempCheckBox.Checked = My.Settings.LogGraph_ViewDewPointTemp

        AutoScaleTemperatureCheckBox.Checked = My.Settings.LogGraph_AutoScaleTemperature

        With Me.MinTemperatureNumericUpDown
            ' Bounds are set before Value, because NumericUpDown throws if Value lies outside
            ' Minimum..Maximum. The stored Double is converted to Decimal on assignment.
            .Minimum = LowerBoundOfMinTemperature(My.Settings.LogGraph_TemperatureUnit)
            .Maximum = UpperBoundOfMinTemperature(My.Settings.LogGraph_TemperatureUnit)
            .Value = My.Settings.LogGraph_MinTemperature
        End With

        With Me.MaxTemperatureNumericUpDown
            .Minimum = LowerBoundOfMaxTemperature(My.Settings.LogGraph_TemperatureUnit)
            .Maximum = UpperBoundOfMaxTemperature(My.Settings.LogGraph_TemperatureUnit)
            .Value = My.Settings.LogGraph_MaxTemperature
        End With

        MinTemperatureUnitLabel.Text = RemoteControl.strTemperatureUNIT(My.Settings.LogGraph_TemperatureUnit)
        MaxTemperatureUnitLabel.Text = RemoteControl.strTemperatureUNIT(My.Settings.LogGraph_TemperatureUnit)

        AutoScaleHumidityCheckBox.Checked = My.Settings.LogGraph_AutoScaleHumidity

        ' Only the values are loaded here; no range is set for the humidity boxes, unlike the
        ' temperature boxes.
        MinHumidityNumericUpDown.Value = My.Settings.LogGraph_MinHumidity
        MaxHumidityNumericUpDown.Value = My.Settings.LogGraph_MaxHumidity

        ' Every assignment above can raise a change handler that enables these buttons, so they
        ' are reset last to show nothing is pending yet.
        cmdApply.Enabled = False
        cmdOK.Enabled = False

    End Sub

    Private Sub AutoScaleTemperatureCheckBox_CheckedChanged( _
    ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles AutoScaleTemperatureCheckBox.CheckedChanged

        ' The manual range boxes are usable only while auto-scale is off.
        ManuScaleTemperatureGroupBox.Enabled = Not AutoScaleTemperatureCheckBox.Checked

        cmdApply.Enabled = True
        cmdOK.Enabled = True

    End Sub

    Private Sub AutoScaleHumidityCheckBox_CheckedChanged( _
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles AutoScaleHumidityCheckBox.CheckedChanged

        ManuScaleHumidityGroupBox.Enabled = Not AutoScaleHumidityCheckBox.Checked

        cmdApply.Enabled = True
        cmdOK.Enabled = True

    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdApply.Click

        Apply()

    End Sub

    ''' <summary>
    ''' Public so it can also run from outside this form. It compares each control with its setting,
    ''' writes only what differs, and collects in boolRedraw whether the graph needs redrawing. The
    ''' form is disabled under a wait cursor while frmThmData is updated.
    ''' </summary>
    Public Sub Apply()

        Dim boolRedraw As Boolean

        Dim dblMaxValue As Double
        Dim dblMinValue As Double

        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        ' Temperature unit

        Dim newTemperatureUnit As Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT

        If CelsiusRadioButton.Checked Then
            newTemperatureUnit = Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Celsius
        Else
            newTemperatureUnit = Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Fahrenheit
        End If

        ' A unit change renames the list's columns but does not set boolRedraw itself.
        If My.Settings.LogGraph_TemperatureUnit <> newTemperatureUnit Then

            My.Settings.LogGraph_TemperatureUnit = newTemperatureUnit

            frmThmData.MakeThmDataListColumnsName()

        End If

        ' Temperature color

        If My.Settings.LogGraph_TemperatureColor <> TemperatureColorPictureBox.BackColor Then

            ' The matching swatch on frmThmData is updated too, so both windows show the same
            ' color.
            My.Settings.LogGraph_TemperatureColor = TemperatureColorPictureBox.BackColor
            frmThmData.TemperatureColorPictureBox.BackColor = My.Settings.LogGraph_TemperatureColor
            boolRedraw = True

        End If

        ' Humidity color

        If My.Settings.LogGraph_HumidityColor <> HumidityColorPictureBox.BackColor Then

            My.Settings.LogGraph_HumidityColor = HumidityColorPictureBox.BackColor
            frmThmData.HumidityColorPictureBox.BackColor = My.Settings.LogGraph_HumidityColor
            boolRedraw = True

        End If

        ' Wet-bulb temperature color

        If My.Settings.LogGraph_WetBulbTempColor <> WetBulbTempColorPictureBox.BackColor Then

            My.Settings.LogGraph_WetBulbTempColor = WetBulbTempColorPictureBox.BackColor
            frmThmData.WetBulbTempColorPictureBox.BackColor = My.Settings.LogGraph_WetBulbTempColor
            boolRedraw = True

        End If

        ' Dew point temperature color

        If My.Settings.LogGraph_DewPointTempColor <> DewPointTempColorPictureBox.BackColor Then

            My.Settings.LogGraph_DewPointTempColor = DewPointTempColorPictureBox.BackColor
            frmThmData.DewPointTempColorPictureBox.BackColor = My.Settings.LogGraph_DewPointTempColor
            boolRedraw = True

        End If

        ' View temperature graph

        If My.Settings.LogGraph_ViewTemperature <> TemperatureCheckBox.Checked Then

            My.Settings.LogGraph_ViewTemperature = TemperatureCheckBox.Checked
            boolRedraw = True

        End If

        ' View humidity graph

        If My.Settings.LogGraph_ViewHumidity <> HumidityCheckBox.Checked Then

            My.Settings.LogGraph_ViewHumidity = HumidityCheckBox.Checked
            boolRedraw = True

        End If

        ' View wet-bulb temperature graph

        If My.Settings.LogGraph_ViewWetBulbTemp <> WetBulbTempCheckBox.Checked Then

            My.Settings.LogGraph_ViewWetBulbTemp = WetBulbTempCheckBox.Checked
            boolRedraw = True

        End If

        ' View dew point temperature graph

        If My.Settings.LogGraph_ViewDewPointTemp <> DewPointTempCheckBox.Checked Then

            My.Settings.LogGraph_ViewDewPointTemp = DewPointTempCheckBox.Checked
            boolRedraw = True

        End If

        ' Stored before the range check below, which reads this updated value.
        If My.Settings.LogGraph_AutoScaleTemperature <> AutoScaleTemperatureCheckBox.Checked Then

            My.Settings.LogGraph_AutoScaleTemperature = AutoScaleTemperatureCheckBox.Checked
            boolRedraw = True

        End If

        ' Orders the two boxes so min never exceeds max; for example, min 30 and max 10 are stored
        ' as min 10 and max 30.
        If MinTemperatureNumericUpDown.Value > MaxTemperatureNumericUpDown.Value Then

            dblMaxValue = MinTemperatureNumericUpDown.Value
            dblMinValue = MaxTemperatureNumericUpDown.Value

        Else

            dblMaxValue = MaxTemperatureNumericUpDown.Value
            dblMinValue = MinTemperatureNumericUpDown.Value

        End If

        ' A changed range forces a redraw only when manual scale is in effect.
        If Not My.Settings.LogGraph_AutoScaleTemperature Then

            ' Manual-scale
            If My.Settings.LogGraph_MinTemperature <> dblMinValue OrElse _
                My.Settings.LogGraph_MaxTemperature <> dblMaxValue Then

                boolRedraw = True

            End If

        End If

        ' Temperature limits are saved even under auto-scale, so Load shows them the next time the
        ' form opens.
        My.Settings.LogGraph_MinTemperature = dblMinValue
        My.Settings.LogGraph_MaxTemperature = dblMaxValue

        If My.Settings.LogGraph_AutoScaleHumidity <> AutoScaleHumidityCheckBox.Checked Then

            My.Settings.LogGraph_AutoScaleHumidity = AutoScaleHumidityCheckBox.Checked
            boolRedraw = True

        End If

        If MinHumidityNumericUpDown.Value > MaxHumidityNumericUpDown.Value Then

            dblMaxValue = MinHumidityNumericUpDown.Value
            dblMinValue = MaxHumidityNumericUpDown.Value

        Else

            dblMaxValue = MaxHumidityNumericUpDown.Value
            dblMinValue = MinHumidityNumericUpDown.Value

        End If

        ' Unlike temperature, humidity limits are written only when manual scale is on and they
        ' changed; under auto-scale the earlier stored limits stay.
        If Not My.Settings.LogGraph_AutoScaleHumidity Then

            ' Manual-scale
            If My.Settings.LogGraph_MinHumidity <> dblMinValue OrElse _
                    My.Settings.LogGraph_MaxHumidity <> dblMaxValue Then

                My.Settings.LogGraph_MinHumidity = dblMinValue
                My.Settings.LogGraph_MaxHumidity = dblMaxValue
                boolRedraw = True

            End If

        End If

        ' The scale label is rebuilt on every Apply, whether or not anything changed.
        frmThmData.MakeThmDataGraphScaleLabel(False)

        ' With no series visible the graph button is disabled. If the graph is on screen and
        ' something changed, CombineGraph runs in place of the normal draw.
        If Not My.Settings.LogGraph_ViewTemperature AndAlso _
            Not My.Settings.LogGraph_ViewHumidity AndAlso _
                Not My.Settings.LogGraph_ViewWetBulbTemp AndAlso _
                    Not My.Settings.LogGraph_ViewDewPointTemp Then

            frmThmData.GraphToolStripButton.Enabled = False

            If boolRedraw AndAlso frmThmData.IsViewingThmDataGraphNow() Then

                frmThmData.CombineGraph()

            End If

        Else

            ' The graph button comes back only while the list is showing and at least two graph
            ' entries exist.
            If frmThmData.IsViewingThmDataListNow() AndAlso _
                frmThmData.ThmData_Graph IsNot Nothing AndAlso _
                    frmThmData.ThmData_Graph.Length >= 2 Then

                frmThmData.GraphToolStripButton.Enabled = True

            End If

            ' Redraws immediately when the graph is visible; otherwise RedrawGraph marks it for
            ' frmThmData to act on later.
            If boolRedraw Then

                If frmThmData.IsViewingThmDataGraphNow() Then

                    frmThmData.DrawPerformanceGraph()

                Else

                    ' Let's redraw graph, or later do it
                    frmThmData.RedrawGraph = True

                End If

            End If

        End If

        ' Restores the form and clears the pending state once all the steps above have run.
        Me.Cursor = Cursors.Default
        Me.Enabled = True

        cmdApply.Enabled = False
        cmdOK.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns True and sets objColor only when the user confirms with OK. On cancel, objColor
    ''' keeps its incoming value and False is returned. Custom colors are disabled, so only the
    ''' basic palette is offered, and Using disposes the dialog on both paths.
    ''' </summary>
    Private Function GetColor(ByRef objColor As System.Drawing.Color) As Boolean

        ' Reusable subroutine to set a Color variable by user interaction
        ' Includes the Common Dialog control instance cdlgColorDialog

        Using cdlgColorDialog As New System.Windows.Forms.ColorDialog

            cdlgColorDialog.AllowFullOpen = False
            cdlgColorDialog.FullOpen = False

            If cdlgColorDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                objColor = cdlgColorDialog.Color

                Return True

            End If

        End Using

        Return False

    End Function

    ''' <summary>
    ''' One handler serves all four swatches. The chosen color is kept in the clicked PictureBox's
    ''' BackColor until Apply copies it to the settings.
    ''' </summary>
    Private Sub GraphColorPictureBox_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles HumidityColorPictureBox.Click, _
        DewPointTempColorPictureBox.Click, _
                WetBulbTempColorPictureBox.Click, TemperatureColorPictureBox.Click

        Dim objColor As System.Drawing.Color

        If GetColor(objColor) Then

            DirectCast(sender, PictureBox).BackColor = objColor

            cmdApply.Enabled = True
            cmdOK.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Visibility toggles are stored only by Apply; here they just mark a pending change.
    ''' </summary>
    Private Sub GraphView_CheckedChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles HumidityCheckBox.CheckedChanged, _
                TemperatureCheckBox.CheckedChanged, WetBulbTempCheckBox.CheckedChanged, _
                    DewPointTempCheckBox.CheckedChanged

        cmdApply.Enabled = True
        cmdOK.Enabled = True

    End Sub

    ''' <summary>
    ''' Fires for both the newly checked and the unchecked button, so Apply and OK are enabled
    ''' either way. The conversion below runs only for the button that became checked.
    ''' </summary>
    Private Sub CelsiusRadioButton_CheckedChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles CelsiusRadioButton.CheckedChanged

        cmdApply.Enabled = True
        cmdOK.Enabled = True

        If Not CelsiusRadioButton.Checked Then Exit Sub

        MinTemperatureUnitLabel.Text = RemoteControl.strTemperatureUnit_Celsius
        MaxTemperatureUnitLabel.Text = RemoteControl.strTemperatureUnit_Celsius

        ' Update minimum and maximum values of numeric up down control

        Dim decValue As Decimal

        With MinTemperatureNumericUpDown

            ' Read before the bounds change: setting Maximum to 59.8 would clamp a Fahrenheit
            ' value such as 100 to 59.8 before conversion, losing the real value. The converted
            ' result must fall inside the new range, or assigning Value throws.
            decValue = .Value

            .Minimum = LowerBoundOfMinTemperature_C
            .Maximum = UpperBoundOfMinTemperature_C

            .Value = Meter.THM_DATA.TEMPERATURE_DATA.ToCelsius(decValue)

        End With

        With Me.MaxTemperatureNumericUpDown

            decValue = .Value

            .Minimum = LowerBoundOfMaxTemperature_C
            .Maximum = UpperBoundOfMaxTemperature_C

            .Value = Meter.THM_DATA.TEMPERATURE_DATA.ToCelsius(decValue)

        End With

    End Sub

    Private Sub FahrenheitRadioButton_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles FahrenheitRadioButton.CheckedChanged

        cmdApply.Enabled = True
        cmdOK.Enabled = True

        If Not FahrenheitRadioButton.Checked Then Exit Sub

        MinTemperatureUnitLabel.Text = RemoteControl.strTemperatureUnit_Fahrenheit
        Me.MaxTemperatureUnitLabel.Text = RemoteControl.strTemperatureUnit_Fahrenheit

        ' Update minimum and maximum values of numeric up down control

        Dim decValue As Decimal

        With Me.MinTemperatureNumericUpDown

            ' Read first for the same reason: setting Minimum to -4 would clamp a Celsius value
            ' such as -10 to -4 before it is converted.
            decValue = .Value

            .Minimum = LowerBoundOfMinTemperature_F
            .Maximum = UpperBoundOfMinTemperature_F

            .Value = Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit(decValue)

        End With

        With Me.MaxTemperatureNumericUpDown

            decValue = .Value

            .Minimum = LowerBoundOfMaxTemperature_F
            .Maximum = UpperBoundOfMaxTemperature_F

            .Value = Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit(decValue)

        End With

    End Sub

    ''' <summary>
    ''' Applies, then closes; FormClosed re-enables the Options button.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdOK.Click

        Apply()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without Apply, so pending colors, checks and ranges are dropped and the settings stay
    ''' as they were.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Every value change, including those the unit handlers make while converting, marks a pending
    ''' change.
    ''' </summary>
    Private Sub NumericUpDown_ValueChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MinTemperatureNumericUpDown.ValueChanged, _
            MaxTemperatureNumericUpDown.ValueChanged, MinHumidityNumericUpDown.ValueChanged, _
                MaxHumidityNumericUpDown.ValueChanged

        cmdApply.Enabled = True
        cmdOK.Enabled = True

    End Sub

End Class
