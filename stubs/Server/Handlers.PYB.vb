' Stand-in for the maker's back-end server: the payroll-batching commands (HRE/HRUTL batching
' definitions, batches and batch sites; HRE/HRPPMN account-class validation).
'
' Data (data/pyb/), one record per line in the layout of its record class in
' TELTANORSystem.Databases.PERPAY (MPE widths: district 2, year 2):
'   M_PAY_BATCH_DEF.txt   the batching definitions; key district + year + code + site.
'   M_PAY_BATCH.txt       the batches; key district + year + batch number. Status letters:
'                         O open, C closed, R released, P processed.
'   D_PAY_BATCH_SITE.txt  the batches' sites; key district + year + batch + site, same letters.
'   ODOMETER.txt          KEY(9: district 3, full year 4, "PB") NEXT(6): the next batch number.
' The account classes that 15/01 knows are the ledger accounts of data/glaccounts/DDYY.txt,
' compared without their delimiters.
'
' Keys in requests: district 3 (zero-filled) + full year 4 [+ batch 4 [+ site 4]]. Updates reply
' 03 when done, 04 with the reason when refused.
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase

Namespace StandInServer

    Partial Public Class CommandHandlers

        Private Const DefsFile As String = "pyb/M_PAY_BATCH_DEF.txt"
        Private Const BatchFile As String = "pyb/M_PAY_BATCH.txt"
        Private Const SiteFile As String = "pyb/D_PAY_BATCH_SITE.txt"
        Private Const OdometerFile As String = "pyb/ODOMETER.txt"

#Region "Request keys"
        Private Class PybKey
            Public District, Year, Batch, Site As String
        End Class

        ''' <summary>district 3 + full year 4 [+ batch 4 [+ site 4]]; the year as its last two digits.</summary>
        Private Shared Function ParseKey(ByVal data As String) As PybKey
            Dim d As String = data.PadRight(15)
            Return New PybKey With {.District = d.Substring(0, 3).Trim(), .Year = Right(d.Substring(3, 4).Trim(), 2),
                                    .Batch = d.Substring(7, 4).Trim(), .Site = d.Substring(11, 4).Trim()}
        End Function

        Private Shared Function SameDistrict(ByVal a As String, ByVal b As String) As Boolean
            Return Val(a) = Val(b) AndAlso a.Trim() <> "" AndAlso b.Trim() <> ""
        End Function

        Private Shared Function Same(ByVal a As String, ByVal b As String) As Boolean
            Return String.Equals(If(a, "").Trim(), If(b, "").Trim(), StringComparison.OrdinalIgnoreCase)
        End Function

        Private Shared Function Stamp() As Integer
            Return CInt(Date.Now.ToString("HHmmss"))
        End Function

        Private Shared Function UserId(ByVal request As ServerRequest) As String
            Return Left(request.User, 8)
        End Function
#End Region

#Region "Batching definitions (03/21, 04/21, 05/21, 06/21)"
        ''' <summary>The district's definitions of a year: data = district 3 + full year 4.</summary>
        <ServerCommand("HRE", "HRUTL", "03", "21")>
        Public Function GetPayBatchDefs(ByVal request As ServerRequest) As ServerReply
            Dim key As PybKey = ParseKey(request.Data)
            Dim t As String = DataStore.ServerDataType
            Dim found As New List(Of String)
            For Each line As String In DataStore.ReadLines(DefsFile)
                Dim def As M_PAY_BATCH_DEF = M_PAY_BATCH_DEF.FromString(line, t)
                If SameDistrict(def.PbdRefDist, key.District) AndAlso Same(def.PbdRefYear, key.Year) Then found.Add(line)
            Next
            Return ServerReply.Records(request, M_PAY_BATCH_DEF.GetSize(t), found)
        End Function

        ''' <summary>04 change, 05 add, 06 delete a definition: data = the M_PAY_BATCH_DEF record.</summary>
        <ServerCommand("HRE", "HRUTL", "04", "21")>
        <ServerCommand("HRE", "HRUTL", "05", "21")>
        <ServerCommand("HRE", "HRUTL", "06", "21")>
        Public Function UpdatePayBatchDef(ByVal request As ServerRequest) As ServerReply
            Dim t As String = DataStore.ServerDataType
            Dim rec As M_PAY_BATCH_DEF = M_PAY_BATCH_DEF.FromString(request.Data, t)
            If Trim(rec.PbdCode) = "" Then Return ServerReply.Message(request, "04", "TRANSACTION CODE REQUIRED")
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines(DefsFile)
                Dim at As Integer = lines.FindIndex(Function(l)
                                                        Dim d As M_PAY_BATCH_DEF = M_PAY_BATCH_DEF.FromString(l, t)
                                                        Return SameDistrict(d.PbdRefDist, rec.PbdRefDist) AndAlso Same(d.PbdRefYear, rec.PbdRefYear) AndAlso Same(d.PbdCode, rec.PbdCode) AndAlso Same(d.PbdSite, rec.PbdSite)
                                                    End Function)
                Select Case request.Cmd
                    Case "05"
                        If at >= 0 Then Return ServerReply.Message(request, "04", "CODE " & Trim(rec.PbdCode) & " SITE " & Trim(rec.PbdSite) & " ALREADY EXISTS")
                        lines.Add(rec.AsString(t))
                    Case Else
                        If at < 0 Then Return ServerReply.Message(request, "04", "CODE " & Trim(rec.PbdCode) & " SITE " & Trim(rec.PbdSite) & " NOT ON FILE")
                        If request.Cmd = "04" Then lines(at) = rec.AsString(t) Else lines.RemoveAt(at)
                End Select
                DataStore.WriteLines(DefsFile, lines)
            End SyncLock
            Return ServerReply.Message(request, "03", Choose(CInt(request.Cmd) - 3, "RECORD UPDATED", "RECORD ADDED", "RECORD DELETED").ToString())
        End Function
#End Region

#Region "Account-class validation (HRPPMN 15/01)"
        ''' <summary>
        ''' data = district 2, year 2, count 3, security 80, edit flag 1, reserved 49, then 46 per
        ''' account class. Reply: one 120-character record per class: class 46, error code 4 (0000 =
        ''' valid), error text 50, reserved 20.
        ''' </summary>
        <ServerCommand("HRE", "HRPPMN", "15", "01")>
        Public Function ValidateAccountClasses(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(137)
            Dim count As Integer = CInt(Val(d.Substring(4, 3)))
            Dim known As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In DataStore.ReadLines("glaccounts/" & d.Substring(0, 2).Trim() & d.Substring(2, 2).Trim() & ".txt")
                known.Add(BareAccount(line.PadRight(20).Substring(0, 20)))
            Next
            Dim recs As New List(Of String)
            For i As Integer = 0 To count - 1
                Dim acct As String = d.PadRight(137 + (i + 1) * 46).Substring(137 + i * 46, 46)
                If known.Contains(BareAccount(acct)) Then
                    recs.Add(acct & "0000" & Space(70))
                Else
                    recs.Add(acct & "0001" & TELTANORWire.Fixed("ACCOUNT CLASS NOT ON FILE", 50) & Space(20))
                End If
            Next
            Return ServerReply.Records(request, 120, recs)
        End Function

        ''' <summary>The account without its field delimiters (letters and digits only).</summary>
        Private Shared Function BareAccount(ByVal account As String) As String
            Return New String(account.Where(Function(c) Char.IsLetterOrDigit(c)).ToArray())
        End Function
#End Region

#Region "Batches (03/22, 04/22, 05/22, 09/03, odometer 12/01)"
        ''' <summary>The district's batches of a year, or one batch: data = district 3 + full year 4 [+ batch 4].</summary>
        <ServerCommand("HRE", "HRUTL", "03", "22")>
        Public Function GetPayBatches(ByVal request As ServerRequest) As ServerReply
            Dim key As PybKey = ParseKey(request.Data)
            Dim t As String = DataStore.ServerDataType
            Dim found As New List(Of String)
            For Each line As String In DataStore.ReadLines(BatchFile)
                Dim b As M_PAY_BATCH = M_PAY_BATCH.FromString(line, t)
                If SameDistrict(b.PbcRefDist, key.District) AndAlso Same(b.PbcRefYear, key.Year) AndAlso (key.Batch = "" OrElse Same(b.PbcNo, key.Batch)) Then found.Add(line)
            Next
            Return ServerReply.Records(request, M_PAY_BATCH.GetSize(t), found)
        End Function

        ''' <summary>The next batch number: data = district 3 + full year 4 + "PB". Reply: the number, 10 digits.</summary>
        <ServerCommand("HRE", "HRUTL", "12", "01")>
        Public Function NextBatchNumber(ByVal request As ServerRequest) As ServerReply
            Dim key As String = request.Data.PadRight(9).Substring(0, 9)
            Dim t As String = DataStore.ServerDataType
            Dim k As PybKey = ParseKey(request.Data)
            Dim number As Integer
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines(OdometerFile)
                Dim at As Integer = lines.FindIndex(Function(l) l.PadRight(9).Substring(0, 9) = key)
                If at >= 0 Then
                    number = CInt(Val(lines(at).Substring(9)))
                Else
                    ' A new odometer starts after the highest batch number the district has that year.
                    number = 1
                    For Each line As String In DataStore.ReadLines(BatchFile)
                        Dim b As M_PAY_BATCH = M_PAY_BATCH.FromString(line, t)
                        If SameDistrict(b.PbcRefDist, k.District) AndAlso Same(b.PbcRefYear, k.Year) Then number = Math.Max(number, CInt(Val(b.PbcNo)) + 1)
                    Next
                    lines.Add("")
                    at = lines.Count - 1
                End If
                lines(at) = key & (number + 1).ToString("000000")
                DataStore.WriteLines(OdometerFile, lines)
            End SyncLock
            Return New ServerReply(request).Add("03", 10, 1, number.ToString("0000000000"))
        End Function

        ''' <summary>A new batch, opened: data = the M_PAY_BATCH record. Refused when the number exists.</summary>
        <ServerCommand("HRE", "HRUTL", "05", "22")>
        Public Function AddPayBatch(ByVal request As ServerRequest) As ServerReply
            Dim t As String = DataStore.ServerDataType
            Dim rec As M_PAY_BATCH = M_PAY_BATCH.FromString(request.Data, t)
            If Trim(rec.PbcNo) = "" Then Return ServerReply.Message(request, "04", "BATCH NUMBER REQUIRED")
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines(BatchFile)
                If FindBatch(lines, rec.PbcRefDist, rec.PbcRefYear, rec.PbcNo) >= 0 Then Return ServerReply.Message(request, "04", "BATCH " & Trim(rec.PbcNo) & " ALREADY EXISTS")
                rec.PbcStatus = "O"
                rec.PbcDateOpen = Date.Today : rec.PbcTimeOpen = Stamp() : rec.PbcIdOpen = UserId(request)
                lines.Add(rec.AsString(t))
                DataStore.WriteLines(BatchFile, lines)
            End SyncLock
            Return ServerReply.Message(request, "03", "BATCH ADDED")
        End Function

        ''' <summary>
        ''' A batch change: data = action 1 + 9 spaces + the M_PAY_BATCH record. M changes the
        ''' description, pay schedule and payroll period; C closes an open batch; R releases an open
        ''' or closed one; O re-opens a closed or released one. A processed batch takes none.
        ''' </summary>
        <ServerCommand("HRE", "HRUTL", "04", "22")>
        Public Function ChangePayBatch(ByVal request As ServerRequest) As ServerReply
            Dim t As String = DataStore.ServerDataType
            Dim action As String = Left(request.Data, 1)
            Dim sent As M_PAY_BATCH = M_PAY_BATCH.FromString(Mid(request.Data, 11), t)
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines(BatchFile)
                Dim at As Integer = FindBatch(lines, sent.PbcRefDist, sent.PbcRefYear, sent.PbcNo)
                If at < 0 Then Return ServerReply.Message(request, "04", "BATCH " & Trim(sent.PbcNo) & " NOT ON FILE")
                Dim b As M_PAY_BATCH = M_PAY_BATCH.FromString(lines(at), t)
                Dim refused As String = StatusChangeRefused(action, b.PbcStatus)
                If refused IsNot Nothing Then Return ServerReply.Message(request, "04", "BATCH " & Trim(b.PbcNo) & refused)
                Select Case action
                    Case "M"
                        b.PbcDesc = sent.PbcDesc : b.PbcPaySched = sent.PbcPaySched
                        b.PbcPayrollBeg = sent.PbcPayrollBeg : b.PbcPayrollEnd = sent.PbcPayrollEnd
                        b.PbcDateMod = Date.Today : b.PbcTimeMod = Stamp() : b.PbcIdMod = UserId(request)
                    Case "C"
                        b.PbcStatus = "C" : b.PbcDateClosed = Date.Today : b.PbcTimeClosed = Stamp() : b.PbcIdClosed = UserId(request)
                    Case "R"
                        b.PbcStatus = "R" : b.PbcDateReleased = Date.Today : b.PbcTimeReleased = Stamp() : b.PbcIdReleased = UserId(request)
                    Case "O"
                        b.PbcStatus = "O" : b.PbcDateOpen = Date.Today : b.PbcTimeOpen = Stamp() : b.PbcIdOpen = UserId(request)
                End Select
                lines(at) = b.AsString(t)
                DataStore.WriteLines(BatchFile, lines)
            End SyncLock
            Return ServerReply.Message(request, "03", "BATCH UPDATED")
        End Function

        ''' <summary>Releases a batch and every site of it: data = district 3 + full year 4 + batch 4.</summary>
        <ServerCommand("HRE", "HRUTL", "09", "03")>
        Public Function ReleaseBatchAndSites(ByVal request As ServerRequest) As ServerReply
            Dim t As String = DataStore.ServerDataType
            Dim key As PybKey = ParseKey(request.Data)
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines(BatchFile)
                Dim at As Integer = FindBatch(lines, key.District, key.Year, key.Batch)
                If at < 0 Then Return ServerReply.Message(request, "04", "BATCH " & key.Batch & " NOT ON FILE")
                Dim b As M_PAY_BATCH = M_PAY_BATCH.FromString(lines(at), t)
                Dim refused As String = StatusChangeRefused("R", b.PbcStatus)
                If refused IsNot Nothing Then Return ServerReply.Message(request, "04", "BATCH " & key.Batch & refused)
                b.PbcStatus = "R" : b.PbcDateReleased = Date.Today : b.PbcTimeReleased = Stamp() : b.PbcIdReleased = UserId(request)
                lines(at) = b.AsString(t)
                Dim sites As List(Of String) = DataStore.ReadLines(SiteFile)
                For i As Integer = 0 To sites.Count - 1
                    Dim s As D_PAY_BATCH_SITE = D_PAY_BATCH_SITE.FromString(sites(i), t)
                    If SameDistrict(s.PbsRefDist, key.District) AndAlso Same(s.PbsRefYear, key.Year) AndAlso Same(s.PbsNo, key.Batch) AndAlso Trim(s.PbsStatus) <> "P" Then
                        s.PbsStatus = "R" : s.PbsDateReleased = Date.Today : s.PbsTimeReleased = Stamp() : s.PbsIdReleased = UserId(request)
                        sites(i) = s.AsString(t)
                    End If
                Next
                DataStore.WriteLines(BatchFile, lines)
                DataStore.WriteLines(SiteFile, sites)
            End SyncLock
            Return ServerReply.Message(request, "03", "BATCH AND SITES RELEASED")
        End Function

        Private Shared Function FindBatch(ByVal lines As List(Of String), ByVal district As String, ByVal year As String, ByVal batch As String) As Integer
            Dim t As String = DataStore.ServerDataType
            Return lines.FindIndex(Function(l)
                                       Dim b As M_PAY_BATCH = M_PAY_BATCH.FromString(l, t)
                                       Return SameDistrict(b.PbcRefDist, district) AndAlso Same(b.PbcRefYear, year) AndAlso Same(b.PbcNo, batch)
                                   End Function)
        End Function

        ''' <summary>Why the status letter does not allow the action (" IS ..."), Nothing when it does.</summary>
        Private Shared Function StatusChangeRefused(ByVal action As String, ByVal status As String) As String
            Dim allowed As String
            Select Case action
                Case "M" : allowed = "OCR"
                Case "C" : allowed = "O"
                Case "R" : allowed = "OC"
                Case "O" : allowed = "CR"
                Case Else : Return " UNKNOWN ACTION " & action
            End Select
            If Trim(status) <> "" AndAlso allowed.Contains(Trim(status)) Then Return Nothing
            Select Case Trim(status)
                Case "O" : Return " IS OPEN"
                Case "C" : Return " IS CLOSED"
                Case "R" : Return " IS RELEASED"
                Case "P" : Return " IS PROCESSED"
                Case Else : Return " HAS NO STATUS"
            End Select
        End Function
#End Region

#Region "Batch sites (12/02, 03/23, 05/23, 04/23)"
        ''' <summary>Every batch site of the district's year: data = district 3 + full year 4.</summary>
        <ServerCommand("HRE", "HRUTL", "12", "02")>
        Public Function GetPayBatchSites(ByVal request As ServerRequest) As ServerReply
            Return BatchSites(request, False)
        End Function

        ''' <summary>One batch site: data = district 3 + full year 4 + batch 4 + site 4.</summary>
        <ServerCommand("HRE", "HRUTL", "03", "23")>
        Public Function GetPayBatchSite(ByVal request As ServerRequest) As ServerReply
            Return BatchSites(request, True)
        End Function

        Private Function BatchSites(ByVal request As ServerRequest, ByVal oneSite As Boolean) As ServerReply
            Dim key As PybKey = ParseKey(request.Data)
            Dim t As String = DataStore.ServerDataType
            Dim found As New List(Of String)
            For Each line As String In DataStore.ReadLines(SiteFile)
                Dim s As D_PAY_BATCH_SITE = D_PAY_BATCH_SITE.FromString(line, t)
                If Not (SameDistrict(s.PbsRefDist, key.District) AndAlso Same(s.PbsRefYear, key.Year)) Then Continue For
                If oneSite AndAlso Not (Same(s.PbsNo, key.Batch) AndAlso SiteKey(s.PbsSite) = SiteKey(key.Site)) Then Continue For
                found.Add(line)
            Next
            Return ServerReply.Records(request, D_PAY_BATCH_SITE.GetSize(t), found)
        End Function

        ''' <summary>A new site of a batch, opened: data = the D_PAY_BATCH_SITE record. The batch must exist and be open.</summary>
        <ServerCommand("HRE", "HRUTL", "05", "23")>
        Public Function AddPayBatchSite(ByVal request As ServerRequest) As ServerReply
            Dim t As String = DataStore.ServerDataType
            Dim rec As D_PAY_BATCH_SITE = D_PAY_BATCH_SITE.FromString(request.Data, t)
            If Trim(rec.PbsNo) = "" OrElse Trim(rec.PbsSite) = "" Then Return ServerReply.Message(request, "04", "BATCH AND SITE REQUIRED")
            SyncLock DataStore.Gate
                Dim batches As List(Of String) = DataStore.ReadLines(BatchFile)
                Dim at As Integer = FindBatch(batches, rec.PbsRefDist, rec.PbsRefYear, rec.PbsNo)
                If at < 0 Then Return ServerReply.Message(request, "04", "BATCH " & Trim(rec.PbsNo) & " NOT ON FILE")
                If Trim(M_PAY_BATCH.FromString(batches(at), t).PbcStatus) <> "O" Then Return ServerReply.Message(request, "04", "BATCH " & Trim(rec.PbsNo) & " IS NOT OPEN")
                Dim lines As List(Of String) = DataStore.ReadLines(SiteFile)
                If FindSite(lines, rec) >= 0 Then Return ServerReply.Message(request, "04", "BATCH " & Trim(rec.PbsNo) & " SITE " & Trim(rec.PbsSite) & " ALREADY EXISTS")
                rec.PbsSite = SiteKey(rec.PbsSite) : rec.PbsSite3 = rec.PbsSite : rec.PbsStatus = "O"
                rec.PbsDateOpen = Date.Today : rec.PbsTimeOpen = Stamp() : rec.PbsIdOpen = UserId(request)
                lines.Add(rec.AsString(t))
                DataStore.WriteLines(SiteFile, lines)
            End SyncLock
            Return ServerReply.Message(request, "03", "SITE ADDED")
        End Function

        ''' <summary>A batch site's status change: data = action 1 (C close, R release, O re-open) + 9 spaces + the D_PAY_BATCH_SITE record.</summary>
        <ServerCommand("HRE", "HRUTL", "04", "23")>
        Public Function ChangePayBatchSite(ByVal request As ServerRequest) As ServerReply
            Dim t As String = DataStore.ServerDataType
            Dim action As String = Left(request.Data, 1)
            Dim sent As D_PAY_BATCH_SITE = D_PAY_BATCH_SITE.FromString(Mid(request.Data, 11), t)
            If Trim(action) = "" Then Return ServerReply.Message(request, "04", "NO ACTION GIVEN")
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines(SiteFile)
                Dim at As Integer = FindSite(lines, sent)
                If at < 0 Then Return ServerReply.Message(request, "04", "BATCH " & Trim(sent.PbsNo) & " SITE " & Trim(sent.PbsSite) & " NOT ON FILE")
                Dim s As D_PAY_BATCH_SITE = D_PAY_BATCH_SITE.FromString(lines(at), t)
                Dim refused As String = StatusChangeRefused(action, s.PbsStatus)
                If refused IsNot Nothing Then Return ServerReply.Message(request, "04", "SITE " & Trim(s.PbsSite) & refused)
                Select Case action
                    Case "C"
                        s.PbsStatus = "C" : s.PbsDateClosed = Date.Today : s.PbsTimeClosed = Stamp() : s.PbsIdClosed = UserId(request)
                    Case "R"
                        s.PbsStatus = "R" : s.PbsDateReleased = Date.Today : s.PbsTimeReleased = Stamp() : s.PbsIdReleased = UserId(request)
                    Case "O"
                        s.PbsStatus = "O" : s.PbsDateOpen = Date.Today : s.PbsTimeOpen = Stamp() : s.PbsIdOpen = UserId(request)
                End Select
                lines(at) = s.AsString(t)
                DataStore.WriteLines(SiteFile, lines)
            End SyncLock
            Return ServerReply.Message(request, "03", "SITE UPDATED")
        End Function

        Private Shared Function FindSite(ByVal lines As List(Of String), ByVal rec As D_PAY_BATCH_SITE) As Integer
            Dim t As String = DataStore.ServerDataType
            Return lines.FindIndex(Function(l)
                                       Dim s As D_PAY_BATCH_SITE = D_PAY_BATCH_SITE.FromString(l, t)
                                       Return SameDistrict(s.PbsRefDist, rec.PbsRefDist) AndAlso Same(s.PbsRefYear, rec.PbsRefYear) AndAlso Same(s.PbsNo, rec.PbsNo) AndAlso SiteKey(s.PbsSite) = SiteKey(rec.PbsSite)
                                   End Function)
        End Function

        ''' <summary>A site code as the location file keeps it: 4 characters, zero-filled ("010" is "0010").</summary>
        Private Shared Function SiteKey(ByVal site As String) As String
            Return Trim(site).PadLeft(4, "0"c)
        End Function
#End Region

    End Class

End Namespace
