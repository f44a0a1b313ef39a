' Stand-in for the maker's TELTANORSystem framework: the wire format between the socket proxies and the stand-in server.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Frames: 8 ASCII digits giving the payload's length in characters, then the payload, in Latin-1
    ''' (one byte per character, so fixed-width records keep their widths).
    ''' Request payload: App(10) Module(10) Task(10) Cmd(2) Opt(2) Loc(2) Ext(1) NumRecs(6) Database(10) DataSet(30)
    ''' StartRecord(6) MaxRecords(6) User(20) Session(10), then the data.
    ''' Reply payload:   Cmd(2) Opt(2) Status(2) RecSize(6) NumRecs(6), then the records or message.
    ''' A request gets one or more replies; the last has a status other than "01" and "02".
    ''' </summary>
    Public NotInheritable Class TELTANORWire
        Public Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
        Public Const REQUEST_HEADER_LENGTH As Integer = 125
        Public Const REPLY_HEADER_LENGTH As Integer = 18

        Private Sub New()
        End Sub

        Public Shared Sub WriteFrame(ByVal stream As Stream, ByVal payload As String)
            If payload Is Nothing Then payload = ""
            Dim body As Byte() = Latin1.GetBytes(payload)
            Dim head As Byte() = Latin1.GetBytes(body.Length.ToString("00000000"))
            Dim all(head.Length + body.Length - 1) As Byte
            Buffer.BlockCopy(head, 0, all, 0, head.Length)
            Buffer.BlockCopy(body, 0, all, head.Length, body.Length)
            stream.Write(all, 0, all.Length)
            stream.Flush()
        End Sub

        ''' <summary>Returns Nothing when the other side has closed the connection.</summary>
        Public Shared Function ReadFrame(ByVal stream As Stream) As String
            Dim head As Byte() = ReadExactly(stream, 8)
            If head Is Nothing Then Return Nothing
            Dim length As Integer = CInt(Latin1.GetString(head))
            Dim body As Byte() = ReadExactly(stream, length)
            If body Is Nothing Then Return Nothing
            Return Latin1.GetString(body)
        End Function

        Private Shared Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
            Dim buf(count - 1) As Byte
            Dim done As Integer = 0
            While done < count
                Dim n As Integer = stream.Read(buf, done, count - done)
                If n <= 0 Then Return Nothing
                done += n
            End While
            Return buf
        End Function

        Public Shared Function Fixed(ByVal value As String, ByVal width As Integer) As String
            If value Is Nothing Then value = ""
            If value.Length > width Then Return value.Substring(0, width)
            Return value.PadRight(width)
        End Function

        Public Shared Function BuildRequest(ByVal task As ServerTaskInfo, ByVal cmd As ServerCommandInfo, ByVal user As String, ByVal session As String) As String
            Return Fixed(task.Task_App, 10) & Fixed(task.Task_Module, 10) & Fixed(task.Task_Task, 10) &
                   Fixed(cmd.Command, 2) & Fixed(cmd.CmdOption, 2) & Fixed(cmd.Location, 2) & Fixed(cmd.Extend, 1) & Fixed(cmd.NumberOfRecords, 6) &
                   Fixed(cmd.Database, 10) & Fixed(cmd.DataSetName, 30) & cmd.StartRecord.ToString("000000") & cmd.MaxRecords.ToString("000000") &
                   Fixed(user, 20) & Fixed(session, 10) & cmd.Message
        End Function

        Public Shared Function BuildReply(ByVal cmd As String, ByVal opt As String, ByVal status As String, ByVal recSize As Integer, ByVal numRecs As Integer, ByVal info As String) As String
            Return Fixed(cmd, 2) & Fixed(opt, 2) & Fixed(status, 2) & recSize.ToString("000000") & numRecs.ToString("000000") & info
        End Function

        Public Shared Function ParseReply(ByVal payload As String, ByRef info As String) As TELTANORSocketProxy.MessageHeaderNET
            Dim mh As New TELTANORSocketProxy.MessageHeaderNET
            payload = payload.PadRight(REPLY_HEADER_LENGTH)
            mh.strCmd = payload.Substring(0, 2)
            mh.strOption = payload.Substring(2, 2)
            mh.strStatus = payload.Substring(4, 2)
            mh.strRec_Size = payload.Substring(6, 6)
            mh.strNum_Recs = payload.Substring(12, 6)
            info = payload.Substring(REPLY_HEADER_LENGTH)
            Return mh
        End Function

        ''' <summary>True for the statuses that end a request (all but "01" and "02").</summary>
        Public Shared Function IsFinalStatus(ByVal status As String) As Boolean
            Return status <> "01" AndAlso status <> "02"
        End Function

        ''' <summary>
        ''' One request on a connection of its own, waiting for every reply (used by the framework's blocking calls).
        ''' Returns the reply payloads.
        ''' </summary>
        Public Shared Function Exchange(ByVal ip As String, ByVal port As Integer, ByVal task As ServerTaskInfo, ByVal cmd As ServerCommandInfo) As List(Of String)
            Dim replies As New List(Of String)
            Using client As New TcpClient()
                client.Connect(ip, port)
                Dim stream As NetworkStream = client.GetStream()
                WriteFrame(stream, BuildRequest(task, cmd, TELTANORClass.UserName, TELTANORClass.SessionID))
                Do
                    Dim payload As String = ReadFrame(stream)
                    If payload Is Nothing Then Exit Do
                    replies.Add(payload)
                    If IsFinalStatus(payload.PadRight(6).Substring(4, 2)) Then Exit Do
                Loop
            End Using
            Return replies
        End Function

        ''' <summary>The context that replies are posted to: the UI thread's when there is one.</summary>
        Friend Shared Function UIContext() As SynchronizationContext
            If SynchronizationContext.Current IsNot Nothing Then Return SynchronizationContext.Current
            Return New System.Windows.Forms.WindowsFormsSynchronizationContext()
        End Function
    End Class

End Namespace
