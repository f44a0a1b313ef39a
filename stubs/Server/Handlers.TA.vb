' Stand-in for the maker's back-end server: the time and attendance commands (HRE/HRPTA): T&A forms,
' time cards and pay lines (Time Card Entry, frmPTA013), attendance entries, calendar and rosters
' (Attendance Entry, frmPTA014/frmPTA014Add through PTA014Manager).
'
' Data (data/ta/); districts are 3 digits, years 4 (CCYY), as the requests carry them:
'   forms.txt       DISTRICT(3) YEAR(4) TYPE(1: T time card, A attendance) STATUS(1: O open, P posted:
'                   no changes) then the 72-character form record: FORM(6) START(10, CCYY-MM-DD)
'                   END(10) BATCH(4) SITE(4) SITENAME(30) SITEABBR(8).
'   timecards.txt   DISTRICT(3) YEAR(4) FORM(6) then the 176-character time card: SEQ(4) EMPNO(11)
'                   NAME(30) BUDGET(64) RATE(10, "0000012.50") WEEK1-5(5 each, "08.00") TOTAL(6)
'                   RECDATA(26: SSN 9, pay line 2, PPP seq 2, PPA seq 2, pay type 4, stat-ded 4).
'   paylines.txt    DISTRICT(3) YEAR(4) SSN(9) SITE(4) then the 96-character pay line: PAYLINE(2)
'                   ACCTCLASS(64) PPPSEQ(2) PPASEQ(2) STATDED(4) POSITION(8) RATE(10, "12.50"
'                   right-aligned) PAYTYPE(4); then the position's FTE(6) and HOURSPERDAY(5).
'   calendar.txt    DISTRICT(3) YEAR(4) DATE(8, CCYYMMDD) KIND(1: blank work day, H holiday); days
'                   not listed are not work days.
'   attendance.txt  DISTRICT(3) YEAR(4) FORM(6) then the 455-character attendance entry of
'                   PTA014Manager (seq 4, ExtRef 11, name 30, leave group 2, FTE 6, hours/day 5,
'                   still-employed flag 1, 25 x (reason 2, hours 5, date 8), additional data 21 =
'                   SSN 9, batch 4, site 4): the form's roster and its absences.
' Employees come from the employee data (EmployeeStore, Handlers.Employee.vb).
'
' A save (time cards 02/02, attendance 07/02) is one transaction of the request's session:
' location 01 (district, year, form) opens it, each 02 block (NumberOfRecords records) is added to
' it, and 03 replaces the form's records with those received. A refused step (form unknown or
' posted, record count wrong) refuses the transaction's later steps with the same message.
Imports TELTANORSystem.Databases.PERPAY

Namespace StandInServer

    Partial Public Class CommandHandlers

        Private Const TA_FORMS As String = "ta/forms.txt"
        Private Const TA_CARDS As String = "ta/timecards.txt"
        Private Const TA_PAYLINES As String = "ta/paylines.txt"
        Private Const TA_CALENDAR As String = "ta/calendar.txt"
        Private Const TA_ATTENDANCE As String = "ta/attendance.txt"
        Private Const CARD_SIZE As Integer = 176
        Private Const ENTRY_SIZE As Integer = 455

        Private Class TaSave
            Public Key As String
            Public Records As New List(Of String)
            Public Refusal As String
        End Class

        ''' <summary>The open saves, by session and command ("02" time cards, "07" attendance).</summary>
        Private Shared ReadOnly _taSaves As New Dictionary(Of String, TaSave)

        ''' <summary>DISTRICT(3) YEAR(4) of a request's data, district zero-filled.</summary>
        Private Shared Function TaKey(ByVal d As String) As String
            d = d.PadRight(7)
            Return CInt(Val(d.Substring(0, 3))).ToString("000") & d.Substring(3, 4)
        End Function

        ''' <summary>The form line (key + status + 72-character record) of type T/A, Nothing when there is none.</summary>
        Private Shared Function TaForm(ByVal key As String, ByVal type As String, ByVal form As String) As String
            For Each line As String In DataStore.ReadLines(TA_FORMS)
                Dim l As String = line.PadRight(81)
                If l.Substring(0, 7) = key AndAlso l.Substring(7, 1) = type AndAlso CLng(Val(l.Substring(9, 6))) = CLng(Val(form)) Then Return l
            Next
            Return Nothing
        End Function

        ''' <summary>Nothing when the form may be changed, else the refusal.</summary>
        Private Shared Function TaFormRefusal(ByVal key As String, ByVal type As String, ByVal form As String) As String
            Dim f As String = TaForm(key, type, form)
            If f Is Nothing Then Return "FORM " & Trim(form) & " NOT FOUND"
            If f.Substring(8, 1) = "P" Then Return "FORM " & Trim(form) & " HAS BEEN POSTED - NO CHANGES ALLOWED"
            Return Nothing
        End Function

        ''' <summary>The records (after the 13-character key) of a form in a file keyed DISTRICT YEAR FORM.</summary>
        Private Shared Function TaFormRecords(ByVal file As String, ByVal key As String, ByVal form As String, ByVal size As Integer) As List(Of String)
            Return DataStore.ReadLines(file).Where(Function(l) l.Length > 13 AndAlso l.Substring(0, 7) = key AndAlso CLng(Val(l.Substring(7, 6))) = CLng(Val(form))) _
                .Select(Function(l) l.Substring(13).PadRight(size).Substring(0, size)).OrderBy(Function(r) r.Substring(0, 4)).ToList()
        End Function

        Private Shared Sub TaReplaceForm(ByVal file As String, ByVal key As String, ByVal form As String, ByVal records As IEnumerable(Of String))
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines(file).Where(Function(l) Not (l.Length > 13 AndAlso l.Substring(0, 7) = key AndAlso CLng(Val(l.Substring(7, 6))) = CLng(Val(form)))).ToList()
                lines.AddRange(records.Select(Function(r) key & CLng(Val(form)).ToString("000000") & r))
                DataStore.WriteLines(file, lines)
            End SyncLock
        End Sub

        ''' <summary>
        ''' One step of a save: location 01 opens it (data = district 3, year 4, form 6), 02 adds a
        ''' block of NumberOfRecords records of recSize, 03 replaces the form's records with them.
        ''' </summary>
        Private Function TaSaveStep(ByVal request As ServerRequest, ByVal type As String, ByVal file As String, ByVal recSize As Integer) As ServerReply
            Dim id As String = request.Session & "/" & request.Cmd
            SyncLock _taSaves
                Select Case request.Loc
                    Case "01"
                        Dim key As String = TaKey(request.Data)
                        Dim form As String = request.Data.PadRight(13).Substring(7, 6)
                        Dim s As New TaSave With {.Key = key & form, .Refusal = TaFormRefusal(key, type, form)}
                        _taSaves(id) = s
                        If s.Refusal IsNot Nothing Then Return ServerReply.Message(request, "04", s.Refusal)
                        Return ServerReply.Message(request, "03", "UPDATE STARTED")
                    Case "02"
                        Dim s As TaSave = Nothing
                        If Not _taSaves.TryGetValue(id, s) Then Return ServerReply.Message(request, "04", "NO UPDATE IN PROGRESS")
                        If s.Refusal IsNot Nothing Then Return ServerReply.Message(request, "04", s.Refusal)
                        Dim n As Integer = CInt(Val(request.NumberOfRecords))
                        If n * recSize <> request.Data.Length Then
                            s.Refusal = "RECORD COUNT " & n & " DOES NOT MATCH THE DATA SENT"
                            Return ServerReply.Message(request, "04", s.Refusal)
                        End If
                        For i As Integer = 0 To n - 1
                            s.Records.Add(request.Data.Substring(i * recSize, recSize))
                        Next
                        Return ServerReply.Message(request, "03", n & " RECORDS RECEIVED")
                    Case "03"
                        Dim s As TaSave = Nothing
                        If Not _taSaves.TryGetValue(id, s) Then Return ServerReply.Message(request, "04", "NO UPDATE IN PROGRESS")
                        _taSaves.Remove(id)
                        If s.Refusal IsNot Nothing Then Return ServerReply.Message(request, "04", s.Refusal)
                        TaReplaceForm(file, s.Key.Substring(0, 7), s.Key.Substring(7), s.Records)
                        Return ServerReply.Message(request, "03", "UPDATE COMPLETE")
                End Select
            End SyncLock
            Return ServerReply.Message(request, "05", "UNKNOWN LOCATION " & request.Loc)
        End Function

        ''' <summary>The employee's pay lines (paylines.txt lines) of the district and year, at the site when one is given.</summary>
        Private Shared Function TaPayLines(ByVal key As String, ByVal ssn As Long, ByVal site As String) As List(Of String)
            Return DataStore.ReadLines(TA_PAYLINES).Select(Function(l) l.PadRight(127)) _
                .Where(Function(l) l.Substring(0, 7) = key AndAlso CLng(Val(l.Substring(7, 9))) = ssn AndAlso (Trim(site) = "" OrElse CInt(Val(l.Substring(16, 4))) = CInt(Val(site)))).ToList()
        End Function

#Region "HRE/HRPTA: T&A forms, time cards and pay lines (frmPTA013)"
        ''' <summary>T&amp;A forms: data = district 3, year 4, type 1 (T/A), site 4. Reply: the site's 72-character form records.</summary>
        <ServerCommand("HRE", "HRPTA", "10", "03")>
        Public Function TaForms(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(12)
            Dim key As String = TaKey(d), type As String = d.Substring(7, 1), site As Integer = CInt(Val(d.Substring(8, 4)))
            Return ServerReply.Records(request, 72, DataStore.ReadLines(TA_FORMS).Select(Function(l) l.PadRight(81)) _
                .Where(Function(l) l.Substring(0, 7) = key AndAlso l.Substring(7, 1) = type AndAlso CInt(Val(l.Substring(39, 4))) = site) _
                .Select(Function(l) l.Substring(9, 72)))
        End Function

        ''' <summary>Time cards: data = district 3, year 4, form 6. Reply: the form's 176-character cards.</summary>
        <ServerCommand("HRE", "HRPTA", "02", "01")>
        Public Function TaTimeCards(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, CARD_SIZE, TaFormRecords(TA_CARDS, TaKey(request.Data), request.Data.PadRight(13).Substring(7, 6), CARD_SIZE))
        End Function

        ''' <summary>Time card save: locations 01/02/03 (see the top of this file); records of 176.</summary>
        <ServerCommand("HRE", "HRPTA", "02", "02")>
        Public Function TaSaveTimeCards(ByVal request As ServerRequest) As ServerReply
            Return TaSaveStep(request, "T", TA_CARDS, CARD_SIZE)
        End Function

        ''' <summary>Pay lines: data = district 3, year 4, SSN 9, site 4. Reply: the employee's 96-character pay lines at the site.</summary>
        <ServerCommand("HRE", "HRPTA", "02", "03")>
        Public Function TaPayLineRecords(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(20)
            Return ServerReply.Records(request, 96, TaPayLines(TaKey(d), CLng(Val(d.Substring(7, 9))), d.Substring(16, 4)).Select(Function(l) l.Substring(20, 96)))
        End Function

        ''' <summary>
        ''' Add a time card: data = district 3, year 4, form 6, SSN (9, or 11 with dashes), account
        ''' class 64, PPP seq 2, PPA seq 2, rate 5. The card (next sequence, no hours) is added to the
        ''' form and sent back in the 176 layout.
        ''' </summary>
        <ServerCommand("HRE", "HRPTA", "02", "04")>
        Public Function TaAddTimeCard(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data
            If d.Length < 13 + 9 + 73 Then Return ServerReply.Message(request, "04", "INCOMPLETE ADD REQUEST")
            Dim key As String = TaKey(d), form As String = d.Substring(7, 6)
            Dim tail As String = d.Substring(d.Length - 73)
            Dim ssn As Long = CLng(Val(d.Substring(13, d.Length - 73 - 13).Replace("-", "")))
            Dim acct As String = tail.Substring(0, 64), ppp As String = tail.Substring(64, 2), ppa As String = tail.Substring(66, 2)
            SyncLock DataStore.Gate
                Dim refusal As String = TaFormRefusal(key, "T", form)
                If refusal IsNot Nothing Then Return ServerReply.Message(request, "04", refusal)
                Dim emp As PER_PAY? = EmployeeStore.FindBySsn(key.Substring(0, 3), ssn.ToString("000000000"))
                If Not emp.HasValue Then Return ServerReply.Message(request, "04", "EMPLOYEE NOT FOUND")
                Dim pl As String = TaPayLines(key, ssn, "").FirstOrDefault(Function(l) l.Substring(22, 64) = acct AndAlso l.Substring(86, 2) = ppp AndAlso l.Substring(88, 2) = ppa)
                If pl Is Nothing Then Return ServerReply.Message(request, "04", "PAY LINE NOT FOUND FOR EMPLOYEE")
                Dim cards As List(Of String) = TaFormRecords(TA_CARDS, key, form, CARD_SIZE)
                Dim seq As Integer = If(cards.Count = 0, 0, cards.Max(Function(c) CInt(Val(c.Substring(0, 4))))) + 1
                Dim rec As String = seq.ToString("0000") & EmployeeStore.F(emp.Value.EmpNo, 11) & EmployeeStore.F(Trim(emp.Value.FirstName) & " " & Trim(emp.Value.LastName), 30) &
                                    acct & CDec(Val(Trim(pl.Substring(102, 10)))).ToString("0000000.00", Globalization.CultureInfo.InvariantCulture) & String.Concat(Enumerable.Repeat("00.00", 5)) & "000.00" &
                                    EmployeeStore.F(ssn.ToString("000000000") & pl.Substring(20, 2) & ppp & ppa & pl.Substring(112, 4) & pl.Substring(90, 4), 26)
                cards.Add(rec)
                TaReplaceForm(TA_CARDS, key, form, cards)
                Return New ServerReply(request).Add("03", CARD_SIZE, 1, rec)
            End SyncLock
        End Function
#End Region

#Region "HRE/HRPTA 07: attendance entries, calendar and rosters (PTA014Manager)"
        ''' <summary>Attendance entries: data = district 3, year 4, form 6. Reply: the form's 455-character entries (none: status 03 with no records); 04 when the form is unknown.</summary>
        <ServerCommand("HRE", "HRPTA", "07", "01")>
        Public Function TaAttendanceEntries(ByVal request As ServerRequest) As ServerReply
            Dim key As String = TaKey(request.Data), form As String = request.Data.PadRight(13).Substring(7, 6)
            If TaForm(key, "A", form) Is Nothing Then Return ServerReply.Message(request, "04", "FORM " & Trim(form) & " NOT FOUND")
            Dim recs As List(Of String) = TaFormRecords(TA_ATTENDANCE, key, form, ENTRY_SIZE)
            Return New ServerReply(request).Add("03", ENTRY_SIZE, recs.Count, String.Concat(recs))
        End Function

        ''' <summary>Attendance save: locations 01/02/03 (see the top of this file); records of 455.</summary>
        <ServerCommand("HRE", "HRPTA", "07", "02")>
        Public Function TaSaveAttendance(ByVal request As ServerRequest) As ServerReply
            Return TaSaveStep(request, "A", TA_ATTENDANCE, ENTRY_SIZE)
        End Function

        ''' <summary>Attendance dates: data = district 3, year 4, start MMDDCCYY, end MMDDCCYY. Reply: the calendar's days in that range (at most 25), 9 characters each: CCYY MM DD kind.</summary>
        <ServerCommand("HRE", "HRPTA", "07", "03")>
        Public Function TaAttendanceDates(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(23)
            Dim key As String = TaKey(d)
            Dim first As String = d.Substring(11, 4) & d.Substring(7, 4), last As String = d.Substring(19, 4) & d.Substring(15, 4)
            Return ServerReply.Records(request, 9, DataStore.ReadLines(TA_CALENDAR).Select(Function(l) l.PadRight(16)) _
                .Where(Function(l) l.Substring(0, 7) = key AndAlso String.CompareOrdinal(l.Substring(7, 8), first) >= 0 AndAlso String.CompareOrdinal(l.Substring(7, 8), last) <= 0) _
                .OrderBy(Function(l) l.Substring(7, 8)).Take(25).Select(Function(l) l.Substring(7, 9)))
        End Function

        ''' <summary>
        ''' Add an employee to an attendance form: data = district 3, year 4, SSN 9, leave group 2,
        ''' form 6, batch 4, site 4. The entry (next sequence, FTE and hours per day of the
        ''' employee's pay line at the site, else of his first pay line) joins the form's roster.
        ''' </summary>
        <ServerCommand("HRE", "HRPTA", "07", "04")>
        Public Function TaAddAttendanceEmployee(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(32)
            Dim key As String = TaKey(d), ssn As Long = CLng(Val(d.Substring(7, 9))), lg As String = d.Substring(16, 2)
            Dim form As String = d.Substring(18, 6), batch As String = d.Substring(24, 4), site As String = d.Substring(28, 4)
            SyncLock DataStore.Gate
                Dim refusal As String = TaFormRefusal(key, "A", form)
                If refusal IsNot Nothing Then Return ServerReply.Message(request, "04", refusal)
                Dim emp As PER_PAY? = EmployeeStore.FindBySsn(key.Substring(0, 3), ssn.ToString("000000000"))
                If Not emp.HasValue Then Return ServerReply.Message(request, "04", "EMPLOYEE NOT FOUND")
                Dim entries As List(Of String) = TaFormRecords(TA_ATTENDANCE, key, form, ENTRY_SIZE)
                If entries.Any(Function(r) CLng(Val(r.Substring(434, 9))) = ssn) Then Return ServerReply.Message(request, "04", "EMPLOYEE IS ALREADY ON FORM " & Trim(form))
                Dim pl As String = TaPayLines(key, ssn, site).Concat(TaPayLines(key, ssn, "")).FirstOrDefault()
                If pl Is Nothing Then Return ServerReply.Message(request, "04", "EMPLOYEE HAS NO PAY LINE")
                Dim seq As Integer = If(entries.Count = 0, 0, entries.Max(Function(r) CInt(Val(r.Substring(0, 4))))) + 1
                Dim rec As String = seq.ToString("0000") & EmployeeStore.F(emp.Value.EmpNo, 11) & EmployeeStore.F(Trim(emp.Value.LastName) & ", " & Trim(emp.Value.FirstName), 30) &
                                    lg & pl.Substring(116, 6) & pl.Substring(122, 5) & " " & String.Concat(Enumerable.Repeat("  00.0000000000", 25)) &
                                    EmployeeStore.F(ssn.ToString("000000000") & batch & site, 21)
                entries.Add(rec)
                TaReplaceForm(TA_ATTENDANCE, key, form, entries)
            End SyncLock
            Return ServerReply.Message(request, "03", "EMPLOYEE ADDED")
        End Function
#End Region

    End Class

End Namespace
