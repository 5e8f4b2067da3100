' Stand-in for System.IO.Ports.SerialPort. Mono's cannot open a pseudo-terminal, never raises
' DataReceived, and under Shift-JIS a failed Open ends the whole process. Compiled with the program,
' so these names are taken before the framework's. Only the members Form1 calls: it opens PortName
' as a device file (a serial device or a pseudo-terminal) through the C library, raises
' DataReceived on a background thread when bytes arrive, and writes what it is given. Line settings
' (baud rate, parity, ...) are kept but not applied to the device.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Delegate Sub SerialDataReceivedEventHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
    Public Delegate Sub SerialPinChangedEventHandler(ByVal sender As Object, ByVal e As SerialPinChangedEventArgs)

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs
    End Class

    Public Class SerialPinChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class SerialPort
        Inherits Component

        Public Event DataReceived As SerialDataReceivedEventHandler
        ''' <summary>
        ''' Never raised here, where the framework's SerialPort raises PinChanged when a modem line
        ''' such as CTS or DSR changes.
        ''' </summary>
        Public Event PinChanged As SerialPinChangedEventHandler

        Public Property PortName As String = "COM1"
        Public Property BaudRate As Integer = 9600
        Public Property DataBits As Integer = 8
        Public Property Parity As Parity = Parity.None
        Public Property StopBits As StopBits = StopBits.One
        Public Property Handshake As Handshake = Handshake.None
        ''' <summary>
        ''' DtrEnable and RtsEnable are only stored here, so the device's DTR and RTS lines are
        ''' never set, where the framework's port drives them while open.
        ''' </summary>
        Public Property DtrEnable As Boolean
        Public Property RtsEnable As Boolean

        Private fd As Integer = -1
        Private reader As Thread
        Private ReadOnly received As New Queue(Of Byte)

        Private Const O_RDWR As Integer = 2
        Private Const O_NOCTTY As Integer = &H100
        Private Const ENOENT As Integer = 2
        Private Const EACCES As Integer = 13
        Private Const POLLIN As Short = 1
        Private Const TIOCMGET As Integer = &H5415
        Private Const TIOCM_CTS As Integer = &H20
        Private Const TIOCM_DSR As Integer = &H100

        <StructLayout(LayoutKind.Sequential)>
        Private Structure PollFd
            Public fd As Integer
            Public events As Short
            Public revents As Short
        End Structure

        <DllImport("libc", EntryPoint:="open", SetLastError:=True)>
        Private Shared Function sys_open(ByVal path As String, ByVal flags As Integer) As Integer
        End Function
        <DllImport("libc", EntryPoint:="close")>
        Private Shared Function sys_close(ByVal fd As Integer) As Integer
        End Function
        <DllImport("libc", EntryPoint:="read")>
        Private Shared Function sys_read(ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc", EntryPoint:="write")>
        Private Shared Function sys_write(ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc", EntryPoint:="poll")>
        Private Shared Function sys_poll(ByRef pfd As PollFd, ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
        End Function
        <DllImport("libc", EntryPoint:="ioctl")>
        Private Shared Function sys_ioctl(ByVal fd As Integer, ByVal request As UInteger, ByRef arg As Integer) As Integer
        End Function

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return fd >= 0
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim h As Integer = sys_open(PortName, O_RDWR Or O_NOCTTY)
            If h < 0 Then
                Select Case Marshal.GetLastWin32Error()
                    Case ENOENT : Throw New IOException("The port '" & PortName & "' does not exist.")
                    Case EACCES : Throw New UnauthorizedAccessException("Access to the port '" & PortName & "' is denied.")
                    Case Else : Throw New IOException("The port '" & PortName & "' could not be opened.")
                End Select
            End If
            fd = h
            reader = New Thread(AddressOf ReadLoop)
            reader.IsBackground = True
            reader.Start(h)
        End Sub

        Public Sub Close()
            If Not IsOpen Then Return
            Dim h As Integer = fd
            fd = -1
            reader = Nothing
            sys_close(h)
            SyncLock received
                received.Clear()
            End SyncLock
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary> Waits for bytes while this thread is the port's reader, and hands them on. </summary>
        Private Sub ReadLoop(ByVal state As Object)
            Dim pfd As New PollFd With {.fd = CInt(state), .events = POLLIN}
            Dim buf(255) As Byte
            While reader Is Thread.CurrentThread
                If sys_poll(pfd, 1, 100) <= 0 Then Continue While
                If reader IsNot Thread.CurrentThread Then Exit While
                Dim n As Integer = sys_read(pfd.fd, buf, New IntPtr(buf.Length)).ToInt32()
                If n <= 0 Then
                    Thread.Sleep(100)     ' 相手側が閉じている
                    Continue While
                End If
                SyncLock received
                    For i As Integer = 0 To n - 1
                        received.Enqueue(buf(i))
                    Next
                End SyncLock
                RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs())
            End While
        End Sub

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock received
                    Return received.Count
                End SyncLock
            End Get
        End Property

        Public Function ReadByte() As Integer
            SyncLock received
                ' With no byte queued, Dequeue throws InvalidOperationException, where the
                ' framework's ReadByte waits for a byte until ReadTimeout, which by default never
                ' expires.
                Return received.Dequeue()
            End SyncLock
        End Function

        Public Sub Write(ByVal str As String)
            Dim b() As Byte = Text.Encoding.ASCII.GetBytes(str)
            Write(b, 0, b.Length)
        End Sub

        Public Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
            Dim part(count - 1) As Byte
            Array.Copy(buffer, offset, part, 0, count)
            If sys_write(fd, part, New IntPtr(count)).ToInt32() <> count Then
                Throw New IOException("Writing to the port '" & PortName & "' failed.")
            End If
        End Sub

        Public ReadOnly Property CtsHolding As Boolean
            Get
                Return (ModemLines() And TIOCM_CTS) <> 0
            End Get
        End Property

        Public ReadOnly Property DsrHolding As Boolean
            Get
                Return (ModemLines() And TIOCM_DSR) <> 0
            End Get
        End Property

        ''' <summary> The modem status lines; a pseudo-terminal has none, and gives 0. </summary>
        Private Function ModemLines() As Integer
            Dim bits As Integer
            ' A closed port gives 0 here, so CtsHolding and DsrHolding read False, where the
            ' framework's properties throw InvalidOperationException on a closed port.
            If Not IsOpen OrElse sys_ioctl(fd, TIOCMGET, bits) <> 0 Then Return 0
            Return bits
        End Function

        ''' <summary> The serial device files present. </summary>
        Public Shared Function GetPortNames() As String()
            Return Directory.GetFiles("/dev", "tty*").Where(
                Function(p) Regex.IsMatch(Path.GetFileName(p), "^tty(S|USB|ACM)[0-9]+$")).ToArray()
        End Function

    End Class

End Namespace
