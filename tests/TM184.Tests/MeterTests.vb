Imports TM_184

''' <summary>
''' Each test starts its own link and StandIn process, holding five readings out of a capacity of
''' twenty, and a Meter opened on that link. Fields initialise in declaration order, so the link
''' exists before the process starts and before the meter opens it. Dispose closes the meter's port
''' before stopping the process.
''' </summary>
Public Class MeterTests
    Implements IDisposable

    Private ReadOnly Link As String = NewLink()
    Private ReadOnly StandIn As Process = StartStandIn(Link, 5, 20)
    Private ReadOnly Meter As Meter = OpenMeter(Link)

    Public Sub Dispose() Implements IDisposable.Dispose
        Meter.Port.Close()
        StopProcess(StandIn)
    End Sub

    ''' <summary>
    ''' Sends one request and blocks until its acknowledgement is captured. The handler is then
    ''' removed, so a second call in the same test does not leave an old handler writing to an
    ''' earlier call's locals.
    ''' </summary>
    Private Function RetrieveDeviceInformation() As Meter.METER_INFO
        Dim Info As Meter.METER_INFO = Nothing, Got As Boolean = False
        Dim Handler As Meter.RecvAckOfRetrieveDeviceInformationEventHandler = Sub(s, i)
                                                                                   Info = i
                                                                                   Got = True
                                                                               End Sub
        AddHandler Meter.RecvAckOfRetrieveDeviceInformation, Handler
        Meter.SendCMD_RetrieveDeviceInformation()
        Assert.True(WaitFor(Function() Got))
        RemoveHandler Meter.RecvAckOfRetrieveDeviceInformation, Handler
        Return Info
    End Function

    <Fact>
    Public Sub DeviceInformation_GivesProductCountAndCapacity()
        Dim Info As Meter.METER_INFO = RetrieveDeviceInformation()

        Assert.Equal(Meter.METER_INFO.PRODUCT_ID.TM_184, Info.ProductID)
        Assert.Equal(5, Info.ThmDataCount)
        ' The capacity is read from the meter's stored MeterINFO, not from the event argument.
        Assert.Equal(20, Meter.MeterINFO.MaxThmData)
    End Sub

    <Fact>
    Public Sub DeviceID_KeepsBothIds()
        Dim Kinds As New List(Of Meter.METER_ID.ID_KIND)
        ' Both requests are queued back to back. The acknowledgements arrive in sending order, and
        ' the second must not overwrite the first one's id in MeterID.
        AddHandler Meter.RecvAckOfRetrieveDeviceID, Sub(s, Kind, ID, Manu, Sensor) Kinds.Add(Kind)
        Meter.SendCMD_RetrieveDeviceID(Meter.METER_ID.ID_KIND.SENSOR)
        Meter.SendCMD_RetrieveDeviceID(Meter.METER_ID.ID_KIND.TM184)

        Assert.True(WaitFor(Function() Kinds.Count = 2))
        Assert.Equal({Meter.METER_ID.ID_KIND.SENSOR, Meter.METER_ID.ID_KIND.TM184}, Kinds.ToArray())
        Assert.Equal(123456789UI, Meter.MeterID.TM184_ID)
        Assert.Equal(987654UI, Meter.MeterID.SensorID)
        Assert.Equal(Meter.HUMIDITY_SENSOR.SYH, Meter.MeterID.HumiditySensor)
        Assert.False(Meter.MeterID.IsManuCalibrated)
    End Sub

    <Fact>
    Public Sub DateTime_SetThenReadBack()
        Dim Clock As Date = Nothing
        AddHandler Meter.RecvAckOfGetDeviceDateTime, Sub(s, d) Clock = d
        Meter.SendCMD_SetDeviceDateTime(New Date(2021, 3, 4, 5, 6, 7))
        Meter.SendCMD_GetDeviceDateTime()

        Assert.True(WaitFor(Function() Clock <> Nothing))
        ' Allows two seconds for the meter clock to run between the set and the read.
        Assert.InRange(Clock, New Date(2021, 3, 4, 5, 6, 7), New Date(2021, 3, 4, 5, 6, 9))
    End Sub

    <Fact>
    Public Sub AlarmSettings_SetThenReadBack()
        Dim Bounds As Meter.METER_ALARM
        Bounds.RealValueOfLowerBoundOfTemperature = -5.5
        Bounds.RealValueOfUpperBoundOfTemperature = 42.1
        Bounds.RealValueOfLowerBoundOfHumidity = 12.3
        ' An upper humidity bound of Short.MaxValue reads back as "no upper bound", while the
        ' explicit lower bound of 12.3 does not.
        Bounds.UpperBoundOfHumidity.MeterValue = Short.MaxValue
        Dim Acked As Boolean = False, Read As Meter.METER_ALARM? = Nothing
        AddHandler Meter.RecvAckOfSetAlarmSettings, Sub(s) Acked = True
        AddHandler Meter.RecvAckOfGetAlarmSettings, Sub(s, a) Read = a
        Meter.SendCMD_SetAlarmSettings(Bounds)
        Meter.SendCMD_GetAlarmSettings()

        Assert.True(WaitFor(Function() Read.HasValue))
        Assert.True(Acked)
        Assert.Equal(-5.5, Read.Value.RealValueOfLowerBoundOfTemperature)
        Assert.Equal(42.1, Read.Value.RealValueOfUpperBoundOfTemperature)
        Assert.Equal(12.3, Read.Value.RealValueOfLowerBoundOfHumidity)
        Assert.False(Read.Value.IsNoLowerBoundOfHumidity)
        Assert.True(Read.Value.IsNoUpperBoundOfHumidity)
    End Sub

    <Fact>
    Public Sub ThmData_SavedThenReadBack_AndEraseEmptiesTheMemory()
        Dim Saved As Meter.THM_DATA
        Saved.DateTime = New Date(2020, 1, 2, 3, 4, 5)
        Saved.Temperature.RealValue = -12.3
        ' Humidity and wet bulb hold the overload extremes, so the save and read round trip covers
        ' both of them.
        Saved.Humidity.MeterValue = Short.MaxValue
        Saved.WetBulbTemp.MeterValue = Short.MinValue
        Saved.DewPointTemp.RealValue = 7.8
        Dim Read As Meter.THM_DATA? = Nothing
        AddHandler Meter.RecvAckOfReadTHMData, Sub(s, d) Read = d
        Meter.SendCMD_SaveTHMData(2, Saved)
        Meter.SendCMD_ReadTHMData(2)

        Assert.True(WaitFor(Function() Read.HasValue))
        Assert.Equal(Saved, Read.Value)
        ' The StandIn starts with five readings, yet the count reads 3 after saving at index 2,
        ' which is the index plus one.
        Assert.Equal(3, RetrieveDeviceInformation().ThmDataCount)

        Dim Erased As Boolean = False
        AddHandler Meter.RecvAckOfEraseThmData, Sub(s) Erased = True
        Meter.SendCMD_EraseThmData()
        Assert.True(WaitFor(Function() Erased))
        Assert.Equal(0, RetrieveDeviceInformation().ThmDataCount)
    End Sub

    <Fact>
    Public Sub KeyStatus_ChangesTheReportedDisplay()
        Dim Display() As Byte = Nothing
        AddHandler Meter.RecvAckOfQueryDisplayImageData, Sub(s, d) Display = d
        Meter.SendCMD_QueryDisplayImageData()
        Assert.True(WaitFor(Function() Display IsNot Nothing))
        ' The low two bits of display byte 8 give the unit: 1 for °C and 2 for °F.
        Assert.Equal(1, Display(8) And 3) ' °C

        ' REC/C/F (bit 5) pressed and released switches to °F.
        Display = Nothing
        Meter.SendCMD_SendKeyStatus(&H20)
        Meter.SendCMD_SendKeyStatus(0)
        Meter.SendCMD_QueryDisplayImageData()
        Assert.True(WaitFor(Function() Display IsNot Nothing))
        Assert.Equal(2, Display(8) And 3)
    End Sub

    <Fact>
    Public Sub Reports_RaiseTheirEventsAndSetLastThmData()
        Dim Reading As Meter.THM_DATA? = Nothing, Display() As Byte = Nothing
        AddHandler Meter.RecvCmdOfReportTHMData, Sub(s, d) Reading = d
        AddHandler Meter.RecvCmdOfReportDisplayImageData, Sub(s, d) Display = d

        Assert.True(WaitFor(Function() Reading.HasValue AndAlso Display IsNot Nothing, 3000))
        Assert.Equal(11, Display.Length)
        Assert.Equal(Reading.Value, Meter.LastThmData)
        Assert.InRange(Reading.Value.Temperature.RealValue, 19.9, 30.1)
        Assert.InRange(Reading.Value.DewPointTemp.RealValue, -20, Reading.Value.WetBulbTemp.RealValue)
    End Sub

End Class

''' <summary>
''' Pairs the meter with a bare serial end that never answers. The test shows how the meter retries,
''' reports the failure and goes offline.
''' </summary>
Public Class MeterNoAnswerTests

    <Fact>
    Public Sub NoAnswer_GivesOutputErrorAfterMaxTries_ThenOffline()
        Dim Link As String = NewLink()
        Dim Pair As Process = SocatPair(Link & "a", Link & "b")
        Dim Meter As Meter = OpenMeter(Link & "a")
        Dim Peer As Winsoft.ComPort.ComPort = PortControl.NewSerialPort(Link & "b", 38400, Winsoft.ComPort.Parity.None, Winsoft.ComPort.DataBits.Eight, Winsoft.ComPort.StopBits.One)
        ' The peer end is opened so that the retried frames are buffered and can be counted.
        Peer.Open()
        Try
            Dim Events As New List(Of String)
            AddHandler Meter.OutputError, Sub(s, Cmd) Events.Add("OutputError " & Hex(Cmd))
            AddHandler Meter.PortOffline, Sub(s) Events.Add("Offline")
            ' The status is set to Online first so that the later switch to offline raises
            ' PortOffline.
            Meter.SetCommunicationStatus(PortControl.PORT_STATUS.Online)

            Meter.SendCMD_RetrieveDeviceInformation()

            Assert.True(WaitFor(Function() Events.Count = 2))
            Assert.Equal({"OutputError 30", "Offline"}, Events)
            Assert.False(Meter.IsOnline())
            ' Three tries of the same frame reached the other end.
            Assert.Equal(3 * 4, Peer.InputCount())
            ' After giving up, the meter has removed the command &H30 from its output queue.
            Assert.Equal(-1, Meter.OutputQueue_IndexOf(&H30))
        Finally
            ' The cleanup runs even when an assertion fails, so the socat pair is never left
            ' running.
            Meter.Port.Close()
            Peer.Close()
            StopProcess(Pair)
        End Try
    End Sub

End Class

''' <summary>
''' Checks that Misc.ToBytes keeps only the low sixteen bits, whatever the numeric type is.
''' </summary>
Public Class NumberBytesTests

    ''' <summary>The frame's numbers go through these splits: the sign or top bit must not overflow.</summary>
    <Fact>
    Public Sub ToBytes_SplitsNegativeAndTopBitValues()
        Dim Low, High As Byte
        Dim Expected() As Byte = {&HFE, &HFF}
        ' A value of -2 in Short, Integer or Long, and unsigned values with their top bits set,
        ' must all split to FE FF without overflowing.
        For Each Number As Object In New Object() {-2S, -2, -2L, &HFFFFFFFEUI, &HFFFFFFFFFFFFFFFEUL}
            Misc.ToBytes(Number, Low, High)
            Assert.Equal(Expected, New Byte() {Low, High})
        Next
        Assert.Equal(Expected, Misc.ToBytes(&HFFFFFFFFFFFFFFFEUL, 2))
        Dim Buffer(2) As Byte
        ' Writes two bytes from offset 1 and leaves Buffer(0) at zero.
        Misc.ToBytes(&HFFFFFFFFFFFFFFFEUL, Buffer, 1, 2)
        Assert.Equal(New Byte() {0, &HFE, &HFF}, Buffer)
    End Sub

End Class
