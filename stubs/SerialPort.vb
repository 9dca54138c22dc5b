' Stand-in for the framework's System.IO.Ports.SerialPort, compiled into the program when it is not
' built on Windows (see src/RALBEDOR.vbproj). Mono's own SerialPort never raises DataReceived on
' Linux and can't open a pseudo-terminal, so this one opens the device file named by PortName and
' reads it on a background thread. The line settings are kept but not applied to the device: a
' pseudo-terminal joined by socat, as the README shows, carries the bytes as they are.
Namespace Global.System.IO.Ports
    Public Class SerialPort
        Inherits Global.System.ComponentModel.Component

        Public PortName As String = "COM1"
        Public BaudRate As Integer = 9600
        Public DataBits As Integer = 8
        Public Parity As Parity = Parity.None
        Public StopBits As StopBits = StopBits.One
        Public Handshake As Handshake = Handshake.None
        Public DtrEnable As Boolean
        Public RtsEnable As Boolean

        Public Event DataReceived As SerialDataReceivedEventHandler

        Private device As FileStream
        Private reader As Global.System.Threading.Thread
        Private received As New Global.System.Collections.Generic.Queue(Of Byte)
        Private fOpen As Boolean

        <Global.System.Runtime.InteropServices.StructLayout(Global.System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Private Structure PollFd
            Public fd As Integer
            Public events As Short
            Public revents As Short
        End Structure

        <Global.System.Runtime.InteropServices.DllImport("libc", SetLastError:=True)> _
        Private Shared Function poll(ByRef fds As PollFd, ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
        End Function

        Public Sub New(ByVal container As Global.System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property IsOpen() As Boolean
            Get
                Return fOpen
            End Get
        End Property

        ''' <summary>
        ''' Throws as the framework does: InvalidOperationException when already open,
        ''' ArgumentException for an empty name, IOException (file not found) or
        ''' UnauthorizedAccessException from opening the device file.
        ''' </summary>
        Public Sub Open()
            If fOpen Then
                Throw New InvalidOperationException("The port is already open.")
            End If
            device = New FileStream(PortName, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            SyncLock received
                received.Clear()
            End SyncLock
            fOpen = True
            reader = New Global.System.Threading.Thread(AddressOf ReadDevice)
            reader.IsBackground = True
            reader.Start()
        End Sub

        ''' <summary>
        ''' The reader thread sees the flag within 100 ms and closes the device file itself.
        ''' </summary>
        Public Sub Close()
            If fOpen Then
                fOpen = False
                reader.Join(1000)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub

        Public ReadOnly Property BytesToRead() As Integer
            Get
                SyncLock received
                    Return received.Count
                End SyncLock
            End Get
        End Property

        Public Function ReadByte() As Integer
            SyncLock received
                If received.Count = 0 Then
                    Return -1
                End If
                Return received.Dequeue()
            End SyncLock
        End Function

        ''' <summary>
        ''' Lists the serial device files under /dev.
        ''' </summary>
        Public Shared Function GetPortNames() As String()
            Dim names As New Global.System.Collections.Generic.List(Of String)
            For Each pattern As String In New String() {"ttyS*", "ttyUSB*", "ttyACM*"}
                names.AddRange(Directory.GetFiles("/dev", pattern))
            Next
            Return names.ToArray()
        End Function

        ''' <summary>
        ''' Waits for bytes in steps of 100 ms while the port is open; each chunk read is queued and
        ''' raises DataReceived on this thread, as the framework does. The framework's event
        ''' arguments can't be made outside System.dll, and Form1's handler does not read them.
        ''' </summary>
        Private Sub ReadDevice()
            Dim buf(4095) As Byte
            Dim pfd As PollFd
            pfd.fd = CInt(device.SafeFileHandle.DangerousGetHandle())
            pfd.events = 1      ' POLLIN
            Try
                Do While fOpen
                    pfd.revents = 0
                    If poll(pfd, 1, 100) > 0 Then
                        Dim n As Integer = device.Read(buf, 0, buf.Length)
                        If n <= 0 Then
                            Global.System.Threading.Thread.Sleep(100)
                        Else
                            SyncLock received
                                For i As Integer = 0 To n - 1
                                    received.Enqueue(buf(i))
                                Next
                            End SyncLock
                            RaiseEvent DataReceived(Me, Nothing)
                        End If
                    End If
                Loop
            Catch ex As IOException
            End Try
            device.Close()
        End Sub
    End Class
End Namespace
