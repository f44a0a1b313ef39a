Option Strict Off
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures

' The Employee's instance data and the shared helpers its callers use.
' Key comments: HRE/HRPPMN 04/60, request DI0SSN key (12); reply status 03 with one record
' holding the comments (ZA0_STR4, 60 characters), 04 = none.
' Serializable for the recently viewed employees (RecentlyViewedEmployeesManager); as in Person, the
' framework's records and phone are not kept.
<Serializable()>
Partial Public Class Employee
    Inherits Person

#Region "Shared state"
    Private Shared _PPEX As TELTANORSystem.Databases.PPEX.M_EMP_PP_EX
    Private Shared _PEmerData As TELTANORSystem.Databases.PEREMERG.M_EMP_EMER_DATA
    Private Shared _DEmpNameHist() As TELTANORSystem.Databases.PERPAY.D_EMP_NAME_HIST
    Private Shared ProcessingComplete As Boolean
    ''' <summary>
    ''' Set while GetEmployeeFromID runs, so a second call made during its DoEvents loop waits; the
    ''' Finally there clears it even when the search fails.
    ''' </summary>
    Private Shared _IsSearchingByID As Boolean
    ''' <summary>
    ''' The reply slot and the wait flag are shared by GetEmployeeKeyComments and its two handlers,
    ''' so only one key-comments request can be waited on at a time.
    ''' </summary>
    Private Shared _KeyComments As String
    Private Shared _IsGettingKeyComments As Boolean

    ''' <summary>
    ''' When True, the employee fetches show no progress window (data forms set it).
    ''' </summary>
    Public Shared Property SuppressProgressForEmpData As Boolean = False
#End Region

#Region "Instance data"
    ''' <summary>
    ''' Only District and SSN are set here. GetEmpDemographic and GetEmployee create their result
    ''' with Nothing for both and fill them from the reply.
    ''' </summary>
    Public Sub New(ByVal district As String, ByVal ssn As String)
        MyBase.New()
        Me.District = district
        Me.SSN = ssn
    End Sub

    Public Property District As String
    Public Property ExternalRefNumber As String
    Public Property EmployeeType As String
    Public Property SSN_Applicant As String
    Public Property ApplicantID As String
    Public Property PreferredName As String
    Public Property RestrictAddress As Boolean
    Public Property RestrictPhone As Boolean
    ''' <summary>
    ''' NonSerialized applies only to fields, so this property and the three record properties below
    ''' use an explicit backing field. That keeps these fields out of serialization, and after
    ''' deserialization they are Nothing.
    ''' </summary>
    <NonSerialized()>
    Private _OtherPhone As PHONEINFO
    Public Property OtherPhone As PHONEINFO
        Get
            Return _OtherPhone
        End Get
        Set(ByVal value As PHONEINFO)
            _OtherPhone = value
        End Set
    End Property
    Public Property StateMail As String
    Public Property StateResi As String
    Public Property HireDate As Date
    Public Property RehireDate As Date
    Public Property OrigDate As Date
    Public Property LongBaseDate As Date
    Public Property AnnBaseDate As Date
    Public Property TerminationReason As String
    Public Property TerminationDate As Date
    Public Property SEID As String
    Public Property SEIDFlag As String
    Public Property OKtoPay As String
    Public Property ElligibleForRehire As String
    Public Property TBExDate As Date
    Public Property EVDueDate As Date
    Public Property FingerPrintDate As Date
    Public Property FingerPrintFlag As String
    Public Property SeniorityDate As Date
    Public Property PSeniorityDate As Date
    Public Property MiscDate As Date
    Public Property Group As String
    Public Property I9_1 As String
    Public Property I9_2 As String
    Public Property BargainingUnit As String
    Public Property Ethnicity As String
    Public Property RaceEthnic As String
    Public Property Race As String
    Public Property ReportCode As String
    Public Property HispanicLatino As Boolean
    Public Property Lang_1 As String
    Public Property Lang_2 As String
    Public Property Lang_3 As String
    Public Property Citizenship As String
    Public Property Disabled As Boolean
    Public Property Fringe As Boolean
    Public Property Veteran As Boolean
    Public Property NoOfDependants As Integer
    Public Property Loyalty As Boolean
    Public Property HasNameHistory As Boolean
    Public Property LeaveGroup As String
    Public Property WorkLocation As String
    Public Property KeyCommentsString As String
    <NonSerialized()>
    Private _PPPerpayData As TELTANORSystem.Databases.PERPAY.PER_PAY
    Public Property PPPerpayData As TELTANORSystem.Databases.PERPAY.PER_PAY
        Get
            Return _PPPerpayData
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PERPAY.PER_PAY)
            _PPPerpayData = value
        End Set
    End Property
    <NonSerialized()>
    Private _PPEXData As TELTANORSystem.Databases.PPEX.M_EMP_PP_EX
    Public Property PPEXData As TELTANORSystem.Databases.PPEX.M_EMP_PP_EX
        Get
            Return _PPEXData
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PPEX.M_EMP_PP_EX)
            _PPEXData = value
        End Set
    End Property
    <NonSerialized()>
    Private _EmerData As TELTANORSystem.Databases.PEREMERG.M_EMP_EMER_DATA
    ' A full property: the auto-property's hidden _PEmerData would clash with the shared _PEmerData.
    Public Property PEmerData As TELTANORSystem.Databases.PEREMERG.M_EMP_EMER_DATA
        Get
            Return _EmerData
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PEREMERG.M_EMP_EMER_DATA)
            _EmerData = value
        End Set
    End Property

    Public ReadOnly Property IsApplicant() As Boolean
        Get
            ' Trim lets a padded "AP " match. The comparison is case-sensitive, so "ap" is not an
            ' applicant.
            Return Trim(EmployeeType) = "AP"
        End Get
    End Property

    ''' <summary>
    ''' District (2, "0" filled), a literal "0", then the SSN: the 12-character key of the server calls.
    ''' </summary>
    Public ReadOnly Property DI0SSNKey() As String
        Get
            Try
                ' Example: District "07" and SSN "123456789" give "07" & "0" & "123456789" =
                ' "070123456789". Any exception while formatting returns Nothing, which
                ' GetEmpDemographic's 12-digit numeric check would reject.
                Return GetFixedLengthString(District, 2, "0"c, False) & "0" & SSN
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
#End Region

#Region "Shared helpers"
    ''' <summary>
    ''' "Last, First M".
    ''' </summary>
    Public Shared Function getDisplayedName(ByVal emp As Employee) As String
        If emp Is Nothing Then Return String.Empty
        Dim sb As New System.Text.StringBuilder
        ' Trim of a Nothing name yields "", so missing parts leave only the separators. Example:
        ' LastName "Smith ", FirstName "Ann", MiddleInitial "B" give "Smith, Ann B". A blank
        ' initial adds no trailing space.
        sb.Append(Trim(emp.LastName))
        sb.Append(",")
        sb.Append(Space(1))
        sb.Append(Trim(emp.FirstName))
        If Not String.IsNullOrEmpty(Trim(emp.MiddleInitial)) Then
            sb.Append(Space(1))
            sb.Append(Trim(emp.MiddleInitial))
        End If
        Return sb.ToString
    End Function

    Public Shared Function getDisplayedName(ByVal data As EMP_DATA) As String
        Return data.ToString
    End Function

    ''' <summary>
    ''' The name and the district/external reference, never the SSN.
    ''' </summary>
    Public Shared Function getDisplayedNameForLogging(ByVal emp As Employee) As String
        If emp Is Nothing Then Return String.Empty
        Dim s As String = getDisplayedName(emp)
        ' Applicants are shown by ApplicantID rather than the external reference. Example:
        ' district "07" and ExternalRefNumber "001234" append " (07/001234)"; an applicant with
        ' ApplicantID "456789" appends " (07/AP 456789)".
        If emp.IsApplicant Then
            s &= " (" & Trim(emp.District) & "/AP " & Trim(emp.ApplicantID) & ")"
        Else
            s &= " (" & Trim(emp.District) & "/" & Trim(emp.ExternalRefNumber) & ")"
        End If
        Return s
    End Function

    Public Shared Function ToStructure(ByVal emp As Employee) As EMP_DATA
        Dim d As New EMP_DATA
        ' A Nothing employee yields a new, unfilled EMP_DATA rather than Nothing. MiddleInitial,
        ' the home phone and every date except the termination date are not carried. FromStructure
        ' is the reverse mapping, so a field added here must be added there too.
        If emp Is Nothing Then Return d
        With d
            .District = emp.District
            .SSN = emp.SSN
            .SSN_Applicant = emp.SSN_Applicant
            .ExtRef = emp.ExternalRefNumber
            .ApplicantID = emp.ApplicantID
            .Title = emp.Title
            .FName = emp.FirstName
            .MName = emp.MiddleName
            .LName = emp.LastName
            .PName = emp.PreferredName
            .EmpType = emp.EmployeeType
            .TermDate = emp.TerminationDate
            .TermReason = emp.TerminationReason
            .Gender = emp.Gender
            .WorkLocation = emp.WorkLocation
            .WorkPhone = emp.WorkPhone
            .BargainingUnit = emp.BargainingUnit
            .ReportCode = emp.ReportCode
            .LeaveGroup = emp.LeaveGroup
            .SEIDFlag = emp.SEIDFlag
            .SEID = emp.SEID
            .OKToRehireFlag = emp.ElligibleForRehire
            .OKToPayFlag = emp.OKtoPay
        End With
        Return d
    End Function

    Public Shared Function FromStructure(ByVal data As EMP_DATA) As Employee
        Dim emp As New Employee(data.District, data.SSN)
        With emp
            .SSN_Applicant = data.SSN_Applicant
            .ExternalRefNumber = data.ExtRef
            .ApplicantID = data.ApplicantID
            .Title = data.Title
            .FirstName = data.FName
            .MiddleName = data.MName
            ' EMP_DATA has no middle initial, so it is rebuilt from the first character of the
            ' trimmed MName; " Beth" gives "B". A blank MName leaves MiddleInitial unset.
            If Not String.IsNullOrEmpty(Trim(data.MName)) Then .MiddleInitial = Trim(data.MName).Substring(0, 1)
            .LastName = data.LName
            .PreferredName = data.PName
            .EmployeeType = data.EmpType
            .TerminationDate = data.TermDate
            .TerminationReason = data.TermReason
            .Gender = data.Gender
            .WorkLocation = data.WorkLocation
            .WorkPhone = data.WorkPhone
            .BargainingUnit = data.BargainingUnit
            .ReportCode = data.ReportCode
            .LeaveGroup = data.LeaveGroup
            .SEIDFlag = data.SEIDFlag
            .SEID = data.SEID
            .ElligibleForRehire = data.OKToRehireFlag
            .OKtoPay = data.OKToPayFlag
        End With
        Return emp
    End Function

    Public Shared Function IsExtRefDefined(ByVal emp As Employee) As Boolean
        If emp Is Nothing Then Return False
        Dim extRef As String = Trim(emp.ExternalRefNumber)
        ' Example: "001234" is defined. "000000" (value 0), "12A" (not numeric) and a blank value
        ' are not.
        Return Not String.IsNullOrEmpty(extRef) AndAlso IsNumeric(extRef) AndAlso Val(extRef) > 0
    End Function

    ''' <summary>
    ''' "Terminated: date", or "" when the employee has no termination date.
    ''' </summary>
    Public Shared Function GetTerminationString(ByVal emp As Employee) As String
        Dim sb As New System.Text.StringBuilder
        ' The date uses the current culture's short date format. A Nothing employee, or a date
        ' that isZeroDate accepts, gives an empty string.
        If emp IsNot Nothing AndAlso Not isZeroDate(emp.TerminationDate) Then
            sb.Append("Terminated: ")
            sb.Append(emp.TerminationDate.ToShortDateString)
        End If
        Return sb.ToString
    End Function

    ''' <summary>
    ''' "SEID: value" when the employee has one; with mask, all but the last four characters are masked.
    ''' </summary>
    Public Shared Function GetSEIDStringForEmployee(ByVal emp As Employee, ByVal mask As Boolean) As String
        ' Returns Nothing, not an empty string, when there is no SEID. Example with mask:
        ' "ABC123456" (9 characters) becomes "*****3456". A value of four characters or fewer is
        ' shown whole.
        If emp Is Nothing OrElse String.IsNullOrEmpty(Trim(emp.SEID)) Then Return Nothing
        Dim seidValue As String = Trim(emp.SEID)
        If mask AndAlso seidValue.Length > 4 Then seidValue = New String("*"c, seidValue.Length - 4) & seidValue.Substring(seidValue.Length - 4)
        Return "SEID: " & seidValue
    End Function

    ''' <summary>
    ''' The full employee record (PER_PAY and the extra records) of the district and SSN.
    ''' </summary>
    Public Shared Function GetEmployeeFromDiSSN(ByVal district As String, ByVal ssn As String) As Employee
        ' Builds the same 12-character key as DI0SSNKey and passes it to GetEmployee over the main
        ' socket proxy. Unlike GetEmpDemographic, GetEmployee does not check the key's form first.
        Dim key As String = GetFixedLengthString(district, 2, "0"c, False) & "0" & ssn
        Return GetEmployee(EntryPoint._MySocketProxy, key)
    End Function

    ''' <summary>
    ''' The employee-lookup dialog; the first employee chosen, or Nothing.
    ''' </summary>
    Public Shared Function GetEmployeeByID(ByVal sender As Object, ByVal e As EventArgs) As Employee
        Dim emps As Employee() = GetEmployeesByID(sender, e)
        ' A Nothing result and an empty array from GetEmployeesByID both give Nothing.
        If emps Is Nothing OrElse emps.Length = 0 Then Return Nothing
        Return emps(0)
    End Function

    ''' <summary>
    ''' Finds the employee with this ID in the main window's district: nine characters are taken as
    ''' an SSN, anything else as an external reference. Only the first match is returned; no match
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function GetEmployeeFromID(ByVal id As String) As Employee
        ' Holds until an earlier lookup has completed.
        While _IsSearchingByID
            Application.DoEvents()
        End While
        _IsSearchingByID = True

        Dim s As EMPLOYEE_SEARCH_SPEC = New EMPLOYEE_SEARCH_SPEC()
        Dim r As Employee = Nothing
        ' Any failure here, such as no district being selected, is swallowed. r stays Nothing, and
        ' the Finally still clears the flag.
        Try
            s.District = EntryPoint._mainForm.cboDistricts.SelectedItem.ToString
            s.FiscalYear = TELTANORClass.UserYear

            s.Value = id
            ' The length is checked before padding. Example: "123456789" goes through PadSSN,
            ' while "1234" becomes "  1234" by PadLeft(6) before padExtRef.
            If s.Value.Length = 9 Then
                s.Value = PadSSN(s.Value)
            Else
                s.Value = EntryPoint._mainForm.padExtRef(s.Value.PadLeft(6))
            End If
            s.Gender = TELTANOREnumerations.GENDERINFO.All
            ' The category is taken from the padded value's length, so it depends on what PadSSN
            ' and padExtRef return.
            s.SearchCategory = IIf(s.Value.Length = 9, EMP_SEARCH_CATEGORY.SearchBySSN, EMP_SEARCH_CATEGORY.SearchByExternalReference)
            s.SearchCoverage = EMP_SEARCH_COVERAGE.Employees
            s.SearchType = EMP_SEARCH_TYPE.Simple
            ' When the main window's Terminated box is checked, terminated employees are included;
            ' otherwise only active ones are.
            s.TermFlag = IIf(EntryPoint._mainForm.chkTerminated.Checked, EMP_TERM_FLAG.Both, EMP_TERM_FLAG.ActiveOnly)
            Dim r2() As EMP_DATA = Search(EntryPoint._MySocketProxy, s)

            ' Only the first returned record is used. A Nothing or empty result from Search leaves
            ' r as Nothing.
            If r2 IsNot Nothing AndAlso r2.Length > 0 Then
                r = FromStructure(r2(0))
            End If
        Catch ex As Exception
        Finally
            _IsSearchingByID = False
        End Try

        Try
            ' Close is attempted whether or not a progress window is open, and any error from it
            ' is ignored so the result is still returned.
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception
        End Try

        Return r
    End Function

    ''' <summary>
    ''' The simple spec as an extended spec: the fields both have are copied, and each single code
    ''' of the simple spec goes into the first slot of the matching code list.
    ''' </summary>
    Protected Friend Shared Function EmployeeSearchSpecToEmployeeSearchSpecEx(ByVal spec As EMPLOYEE_SEARCH_SPEC) As EMPLOYEE_SEARCH_SPEC_EX
        Dim specEx As New EMPLOYEE_SEARCH_SPEC_EX()
        Dim exType As Type = GetType(EMPLOYEE_SEARCH_SPEC_EX)
        ' GetFields with no arguments returns public fields only. A field is copied only when the
        ' extended spec has a public instance field with the same name and exactly the same type.
        ' All other extended fields keep their defaults.
        For Each f As System.Reflection.FieldInfo In GetType(EMPLOYEE_SEARCH_SPEC).GetFields()
            If f.IsStatic Then Continue For
            Dim exField As System.Reflection.FieldInfo = exType.GetField(f.Name)
            If exField IsNot Nothing AndAlso Not exField.IsStatic AndAlso exField.FieldType Is f.FieldType Then
                exField.SetValue(specEx, f.GetValue(spec))
            End If
        Next
        ' Each single code goes into slot 0 of a list the extended spec already holds. A list that
        ' is Nothing or empty is left as it is.
        With specEx
            .OriginalSearchType = spec.SearchType
            SetFirstCode(.EmpTypes, spec.EmpType)
            SetFirstCode(.WorkLocations, spec.WorkLocation)
            SetFirstCode(.JobCodes, spec.JobCode)
            SetFirstCode(.JobCats, spec.JobCategory)
            SetFirstCode(.PayLocs, spec.PayLocation)
            SetFirstCode(.RetSys, spec.RetirementSystem)
            SetFirstCode(.PayCodes, spec.PayCode)
            SetFirstCode(.CtrlGroups, spec.ControlGroup)
            SetFirstCode(.RepCodes, spec.ReportCode)
            SetFirstCode(.BU, spec.BargainingUnit)
            SetFirstCode(.EthnicCodes, spec.EthnicCode)
            SetFirstCode(.BankTRCodes, spec.BankTRType)
            SetFirstCode(.LGCodes, spec.LeaveGroup)
            SetFirstCode(.TermCodes, spec.TerminationReasonCode)
        End With
        Return specEx
    End Function

    Private Shared Sub SetFirstCode(ByVal codes() As String, ByVal value As String)
        If codes Is Nothing OrElse codes.Length = 0 OrElse String.IsNullOrEmpty(Trim(value)) Then Exit Sub
        ' The array is changed in place, so the spec's own list sees the new code. The slot's
        ' current length sets the width. Example: slot "    " with value "AB" gives "AB  "; value
        ' "ABCDEF" gives "ABCD".
        Dim width As Integer = codes(0).Length
        codes(0) = value.PadRight(width).Substring(0, width)
    End Sub

    ''' <summary>
    ''' The employee's key comments (HRPPMN 04/60), or Nothing when he has none.
    ''' </summary>
    Public Shared Function GetEmployeeKeyComments(ByRef SearchSocket As TELTANORSocketProxy, ByVal di0ssn As String) As String
        ' Waits for an earlier key-comments request to finish, because the reply slot, the flag
        ' and the callback object are shared.
        While _IsGettingKeyComments
            Application.DoEvents()
        End While

        ' Old cached records are cleared so the records hold only this reply. Status display is
        ' suppressed for this request, unlike the demographic fetch.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleKeyCommentsTimeout

        ' Reset before sending, so a timeout or a reply without comments returns Nothing. The flag
        ' is raised before SendCommand so that a reply handled during the send is not overwritten
        ' back to True.
        _KeyComments = Nothing
        _IsGettingKeyComments = True

        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim cmd As New ServerCommandInfo(SearchSocket.TaskInfo, "04", "60", "00", "N", di0ssn)
        With SearchSocket
            .CommandInfo = cmd
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Holds until ProcessGetEmployeeKeyComments or HandleKeyCommentsTimeout clears the flag.
        ' DoEvents keeps the window responsive meanwhile.
        While _IsGettingKeyComments
            Application.DoEvents()
        End While

        Return _KeyComments
    End Function

    Private Shared Sub ProcessGetEmployeeKeyComments(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Notifications for other commands return at once, leaving the handlers registered and the
        ' wait running.
        If MH.strCmd <> "04" OrElse MH.strOption <> "60" Then Exit Sub
        ' The handlers come off before any processing so no later notification reaches them. The
        ' flag is cleared after the Try, so a parsing failure still ends the wait.
        RemoveKeyCommentsHandlers()
        Try
            If MH.strStatus = "03" Then
                Dim recs() As String = _SCB.Records
                ' A first record that is Nothing or blank counts as no comments and leaves
                ' _KeyComments as Nothing. Status "04" and any other status do the same.
                If recs IsNot Nothing AndAlso recs(LBound(recs)) IsNot Nothing AndAlso Trim(recs(0)) <> "" Then
                    _KeyComments = recs(0)
                End If
            End If
        Catch ex As Exception
        End Try
        _IsGettingKeyComments = False
    End Sub

    Private Shared Sub HandleKeyCommentsTimeout(ByVal sender As Object)
        ' A timeout ends the wait with _KeyComments still Nothing, so the caller cannot tell it
        ' from an employee without comments.
        RemoveKeyCommentsHandlers()
        _IsGettingKeyComments = False
    End Sub

    Private Shared Sub RemoveKeyCommentsHandlers()
        ' Each removal has its own Try, so a failure removing one handler still lets the other be
        ' removed.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleKeyCommentsTimeout
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A CCYYMMDD date field; zero, blank or invalid gives Date.MinValue.
    ''' </summary>
    Private Shared Function DateFromYrMoDyStr(ByVal value As String) As Date
        Dim d As Date = Date.MinValue
        If value Is Nothing Then Return d
        ' The value is trimmed, then must be exactly eight digits in year, month, day order.
        ' Blank, all zeros or an impossible date fails, and TryParseExact then sets d to
        ' Date.MinValue.
        Date.TryParseExact(value.Trim, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d)
        Return d
    End Function
#End Region

End Class
