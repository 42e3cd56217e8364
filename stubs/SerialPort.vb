' Stand-in for System.IO.Ports.SerialPort, compiled into the program when it is not built on
' Windows. Mono's own SerialPort throws when ReceivedBytesThreshold is set and never raises
' DataReceived. This one holds only the members the form uses. The port is a device file: a
' relative name such as COM1 is a file in the current directory (here a link to a pseudo-terminal
' made by stubs/start-drive.sh). The line settings are kept but not applied: a pseudo-terminal
' has no baud rate.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Enum SerialData
        Chars = 1
        Eof = 2
    End Enum

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal eventCode As SerialData)
            EventType = eventCode
        End Sub

        Public ReadOnly Property EventType As SerialData
    End Class

    Public Delegate Sub SerialDataReceivedEventHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

    Public Class SerialPort
        Inherits Component

        Private ReadOnly mobjReceived As New List(Of Byte)
        Private mstmIn As FileStream
        Private mstmOut As FileStream
        Private mstrDevice As String
        Private mblnOpen As Boolean

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Private mstrPortName As String = "COM1"

        ''' <summary>
        ''' As on the framework's port, the name cannot change while the port is open.
        ''' </summary>
        Public Property PortName As String
            Get
                Return mstrPortName
            End Get
            Set(ByVal value As String)
                If mblnOpen Then Throw New InvalidOperationException("The port is already open.")
                mstrPortName = value
            End Set
        End Property

        Public Property BaudRate As Integer = 9600
        Public Property DtrEnable As Boolean
        Public Property RtsEnable As Boolean
        Public Property ReadBufferSize As Integer = 4096
        Public Property WriteBufferSize As Integer = 2048
        Public Property ReceivedBytesThreshold As Integer = 1
        Public Property Encoding As Text.Encoding = Text.Encoding.ASCII

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return mblnOpen
            End Get
        End Property

        ''' <summary>
        ''' Bytes are written straight through, so nothing is ever left waiting.
        ''' </summary>
        Public ReadOnly Property BytesToWrite As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock mobjReceived
                    Return mobjReceived.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' A missing device throws IOException, as the framework's port does for a port that is
        ''' not there. The reader stays with its device across Close and Open, so that a read left
        ''' waiting by Close cannot take the bytes meant for the next reader.
        ''' </summary>
        Public Sub Open()
            If mblnOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim strDevice As String = Path.GetFullPath(PortName)
            If Not File.Exists(strDevice) Then Throw New IOException("The port '" & PortName & "' does not exist.")
            If strDevice <> mstrDevice Then
                If mstmOut IsNot Nothing Then mstmOut.Dispose()
                mstmOut = New FileStream(strDevice, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
                mstmIn = New FileStream(strDevice, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
                mstrDevice = strDevice
                Dim thdReader As New Thread(AddressOf ReadLoop)
                thdReader.IsBackground = True
                thdReader.Start(mstmIn)
            End If
            DiscardInBuffer()
            mblnOpen = True
        End Sub

        Public Sub Close()
            mblnOpen = False
        End Sub

        Public Sub Write(ByVal text As String)
            If Not mblnOpen Then Throw New InvalidOperationException("The port is closed.")
            Dim bytData() As Byte = Encoding.GetBytes(text)
            mstmOut.Write(bytData, 0, bytData.Length)
            mstmOut.Flush()
        End Sub

        Public Function ReadExisting() As String
            If Not mblnOpen Then Throw New InvalidOperationException("The port is closed.")
            SyncLock mobjReceived
                Dim strText As String = Encoding.GetString(mobjReceived.ToArray())
                mobjReceived.Clear()
                Return strText
            End SyncLock
        End Function

        Public Sub DiscardInBuffer()
            SyncLock mobjReceived
                mobjReceived.Clear()
            End SyncLock
        End Sub

        Public Sub DiscardOutBuffer()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            mblnOpen = False
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Keeps what arrives while the port is open and raises DataReceived on this thread once
        ''' ReceivedBytesThreshold bytes are waiting. It ends when its device closes or another
        ''' device takes its place.
        ''' </summary>
        Private Sub ReadLoop(ByVal objStream As Object)
            Dim stmIn As FileStream = CType(objStream, FileStream)
            Dim bytChunk(255) As Byte
            Dim intCount As Integer
            Do
                Try
                    intCount = stmIn.Read(bytChunk, 0, bytChunk.Length)
                Catch ex As IOException
                    intCount = 0
                End Try
                If intCount <= 0 OrElse stmIn IsNot mstmIn Then Exit Do
                If mblnOpen Then
                    Dim blnRaise As Boolean
                    SyncLock mobjReceived
                        mobjReceived.AddRange(New ArraySegment(Of Byte)(bytChunk, 0, intCount))
                        blnRaise = mobjReceived.Count >= ReceivedBytesThreshold
                    End SyncLock
                    If blnRaise Then RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs(SerialData.Chars))
                End If
            Loop
            stmIn.Dispose()
            If stmIn Is mstmIn Then mstrDevice = Nothing
        End Sub
    End Class

End Namespace
