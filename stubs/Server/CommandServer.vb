' Stand-in for the maker's back-end server: the listener, the command dispatch and the request/reply types.
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports TELTANORSystem.TELTANORNetBase

Namespace StandInServer

    ''' <summary>Marks a CommandHandlers method as the handler of app/module (task) cmd/opt.</summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Public NotInheritable Class ServerCommandAttribute
        Inherits Attribute
        Public ReadOnly App, ModuleName, Cmd, Opt As String
        ''' <summary>"*" (the default) answers whatever task the request names.</summary>
        Public Task As String = "*"

        Public Sub New(ByVal app As String, ByVal moduleName As String, ByVal cmd As String, ByVal opt As String)
            Me.App = app
            Me.ModuleName = moduleName
            Me.Cmd = cmd
            Me.Opt = opt
        End Sub
    End Class

    ''' <summary>One request as received.</summary>
    Public Class ServerRequest
        Public App, ModuleName, Task, Cmd, Opt, Loc, Ext, NumberOfRecords, Database, DataSetName, User, Session, Data As String
        Public StartRecord, MaxRecords As Integer

        Public Shared Function Parse(ByVal payload As String) As ServerRequest
            Dim p As String = payload.PadRight(TELTANORWire.REQUEST_HEADER_LENGTH)
            Return New ServerRequest With {
                .App = p.Substring(0, 10).Trim(), .ModuleName = p.Substring(10, 10).Trim(), .Task = p.Substring(20, 10).Trim(),
                .Cmd = p.Substring(30, 2), .Opt = p.Substring(32, 2), .Loc = p.Substring(34, 2), .Ext = p.Substring(36, 1),
                .NumberOfRecords = p.Substring(37, 6).Trim(), .Database = p.Substring(43, 10).Trim(), .DataSetName = p.Substring(53, 30).Trim(),
                .StartRecord = CInt(Val(p.Substring(83, 6))), .MaxRecords = CInt(Val(p.Substring(89, 6))),
                .User = p.Substring(95, 20).Trim(), .Session = p.Substring(115, 10).Trim(), .Data = p.Substring(TELTANORWire.REQUEST_HEADER_LENGTH)}
        End Function
    End Class

    ''' <summary>The replies to one request, in order; the last must end it (status other than 01/02).</summary>
    Public Class ServerReply
        Public ReadOnly Frames As New List(Of String)
        Private ReadOnly _cmd, _opt As String

        Public Sub New(ByVal request As ServerRequest)
            _cmd = request.Cmd
            _opt = request.Opt
        End Sub

        Public Function Add(ByVal status As String, ByVal recSize As Integer, ByVal numRecs As Integer, ByVal info As String) As ServerReply
            Frames.Add(TELTANORWire.BuildReply(_cmd, _opt, status, recSize, numRecs, info))
            Return Me
        End Function

        ''' <summary>Records of recSize characters each (padded/cut to it): status 03, or 04 "NO RECORDS FOUND" when there are none.</summary>
        Public Shared Function Records(ByVal request As ServerRequest, ByVal recSize As Integer, ByVal recs As IEnumerable(Of String)) As ServerReply
            Dim list As List(Of String) = recs.Select(Function(r) TELTANORWire.Fixed(r, recSize)).ToList()
            If list.Count = 0 Then Return Message(request, "04", "NO RECORDS FOUND")
            Return New ServerReply(request).Add("03", recSize, list.Count, String.Concat(list))
        End Function

        Public Shared Function Message(ByVal request As ServerRequest, ByVal status As String, ByVal text As String) As ServerReply
            Return New ServerReply(request).Add(status, 0, 0, text.PadRight(8))
        End Function
    End Class

    ''' <summary>The handlers; each area of the program adds its own in a file of its own.</summary>
    Partial Public Class CommandHandlers
    End Class

    Public Class CommandServer
        Private ReadOnly _listener As TcpListener
        Private ReadOnly _handlers As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _target As New CommandHandlers()

        Public Sub New(ByVal address As IPAddress, ByVal port As Integer)
            _listener = New TcpListener(address, port)
            For Each m As MethodInfo In GetType(CommandHandlers).GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
                For Each a As ServerCommandAttribute In m.GetCustomAttributes(GetType(ServerCommandAttribute), False)
                    _handlers.Add(KeyOf(a.App, a.ModuleName, a.Task, a.Cmd, a.Opt), m)
                Next
            Next
        End Sub

        Private Shared Function KeyOf(ByVal app As String, ByVal moduleName As String, ByVal task As String, ByVal cmd As String, ByVal opt As String) As String
            Return String.Join("/", app, moduleName, task, cmd, opt)
        End Function

        Public Sub Start()
            _listener.Start()
            Dim t As New Thread(AddressOf AcceptLoop) With {.IsBackground = True, .Name = "accept"}
            t.Start()
        End Sub

        Private Sub AcceptLoop()
            Do
                Dim client As TcpClient = _listener.AcceptTcpClient()
                Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
                t.Start(client)
            Loop
        End Sub

        Private Sub Serve(ByVal state As Object)
            Using client As TcpClient = CType(state, TcpClient)
                Try
                    Dim stream As NetworkStream = client.GetStream()
                    Do
                        Dim payload As String = TELTANORWire.ReadFrame(stream)
                        If payload Is Nothing Then Exit Do
                        For Each frame As String In Dispatch(ServerRequest.Parse(payload)).Frames
                            TELTANORWire.WriteFrame(stream, frame)
                        Next
                    Loop
                Catch ex As IO.IOException
                    ' the client went away
                End Try
            End Using
        End Sub

        ''' <summary>Runs the request's handler; an unknown command or a handler's exception gives status 05.</summary>
        Public Function Dispatch(ByVal request As ServerRequest) As ServerReply
            Dim m As MethodInfo = Nothing
            If Not _handlers.TryGetValue(KeyOf(request.App, request.ModuleName, request.Task, request.Cmd, request.Opt), m) Then
                _handlers.TryGetValue(KeyOf(request.App, request.ModuleName, "*", request.Cmd, request.Opt), m)
            End If
            Console.WriteLine("{0:HH:mm:ss} {1} {2}/{3}/{4} {5}/{6} {7} chars", Date.Now, request.User, request.App, request.ModuleName, request.Task, request.Cmd, request.Opt, request.Data.Length)
            If m Is Nothing Then Return ServerReply.Message(request, "05", "UNKNOWN COMMAND " & KeyOf(request.App, request.ModuleName, request.Task, request.Cmd, request.Opt))
            Try
                Return CType(m.Invoke(_target, New Object() {request}), ServerReply)
            Catch ex As TargetInvocationException
                Console.Error.WriteLine(ex.InnerException.ToString())
                Return ServerReply.Message(request, "05", "SERVER ERROR " & ex.InnerException.Message)
            End Try
        End Function
    End Class

End Namespace
