' Wraps a ComPort serial device and three Windows Forms timers. It exposes line settings, open and
' close, and send and read calls that raise events before and after they act. Each instance method
' passes Me to a Shared counterpart that does the work, and the Shared methods raise events
' through private helper subs. An exception from the device while counting input, purging, reading
' or writing closes the port, so callers get False or 0 instead of an exception. The nested
' PORT_TIMER holds the acknowledgement-wait, next-byte and send-polling timers and their
' intervals, and starts them only when its trigger methods are called.
Imports Winsoft.ComPort


Public Class PortControl

    Public MaxCommunicationError As Integer = 3
    Public SerialPort As Winsoft.ComPort.ComPort
    Public Status As PortControl.PORT_STATUS = PortControl.PORT_STATUS.Offline

    Public Enum PORT_STATUS As Integer
        Offline
        Online
    End Enum

    Public IsClosing As Boolean = False


    Public Timer As PORT_TIMER

    Public Shared IsClosingAll As Boolean = False

    Public InputErrorTimes As Integer = 0
    Public OutputErrorTimes As Integer = 0

    ''' <summary>
    ''' Holds the three timers handed in by the owner and the interval each trigger applies. The
    ''' intervals are milliseconds, as Forms.Timer.Interval is, and they take effect only when a
    ''' trigger starts its timer.
    ''' </summary>
    Public Class PORT_TIMER

        Public RecvNextTimer As Timer
        Public WithEvents WaitAckTimer As Timer
        Public SendTimer As Timer

        Public Const DEFAULT_MaxTIME_WaitACK As Integer = 1000
        Public Const DEFAULT_MaxTIME_RecvNextByte As Integer = 100
        Public Const DEFAULT_PollingCYCLE_OutputQueue As Integer = 1000

        Public MaxTIME_WaitACK As Integer = DEFAULT_MaxTIME_WaitACK
        Public MaxTIME_RecvNextByte As Integer = DEFAULT_MaxTIME_RecvNextByte
        Public PollingCYCLE_OutputQueue As Integer = DEFAULT_PollingCYCLE_OutputQueue

        Public Sub New(ByVal NewWaitAckTimer As System.Windows.Forms.Timer, ByVal NewRecvNextTimer As System.Windows.Forms.Timer, ByVal NewSendTimer As System.Windows.Forms.Timer, Optional ByVal intIntervalOfWaitAckTimer As Integer = DEFAULT_MaxTIME_WaitACK, Optional ByVal intIntervalOfRecvNextTimer As Integer = DEFAULT_MaxTIME_RecvNextByte, Optional ByVal intIntervalOfSendTimer As Integer = DEFAULT_PollingCYCLE_OutputQueue)
            Me.WaitAckTimer = NewWaitAckTimer
            Me.RecvNextTimer = NewRecvNextTimer
            Me.SendTimer = NewSendTimer

            Me.MaxTIME_WaitACK = intIntervalOfWaitAckTimer
            Me.MaxTIME_RecvNextByte = intIntervalOfRecvNextTimer
            Me.PollingCYCLE_OutputQueue = intIntervalOfSendTimer
        End Sub

        ''' <summary>
        ''' Stops and drops each timer. The trigger methods and IsWaitACK use the timers without a
        ''' Nothing check, so they must not run after this.
        ''' </summary>
        Public Sub Close()
            If Me.WaitAckTimer IsNot Nothing Then
                Me.WaitAckTimer.Stop()
                Me.WaitAckTimer = Nothing
            End If
            If Me.RecvNextTimer IsNot Nothing Then
                Me.RecvNextTimer.Stop()
                Me.RecvNextTimer = Nothing
            End If
            If Me.SendTimer IsNot Nothing Then
                Me.SendTimer.Stop()
                Me.SendTimer = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Starts send polling unless it is already running. Repeated calls never restart it, so a
        ''' changed PollingCYCLE_OutputQueue applies only on the next start after the timer stops.
        ''' </summary>
        Public Sub Trigger_SendTimer()
            If Me.SendTimer.Enabled Then
                Exit Sub
            End If
            Me.SendTimer.Interval = PollingCYCLE_OutputQueue
            Me.SendTimer.Start()
        End Sub

        Public Sub Trigger_WaitAckTimer()
            Me.Trigger_WaitAckTimer(Me.MaxTIME_WaitACK)
        End Sub

        ''' <summary>
        ''' An Interval of 0 stops the wait instead of starting it. Otherwise a running wait is left
        ''' alone, so the deadline counts from the first trigger: triggering again 600 ms into a
        ''' 1000 ms wait still fires at 1000 ms, not 1600 ms.
        ''' </summary>
        Public Sub Trigger_WaitAckTimer(ByVal Interval As Integer)
            If Interval = 0 Then
                Me.WaitAckTimer.Stop()
                Exit Sub
            End If
            If Me.WaitAckTimer.Enabled Then
                Exit Sub
            End If
            Me.WaitAckTimer.Interval = Interval
            Me.WaitAckTimer.Start()
        End Sub

        ''' <summary>
        ''' Unlike the other triggers, this always restarts the countdown, so it measures the gap
        ''' since the last call. With the default 100 ms, calls every 50 ms keep it from ticking,
        ''' and it ticks 100 ms after the final call.
        ''' </summary>
        Public Sub Trigger_RecvNextTimer()
            Me.RecvNextTimer.Stop()
            Me.RecvNextTimer.Interval = Me.MaxTIME_RecvNextByte
            Me.RecvNextTimer.Start()
        End Sub
    End Class

    ''' <summary>
    ''' Uses the default intervals: a 1000 ms acknowledgement wait, a 100 ms next-byte gap and 1000
    ''' ms send polling.
    ''' </summary>
    Public Sub New(ByVal NewSerialPort As Winsoft.ComPort.ComPort _
                   , ByVal NewWaitAckTimer As Windows.Forms.Timer _
                   , ByVal NewRecvNextTimer As Windows.Forms.Timer _
                   , ByVal NewSendTimer As Windows.Forms.Timer)

        Me.SerialPort = NewSerialPort


        Me.Timer = New PORT_TIMER(NewWaitAckTimer, NewRecvNextTimer, NewSendTimer)

    End Sub

    ''' <summary>
    ''' Passes explicit intervals in milliseconds to PORT_TIMER, in the order acknowledgement wait,
    ''' next-byte gap, send polling.
    ''' </summary>
    Sub New(ByVal NewSerialPort As Winsoft.ComPort.ComPort _
            , ByVal NewWaitAckTimer As Windows.Forms.Timer _
            , ByVal NewRecvNextTimer As Windows.Forms.Timer _
            , ByVal NewSendTimer As Windows.Forms.Timer _
            , ByVal intIntervalOfWaitAckTimer As Integer _
            , ByVal intIntervalOfRecvNextTimer As Integer _
            , ByVal intIntervalOfSendTimer As Integer)

        Me.SerialPort = NewSerialPort
        Me.Timer = New PORT_TIMER(NewWaitAckTimer _
                                  , NewRecvNextTimer _
                                  , NewSendTimer _
                                  , intIntervalOfWaitAckTimer _
                                  , intIntervalOfRecvNextTimer _
                                  , intIntervalOfSendTimer _
                                  )
    End Sub

    ''' <summary>
    ''' Releases the timers and then the port. Afterwards Timer and SerialPort are both Nothing, so
    ''' members that use them must not be called.
    ''' </summary>
    Public Sub Close()

        Dim objTimer As PORT_TIMER

        objTimer = Me.Timer
        If objTimer IsNot Nothing Then
            objTimer.Close()
            objTimer = Nothing
            Me.Timer = Nothing
        End If

        ' ClosePort runs before SerialPort is cleared because it reads IsOpen through SerialPort.
        If Me.SerialPort IsNot Nothing Then
            Me.ClosePort()
            Me.SerialPort = Nothing
        End If

    End Sub

    Public Property PortName() As String
        Get
            ' The name given to the setter: the device name less the "\\.\" prefix. For example,
            ' "\\.\COM3" gives "COM3" and "/dev/ttyS1" stays as it is.
            Return SerialPort.DeviceName.Replace("\\.\", "")
        End Get
        Set(ByVal value As String)
            ' The "\\.\" prefix opens the name as a Windows device path, which COM ports numbered
            ' above 9 need.
            Me.SerialPort.DeviceName = "\\.\" & value
        End Set
    End Property

    Public Property BaudRate() As Integer
        Get
            Return Me.SerialPort.BaudRate
        End Get
        Set(ByVal value As Integer)
            Me.SerialPort.BaudRate = value
        End Set
    End Property

    Public Property ParityBit() As Winsoft.ComPort.Parity
        Get
            Return Me.SerialPort.Parity
        End Get
        Set(ByVal value As Winsoft.ComPort.Parity)
            Me.SerialPort.Parity = value
        End Set
    End Property

    Public Property DataBits() As Winsoft.ComPort.DataBits
        Get
            Return Me.SerialPort.DataBits
        End Get
        Set(ByVal value As Winsoft.ComPort.DataBits)
            Me.SerialPort.DataBits = value
        End Set
    End Property

    Public Property StopBits() As Winsoft.ComPort.StopBits
        Get
            Return Me.SerialPort.StopBits
        End Get
        Set(ByVal value As Winsoft.ComPort.StopBits)
            Me.SerialPort.StopBits = value
        End Set
    End Property

#Region "I/O BUF"

    ''' <summary>
    ''' If the pending count can't be read, the port is closed and 0 is reported, so ReadData sees
    ''' nothing to read and returns False.
    ''' </summary>
    Public ReadOnly Property BytesToRead() As Integer
        Get
            Try
                Return SerialPort.InputCount
            Catch ex As Exception
                ClosePort()
                Return 0
            End Try
        End Get
    End Property

#End Region

#Region "Set/Get the values of properties of object ComPort"

#Region "IsOpen"
    ''' <summary>
    ''' 功　　能：取得serial port通道的連接狀態
    ''' 傳回結果： serial port 通道的連接狀態
    ''' </summary>
    Public ReadOnly Property IsOpen() As Boolean
        Get
            ' Reads SerialPort directly, so this is valid only while SerialPort is set, that is,
            ' before Close.
            Return Me.SerialPort.Active
        End Get
    End Property
#End Region

#End Region

#Region "Constructor of Serial Port"

#Region "NewSerialPort - 產生新的SerialPort"

    ''' <summary>
    ''' 產生新的SerialPort
    ''' </summary>
    ''' <returns>新的SerialPort</returns>
    ''' <remarks></remarks>
    Public Shared Function NewSerialPort() As Winsoft.ComPort.ComPort

        ' The defaults are COM1, 9600 baud, even parity, seven data bits and one stop bit. The
        ' name goes to DeviceName without the "\\.\" prefix that the PortName setter adds.
        NewSerialPort = NewSerialPort("COM1", 9600, Parity.Even, DataBits.Seven, StopBits.[One])

    End Function

#End Region

#Region "NewSerialPort - 產生新的SerialPort"

    ''' <summary>
    ''' 產生新的SerialPort
    ''' </summary>
    ''' <param name="strPortName">通訊連接埠名稱</param>
    ''' <returns>新的SerialPort</returns>
    ''' <remarks></remarks>
    Public Shared Function NewSerialPort( _
        ByVal strPortName As String, _
        ByVal intBaudRate As Integer, _
        ByVal intParity As Winsoft.ComPort.Parity, _
        ByVal intDataBits As Winsoft.ComPort.DataBits, _
        ByVal intStopBits As Winsoft.ComPort.StopBits) As Winsoft.ComPort.ComPort

        Dim objSerialPort As New Winsoft.ComPort.ComPort
        With objSerialPort
            .DeviceName = strPortName
            .BaudRate = intBaudRate
            .Parity = intParity
            .DataBits = intDataBits
            .StopBits = intStopBits
            ' Every port built here gets the same flow control: DTR and RTS enabled and XON/XOFF
            ' set to Incoming.
            .FlowControl.Dtr = Winsoft.ComPort.DtrControl.Enabled
            .FlowControl.Rts = Winsoft.ComPort.RtsControl.Enabled
            .FlowControl.XOnXOff = XOnXOffControl.Incoming
        End With

        Return objSerialPort

    End Function

#End Region

#End Region

    ''' <summary>
    ''' True from Trigger_WaitAckTimer until the wait timer is stopped, for example by
    ''' Trigger_WaitAckTimer(0).
    ''' </summary>
    Public Function IsWaitACK() As Boolean
        Return Me.Timer.WaitAckTimer.Enabled
    End Function

    ''' <summary>
    ''' Does nothing on a closed port, and a failed purge closes it. DiscardOutBuffer follows the
    ''' same rules.
    ''' </summary>
    Public Sub DiscardInBuffer()
        If Me.IsOpen = False Then Exit Sub
        Try
            Me.SerialPort.PurgeInput()
        Catch extInst As Exception
            ClosePort()
        End Try
    End Sub

    Public Sub DiscardOutBuffer()
        If Me.IsOpen = False Then Exit Sub
        Try
            Me.SerialPort.PurgeOutput()
        Catch extInst As Exception
            ClosePort()
        End Try
    End Sub

#Region "OpenPort"

    Public Event PortOpening(ByVal sender As PortControl, ByVal strPortName As String)
    Public Event PortOpened(ByVal sender As PortControl, ByVal strPortName As String)

    ''' <summary>
    ''' These private raisers let the Shared methods raise events on objPort, because RaiseEvent of
    ''' an instance event needs an instance context.
    ''' </summary>
    Private Sub RaiseEvent_PortOpening(ByVal strPortName As String)
        RaiseEvent PortOpening(Me, strPortName)
    End Sub

    Private Sub RaiseEvent_PortOpened(ByVal strPortName As String)
        RaiseEvent PortOpened(Me, strPortName)
    End Sub

    Public Function OpenPort(Optional ByVal strPortName As String = "") As Boolean
        Return PortControl.OpenPort(Me, strPortName)
    End Function

    ''' <summary>
    ''' Closes any open connection first, so reopening under a new name starts from a closed port.
    ''' PortOpening receives the name as passed, which may be empty, while PortOpened receives the
    ''' name actually in use.
    ''' </summary>
    Public Shared Function OpenPort(ByVal objPort As PortControl, Optional ByVal strPortName As String = "") As Boolean

        '開啟設備前, 先關閉連接埠通訊線路
        objPort.ClosePort()

        objPort.RaiseEvent_PortOpening(strPortName)

        Try
            '準備開啟通訊連接埠
            If String.IsNullOrEmpty(strPortName) = False Then
                objPort.PortName = strPortName
            End If
            objPort.SerialPort.Open()
        Catch ex As Exception
            ' A failed open returns False without raising PortOpened, although PortOpening has
            ' already fired.
            Return False
        End Try

        objPort.RaiseEvent_PortOpened(objPort.PortName)
        Return True

    End Function

#End Region

#Region "ClosePort"

    Event PortClosed(ByVal sender As PortControl)
    Event PortClosing(ByVal sender As PortControl)

    Private Sub RaiseEvent_PortClosed()
        RaiseEvent PortClosed(Me)
    End Sub

    Private Sub RaiseEvent_PortClosing()
        RaiseEvent PortClosing(Me)
    End Sub

    Public Sub ClosePort()

        Call PortControl.ClosePort(Me)

    End Sub

    ''' <summary>
    ''' The IsOpen check makes closing a closed port a no-op. IsClosing stops a ClosePort call made
    ''' from a PortClosing or PortClosed handler from starting a second close.
    ''' </summary>
    Public Shared Sub ClosePort(ByVal objPort As PortControl)
        If objPort.IsOpen = False Then Exit Sub
        If objPort.IsClosing Then Exit Sub
        objPort.IsClosing = True

        '准备關閉通訊連接埠
        objPort.RaiseEvent_PortClosing()

        ' Errors from Close are swallowed so that PortClosed is still raised and IsClosing is
        ' reset.
        Try
            '關閉
            objPort.SerialPort.Close()
        Catch ex As Exception
        End Try

        objPort.RaiseEvent_PortClosed()

        objPort.IsClosing = False
    End Sub

#End Region

    Public Event DataSending(ByVal sender As PortControl)
    Public Event DataSent(ByVal sender As PortControl)

    Private Sub RaiseEvent_DataSending()
        RaiseEvent DataSending(Me)
    End Sub

    Private Sub RaiseEvent_DataSent()
        RaiseEvent DataSent(Me)
    End Sub

#Region "SendData"

    Public Function SendData(ByVal bytOutBUF() As Byte) As Boolean
        Return PortControl.SendData(Me, bytOutBUF)
    End Function

    ''' <summary>
    ''' Raises DataSent and returns True once WriteBytes returns. Returns False when the port is not
    ''' open or the write fails, and a failed write closes the port.
    ''' </summary>
    Public Shared Function SendData(ByVal objPort As PortControl, ByVal bytOutBUF() As Byte) As Boolean
        Try
            If objPort.IsOpen Then
                ' DataSending handlers run inside the Try, so an exception from a handler also
                ' closes the port and makes the call return False.
                objPort.RaiseEvent_DataSending()
                objPort.SerialPort.WriteBytes(bytOutBUF)
                objPort.RaiseEvent_DataSent()
                Return True
            End If
        Catch ex As Exception
            objPort.ClosePort()
        End Try

        Return False
    End Function

    Public Function SendData(ByVal OutBUF As String) As Boolean
        Return PortControl.SendData(Me, OutBUF)
    End Function

    ''' <summary>
    ''' Follows the same sequence as the byte overload but writes through WriteString. On a closed
    ''' port it returns False and raises no events.
    ''' </summary>
    Public Shared Function SendData(ByVal objPort As PortControl, ByVal OutBUF As String) As Boolean
        Try
            If objPort.IsOpen Then
                objPort.RaiseEvent_DataSending()
                objPort.SerialPort.WriteString(OutBUF)
                objPort.RaiseEvent_DataSent()
                Return True
            End If
        Catch ex As Exception
            objPort.ClosePort()
        End Try

        Return False
    End Function

#End Region

#Region "ReadData"

    Public Function ReadData(ByRef InBUF() As Byte) As Boolean
        Return PortControl.ReadData(Me, InBUF)
    End Function

    Public Shared Function ReadData(ByVal objPort As PortControl, ByRef InBUF() As Byte) As Boolean

        Dim intInBytes As Integer
        Try
            ' BytesToRead has already closed the port and returned 0 on failure, which leads to
            ' the return-False path with InBUF unchanged.
            intInBytes = objPort.BytesToRead
            If intInBytes = 0 Then Return False
            ReDim InBUF(0 To intInBytes - 1)
            InBUF = objPort.SerialPort.ReadBytes(intInBytes)
            Return True
        Catch ex As Exception
            objPort.ClosePort()
            Return False
        End Try

    End Function

    Public Function ReadData(ByRef InBUF As String) As Boolean
        Return PortControl.ReadData(Me, InBUF)
    End Function

    Public Shared Function ReadData(ByVal objPort As PortControl, ByRef InBUF As String) As Boolean
        Try
            ' The pending count only decides whether to read, and ReadString is called without a
            ' length. InBUF is left unchanged when nothing is pending.
            If objPort.BytesToRead = 0 Then Return False
            InBUF = objPort.SerialPort.ReadString()
        Catch ex As Exception
            objPort.ClosePort()
            Return False
        End Try
        Return True
    End Function

#End Region

End Class
