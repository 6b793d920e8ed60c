''' <summary>
''' Shows a set of temperature and humidity records either as a sortable list or as a line graph of
''' temperature, humidity, wet bulb and dew point temperature against time. ThmData_List holds all
''' records, and ViewThmDataGraph copies either all of them or the chosen list rows into
''' ThmData_Graph. DrawPerformanceGraph then sorts that array, works out the vertical scales and
''' fills one point array per series. Each DrawGraph_ method turns its point array into its own
''' transparent bitmap, and CombineGraph layers the enabled ones over the axis lines into the
''' picture box image. The layout fields set in the Load handler (GraphWidth, GraphHeight, MinY,
''' MaxY, CenterX, CenterY) must exist before any drawing, and the RedrawGraph flag, set by
''' selection changes, decides whether the graph is rebuilt or simply shown again.
''' </summary>
Public Class ThmDataForm

#Region "Member Constants/Variables"

    ''' <summary>
    ''' Used as the padding given to a flat series, added to each range before scaling, and taken
    ''' off MaxHumidity when its lower bound is clamped to zero.
    ''' </summary>
    Const OVERLOAD_SCALE As Double = 0.1
    ''' <summary>
    ''' In auto scale, half of this fraction of the data span is added above and below, so a span of
    ''' 10 gets 0.5 on each side.
    ''' </summary>
    Const AUTO_SPACE_SCALE As Double = 0.1

    '-------------------------------------------------------------------------
    ' Temperature(°C), Humidity(%RH), WetBulbTemperature(°C), DewPointTemperature(°C)
    '-------------------------------------------------------------------------
    Public RedrawGraph As Boolean = True
    ''' <summary>
    ''' Scale bounds for the graph and its labels. Temperature is held in Celsius: Fahrenheit
    ''' settings are converted before use, and the labels print the Fahrenheit value derived from
    ''' these.
    ''' </summary>
    Public MinTemperature, MaxTemperature, MinHumidity, MaxHumidity As Double
    ''' <summary>
    ''' One bitmap per series plus FullBitmap, the composite handed to the picture box; each is
    ''' disposed and replaced by the method that rebuilds it.
    ''' </summary>
    Dim TemperatureBitMap, HumidityBitMap, WetBulbTempBitMap, DewPointTempBitMap, FullBitmap As Bitmap

    ''' <summary>
    ''' All loaded records in their original order; the list's Item column gives the 1-based place
    ''' in this list, and Save writes this list whole.
    ''' </summary>
    Public ThmData_List As List(Of Meter.THM_DATA)
    ''' <summary>
    ''' The records actually graphed, a copy or subset of ThmData_List, sorted in place by
    ''' DrawPerformanceGraph.
    ''' </summary>
    Public ThmData_Graph() As Meter.THM_DATA

    ''' <summary>
    ''' Parallel to ThmData_Graph: element i of each array is the pixel position of record i for
    ''' that series, and all four share the same X.
    ''' </summary>
    Dim TemperaturePointArray(), HumidityPointArray(), WetBulbTempPointArray(), DewPointTempPointArray() As Point
    ''' <summary>
    ''' Client size of the graph picture box, taken once at load; every bitmap is made this size.
    ''' </summary>
    Dim GraphWidth, GraphHeight As Integer
    Dim CenterX, CenterY As Integer
    ''' <summary>
    ''' Pixel rows for the low and high ends of each scale; MinY is the larger number because rows
    ''' grow downward.
    ''' </summary>
    Dim MinY, MaxY As Integer

    ''' <summary>
    ''' Index of the list column last sorted, a LIST_ITEM_INDEX value, used to mark its header.
    ''' </summary>
    Dim SortedColumn As Integer

    ''' <summary>
    ''' Column positions in ThmDataListView; both the header code and ListViewItemComparer index
    ''' columns with these values.
    ''' </summary>
    Public Enum LIST_ITEM_INDEX
        Item = 0
        DateTime
        Temperature
        Humidity
        WetBulbTemperature
        DewPointTemperature
    End Enum
    Const strColumnName_Item As String = "Item"
    Const strColumnName_DateTime As String = "Date/Time"
    Const strColumnName_Temperature As String = "Temperature"
    Const strColumnName_Humidity As String = "Humidity"
    Const strColumnName_WetBulbTemperature As String = "Wet bulb temp."
    Const strColumnName_DewPointTemperature As String = "Dew point temp."
    ''' <summary>
    ''' Header names in the same order as LIST_ITEM_INDEX.
    ''' </summary>
    Public Shared strColumnsName() As Object = _
                New Object() {strColumnName_Item, strColumnName_DateTime, _
                    strColumnName_Temperature, strColumnName_Humidity, strColumnName_WetBulbTemperature, strColumnName_DewPointTemperature}

    ' indicator of sorted column
    Dim strSortColumnIndicator As String = "*"

#End Region

    ''' <summary>
    ''' Releases the graph bitmaps when the form closes; each is checked first because none exists
    ''' until a graph has been drawn.
    ''' </summary>
    Private Sub ThmDataListForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If ThmData_Graph IsNot Nothing Then
            ThmData_Graph = Nothing
        End If
        If FullBitmap IsNot Nothing Then
            FullBitmap.Dispose()
        End If
        If TemperatureBitMap IsNot Nothing Then
            TemperatureBitMap.Dispose()
        End If
        If HumidityBitMap IsNot Nothing Then
            HumidityBitMap.Dispose()
        End If
        If WetBulbTempBitMap IsNot Nothing Then
            WetBulbTempBitMap.Dispose()
        End If
        If DewPointTempBitMap IsNot Nothing Then
            DewPointTempBitMap.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Captures the graph geometry and places the scale labels around the picture box so their
    ''' centres line up with rows MaxY, CenterY and MinY of the client area, then sets the headers
    ''' and colour swatches.
    ''' </summary>
    Private Sub ThmDataListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim HorizontalOffset, VerticalOffset As Integer
        Dim MarginY As Integer
        Dim MiddleLabelY, MaxLabelY, MinLabelY As Integer

        ' Loaded data starts in Item order, so the Item header carries the sort marker first.
        SortedColumn = LIST_ITEM_INDEX.Item

        GraphWidth = ThmDataGraphPictureBox.ClientSize.Width
        GraphHeight = ThmDataGraphPictureBox.ClientSize.Height
        ' The border is split evenly between both sides; a width of 404 with a client width of 400
        ' gives an offset of 2, which the label positions add to reach the client area.
        HorizontalOffset = (ThmDataGraphPictureBox.Width - ThmDataGraphPictureBox.ClientSize.Width) / 2
        VerticalOffset = (ThmDataGraphPictureBox.Height - ThmDataGraphPictureBox.ClientSize.Height) / 2

        ' Calculate the MaxY and MinY
        MarginY = GraphHeight / 12
        ' MinY sits one margin, a twelfth of the height, above the bottom and MaxY one margin
        ' below the top. With a client height of 240 the margin is 20, so MaxY is 20 and MinY is
        ' 220, leaving rows 0 and 239 free for clamped out-of-range points.
        MinY = GraphHeight - MarginY
        MaxY = MarginY

        ' CombineGraph draws its dashed cross through these midpoints, and the middle labels are
        ' aligned to them.
        CenterX = GraphWidth \ 2
        CenterY = GraphHeight \ 2

        MaxLabelY = ThmDataGraphPictureBox.Top + VerticalOffset + MaxY
        MinLabelY = ThmDataGraphPictureBox.Top + VerticalOffset + MinY
        MiddleLabelY = ThmDataGraphPictureBox.Top + VerticalOffset + CenterY

        ' Humidity labels sit flush against the left edge of the picture box, each centred
        ' vertically on its row.
        MinHumidityLabel.Location = _
            New Point(ThmDataGraphPictureBox.Left - MinHumidityLabel.Width, _
                      MinLabelY - MinHumidityLabel.Height \ 2)
        MaxHumidityLabel.Location = _
            New Point(ThmDataGraphPictureBox.Left - MaxHumidityLabel.Width, _
                      MaxLabelY - MaxHumidityLabel.Height \ 2)
        MiddleHumidityLabel.Location = _
            New Point(ThmDataGraphPictureBox.Left - MiddleHumidityLabel.Width, _
                      MiddleLabelY - MiddleHumidityLabel.Height \ 2)

        ' Temperature labels are placed left of the humidity labels at the same heights, so the
        ' humidity labels must be positioned first.
        MinTemperatureLabel.Location = New Point(MinHumidityLabel.Left - MinTemperatureLabel.Width, MinHumidityLabel.Top)
        MiddleTemperatureLabel.Location = New Point(MiddleHumidityLabel.Left - MiddleTemperatureLabel.Width, MiddleHumidityLabel.Top)
        MaxTemperatureLabel.Location = New Point(MaxHumidityLabel.Left - MaxTemperatureLabel.Width, MaxHumidityLabel.Top)

        ' Time labels go just under the picture box and date labels under them; the middle pair is
        ' centred on CenterX and the right pair is right-aligned to the box.
        MinTimeLabel.Location = New Point(ThmDataGraphPictureBox.Left, ThmDataGraphPictureBox.Bottom + 1)
        MinDateLabel.Location = New Point(ThmDataGraphPictureBox.Left, MinTimeLabel.Bottom + 1)
        MiddleTimeLabel.Location = New Point(ThmDataGraphPictureBox.Left + HorizontalOffset + CenterX - MiddleTimeLabel.Width \ 2, MinTimeLabel.Top)
        MiddleDateLabel.Location = New Point(ThmDataGraphPictureBox.Left + HorizontalOffset + CenterX - MiddleDateLabel.Width \ 2, MinDateLabel.Top)
        MaxTimeLabel.Location = New Point(ThmDataGraphPictureBox.Right - MaxTimeLabel.Width, MinTimeLabel.Top)
        MaxDateLabel.Location = New Point(ThmDataGraphPictureBox.Right - MaxDateLabel.Width, MinDateLabel.Top)

        MakeThmDataListColumnsName()
        ' The swatches show the same settings colours that the DrawGraph_ methods use for their
        ' pens.
        TemperatureColorPictureBox.BackColor = My.Settings.LogGraph_TemperatureColor
        HumidityColorPictureBox.BackColor = My.Settings.LogGraph_HumidityColor
        WetBulbTempColorPictureBox.BackColor = My.Settings.LogGraph_WetBulbTempColor
        DewPointTempColorPictureBox.BackColor = My.Settings.LogGraph_DewPointTempColor
    End Sub

    Private Sub ThmDataListForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' Replaces every pixel of exactly OldColor with NewColor by drawing the bitmap onto itself
    ''' through an ImageAttributes remap table; only the GraphWidth by GraphHeight area is redrawn.
    ''' </summary>
    Private Sub ChangeGraphColor(ByRef objBitmap As Bitmap, ByVal OldColor As Color, ByVal NewColor As Color)

        Dim NewGraphics As Graphics
        Dim NewImageAttributes As Imaging.ImageAttributes
        Dim NewColorMap As Imaging.ColorMap

        ' Get the stuff we need to do this properly
        NewGraphics = Graphics.FromImage(objBitmap)

        NewImageAttributes = New Imaging.ImageAttributes
        NewColorMap = New Imaging.ColorMap
        NewColorMap.OldColor = OldColor
        NewColorMap.NewColor = NewColor

        ' Set a new remap table
        NewImageAttributes.SetRemapTable(New Imaging.ColorMap() {NewColorMap})

        ' Draw the the Bitmap to remap it.
        NewGraphics.DrawImage(objBitmap, _
                              New Rectangle(0, 0, GraphWidth, GraphHeight), _
                              0, 0, GraphWidth, GraphHeight, _
                              GraphicsUnit.Pixel, NewImageAttributes)
    End Sub

    ''' <summary>
    ''' Builds a new composite in this order: grey dashed centre cross, red dashed lines at MinY and
    ''' MaxY, then each series bitmap whose view setting is on. The series are drawn as temperature,
    ''' humidity, wet bulb, then dew point, so later series cover earlier ones where they overlap.
    ''' </summary>
    Public Sub CombineGraph()

        ' The old composite is kept until the picture box points at the new one, so the box is not
        ' left holding a disposed image.
        Dim OldBitmap As Bitmap = FullBitmap
        FullBitmap = New Bitmap(GraphWidth, GraphHeight)

        Dim FullGraphics As Graphics
        Dim myPen As Pen
        Dim y As Integer

        'Get the stuff we need to do this properly
        FullGraphics = Graphics.FromImage(FullBitmap)
        ' One pen serves all four lines; only its colour changes between them.
        myPen = New Pen(Color.Gray)

        ' Draw the axises
        y = CenterY
        myPen.DashStyle = Drawing2D.DashStyle.Dash
        FullGraphics.DrawLine(myPen, 0, y, GraphWidth - 1, y)
        FullGraphics.DrawLine(myPen, GraphWidth \ 2, 0, GraphWidth \ 2, GraphHeight - 1)

        ' DashStyle stays Dash, so the limit lines are red and dashed.
        myPen.Color = Color.Red
        y = MinY
        FullGraphics.DrawLine(myPen, 0, y, GraphWidth - 1, y)
        y = MaxY
        FullGraphics.DrawLine(myPen, 0, y, GraphWidth - 1, y)

        ' Draw the graphs over the axises
        If My.Settings.LogGraph_ViewTemperature Then
            ' The series bitmap has to exist here; DrawPerformanceGraph draws each enabled series
            ' before calling this.
            FullGraphics.DrawImageUnscaled(TemperatureBitMap, 0, 0)
        End If
        If My.Settings.LogGraph_ViewHumidity Then
            FullGraphics.DrawImageUnscaled(HumidityBitMap, 0, 0)
        End If
        If My.Settings.LogGraph_ViewWetBulbTemp Then
            FullGraphics.DrawImageUnscaled(WetBulbTempBitMap, 0, 0)
        End If
        If My.Settings.LogGraph_ViewDewPointTemp Then
            FullGraphics.DrawImageUnscaled(DewPointTempBitMap, 0, 0)
        End If
        FullGraphics.Dispose()
        myPen.Dispose()

        ' Copy the Graph to the screen, then let go of the one shown before.
        ThmDataGraphPictureBox.Image = FullBitmap
        If OldBitmap IsNot Nothing Then OldBitmap.Dispose()

    End Sub

    ''' <summary>
    ''' Returns False without drawing when there is no data or every record falls in the same
    ''' second. Otherwise it sorts ThmData_Graph, sets the four scale bounds, maps each record to
    ''' pixels, updates all labels and rebuilds the enabled series and the composite.
    ''' </summary>
    Public Function DrawPerformanceGraph() As Boolean

        Dim i, ii As Integer
        Dim iPerformanceXOffset As Integer

        Dim dtFirstRecordDateTime, dtLastRecordDateTime As DateTime
        Dim dtMiddleDateTime As DateTime

        Dim dbYRangePadding As Double
        Dim dbYRange As Double
        Dim dbYRange_Humidity As Double
        Dim dbTimeRange As Single

        Dim fUnitPerPixelX As Single
        Dim fUnitPerPixelY_Temperature As Single
        Dim fUnitPerPixelY_Humidity As Single

        ' No graph required - no data
        If ThmData_Graph Is Nothing OrElse ThmData_Graph.Length = 0 Then
            ' With no data the scale labels are emptied and the picture is left as it was.
            MakeThmDataGraphScaleLabel(True)
            Return False
        End If

        ' Sort the the array based on date/time
        Array.Sort(ThmData_Graph)

        ' Get the upper and lower bounds of the dates
        dtFirstRecordDateTime = ThmData_Graph(0).DateTime
        ' After the sort, the first and last elements give the ends of the time span.
        dtLastRecordDateTime = ThmData_Graph(ThmData_Graph.GetUpperBound(0)).DateTime

        ' Range in seconds of data being graphed
        dbTimeRange = DateDiff(DateInterval.Second, dtFirstRecordDateTime, dtLastRecordDateTime) + 1

        ' The span counts both ends, so records 99 seconds apart give 100. A value of 1 means
        ' every record has the same second, which includes a single record; returning here also
        ' ensures DrawLines later gets at least two points.
        If (dbTimeRange <= 1) Then
            MsgBox("Unable to draw the graph : No different record time.", _
                            MsgBoxStyle.Critical, "View Graph")
            Return False
        End If

        ' Each array gets one point per record of ThmData_Graph.
        ReDim TemperaturePointArray(ThmData_Graph.GetUpperBound(0))
        ReDim HumidityPointArray(ThmData_Graph.GetUpperBound(0))
        ReDim WetBulbTempPointArray(ThmData_Graph.GetUpperBound(0))
        ReDim DewPointTempPointArray(ThmData_Graph.GetUpperBound(0))

        '--------------------------------
        ' Find Minimum & Maximum
        '--------------------------------
        If My.Settings.LogGraph_AutoScaleTemperature Then
            ' Starting from the opposite extremes lets the first non-overload reading replace both
            ' bounds.
            MinTemperature = Double.MaxValue
            MaxTemperature = Double.MinValue
        Else
            ' Fixed limits come from settings; Fahrenheit limits are converted so that all scale
            ' work is in Celsius.
            Select Case My.Settings.LogGraph_TemperatureUnit
                Case Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Celsius
                    MinTemperature = My.Settings.LogGraph_MinTemperature
                    MaxTemperature = My.Settings.LogGraph_MaxTemperature
                Case Meter.THM_DATA.TEMPERATURE_DATA.TEMPERATURE_UNIT.Fahrenheit
                    MinTemperature = Meter.THM_DATA.TEMPERATURE_DATA.ToCelsius(My.Settings.LogGraph_MinTemperature)
                    MaxTemperature = Meter.THM_DATA.TEMPERATURE_DATA.ToCelsius(My.Settings.LogGraph_MaxTemperature)
            End Select
        End If

        If My.Settings.LogGraph_AutoScaleHumidity Then
            MinHumidity = Double.MaxValue
            ' The humidity maximum starts at 0 rather than the lowest Double, so any positive
            ' reading replaces it.
            MaxHumidity = 0
        Else
            MinHumidity = My.Settings.LogGraph_MinHumidity
            MaxHumidity = My.Settings.LogGraph_MaxHumidity
        End If

        If My.Settings.LogGraph_AutoScaleTemperature OrElse _
           My.Settings.LogGraph_AutoScaleHumidity Then

            ' Temperature, wet bulb and dew point share one temperature scale, so all three feed
            ' the same minimum and maximum; overload readings are left out.
            For i = 0 To ThmData_Graph.GetUpperBound(0)
                If My.Settings.LogGraph_AutoScaleTemperature Then
                    If Not ThmData_Graph(i).Temperature.IsOverload Then
                        If ThmData_Graph(i).Temperature.RealValue < MinTemperature Then
                            MinTemperature = ThmData_Graph(i).Temperature.RealValue
                        End If
                        If ThmData_Graph(i).Temperature.RealValue > MaxTemperature Then
                            MaxTemperature = ThmData_Graph(i).Temperature.RealValue
                        End If
                    End If

                    If Not ThmData_Graph(i).WetBulbTemp.IsOverload Then
                        If ThmData_Graph(i).WetBulbTemp.RealValue < MinTemperature Then
                            MinTemperature = ThmData_Graph(i).WetBulbTemp.RealValue
                        End If
                        If ThmData_Graph(i).WetBulbTemp.RealValue > MaxTemperature Then
                            MaxTemperature = ThmData_Graph(i).WetBulbTemp.RealValue
                        End If
                    End If

                    If Not ThmData_Graph(i).DewPointTemp.IsOverload Then
                        If ThmData_Graph(i).DewPointTemp.RealValue < MinTemperature Then
                            MinTemperature = ThmData_Graph(i).DewPointTemp.RealValue
                        End If
                        If ThmData_Graph(i).DewPointTemp.RealValue > MaxTemperature Then
                            MaxTemperature = ThmData_Graph(i).DewPointTemp.RealValue
                        End If
                    End If
                End If

                If My.Settings.LogGraph_AutoScaleHumidity Then
                    If Not ThmData_Graph(i).Humidity.IsOverload Then
                        If ThmData_Graph(i).Humidity.RealValue < MinHumidity Then
                            MinHumidity = ThmData_Graph(i).Humidity.RealValue
                        End If
                        If ThmData_Graph(i).Humidity.RealValue > MaxHumidity Then
                            MaxHumidity = ThmData_Graph(i).Humidity.RealValue
                        End If
                    End If
                End If
            Next i
        End If

        dbYRangePadding = 0

        ' A flat series gets OVERLOAD_SCALE above and below, so 25 to 25 becomes 24.9 to 25.1.
        ' Auto scale adds 5% of the span on each side, so 20 to 30 becomes 19.5 to 30.5. Fixed
        ' limits that differ are kept as set.
        If MinTemperature = MaxTemperature Then
            dbYRangePadding = OVERLOAD_SCALE
        ElseIf My.Settings.LogGraph_AutoScaleTemperature Then
            dbYRangePadding = (MaxTemperature - MinTemperature) * (AUTO_SPACE_SCALE / 2)
        End If
        MaxTemperature = MaxTemperature + dbYRangePadding
        MinTemperature = MinTemperature - dbYRangePadding

        dbYRangePadding = 0
        ' Humidity follows the same padding rule, so 40 to 60 in auto scale becomes 39 to 61.
        If MinHumidity = MaxHumidity Then
            dbYRangePadding = OVERLOAD_SCALE
        ElseIf My.Settings.LogGraph_AutoScaleHumidity Then
            dbYRangePadding = (MaxHumidity - MinHumidity) * (AUTO_SPACE_SCALE / 2)
        End If
        MaxHumidity += dbYRangePadding
        MinHumidity -= dbYRangePadding

        ' Padding can push the lower humidity bound below zero; it is then held at 0 and the upper
        ' bound is lowered by OVERLOAD_SCALE.
        If MinHumidity < 0 Then
            MaxHumidity -= OVERLOAD_SCALE
            MinHumidity = 0
        End If

        ' Calculate the ranges
        dbYRange = (MaxTemperature - MinTemperature) + OVERLOAD_SCALE
        dbYRange_Humidity = (MaxHumidity - MinHumidity) + OVERLOAD_SCALE

        ' Calculate unit per pixel: the range spans the rows from MaxY to MinY, where the labels are.
        fUnitPerPixelX = GraphWidth / (dbTimeRange)
        ' This is pixels per degree over the rows MaxY to MinY. With MinY 220, MaxY 20 and bounds
        ' 19.5 to 30.5, the range is 11.1 and the factor about 18.02. A reading of 25 lands at row
        ' 20 + 5.5 × 18.02, truncated to 119. Because of the added OVERLOAD_SCALE, the lower bound
        ' lands slightly above MinY, not on it.
        fUnitPerPixelY_Temperature = (MinY - MaxY) / (dbYRange)
        fUnitPerPixelY_Humidity = (MinY - MaxY) / (dbYRange_Humidity)

        ' create the array
        For ii = 0 To ThmData_Graph.GetUpperBound(0)
            ' X, same for 4 points
            iPerformanceXOffset = Fix(DateDiff(DateInterval.Second, dtFirstRecordDateTime, ThmData_Graph(ii).DateTime) * fUnitPerPixelX)
            ' X is the record's offset in seconds times pixels per second, truncated. With a
            ' 400-pixel width and a 100-second span that is 4 per second, so a record 50 seconds
            ' in sits at 200 and the last one at 396.
            TemperaturePointArray(ii).X = iPerformanceXOffset
            HumidityPointArray(ii).X = iPerformanceXOffset
            WetBulbTempPointArray(ii).X = iPerformanceXOffset
            DewPointTempPointArray(ii).X = iPerformanceXOffset

            ' Y, temperature
            If ThmData_Graph(ii).Temperature.IsUpperOverload OrElse _
               ThmData_Graph(ii).Temperature.RealValue > MaxTemperature Then
                ' Upper overloads and readings above the bound go to the very top row, and lower
                ' ones to the bottom row. Both lie outside the MaxY to MinY band, so they stand
                ' apart from plotted values.
                TemperaturePointArray(ii).Y = 0
            ElseIf ThmData_Graph(ii).Temperature.IsLowerOverload OrElse _
                   ThmData_Graph(ii).Temperature.RealValue < MinTemperature Then
                TemperaturePointArray(ii).Y = GraphHeight - 1
            Else
                TemperaturePointArray(ii).Y = Fix(MaxY + (MaxTemperature - ThmData_Graph(ii).Temperature.RealValue) * fUnitPerPixelY_Temperature)
            End If

            ' Y, humidity
            If ThmData_Graph(ii).Humidity.IsOverload OrElse _
               ThmData_Graph(ii).Humidity.RealValue > MaxHumidity Then
                ' Humidity has no separate lower-overload test, so any overload is drawn at the
                ' top row.
                HumidityPointArray(ii).Y = 0
            ElseIf ThmData_Graph(ii).Humidity.RealValue < MinHumidity Then
                HumidityPointArray(ii).Y = GraphHeight - 1
            Else
                HumidityPointArray(ii).Y = Fix(MaxY + (MaxHumidity - ThmData_Graph(ii).Humidity.RealValue) * fUnitPerPixelY_Humidity)
            End If

            ' Y, WetBulb Temperature
            If ThmData_Graph(ii).WetBulbTemp.IsUpperOverload OrElse _
               ThmData_Graph(ii).WetBulbTemp.RealValue > MaxTemperature Then
                ' Wet bulb and dew point use the temperature bounds and factor, so they are read
                ' against the temperature labels.
                WetBulbTempPointArray(ii).Y = 0
            ElseIf ThmData_Graph(ii).WetBulbTemp.IsLowerOverload OrElse _
                   ThmData_Graph(ii).WetBulbTemp.RealValue < MinTemperature Then
                WetBulbTempPointArray(ii).Y = GraphHeight - 1
            Else
                WetBulbTempPointArray(ii).Y = Fix(MaxY + (MaxTemperature - ThmData_Graph(ii).WetBulbTemp.RealValue) * fUnitPerPixelY_Temperature)
            End If

            ' Y, DewPoint Temperature
            If ThmData_Graph(ii).DewPointTemp.IsUpperOverload OrElse _
               ThmData_Graph(ii).DewPointTemp.RealValue > MaxTemperature Then
                DewPointTempPointArray(ii).Y = 0
            ElseIf ThmData_Graph(ii).DewPointTemp.IsLowerOverload OrElse _
                   ThmData_Graph(ii).DewPointTemp.RealValue < MinTemperature Then
                DewPointTempPointArray(ii).Y = GraphHeight - 1
            Else
                DewPointTempPointArray(ii).Y = Fix(MaxY + (MaxTemperature - ThmData_Graph(ii).DewPointTemp.RealValue) * fUnitPerPixelY_Temperature)
            End If
        Next ii

        ' The labels are written after the bounds are final, since they print the padded
        ' temperature and humidity bounds.
        MakeThmDataGraphScaleLabel()
        ' The middle time is the first record plus half the span in seconds, so 10:00:00 to
        ' 10:01:40 gives 10:00:50.
        dtMiddleDateTime = DateAdd(DateInterval.Second, _
                                   DateDiff(DateInterval.Second, ThmData_Graph(0).DateTime, _
                                            ThmData_Graph(ThmData_Graph.GetUpperBound(0)).DateTime) / 2, _
                                   ThmData_Graph(0).DateTime)

        ' "d" is the short date pattern of the current culture.
        MinTimeLabel.Text = ThmData_Graph(0).DateTime.ToString("HH:mm:ss")
        MinDateLabel.Text = ThmData_Graph(0).DateTime.ToString("d")

        MiddleTimeLabel.Text = dtMiddleDateTime.ToString("HH:mm:ss")
        MiddleDateLabel.Text = dtMiddleDateTime.ToString("d")

        MaxTimeLabel.Text = ThmData_Graph(ThmData_Graph.GetUpperBound(0)).DateTime.ToString("HH:mm:ss")
        MaxDateLabel.Text = ThmData_Graph(ThmData_Graph.GetUpperBound(0)).DateTime.ToString("d")

        ' Only enabled series are redrawn, and CombineGraph likewise draws only enabled ones.
        If My.Settings.LogGraph_ViewTemperature Then
            DrawGraph_Temperature()
        End If
        If My.Settings.LogGraph_ViewHumidity Then
            DrawGraph_Humidity()
        End If
        If My.Settings.LogGraph_ViewWetBulbTemp Then
            DrawGraph_WetBulbTemp()
        End If
        If My.Settings.LogGraph_ViewDewPointTemp Then
            DrawGraph_DewPointTemp()
        End If
        CombineGraph()

        Return True
    End Function

    ''' <summary>
    ''' Replaces TemperatureBitMap with a fresh transparent bitmap holding TemperaturePointArray as
    ''' one polyline in the configured colour. The point array must already have been filled by
    ''' DrawPerformanceGraph.
    ''' </summary>
    Public Sub DrawGraph_Temperature()

        If TemperatureBitMap IsNot Nothing Then TemperatureBitMap.Dispose()
        TemperatureBitMap = New Bitmap(GraphWidth, GraphHeight)

        Dim TemperatureGraphics As Graphics
        Dim myPen As Pen

        'Get the stuff we need to do this properly
        myPen = New Pen(My.Settings.LogGraph_TemperatureColor)
        TemperatureGraphics = Graphics.FromImage(TemperatureBitMap)
        TemperatureGraphics.DrawLines(myPen, TemperaturePointArray)
        TemperatureGraphics.Dispose()
        myPen.Dispose()

    End Sub

    ''' <summary>
    ''' Humidity counterpart of DrawGraph_Temperature, drawing HumidityPointArray in the humidity
    ''' colour.
    ''' </summary>
    Public Sub DrawGraph_Humidity()

        If HumidityBitMap IsNot Nothing Then HumidityBitMap.Dispose()
        HumidityBitMap = New Bitmap(GraphWidth, GraphHeight)

        Dim HumidityGraphics As Graphics
        Dim myPen As Pen

        'Get the stuff we need to do this properly
        myPen = New Pen(My.Settings.LogGraph_HumidityColor)
        HumidityGraphics = Graphics.FromImage(HumidityBitMap)
        HumidityGraphics.DrawLines(myPen, HumidityPointArray)
        HumidityGraphics.Dispose()
        myPen.Dispose()
    End Sub

    ''' <summary>
    ''' Wet bulb counterpart of DrawGraph_Temperature, drawing WetBulbTempPointArray in its own
    ''' colour.
    ''' </summary>
    Public Sub DrawGraph_WetBulbTemp()

        If WetBulbTempBitMap IsNot Nothing Then WetBulbTempBitMap.Dispose()
        WetBulbTempBitMap = New Bitmap(GraphWidth, GraphHeight)

        Dim WetBulbTempGraphics As Graphics
        Dim myPen As Pen

        'Get the stuff we need to do this properly
        myPen = New Pen(My.Settings.LogGraph_WetBulbTempColor)
        WetBulbTempGraphics = Graphics.FromImage(WetBulbTempBitMap)
        WetBulbTempGraphics.DrawLines(myPen, WetBulbTempPointArray)
        WetBulbTempGraphics.Dispose()
        myPen.Dispose()
    End Sub

    ''' <summary>
    ''' Dew point counterpart of DrawGraph_Temperature, drawing DewPointTempPointArray in its own
    ''' colour.
    ''' </summary>
    Public Sub DrawGraph_DewPointTemp()

        If DewPointTempBitMap IsNot Nothing Then DewPointTempBitMap.Dispose()
        DewPointTempBitMap = New Bitmap(GraphWidth, GraphHeight)

        Dim DewPointTempGraphics As Graphics
        Dim myPen As Pen

        'Get the stuff we need to do this properly
        myPen = New Pen(My.Settings.LogGraph_DewPointTempColor)
        DewPointTempGraphics = Graphics.FromImage(DewPointTempBitMap)
        DewPointTempGraphics.DrawLines(myPen, DewPointTempPointArray)
        DewPointTempGraphics.Dispose()
        myPen.Dispose()
    End Sub

    ''' <summary>
    ''' Passes this form to the main form's file-opening routine.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        frmMain.StartOpenFile(Me)
    End Sub

    Private Sub ListToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListToolStripButton.Click
        ViewThmDataList()
    End Sub

    ''' <summary>
    ''' Writes every record of ThmData_List, in list order, through RemoteControl.THM_WriteItem,
    ''' overwriting any existing file and using the system default encoding. An empty path from the
    ''' save dialog ends the method with nothing written.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click

        Dim strFilePath As String
        Dim FileWriter As System.IO.StreamWriter
        Dim i As Integer

        strFilePath = GetFileNameForSave()
        If String.IsNullOrEmpty(strFilePath) Then
            Exit Sub
        End If

        FileWriter = Nothing

        ' The outer Try reports a file that cannot be opened, the inner one a failure part-way
        ' through writing; either way the writer, if one was created, is closed afterwards.
        Try
            FileWriter = New System.IO.StreamWriter(strFilePath, False, System.Text.Encoding.Default)

            Try
                For i = 0 To ThmData_List.Count - 1
                    RemoteControl.THM_WriteItem(FileWriter, ThmData_List(i))
                Next i

            Catch ex As Exception
                MsgBox("Unable write data to file : " & System.IO.Path.GetFileName(strFilePath) & vbCrLf & ex.Message, _
                                MsgBoxStyle.Critical, "Save")
            End Try

        Catch ex As Exception
            MsgBox("Could not open file : " & System.IO.Path.GetFileName(strFilePath) & vbCrLf & ex.Message, _
                            MsgBoxStyle.Critical, "Save")
        End Try

        If FileWriter IsNot Nothing Then
            FileWriter.Close()
        End If

    End Sub

    Private Sub GraphToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphToolStripButton.Click
        ViewThmDataGraph()
    End Sub

    ''' <summary>
    ''' Brings the list to the front and disables its button, which is how IsViewingThmDataListNow
    ''' tells that the list is showing. The graph button is enabled only when the last graphed set
    ''' has at least two records and at least one series is switched on.
    ''' </summary>
    Public Sub ViewThmDataList()

        ListViewPanel.BringToFront()
        ListToolStripButton.Enabled = False

        If ThmData_Graph IsNot Nothing AndAlso ThmData_Graph.Length >= 2 AndAlso _
           (My.Settings.LogGraph_ViewTemperature OrElse _
            My.Settings.LogGraph_ViewHumidity OrElse _
            My.Settings.LogGraph_ViewWetBulbTemp OrElse _
            My.Settings.LogGraph_ViewDewPointTemp) Then
            GraphToolStripButton.Enabled = True
        Else
            GraphToolStripButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds ThmData_Graph and the graph only when RedrawGraph is set; otherwise the previous
    ''' graph is shown as it is. The graph panel is brought forward only after a successful draw, so
    ''' a failure leaves the list in front.
    ''' </summary>
    Public Sub ViewThmDataGraph()

        Dim DrawSuccess As Boolean = True

        If RedrawGraph Then
            RedrawGraph = False
            Me.Cursor = Cursors.WaitCursor
            '-----------------------------------------
            ' Variable
            '-----------------------------------------
            If ThmDataListView.SelectedItems Is Nothing OrElse ThmDataListView.SelectedItems.Count < 2 Then
                ' With fewer than two rows chosen, all records are graphed.
                ReDim ThmData_Graph(ThmData_List.Count - 1)
                ThmData_List.CopyTo(ThmData_Graph)
            Else
                ' Each chosen row is looked up through its Item number, so the on-screen order of
                ' the rows does not matter; DrawPerformanceGraph sorts the result anyway.
                ReDim ThmData_Graph(ThmDataListView.SelectedItems.Count - 1)
                For i As Integer = 0 To ThmDataListView.SelectedItems.Count - 1
                    ' The Item column holds the 1-based place in ThmData_List, which a sort leaves as it is.
                    ThmData_Graph(i) = ThmData_List(CInt(ThmDataListView.SelectedItems(i).Text) - 1)
                Next i
            End If

            '-----------------------------------------
            ' Draw Graph
            '-----------------------------------------
            DrawSuccess = DrawPerformanceGraph()
            ' A graph that could not be drawn is tried again at the next click.
            RedrawGraph = Not DrawSuccess
            Me.Cursor = Cursors.Default
        End If

        ' DrawSuccess stays True when no redraw was needed, so a graph that is already built is
        ' shown again.
        If DrawSuccess Then
            ListToolStripButton.Enabled = True
            GraphToolStripButton.Enabled = False
            GraphPanel.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Reads the current view from the list button, which is disabled exactly while the list is in
    ''' front.
    ''' </summary>
    Public Function IsViewingThmDataListNow() As Boolean
        Return (ListToolStripButton.Enabled = False)
    End Function

    Public Function IsViewingThmDataGraphNow() As Boolean
        Return (ListToolStripButton.Enabled = True)
    End Function

    ''' <summary>
    ''' Sorts the list ascending on the clicked column with a one-off comparer, detaches it, and
    ''' moves the * marker to that column's header. Clicking the same column again sorts the same
    ''' way.
    ''' </summary>
    Private Sub ThmDataListView_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ThmDataListView.ColumnClick
        ThmDataListView.ListViewItemSorter = New ListViewItemComparer(e.Column)

        Me.Cursor = Cursors.WaitCursor
        ThmDataListView.Sort()
        Me.Cursor = Cursors.Default

        ThmDataListView.ListViewItemSorter = Nothing

        SortedColumn = e.Column
        MakeThmDataListColumnsName()
    End Sub


    ''' <summary>
    ''' Marks the graph for rebuild when the number of chosen rows crosses between under two and two
    ''' or more, or changes while at two or more. The Static count keeps the previous count between
    ''' calls, and the test goes by count alone.
    ''' </summary>
    Private Sub ThmDataListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThmDataListView.SelectedIndexChanged
        Static OldSelectedCount As Integer = 0
        Dim listView As ListView = CType(sender, ListView)

        If listView.SelectedIndices Is Nothing OrElse _
           listView.SelectedIndices.Count < 2 Then
            If OldSelectedCount >= 2 Then
                RedrawGraph = True
            End If
        ElseIf OldSelectedCount <> listView.SelectedIndices.Count Then
            RedrawGraph = True
        End If
        ' A missing collection is stored as 0, so a following selection of two or more rows counts
        ' as a change.
        If listView.SelectedIndices Is Nothing Then
            OldSelectedCount = 0
        Else
            OldSelectedCount = listView.SelectedIndices.Count
        End If

    End Sub

    ''' <summary>
    ''' Opens the options window with this form as its owner.
    ''' </summary>
    Private Sub OptionsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripButton.Click

        GraphOptionsForm.Show(Me)

    End Sub

    ''' <summary>
    ''' Fills the min, middle and max scale labels, or empties them when bolEmptyLabel is set or a
    ''' series is not shown. Temperature labels read Celsius/Fahrenheit with at most one decimal.
    ''' Humidity bounds of 39 and 61 give labels 39, 50 and 61.
    ''' </summary>
    Public Sub MakeThmDataGraphScaleLabel(Optional ByVal bolEmptyLabel As Boolean = False)
        '--------------------------------
        ' Temperature
        '--------------------------------
        If My.Settings.LogGraph_ViewTemperature AndAlso Not bolEmptyLabel Then
            MinTemperatureLabel.Text = String.Format("{0:0.#}/{1:0.#}", _
                                                     MinTemperature, _
                                                     Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit(MinTemperature))
            MaxTemperatureLabel.Text = String.Format("{0:0.#}/{1:0.#}", _
                                                     MaxTemperature, _
                                                     Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit(MaxTemperature))
            MiddleTemperatureLabel.Text = String.Format("{0:0.#}/{1:0.#}", _
                                                        ((MaxTemperature - MinTemperature) / 2) + MinTemperature, _
                                                        Meter.THM_DATA.TEMPERATURE_DATA.ToFahrenheit(((MaxTemperature - MinTemperature) / 2) + MinTemperature))
        Else
            MinTemperatureLabel.Text = ""
            MaxTemperatureLabel.Text = ""
            MiddleTemperatureLabel.Text = ""
        End If

        '--------------------------------
        ' Humidity
        '--------------------------------
        If My.Settings.LogGraph_ViewHumidity AndAlso Not bolEmptyLabel Then
            MinHumidityLabel.Text = String.Format("{0:0.#}", _
                                                  MinHumidity)
            MaxHumidityLabel.Text = String.Format("{0:0.#}", _
                                                  MaxHumidity)
            MiddleHumidityLabel.Text = String.Format("{0:0.#}", _
                                                     ((MaxHumidity - MinHumidity) / 2) + MinHumidity)
        Else
            MinHumidityLabel.Text = ""
            MaxHumidityLabel.Text = ""
            MiddleHumidityLabel.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every header so that only SortedColumn carries the * prefix; temperature-type
    ''' headers append the Celsius/Fahrenheit unit strings, and humidity appends its unit.
    ''' </summary>
    Public Sub MakeThmDataListColumnsName()
        Dim strColumnName As String

        '---------------- Item ----------------
        If SortedColumn = LIST_ITEM_INDEX.Item Then
            strColumnName = strSortColumnIndicator & strColumnName_Item
        Else
            strColumnName = strColumnName_Item
        End If
        ThmDataListView.Columns(LIST_ITEM_INDEX.Item).Text = strColumnName

        '---------------- Date/Time ----------------
        If SortedColumn = LIST_ITEM_INDEX.DateTime Then
            strColumnName = strSortColumnIndicator & strColumnName_DateTime
        Else
            strColumnName = strColumnName_DateTime
        End If
        ThmDataListView.Columns(LIST_ITEM_INDEX.DateTime).Text = strColumnName

        '---------------- Temperature ----------------
        strColumnName = String.Format("{0},{1}/{2}", _
                                        strColumnName_Temperature, _
                                        RemoteControl.strTemperatureUnit_Celsius, _
                                        RemoteControl.strTemperatureUnit_Fahrenheit)
        If SortedColumn = LIST_ITEM_INDEX.Temperature Then
            strColumnName = strSortColumnIndicator & strColumnName
        End If
        ThmDataListView.Columns(LIST_ITEM_INDEX.Temperature).Text = strColumnName

        '---------------- Humidity ----------------
        strColumnName = String.Format("{0},{1}", _
                                        strColumnName_Humidity, _
                                        RemoteControl.strHumidityUnit)
        If SortedColumn = LIST_ITEM_INDEX.Humidity Then
            strColumnName = strSortColumnIndicator & strColumnName
        End If
        ThmDataListView.Columns(LIST_ITEM_INDEX.Humidity).Text = strColumnName

        '---------------- Wet Bulb Temperature ----------------
        strColumnName = String.Format("{0},{1}/{2}", _
                                        strColumnName_WetBulbTemperature, _
                                        RemoteControl.strTemperatureUnit_Celsius, _
                                        RemoteControl.strTemperatureUnit_Fahrenheit)
        If SortedColumn = LIST_ITEM_INDEX.WetBulbTemperature Then
            strColumnName = strSortColumnIndicator & strColumnName
        End If
        ThmDataListView.Columns(LIST_ITEM_INDEX.WetBulbTemperature).Text = strColumnName

        '---------------- Dew Point Temperature ----------------
        strColumnName = String.Format("{0},{1}/{2}", _
                                        strColumnName_DewPointTemperature, _
                                        RemoteControl.strTemperatureUnit_Celsius, _
                                        RemoteControl.strTemperatureUnit_Fahrenheit)
        If SortedColumn = LIST_ITEM_INDEX.DewPointTemperature Then
            strColumnName = strSortColumnIndicator & strColumnName
        End If
        ThmDataListView.Columns(LIST_ITEM_INDEX.DewPointTemperature).Text = strColumnName

    End Sub

    ' Implements the manual sorting of items by columns.
    Public Class ListViewItemComparer
        Implements System.Collections.IComparer

        ''' <summary>
        ''' Index into each row's SubItems; 0 is the Item column.
        ''' </summary>
        Private col As Integer = 0

        Public ReadOnly Property Column() As Integer
            Get
                Return col
            End Get
        End Property

        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        ''' <summary>
        ''' Compares two rows on column col: Item as a number, Date/Time as a date, and readings by
        ''' their leading number, with overload text placed beyond every value.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim compareResult As Single

            Dim item1Text, item2Text As String
            item1Text = CType(x, ListViewItem).SubItems(col).Text
            item2Text = CType(y, ListViewItem).SubItems(col).Text


            ' Compare the two items.
            Select Case col
                Case LIST_ITEM_INDEX.Item
                    ' Item text is a number, so "10" sorts after "9", as it would not in a text
                    ' comparison.
                    compareResult = CType(item1Text, Single) - CType(item2Text, Single)
                Case LIST_ITEM_INDEX.DateTime
                    ' The cell text is converted using the current culture's date rules.
                    Return Date.Compare(CType(item1Text, Date), CType(item2Text, Date))
                Case Else
                    ' Identical cells are equal, so two "OL" cells compare as 0. Otherwise a cell
                    ' starting "OL" sorts after every value and one starting "-OL" before every
                    ' value, with the first item checked before the second.
                    If item1Text = item2Text Then
                        Return 0
                    ElseIf item1Text.StartsWith("OL") Then
                        Return 1
                    ElseIf item1Text.StartsWith("-OL") Then
                        Return -1
                    ElseIf item2Text.StartsWith("OL") Then
                        Return -1
                    ElseIf item2Text.StartsWith("-OL") Then
                        Return 1
                    Else
                        If col = LIST_ITEM_INDEX.Humidity Then
                            compareResult = CType(item1Text, Single) - CType(item2Text, Single)
                        Else
                            ' Temperature cells hold text such as "25.3/77.5", and only the
                            ' Celsius part before the slash is compared.
                            compareResult = CType(item1Text.Substring(0, item1Text.IndexOf("/"c)), Single) - _
                                            CType(item2Text.Substring(0, item2Text.IndexOf("/"c)), Single)
                        End If
                    End If
            End Select
            ' Calculate the return value.

            If (compareResult > 0) Then
                ' The Single difference is reduced to 1, 0 or -1.
                Return 1
            ElseIf (compareResult = 0) Then
                Return 0
            ElseIf (compareResult < 0) Then
                Return -1
            End If
        End Function 'Compare

    End Class 'ListViewItemComparer

End Class
