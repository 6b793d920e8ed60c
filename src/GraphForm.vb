' Plots a scrolling strip chart of the temperature, humidity, wet-bulb and dew-point readings that
' arrive through g_Meter's RecvCmdOfReportTHMData event. Each series is drawn into its own bitmap,
' which is twice the width of the visible graph. A timer advances the x position by one step per
' sampling period. On each tick it either draws a line segment from the previous point or leaves a
' gap when no report arrived. When x runs past the right end, the right half of every series
' bitmap moves to the left half and all x positions drop by one graph width. CombineGraph then
' redraws the grid and copies the visible window of each checked series onto the picture box.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class GraphForm
    ''' <summary>
    ''' Used in two ways: to widen a settings range whose minimum equals its maximum, and as padding
    ''' added to each range width, so the vertical scale never divides by zero.
    ''' </summary>
    Private Const OVERLOAD_SCALE As Double = 0.1

    Private mThmData As Meter.THM_DATA
    ''' <summary>
    ''' Set by the meter event and cleared by the timer tick. If several reports arrive within one
    ''' tick, only the last one stored in mThmData is plotted.
    ''' </summary>
    Private ReceivedNewData As Boolean = False

    Private mMinTemperature As Double
    Private mMaxTemperature As Double
    Private mMinHumidity As Double
    Private mMaxHumidity As Double

    ''' <summary>
    ''' Each is the range span plus OVERLOAD_SCALE, and each is the divisor of its vertical scale.
    ''' </summary>
    Private mTemperatureWidth As Double
    Private mHumidityWidth As Double

    Private mGraphWidth As Integer
    Private mGraphHeight As Integer

    ''' <summary>
    ''' Pixels per timer tick: the graph width divided by the TimeWidth setting. For example, 600 /
    ''' 300 = 2.
    ''' </summary>
    Private mSpaceX As Double
    Private mScaleY_Temperature As Double
    Private mScaleY_Humidity As Double

    ''' <summary>
    ''' X of the previous point, in series-bitmap coordinates. The matching Y fields hold -1 when
    ''' there is no previous point, and that suppresses the connecting line.
    ''' </summary>
    Private mLastX As Double
    Private mLastY_Temperature As Double = -1
    Private mLastY_Humidity As Double = -1
    Private mLastY_WetBulbTemp As Double = -1
    Private mLastY_DewPointTemp As Double = -1

    Private mNewX As Double
    Private mNewY_Temperature As Double = -1
    Private mNewY_Humidity As Double = -1
    Private mNewY_WetBulbTemp As Double = -1
    Private mNewY_DewPointTemp As Double = -1

    ''' <summary>
    ''' Left edge of the visible window inside the series bitmaps. CombineGraph copies one graph
    ''' width of pixels starting here.
    ''' </summary>
    Private mStartX As Double

    ''' <summary>
    ''' One bitmap per series, twice the graph width, so a full window of history stays to the left
    ''' of the newest point after the right half is shifted down.
    ''' </summary>
    Private mDualTemperatureBitMap As Bitmap
    Private mDualHumidityBitMap As Bitmap
    Private mDualWetBulbTempBitMap As Bitmap
    Private mDualDewPointTempBitMap As Bitmap

    Private mCenterX As Integer
    Private mCenterY As Integer
    ''' <summary>
    ''' Pixel rows of the range minimum (near the bottom) and maximum (near the top). Each is one
    ''' margin in from the edge, and both get dashed red lines.
    ''' </summary>
    Private mMinY As Integer
    Private mMaxY As Integer

    Private mGraphBitmap As Bitmap


    Private Sub GraphForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Keeps both menus' check marks in step with whether this window is open.
        frmMain.ViewGraphToolStripMenuItem.Checked = False
        frmMain.ViewGraph2ToolStripMenuItem.Checked = False
    End Sub

    Private Sub GraphForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped and the handler detached first, so that a late tick or report
        ' cannot draw into the bitmaps disposed below.
        DrawGraphTimer.Stop()
        RemoveHandler g_Meter.RecvCmdOfReportTHMData, AddressOf g_Meter_RecvCmdOfReportTHMData

        If Me.mGraphBitmap IsNot Nothing Then
            Me.mGraphBitmap.Dispose()
            Me.mGraphBitmap = Nothing
        End If

        If Me.mDualTemperatureBitMap IsNot Nothing Then
            Me.mDualTemperatureBitMap.Dispose()
            Me.mDualTemperatureBitMap = Nothing
        End If

        If Me.mDualHumidityBitMap IsNot Nothing Then
            Me.mDualHumidityBitMap.Dispose()
            Me.mDualHumidityBitMap = Nothing
        End If

        If Me.mDualWetBulbTempBitMap IsNot Nothing Then
            Me.mDualWetBulbTempBitMap.Dispose()
            Me.mDualWetBulbTempBitMap = Nothing
        End If

        If Me.mDualDewPointTempBitMap IsNot Nothing Then
            Me.mDualDewPointTempBitMap.Dispose()
            Me.mDualDewPointTempBitMap = Nothing
        End If
    End Sub

    Private Sub GraphForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.mGraphWidth = Me.GraphPictureBox.ClientSize.Width
        Me.mGraphHeight = Me.GraphPictureBox.ClientSize.Height

        ' Half the border thickness around the client area. It lets the labels line up with rows
        ' inside the border.
        Dim DeltaX As Integer = CInt((Me.GraphPictureBox.Width - Me.GraphPictureBox.ClientSize.Width) / 2)
        Dim DeltaY As Integer = CInt((Me.GraphPictureBox.Height - Me.GraphPictureBox.ClientSize.Height) / 2)

        ' One twelfth of the height. For example, 240 px gives 20, so mMinY = 220 and mMaxY = 20.
        Dim Margin As Integer = CInt(Me.mGraphHeight / 12)
        Me.mMinY = Me.mGraphHeight - Margin
        Me.mMaxY = Margin

        Me.mCenterX = Me.mGraphWidth \ 2
        Me.mCenterY = Me.mGraphHeight \ 2

        Dim lblMaxHumidityY As Integer = Me.GraphPictureBox.Top + DeltaY + Me.mMaxY
        Dim lblMinHumidityY As Integer = Me.GraphPictureBox.Top + DeltaY + Me.mMinY
        Dim lblMiddleHumidityY As Integer = Me.GraphPictureBox.Top + DeltaY + Me.mCenterY

        Me.MinHumidityLabel.Location = New Point(Me.GraphPictureBox.Left - Me.MinHumidityLabel.Width, lblMinHumidityY - Me.MinHumidityLabel.Height \ 2)
        Me.MaxHumidityLabel.Location = New Point(Me.GraphPictureBox.Left - Me.MaxHumidityLabel.Width, lblMaxHumidityY - Me.MaxHumidityLabel.Height \ 2)
        Me.MiddleHumidityLabel.Location = New Point(Me.GraphPictureBox.Left - Me.MiddleHumidityLabel.Width, lblMiddleHumidityY - Me.MiddleHumidityLabel.Height \ 2)

        ' Temperature labels sit just left of the humidity labels, at the same heights.
        Me.MinTemperatureLabel.Location = New Point(Me.MinHumidityLabel.Left - Me.MinTemperatureLabel.Width, Me.MinHumidityLabel.Top)
        Me.MiddleTemperatureLabel.Location = New Point(Me.MiddleHumidityLabel.Left - Me.MiddleTemperatureLabel.Width, Me.MiddleHumidityLabel.Top)
        Me.MaxTemperatureLabel.Location = New Point(Me.MaxHumidityLabel.Left - Me.MaxTemperatureLabel.Width, Me.MaxHumidityLabel.Top)

        Me.MinTimeLabel.Location = New Point(Me.GraphPictureBox.Left, Me.GraphPictureBox.Bottom + 1)
        Me.MinDateLabel.Location = New Point(Me.GraphPictureBox.Left, Me.MinTimeLabel.Bottom + 1)

        Me.MiddleTimeLabel.Location = New Point(Me.GraphPictureBox.Left + DeltaX + Me.mCenterX - Me.MiddleTimeLabel.Width \ 2, Me.MinTimeLabel.Top)
        Me.MiddleDateLabel.Location = New Point(Me.GraphPictureBox.Left + DeltaX + Me.mCenterX - Me.MiddleDateLabel.Width \ 2, Me.MinDateLabel.Top)

        Me.MaxTimeLabel.Location = New Point(Me.GraphPictureBox.Right - Me.MaxTimeLabel.Width, Me.MinTimeLabel.Top)
        Me.MaxDateLabel.Location = New Point(Me.GraphPictureBox.Right - Me.MaxDateLabel.Width, Me.MinDateLabel.Top)

        Me.TemperatureColorPictureBox.BackColor = My.Settings.MeasuredGraph_TemperatureColor
        Me.HumidityColorPictureBox.BackColor = My.Settings.MeasuredGraph_HumidityColor
        Me.WetBulbTempColorPictureBox.BackColor = My.Settings.MeasuredGraph_WetBulbTempColor
        Me.DewPointTempColorPictureBox.BackColor = My.Settings.MeasuredGraph_DewPointTempColor

        Me.mMinTemperature = My.Settings.MeasuredGraph_MinTemperature
        Me.mMaxTemperature = My.Settings.MeasuredGraph_MaxTemperature
        Me.mMinHumidity = My.Settings.MeasuredGraph_MinHumidity
        Me.mMaxHumidity = My.Settings.MeasuredGraph_MaxHumidity

        Me.mGraphWidth = Me.GraphPictureBox.ClientSize.Width
        Me.mGraphHeight = Me.GraphPictureBox.ClientSize.Height

        ' Equal bounds would leave no usable range. For example, 25 and 25 become 24.9 and 25.1.
        If Me.mMinTemperature = Me.mMaxTemperature Then
            Me.mMaxTemperature += OVERLOAD_SCALE
            Me.mMinTemperature -= OVERLOAD_SCALE
        End If

        If Me.mMinHumidity = Me.mMaxHumidity Then
            Me.mMaxHumidity += OVERLOAD_SCALE
            Me.mMinHumidity -= OVERLOAD_SCALE
            ' Humidity is kept at zero or above, so bounds of 0 and 0 become 0 and 0.2 instead of
            ' -0.1 and 0.1.
            If Me.mMinHumidity < 0 Then
                Me.mMinHumidity = 0
                Me.mMaxHumidity = 0.2
            End If
        End If

        Me.mTemperatureWidth = Me.mMaxTemperature - Me.mMinTemperature + OVERLOAD_SCALE
        Me.mHumidityWidth = Me.mMaxHumidity - Me.mMinHumidity + OVERLOAD_SCALE

        Me.mSpaceX = Me.mGraphWidth / My.Settings.MeasuredGraph_TimeWidth
        ' The plot area is the height minus both margins. For example, 200 px over 0 to 40 degrees
        ' (width 40.1) gives about 4.99 px per degree.
        Me.mScaleY_Temperature = (Me.mGraphHeight - 2 * Margin) / Me.mTemperatureWidth
        Me.mScaleY_Humidity = (Me.mGraphHeight - 2 * Margin) / Me.mHumidityWidth

        Me.mStartX = 0
        ' Starting one step left of zero makes the first GetNewX return 0. The negative mLastX
        ' keeps the first sample from drawing a line.
        Me.mNewX = -Me.mSpaceX
        Me.mLastX = Me.mNewX

        ' The grid bitmap and series bitmaps must exist before the check boxes are set below. A
        ' change of Checked fires a handler that calls CombineGraph.
        Me.InitGraphBitmap()

        ' A new Bitmap starts fully transparent, so when these are overlaid only their drawn lines
        ' cover the grid.
        Me.mDualTemperatureBitMap = New Bitmap(Me.mGraphBitmap.Width * 2, Me.mGraphBitmap.Height)
        Me.mDualHumidityBitMap = New Bitmap(Me.mGraphBitmap.Width * 2, Me.mGraphBitmap.Height)
        Me.mDualWetBulbTempBitMap = New Bitmap(Me.mGraphBitmap.Width * 2, Me.mGraphBitmap.Height)
        Me.mDualDewPointTempBitMap = New Bitmap(Me.mGraphBitmap.Width * 2, Me.mGraphBitmap.Height)

        Me.TemperatureCheckBox.Checked = My.Settings.MeasuredGraph_ViewTemperature
        Me.HumidityCheckBox.Checked = My.Settings.MeasuredGraph_ViewHumidity
        Me.WetBulbTempCheckBox.Checked = My.Settings.MeasuredGraph_ViewWetBulbTemp
        Me.DewPointTempCheckBox.Checked = My.Settings.MeasuredGraph_ViewDewPointTemp

        Me.MakeThmDataGraphScaleLabel()

        ' Paired with the RemoveHandler in FormClosing.
        AddHandler g_Meter.RecvCmdOfReportTHMData, AddressOf g_Meter_RecvCmdOfReportTHMData

        ' Interval in milliseconds, taken from the sampling time. Each tick plots one step whether
        ' or not data arrived.
        Me.DrawGraphTimer.Interval = CInt(My.Settings.MeasuredGraph_SamplingTime.TotalSeconds * 1000)
        Me.DrawGraphTimer.Start()
    End Sub

    Private Sub GraphForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub TemperatureCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TemperatureCheckBox.CheckedChanged
        ' CombineGraph reads the setting rather than the check box, so the setting is updated
        ' before recombining.
        My.Settings.MeasuredGraph_ViewTemperature = CType(sender, CheckBox).Checked

        Me.CombineGraph()
    End Sub

    Private Sub HumidityCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HumidityCheckBox.CheckedChanged
        My.Settings.MeasuredGraph_ViewHumidity = CType(sender, CheckBox).Checked

        Me.CombineGraph()
    End Sub

    Private Sub WetBulbTempCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WetBulbTempCheckBox.CheckedChanged
        My.Settings.MeasuredGraph_ViewWetBulbTemp = CType(sender, CheckBox).Checked

        Me.CombineGraph()
    End Sub

    Private Sub DewPointTempCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DewPointTempCheckBox.CheckedChanged
        My.Settings.MeasuredGraph_ViewDewPointTemp = CType(sender, CheckBox).Checked

        Me.CombineGraph()
    End Sub

    Private Sub DrawGraphTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawGraphTimer.Tick
        ' Each tick consumes at most one report. With none, the x position still advances and a
        ' gap is left in every trace.
        If Me.ReceivedNewData Then
            Me.ReceivedNewData = False
            Me.DrawNewThmData(Me.mThmData)
        Else
            Me.DrawEmptyThmData()
        End If
    End Sub

    ''' <summary>
    ''' Only stores the report. Drawing waits for the next timer tick.
    ''' </summary>
    Public Sub g_Meter_RecvCmdOfReportTHMData(ByVal objMeter As Meter, ByVal objThmData As Meter.THM_DATA)
        Me.mThmData = objThmData
        Me.ReceivedNewData = True
    End Sub

    Private Sub MakeThmDataGraphScaleLabel()
        ' Each temperature label shows the bound and its ToFahrenheit conversion, with at most one
        ' decimal. The bounds used are the ones after any widening in Load.
        Me.MinTemperatureLabel.Text = String.Format("{0:0.#}/{1:0.#}", Me.mMinTemperature, Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit(Me.mMinTemperature))
        Me.MaxTemperatureLabel.Text = String.Format("{0:0.#}/{1:0.#}", Me.mMaxTemperature, Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit(Me.mMaxTemperature))
        ' The middle label shows the midpoint; for example, 10 and 30 give 20. It sits at the
        ' dashed centre row, which is roughly where that value maps.
        Me.MiddleTemperatureLabel.Text = String.Format("{0:0.#}/{1:0.#}", ((Me.mMaxTemperature - Me.mMinTemperature) / 2 + Me.mMinTemperature), Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit((Me.mMaxTemperature - Me.mMinTemperature) / 2 + Me.mMinTemperature))

        Me.MinHumidityLabel.Text = String.Format("{0:0.#}", Me.mMinHumidity)
        Me.MaxHumidityLabel.Text = String.Format("{0:0.#}", Me.mMaxHumidity)
        Me.MiddleHumidityLabel.Text = String.Format("{0:0.#}", ((Me.mMaxHumidity - Me.mMinHumidity) / 2 + Me.mMinHumidity))
    End Sub

    ''' <summary>
    ''' Allocates a fresh background bitmap on each call and assigns it to mGraphBitmap.
    ''' CombineGraph disposes the bitmap it replaces.
    ''' </summary>
    Private Sub InitGraphBitmap()
        Me.mGraphBitmap = New Bitmap(Me.mGraphWidth, Me.mGraphHeight)

        Dim objGraphics = Graphics.FromImage(Me.mGraphBitmap)

        Dim objPen = New Pen(Color.Gray)
        Dim intY As Integer

        intY = Me.mCenterY
        ' The dash style stays set, so the red range lines below are dashed as well.
        objPen.DashStyle = DashStyle.Dash
        objGraphics.DrawLine(objPen, 0, intY, Me.mGraphWidth - 1, intY)
        objGraphics.DrawLine(objPen, Me.mCenterX, 0, Me.mCenterX, Me.mGraphHeight - 1)

        objPen.Color = Color.Red
        intY = Me.mMinY
        objGraphics.DrawLine(objPen, 0, intY, Me.mGraphWidth - 1, intY)
        intY = Me.mMaxY
        objGraphics.DrawLine(objPen, 0, intY, Me.mGraphWidth - 1, intY)

        objGraphics.Dispose()
        objPen.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the right half of the old bitmap (x from the graph width onward) to x = 0 of a new
    ''' one, then disposes the old. ByRef lets the caller's field point at the new bitmap. For
    ''' example, with width 600, pixel column 1000 moves to 400.
    ''' </summary>
    Private Sub RemapDualGraphBitmap(ByRef objBitmap As Bitmap)
        Dim newBitMap = New Bitmap(objBitmap.Width, objBitmap.Width)
        Dim newGraphics = Graphics.FromImage(newBitMap)
        newGraphics.DrawImage(objBitmap, 0, 0, New Rectangle(Me.mGraphWidth, 0, Me.mGraphWidth, Me.mGraphHeight), GraphicsUnit.Pixel)
        newGraphics.Dispose()
        objBitmap.Dispose()

        objBitmap = newBitMap
    End Sub

    ''' <summary>
    ''' Advances mNewX by one step. When it reaches the series bitmap width, it shifts all four
    ''' bitmaps and all x positions left by one graph width. For example, with width 600 and step 2,
    ''' mNewX goes from 1198 to 1200, is shifted to 600, and mLastX goes from 1198 to 598.
    ''' </summary>
    Private Function GetNewX() As Double
        Me.mNewX += Me.mSpaceX
        ' Only the temperature bitmap's width is checked, because all four are created and
        ' remapped with the same width.
        If Me.mNewX >= Me.mDualTemperatureBitMap.Width Then
            Me.RemapDualGraphBitmap(Me.mDualTemperatureBitMap)
            Me.RemapDualGraphBitmap(Me.mDualHumidityBitMap)
            Me.RemapDualGraphBitmap(Me.mDualWetBulbTempBitMap)
            Me.RemapDualGraphBitmap(Me.mDualDewPointTempBitMap)

            Me.mLastX -= Me.mGraphWidth
            Me.mNewX -= Me.mGraphWidth
            Me.mStartX -= Me.mGraphWidth
        End If

        Return Me.mNewX
    End Function

    ''' <summary>
    ''' Maps each reading to a pixel row, draws a segment from the previous point in each series
    ''' bitmap, then moves the visible window and recombines.
    ''' </summary>
    Public Sub DrawNewThmData(ByRef objThmData As Meter.THM_DATA)
        Me.GetNewX()

        ' Overloaded or out-of-range readings are pinned to row 0 or the last row, beyond the red
        ' limit lines. In range, y = mMaxY + (max - value) × scale; for example, 20 + (40 - 20) ×
        ' 4.99 ≈ 119.8.
        If objThmData.Temperature.IsUpperOverload OrElse objThmData.Temperature.RealValue > Me.mMaxTemperature Then
            Me.mNewY_Temperature = 0
        ElseIf objThmData.Temperature.IsLowerOverload OrElse objThmData.Temperature.RealValue < Me.mMinTemperature Then
            Me.mNewY_Temperature = Me.mGraphHeight - 1
        Else
            Me.mNewY_Temperature = Me.mMaxY + ((Me.mMaxTemperature - objThmData.Temperature.RealValue) * Me.mScaleY_Temperature)
        End If

        ' Humidity has a single overload flag, which is treated as above range. Below range is
        ' detected from the value alone.
        If objThmData.Humidity.IsOverload OrElse objThmData.Humidity.RealValue > Me.mMaxHumidity Then
            Me.mNewY_Humidity = 0
        ElseIf objThmData.Humidity.RealValue < Me.mMinHumidity Then
            Me.mNewY_Humidity = Me.mGraphHeight - 1
        Else
            Me.mNewY_Humidity = Me.mMaxY + ((Me.mMaxHumidity - objThmData.Humidity.RealValue) * Me.mScaleY_Humidity)
        End If

        If objThmData.WetBulbTemp.IsUpperOverload OrElse objThmData.WetBulbTemp.RealValue > Me.mMaxTemperature Then
            Me.mNewY_WetBulbTemp = 0
        ElseIf objThmData.WetBulbTemp.IsLowerOverload OrElse objThmData.WetBulbTemp.RealValue < Me.mMinTemperature Then
            Me.mNewY_WetBulbTemp = Me.mGraphHeight - 1
        Else
            Me.mNewY_WetBulbTemp = Me.mMaxY + ((Me.mMaxTemperature - objThmData.WetBulbTemp.RealValue) * Me.mScaleY_Temperature)
        End If

        If objThmData.DewPointTemp.IsUpperOverload OrElse objThmData.DewPointTemp.RealValue > Me.mMaxTemperature Then
            Me.mNewY_DewPointTemp = 0
        ElseIf objThmData.DewPointTemp.IsLowerOverload OrElse objThmData.DewPointTemp.RealValue < Me.mMinTemperature Then
            Me.mNewY_DewPointTemp = Me.mGraphHeight - 1
        Else
            Me.mNewY_DewPointTemp = Me.mMaxY + ((Me.mMaxTemperature - objThmData.DewPointTemp.RealValue) * Me.mScaleY_Temperature)
        End If

        ' All four last-Y fields are always set together, so checking temperature's covers them.
        ' At the start and after a gap, the value -1 skips drawing.
        If Me.mLastX >= 0 AndAlso Me.mLastY_Temperature >= 0 Then
            Dim objGraphic As Graphics
            Dim objPen As Pen


            'Temperature
            objGraphic = Graphics.FromImage(Me.mDualTemperatureBitMap)
            objPen = New Pen(My.Settings.MeasuredGraph_TemperatureColor)
            objGraphic.DrawLine(objPen, CSng(Me.mLastX), CSng(Me.mLastY_Temperature), CSng(Me.mNewX), CSng(Me.mNewY_Temperature))
            objGraphic.Dispose()
            objPen.Dispose()

            'Humidity
            objGraphic = Graphics.FromImage(Me.mDualHumidityBitMap)
            objPen = New Pen(My.Settings.MeasuredGraph_HumidityColor)
            objGraphic.DrawLine(objPen, CSng(Me.mLastX), CSng(Me.mLastY_Humidity), CSng(Me.mNewX), CSng(Me.mNewY_Humidity))
            objGraphic.Dispose()
            objPen.Dispose()

            'Wet bulb temp
            objGraphic = Graphics.FromImage(Me.mDualWetBulbTempBitMap)
            objPen = New Pen(My.Settings.MeasuredGraph_WetBulbTempColor)
            objGraphic.DrawLine(objPen, CSng(Me.mLastX), CSng(Me.mLastY_WetBulbTemp), CSng(Me.mNewX), CSng(Me.mNewY_WetBulbTemp))
            objGraphic.Dispose()
            objPen.Dispose()

            'Dew point temp
            objGraphic = Graphics.FromImage(Me.mDualDewPointTempBitMap)
            objPen = New Pen(My.Settings.MeasuredGraph_DewPointTempColor)
            objGraphic.DrawLine(objPen, CSng(Me.mLastX), CSng(Me.mLastY_DewPointTemp), CSng(Me.mNewX), CSng(Me.mNewY_DewPointTemp))

            objGraphic.Dispose()
            objPen.Dispose()
        End If

        ' Once the trace has filled one graph width, the window is kept ending at the newest x.
        ' Until then mStartX stays where it is and the trace grows from the left. For example,
        ' with width 600 and step 2, at x = 602 the window starts at 2.
        If Me.mNewX - mStartX >= Me.mGraphWidth Then
            Me.mStartX = Me.mNewX - Me.mGraphWidth
        End If

        Me.mLastX = Me.mNewX

        Me.mLastY_Temperature = Me.mNewY_Temperature
        Me.mLastY_Humidity = Me.mNewY_Humidity
        Me.mLastY_WetBulbTemp = Me.mNewY_WetBulbTemp
        Me.mLastY_DewPointTemp = Me.mNewY_DewPointTemp

        ' combine
        Me.CombineGraph()
    End Sub

    ''' <summary>
    ''' Records a missing sample. X still advances, so time stays evenly spaced, and the -1 last-Y
    ''' values stop the next sample from joining across the gap.
    ''' </summary>
    Private Sub DrawEmptyThmData()
        Me.GetNewX()

        If Me.mNewX - Me.mStartX >= Me.mGraphWidth Then
            Me.mStartX = Me.mNewX - Me.mGraphWidth
        End If

        Me.mLastX = Me.mNewX

        Me.mLastY_Temperature = -1
        Me.mLastY_Humidity = -1
        Me.mLastY_WetBulbTemp = -1
        Me.mLastY_DewPointTemp = -1

        ' combine
        Me.CombineGraph()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid, then overlays the visible window of each enabled series in the order
    ''' temperature, humidity, wet bulb, dew point. Later series cover earlier ones where they
    ''' overlap.
    ''' </summary>
    Private Sub CombineGraph()
        Dim OldBitmap As Bitmap = Me.mGraphBitmap
        Me.InitGraphBitmap()

        Dim objGraphic = Graphics.FromImage(Me.mGraphBitmap)

        If My.Settings.MeasuredGraph_ViewTemperature Then
            ' The source rectangle starts at mStartX rounded to a whole pixel and is copied one to
            ' one onto the full graph.
            objGraphic.DrawImage(Me.mDualTemperatureBitMap, New Rectangle(0, 0, Me.mGraphWidth, Me.mGraphHeight), New Rectangle(CInt(Me.mStartX), 0, Me.mGraphWidth, Me.mGraphHeight), GraphicsUnit.Pixel)
        End If

        If My.Settings.MeasuredGraph_ViewHumidity Then
            objGraphic.DrawImage(Me.mDualHumidityBitMap, New Rectangle(0, 0, Me.mGraphWidth, Me.mGraphHeight), New Rectangle(CInt(Me.mStartX), 0, Me.mGraphWidth, Me.mGraphHeight), GraphicsUnit.Pixel)
        End If

        If My.Settings.MeasuredGraph_ViewWetBulbTemp Then
            objGraphic.DrawImage(Me.mDualWetBulbTempBitMap, New Rectangle(0, 0, Me.mGraphWidth, Me.mGraphHeight), New Rectangle(CInt(Me.mStartX), 0, Me.mGraphWidth, Me.mGraphHeight), GraphicsUnit.Pixel)
        End If

        If My.Settings.MeasuredGraph_ViewDewPointTemp Then
            objGraphic.DrawImage(Me.mDualDewPointTempBitMap, New Rectangle(0, 0, Me.mGraphWidth, Me.mGraphHeight), New Rectangle(CInt(Me.mStartX), 0, Me.mGraphWidth, Me.mGraphHeight), GraphicsUnit.Pixel)
        End If

        objGraphic.Dispose()
        Me.GraphPictureBox.Image = Me.mGraphBitmap
        ' The bitmap shown before is let go once the new one is in its place.
        If OldBitmap IsNot Nothing Then OldBitmap.Dispose()
    End Sub

    ''' <summary>
    ''' Recolours the whole bitmap, both halves, in place through a one-entry colour map. Only pixels
    ''' exactly equal to OldColor are changed.
    ''' </summary>
    Private Sub ChangeGraphColor(ByRef objBitmap As Bitmap, ByVal OldColor As Color, ByVal NewColor As Color)
        Dim objGraphic = Graphics.FromImage(objBitmap)
        Dim att = New ImageAttributes()
        Dim map = New ColorMap()
        map.OldColor = OldColor
        map.NewColor = NewColor
        att.SetRemapTable(New ColorMap() {map})
        objGraphic.DrawImage(objBitmap, New Rectangle(0, 0, objBitmap.Width, objBitmap.Height), 0, 0, objBitmap.Width, objBitmap.Height, GraphicsUnit.Pixel, att)

        att.Dispose()
        objGraphic.Dispose()
    End Sub

    Private Sub TemperatureColorPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TemperatureColorPictureBox.Click
        Dim objDialog = New ColorDialog()
        objDialog.Color = My.Settings.MeasuredGraph_TemperatureColor
        objDialog.ShowDialog(Me)
        ' If the dialog is cancelled or the same colour is picked, Color equals the current
        ' setting and nothing is changed or redrawn.
        If objDialog.Color <> My.Settings.MeasuredGraph_TemperatureColor Then
            ' The remap needs the old colour, so it runs before the setting is overwritten.
            Me.ChangeGraphColor(Me.mDualTemperatureBitMap, My.Settings.MeasuredGraph_TemperatureColor, objDialog.Color)
            My.Settings.MeasuredGraph_TemperatureColor = objDialog.Color
            Me.TemperatureColorPictureBox.BackColor = objDialog.Color
            Me.CombineGraph()
        End If
        objDialog.Dispose()
    End Sub

    Private Sub HumidityColorPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HumidityColorPictureBox.Click
        Dim objDialog = New ColorDialog()
        objDialog.Color = My.Settings.MeasuredGraph_HumidityColor
        objDialog.ShowDialog(Me)
        If objDialog.Color <> My.Settings.MeasuredGraph_HumidityColor Then
            ' Same order as the temperature handler: remap with the old colour, then store the new
            ' one, update the swatch and recombine.
            Me.ChangeGraphColor(Me.mDualHumidityBitMap, My.Settings.MeasuredGraph_HumidityColor, objDialog.Color)
            My.Settings.MeasuredGraph_HumidityColor = objDialog.Color
            Me.HumidityColorPictureBox.BackColor = objDialog.Color
            Me.CombineGraph()
        End If
        objDialog.Dispose()
    End Sub

    Private Sub WetBulbTempColorPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WetBulbTempColorPictureBox.Click
        Dim objDialog = New ColorDialog()
        objDialog.Color = My.Settings.MeasuredGraph_WetBulbTempColor
        objDialog.ShowDialog(Me)
        If objDialog.Color <> My.Settings.MeasuredGraph_WetBulbTempColor Then
            Me.ChangeGraphColor(Me.mDualWetBulbTempBitMap, My.Settings.MeasuredGraph_WetBulbTempColor, objDialog.Color)
            My.Settings.MeasuredGraph_WetBulbTempColor = objDialog.Color
            Me.WetBulbTempColorPictureBox.BackColor = objDialog.Color
            Me.CombineGraph()
        End If
        objDialog.Dispose()
    End Sub

    Private Sub DewPointTempColorPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DewPointTempColorPictureBox.Click
        Dim objDialog = New ColorDialog()
        objDialog.Color = My.Settings.MeasuredGraph_DewPointTempColor
        objDialog.ShowDialog(Me)
        If objDialog.Color <> My.Settings.MeasuredGraph_DewPointTempColor Then
            ' Only this series bitmap is recoloured. The other series and the grid keep their
            ' colours.
            Me.ChangeGraphColor(Me.mDualDewPointTempBitMap, My.Settings.MeasuredGraph_DewPointTempColor, objDialog.Color)
            My.Settings.MeasuredGraph_DewPointTempColor = objDialog.Color
            Me.DewPointTempColorPictureBox.BackColor = objDialog.Color
            Me.CombineGraph()
        End If
        objDialog.Dispose()
    End Sub
End Class
