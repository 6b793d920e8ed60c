' Stand-in for the meter itself (a device): it speaks the meter's serial protocol on stdin/stdout, so
' socat can put it behind a pty (stubs/meter.sh). It keeps real state, a clock, a memory of readings,
' alarm bounds, ids and what its display shows, and computes every answer from it. Each second it
' reports the live reading and the display. Each command it gets is written to stderr.
' Arguments: readings to start with, capacity.
Imports System.IO
Imports System.Threading

Module Program
    Const HEAD_COMMAND As Byte = &H2
    Const HEAD_ACK As Byte = &H6
    Const OL As Short = Short.MaxValue
    ' Key bits, as MainForm's METER_BUTTON numbers them.
    Const KEY_POWER As Integer = 0, KEY_TEMP_RH_WB_DP As Integer = 1, KEY_HOLD As Integer = 2, KEY_REC_C_F As Integer = 5
    ' Segment codes of 0-9, "-" and blank.
    ReadOnly Digits() As Byte = {&H3F, &H6, &H5B, &H4F, &H66, &H6D, &H7D, &H7, &H7F, &H6F}
    Const MINUS As Byte = &H40

    ReadOnly Output As Stream = Console.OpenStandardOutput()
    ReadOnly Sync As New Object
    Dim ClockOffset As TimeSpan = TimeSpan.Zero
    Dim Memory As New List(Of Byte())
    Dim Capacity As Integer
    Dim Alarm() As Short = {100, 350, 200, 800}
    ReadOnly MeterId As UInteger = 123456789UI, SensorId As UInteger = 987654UI
    Const SensorFlags As Byte = 0
    Dim MainReading As Integer = 0 ' 0 temperature, 1 wet bulb, 2 dew point
    Dim Fahrenheit, Hold, PowerOff As Boolean
    Dim LastKeys As Byte
    Dim Display(10) As Byte

    Function Clock() As Date
        Return Date.Now + ClockOffset
    End Function

    ''' <summary>Temperature, humidity, wet bulb and dew point (°C, %RH) at a time: slow waves.</summary>
    Function Reading(ByVal Time As Date) As Double()
        Dim Seconds As Double = Time.TimeOfDay.TotalSeconds
        Dim T As Double = 25 + 5 * Math.Sin(2 * Math.PI * Seconds / 600)
        Dim RH As Double = 55 + 15 * Math.Sin(2 * Math.PI * Seconds / 900 + 1)
        Dim Gamma As Double = Math.Log(RH / 100) + 17.62 * T / (243.12 + T)
        Dim DewPoint As Double = 243.12 * Gamma / (17.62 - Gamma)
        Dim WetBulb As Double = T * Math.Atan(0.151977 * Math.Sqrt(RH + 8.313659)) + Math.Atan(T + RH) - Math.Atan(RH - 1.676331) _
                                + 0.00391838 * Math.Pow(RH, 1.5) * Math.Atan(0.023101 * RH) - 4.686035
        Return {T, RH, WetBulb, DewPoint}
    End Function

    Function Tenths(ByVal Value As Double) As Short
        Return CShort(Math.Round(Value * 10))
    End Function

    Function DateBytes(ByVal Time As Date) As Byte()
        Return {CByte(Time.Year - 2000), CByte(Time.Month), CByte(Time.Day), CByte(Time.Hour), CByte(Time.Minute), CByte(Time.Second)}
    End Function

    Function Record(ByVal Time As Date) As Byte()
        Dim Values() As Double = Reading(Time)
        Dim Data As New List(Of Byte)(DateBytes(Time))
        For Each Value As Double In Values
            Data.AddRange(BitConverter.GetBytes(Tenths(Value)))
        Next
        Return Data.ToArray()
    End Function

    ''' <summary>Four digits' segment bytes for a value in tenths, with the point after the third digit.</summary>
    Function DigitBytes(ByVal Value As Short) As Byte()
        Dim Text As String = Math.Abs(CInt(Value)).ToString("00")
        If Value < 0 Then Text = "-" & Text
        Text = Text.PadLeft(4).Substring(Text.PadLeft(4).Length - 4)
        Dim Result(3) As Byte
        For Index As Integer = 0 To 3
            Select Case Text(Index)
                Case "-"c : Result(Index) = MINUS
                Case " "c : Result(Index) = 0
                Case Else : Result(Index) = Digits(AscW(Text(Index)) - AscW("0"c))
            End Select
        Next
        Result(2) = Result(2) Or CByte(&H80)
        Return Result
    End Function

    Sub UpdateDisplay()
        If PowerOff Then
            Display = New Byte(10) {}
            Exit Sub
        End If
        If Hold Then
            Display(8) = Display(8) Or CByte(&H20)
            Exit Sub
        End If
        Dim Values() As Double = Reading(Clock())
        Dim Main As Double = Values(If(MainReading = 0, 0, MainReading + 1))
        If Fahrenheit Then Main = Main * 9 / 5 + 32
        Dim NewDisplay(10) As Byte
        DigitBytes(Tenths(Main)).CopyTo(NewDisplay, 0)
        DigitBytes(Tenths(Values(1))).CopyTo(NewDisplay, 4)
        NewDisplay(8) = CByte(If(Fahrenheit, 2, 1) Or 4 Or If(MainReading = 1, 8, 0) Or If(MainReading = 2, 16, 0))
        Display = NewDisplay
    End Sub

    Sub Send(ByVal Head As Byte, ByVal Command As Byte, ByVal Data() As Byte)
        Dim Frame As New List(Of Byte) From {Head, Command, CByte(Data.Length)}
        Frame.AddRange(Data)
        Dim Sum As Integer = 0
        For Index As Integer = 1 To Frame.Count - 1
            Sum += Frame(Index)
        Next
        Frame.Add(CByte(Sum And &HFF))
        Output.Write(Frame.ToArray(), 0, Frame.Count)
        Output.Flush()
    End Sub

    Sub PressKeys(ByVal Keys As Byte)
        Dim Pressed As Integer = Keys And Not LastKeys
        LastKeys = Keys
        If (Pressed And (1 << KEY_POWER)) <> 0 Then PowerOff = Not PowerOff
        If PowerOff Then Exit Sub
        If (Pressed And (1 << KEY_TEMP_RH_WB_DP)) <> 0 Then MainReading = (MainReading + 1) Mod 3
        If (Pressed And (1 << KEY_REC_C_F)) <> 0 Then Fahrenheit = Not Fahrenheit
        If (Pressed And (1 << KEY_HOLD)) <> 0 Then Hold = Not Hold
    End Sub

    ''' <summary>Answers one command; Nothing means no reply.</summary>
    Function Answer(ByVal Command As Byte, ByVal Data() As Byte) As Byte()
        Select Case Command
            Case &H30
                Return {184, CByte(Memory.Count And &HFF), CByte(Memory.Count >> 8), CByte(Capacity And &HFF), CByte(Capacity >> 8)}
            Case &H31
                Dim Id As UInteger = If(Data(0) = 0, MeterId, SensorId)
                Dim Result As New List(Of Byte) From {Data(0)}
                Result.AddRange(BitConverter.GetBytes(Id))
                Result.Add(SensorFlags)
                Return Result.ToArray()
            Case &H32
                Return Display
            Case &H33
                PressKeys(Data(0))
                UpdateDisplay()
                Return {}
            Case &H40
                ClockOffset = New Date(2000 + Data(0), Data(1), Data(2), Data(3), Data(4), Data(5)) - Date.Now
                Return {}
            Case &H41
                Return DateBytes(Clock())
            Case &H42
                Dim Result As New List(Of Byte)
                For Each Bound As Short In Alarm
                    Result.AddRange(BitConverter.GetBytes(Bound))
                Next
                Return Result.ToArray()
            Case &H43
                For Index As Integer = 0 To 3
                    Alarm(Index) = BitConverter.ToInt16(Data, Index * 2)
                Next
                Return {}
            Case &H50
                Dim Index As Integer = BitConverter.ToUInt16(Data, 0)
                If Index >= Memory.Count Then Return Nothing
                Return Memory(Index)
            Case &H51
                ' A reading saved at an index ends the memory there.
                Dim Index As Integer = BitConverter.ToUInt16(Data, 0)
                If Index > Memory.Count OrElse Index >= Capacity Then Return Nothing
                Memory.RemoveRange(Index, Memory.Count - Index)
                Memory.Add(Data.Skip(2).ToArray())
                Return {}
            Case &H52
                Memory.Clear()
                Return {}
        End Select
        Return Nothing
    End Function

    Sub Reports()
        Do
            Thread.Sleep(1000)
            SyncLock Sync
                UpdateDisplay()
                Send(HEAD_COMMAND, &H60, Record(Clock()))
                Send(HEAD_COMMAND, &H61, Display)
            End SyncLock
        Loop
    End Sub

    Sub Main(ByVal Args() As String)
        Dim Count As Integer = If(Args.Length > 0, CInt(Args(0)), 10)
        Capacity = If(Args.Length > 1, CInt(Args(1)), 100)
        Dim Now As Date = Clock()
        For Index As Integer = Count To 1 Step -1
            Memory.Add(Record(Now.AddMinutes(-Index)))
        Next
        UpdateDisplay()
        Dim Reporter As New Thread(AddressOf Reports) With {.IsBackground = True}
        Reporter.Start()

        Dim Input As Stream = Console.OpenStandardInput()
        Dim Buffer As New List(Of Byte)
        Dim Chunk(255) As Byte
        Do
            Dim Count2 As Integer = Input.Read(Chunk, 0, Chunk.Length)
            If Count2 <= 0 Then Exit Do
            Buffer.AddRange(Chunk.Take(Count2))
            Do While Buffer.Count > 0
                If Buffer(0) <> HEAD_COMMAND Then
                    Buffer.RemoveAt(0)
                    Continue Do
                End If
                If Buffer.Count < 3 OrElse Buffer.Count < Buffer(2) + 4 Then Exit Do
                Dim Frame() As Byte = Buffer.GetRange(0, Buffer(2) + 4).ToArray()
                Dim Sum As Integer = 0
                For Index As Integer = 1 To Frame.Length - 2
                    Sum += Frame(Index)
                Next
                If (Sum And &HFF) <> Frame(Frame.Length - 1) Then
                    Buffer.RemoveAt(0)
                    Continue Do
                End If
                Buffer.RemoveRange(0, Frame.Length)
                Dim Data() As Byte = Frame.Skip(3).Take(Frame(2)).ToArray()
                Console.Error.WriteLine("cmd {0:X2} data {1}", Frame(1), BitConverter.ToString(Data))
                SyncLock Sync
                    Dim Reply() As Byte = Answer(Frame(1), Data)
                    If Reply IsNot Nothing Then Send(HEAD_ACK, Frame(1), Reply)
                End SyncLock
            Loop
        Loop
    End Sub
End Module
