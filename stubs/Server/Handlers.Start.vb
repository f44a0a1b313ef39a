' Stand-in for the maker's back-end server: the commands of the program's start (sign-in, rights, XDS master files and settings, metadata, locations, menu).
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase

Namespace StandInServer

    Partial Public Class CommandHandlers

        Private Const US As Char = ChrW(31)
        Private Const RS As Char = ChrW(30)
        Private Shared _sessions As Integer = 0

#Region "Sign-in and rights (framework)"
        ''' <summary>Sign-in: data = user. Reply: district(2) year(2) site(4) session(10) record format(4) district name(30).</summary>
        <ServerCommand("QSYSTEM", "QCC", "01", "01", Task:="LOGON")>
        Public Function Logon(ByVal request As ServerRequest) As ServerReply
            Dim line As String = DataStore.UserLine(request.Data.Trim())
            If line Is Nothing Then Return ServerReply.Message(request, "04", "USER NOT KNOWN: " & request.Data.Trim())
            Dim session As String = (Threading.Interlocked.Increment(_sessions) + Date.Now.Second * 1000).ToString("0000000000")
            Return New ServerReply(request).Add("03", 0, 1, line.Substring(20, 8) & session & TELTANORWire.Fixed(DataStore.ServerDataType, 4) & TELTANORWire.Fixed(DistrictName(line.Substring(20, 2)), 30))
        End Function

        ''' <summary>A rights string: data = rights ID. Reply 03 with the user's string, or 04 when the user has none of that ID.</summary>
        <ServerCommand("QSYSTEM", "QCC", "01", "01", Task:="USERSEC")>
        Public Function UserRights(ByVal request As ServerRequest) As ServerReply
            Dim lines As List(Of String) = DataStore.ReadLines("rights/" & DataStore.SafeFileName(request.User) & ".txt")
            If lines.Count = 0 Then lines = DataStore.ReadLines("rights/DEFAULT.txt")
            Dim id As String = request.Data.Trim()
            For Each line As String In lines
                If String.Equals(line.PadRight(10).Substring(0, 10).Trim(), id, StringComparison.OrdinalIgnoreCase) Then
                    Return New ServerReply(request).Add("03", 0, 1, line.PadRight(10).Substring(10))
                End If
            Next
            Return ServerReply.Message(request, "04", "NO RIGHTS " & id)
        End Function
#End Region

#Region "XDS: master files and settings (framework)"
        ''' <summary>A master file: data = its name (e.g. PERPAY.DISTRICT; SYSCTL.M_MASTERFILES: Handlers.MF.vb). Reply: all its records.</summary>
        <ServerCommand("QSYSTEM", "QCC", "01", "01", Task:="XDS")>
        Public Function MasterFile(ByVal request As ServerRequest) As ServerReply
            Dim name As String = request.Data.Trim()
            Dim lines As List(Of String) = MasterFileLines(name)
            If lines.Count = 0 Then Return ServerReply.Message(request, "04", "NO RECORDS IN " & name)
            Return ServerReply.Records(request, DataStore.RecordSize(name, lines), lines)
        End Function

        Private Class StoredSetting
            Public App, ModuleName As String
            Public Entry As QSSXDSProxy.SettingsEntryNET
        End Class

        Private Shared Function LoadSettings(ByVal user As String) As List(Of StoredSetting)
            Dim result As New List(Of StoredSetting)
            For Each line As String In DataStore.ReadLines("settings/" & DataStore.SafeFileName(user) & ".txt")
                Dim f As String() = line.Split(ControlChars.Tab)
                If f.Length < 6 Then Continue For
                result.Add(New StoredSetting With {.App = DataStore.Unescape(f(0)), .ModuleName = DataStore.Unescape(f(1)),
                           .Entry = New QSSXDSProxy.SettingsEntryNET(DataStore.Unescape(f(2)), DataStore.Unescape(f(3)), DataStore.Unescape(f(5)), DataStore.Unescape(f(4)))})
            Next
            Return result
        End Function

        ''' <summary>Settings: data = user(20) app(10) module(10) section(32) key (blank: all). Reply: Section, Key, Value, Description joined by Chr(31), entries by Chr(30).</summary>
        <ServerCommand("QSYSTEM", "QCC", "02", "01", Task:="XDS")>
        Public Function GetSettings(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(40)
            Dim user As String = d.Substring(0, 20).Trim(), app As String = d.Substring(20, 10).Trim(), modName As String = d.Substring(30, 10).Trim()
            Dim section As String = d.PadRight(72).Substring(40, 32).Trim(), key As String = d.PadRight(72).Substring(72).Trim()
            Dim sb As New Text.StringBuilder
            Dim n As Integer = 0
            For Each s As StoredSetting In LoadSettings(user)
                If Not String.Equals(s.App, app, StringComparison.OrdinalIgnoreCase) OrElse Not String.Equals(s.ModuleName, modName, StringComparison.OrdinalIgnoreCase) Then Continue For
                If section <> "" AndAlso Not String.Equals(s.Entry.Section, section, StringComparison.OrdinalIgnoreCase) Then Continue For
                If key <> "" AndAlso Not String.Equals(s.Entry.Key, key, StringComparison.OrdinalIgnoreCase) Then Continue For
                sb.Append(s.Entry.Section).Append(US).Append(s.Entry.Key).Append(US).Append(s.Entry.Value).Append(US).Append(s.Entry.Description).Append(RS)
                n += 1
            Next
            Return New ServerReply(request).Add("03", 0, n, sb.ToString())
        End Function

        ''' <summary>Settings update: data = user(20) app(10) module(10), then entries (Section, Key, Value, Description, Y/N clear-previous by Chr(31); Chr(30) between), applied in order as QSSXDSProxy.ApplyUpdate says.</summary>
        <ServerCommand("QSYSTEM", "QCC", "02", "02", Task:="XDS")>
        Public Function UpdateSettings(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(40)
            Dim user As String = d.Substring(0, 20).Trim(), app As String = d.Substring(20, 10).Trim(), modName As String = d.Substring(30, 10).Trim()
            SyncLock DataStore.Gate
                Dim all As List(Of StoredSetting) = LoadSettings(user)
                Dim mine As List(Of QSSXDSProxy.SettingsEntryNET) = all.Where(Function(s) String.Equals(s.App, app, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(s.ModuleName, modName, StringComparison.OrdinalIgnoreCase)).Select(Function(s) s.Entry).ToList()
                For Each item As String In d.Substring(40).Split(RS)
                    If item.Length = 0 Then Continue For
                    Dim f As String() = item.Split(US)
                    QSSXDSProxy.ApplyUpdate(mine, New QSSXDSProxy.SettingsEntryNET(f(0), f(1), f(2), f(3)) With {.ClearPrevious = (f(4) = "Y")})
                Next
                Dim lines As New List(Of String)
                For Each s As StoredSetting In all
                    If Not (String.Equals(s.App, app, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(s.ModuleName, modName, StringComparison.OrdinalIgnoreCase)) Then lines.Add(SettingLine(s.App, s.ModuleName, s.Entry))
                Next
                For Each e As QSSXDSProxy.SettingsEntryNET In mine
                    lines.Add(SettingLine(app, modName, e))
                Next
                DataStore.WriteLines("settings/" & DataStore.SafeFileName(user) & ".txt", lines)
            End SyncLock
            Return ServerReply.Message(request, "03", "SETTINGS UPDATED")
        End Function

        Private Shared Function SettingLine(ByVal app As String, ByVal modName As String, ByVal e As QSSXDSProxy.SettingsEntryNET) As String
            Return String.Join(vbTab, DataStore.Escape(app), DataStore.Escape(modName), DataStore.Escape(e.Section), DataStore.Escape(e.Key), DataStore.Escape(e.Description), DataStore.Escape(e.Value))
        End Function
#End Region

#Region "HRE/HRMFMNT: metadata and the district's master-file records"
        ''' <summary>Metadata: the master files this server holds, one 32-character name each.</summary>
        <ServerCommand("HRE", "HRMFMNT", "02", "01")>
        Public Function MetaDataFiles(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, 32, MasterFileNames())
        End Function

        ''' <summary>Metadata: each master file's name(32), record size(6) and record count(6).</summary>
        <ServerCommand("HRE", "HRMFMNT", "03", "01")>
        Public Function MetaDataSizes(ByVal request As ServerRequest) As ServerReply
            Dim recs As New List(Of String)
            For Each name As String In MasterFileNames()
                Dim lines As List(Of String) = DataStore.ReadLines("mf/" & name & ".txt")
                recs.Add(TELTANORWire.Fixed(name, 32) & DataStore.RecordSize(name, lines).ToString("000000") & lines.Count.ToString("000000"))
            Next
            Return ServerReply.Records(request, 44, recs)
        End Function

        Private Shared Function MasterFileNames() As List(Of String)
            Dim folder As String = DataStore.PathOf("mf")
            If Not IO.Directory.Exists(folder) Then Return New List(Of String)
            Return IO.Directory.GetFiles(folder, "*.txt").Select(Function(p) IO.Path.GetFileNameWithoutExtension(p)).OrderBy(Function(n) n).ToList()
        End Function

        ''' <summary>
        ''' A district's records of one kind: data = record type(4) district(2) year(2). "LOC " gives the
        ''' district's PERPAY.LOCATION records, "PS  " its PERPAY.M_PAY_SCHEDULE records of that year. The
        ''' reply (records of the file's size) starts with six header records: the request's key, then the
        ''' district's name, the year, the record count, the date and the time.
        ''' </summary>
        <ServerCommand("HRE", "HRMFMNT", "04", "01")>
        Public Function DistrictRecords(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(8)
            Dim recType As String = d.Substring(0, 4), district As String = d.Substring(4, 2).Trim(), year As String = d.Substring(6, 2).Trim()
            Dim fileName As String, districtField As String, yearField As String = Nothing
            Select Case recType
                Case "LOC "
                    fileName = "PERPAY.LOCATION" : districtField = "District"
                Case "PS  "
                    fileName = "PERPAY.M_PAY_SCHEDULE" : districtField = "MpsDistrict" : yearField = "MpsYear"
                Case Else
                    Return ServerReply.Message(request, "05", "UNKNOWN RECORD TYPE " & recType)
            End Select
            Dim lines As List(Of String) = DataStore.ReadLines("mf/" & fileName & ".txt")
            Dim size As Integer = DataStore.RecordSize(fileName, lines)
            Dim t As Type = DataStore.RecordClass(fileName)
            Dim found As New List(Of String)
            For Each line As String In lines
                Dim rec As Object = RecordCodec.FromString(t, line, DataStore.ServerDataType)
                If CStr(RecordCodec.GetField(rec, districtField)).Trim() <> district Then Continue For
                If yearField IsNot Nothing AndAlso CStr(RecordCodec.GetField(rec, yearField)).Trim() <> year Then Continue For
                found.Add(line)
            Next
            If found.Count = 0 Then Return ServerReply.Message(request, "04", "NO RECORDS FOUND")
            Dim header As New List(Of String) From {
                d.Substring(0, 8), "DISTRICT " & DistrictName(district), "YEAR " & year, "RECORDS " & found.Count.ToString(),
                "DATE " & Date.Now.ToString("yyyyMMdd"), "TIME " & Date.Now.ToString("HHmmss")}
            Return ServerReply.Records(request, size, header.Concat(found))
        End Function
#End Region

        ''' <summary>The district's name (PERPAY.DISTRICT), "" when it is not there.</summary>
        Private Shared Function DistrictName(ByVal district As String) As String
            For Each line As String In DataStore.ReadLines("mf/PERPAY.DISTRICT.txt")
                Dim rec As Object = RecordCodec.FromString(DataStore.RecordClass("PERPAY.DISTRICT"), line, DataStore.ServerDataType)
                If CStr(RecordCodec.GetField(rec, "No")).Trim() = district.Trim() Then Return CStr(RecordCodec.GetField(rec, "Name"))
            Next
            Return ""
        End Function

#Region "General-ledger account lookup (framework)"
        ''' <summary>The accounts of a district and year: data = district(2) year(2). Reply: account(20) description(30) records, from data/glaccounts/DDYY.txt (same layout).</summary>
        <ServerCommand("QSYSTEM", "QCC", "01", "01", Task:="GLLOOKUP")>
        Public Function GLAccounts(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(4)
            Return ServerReply.Records(request, 50, DataStore.ReadLines("glaccounts/" & d.Substring(0, 2).Trim() & d.Substring(2, 2).Trim() & ".txt"))
        End Function
#End Region

#Region "HRE/HRPTA: the menu"
        ''' <summary>The program's menu: every 160-character record of menu.txt.</summary>
        <ServerCommand("HRE", "HRPTA", "10", "01")>
        Public Function Menu(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, 160, DataStore.ReadLines("menu.txt"))
        End Function
#End Region

    End Class

End Namespace
