' Defines the nested record types and enums that Employee uses to describe employees, applicants,
' name history, employee lists and search options. The two FromString functions turn fixed-width
' text records into structures by slicing each field at a fixed position. EMP_DATA.FromString uses
' 1-based Mid, while EMPLOYEE_LIST.FromString uses 0-based Substring, so their offsets differ by
' one for the same column. Both parsers swallow exceptions and return whatever fields were filled
' before the failure. The comparison methods let lists of these records be sorted, by recency for
' name history and by display name for employee headers.
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Partial Public Class Employee
    Inherits Person
    Implements System.Collections.Generic.IComparer(Of Employee)
    Implements ICloneable

#Region " Search Specifications "
    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable
        ''' <summary>
        ''' Makes a shallow copy with MemberwiseClone, so any reference-type fields added to this
        ''' partial class would be shared between the original and the clone.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
        Public Enum SearchOperator As Integer
            EQ = 0
            NE = 1
            IB = 2
            NI = 3
            ''' <summary>
            ''' Undefined is set to -1 so it can never match one of the real operator values 0
            ''' through 3.
            ''' </summary>
            Undefined = -1
        End Enum
    End Class
#End Region
#Region " Employee Name History Info "
    ''' <summary>
    ''' One former or alternate name of an employee, with audit fields recording who changed it and
    ''' when. It is marked Serializable so it can be persisted or passed across serialization
    ''' boundaries.
    ''' </summary>
    <Serializable()> Public Structure EMPLOYEE_NAME_HISTORY
        Implements System.IComparable(Of EMPLOYEE_NAME_HISTORY)
        Public LastName As String
        Public FirstName As String
        Public MidInit As String
        Public Type As String
        Public LastUsed As Date
        Public Comment As String
        Public Source As String
        Public AuditID As String
        Public AuditDate As Date
        Public AuditTime As Integer
        Public RecordNumber As String
        Public RFU As String
        ''' <summary>
        ''' Use this to sort items.
        ''' </summary>
        Public Function CompareTo(ByVal other As EMPLOYEE_NAME_HISTORY) As Integer Implements System.IComparable(Of EMPLOYEE_NAME_HISTORY).CompareTo
            ' Sorts in descending order of LastUsed. An entry older than other returns 1 and sorts
            ' after it, so List.Sort puts the most recently used name first. Equal dates return 0.
            If LastUsed = other.LastUsed Then
                Return 0
            ElseIf LastUsed < other.LastUsed Then
                Return 1
            ElseIf LastUsed > other.LastUsed Then
                Return -1
            End If
        End Function
    End Structure
#End Region
#Region " Employee Header Info "
    ''' <summary>
    ''' Header record for one employee or applicant, filled from a fixed-width text line by
    ''' FromString.
    ''' </summary>
    Public Structure EMP_DATA
        Implements System.IComparable(Of EMP_DATA)
        Public District As String
        Public Filler As Char
        Public SSN As String
        Public SSN_Applicant As String
        Public ExtRef As String
        Public ApplicantID As String
        Public Title As String
        Public FName As String
        Public MName As String
        Public LName As String
        Public PName As String
        Public HFName As String
        Public HMName As String
        Public HLName As String
        Public EmpType As String
        Public TermFlag As String
        Public TermDate As Date
        Public TermReason As String
        Public Gender As TELTANOREnumerations.GENDERINFO
        Public WorkLocation As String
        Public WorkPhone As TELTANORDataStructures.PHONEINFO
        Public BargainingUnit As String
        Public ReportCode As String
        Public LeaveGroup As String
        Public SEIDFlag As String
        Public SEID As String
        Public OKToRehireFlag As String
        Public OKToPayFlag As String
        ''' <summary>
        ''' FromString never assigns this dictionary, so it stays Nothing until a caller sets it
        ''' through the property.
        ''' </summary>
        Private _AdditionalFieldsDictionary As Dictionary(Of String, String)
        Public Property AdditionalFieldsDictionary() As Dictionary(Of String, String)
            Get
                Return _AdditionalFieldsDictionary
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _AdditionalFieldsDictionary = value
            End Set
        End Property
        Public RFU As String
        ''' <summary>
        ''' Parses one fixed-width record using 1-based Mid positions. Each field starts where the
        ''' previous one ends; for example, SSN covers characters 4 to 12, so ExtRef starts at 13.
        ''' The last field ends at character 285. Mid returns a short or empty string past the end
        ''' of the input instead of throwing, so a truncated line leaves its trailing fields blank.
        ''' If any step throws, the catch stops parsing, and the fields already assigned are kept
        ''' while the rest keep their defaults.
        ''' </summary>
        Public Shared Function FromString(ByVal stringData As String) As EMP_DATA
            Const DISTRICT_POS As Integer = 1
            Const DISTRICT_LEN As Integer = 2
            Const FILLER_POS As Integer = 3
            Const FILLER_LEN As Integer = 1
            Const SSN_POS As Integer = 4
            Const SSN_LEN As Integer = 9
            Const EXTREF_POS As Integer = 13
            Const EXTREF_LEN As Integer = 6
            Const LNAME_POS As Integer = 19
            Const LNAME_LEN As Integer = 30
            Const FNAME_POS As Integer = 49
            Const FNAME_LEN As Integer = 30
            Const MNAME_POS As Integer = 79
            Const MNAME_LEN As Integer = 30
            Const PNAME_POS As Integer = 109
            Const PNAME_LEN As Integer = 30
            Const HLNAME_POS As Integer = 139
            Const HLNAME_LEN As Integer = 30
            Const HFNAME_POS As Integer = 169
            Const HFNAME_LEN As Integer = 30
            Const HMNAME_POS As Integer = 199
            Const HMNAME_LEN As Integer = 30
            Const EMPTYPE_POS As Integer = 229
            Const EMPTYPE_LEN As Integer = 2
            Const TERMFLAG_POS As Integer = 231
            Const TERMFLAG_LEN As Integer = 1
            Const TERMDATE_POS As Integer = 232
            Const TERMDATE_LEN As Integer = 8
            Const TERMREASON_POS As Integer = 240
            Const TERMREASON_LEN As Integer = 2
            Const GENDER_POS As Integer = 242
            Const GENDER_LEN As Integer = 1
            Const WORKLOCATION_POS As Integer = 243
            Const WORKLOCATION_LEN As Integer = 4
            Const AREACODE_POS As Integer = 247
            Const AREACODE_LEN As Integer = 3
            Const PHONENUMBER_POS As Integer = 250
            Const PHONENUMBER_LEN As Integer = 7
            Const PHONEEXTENSION_POS As Integer = 257
            Const PHONEEXTENSION_LEN As Integer = 10
            Const BARGAININGUNIT_POS As Integer = 267
            Const BARGAININGUNIT_LEN As Integer = 2
            Const REPORTCODE_POS As Integer = 269
            Const REPORTCODE_LEN As Integer = 2
            Const LEAVEGROUP_POS As Integer = 271
            Const LEAVEGROUP_LEN As Integer = 2
            Const SEIDFLAG_POS As Integer = 273
            Const SEIDFLAG_LEN As Integer = 1
            Const SEID_POS As Integer = 274
            Const SEID_LEN As Integer = 10
            Const OKTOREHIREFLAG_POS As Integer = 284
            Const OKTOREHIREFLAG_LEN As Integer = 1
            Const OKTOPAYFLAG_POS As Integer = 285
            Const OKTOPAYFLAG_LEN As Integer = 1
            ' Starts from a default EMP_DATA, so any field the parse does not reach is left at its
            ' default value.
            Dim aRetVal As New EMP_DATA
            Try
                aRetVal.District = Mid(stringData, DISTRICT_POS, DISTRICT_LEN)
                aRetVal.Filler = CChar(Mid(stringData, FILLER_POS, FILLER_LEN))
                aRetVal.SSN = Mid(stringData, SSN_POS, SSN_LEN)
                aRetVal.ExtRef = Mid(stringData, EXTREF_POS, EXTREF_LEN)
                aRetVal.LName = Mid(stringData, LNAME_POS, LNAME_LEN)
                aRetVal.FName = Mid(stringData, FNAME_POS, FNAME_LEN)
                aRetVal.MName = Mid(stringData, MNAME_POS, MNAME_LEN)
                aRetVal.PName = Mid(stringData, PNAME_POS, PNAME_LEN)
                aRetVal.HLName = Mid(stringData, HLNAME_POS, HLNAME_LEN)
                aRetVal.HFName = Mid(stringData, HFNAME_POS, HFNAME_LEN)
                aRetVal.HMName = Mid(stringData, HMNAME_POS, HMNAME_LEN)
                aRetVal.EmpType = Mid(stringData, EMPTYPE_POS, EMPTYPE_LEN)
                aRetVal.TermFlag = Mid(stringData, TERMFLAG_POS, TERMFLAG_LEN)
                ' Converts the eight characters 232 to 239 with DateFromYrMoDyStr. If that
                ' conversion throws, none of the fields after TermDate get filled.
                aRetVal.TermDate = DateFromYrMoDyStr(Mid(stringData, TERMDATE_POS, TERMDATE_LEN))
                aRetVal.TermReason = Mid(stringData, TERMREASON_POS, TERMREASON_LEN)
                aRetVal.Gender = StringToGenderInfo(Mid(stringData, GENDER_POS, GENDER_LEN))
                aRetVal.WorkLocation = Mid(stringData, WORKLOCATION_POS, WORKLOCATION_LEN)
                ' The work phone is built from three adjacent slices: area code (247 to 249),
                ' number (250 to 256) and extension (257 to 266).
                aRetVal.WorkPhone = StringToPhoneInfo(Mid(stringData, AREACODE_POS, AREACODE_LEN), Mid(stringData, PHONENUMBER_POS, PHONENUMBER_LEN), Mid(stringData, PHONEEXTENSION_POS, PHONEEXTENSION_LEN))
                aRetVal.BargainingUnit = Mid(stringData, BARGAININGUNIT_POS, BARGAININGUNIT_LEN)
                aRetVal.ReportCode = Mid(stringData, REPORTCODE_POS, REPORTCODE_LEN)
                aRetVal.LeaveGroup = Mid(stringData, LEAVEGROUP_POS, LEAVEGROUP_LEN)
                aRetVal.SEIDFlag = Mid(stringData, SEIDFLAG_POS, SEIDFLAG_LEN)
                aRetVal.SEID = Mid(stringData, SEID_POS, SEID_LEN)
                aRetVal.OKToRehireFlag = Mid(stringData, OKTOREHIREFLAG_POS, OKTOREHIREFLAG_LEN)
                aRetVal.OKToPayFlag = Mid(stringData, OKTOPAYFLAG_POS, OKTOPAYFLAG_LEN)
                ' For applicants, the SSN field as read is kept in SSN_Applicant and ExtRef is
                ' copied to ApplicantID. SSN is then replaced by ExtRef fixed to nine characters
                ' with "0" as fill, so applicants still get an SSN-shaped key. The order matters:
                ' SSN_Applicant must be captured before SSN is overwritten.
                If aRetVal.IsApplicant Then
                    aRetVal.SSN_Applicant = aRetVal.SSN
                    aRetVal.ApplicantID = aRetVal.ExtRef
                    aRetVal.SSN = GetFixedLengthString(aRetVal.ExtRef, SSN_LEN, "0"c, False)
                End If
            Catch ex As Exception
            End Try
            Return aRetVal
        End Function
        Public Function CompareTo(ByVal other As EMP_DATA) As Integer Implements System.IComparable(Of EMP_DATA).CompareTo
            ' Orders records by the "Last, First M" display string, using String.Compare's default
            ' case-sensitive, culture-aware rules.
            Return String.Compare(getDisplayedName, other.getDisplayedName)
        End Function
        ''' <summary>
        ''' Builds "Last, First" from the trimmed names and adds the first character of MName only
        ''' when MName is not blank. For example, LName "ABC  ", FName "DEF " and MName "GHI" give
        ''' "ABC, DEF G". Because Trim turns Nothing into an empty string, the guard also keeps
        ''' Substring from running on a null MName.
        ''' </summary>
        Private Function getDisplayedName() As String
            Dim sb As New StringBuilder
            sb.Append(Trim(LName)) ' Lastname
            sb.Append(",")
            sb.Append(Space(1))
            sb.Append(Trim(FName)) ' Firstname
            If Not String.IsNullOrEmpty(Trim(MName)) Then
                sb.Append(Space(1))
                sb.Append(Trim(MName.Substring(0, 1))) ' Middlename initial
            End If
            Return sb.ToString()
        End Function
        Public ReadOnly Property IsApplicant() As Boolean
            Get
                ' The comparison with "AP" is exact and case-sensitive once surrounding spaces are
                ' removed.
                Return Trim(EmpType) = "AP"
            End Get
        End Property
        Public ReadOnly Property IsTerminated() As Boolean
            Get
                ' Looks only at TermDate through isZeroDate; TermFlag is not consulted.
                Return Not isZeroDate(TermDate)
            End Get
        End Property
        Public ReadOnly Property IsValidEmployee() As Boolean
            Get
                ' A record counts as valid as long as SSN contains any non-space character; the
                ' content is not checked further.
                Return Not String.IsNullOrEmpty(Trim(SSN))
            End Get
        End Property
        ''' <summary>
        ''' Return the specific format needed for the processing in the ptaservice
        ''' </summary>
        Public ReadOnly Property DI0SSNKey() As String
            Get
                Try
                    ' Builds the key as the district fixed to two characters with "0" fill, then a
                    ' literal "0", then SSN. With a two-character district and a nine-character
                    ' SSN this gives a 12-character key. Any exception during the build yields
                    ' Nothing.
                    Return GetFixedLengthString(District, 2, "0"c, False) & "0" & SSN
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property
        Public Overrides Function ToString() As String
            ' Returns the same string that CompareTo sorts on, so displayed order matches sorted
            ' order.
            Return getDisplayedName()
        End Function
    End Structure
#End Region
#Region " Employee Lists "
    ''' <summary>
    ''' This structure represents the header record of a list.
    ''' </summary>
    Structure EMPLOYEE_LIST
        Public ListFileName As String
        Public ListDefinitionFileName As String
        Public Description As String
        Public ListType As String
        Public DateListCreated As String
        Public TimeListCreated As String
        Public TotalNoOfRecords As String
        Public RFU As String ' 7 bytes
        ''' <summary>
        ''' The field widths 8+8+30+2+8+8+9+7 add up to exactly 80, which FromString requires as a
        ''' minimum length.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 80
        Public Sub New(ByVal desc As String)
            ' Calling the parameterless constructor first sets every field to its default before
            ' Description is assigned.
            Me.New()
            Me.Description = desc
        End Sub
        Public Shared Function FromString(ByVal theString As String) As EMPLOYEE_LIST
            Dim aRetVal As New EMPLOYEE_LIST
            ' Null, empty or shorter-than-80 input returns a record with every field Nothing. The
            ' length check ensures none of the Substring calls below can run past the end.
            If String.IsNullOrEmpty(theString) Then Return aRetVal
            If theString.Length < BUFFERSIZE Then Return aRetVal
            Try
                aRetVal.ListFileName = theString.Substring(0, 8)
                aRetVal.ListDefinitionFileName = theString.Substring(8, 8)
                aRetVal.Description = theString.Substring(16, 30)
                aRetVal.ListType = theString.Substring(46, 2)
                aRetVal.DateListCreated = theString.Substring(48, 8)
                aRetVal.TimeListCreated = theString.Substring(56, 8)
                aRetVal.TotalNoOfRecords = theString.Substring(64, 9)
                aRetVal.RFU = theString.Substring(73, 7)
            Catch ex As Exception
            End Try
            Return aRetVal
        End Function
        Public ReadOnly Property IsNewFormat() As Boolean
            Get
                Dim aRetVal As Boolean = False
                If String.IsNullOrEmpty(Me.ListFileName) Then Return aRetVal
                Try
                    ' A list header counts as new format when the first character of ListFileName
                    ' is an asterisk. The catch only matters if ListFileName was set to something
                    ' unusual, since an empty or null name has already returned False.
                    aRetVal = (Me.ListFileName.Substring(0, 1) = "*")
                Catch ex As Exception
                End Try
                Return aRetVal
            End Get
        End Property
    End Structure
#End Region
#Region " Enums "
    ''' <summary>
    ''' Use these values to specify the Employee Search criteria.
    ''' </summary>
    Protected Friend Enum EMP_SEARCH_CATEGORY
        ''' <summary>
        ''' Explicit values keep each category's number stable if the members are reordered.
        ''' </summary>
        SearchByExternalReference = 0
        SearchBySSN = 1
        SearchByLastName = 2
        SearchByFirstName = 3
        SearchByAlternateID = 4
    End Enum
    ''' <summary>
    ''' Use these values to specify the Employee Search coverage.
    ''' </summary>
    Protected Friend Enum EMP_SEARCH_COVERAGE
        Applicants
        Employees
        Both
    End Enum
    Protected Friend Enum EMP_SEARCH_TYPE
        Simple
        Advanced
    End Enum
    Protected Friend Enum EMP_TERM_FLAG
        ActiveOnly
        TerminatedOnly
        Both
        ''' <summary>
        ''' Unspecified sits beside Both, so callers can tell "no filter chosen" apart from "include
        ''' active and terminated".
        ''' </summary>
        Unspecified
    End Enum
#End Region


End Class
