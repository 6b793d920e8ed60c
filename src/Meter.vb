''' <summary>
''' The meter on a serial port. Frames are head, cmd, len, data, sum with sum = (cmd + len + data) And
''' &amp;HFF; head &amp;H02 is a command or a report, &amp;H06 the acknowledgement of the command with the
''' same cmd. Commands wait in OutputQueue and go out one at a time: the next is sent once the head of
''' the queue is acknowledged.
''' </summary>
Public Class Meter

    ''' <summary>
    ''' ParseInput accepts only these two heads at the front of InputBuffer. Any other byte there is
    ''' dropped, one at a time, until one of them comes.
    ''' </summary>
    Private Const HEAD_COMMAND As Byte = &H2
    Private Const HEAD_ACK As Byte = &H6

    ''' <summary>
    ''' Values &amp;H30 to &amp;H52 go out through SendCMD and are matched to their acknowledgement
    ''' in RecvAck. &amp;H60 and &amp;H61 are never queued: they arrive unasked and are handled in
    ''' RecvCmd.
    ''' </summary>
    Public Enum COMMAND As Byte
        RetrieveDeviceInformation = &H30
        RetrieveDeviceID = &H31
        QueryDisplayImageData = &H32
        SendKeyStatus = &H33
        SetDeviceDateTime = &H40
        GetDeviceDateTime = &H41
        GetAlarmSettings = &H42
        SetAlarmSettings = &H43
        ReadTHMData = &H50
        SaveThmData = &H51
        EraseThmData = &H52
        ReportTHMData = &H60
        ReportDisplayImageData = &H61
    End Enum

    ''' <summary>
    ''' Holds the link, the three timers and the error counters. This class reads and writes its
    ''' Status, OutputErrorTimes and InputErrorTimes directly.
    ''' </summary>
    Public WithEvents Port As PortControl
    ''' <summary>
    ''' Filled only by the acknowledgement of RetrieveDeviceInformation.
    ''' </summary>
    Public MeterINFO As METER_INFO
    ''' <summary>
    ''' Each RetrieveDeviceID acknowledgement updates only the part for its kind. TM184_ID and
    ''' SensorID therefore come from two separate commands.
    ''' </summary>
    Public MeterID As METER_ID
    ''' <summary>
    ''' Set only by an unasked ReportTHMData frame, never by the acknowledgement of ReadTHMData.
    ''' </summary>
    Public LastThmData As THM_DATA

    ''' <summary>
    ''' The three timers are created here and handed to PortControl in the constructor. Because they
    ''' are declared WithEvents, their Tick handlers below run in this class.
    ''' </summary>
    Private WithEvents WaitAckTimer As New Timer
    Private WithEvents RecvNextTimer As New Timer
    Private WithEvents SendTimer As New Timer
    ''' <summary>
    ''' Complete frames. Index 0 is the frame on the wire that is waiting for its acknowledgement.
    ''' Byte 1 of each frame is the command byte, which OutputQueue_IndexOf and RecvAck match on.
    ''' </summary>
    Private OutputQueue As New List(Of Byte())
    ''' <summary>
    ''' Bytes read but not yet parsed. It may hold part of a frame from one tick to the next.
    ''' </summary>
    Private InputBuffer As New List(Of Byte)

    Public Sub New(ByVal strPortName As String, ByVal intBaudRate As Integer, ByVal intParity As Winsoft.ComPort.Parity, _
                   ByVal intDataBits As Winsoft.ComPort.DataBits, ByVal intStopBits As Winsoft.ComPort.StopBits, _
                   ByVal intWaitAck As Integer, ByVal intRecvNextByte As Integer, ByVal intSendCycle As Integer)
        ' The three intervals go to PortControl together with the timers. The port itself is built
        ' by PortControl.NewSerialPort from the line settings.
        Port = New PortControl(PortControl.NewSerialPort(strPortName, intBaudRate, intParity, intDataBits, intStopBits), _
                               WaitAckTimer, RecvNextTimer, SendTimer, intWaitAck, intRecvNextByte, intSendCycle)
    End Sub

#Region "Structures"

    ''' <summary>
    ''' Taken from the second flag bit of a sensor-ID acknowledgement, so 0 gives SYH and 1 gives
    ''' OTHER.
    ''' </summary>
    Public Enum HUMIDITY_SENSOR As Integer
        SYH
        OTHER
    End Enum

    Public Structure METER_INFO
        Public Enum PRODUCT_ID As Byte
            ''' <summary>
            ''' The product byte is cast without a check, so any other byte keeps its number as an
            ''' unnamed value.
            ''' </summary>
            TM_184 = 184
        End Enum
        Public ProductID As PRODUCT_ID
        Public ThmDataCount As Integer
        Public MaxThmData As Integer
    End Structure

    Public Structure METER_ID
        ''' <summary>
        ''' Sent as the single data byte of RetrieveDeviceID. The acknowledgement echoes it in its
        ''' first data byte.
        ''' </summary>
        Public Enum ID_KIND As Byte
            TM184 = 0
            SENSOR = 1
        End Enum
        ''' <summary>
        ''' Set when the acknowledged kind is anything but 1; SensorID is set only for kind 1.
        ''' </summary>
        Public TM184_ID As UInt32
        Public SensorID As UInt32
        Public IsManuCalibrated As Boolean
        Public HumiditySensor As HUMIDITY_SENSOR
    End Structure

    ''' <summary>
    ''' On the wire a record is 14 bytes: six date bytes, then temperature, humidity, wet bulb and
    ''' dew point as two bytes each at offsets 6, 8, 10 and 12.
    ''' </summary>
    Public Structure THM_DATA
        Implements IComparable

        Public DateTime As Date
        Public Temperature As TEMPERATURE_DATA
        Public Humidity As HUMIDITY_DATA
        Public WetBulbTemp As TEMPERATURE_DATA
        Public DewPointTemp As TEMPERATURE_DATA

        ''' <summary>
        ''' Orders by DateTime alone, so sorting a list of records puts them in time order. An
        ''' object that is not a THM_DATA makes CType throw. Nothing converts to a default record,
        ''' whose date is Date.MinValue.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Return DateTime.CompareTo(CType(obj, THM_DATA).DateTime)
        End Function

        ''' <summary>
        ''' A value in tenths as the meter keeps it: 253 = 25.3 °C; 32767 is "OL", -32768 is "-OL".
        ''' </summary>
        Public Structure TEMPERATURE_DATA
            Public Enum TEMPERATURE_UNIT As Integer
                Celsius = 0
                Fahrenheit = 1
            End Enum

            Public MeterValue As Int16

            Public Property RealValue() As Double
                Get
                    ' VB's / divides as Double, so 253 gives 25.3 and -5 gives -0.5.
                    Return MeterValue / 10
                End Get
                Set(ByVal value As Double)
                    ' Math.Round rounds halves to even: 2.25 becomes 22.5, rounds to 22 and reads
                    ' back as 2.2. A value of 3276.7 stores 32767 and so reads as OL. Anything
                    ' beyond the Int16 range makes CShort throw.
                    MeterValue = CShort(Math.Round(value * 10))
                End Set
            End Property

            Public ReadOnly Property IsUpperOverload() As Boolean
                Get
                    Return MeterValue = Int16.MaxValue
                End Get
            End Property

            Public ReadOnly Property IsLowerOverload() As Boolean
                Get
                    Return MeterValue = Int16.MinValue
                End Get
            End Property

            Public ReadOnly Property IsOverload() As Boolean
                Get
                    Return IsUpperOverload OrElse IsLowerOverload
                End Get
            End Property

            ''' <summary>
            ''' Assumes MeterValue holds Celsius, which is how the Fahrenheit overload treats it
            ''' too.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return ToString(TEMPERATURE_UNIT.Celsius)
            End Function

            Public Overloads Function ToString(ByVal Unit As TEMPERATURE_UNIT) As String
                If IsUpperOverload Then Return "OL"
                If IsLowerOverload Then Return "-OL"
                ' With MeterValue 253: 25.3 * 9 / 5 + 32 = 77.54, rounded to 77.5.
                If Unit = TEMPERATURE_UNIT.Fahrenheit Then Return ToFahrenheit(RealValue).ToString("0.0")
                Return RealValue.ToString("0.0")
            End Function

            ''' <summary>
            ''' Conversions keep the meter's resolution of one decimal.
            ''' </summary>
            Public Shared Function ToFahrenheit(ByVal Celsius As Double) As Double
                ' For example, 25.3 gives 77.54 and is rounded to 77.5, while -40 maps to -40.
                Return Math.Round(Celsius * 9 / 5 + 32, 1)
            End Function

            Public Shared Function ToCelsius(ByVal Fahrenheit As Double) As Double
                ' For example, 77.5 gives 25.277… and is rounded to 25.3, so a round trip through
                ' 77.5 returns 25.3.
                Return Math.Round((Fahrenheit - 32) * 5 / 9, 1)
            End Function
        End Structure

        ''' <summary>
        ''' %RH in tenths; 32767 is "OL".
        ''' </summary>
        Public Structure HUMIDITY_DATA
            ''' <summary>
            ''' Unlike temperature, only Int16.MaxValue is treated as overload here. A stored -32768
            ''' reads as -3276.8.
            ''' </summary>
            Public MeterValue As Int16

            Public Property RealValue() As Double
                Get
                    Return MeterValue / 10
                End Get
                Set(ByVal value As Double)
                    MeterValue = CShort(Math.Round(value * 10))
                End Set
            End Property

            Public ReadOnly Property IsOverload() As Boolean
                Get
                    Return MeterValue = Int16.MaxValue
                End Get
            End Property

            Public Overrides Function ToString() As String
                If IsOverload Then Return "OL"
                Return RealValue.ToString("0.0")
            End Function
        End Structure
    End Structure

    ''' <summary>
    ''' An overload value ("OL" or "-OL") in a bound means the bound is not set.
    ''' </summary>
    Public Structure METER_ALARM
        ''' <summary>
        ''' Sent and received in this order, at data offsets 0, 2, 4 and 6.
        ''' </summary>
        Public LowerBoundOfTemperature As THM_DATA.TEMPERATURE_DATA
        Public UpperBoundOfTemperature As THM_DATA.TEMPERATURE_DATA
        Public LowerBoundOfHumidity As THM_DATA.HUMIDITY_DATA
        Public UpperBoundOfHumidity As THM_DATA.HUMIDITY_DATA

        ''' <summary>
        ''' These properties set a bound in real units through RealValue, with its rounding. Setting
        ''' 3276.7 turns the bound into "not set".
        ''' </summary>
        Public Property RealValueOfLowerBoundOfTemperature() As Double
            Get
                Return LowerBoundOfTemperature.RealValue
            End Get
            Set(ByVal value As Double)
                LowerBoundOfTemperature.RealValue = value
            End Set
        End Property

        Public Property RealValueOfUpperBoundOfTemperature() As Double
            Get
                Return UpperBoundOfTemperature.RealValue
            End Get
            Set(ByVal value As Double)
                UpperBoundOfTemperature.RealValue = value
            End Set
        End Property

        Public Property RealValueOfLowerBoundOfHumidity() As Double
            Get
                Return LowerBoundOfHumidity.RealValue
            End Get
            Set(ByVal value As Double)
                LowerBoundOfHumidity.RealValue = value
            End Set
        End Property

        Public Property RealValueOfUpperBoundOfHumidity() As Double
            Get
                Return UpperBoundOfHumidity.RealValue
            End Get
            Set(ByVal value As Double)
                UpperBoundOfHumidity.RealValue = value
            End Set
        End Property

        ''' <summary>
        ''' TEMPERATURE_DATA.IsOverload matches both 32767 and -32768, so either value means there
        ''' is no bound.
        ''' </summary>
        Public ReadOnly Property IsNoLowerBoundOfTemperature() As Boolean
            Get
                Return LowerBoundOfTemperature.IsOverload
            End Get
        End Property

        Public ReadOnly Property IsNoUpperBoundOfTemperature() As Boolean
            Get
                Return UpperBoundOfTemperature.IsOverload
            End Get
        End Property

        Public ReadOnly Property IsNoLowerBoundOfHumidity() As Boolean
            Get
                ' HUMIDITY_DATA.IsOverload sees only 32767. -32768 is tested here as well, so both
                ' marks mean "not set", as they do for temperature.
                Return LowerBoundOfHumidity.MeterValue = Int16.MinValue OrElse LowerBoundOfHumidity.IsOverload
            End Get
        End Property

        Public ReadOnly Property IsNoUpperBoundOfHumidity() As Boolean
            Get
                Return UpperBoundOfHumidity.MeterValue = Int16.MinValue OrElse UpperBoundOfHumidity.IsOverload
            End Get
        End Property
    End Structure

#End Region

#Region "Events"

    Public Event PortOnline(ByVal objMeter As Meter)
    Public Event PortOffline(ByVal objMeter As Meter)
    ''' <summary>
    ''' Carries the command byte of the queue head that was dropped after the last retry.
    ''' </summary>
    Public Event OutputError(ByVal objMeter As Meter, ByVal Command As Byte)

    ''' <summary>
    ''' Each of these is raised from RecvAck after the matching head has left OutputQueue.
    ''' Acknowledgements of SendKeyStatus and SetDeviceDateTime raise no event.
    ''' </summary>
    Public Event RecvAckOfRetrieveDeviceInformation(ByVal objMeter As Meter, ByVal MeterINFO As METER_INFO)
    Public Event RecvAckOfRetrieveDeviceID(ByVal objMeter As Meter, ByVal IdKind As METER_ID.ID_KIND, ByVal ID As UInt32, ByVal IsManuCalibrated As Boolean, ByVal HumiditySensor As HUMIDITY_SENSOR)
    Public Event RecvAckOfQueryDisplayImageData(ByVal objMeter As Meter, ByVal bytData() As Byte)
    Public Event RecvAckOfGetDeviceDateTime(ByVal objMeter As Meter, ByVal DateTime As Date)
    Public Event RecvAckOfGetAlarmSettings(ByVal objMeter As Meter, ByVal AlarmSettings As METER_ALARM)
    Public Event RecvAckOfSetAlarmSettings(ByVal objMeter As Meter)
    Public Event RecvAckOfReadTHMData(ByVal objMeter As Meter, ByVal ThmData As THM_DATA)
    Public Event RecvAckOfSaveThmData(ByVal objMeter As Meter)
    Public Event RecvAckOfEraseThmData(ByVal objMeter As Meter)

    ''' <summary>
    ''' Raised for every unasked frame, whatever is waiting in OutputQueue.
    ''' </summary>
    Public Event RecvCmdOfReportTHMData(ByVal objMeter As Meter, ByVal ThmData As THM_DATA)
    Public Event RecvCmdOfReportDisplayImageData(ByVal objMeter As Meter, ByVal bytData() As Byte)

#End Region

#Region "Status"

    ''' <summary>
    ''' Inside this class Status is only ever set to Offline. Online comes only from a call to
    ''' SetCommunicationStatus from outside.
    ''' </summary>
    Public Function IsOnline() As Boolean
        Return Port.Status = PortControl.PORT_STATUS.Online
    End Function

    ''' <summary>
    ''' PortOnline and PortOffline are raised only on a change. A closed port is always Offline.
    ''' </summary>
    Public Sub SetCommunicationStatus(ByVal Status As PortControl.PORT_STATUS)
        ' Even a request for Online is turned into Offline while the port is closed.
        If Not Port.IsOpen Then Status = PortControl.PORT_STATUS.Offline
        ' Because of this check, repeated Offline calls (a port close and later failed retries)
        ' raise PortOffline once.
        If Port.Status = Status Then Exit Sub
        Port.Status = Status
        If Status = PortControl.PORT_STATUS.Online Then
            RaiseEvent PortOnline(Me)
        Else
            RaiseEvent PortOffline(Me)
        End If
    End Sub

    ''' <summary>
    ''' Drops queued and part-read frames and resets both error counters. It ends the
    ''' acknowledgement wait with the same call RecvAck uses, so the next SendCMD goes out at once.
    ''' SendTimer stops itself on its next tick, since the queue is now empty.
    ''' </summary>
    Public Sub ClearCommunicationBuffer()
        OutputQueue.Clear()
        InputBuffer.Clear()
        Port.Timer.Trigger_WaitAckTimer(0)
        Port.OutputErrorTimes = 0
        Port.InputErrorTimes = 0
        Port.DiscardInBuffer()
        Port.DiscardOutBuffer()
    End Sub

    Private Sub Port_PortOpened(ByVal sender As PortControl, ByVal strPortName As String) Handles Port.PortOpened
        ' Bytes from before the open must not start a frame, so they are cleared before polling
        ' starts. RecvNextTimer_Tick stops the timer again when the port closes.
        InputBuffer.Clear()
        Port.Timer.Trigger_RecvNextTimer()
    End Sub

    Private Sub Port_PortClosed(ByVal sender As PortControl) Handles Port.PortClosed
        ' The queue is kept here. If it is not cleared, retries run out later and
        ' WaitAckTimer_Tick empties it.
        SetCommunicationStatus(PortControl.PORT_STATUS.Offline)
    End Sub

#End Region

#Region "Output"

    Public Function OutputQueue_IndexOf(ByVal bytCommand As Byte) As Integer
        ' Returns -1 when the command is not queued. It returns 0 when the command is the one
        ' already sent and waiting for its acknowledgement.
        Return OutputQueue.FindIndex(Function(Frame) Frame(1) = bytCommand)
    End Function

    Private Sub SendCMD(ByVal Cmd As COMMAND, ByVal ParamArray Data() As Byte)
        ' While PortControl is closing all ports, nothing is queued.
        If PortControl.IsClosingAll Then Exit Sub
        ' The upper bound is Data.Length + 3, so the frame has Data.Length + 4 bytes. A command
        ' with no data is 4 bytes, for example 02 30 00 30. More than 255 data bytes makes CByte
        ' on the length throw.
        Dim Frame(Data.Length + 3) As Byte
        Frame(0) = HEAD_COMMAND
        Frame(1) = Cmd
        Frame(2) = CByte(Data.Length)
        Data.CopyTo(Frame, 3)
        ' The last byte is still 0 here, and CheckSum skips it anyway.
        Frame(Frame.Length - 1) = CheckSum(Frame)
        OutputQueue.Add(Frame)
        ' SendNext sends at once only when no acknowledgement is awaited. Otherwise the frame
        ' waits, and SendTimer's Tick keeps calling SendNext until the queue is empty.
        SendNext()
        Port.Timer.Trigger_SendTimer()
    End Sub

    ''' <summary>
    ''' Adds bytes 1 to Length-2, so the head and the sum byte itself are left out. The same
    ''' function builds outgoing sums and checks incoming ones. For 02 31 01 01 ?? the sum is
    ''' &amp;H31 + 1 + 1 = &amp;H33.
    ''' </summary>
    Private Shared Function CheckSum(ByVal Frame() As Byte) As Byte
        Dim Sum As Integer = 0
        For Index As Integer = 1 To Frame.Length - 2
            Sum += Frame(Index)
        Next
        Return CByte(Sum And &HFF)
    End Function

    ''' <summary>
    ''' Sends the head of the queue unless an acknowledgement is still awaited.
    ''' </summary>
    Private Sub SendNext()
        If PortControl.IsClosingAll OrElse OutputQueue.Count = 0 OrElse Port.IsWaitACK Then Exit Sub
        ' The head stays in the queue after sending. Only RecvAck or the retry limit removes it,
        ' so a resend reuses the same frame.
        Port.SendData(OutputQueue(0))
        Port.Timer.Trigger_WaitAckTimer()
    End Sub

    Private Sub SendTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendTimer.Tick
        ' SendCMD restarts the timer, so stopping it here loses nothing.
        If OutputQueue.Count = 0 Then SendTimer.Stop()
        SendNext()
    End Sub

    ''' <summary>
    ''' No acknowledgement in time: the head is sent again, and after MaxCommunicationError tries the
    ''' queue is dropped and the meter goes Offline.
    ''' </summary>
    Private Sub WaitAckTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WaitAckTimer.Tick
        ' Ends the current wait first, with the same call RecvAck uses, before a resend starts a
        ' new one.
        Port.Timer.Trigger_WaitAckTimer(0)
        ' The queue may have been emptied by ClearCommunicationBuffer, and then the timeout counts
        ' as no error.
        If OutputQueue.Count = 0 Then Exit Sub
        Port.OutputErrorTimes += 1
        ' With MaxCommunicationError = 3, the first two timeouts resend and the third drops the
        ' queue. The head goes out three times in all.
        If Port.OutputErrorTimes < Port.MaxCommunicationError Then
            SendNext()
            Exit Sub
        End If
        ' The command byte is read before the Clear so the event can still report it.
        Dim bytCommand As Byte = OutputQueue(0)(1)
        ' The whole queue is dropped, not only the head, and every later command is lost with it.
        OutputQueue.Clear()
        Port.OutputErrorTimes = 0
        RaiseEvent OutputError(Me, bytCommand)
        SetCommunicationStatus(PortControl.PORT_STATUS.Offline)
    End Sub

    Public Sub SendCMD_RetrieveDeviceInformation()
        SendCMD(COMMAND.RetrieveDeviceInformation)
    End Sub

    Public Sub SendCMD_RetrieveDeviceID(ByVal IdKind As METER_ID.ID_KIND)
        ' The ParamArray turns the kind into a single data byte.
        SendCMD(COMMAND.RetrieveDeviceID, IdKind)
    End Sub

    Public Sub SendCMD_QueryDisplayImageData()
        SendCMD(COMMAND.QueryDisplayImageData)
    End Sub

    Public Sub SendCMD_SendKeyStatus(ByVal KeyMap As Byte)
        SendCMD(COMMAND.SendKeyStatus, KeyMap)
    End Sub

    Public Sub SendCMD_SetDeviceDateTime(ByVal DateTime As Date)
        SendCMD(COMMAND.SetDeviceDateTime, DateTimeToBytes(DateTime))
    End Sub

    Public Sub SendCMD_GetDeviceDateTime()
        SendCMD(COMMAND.GetDeviceDateTime)
    End Sub

    Public Sub SendCMD_GetAlarmSettings()
        SendCMD(COMMAND.GetAlarmSettings)
    End Sub

    Public Sub SendCMD_SetAlarmSettings(ByVal AlarmSettings As METER_ALARM)
        ' Eight bytes hold four Int16 values of two bytes each, written by ToBytes in the order of
        ' METER_ALARM.
        Dim Data(7) As Byte
        ToBytes(AlarmSettings.LowerBoundOfTemperature.MeterValue, Data, 0, 2)
        ToBytes(AlarmSettings.UpperBoundOfTemperature.MeterValue, Data, 2, 2)
        ToBytes(AlarmSettings.LowerBoundOfHumidity.MeterValue, Data, 4, 2)
        ToBytes(AlarmSettings.UpperBoundOfHumidity.MeterValue, Data, 6, 2)
        SendCMD(COMMAND.SetAlarmSettings, Data)
    End Sub

    Public Sub SendCMD_ReadTHMData(ByVal Index As Integer)
        ' CUShort throws for an index below 0 or above 65535.
        SendCMD(COMMAND.ReadTHMData, ToBytes(CUShort(Index), 2))
    End Sub

    Public Sub SendCMD_SaveTHMData(ByVal Index As Integer, ByVal ThmData As THM_DATA)
        ' Two index bytes followed by the 14-byte record.
        Dim Data(15) As Byte
        ToBytes(CUShort(Index), Data, 0, 2)
        ThmDataToBytes(ThmData).CopyTo(Data, 2)
        SendCMD(COMMAND.SaveThmData, Data)
    End Sub

    Public Sub SendCMD_EraseThmData()
        SendCMD(COMMAND.EraseThmData)
    End Sub

    Private Shared Function DateTimeToBytes(ByVal DateTime As Date) As Byte()
        ' One byte per field with the year stored as Year - 2000. CByte throws for years before
        ' 2000 or after 2255.
        Return New Byte() {CByte(DateTime.Year - 2000), CByte(DateTime.Month), CByte(DateTime.Day), _
                           CByte(DateTime.Hour), CByte(DateTime.Minute), CByte(DateTime.Second)}
    End Function

    Private Shared Function ThmDataToBytes(ByVal ThmData As THM_DATA) As Byte()
        ' Six date bytes, then four two-byte values: the same layout BytesToThmData reads back.
        Dim Data(13) As Byte
        DateTimeToBytes(ThmData.DateTime).CopyTo(Data, 0)
        ToBytes(ThmData.Temperature.MeterValue, Data, 6, 2)
        ToBytes(ThmData.Humidity.MeterValue, Data, 8, 2)
        ToBytes(ThmData.WetBulbTemp.MeterValue, Data, 10, 2)
        ToBytes(ThmData.DewPointTemp.MeterValue, Data, 12, 2)
        Return Data
    End Function

#End Region

#Region "Input"

    ''' <summary>
    ''' Polls the port while it is open. A part frame with no new byte for one interval is dropped.
    ''' </summary>
    Private Sub RecvNextTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecvNextTimer.Tick
        ' The timer stops itself once the port is closed; Port_PortOpened starts it again.
        If Not Port.IsOpen Then
            RecvNextTimer.Stop()
            Exit Sub
        End If
        Dim Data() As Byte = Nothing
        ' When ReadData returns True, its bytes are appended and parsed. A tick with nothing new
        ' while a part frame waits drops that part and counts an input error. A frame split by a
        ' gap longer than one interval is therefore lost.
        If Port.ReadData(Data) Then
            InputBuffer.AddRange(Data)
            ParseInput()
        ElseIf InputBuffer.Count > 0 Then
            InputBuffer.Clear()
            Port.InputErrorTimes += 1
        End If
    End Sub

    Private Sub ParseInput()
        Do While InputBuffer.Count > 0
            If InputBuffer(0) <> HEAD_COMMAND AndAlso InputBuffer(0) <> HEAD_ACK Then
                ' Skips noise until a head byte is at the front.
                InputBuffer.RemoveAt(0)
                Continue Do
            End If
            ' The whole frame is the length byte + 4 bytes. With a length of 5 it needs 9 bytes;
            ' until they are all here, the part frame stays for the next tick.
            If InputBuffer.Count < 3 OrElse InputBuffer.Count < InputBuffer(2) + 4 Then Exit Do
            Dim Frame() As Byte = InputBuffer.GetRange(0, InputBuffer(2) + 4).ToArray()
            ' Only one byte is dropped on a bad sum, because a real head may sit inside the bytes
            ' just taken.
            If CheckSum(Frame) <> Frame(Frame.Length - 1) Then
                ' Not a frame: look for the next head.
                InputBuffer.RemoveAt(0)
                Port.InputErrorTimes += 1
                Continue Do
            End If
            ' The frame leaves the buffer before it is handled, so a handler that throws does not
            ' see it again.
            InputBuffer.RemoveRange(0, Frame.Length)
            ' The upper bound is Frame.Length - 5, giving exactly the length-byte count of data. A
            ' length of 0 gives an empty array.
            Dim Data(Frame.Length - 5) As Byte
            Array.Copy(Frame, 3, Data, 0, Data.Length)
            If Frame(0) = HEAD_ACK Then
                RecvAck(Frame(1), Data)
            Else
                RecvCmd(Frame(1), Data)
            End If
        Loop
    End Sub

    Private Shared Function BytesToDateTime(ByVal Data() As Byte, ByVal Start As Integer) As Date
        ' The year is 2000 + the byte. A field out of range (month 0, for example) makes the Date
        ' constructor throw.
        Return New Date(2000 + Data(Start), Data(Start + 1), Data(Start + 2), Data(Start + 3), Data(Start + 4), Data(Start + 5))
    End Function

    ''' <summary>
    ''' Reads 14 bytes from offset 0. Data that is shorter makes the indexing throw.
    ''' </summary>
    Private Shared Function BytesToThmData(ByVal Data() As Byte) As THM_DATA
        Dim ThmData As THM_DATA
        ThmData.DateTime = BytesToDateTime(Data, 0)
        ThmData.Temperature.MeterValue = ToInt16(Data, 6, 2)
        ThmData.Humidity.MeterValue = ToInt16(Data, 8, 2)
        ThmData.WetBulbTemp.MeterValue = ToInt16(Data, 10, 2)
        ThmData.DewPointTemp.MeterValue = ToInt16(Data, 12, 2)
        Return ThmData
    End Function

    Private Sub RecvCmd(ByVal bytCommand As Byte, ByVal Data() As Byte)
        ' A HEAD_COMMAND frame with any other command byte is ignored.
        Select Case bytCommand
            Case COMMAND.ReportTHMData
                LastThmData = BytesToThmData(Data)
                RaiseEvent RecvCmdOfReportTHMData(Me, LastThmData)
            Case COMMAND.ReportDisplayImageData
                RaiseEvent RecvCmdOfReportDisplayImageData(Me, Data)
        End Select
    End Sub

    ''' <summary>
    ''' Only the acknowledgement of the head of the queue counts: it ends the wait, drops the head,
    ''' raises its event and lets the next command go.
    ''' </summary>
    Private Sub RecvAck(ByVal bytCommand As Byte, ByVal Data() As Byte)
        ' An acknowledgement for anything but the head is ignored, including a late one for a
        ' command already dropped. It neither ends the wait nor resets the counter.
        If OutputQueue.Count = 0 OrElse OutputQueue(0)(1) <> bytCommand Then Exit Sub
        Port.Timer.Trigger_WaitAckTimer(0)
        Port.OutputErrorTimes = 0
        ' The head is removed before the event, so OutputQueue_IndexOf no longer finds it inside a
        ' handler.
        OutputQueue.RemoveAt(0)

        ' Acknowledgements of SendKeyStatus and SetDeviceDateTime match no case. They still free
        ' the queue and release the next command, but raise no event.
        Select Case bytCommand
            Case COMMAND.RetrieveDeviceInformation
                ' The data is the product byte, then the stored record count at offsets 1-2 and
                ' the capacity at offsets 3-4.
                MeterINFO.ProductID = CType(Data(0), METER_INFO.PRODUCT_ID)
                MeterINFO.ThmDataCount = ToUInt16(Data, 1, 2)
                MeterINFO.MaxThmData = ToUInt16(Data, 3, 2)
                RaiseEvent RecvAckOfRetrieveDeviceInformation(Me, MeterINFO)
            Case COMMAND.RetrieveDeviceID
                ' The kind is taken from the acknowledgement's first data byte, not from the
                ' queued frame.
                Dim IdKind As METER_ID.ID_KIND = CType(Data(0), METER_ID.ID_KIND)
                Dim ID As UInt32 = ToUInt32(Data, 1, 4)
                If IdKind = METER_ID.ID_KIND.SENSOR Then
                    MeterID.SensorID = ID
                    ' Byte 5 holds flags: bit 0 gives manual calibration, bit 1 the sensor type.
                    MeterID.IsManuCalibrated = BitValue(Data(5), 0) = 1
                    MeterID.HumiditySensor = CType(BitValue(Data(5), 1), HUMIDITY_SENSOR)
                Else
                    MeterID.TM184_ID = ID
                End If
                ' For the TM184 kind, the event passes the flags still held in MeterID from an
                ' earlier sensor acknowledgement. If there was none, they are False and SYH.
                RaiseEvent RecvAckOfRetrieveDeviceID(Me, IdKind, ID, MeterID.IsManuCalibrated, MeterID.HumiditySensor)
            Case COMMAND.QueryDisplayImageData
                RaiseEvent RecvAckOfQueryDisplayImageData(Me, Data)
            Case COMMAND.GetDeviceDateTime
                RaiseEvent RecvAckOfGetDeviceDateTime(Me, BytesToDateTime(Data, 0))
            Case COMMAND.GetAlarmSettings
                Dim AlarmSettings As METER_ALARM
                AlarmSettings.LowerBoundOfTemperature.MeterValue = ToInt16(Data, 0, 2)
                AlarmSettings.UpperBoundOfTemperature.MeterValue = ToInt16(Data, 2, 2)
                AlarmSettings.LowerBoundOfHumidity.MeterValue = ToInt16(Data, 4, 2)
                AlarmSettings.UpperBoundOfHumidity.MeterValue = ToInt16(Data, 6, 2)
                RaiseEvent RecvAckOfGetAlarmSettings(Me, AlarmSettings)
            Case COMMAND.SetAlarmSettings
                RaiseEvent RecvAckOfSetAlarmSettings(Me)
            Case COMMAND.ReadTHMData
                RaiseEvent RecvAckOfReadTHMData(Me, BytesToThmData(Data))
            Case COMMAND.SaveThmData
                RaiseEvent RecvAckOfSaveThmData(Me)
            Case COMMAND.EraseThmData
                RaiseEvent RecvAckOfEraseThmData(Me)
        End Select

        ' Releases the next queued command now that the head is gone.
        SendNext()
    End Sub

#End Region

End Class
