Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

''' <summary>
''' Stand-in for the 200/300 transmitter, a device that is not on this machine. It makes a
''' pseudo-terminal, links COM&lt;n&gt; in a folder to it and answers, one reply per command, the
''' commands that Protocole_200_300 writes: B(m), R(a), W(a,v), WE(a,v), RS(a), WS(a,v), RK(a),
''' WK(a,v), and the adjustment's A(p,o) (drives output o to point p) and WA(a,v). A write stores the value and answers it; a read answers the stored value, 0 where none
''' was stored. Replies are the number followed by "&gt;", or "E&gt;" for a command it cannot serve.
''' Its registers start from a register file (address=value lines, one file per device family).
''' </summary>
Public Class Transmitter

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const POLLIN As Integer = 1

    <DllImport("libc", SetLastError:=True)> Private Shared Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="open")> Private Shared Function c_open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="close")> Private Shared Function c_close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="read")> Private Shared Function c_read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="write")> Private Shared Function c_write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="poll")> Private Shared Function c_poll(ByVal fds As Integer(), ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="tcgetattr")> Private Shared Function c_tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc", EntryPoint:="tcsetattr")> Private Shared Function c_tcsetattr(ByVal fd As Integer, ByVal action As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc", EntryPoint:="cfmakeraw")> Private Shared Sub c_cfmakeraw(ByVal termios As Byte())
    End Sub
    <DllImport("libc", EntryPoint:="symlink")> Private Shared Function c_symlink(ByVal target As String, ByVal link As String) As Integer
    End Function

    ''' <summary>Registers (R, W, WE), SPI words (RS, WS) and KiClip words (RK, WK).</summary>
    Public ReadOnly Registers As New Dictionary(Of Long, Long)
    Public ReadOnly Spi As New Dictionary(Of Long, Long)
    Public ReadOnly KiClip As New Dictionary(Of Long, Long)
    ''' <summary>The point each analog output was last driven to (A).</summary>
    Public ReadOnly Outputs As New Dictionary(Of Long, Long)
    ''' <summary>Every command received, in order.</summary>
    Public ReadOnly Commands As New List(Of String)

    Private Master As Integer = -1
    Private Slave As Integer = -1
    Private LinkPath As String
    Private Worker As Threading.Thread
    Private Running As Boolean

    ''' <summary>Loads the registers from a register file: address=value lines, "&amp;H" for hex.</summary>
    Public Sub New(ByVal RegisterFile As String)
        For Each Line As String In IO.File.ReadAllLines(RegisterFile)
            Dim Parts() As String = Line.Split("#"c)(0).Split("="c)
            If Parts.Length = 2 Then Registers(CLng(Val(Parts(0).Trim()))) = CLng(Val(Parts(1).Trim()))
        Next
    End Sub

    ''' <summary>Makes the pseudo-terminal, links Folder/COM&lt;Port&gt; to it and serves in the background.</summary>
    Public Sub Start(ByVal Folder As String, ByVal Port As Integer)
        Master = posix_openpt(O_RDWR Or O_NOCTTY)
        If Master < 0 OrElse grantpt(Master) <> 0 OrElse unlockpt(Master) <> 0 Then Throw New IO.IOException("no pseudo-terminal")
        Dim Name As String = Marshal.PtrToStringAnsi(ptsname(Master))
        ' The stand-in keeps the terminal's other side open, so that the master side stays readable
        ' between the program's opens and closes.
        Slave = c_open(Name, O_RDWR Or O_NOCTTY)
        Dim Termios(63) As Byte
        c_tcgetattr(Slave, Termios)
        c_cfmakeraw(Termios)
        c_tcsetattr(Slave, 0, Termios)
        LinkPath = IO.Path.Combine(Folder, "COM" & Port)
        IO.File.Delete(LinkPath)
        c_symlink(Name, LinkPath)
        Running = True
        Worker = New Threading.Thread(AddressOf Serve)
        Worker.IsBackground = True
        Worker.Start()
    End Sub

    Public Sub [Stop]()
        Running = False
        If Worker IsNot Nothing Then Worker.Join()
        If LinkPath IsNot Nothing Then IO.File.Delete(LinkPath)
        c_close(Slave)
        c_close(Master)
    End Sub

    Private Sub Serve()
        Dim Pending As String = ""
        Dim Buffer(255) As Byte
        Do While Running
            Dim Fds() As Integer = {Master, POLLIN}
            If c_poll(Fds, 1, 100) <= 0 Then Continue Do
            Dim N As Integer = c_read(Master, Buffer, New IntPtr(Buffer.Length)).ToInt32()
            If N <= 0 Then Continue Do
            Pending &= System.Text.Encoding.ASCII.GetString(Buffer, 0, N)
            Dim Close As Integer = Pending.IndexOf(")")
            Do While Close >= 0
                Dim Reply As String = Answer(Pending.Substring(0, Close + 1).Trim()) & ">"
                Pending = Pending.Substring(Close + 1)
                Dim Bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(Reply)
                c_write(Master, Bytes, New IntPtr(Bytes.Length))
                Close = Pending.IndexOf(")")
            Loop
        Loop
    End Sub

    ''' <summary>The reply to one command, without its closing "&gt;".</summary>
    Public Function Answer(ByVal Command As String) As String
        SyncLock Commands
            Commands.Add(Command)
        End SyncLock
        Dim M As Match = Regex.Match(Command, "^(B|R|W|WE|RS|WS|RK|WK|A|WA)\((-?\d+)(?:,(-?\d+))?\)$")
        If Not M.Success Then Return "E"
        Dim Address As Long = CLng(M.Groups(2).Value)
        Dim HasValue As Boolean = M.Groups(3).Success
        Dim Store As Dictionary(Of Long, Long)
        Select Case M.Groups(1).Value
            Case "B"
                Return If(HasValue, "E", CStr(Address))
            Case "A"
                If Not HasValue Then Return "E"
                SyncLock Outputs
                    Outputs(CLng(M.Groups(3).Value)) = Address
                End SyncLock
                Return CStr(Address)
            Case "R", "W", "WE" : Store = Registers
            Case "RS", "WS", "WA" : Store = Spi
            Case Else : Store = KiClip
        End Select
        SyncLock Store
            If M.Groups(1).Value.StartsWith("W") Then
                If Not HasValue Then Return "E"
                Store(Address) = CLng(M.Groups(3).Value)
            ElseIf HasValue Then
                Return "E"
            End If
            Dim Value As Long = 0
            Store.TryGetValue(Address, Value)
            Return CStr(Value)
        End SyncLock
    End Function

End Class

''' <summary>
''' Transmitter [family or register file] [folder] [port]: serves until stopped. The family names a
''' file in families/ beside the program (200_300, CPE, ATE, ATT, CPA300, THA300, EPK, HTP300).
''' </summary>
Public Module Program
    Public Sub Main(ByVal Args() As String)
        Dim Family As String = If(Args.Length > 0, Args(0), "200_300")
        Dim Folder As String = If(Args.Length > 1, Args(1), ".")
        Dim Port As Integer = If(Args.Length > 2, CInt(Args(2)), 1)
        If Not IO.File.Exists(Family) Then Family = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "families", Family & ".txt")
        Dim Device As New Transmitter(Family)
        Device.Start(Folder, Port)
        Console.WriteLine("Transmitter " & Family & " on " & IO.Path.Combine(Folder, "COM" & Port))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
