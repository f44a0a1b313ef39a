' Stand-in for the maker's back-end server: the employee commands (HRE/HRELSX employee search and
' the user's employee lists; HRE/HRPPMN employee records and applicants).
'
' Data (data/employees/):
'   PERPAY.PER_PAY.txt   the employees and applicants: one record per line in the layout of
'                        TELTANORSystem.Databases.PERPAY.PER_PAY (448 characters on an MPE server):
'                        DiSsn = the district (2), Ssn (9), EmpNo = the external reference (6; for
'                        an applicant, EmpType "AP", Ssn is the applicant number and ApplSsn the
'                        SSN, so that its DI0SSN key is the district, "0" and the zero-filled
'                        applicant number), names, phones, dates
'                        (CCYYMMDD, zeros = none; TermDate set = terminated), TrNo = termination
'                        reason, Group = control group, BuNo, Ethnic, RaceEthnic, Race, RcNo (report code).
'   EMP_ASSIGN.txt       the employee's assignment, one line per employee: DISTRICT(2) SSN(9)
'                        SITE(4, the work location) LEAVEGROUP(2) JOBCODE(6) JOBCAT(4) PAYLOC(4)
'                        RETSYS(2) PAYCODE(2) WORKCALENDAR(4) SALARYSCHEDULE(2) PAYSCHEDULE(6)
'                        STATDEDPROFILE(6) DPO(2) VOLDED(4) BANKTRTYPE(2) TBEXPIRES(8)
'                        LASTCHECK(8) (dates CCYYMMDD) RACE(3) BANKABA(9) ACACLASS(4), then for
'                        each tax authority (federal, state, county, city, local) STATUS(1)
'                        EXEMPTIONS(2) EXEMPT(Y/N); a short line reads as blanks.
'   PPEX.M_EMP_PP_EX.txt, PEREMERG.M_EMP_EMER_DATA.txt, PERPAY.D_EMP_NAME_HIST.txt
'                        the employee's extra records, in their record classes' layouts (optional).
'   ODOMETER.txt         DISTRICT(2) NEXT(6): the next applicant number of the district.
'   LISTS.txt            the users' employee lists: USER(8) DISTRICT(2) then the list's 80-character
'                        header (Employee.EMPLOYEE_LIST): LISTFILE(8) DEFINITIONFILE(8)
'                        DESCRIPTION(30) TYPE(2) DATE(8, CCYYMMDD) TIME(8) COUNT(9) RFU(7).
'   lists/<LISTFILE>.txt the list's employees: DISTRICT(2) SSN(9) per line.
'
' Employee header record (EMP_DATA, 297 characters, 1-based columns): 1 DISTRICT(2) 3 "0"
' 4 SSN(9) 13 EXTREF(6) (an applicant: his SSN and applicant number) 19 LNAME(30) 49 FNAME(30) 79 MNAME(30) 109 PNAME(30) 139 previous
' LNAME(30) 169 FNAME(30) 199 MNAME(30) 229 EMPTYPE(2) 231 TERMFLAG(1, Y) 232 TERMDATE(8)
' 240 TERMREASON(2) 242 GENDER(1) 243 WORKLOCATION(4) 247 AREACODE(3) 250 PHONE(7) 257 EXT(10)
' 267 BU(2) 269 REPORTCODE(2) 271 LEAVEGROUP(2) 273 SEIDFLAG(1) 274 SEID(10) 284 OKTOREHIRE(1)
' 285 OKTOPAY(1), blanks to 297.
'
' Search (HRE/HRELSX 02/04): data = the EMPLOYEE_SEARCH_SPEC_EX text (0-based offsets): 0 type
' (S simple, A advanced), 1 district(2; " A" or "AS" every district), 3 category(2: ER external
' reference, SS SSN, NM last name ["LAST, FIRST" also matches the first name], FN first name),
' 5 value(40; blank = any), 45 term flag (blank active only, O terminated only, I both),
' 46 coverage (A applicants, E employees, B both), 47 fiscal year(2). An advanced spec goes on:
' 49 gender(1; blank, A all or U unknown = any), then the code lists, each an operator(2: EQ in the list, NE not
' in it, IB between its first two codes, NI not between; blank = no criterion) and its codes:
' 50 emp types 10x2, 72 work locations 10x4, date ranges start/end MM/DD/YYYY 10 each: 114 hire,
' 134 rehire, 154 original hire, 174 birth, 194 birth month-day range MM/DD 5 each, 204 long
' base, 224 its month-day range, 234 anniversary base, 254 its month-day range, 264 TB
' expiration, 284 evaluation due, 304 seniority, 324 previous seniority, 344 misc; 364 job codes
' 10x6, 426 job categories 10x4, 468 pay locations 10x4, 510 retirement systems 10x2, 532 pay
' codes 10x2, 554 control groups 10x4, 596 report codes 10x2, 618 bargaining units 10x2,
' 640 fingerprint date range, 660 ethnic codes 10x2, 682 bank transaction types 6x2,
' 696 street(30) 726 city(18) 744 state(2) 746 zip(10) 756 home area code(3) 759 home phone(7)
' 766 work area code(3) 769 work phone(7) 776 work extension(10), 786 last check date range,
' 806 tax authorities 5x6 (status 1, exemptions from 2 and to 2, exempt 1; blank = any),
' 836 leave groups 10x2, 859 termination date range, 879 termination reasons 10x2, 901 bank ABA
' number(10), 911 race/ethnic codes 10x2, 933 race codes 10x3 (the assignment's RACE),
' 965 work calendars 10x4, 1007 salary schedules 10x2, 1029 pay schedules 10x6, 1091 stat ded
' profiles 10x6, 1153 DPO codes 6x2, 1191 ACA class range from(4) to(4) and 1199 its assignment
' (Y in the range, N not in it; blank = Y; no range = any class), 1202 voluntary deductions 10x4.
' The payroll select (the form says it is not supported) and employee ID (1187; nothing fills it)
' criteria are not applied. Reply: the matching employees' header records (297), status 04 "NO
' RECORDS FOUND" when none.
'
' Lists (HRE/HRELSX): 03/01 data = district(2) user(8) 50 blanks, reply the user's list headers
' (80; the lines of LISTS.txt under DEFAULT serve a user who has none); 03/05 data = district(2)
' list file(8) 50 blanks, reply the list's employees' header records (297).
'
' Employee records (HRE/HRPPMN, data = the 12-character DI0SSN key): 04/01 PER_PAY, 04/03
' M_EMP_PP_EX, 04/04 M_EMP_EMER_DATA, 04/51 the D_EMP_NAME_HIST records; 12/01 the number of
' name-history records (4 digits). 04 "NO RECORDS FOUND" when there is none.
'
' Applicants (HRE/HRPPMN):
'   17/03 odometer: data = district(3) reserve(Y/N) RFU(20). Reply one 28-character record:
'         found(Y/N) next number(6) reserved(Y/N) RFU(20); with Y the number is taken (ODOMETER.txt
'         goes on by one).
'   17/01 add: data = DI0SSN key(12) then the applicant's PER_PAY record; the key's last 6 digits
'         are his applicant number (zeros: the next odometer number is taken). Reply 02 with a
'         message whose characters 37-45 are the new applicant number (9), then 03; 04 when the
'         number is taken.
'   17/02 hire: data = district(3) applicant(6) SSN(9) sex(1) hire date(10) birth date(10, both
'         MM/DD/YYYY) emp type(2) group(1) commit(Y/N) delete applicant(Y/N) RFU(20). Committed,
'         the applicant's records are copied to the new SSN as an employee's (EmpType, sex and
'         dates from the request, EmpNo blank) and, with delete Y, the applicant's are removed.
'         Reply one 135-character record per data file holding his records: file(18)
'         capacity(8, its record count) the applicant's records(8) capacity error(Y/N) RFU(100);
'         04 when the applicant is not there or the SSN is taken.
'   17/04 delete: data = district(3) applicant(6) commit(Y/N) RFU(20); committed, the applicant's
'         records are removed from every file. Reply as for 17/02.
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY

Namespace StandInServer

    ''' <summary>The employee data; other handlers read employees through it.</summary>
    Public Module EmployeeStore

        Public Const PER_PAY_FILE As String = "employees/PERPAY.PER_PAY.txt"
        Public Const ASSIGN_FILE As String = "employees/EMP_ASSIGN.txt"
        Public Const EMP_DATA_SIZE As Integer = 297

        ''' <summary>Every PER_PAY record (employees and applicants).</summary>
        Public Function AllPerPay() As List(Of PER_PAY)
            Return DataStore.ReadLines(PER_PAY_FILE).Select(Function(l) PER_PAY.FromString(l, DataStore.ServerDataType)).ToList()
        End Function

        Public Sub SavePerPay(ByVal records As IEnumerable(Of PER_PAY))
            DataStore.WriteLines(PER_PAY_FILE, records.Select(Function(r) r.AsString(DataStore.ServerDataType)))
        End Sub

        Public Function SameDistrict(ByVal a As String, ByVal b As String) As Boolean
            a = Trim(a) : b = Trim(b)
            If IsNumeric(a) AndAlso IsNumeric(b) Then Return CInt(a) = CInt(b)
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The employee of the district and SSN, Nothing when there is none.</summary>
        Public Function FindBySsn(ByVal district As String, ByVal ssn As String) As PER_PAY?
            For Each p As PER_PAY In AllPerPay()
                If SameDistrict(p.DiSsn, district) AndAlso p.Ssn = CLng(Val(ssn)) Then Return p
            Next
            Return Nothing
        End Function

        ''' <summary>The employee (not applicant) of the district with that external reference, Nothing when there is none.</summary>
        Public Function FindByExtRef(ByVal district As String, ByVal extRef As String) As PER_PAY?
            For Each p As PER_PAY In AllPerPay()
                If SameDistrict(p.DiSsn, district) AndAlso Trim(p.EmpType) <> "AP" AndAlso SameCode(p.EmpNo, extRef) Then Return p
            Next
            Return Nothing
        End Function

        ''' <summary>A 12-character DI0SSN key's district and SSN.</summary>
        Public Sub SplitKey(ByVal key As String, ByRef district As String, ByRef ssn As String)
            key = If(key, "").PadRight(12)
            district = key.Substring(0, 2)
            ssn = key.Substring(3, 9)
        End Sub

        ''' <summary>Codes compare trimmed; numeric ones by value ("101" = "000101").</summary>
        Public Function SameCode(ByVal a As String, ByVal b As String) As Boolean
            a = Trim(a) : b = Trim(b)
            If a <> "" AndAlso b <> "" AndAlso a.All(AddressOf Char.IsDigit) AndAlso b.All(AddressOf Char.IsDigit) Then Return CLng(a) = CLng(b)
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The employee's EMP_ASSIGN line (padded), blanks when there is none.</summary>
        Public Function Assignment(ByVal district As String, ByVal ssn As Long) As String
            For Each line As String In DataStore.ReadLines(ASSIGN_FILE)
                Dim l As String = line.PadRight(113)
                If SameDistrict(l.Substring(0, 2), district) AndAlso CLng(Val(l.Substring(2, 9))) = ssn Then Return l
            Next
            Return Space(113)
        End Function

        Public Function Site(ByVal a As String) As String
            Return a.Substring(11, 4)
        End Function
        Public Function LeaveGroup(ByVal a As String) As String
            Return a.Substring(15, 2)
        End Function

        ''' <summary>The lines of data/employees/FILE.txt (in the record class FILE's layout) of the district and SSN.</summary>
        Public Function LinesOf(ByVal fileName As String, ByVal district As String, ByVal ssn As Long) As List(Of String)
            Dim t As Type = DataStore.RecordClass(fileName)
            Return DataStore.ReadLines("employees/" & fileName & ".txt").Where(Function(l)
                                                                                   Dim rec As Object = RecordCodec.FromString(t, l, DataStore.ServerDataType)
                                                                                   Return SameDistrict(CStr(RecordCodec.GetField(rec, "DiSsn")), district) AndAlso CLng(RecordCodec.GetField(rec, "Ssn")) = ssn
                                                                               End Function).ToList()
        End Function

        Public Function IsTerminated(ByVal p As PER_PAY) As Boolean
            Return p.TermDate <> Date.MinValue
        End Function

        ''' <summary>The employee's header record (EMP_DATA layout above).</summary>
        Public Function EmpData(ByVal p As PER_PAY) As String
            Dim a As String = Assignment(p.DiSsn, p.Ssn)
            Dim previous As String = Space(90)
            Dim hist As List(Of String) = DataStore.ReadLines("employees/PERPAY.D_EMP_NAME_HIST.txt")
            For Each line As String In hist
                Dim h As D_EMP_NAME_HIST = D_EMP_NAME_HIST.FromString(line, DataStore.ServerDataType)
                If SameDistrict(h.DiSsn, p.DiSsn) AndAlso h.Ssn = p.Ssn Then previous = F(h.LastName, 30) & F(h.FirstName, 30) & F(h.MidInit, 30)
            Next
            Dim sb As New Text.StringBuilder
            sb.Append(F(p.DiSsn, 2)).Append("0").Append(PersonSsn(p).ToString("000000000")).Append(F(ExtRef(p), 6))
            sb.Append(F(p.LastName, 30)).Append(F(p.FirstName, 30)).Append(F(p.MidInit, 30)).Append(F(p.PrefName, 30)).Append(previous)
            sb.Append(F(p.EmpType, 2)).Append(If(IsTerminated(p), "Y", " ")).Append(DateText(p.TermDate)).Append(F(p.TrNo, 2)).Append(F(p.Sex, 1))
            sb.Append(Site(a)).Append(p.WorkAreaCode.ToString("000")).Append(p.WorkPhoneNo.ToString("0000000")).Append(F(p.WorkPhoneExt, 10))
            sb.Append(F(p.BuNo, 2)).Append(F(p.RcNo, 2)).Append(LeaveGroup(a)).Append(F(p.SeidFlag, 1)).Append(F(p.Seid, 10))
            sb.Append(F(p.EligibleForRehire, 1)).Append(F(p.OkToPay, 1))
            Return F(sb.ToString(), EMP_DATA_SIZE)
        End Function

        ''' <summary>The person's SSN (an applicant's is ApplSsn).</summary>
        Public Function PersonSsn(ByVal p As PER_PAY) As Long
            Return If(Trim(p.EmpType) = "AP", p.ApplSsn, p.Ssn)
        End Function

        ''' <summary>The external reference (an applicant's is his applicant number).</summary>
        Public Function ExtRef(ByVal p As PER_PAY) As String
            Return If(Trim(p.EmpType) = "AP", (p.Ssn Mod 1000000).ToString("000000"), p.EmpNo)
        End Function

        Public Function F(ByVal s As String, ByVal width As Integer) As String
            Return If(s, "").PadRight(width).Substring(0, width)
        End Function

        Public Function DateText(ByVal d As Date) As String
            If d = Date.MinValue Then Return "00000000"
            Return d.ToString("yyyyMMdd")
        End Function

    End Module

    Partial Public Class CommandHandlers

#Region "HRE/HRELSX: employee search"
        ''' <summary>Employee search: data = the search spec (layout at the top of this file). Reply: EMP_DATA records.</summary>
        <ServerCommand("HRE", "HRELSX", "02", "04")>
        Public Function EmployeeSearch(ByVal request As ServerRequest) As ServerReply
            Dim s As String = request.Data.PadRight(1288)
            Dim advanced As Boolean = (s.Substring(0, 1) = "A")
            Dim district As String = s.Substring(1, 2)
            Dim allDistricts As Boolean = (district = " A" OrElse district = "AS")
            Dim category As String = s.Substring(3, 2).ToUpperInvariant()
            Dim value As String = Trim(s.Substring(5, 40))
            Dim termFlag As String = s.Substring(45, 1).ToUpperInvariant()
            Dim coverage As String = s.Substring(46, 1).ToUpperInvariant()
            Dim found As New List(Of KeyValuePair(Of String, String))
            For Each p As PER_PAY In EmployeeStore.AllPerPay()
                If Not allDistricts AndAlso Not EmployeeStore.SameDistrict(p.DiSsn, district) Then Continue For
                Dim applicant As Boolean = (Trim(p.EmpType) = "AP")
                If coverage = "A" AndAlso Not applicant Then Continue For
                If coverage <> "A" AndAlso coverage <> "B" AndAlso applicant Then Continue For
                Dim terminated As Boolean = EmployeeStore.IsTerminated(p)
                If termFlag = "O" AndAlso Not terminated Then Continue For
                If termFlag <> "O" AndAlso termFlag <> "I" AndAlso terminated Then Continue For
                If value <> "" AndAlso Not MatchesValue(p, category, value) Then Continue For
                If advanced AndAlso Not MatchesAdvanced(p, s) Then Continue For
                found.Add(New KeyValuePair(Of String, String)(Trim(p.LastName) & "," & Trim(p.FirstName), EmployeeStore.EmpData(p)))
            Next
            Return ServerReply.Records(request, EmployeeStore.EMP_DATA_SIZE, found.OrderBy(Function(kv) kv.Key, StringComparer.OrdinalIgnoreCase).Select(Function(kv) kv.Value))
        End Function

        Private Shared Function StartsWith(ByVal field As String, ByVal value As String) As Boolean
            Return Trim(field).StartsWith(Trim(value), StringComparison.OrdinalIgnoreCase)
        End Function

        Private Shared Function MatchesValue(ByVal p As PER_PAY, ByVal category As String, ByVal value As String) As Boolean
            Select Case category
                Case "ER"
                    Return EmployeeStore.SameCode(EmployeeStore.ExtRef(p), value)
                Case "SS"
                    Dim digits As New String(value.Where(AddressOf Char.IsDigit).ToArray())
                    Return digits <> "" AndAlso EmployeeStore.PersonSsn(p) = CLng(digits)
                Case "FN"
                    Return StartsWith(p.FirstName, value)
                Case Else
                    Dim comma As Integer = value.IndexOf(","c)
                    If comma < 0 Then Return StartsWith(p.LastName, value)
                    Return StartsWith(p.LastName, value.Substring(0, comma)) AndAlso StartsWith(p.FirstName, value.Substring(comma + 1))
            End Select
        End Function

        ''' <summary>The codes of one list criterion (operator at pos, count codes of width after it); Nothing when blank.</summary>
        Private Shared Function Codes(ByVal s As String, ByVal pos As Integer, ByVal count As Integer, ByVal width As Integer, ByRef op As String) As List(Of String)
            op = s.Substring(pos, 2).ToUpperInvariant()
            Dim list As New List(Of String)
            For i As Integer = 0 To count - 1
                Dim c As String = Trim(s.Substring(pos + 2 + i * width, width))
                If c <> "" Then list.Add(c)
            Next
            If Trim(op) = "" OrElse list.Count = 0 Then Return Nothing
            Return list
        End Function

        Private Shared Function MatchesList(ByVal s As String, ByVal pos As Integer, ByVal count As Integer, ByVal width As Integer, ByVal field As String) As Boolean
            Dim op As String = Nothing
            Dim list As List(Of String) = Codes(s, pos, count, width, op)
            If list Is Nothing Then Return True
            field = Trim(field)
            Select Case op
                Case "NE" : Return Not list.Any(Function(c) EmployeeStore.SameCode(c, field))
                Case "IB", "NI"
                    Dim high As String = If(list.Count > 1, list(1), list(0))
                    Dim inside As Boolean = String.Compare(field, list(0), StringComparison.OrdinalIgnoreCase) >= 0 AndAlso String.Compare(field, high, StringComparison.OrdinalIgnoreCase) <= 0
                    Return If(op = "IB", inside, Not inside)
                Case Else : Return list.Any(Function(c) EmployeeStore.SameCode(c, field))
            End Select
        End Function

        Private Shared Function MatchesRange(ByVal s As String, ByVal pos As Integer, ByVal d As Date) As Boolean
            Dim start As Date, finish As Date
            Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Dim hasStart As Boolean = Date.TryParseExact(Trim(s.Substring(pos, 10)), "MM/dd/yyyy", culture, Globalization.DateTimeStyles.None, start)
            Dim hasEnd As Boolean = Date.TryParseExact(Trim(s.Substring(pos + 10, 10)), "MM/dd/yyyy", culture, Globalization.DateTimeStyles.None, finish)
            If Not hasStart AndAlso Not hasEnd Then Return True
            If d = Date.MinValue Then Return False
            Return (Not hasStart OrElse d >= start) AndAlso (Not hasEnd OrElse d <= finish)
        End Function

        ''' <summary>A month-day range (MM/DD, 5 each; a start after the end runs over the new year).</summary>
        Private Shared Function MatchesMonthDay(ByVal s As String, ByVal pos As Integer, ByVal d As Date) As Boolean
            Dim start As String = Trim(s.Substring(pos, 5)), finish As String = Trim(s.Substring(pos + 5, 5))
            If start = "" AndAlso finish = "" Then Return True
            If d = Date.MinValue Then Return False
            Dim md As String = d.ToString("MM/dd", Globalization.CultureInfo.InvariantCulture)
            If start = "" Then start = "01/01"
            If finish = "" Then finish = "12/31"
            If String.CompareOrdinal(start, finish) > 0 Then Return String.CompareOrdinal(md, start) >= 0 OrElse String.CompareOrdinal(md, finish) <= 0
            Return String.CompareOrdinal(md, start) >= 0 AndAlso String.CompareOrdinal(md, finish) <= 0
        End Function

        Private Shared Function MatchesText(ByVal s As String, ByVal pos As Integer, ByVal width As Integer, ByVal field As String) As Boolean
            Dim v As String = Trim(s.Substring(pos, width))
            Return v = "" OrElse StartsWith(field, v)
        End Function

        Private Shared Function MatchesAdvanced(ByVal p As PER_PAY, ByVal s As String) As Boolean
            Dim a As String = EmployeeStore.Assignment(p.DiSsn, p.Ssn)
            Dim gender As String = s.Substring(49, 1).ToUpperInvariant()
            If Not " AU".Contains(gender) AndAlso Not String.Equals(Trim(p.Sex), gender, StringComparison.OrdinalIgnoreCase) Then Return False
            Return MatchesList(s, 50, 10, 2, p.EmpType) AndAlso MatchesList(s, 72, 10, 4, EmployeeStore.Site(a)) AndAlso
                MatchesRange(s, 114, p.HireDate) AndAlso MatchesRange(s, 134, p.RehireDate) AndAlso MatchesRange(s, 154, p.OrigHireDate) AndAlso MatchesRange(s, 174, p.BirthDate) AndAlso
                MatchesList(s, 364, 10, 6, a.Substring(17, 6)) AndAlso MatchesList(s, 426, 10, 4, a.Substring(23, 4)) AndAlso MatchesList(s, 468, 10, 4, a.Substring(27, 4)) AndAlso
                MatchesList(s, 510, 10, 2, a.Substring(31, 2)) AndAlso MatchesList(s, 532, 10, 2, a.Substring(33, 2)) AndAlso MatchesList(s, 554, 10, 4, p.Group) AndAlso
                MatchesList(s, 596, 10, 2, p.RcNo) AndAlso MatchesList(s, 618, 10, 2, p.BuNo) AndAlso MatchesList(s, 660, 10, 2, p.Ethnic) AndAlso
                MatchesText(s, 696, 30, p.Street) AndAlso MatchesText(s, 726, 18, p.City) AndAlso MatchesText(s, 744, 2, p.State) AndAlso MatchesText(s, 746, 10, p.ZipCode) AndAlso
                MatchesList(s, 836, 10, 2, EmployeeStore.LeaveGroup(a)) AndAlso MatchesRange(s, 859, p.TermDate) AndAlso MatchesList(s, 879, 10, 2, p.TrNo) AndAlso
                MatchesList(s, 933, 10, 3, a.Substring(77, 3)) AndAlso
                MatchesMonthDay(s, 194, p.BirthDate) AndAlso MatchesRange(s, 204, p.LongBaseDate) AndAlso MatchesMonthDay(s, 224, p.LongBaseDate) AndAlso
                MatchesRange(s, 234, p.AnnBaseDate) AndAlso MatchesMonthDay(s, 254, p.AnnBaseDate) AndAlso MatchesRange(s, 264, AssignDate(a, 61)) AndAlso
                MatchesRange(s, 284, p.EvalDueDate) AndAlso MatchesRange(s, 304, p.SenDate) AndAlso MatchesRange(s, 324, p.PrevSenDate) AndAlso
                MatchesRange(s, 344, p.MiscDate) AndAlso MatchesRange(s, 640, p.FingerprintDate) AndAlso MatchesList(s, 682, 6, 2, a.Substring(59, 2)) AndAlso
                MatchesText(s, 756, 3, p.AreaCode.ToString("000")) AndAlso MatchesText(s, 759, 7, p.PhoneNo.ToString("0000000")) AndAlso
                MatchesText(s, 766, 3, p.WorkAreaCode.ToString("000")) AndAlso MatchesText(s, 769, 7, p.WorkPhoneNo.ToString("0000000")) AndAlso
                MatchesText(s, 776, 10, p.WorkPhoneExt) AndAlso MatchesRange(s, 786, AssignDate(a, 69)) AndAlso MatchesList(s, 911, 10, 2, p.RaceEthnic) AndAlso
                MatchesList(s, 965, 10, 4, a.Substring(35, 4)) AndAlso MatchesList(s, 1007, 10, 2, a.Substring(39, 2)) AndAlso
                MatchesList(s, 1029, 10, 6, a.Substring(41, 6)) AndAlso MatchesList(s, 1091, 10, 6, a.Substring(47, 6)) AndAlso
                MatchesList(s, 1153, 6, 2, a.Substring(53, 2)) AndAlso MatchesList(s, 1202, 10, 4, a.Substring(55, 4)) AndAlso
                (Trim(s.Substring(901, 10)) = "" OrElse EmployeeStore.SameCode(s.Substring(901, 10), a.Substring(80, 9))) AndAlso
                MatchesAca(s, a.Substring(89, 4)) AndAlso Enumerable.Range(0, 5).All(Function(n) MatchesTax(s, n, a.Substring(93 + 4 * n, 4)))
        End Function

        ''' <summary>Tax authority n (0 federal to 4 local) against the employee's STATUS(1) EXEMPTIONS(2) EXEMPT(1).</summary>
        Private Shared Function MatchesTax(ByVal s As String, ByVal n As Integer, ByVal tax As String) As Boolean
            Dim pos As Integer = 806 + 6 * n
            Dim low As String = Trim(s.Substring(pos + 1, 2)), high As String = Trim(s.Substring(pos + 3, 2))
            Return MatchesText(s, pos, 1, tax.Substring(0, 1)) AndAlso MatchesText(s, pos + 5, 1, tax.Substring(3, 1)) AndAlso
                (low = "" OrElse Val(tax.Substring(1, 2)) >= Val(low)) AndAlso (high = "" OrElse Val(tax.Substring(1, 2)) <= Val(high))
        End Function

        ''' <summary>The ACA class criterion (layout at the top of this file) against the employee's class.</summary>
        Private Shared Function MatchesAca(ByVal s As String, ByVal aca As String) As Boolean
            Dim low As String = Trim(s.Substring(1191, 4)), high As String = Trim(s.Substring(1195, 4)), assigned As String = Trim(s.Substring(1199, 1)).ToUpperInvariant()
            If low = "" AndAlso high = "" AndAlso assigned = "" Then Return True
            aca = Trim(aca)
            Dim inside As Boolean = aca <> "" AndAlso String.Compare(aca, low, StringComparison.OrdinalIgnoreCase) >= 0 AndAlso (high = "" OrElse String.Compare(aca, high, StringComparison.OrdinalIgnoreCase) <= 0)
            Return inside = (assigned <> "N")
        End Function

        ''' <summary>The CCYYMMDD date at pos of the EMP_ASSIGN line; Date.MinValue when there is none.</summary>
        Private Shared Function AssignDate(ByVal a As String, ByVal pos As Integer) As Date
            Dim d As Date
            If Date.TryParseExact(a.Substring(pos, 8), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            Return Date.MinValue
        End Function
#End Region

#Region "HRE/HRELSX: the user's employee lists"
        Private Shared Function ListLines(ByVal user As String, ByVal district As String) As List(Of String)
            Dim all As List(Of String) = DataStore.ReadLines("employees/LISTS.txt")
            For Each who As String In New String() {user, "DEFAULT"}
                Dim mine As List(Of String) = all.Where(Function(l) String.Equals(EmployeeStore.F(l, 8).Trim(), who, StringComparison.OrdinalIgnoreCase) AndAlso EmployeeStore.SameDistrict(l.PadRight(10).Substring(8, 2), district)).ToList()
                If mine.Count > 0 Then Return mine
            Next
            Return New List(Of String)
        End Function

        ''' <summary>The user's employee lists: data = district(2) user(8). Reply: EMPLOYEE_LIST headers (80).</summary>
        <ServerCommand("HRE", "HRELSX", "03", "01")>
        Public Function EmployeeLists(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(10)
            Return ServerReply.Records(request, 80, ListLines(d.Substring(2, 8).Trim(), d.Substring(0, 2)).Select(Function(l) l.PadRight(90).Substring(10, 80)))
        End Function

        ''' <summary>The employees of a list: data = district(2) list file(8). Reply: EMP_DATA records.</summary>
        <ServerCommand("HRE", "HRELSX", "03", "05")>
        Public Function EmployeesInList(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(10)
            Dim recs As New List(Of String)
            For Each line As String In DataStore.ReadLines("employees/lists/" & DataStore.SafeFileName(d.Substring(2, 8).Trim()) & ".txt")
                Dim p As PER_PAY? = EmployeeStore.FindBySsn(line.PadRight(11).Substring(0, 2), line.PadRight(11).Substring(2, 9))
                If p.HasValue Then recs.Add(EmployeeStore.EmpData(p.Value))
            Next
            Return ServerReply.Records(request, EmployeeStore.EMP_DATA_SIZE, recs)
        End Function
#End Region

#Region "HRE/HRPPMN: the employee's records"
        ''' <summary>The lines of an employee file (record class layout) that belong to the DI0SSN key.</summary>
        Private Shared Function EmployeeLines(ByVal fileName As String, ByVal key As String) As List(Of String)
            Dim district As String = Nothing, ssn As String = Nothing
            EmployeeStore.SplitKey(key, district, ssn)
            Return EmployeeStore.LinesOf(fileName, district, CLng(Val(ssn)))
        End Function

        <ServerCommand("HRE", "HRPPMN", "04", "01")>
        Public Function EmployeePerPay(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, PER_PAY.GetSize(DataStore.ServerDataType), EmployeeLines("PERPAY.PER_PAY", request.Data))
        End Function

        <ServerCommand("HRE", "HRPPMN", "04", "03")>
        Public Function EmployeePPEX(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, PPEX.M_EMP_PP_EX.GetSize(DataStore.ServerDataType), EmployeeLines("PPEX.M_EMP_PP_EX", request.Data))
        End Function

        <ServerCommand("HRE", "HRPPMN", "04", "04")>
        Public Function EmployeeEmergencyData(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, PEREMERG.M_EMP_EMER_DATA.GetSize(DataStore.ServerDataType), EmployeeLines("PEREMERG.M_EMP_EMER_DATA", request.Data))
        End Function

        <ServerCommand("HRE", "HRPPMN", "04", "51")>
        Public Function EmployeeNameHistory(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, D_EMP_NAME_HIST.GetSize(DataStore.ServerDataType), EmployeeLines("PERPAY.D_EMP_NAME_HIST", request.Data))
        End Function

        <ServerCommand("HRE", "HRPPMN", "12", "01")>
        Public Function EmployeeNameHistoryCount(ByVal request As ServerRequest) As ServerReply
            Return ServerReply.Records(request, 4, New String() {EmployeeLines("PERPAY.D_EMP_NAME_HIST", request.Data).Count.ToString("0000")})
        End Function
#End Region

#Region "HRE/HRPPMN: applicants"
        ''' <summary>The files that hold an employee's records, by their record class.</summary>
        Private Shared ReadOnly EmployeeFiles As String() = {"PERPAY.PER_PAY", "PPEX.M_EMP_PP_EX", "PEREMERG.M_EMP_EMER_DATA", "PERPAY.D_EMP_NAME_HIST"}

        ''' <summary>The district's next applicant number, taken when reserve is set; -1 when the district has no odometer.</summary>
        Private Shared Function NextApplicantNumber(ByVal district As String, ByVal reserve As Boolean) As Integer
            SyncLock DataStore.Gate
                Dim lines As List(Of String) = DataStore.ReadLines("employees/ODOMETER.txt")
                Dim i As Integer = lines.FindIndex(Function(l) EmployeeStore.SameDistrict(l.PadRight(2).Substring(0, 2), district))
                If i < 0 Then Return -1
                Dim number As Integer = CInt(Val(lines(i).PadRight(8).Substring(2, 6)))
                If reserve Then
                    lines(i) = lines(i).Substring(0, 2) & (number + 1).ToString("000000")
                    DataStore.WriteLines("employees/ODOMETER.txt", lines)
                End If
                Return number
            End SyncLock
        End Function

        <ServerCommand("HRE", "HRPPMN", "17", "03")>
        Public Function ApplicantOdometer(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(4)
            Dim reserve As Boolean = (d.Substring(3, 1) = "Y")
            Dim number As Integer = NextApplicantNumber(d.Substring(0, 3), reserve)
            If number < 0 Then Return ServerReply.Records(request, 28, New String() {"N000000N"})
            Return ServerReply.Records(request, 28, New String() {"Y" & number.ToString("000000") & If(reserve, "Y", "N")})
        End Function

        <ServerCommand("HRE", "HRPPMN", "17", "01")>
        Public Function AddApplicant(ByVal request As ServerRequest) As ServerReply
            Dim district As String = Nothing, ssn As String = Nothing
            EmployeeStore.SplitKey(request.Data, district, ssn)
            Dim p As PER_PAY = PER_PAY.FromString(request.Data.PadRight(12).Substring(12), DataStore.ServerDataType)
            SyncLock DataStore.Gate
                Dim number As Long = CLng(Val(ssn)) Mod 1000000
                If number = 0 Then number = NextApplicantNumber(district, True)
                If number < 0 Then Return ServerReply.Message(request, "04", "NO APPLICANT ODOMETER FOR DISTRICT " & district)
                If EmployeeStore.FindBySsn(district, number.ToString()).HasValue Then Return ServerReply.Message(request, "04", "APPLICANT " & number.ToString("000000") & " ALREADY EXISTS")
                p.DiSsn = district : p.Ssn = number : p.EmpType = "AP" : p.EmpNo = ""
                Dim all As List(Of PER_PAY) = EmployeeStore.AllPerPay()
                all.Add(p)
                EmployeeStore.SavePerPay(all)
                Return New ServerReply(request).Add("02", 0, 1, EmployeeStore.F("APPLICANT ADDED. NEW APPLICANT NUMBER", 37) & number.ToString("000000000")).Add("03", 0, 0, "COMPLETE")
            End SyncLock
        End Function

        ''' <summary>One 135-character result record per file holding the employee's records.</summary>
        Private Shared Function FileCounts(ByVal district As String, ByVal ssn As Long) As List(Of String)
            Dim recs As New List(Of String)
            For Each name As String In EmployeeFiles
                Dim n As Integer = EmployeeStore.LinesOf(name, district, ssn).Count
                If n = 0 Then Continue For
                recs.Add(EmployeeStore.F(name, 18) & DataStore.ReadLines("employees/" & name & ".txt").Count.ToString("00000000") & n.ToString("00000000") & "N")
            Next
            Return recs
        End Function

        ''' <summary>Removes the district's records of the SSN from every employee file and EMP_ASSIGN.txt.</summary>
        Private Shared Sub RemoveEmployeeRecords(ByVal district As String, ByVal ssn As Long)
            For Each name As String In EmployeeFiles
                Dim mine As List(Of String) = EmployeeStore.LinesOf(name, district, ssn)
                If mine.Count > 0 Then DataStore.WriteLines("employees/" & name & ".txt", DataStore.ReadLines("employees/" & name & ".txt").Except(mine))
            Next
            DataStore.WriteLines(EmployeeStore.ASSIGN_FILE, DataStore.ReadLines(EmployeeStore.ASSIGN_FILE).Where(Function(l) Not (EmployeeStore.SameDistrict(l.PadRight(11).Substring(0, 2), district) AndAlso CLng(Val(l.PadRight(11).Substring(2, 9))) = ssn)))
        End Sub

        <ServerCommand("HRE", "HRPPMN", "17", "02")>
        Public Function HireApplicant(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(64)
            Dim applicant As Long = CLng(Val(d.Substring(3, 6))), newSsn As Long = CLng(Val(d.Substring(9, 9)))
            Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            SyncLock DataStore.Gate
                Dim a As PER_PAY? = EmployeeStore.FindBySsn(d.Substring(0, 3), applicant.ToString())
                If Not a.HasValue OrElse Trim(a.Value.EmpType) <> "AP" Then Return ServerReply.Message(request, "04", "APPLICANT " & applicant.ToString("000000") & " NOT FOUND")
                Dim district As String = a.Value.DiSsn
                If newSsn = 0 OrElse EmployeeStore.FindBySsn(district, newSsn.ToString()).HasValue Then Return ServerReply.Message(request, "04", "SSN " & newSsn.ToString("000000000") & " IS TAKEN")
                Dim counts As List(Of String) = FileCounts(district, applicant)
                If d.Substring(42, 1) = "Y" Then
                    ' The applicant's records, copied to the new SSN.
                    Dim copies As New Dictionary(Of String, List(Of String))
                    For Each name As String In EmployeeFiles
                        Dim t As Type = DataStore.RecordClass(name)
                        copies(name) = New List(Of String)
                        For Each line As String In EmployeeStore.LinesOf(name, district, applicant)
                            Dim rec As Object = RecordCodec.SetField(RecordCodec.FromString(t, line, DataStore.ServerDataType), "Ssn", newSsn)
                            If t Is GetType(PER_PAY) Then
                                rec = RecordCodec.SetField(rec, "ApplSsn", 0L)
                                rec = RecordCodec.SetField(rec, "EmpNo", "")
                                rec = RecordCodec.SetField(rec, "EmpType", d.Substring(39, 2))
                                rec = RecordCodec.SetField(rec, "Sex", d.Substring(18, 1))
                                rec = RecordCodec.SetField(rec, "HireDate", Date.ParseExact(d.Substring(19, 10), "MM/dd/yyyy", culture))
                                rec = RecordCodec.SetField(rec, "OrigHireDate", Date.ParseExact(d.Substring(19, 10), "MM/dd/yyyy", culture))
                                rec = RecordCodec.SetField(rec, "BirthDate", Date.ParseExact(d.Substring(29, 10), "MM/dd/yyyy", culture))
                            End If
                            copies(name).Add(RecordCodec.AsString(rec, DataStore.ServerDataType))
                        Next
                    Next
                    If d.Substring(43, 1) = "Y" Then RemoveEmployeeRecords(district, applicant)
                    For Each name As String In EmployeeFiles
                        If copies(name).Count > 0 Then DataStore.WriteLines("employees/" & name & ".txt", DataStore.ReadLines("employees/" & name & ".txt").Concat(copies(name)))
                    Next
                End If
                Return ServerReply.Records(request, 135, counts)
            End SyncLock
        End Function

        <ServerCommand("HRE", "HRPPMN", "17", "04")>
        Public Function DeleteApplicant(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(30)
            Dim applicant As Long = CLng(Val(d.Substring(3, 6)))
            SyncLock DataStore.Gate
                Dim a As PER_PAY? = EmployeeStore.FindBySsn(d.Substring(0, 3), applicant.ToString())
                If Not a.HasValue OrElse Trim(a.Value.EmpType) <> "AP" Then Return ServerReply.Message(request, "04", "APPLICANT " & applicant.ToString("000000") & " NOT FOUND")
                Dim counts As List(Of String) = FileCounts(a.Value.DiSsn, applicant)
                If d.Substring(9, 1) = "Y" Then RemoveEmployeeRecords(a.Value.DiSsn, applicant)
                Return ServerReply.Records(request, 135, counts)
            End SyncLock
        End Function
#End Region

    End Class

End Namespace
