' Stand-in for the MSComm serial-port ActiveX control and its interop (AxMSCommLib, MSCommLib),
' which cannot be had here: no COM. It has only the members Form1 uses. CommPort n is the port
' that SerialPort.GetPortNames() lists with the number n at the end of its name; it is read and
' written as a stream on that device path, received bytes wait in a buffer, and OnComm is raised
' on the window's thread once RThreshold bytes or more wait.
Namespace Global.MSCommLib
    Public Enum InputModeConstants
        comInputModeBinary
    End Enum

    Public Enum CommEventConstants
        comEvReceive
    End Enum
End Namespace

Public Class AxMSComm
    Inherits Control
    Implements ISupportInitialize

    Public Event OnComm As EventHandler

    Public Property CommPort As Integer
    Public Property Settings As String
    Public Property InputLen As Integer
    Public Property InBufferSize As Integer
    Public Property OutBufferSize As Integer
    ''' <summary>
    ''' OnComm is raised when at least this many bytes wait; 0 raises none.
    ''' </summary>
    Public Property RThreshold As Integer
    Public Property InputMode As MSCommLib.InputModeConstants
    Public Property CommEvent As MSCommLib.CommEventConstants
    Public Property OcxState As AxHost.State

    Private ReadOnly received As New List(Of Byte)
    Private port As FileStream
    Private reader As Thread

    <StructLayout(LayoutKind.Sequential)>
    Private Structure PollFd
        Public fd As Integer
        Public events As Short
        Public revents As Short
    End Structure
    Private Declare Function poll Lib "libc" (ByRef fds As PollFd, ByVal nfds As UIntPtr, ByVal timeout As Integer) As Integer
    Private Const POLLIN As Short = 1

    Public Property PortOpen As Boolean
        Get
            Return port IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            If value Then
                If port IsNot Nothing Then Throw New InvalidOperationException("The port is already open.")
                Dim path = Array.Find(SerialPort.GetPortNames(), Function(name) PortNumber(name) = CommPort)
                If path Is Nothing Then Throw New IOException("No port numbered " & CommPort & ".")
                port = New FileStream(path, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
                reader = New Thread(AddressOf Receive) With {.IsBackground = True}
                reader.Start(port)
            ElseIf port IsNot Nothing Then
                Dim closing = port
                port = Nothing
                reader.Join()
                closing.Dispose()
                InBufferCount = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' The digits that end a port's name, as a number: COM12 and /dev/ttyUSB12 give 12; none gives -1.
    ''' </summary>
    Private Shared Function PortNumber(ByVal name As String) As Integer
        Dim digits = name.Substring(name.TrimEnd("0123456789".ToCharArray()).Length)
        If digits = "" Then Return -1
        Return CInt(digits)
    End Function

    ''' <summary>
    ''' Setting it to 0 empties the receive buffer.
    ''' </summary>
    Public Property InBufferCount As Integer
        Get
            SyncLock received
                Return received.Count
            End SyncLock
        End Get
        Set(ByVal value As Integer)
            SyncLock received
                received.Clear()
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' Every waiting byte, as a Byte(), taken out of the buffer.
    ''' </summary>
    Public ReadOnly Property Input As Object
        Get
            SyncLock received
                Dim bytes = received.ToArray()
                received.Clear()
                Return bytes
            End SyncLock
        End Get
    End Property

    Public WriteOnly Property Output As Object
        Set(ByVal value As Object)
            If port Is Nothing Then Throw New InvalidOperationException("The port is not open.")
            Dim bytes As Byte() = value
            port.Write(bytes, 0, bytes.Length)
            port.Flush()
        End Set
    End Property

    ''' <summary>
    ''' Runs on its own thread while the port is open: buffers what arrives and asks the window's
    ''' thread to check the threshold.
    ''' </summary>
    Private Sub Receive(ByVal opened As Object)
        Dim stream As FileStream = opened
        Dim chunk(4095) As Byte
        Dim waiting As New PollFd With {.fd = stream.SafeFileHandle.DangerousGetHandle().ToInt32(), .events = POLLIN}
        Try
            While port Is stream
                If poll(waiting, New UIntPtr(1), 50) > 0 Then
                    Dim count As Integer = stream.Read(chunk, 0, chunk.Length)
                    SyncLock received
                        received.AddRange(chunk.Take(count))
                    End SyncLock
                    If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf CheckThreshold))
                End If
            End While
        Catch ex As IOException
        End Try
    End Sub

    Private Sub CheckThreshold()
        If RThreshold > 0 AndAlso InBufferCount >= RThreshold Then
            CommEvent = MSCommLib.CommEventConstants.comEvReceive
            RaiseEvent OnComm(Me, EventArgs.Empty)
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then PortOpen = False
        MyBase.Dispose(disposing)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
