' Stand-in for the maker's TELTANORSystem framework: the client socket to the back-end server (here the stand-in server in stubs/Server).
Imports System.Net.Sockets
Imports System.Threading
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' A TCP connection to the server. SendCommand writes the request and returns; a reader thread
    ''' receives the replies and posts them to the UI thread, where they go to the socket callbacks
    ''' (the one given to GetAdditionalSocket, else every callback registered with TELTANORGlobal).
    ''' </summary>
    Public Class TELTANORSocketProxy

        Public Structure MessageHeaderNET
            Public strCmd As String
            Public strOption As String
            Public strStatus As String
            Public strRec_Size As String
            Public strNum_Recs As String
        End Structure

        Public Enum ServerRequestStatus
            Waiting = 0
            PartialData = 1
            MoreData = 2
            Complete = 3
            NoData = 4
            Failed = 5
            TimedOut = 6
        End Enum

        ''' <summary>Seconds without a reply before SCB_NotifyServerTimeout.</summary>
        Public Const REPLY_TIMEOUT_SECONDS As Integer = 60

        Private _name As String
        Private _ip As String
        Private _port As Integer
        Private _client As TcpClient
        Private _stream As NetworkStream
        Private _ui As SynchronizationContext
        Private _ownCallBack As ISocketCallBack
        Private _serverResponded As Boolean = True
        Private _secondsWaiting As Integer
        Private WithEvents _timer As System.Windows.Forms.Timer
        Private ReadOnly _writeLock As New Object
        Private _closing As Boolean
        Private Shared ReadOnly _open As New List(Of TELTANORSocketProxy)

        Public Property TaskInfo As ServerTaskInfo
        Public Property CommandInfo As ServerCommandInfo
        ''' <summary>The server's record format ("MPE" or "QDBI"), as the server gives it at logon.</summary>
        Public Property ServerDataType As String

        Public Sub New(ByVal name As String, ByVal task As ServerTaskInfo, ByVal ip As String, ByVal port As Integer, ByVal callBack As ISocketCallBack)
            _name = name
            TaskInfo = task
            _ip = ip
            _port = port
            _ownCallBack = callBack
            ServerDataType = TELTANORClass.ServerDataType
            _ui = TELTANORWire.UIContext()
            _timer = New System.Windows.Forms.Timer With {.Interval = 1000}
            _client = New TcpClient()
            _client.Connect(ip, port)
            _stream = _client.GetStream()
            Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True, .Name = "TELTANORSocketProxy " & name}
            reader.Start()
            _timer.Start()
            SyncLock _open
                _open.Add(Me)
            End SyncLock
            For Each cb As IClientServerStatusCallBack In TELTANORGlobal.ClientServerStatusCallBacks.ToArray()
                cb.SSCB_ServerStatusChanged(Me, "Connected to " & ip & ":" & port.ToString)
            Next
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public Shared Function GetAdditionalSocket(ByVal name As String, ByVal task As ServerTaskInfo, ByVal ip As String, ByVal port As String, ByVal callBack As ISocketCallBack) As TELTANORSocketProxy
            Return New TELTANORSocketProxy(name, task, ip, CInt(port), callBack)
        End Function

        Public Sub SendCommand(ByVal cmd As ServerCommandInfo)
            SendCommand(TaskInfo, cmd)
        End Sub

        Public Sub SendCommand(ByVal task As ServerTaskInfo, ByVal cmd As ServerCommandInfo)
            CommandInfo = cmd
            ResetServerRespondFlag(False)
            Try
                SyncLock _writeLock
                    TELTANORWire.WriteFrame(_stream, TELTANORWire.BuildRequest(task, cmd, TELTANORClass.UserName, TELTANORClass.SessionID))
                End SyncLock
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ObjectDisposedException
                ' As a socket does, a failed send is reported to the callbacks (SCB_NotifyErrorInfo), not thrown;
                ' the wait for the reply then ends with SCB_NotifyServerTimeout.
                _ui.Post(AddressOf ConnectionLost, New Object() {-1, ex.Message})
            End Try
        End Sub

        ''' <summary>True: the reply is in (stop timing the wait). False: a reply is awaited from now.</summary>
        Public Sub ResetServerRespondFlag(ByVal responded As Boolean)
            _serverResponded = responded
            _secondsWaiting = 0
        End Sub

        ''' <summary>Closes the connection.</summary>
        Public Sub Close()
            _closing = True
            _timer.Stop()
            _client.Close()
            SyncLock _open
                _open.Remove(Me)
            End SyncLock
        End Sub

        ''' <summary>Closes every open connection (the application is ending).</summary>
        Public Shared Sub CloseAll()
            Dim all As TELTANORSocketProxy()
            SyncLock _open
                all = _open.ToArray()
            End SyncLock
            For Each p As TELTANORSocketProxy In all
                p.Close()
            Next
        End Sub

        Private Function CallBacks() As ISocketCallBack()
            If _ownCallBack IsNot Nothing Then Return New ISocketCallBack() {_ownCallBack}
            Return TELTANORGlobal.SocketCallBacks.ToArray()
        End Function

        Private Sub ReadLoop()
            Try
                Do
                    Dim payload As String = TELTANORWire.ReadFrame(_stream)
                    If payload Is Nothing Then Exit Do
                    _ui.Post(AddressOf Deliver, payload)
                Loop
                _ui.Post(AddressOf ConnectionLost, New Object() {0, "The server closed the connection"})
            Catch ex As SocketException
                _ui.Post(AddressOf ConnectionLost, New Object() {ex.ErrorCode, ex.Message})
            Catch ex As Exception
                _ui.Post(AddressOf ConnectionLost, New Object() {-1, ex.Message})
            End Try
        End Sub

        Private Sub Deliver(ByVal state As Object)
            Dim info As String = Nothing
            Dim mh As MessageHeaderNET = TELTANORWire.ParseReply(CStr(state), info)
            Dim status As ServerRequestStatus = StatusOf(mh.strStatus)
            Dim final As Boolean = TELTANORWire.IsFinalStatus(mh.strStatus)
            If final Then ResetServerRespondFlag(True) Else _secondsWaiting = 0
            For Each cb As ISocketCallBack In CallBacks()
                cb.SCB_NotifyProcessCommand(Me, mh, info, status)
                If final Then cb.SCB_NotifyReceiveComplete(Me, mh, info, status)
            Next
        End Sub

        Private Shared Function StatusOf(ByVal status As String) As ServerRequestStatus
            Dim n As Integer
            If Integer.TryParse(status, n) AndAlso n >= 1 AndAlso n <= 4 Then Return CType(n, ServerRequestStatus)
            Return ServerRequestStatus.Failed
        End Function

        Private Sub ConnectionLost(ByVal state As Object)
            If _closing Then Exit Sub
            Dim parts As Object() = CType(state, Object())
            Dim errNo As Integer = CInt(parts(0))
            For Each cb As ISocketCallBack In CallBacks()
                cb.SCB_NotifyErrorInfo(Me, errNo, CStr(parts(1)))
            Next
            For Each cb As IClientServerStatusCallBack In TELTANORGlobal.ClientServerStatusCallBacks.ToArray()
                cb.SSCB_ServerStatusChanged(Me, "Connection lost: " & CStr(parts(1)))
            Next
        End Sub

        Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            If _serverResponded Then Exit Sub
            _secondsWaiting += 1
            For Each cb As IServerTimerCallBack In TELTANORGlobal.ServerTimerCallBacks.ToArray()
                cb.STCB_ServerTimerTick(Me, _secondsWaiting)
            Next
            If _secondsWaiting >= REPLY_TIMEOUT_SECONDS Then
                ResetServerRespondFlag(True)
                For Each cb As ISocketCallBack In CallBacks()
                    cb.SCB_NotifyServerTimeout(Me)
                Next
            End If
        End Sub

    End Class

End Namespace
