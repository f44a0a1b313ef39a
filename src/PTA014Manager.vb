Option Strict Off
Option Explicit On


''' <summary>
''' Server calls of the attendance (absence) entry screens frmPTA014 and frmPTA014Add. Each call
''' goes to task HRE/HRPTA/GENERAL over the program's socket, as GlobalServerCalls' time-card
''' calls do, and waits for its reply. Requests and records are fixed width:
'''
'''   07/01 get attendance entries  request: district 3, year 4 (CCYY), form 6                  = 13
'''         reply records (455), one per employee on the form:
'''           seq 4, ExtRef 11, name 30, leave group 2, FTE 6, hours per day 5, no-absence flag 1,
'''           25 days of (absence reason 2, hours 5 "07.50", date 8 CCYYMMDD), additional data 21
'''   07/02 update attendance entries, sent as the time-card save is:
'''           location 01: district 3, year 4, form 6 (begin);
'''           location 02: up to 40 records of the 455 layout above, NumberOfRecords set;
'''           location 03: empty (commit).
'''         Each reply: status 03 = done, 04 = refused with the message in the reply text.
'''   07/03 get attendance dates    request: district 3, year 4, start MMDDCCYY 8, end MMDDCCYY 8 = 23
'''         reply records (9), one per day of the form, in order (at most 25):
'''           year 4, month 2, day 2, calendar day flag 1 ("H" = holiday)
'''   07/04 add employee to a form  request: district 3, year 4, SSN 9, leave group 2, form 6,
'''           batch 4, site 4                                                                = 32
'''         reply: status 03 = added, 04 = refused with the message in the reply text.
''' </summary>
Public NotInheritable Class PTA014Manager

    Private Const CMD_ATTENDANCE As String = "07"
    Private Const OPT_GET_ENTRIES As String = "01"
    Private Const OPT_UPDATE As String = "02"
    Private Const OPT_GET_DATES As String = "03"
    Private Const OPT_ADD_EMPLOYEE As String = "04"
    Private Const DAYS As Integer = 25
    Private Const ENTRY_RECORD_SIZE As Integer = 455
    Private Const DATE_RECORD_SIZE As Integer = 9
    Private Const RECORDS_PER_BLOCK As Integer = 40

    Private Shared _IsProcessing As Boolean
    Private Shared _Success As Boolean
    Private Shared _ErrMsg As String
    Private Shared _Records As String()
    Private Shared _WaitOption As String

    Private Sub New()
    End Sub

#Region "Request/reply plumbing"

    ''' <summary>
    ''' Sends one request and waits for its reply. Status 03 is success (its cached records are
    ''' kept in _Records), 04 a refusal with the message in _ErrMsg.
    ''' </summary>
    Private Shared Function SendAndWait(ByVal opt As String, ByVal location As String, ByVal message As String, Optional ByVal numberOfRecords As Integer = -1) As Boolean
        While _IsProcessing
            Application.DoEvents()
        End While

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        _Success = False
        _ErrMsg = ""
        _Records = Nothing
        _WaitOption = opt

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessReply
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        Dim t As New ServerTaskInfo("HRE", "HRPTA", "GENERAL")
        Dim c As New ServerCommandInfo(t, CMD_ATTENDANCE, opt, location, "N", message)
        If numberOfRecords >= 0 Then c.NumberOfRecords = numberOfRecords.ToString
        With EntryPoint._MySocketProxy
            .CommandInfo = c
            .SendCommand(t, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        Return _Success
    End Function

    Private Shared Sub ProcessReply(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd <> CMD_ATTENDANCE OrElse MH.strOption <> _WaitOption Then Exit Sub
        RemoveHandlers()
        Try
            Select Case MH.strStatus
                Case "03"
                    _Success = True
                    Dim recs() As String = EntryPoint._SCB.Records
                    If recs IsNot Nothing AndAlso recs(LBound(recs)) IsNot Nothing Then
                        Dim size As Integer = 0
                        If Not Integer.TryParse(MH.strRec_Size, size) OrElse size <= 0 Then
                            size = IIf(_WaitOption = OPT_GET_DATES, DATE_RECORD_SIZE, ENTRY_RECORD_SIZE)
                        End If
                        _Records = modGlobal.SplitRecords(recs, size)
                    End If
                Case "04"
                    _ErrMsg = Trim(strInfo)
                Case Else
                    _ErrMsg = Trim(strInfo)
            End Select
        Catch ex As Exception
            _Success = False
            _ErrMsg = ex.Message
        End Try
        _IsProcessing = False
    End Sub

    Private Shared Sub HandleTimeout(ByVal sender As Object)
        RemoveHandlers()
        _Success = False
        _ErrMsg = "Server timed out"
        _IsProcessing = False
    End Sub

    Private Shared Sub RemoveHandlers()
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessReply
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function Fixed(ByVal value As String, ByVal width As Integer, ByVal zeroFillLeft As Boolean) As String
        If value Is Nothing Then value = ""
        If zeroFillLeft Then value = value.Trim.PadLeft(width, "0"c) Else value = value.PadRight(width)
        Return value.Substring(0, width)
    End Function

    Private Shared Function Key(ByVal district As String, ByVal year As String) As String
        Return Fixed(district, 3, True) & getFullYear(year)
    End Function

#End Region

    ''' <summary>
    ''' The employees of one attendance form with their absences per day.
    ''' </summary>
    Public Class AttendanceEntries
        Public District As String = ""
        Public Year As String = ""
        Public FormNumber As String = ""
        Public AttendanceData As DataTable
        Public DBError As String = ""

        Public Sub New()
            AttendanceData = NewTable()
        End Sub

        Private Shared Function NewTable() As DataTable
            Dim dt As New DataTable("AttendanceData")
            dt.Columns.Add("SeqNo", GetType(String))
            dt.Columns.Add("ExtRef", GetType(String))
            dt.Columns.Add("Name", GetType(String))
            dt.Columns.Add("LvGrp", GetType(String))
            dt.Columns.Add("FTE", GetType(String))
            dt.Columns.Add("HoursPerDay", GetType(String))
            dt.Columns.Add("NoAbsence", GetType(String))
            For i As Integer = 1 To DAYS
                dt.Columns.Add("AR" & i.ToString, GetType(String))
                dt.Columns.Add("Hours" & i.ToString, GetType(String))
            Next
            For i As Integer = 1 To DAYS
                dt.Columns.Add("Date" & i.ToString, GetType(String))
            Next
            dt.Columns.Add("AdditionalData", GetType(String))
            Return dt
        End Function

        ''' <summary>
        ''' Fills x.AttendanceData from the server (07/01). Returns False with x.DBError set when
        ''' the server refuses.
        ''' </summary>
        Public Shared Function GetAttendanceEntries(ByVal x As AttendanceEntries) As Boolean
            x.AttendanceData = NewTable()
            x.DBError = ""
            Dim msg As String = Key(x.District, x.Year) & Fixed(x.FormNumber, 6, True)
            If Not SendAndWait(OPT_GET_ENTRIES, "00", msg) Then
                x.DBError = _ErrMsg
                Return False
            End If
            If _Records IsNot Nothing Then
                For Each rec As String In _Records
                    If rec Is Nothing OrElse rec.Trim = "" Then Continue For
                    rec = rec.PadRight(ENTRY_RECORD_SIZE)
                    Dim dr As DataRow = x.AttendanceData.NewRow
                    dr("SeqNo") = CInt(Val(rec.Substring(0, 4))).ToString
                    dr("ExtRef") = Trim(rec.Substring(4, 11))
                    dr("Name") = Trim(rec.Substring(15, 30))
                    dr("LvGrp") = Trim(rec.Substring(45, 2))
                    dr("FTE") = Trim(rec.Substring(47, 6))
                    dr("HoursPerDay") = Trim(rec.Substring(53, 5))
                    dr("NoAbsence") = rec.Substring(58, 1)
                    For d As Integer = 0 To DAYS - 1
                        Dim p As Integer = 59 + d * 15
                        dr("AR" & (d + 1).ToString) = Trim(rec.Substring(p, 2))
                        Dim hrs As String = Trim(rec.Substring(p + 2, 5))
                        If Val(hrs) = 0 Then hrs = ""
                        dr("Hours" & (d + 1).ToString) = hrs
                        Dim dt As String = rec.Substring(p + 7, 8)
                        If Val(dt) = 0 Then dt = ""
                        dr("Date" & (d + 1).ToString) = dt
                    Next
                    dr("AdditionalData") = rec.Substring(434, 21)
                    x.AttendanceData.Rows.Add(dr)
                Next
            End If
            x.AttendanceData.AcceptChanges()
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The calendar days of one attendance form (its day columns).
    ''' </summary>
    Public Class AttendanceDates
        Public Structure CalendarEntry
            Public AbsentYear As String
            Public AbsentMonth As String
            Public AbsentDay As String
            Public CalendarDay As String
        End Structure

        Public District As String = ""
        Public Year As String = ""
        Public StartMDY As String = ""
        Public EndMDY As String = ""
        Public CalendarData() As CalendarEntry
        Public DBError As String = ""

        ''' <summary>
        ''' Fills x.CalendarData (always 25 slots; a day the form lacks has month "00") from the
        ''' server (07/03).
        ''' </summary>
        Public Shared Function GetAttendanceDates(ByVal x As AttendanceDates) As Boolean
            ReDim x.CalendarData(DAYS - 1)
            For i As Integer = 0 To DAYS - 1
                x.CalendarData(i).AbsentYear = "0000"
                x.CalendarData(i).AbsentMonth = "00"
                x.CalendarData(i).AbsentDay = "00"
                x.CalendarData(i).CalendarDay = " "
            Next
            x.DBError = ""
            Dim msg As String = Key(x.District, x.Year) & Fixed(x.StartMDY, 8, True) & Fixed(x.EndMDY, 8, True)
            If Not SendAndWait(OPT_GET_DATES, "00", msg) Then
                x.DBError = _ErrMsg
                Return False
            End If
            If _Records IsNot Nothing Then
                Dim n As Integer = 0
                For Each rec As String In _Records
                    If rec Is Nothing OrElse rec.Trim = "" Then Continue For
                    If n >= DAYS Then Exit For
                    rec = rec.PadRight(DATE_RECORD_SIZE)
                    x.CalendarData(n).AbsentYear = rec.Substring(0, 4)
                    x.CalendarData(n).AbsentMonth = rec.Substring(4, 2)
                    x.CalendarData(n).AbsentDay = rec.Substring(6, 2)
                    x.CalendarData(n).CalendarDay = rec.Substring(8, 1)
                    n += 1
                Next
            End If
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The rows of an attendance form to be saved.
    ''' </summary>
    Public Class UpdateEntries
        Public Class AttendanceDataLayout
            Public SeqNo As String
            Public ExtRef As String
            Public Name As String
            Public LG As String
            Public FTE As String
            Public HoursDay As String
            Public NAFlag As String
            Public ArNo() As String
            Public HoursAbsent() As String
            Public DateAbsent() As String
            Public AdditionalData As String

            ''' <summary>
            ''' The 455-character record of this row.
            ''' </summary>
            Public Overrides Function ToString() As String
                Dim sb As New System.Text.StringBuilder
                sb.Append(Fixed(SeqNo, 4, True))
                sb.Append(Fixed(ExtRef, 11, False))
                sb.Append(Fixed(Name, 30, False))
                sb.Append(Fixed(LG, 2, False))
                sb.Append(Fixed(FTE, 6, True))
                sb.Append(Fixed(HoursDay, 5, True))
                sb.Append(Fixed(NAFlag, 1, False))
                For d As Integer = 0 To DAYS - 1
                    sb.Append(Fixed(ItemOf(ArNo, d), 2, False))
                    sb.Append(Fixed(ItemOf(HoursAbsent, d, "00.00"), 5, True))
                    sb.Append(Fixed(ItemOf(DateAbsent, d, "00000000"), 8, True))
                Next
                sb.Append(Fixed(AdditionalData, 21, False))
                Return sb.ToString
            End Function

            Private Shared Function ItemOf(ByVal arr() As String, ByVal i As Integer, Optional ByVal dflt As String = "") As String
                If arr Is Nothing OrElse i > UBound(arr) OrElse arr(i) Is Nothing Then Return dflt
                Return arr(i)
            End Function
        End Class

        Public District As String = ""
        Public Year As String = ""
        Public FormNumber As String = ""
        Public AttendanceData() As AttendanceDataLayout
        Public DBError As String = ""

        ''' <summary>
        ''' Saves the rows (07/02: begin, blocks of 40 records, commit). Returns False with
        ''' x.DBError set when any step is refused.
        ''' </summary>
        Public Shared Function UpdateData(ByVal x As UpdateEntries) As Boolean
            x.DBError = ""
            If Not SendAndWait(OPT_UPDATE, "01", Key(x.District, x.Year) & Fixed(x.FormNumber, 6, True)) Then
                x.DBError = _ErrMsg
                Return False
            End If
            Dim rows As Integer = 0
            If x.AttendanceData IsNot Nothing Then rows = x.AttendanceData.Length
            Dim i As Integer = 0
            While i < rows
                Dim sb As New System.Text.StringBuilder
                Dim n As Integer = 0
                While n < RECORDS_PER_BLOCK AndAlso i < rows
                    sb.Append(x.AttendanceData(i).ToString)
                    n += 1
                    i += 1
                End While
                If Not SendAndWait(OPT_UPDATE, "02", sb.ToString, n) Then
                    x.DBError = _ErrMsg
                    Return False
                End If
            End While
            If Not SendAndWait(OPT_UPDATE, "03", "") Then
                x.DBError = _ErrMsg
                Return False
            End If
            Return True
        End Function
    End Class

    ''' <summary>
    ''' An employee to be added to an attendance form.
    ''' </summary>
    Public Class AddEmployee
        Public District As String = ""
        Public Year As String = ""
        Public EmpSSN As String = ""
        Public EmpLG As String = ""
        Public EmpFormNo As String = ""
        Public EmpBatchNo As String = ""
        Public EmpSiteNo As String = ""
        Public DBError As String = ""

        ''' <summary>
        ''' Adds the employee to the form (07/04). Returns False with x.DBError set when refused.
        ''' </summary>
        Public Shared Function AbseneceAddEmployee(ByVal x As AddEmployee) As Boolean
            x.DBError = ""
            Dim ssn As String = ""
            If x.EmpSSN IsNot Nothing Then ssn = x.EmpSSN.Replace("-", "")
            Dim msg As String = Key(x.District, x.Year) & Fixed(ssn, 9, True) & Fixed(x.EmpLG, 2, False) & _
                                Fixed(x.EmpFormNo, 6, True) & Fixed(x.EmpBatchNo, 4, True) & Fixed(x.EmpSiteNo, 4, True)
            If Not SendAndWait(OPT_ADD_EMPLOYEE, "00", msg) Then
                x.DBError = _ErrMsg
                Return False
            End If
            Return True
        End Function
    End Class

End Class
