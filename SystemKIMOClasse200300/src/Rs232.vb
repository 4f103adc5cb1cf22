Imports System.Runtime.InteropServices

''' <summary>
''' Serial port of the library. Port n is the device "COM" &amp; n, opened as a path relative to the
''' working directory (a link to a serial device or to a pseudo-terminal). The port is driven through
''' libc (open, termios, poll, read, write), which works on serial devices and pseudo-terminals alike.
''' </summary>
Public Class Rs232
    Implements I_RS232

    Public Enum DataParity
        Parity_None = 0
    End Enum

    Public Enum DataStopBit
        StopBit_1 = 1
    End Enum

    Public Enum Mode
        NonOverlapped = 0
    End Enum

    ''' <summary>
    ''' These are the Linux values for the open flags, the immediate mode of tcsetattr, the
    ''' both-queues selector of tcflush and the poll input event. O_NOCTTY stops the port from
    ''' becoming the process's controlling terminal.
    ''' </summary>
    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const TCSANOW As Integer = 0
    Private Const TCIOFLUSH As Integer = 2
    Private Const POLLIN As Short = 1

    <DllImport("libc", EntryPoint:="open", SetLastError:=True)>
    Private Shared Function c_open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="close")>
    Private Shared Function c_close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="read")>
    Private Shared Function c_read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="write")>
    Private Shared Function c_write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="poll")>
    Private Shared Function c_poll(ByVal fds As Integer(), ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="tcgetattr")>
    Private Shared Function c_tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc", EntryPoint:="tcsetattr")>
    Private Shared Function c_tcsetattr(ByVal fd As Integer, ByVal action As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc", EntryPoint:="cfmakeraw")>
    Private Shared Sub c_cfmakeraw(ByVal termios As Byte())
    End Sub
    <DllImport("libc", EntryPoint:="cfsetspeed")>
    Private Shared Function c_cfsetspeed(ByVal termios As Byte(), ByVal speed As UInteger) As Integer
    End Function
    <DllImport("libc", EntryPoint:="tcflush")>
    Private Shared Function c_tcflush(ByVal fd As Integer, ByVal queue As Integer) As Integer
    End Function

    ''' <summary>
    ''' Fd is the libc descriptor and is -1 while closed; IsOpen depends only on it.
    ''' </summary>
    Private Fd As Integer = -1
    Private m_BaudRate As Integer = 19200
    Private m_BufferSize As Integer = 32
    Private m_Input As Byte() = New Byte() {}

    Public Port As Integer = 1
    Public Timeout As Integer = 1000
    Public WorkingMode As Mode = Mode.NonOverlapped

    Public ReadOnly Property BufferSize() As Integer
        Get
            Return m_BufferSize
        End Get
    End Property

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return Fd >= 0
        End Get
    End Property

    ''' <summary>Bytes of the last read.</summary>
    Public ReadOnly Property InputStream() As Byte()
        Get
            Return m_Input
        End Get
    End Property

    Public Overloads Sub Open() Implements I_RS232.Open
        If IsOpen Then Close()
        ' The path is relative, so "COM1" is looked up in the current working directory. A failed
        ' open throws with the error code captured through SetLastError.
        Dim Handle As Integer = c_open("COM" & Port, O_RDWR Or O_NOCTTY)
        If Handle < 0 Then Throw New IO.IOException("COM" & Port & " : " & Marshal.GetLastWin32Error())
        ' 64 bytes serve as an opaque termios buffer. Raw mode turns off echo and line editing, so
        ' replies arrive byte for byte. When tcgetattr fails, the port stays open with its
        ' existing settings.
        Dim Termios(63) As Byte
        If c_tcgetattr(Handle, Termios) = 0 Then
            c_cfmakeraw(Termios)
            c_cfsetspeed(Termios, Speed(m_BaudRate))
            c_tcsetattr(Handle, TCSANOW, Termios)
        End If
        Fd = Handle
    End Sub

    Public Overloads Sub Open(ByVal Port As Int32, ByVal BaudRate As Int32, ByVal DataBit As Int32, ByVal Parity As DataParity, ByVal StopBit As DataStopBit, ByVal BufferSize As Int32) Implements I_RS232.Open
        Me.Port = Port
        m_BaudRate = BaudRate
        m_BufferSize = BufferSize
        Open()
    End Sub

    ''' <summary>
    ''' These are the Linux speed codes B9600 (13), B38400 (15) and B19200 (14). Any other rate
    ''' falls back to 19200.
    ''' </summary>
    Private Shared Function Speed(ByVal BaudRate As Integer) As UInteger
        Select Case BaudRate
            Case 9600 : Return 13
            Case 38400 : Return 15
            Case Else : Return 14
        End Select
    End Function

    Public Sub Close() Implements I_RS232.Close
        If Fd >= 0 Then c_close(Fd)
        Fd = -1
    End Sub

    ''' <summary>Returns when Bytes2Read bytes came or Timeout ms passed; keeps them in InputStream.</summary>
    Public Function Read(ByVal Bytes2Read As Int32) As Int32 Implements I_RS232.Read
        Dim Buffer(Bytes2Read - 1) As Byte
        Dim Count As Integer = 0
        ' Timeout bounds the whole read, not each chunk. With 1000 ms and a first chunk after 700
        ' ms, poll gets about 300 ms at most for the rest.
        Dim Limit As DateTime = DateTime.Now.AddMilliseconds(Timeout)
        Do While IsOpen And Count < Bytes2Read
            Dim Left As Integer = CInt((Limit - DateTime.Now).TotalMilliseconds)
            If Left <= 0 Then Exit Do
            ' Two Integers stand for one pollfd: the descriptor, then the events field in the low
            ' half of the second Integer, with revents above it.
            Dim Fds() As Integer = {Fd, POLLIN}
            If c_poll(Fds, 1, Left) <= 0 Then Exit Do
            Dim Part(Bytes2Read - Count - 1) As Byte
            Dim N As Integer = c_read(Fd, Part, New IntPtr(Part.Length)).ToInt32()
            If N <= 0 Then Exit Do
            Array.Copy(Part, 0, Buffer, Count, N)
            Count += N
        Loop
        ' With no bytes, Count - 1 is -1 and the array becomes empty, so InputStream holds no data
        ' from an earlier read.
        ReDim Preserve Buffer(Count - 1)
        m_Input = Buffer
        Return Count
    End Function

    Public Overloads Sub Write(ByVal Buffer As Byte()) Implements I_RS232.Write
        If Not IsOpen Then Throw New IO.IOException("COM" & Port & " closed")
        c_write(Fd, Buffer, New IntPtr(Buffer.Length))
    End Sub

    Public Overloads Sub Write(ByVal Buffer As String) Implements I_RS232.Write
        ' ASCII encoding sends command strings byte for byte, and any character outside ASCII goes
        ' out as '?'.
        Write(System.Text.Encoding.ASCII.GetBytes(Buffer))
    End Sub

    ''' <summary>Drops pending input and output.</summary>
    Public Sub Reset() Implements I_RS232.Reset
        ' TCIOFLUSH drops both unread input and unsent output; a closed port is left as it is.
        If IsOpen Then c_tcflush(Fd, TCIOFLUSH)
    End Sub

End Class
