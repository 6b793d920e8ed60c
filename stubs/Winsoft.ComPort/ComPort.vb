' Stand-in for the Winsoft ComPort serial component, which no package registry serves. It holds only
' the members and enum values that PortControl uses, and does the work through libc on a Linux tty:
' open (non-blocking, so a port with no carrier never blocks), raw mode and line settings through
' termios, FIONREAD for the count waiting, read, write and tcflush.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Winsoft.ComPort

    Public Enum Parity
        None
        Even
    End Enum

    Public Enum DataBits
        Seven = 7
        Eight = 8
    End Enum

    Public Enum StopBits
        One
    End Enum

    Public Enum DtrControl
        Enabled
    End Enum

    Public Enum RtsControl
        Enabled
    End Enum

    Public Enum XOnXOffControl
        Incoming
    End Enum

    Public Class FlowControl
        Public Dtr As DtrControl
        Public Rts As RtsControl
        Public XOnXOff As XOnXOffControl
    End Class

    Public Class ComPort
        Private Const O_RDWR As Integer = &H2
        Private Const O_NOCTTY As Integer = &H100
        Private Const O_NONBLOCK As Integer = &H800
        Private Const FIONREAD As Integer = &H541B
        Private Const TCSANOW As Integer = 0
        Private Const TCIFLUSH As Integer = 0
        Private Const TCOFLUSH As Integer = 1
        Private Const EAGAIN As Integer = 11
        ' Offsets of c_cflag in struct termios, and of its bits.
        Private Const CFLAG_OFFSET As Integer = 8
        Private Const CSIZE As Integer = &H30
        Private Const PARENB As Integer = &H100

        <DllImport("libc", SetLastError:=True)> Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function close(ByVal fd As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function ioctl(ByVal fd As Integer, ByVal request As Integer, ByRef value As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function tcsetattr(ByVal fd As Integer, ByVal action As Integer, ByVal termios As Byte()) As Integer
        End Function
        <DllImport("libc")> Private Shared Sub cfmakeraw(ByVal termios As Byte())
        End Sub
        <DllImport("libc", SetLastError:=True)> Private Shared Function cfsetspeed(ByVal termios As Byte(), ByVal speed As UInteger) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function tcflush(ByVal fd As Integer, ByVal queue As Integer) As Integer
        End Function

        Private fd As Integer = -1

        Public DeviceName As String = ""
        Public BaudRate As Integer = 9600
        Public Parity As Parity
        Public DataBits As DataBits
        Public StopBits As StopBits
        ''' <summary>
        ''' Open never reads StopBits or FlowControl, so the DTR, RTS and XOn/XOff settings and the
        ''' stop-bit choice have no effect in this stub, whereas the Winsoft component applies the
        ''' line and flow-control settings it is given to the port it opens.
        ''' </summary>
        Public ReadOnly FlowControl As New FlowControl

        Public ReadOnly Property Active() As Boolean
            Get
                Return fd >= 0
            End Get
        End Property

        Private Shared Function Speed(ByVal Baud As Integer) As UInteger
            Select Case Baud
                Case 1200 : Return &O11UI
                Case 2400 : Return &O13UI
                Case 4800 : Return &O14UI
                Case 9600 : Return &O15UI
                Case 19200 : Return &O16UI
                Case 38400 : Return &O17UI
                Case 57600 : Return &O10001UI
                Case 115200 : Return &O10002UI
                Case Else : Throw New IOException("Unsupported baud rate " & Baud)
            End Select
        End Function

        Private Sub Check(ByVal Result As Long, ByVal What As String)
            If Result < 0 Then Throw New IOException(What & " failed on " & DeviceName & ", errno " & Marshal.GetLastWin32Error())
        End Sub

        Public Sub Open()
            If Active Then Exit Sub
            Dim Path As String = DeviceName
            If Path.StartsWith("\\.\") Then Path = Path.Substring(4)
            Dim Handle As Integer = open(Path, O_RDWR Or O_NOCTTY Or O_NONBLOCK)
            Check(Handle, "open")
            Try
                Dim Termios(255) As Byte
                Check(tcgetattr(Handle, Termios), "tcgetattr")
                cfmakeraw(Termios)
                Check(cfsetspeed(Termios, Speed(BaudRate)), "cfsetspeed")
                Dim CFlag As Integer = BitConverter.ToInt32(Termios, CFLAG_OFFSET)
                ' One stop bit; even parity sets PARENB.
                CFlag = (CFlag And Not (CSIZE Or PARENB)) Or ((DataBits - 5) << 4)
                If Parity = Parity.Even Then CFlag = CFlag Or PARENB
                Array.Copy(BitConverter.GetBytes(CFlag), 0, Termios, CFLAG_OFFSET, 4)
                Check(tcsetattr(Handle, TCSANOW, Termios), "tcsetattr")
            Catch
                close(Handle)
                Throw
            End Try
            fd = Handle
        End Sub

        Public Sub Close()
            If Not Active Then Exit Sub
            close(fd)
            fd = -1
        End Sub

        Private Sub CheckOpen()
            If Not Active Then Throw New IOException("Port is not open")
        End Sub

        Public Function InputCount() As Integer
            CheckOpen()
            Dim Count As Integer
            Check(ioctl(fd, FIONREAD, Count), "ioctl")
            Return Count
        End Function

        Public Function ReadBytes(ByVal Count As Integer) As Byte()
            CheckOpen()
            Dim Buffer(Count - 1) As Byte
            Dim Result As Long = read(fd, Buffer, New IntPtr(Count)).ToInt64()
            If Result < 0 AndAlso Marshal.GetLastWin32Error() = EAGAIN Then Result = 0
            Check(Result, "read")
            ReDim Preserve Buffer(CInt(Result) - 1)
            Return Buffer
        End Function

        Public Function ReadString() As String
            Return Text.Encoding.Default.GetString(ReadBytes(InputCount()))
        End Function

        Public Sub WriteBytes(ByVal Data As Byte())
            CheckOpen()
            Dim Done As Integer = 0
            Do While Done < Data.Length
                Dim Part(Data.Length - Done - 1) As Byte
                Array.Copy(Data, Done, Part, 0, Part.Length)
                Dim Result As Long = write(fd, Part, New IntPtr(Part.Length)).ToInt64()
                If Result < 0 AndAlso Marshal.GetLastWin32Error() = EAGAIN Then
                    Threading.Thread.Sleep(1)
                    Continue Do
                End If
                Check(Result, "write")
                Done += CInt(Result)
            Loop
        End Sub

        Public Sub WriteString(ByVal Data As String)
            WriteBytes(Text.Encoding.Default.GetBytes(Data))
        End Sub

        Public Sub PurgeInput()
            CheckOpen()
            Check(tcflush(fd, TCIFLUSH), "tcflush")
        End Sub

        Public Sub PurgeOutput()
            CheckOpen()
            Check(tcflush(fd, TCOFLUSH), "tcflush")
        End Sub
    End Class
End Namespace
