' Stand-in for the maker's TELTANORSystem framework: the start-up sequence (logon, connection to the server, settings).
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORStartup

        ''' <summary>The main client socket, opened by SetupComms.</summary>
        Public Shared Property ClientSocket As TELTANORSocketProxy

        ''' <summary>
        ''' Signs the user in. Sign-in is not rebuilt: the user is the command line's USER= (else the
        ''' machine's user name); the server gives the district, year, site, session and record format.
        ''' </summary>
        Public Shared Sub TELTANORStartUp(ByVal showLogonDialog As Boolean, ByVal systemNumber As Integer, ByVal logonTimeout As Integer)
            Dim user As String = Nothing
            If Not TELTANORGlobal.CmdLineDictionary.TryGetValue("USER", user) Then user = Environment.UserName
            TELTANORClass.UserName = user.ToUpper()
            TELTANORGlobal.AddStatus(1, "Signing in " & TELTANORClass.UserName)
            Dim task As New ServerTaskInfo("QSYSTEM", "QCC", "LOGON")
            Dim replies As List(Of String) = TELTANORWire.Exchange(TELTANORClass.ServerAddress(), TELTANORClass.ServerPort(), task, New ServerCommandInfo(task, "01", "01", "00", "N", TELTANORClass.UserName))
            Dim info As String = ""
            Dim mh As TELTANORSocketProxy.MessageHeaderNET = Nothing
            If replies.Count > 0 Then mh = TELTANORWire.ParseReply(replies(replies.Count - 1), info)
            If mh.strStatus <> "03" Then
                Throw New ApplicationException("The server refused the sign-in of " & TELTANORClass.UserName & ": " & info.Trim())
            End If
            ' Logon reply: district(2) year(2) site(4) session(10) record format(4) district name(30)
            info = info.PadRight(52)
            TELTANORClass.UserDiNo = info.Substring(0, 2)
            TELTANORClass.UserYear = info.Substring(2, 2)
            TELTANORClass.UserSite = info.Substring(4, 4)
            TELTANORClass.SessionID = info.Substring(8, 10).Trim()
            TELTANORClass.ServerDataType = info.Substring(18, 4).Trim()
            TELTANORClass.UserDiName = info.Substring(22, 30).Trim()
        End Sub

        ''' <summary>Points the XDS (master files and settings) service at its server.</summary>
        Public Shared Sub SetupQCC()
            QSSXDSProxy.ServerIP = TELTANORClass.GetServerIPFromModuleName("QSYSTEM", "XDS", TELTANORClass.ServerAddress())
            QSSXDSProxy.ServerPort = CInt(TELTANORClass.GetServerPortFromModuleName("QSYSTEM", "XDS", TELTANORClass.ServerPort().ToString))
        End Sub

        ''' <summary>Opens the main client socket for serverName/subSystem (see ClientSocket).</summary>
        Public Sub SetupComms(ByRef taskInfo As ServerTaskInfo, ByVal serverName As String, ByVal subSystem As String)
            Dim ip As String = TELTANORClass.GetServerIPFromModuleName(serverName, subSystem, TELTANORClass.ServerAddress())
            Dim port As String = TELTANORClass.GetServerPortFromModuleName(serverName, subSystem, TELTANORClass.ServerPort().ToString)
            ClientSocket = New TELTANORSocketProxy("CLIENTSOCKET", taskInfo, ip, CInt(port), Nothing)
        End Sub

        ''' <summary>
        ''' Asks for userName's settings of appName/moduleName in section (all sections when blank), only
        ''' those of key when one is given; the reply comes to the XDS callbacks' XDS_CB_DoneGettingSettings,
        ''' and SettingValue reads them. wait: return only when the reply is in.
        ''' </summary>
        Public Shared Sub GetSettings(ByVal userName As String, ByVal appName As String, ByVal moduleName As String, ByVal section As String, ByVal key As String, ByVal showProgress As Boolean, ByVal wait As Boolean)
            QSSXDSProxy.RequestSettings(userName, appName, moduleName, section, key, wait)
        End Sub
    End Class

End Namespace
