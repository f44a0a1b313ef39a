' Stand-in for the maker's back-end server: the console program's start, and the wire format it speaks.
'
' Start:  mono Server.exe PORT=47400 [DATA=folder]
'   PORT  the TCP port to listen on, on this machine's loopback address only (default 47400, the
'         framework's default PORT); the program is started with the same PORT=.
'   DATA  the data folder (default: the "data" folder beside Server.exe, a copy of stubs/Server/data
'         made by the build; the server changes that copy, never the files in the repository).
'
' Wire format (TELTANORSystem.TELTANORNetBase.TELTANORWire, shared with the client):
'   frame   = 8 ASCII digits (the payload's length in characters) + payload, Latin-1, one byte per character.
'   request = App(10) Module(10) Task(10) Cmd(2) Opt(2) Loc(2) Ext(1) NumRecs(6) Database(10) DataSet(30)
'             StartRecord(6) MaxRecords(6) User(20) Session(10) + data (text fields blank-padded,
'             numbers zero-filled; e.g. "HRE       HRMFMNT   GENERAL   040100N      " + ... + data).
'   reply   = Cmd(2) Opt(2) Status(2) RecSize(6) NumRecs(6) + records or message.
'   Each request gets one reply or more; every reply but the last has status "01" (partial) or "02"
'   (more to come). Last: "03" done (records/success), "04" no data or refused (a message of at
'   least 8 characters), "05" error (a message).
'   A connection carries any number of requests, answered in order.
'
' Commands: a handler is a method of the partial class CommandHandlers marked
' <ServerCommand(app, module, cmd, opt)> (optionally task:=), taking a ServerRequest and returning a
' ServerReply; add one in a file of its own (Handlers.<Area>.vb). See Handlers.Start.vb.
Imports System.Net

Namespace StandInServer

    Public Module Program

        Public Function Main(ByVal args As String()) As Integer
            Dim port As Integer = 47400
            Dim dataFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
            For Each arg As String In args
                Dim eq As Integer = arg.IndexOf("="c)
                If eq <= 0 Then
                    Console.Error.WriteLine("Arguments are KEY=VALUE: PORT=n [DATA=folder]")
                    Return 2
                End If
                Select Case arg.Substring(0, eq).ToUpperInvariant()
                    Case "PORT" : port = CInt(arg.Substring(eq + 1))
                    Case "DATA" : dataFolder = arg.Substring(eq + 1)
                End Select
            Next
            DataStore.Folder = IO.Path.GetFullPath(dataFolder)
            Dim server As New CommandServer(IPAddress.Loopback, port)
            server.Start()
            Console.WriteLine("Stand-in server listening on {0}:{1}, data in {2}", IPAddress.Loopback, port, DataStore.Folder)
            ' Runs until the process is ended.
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
            Return 0
        End Function

    End Module

End Namespace
