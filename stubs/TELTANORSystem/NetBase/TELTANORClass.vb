' Stand-in for the maker's TELTANORSystem framework: the signed-in user's session (user, district, year, site, server) and user-rights requests.
Imports System.Net
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>A Module: files that import TELTANORNetBase use its members unqualified (UserDiNo).</summary>
    Public Module TELTANORClass
        Public Property UserName As String
        Public Property UserDiNo As String
        Public Property UserYear As String
        Public Property UserSite As String
        ''' <summary>The server's address: SERVER= on the command line, else this machine (loopback).</summary>
        Public Property Server As String
        Public Property SessionID As String
        ''' <summary>The name of the user's district, given at logon.</summary>
        Public Property UserDiName As String
        ''' <summary>The server's record format ("MPE"/"QDBI"), given at logon.</summary>
        Public Property ServerDataType As String

        ''' <summary>
        ''' The address of the server that serves appName/moduleName: the command line's
        ''' moduleName_SERVER= when given, else defaultIP.
        ''' </summary>
        Public Function GetServerIPFromModuleName(ByVal appName As String, ByVal moduleName As String, ByVal defaultIP As String) As String
            Dim value As String = Nothing
            If TELTANORGlobal.CmdLineDictionary.TryGetValue(moduleName & "_SERVER", value) Then Return value
            Return defaultIP
        End Function

        ''' <summary>The port of appName/moduleName: the command line's moduleName_PORT= when given, else defaultPort.</summary>
        Public Function GetServerPortFromModuleName(ByVal appName As String, ByVal moduleName As String, ByVal defaultPort As String) As String
            Dim value As String = Nothing
            If TELTANORGlobal.CmdLineDictionary.TryGetValue(moduleName & "_PORT", value) Then Return value
            Return defaultPort
        End Function

        ''' <summary>
        ''' Asks the server for the user's rights string named rightsId and returns length characters from
        ''' position start (1-based), blank-padded; "" when the user has no such rights entry.
        ''' </summary>
        Public Function ProcessRequestForUSERSEC(ByVal rightsId As String, ByVal start As Integer, ByVal length As Integer) As String
            Dim task As New ServerTaskInfo("QSYSTEM", "QCC", "USERSEC")
            Dim replies As List(Of String) = TELTANORWire.Exchange(ServerAddress(), ServerPort(), task, New ServerCommandInfo(task, "01", "01", "00", "N", rightsId))
            If replies.Count = 0 Then Return ""
            Dim info As String = Nothing
            Dim mh As TELTANORSocketProxy.MessageHeaderNET = TELTANORWire.ParseReply(replies(replies.Count - 1), info)
            If mh.strStatus <> "03" Then Return ""
            Return Mid(info.PadRight(start + length - 1), start, length)
        End Function

        Friend Function ServerAddress() As String
            If String.IsNullOrEmpty(Server) Then
                Dim value As String = Nothing
                If TELTANORGlobal.CmdLineDictionary.TryGetValue("SERVER", value) Then Server = value Else Server = IPAddress.Loopback.ToString()
            End If
            Return Server
        End Function

        Friend Function ServerPort() As Integer
            Dim value As String = Nothing
            If TELTANORGlobal.CmdLineDictionary.TryGetValue("PORT", value) Then Return CInt(value)
            Return CInt(TELTANORGlobal.GetTELTANORStringRes("PORT"))
        End Function
    End Module

End Namespace
