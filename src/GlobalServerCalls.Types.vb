Option Strict Off
Option Explicit On


' Request and result types of GlobalServerCalls' server calls. Every request is a fixed-width
' string (ToString) and every reply record is parsed from fixed-width text; the layouts are:
'
'   GetEMPIDRequest              (HRPXMN 11/26)  district 3, SSN 9, EID code ID 4 (blank = all)      = 16
'   EIDCodeValue reply record    (11/26)         EID code ID 4, code 20, audit ID 8,
'                                                audit date 10 (MM/dd/yyyy), audit time 8 (HH:mm:ss) = 50
'   UpdateEMPIDRequest           (HRPXMN 11/27)  district 3, SSN 9, EID code ID 4, code 20            = 36
'   CheckDuplicateExtRefRequest  (HRPPMN 12/23)  district 3, SSN 9, ExtRef 6, mode 1 (O/V/U)          = 19
'   CheckDuplicateExtRef reply   (12/23)         odometered 1 (Y/N), usable 1 (Y/N), ExtRef 6          = 8
'   GetOdometeredExtRefRequest   (HRPPMN 12/05)  district 3, reserve 1 (Y = take the number)          = 4
'   GetOdometeredExtRef reply    (12/05)         ExtRef 6                                             = 6
'   RetirementStateInfo reply    (HRPPMN 12/20)  state 2, system 01 name 20, system 02 name 20        = 42
'   RaceCodeInfo reply record    (HRPXMN 12/04)  code 3, description 30                               = 33
'   FreezeRecordData request     (HRPPMN 12/25)  district 3, SSN 9                                    = 12
'   FreezeRecordData reply rec   (12/25)         warrant 8, reason 2, date 10, description 30         = 50
'   PositionLookupData request   (HRPXMN 12/07)  district 3, year 4, position 8 (blank = all)          = 15
'   PositionLookupData reply rec (12/07)         position 8, title 30, job code 6, location 4, FTE 6  = 54
'   STRSRatesData / PERSRatesData request (HRPPMN 18/04, 18/05) district 3, year 4                    = 7
'   PAY_SCHEDULE_REQUEST_BUFFER  (HRPPMN 12/13)  district 3, year 4, pay schedule 2                   = 9
'   PAY_SCHEDULE_RECORD reply    (12/13, HRMFMN2 12/21) pay schedule 2, description 30,
'                                                start CCYYMMDD 8, end CCYYMMDD 8, number of pays 3   = 51
'   GetRCARecordData reply rec   (HRPPMN 18/01)  retirement system 2, period 2, year 4, earnings 12,
'                                                contribution 12, status 1                             = 33
Partial Public NotInheritable Class GlobalServerCalls

#Region "Employee ID codes"
    ''' <summary>
    ''' Holds the key for a code-table read; ToString builds the buffer that GetEIDCodeTable sends
    ''' with option 26.
    ''' </summary>
    Public Class GetEMPIDRequest
        Public District As String
        Public SSN As String
        Public EIDCodeID As String

        Public Sub New(ByVal dist As String, ByVal ssn As String, ByVal codeID As String)
            District = dist
            Me.SSN = ssn
            EIDCodeID = codeID
        End Sub

        Public Overrides Function ToString() As String
            ' District and SSN are zero-filled on the left and the code ID is space-filled on the
            ' right. For example, district "7", SSN "12-3" and code ID "" give "007000000123"
            ' followed by four spaces.
            Return FixedWidth(District, 3, True) & FixedWidth(CleanSSN(SSN), 9, True) & FixedWidth(EIDCodeID, 4, False)
        End Function
    End Class

    Public Class EIDCodeValue
        Implements ICloneable

        ''' <summary>
        ''' Parse splits the cached reply into pieces of this size, so it must match the width of
        ''' the server's record.
        ''' </summary>
        Public Const RECORD_SIZE As Integer = 50
        Public ID As String
        Public EIDCode As String
        Public AuditID As String
        Public AuditDate As String
        Public AuditTime As String

        Public Sub New(ByVal id As String, ByVal code As String)
            Me.ID = id
            EIDCode = code
        End Sub

        Public Shared Function FromString(ByVal rec As String) As EIDCodeValue
            ' Padding first means a short last record still fills all five fields instead of
            ' making Substring throw.
            rec = rec.PadRight(RECORD_SIZE)
            ' ID and code are trimmed, so the table key matches the trimmed IDs that IsIDValid and
            ' Item look up.
            Dim v As New EIDCodeValue(Trim(rec.Substring(0, 4)), Trim(rec.Substring(4, 20)))
            v.AuditID = rec.Substring(24, 8)
            v.AuditDate = Trim(rec.Substring(32, 10))
            v.AuditTime = Trim(rec.Substring(42, 8))
            Return v
        End Function

        ''' <summary>
        ''' MemberwiseClone copies the five string references. Strings are immutable, so assigning
        ''' new values to a clone's fields leaves the table's entry unchanged.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone
        End Function
    End Class

    ''' <summary>
    ''' Maps each trimmed code ID to its parsed value. GetEIDCodeTable creates an empty table for
    ''' each request, and its reply handler fills it through Parse.
    ''' </summary>
    Public Class EIDCodeValueTable
        Private _values As New Dictionary(Of String, EIDCodeValue)

        Public ReadOnly Property Count() As Integer
            Get
                Return _values.Count
            End Get
        End Property

        Public Function IsIDValid(ByVal id As String) As Boolean
            ' Nothing gives False instead of throwing. Surrounding spaces are ignored, so "12 "
            ' finds the entry stored as "12".
            Return id IsNot Nothing AndAlso _values.ContainsKey(Trim(id))
        End Function

        Default Public ReadOnly Property Item(ByVal id As String) As EIDCodeValue
            Get
                ' Unlike IsIDValid, an unknown ID throws KeyNotFoundException and Nothing throws
                ' from Trim, so callers check IsIDValid first.
                Return _values(Trim(id))
            End Get
        End Property

        ''' <summary>
        ''' Blank pieces are skipped. A repeated ID overwrites the earlier entry, so the last record
        ''' with that ID is the one kept.
        ''' </summary>
        Public Sub Parse(ByVal records() As String)
            Dim recs() As String = modGlobal.SplitRecords(records, EIDCodeValue.RECORD_SIZE)
            ' A Nothing result from SplitRecords leaves the table as it was.
            If recs Is Nothing Then Exit Sub
            For Each r As String In recs
                If r Is Nothing OrElse r.Trim = "" Then Continue For
                Dim v As EIDCodeValue = EIDCodeValue.FromString(r)
                _values(v.ID) = v
            Next
        End Sub
    End Class

    Public Class UpdateEMPIDRequest
        Public District As String
        Public SSN As String
        ''' <summary>
        ''' ToString reads Value.ID and Value.EIDCode directly, so Value must be set before the
        ''' request is built.
        ''' </summary>
        Public Value As EIDCodeValue

        Public Sub New(ByVal dist As String, ByVal ssn As String, ByVal value As EIDCodeValue)
            District = dist
            Me.SSN = ssn
            Me.Value = value
        End Sub

        Public Overrides Function ToString() As String
            ' Four fixed fields, 3 + 9 + 4 + 20 = 36 characters. The code is space-filled, and a
            ' code longer than 20 characters is cut to its first 20.
            Return FixedWidth(District, 3, True) & FixedWidth(CleanSSN(SSN), 9, True) & FixedWidth(Value.ID, 4, False) & FixedWidth(Value.EIDCode, 20, False)
        End Function
    End Class

    ''' <summary>
    ''' UpdateEIDCodeTable starts with (False, Nothing, Nothing) and returns it unchanged unless the
    ''' reply handler assigns a new result.
    ''' </summary>
    Public Class EIDUpdateResult
        Public Success As Boolean
        Public ErrMsg As String
        Public Record As String

        Public Sub New(ByVal success As Boolean, ByVal errMsg As String, ByVal record As String)
            Me.Success = success
            Me.ErrMsg = errMsg
            Me.Record = record
        End Sub
    End Class
#End Region

#Region "External reference"
    Public Class CheckDuplicateExtRefRequest
        Public Enum CommandMode
            OdometerCheck
            Validate
            Update
        End Enum

        Public District As String
        Public SSN As String
        Public ExtRef As String
        Public Mode As CommandMode

        Public Sub New(ByVal dist As String, ByVal ssn As String, ByVal extRef As String, ByVal mode As CommandMode)
            District = dist
            Me.SSN = ssn
            Me.ExtRef = extRef
            Me.Mode = mode
        End Sub

        Public Overrides Function ToString() As String
            ' Any mode other than Validate or Update, which includes OdometerCheck, is sent as
            ' "O".
            Dim modeChar As String = "O"
            If Mode = CommandMode.Validate Then modeChar = "V"
            If Mode = CommandMode.Update Then modeChar = "U"
            ' ExtRef is trimmed before it is zero-filled, so " 42 " becomes "000042". The mode
            ' letter makes the buffer 19 characters long.
            Return FixedWidth(District, 3, True) & FixedWidth(CleanSSN(SSN), 9, True) & FixedWidth(Trim(ExtRef), 6, True) & modeChar
        End Function
    End Class

    Public Class CheckDuplicateExtRefResult
        Public Mode As CheckDuplicateExtRefRequest.CommandMode
        Public Success As Boolean
        Public ErrMsg As String
        Public IsOdometered As Boolean
        Public IsExtRefUsable As Boolean
        Public ExtRef As String

        ''' <summary>
        ''' When rec is Nothing, the three reply fields keep their defaults: False, False and
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal rec As String, ByVal mode As CheckDuplicateExtRefRequest.CommandMode, ByVal success As Boolean, ByVal errMsg As String)
            Me.Mode = mode
            Me.Success = success
            Me.ErrMsg = errMsg
            If rec IsNot Nothing Then
                rec = rec.PadRight(8)
                ' Only an uppercase "Y" counts as true. Any other character, including a space
                ' added by padding, gives False.
                IsOdometered = (rec.Substring(0, 1) = "Y")
                IsExtRefUsable = (rec.Substring(1, 1) = "Y")
                ExtRef = Trim(rec.Substring(2, 6))
            End If
        End Sub
    End Class

    Public Class GetOdometeredExtRefRequest
        Public District As String
        Public Reserve As Boolean

        Public Sub New(ByVal dist As String, ByVal reserve As Boolean)
            District = dist
            Me.Reserve = reserve
        End Sub

        Public Overrides Function ToString() As String
            ' IIf returns Object, and with Option Strict Off the & operator turns it into text.
            ' For example, district "5" with Reserve gives "005Y".
            Return FixedWidth(District, 3, True) & IIf(Reserve, "Y", "N")
        End Function
    End Class

    Public Class GetOdometeredExtRefResult
        Public ExtRef As String

        Public Sub New(ByVal rec As String)
            ' A longer reply is cut to its first 6 characters, and a shorter one is padded before
            ' trimming, so "12" gives "12".
            If rec IsNot Nothing Then ExtRef = Trim(rec.PadRight(6).Substring(0, 6))
        End Sub
    End Class
#End Region

#Region "Retirement state and race codes"
    Public Class RetirementStateInfo
        Public State As String
        Public RetSys01Name As String
        Public RetSys02Name As String

        Public Sub New(ByVal rec As String)
            ' PadRight is called on rec directly, so rec must not be Nothing. State keeps its
            ' padding, but the two names are trimmed.
            rec = rec.PadRight(42)
            State = rec.Substring(0, 2)
            RetSys01Name = Trim(rec.Substring(2, 20))
            RetSys02Name = Trim(rec.Substring(22, 20))
        End Sub
    End Class

    Public Class RaceCodeInfo
        Public Const RECORD_SIZE As Integer = 33
        Public Code As String
        Public Description As String

        Public Sub New(ByVal rec As String)
            rec = rec.PadRight(RECORD_SIZE)
            Code = Trim(rec.Substring(0, 3))
            Description = Trim(rec.Substring(3, 30))
        End Sub

        ''' <summary>
        ''' Splits the cached reply into 33-character pieces and skips blank ones. Returns an empty
        ''' array, not Nothing, when no records are found or SplitRecords gives Nothing.
        ''' </summary>
        Public Shared Function ParseMultiple(ByVal records() As String) As RaceCodeInfo()
            Dim result As New List(Of RaceCodeInfo)
            Dim recs() As String = modGlobal.SplitRecords(records, RECORD_SIZE)
            If recs IsNot Nothing Then
                For Each r As String In recs
                    If r Is Nothing OrElse r.Trim = "" Then Continue For
                    result.Add(New RaceCodeInfo(r))
                Next
            End If
            Return result.ToArray
        End Function
    End Class

    ''' <summary>
    ''' The race codes of the server, read once through GetRaceCodes on first use.
    ''' </summary>
    Public Class RaceCodes
        ''' <summary>
        ''' Stays Nothing until Items is first read. After that, the same array is returned without
        ''' another request.
        ''' </summary>
        Private _items() As RaceCodeInfo

        Public ReadOnly Property Items() As RaceCodeInfo()
            Get
                ' Uses the shared socket proxy on EntryPoint, not a socket passed in. If
                ' GetRaceCodes gives Nothing, the next read asks the server again.
                If _items Is Nothing Then _items = GetRaceCodes(EntryPoint._MySocketProxy)
                Return _items
            End Get
        End Property
    End Class
#End Region

#Region "Freeze records and positions"
    Public Class FreezeRecordData
        Public District As String = ""
        Public SSN As String = ""
        Public DBError As String = ""
        ''' <summary>
        ''' The table is created with the object and gets its four text columns in the constructor,
        ''' so AddWarrantToDataset can fill rows by column name.
        ''' </summary>
        Public FreezeDataset As New DataTable("FreezeRecords")

        Public Sub New()
            FreezeDataset.Columns.Add("Warrant")
            FreezeDataset.Columns.Add("Reason")
            FreezeDataset.Columns.Add("Date")
            FreezeDataset.Columns.Add("Description")
        End Sub

        Public Sub AddWarrantToDataset(ByVal rec As String)
            ' Padding keeps a short record from throwing. The date stays as the 10 characters sent
            ' and is not parsed.
            rec = rec.PadRight(50)
            Dim row As DataRow = FreezeDataset.NewRow
            row("Warrant") = Trim(rec.Substring(0, 8))
            row("Reason") = Trim(rec.Substring(8, 2))
            row("Date") = Trim(rec.Substring(10, 10))
            row("Description") = Trim(rec.Substring(20, 30))
            FreezeDataset.Rows.Add(row)
        End Sub

        Public Overrides Function ToString() As String
            ' Only District and SSN go into the 12-character request. DBError and the table are
            ' not sent.
            Return FixedWidth(District, 3, True) & FixedWidth(CleanSSN(SSN), 9, True)
        End Function
    End Class

    Public Class PositionLookupData
        Public District As String = ""
        Public Year As String = ""
        Public Position As String = ""
        Public DBError As String = ""
        ''' <summary>
        ''' Filled one row per reply record through AddWarrantToDataset; the five columns are added
        ''' in the constructor.
        ''' </summary>
        Public PositionDataset As New DataTable("Positions")

        Public Sub New()
            PositionDataset.Columns.Add("Position")
            PositionDataset.Columns.Add("Title")
            PositionDataset.Columns.Add("JobCode")
            PositionDataset.Columns.Add("Location")
            PositionDataset.Columns.Add("FTE")
        End Sub

        ' The name is the server call's; each record added is one position.
        Public Sub AddWarrantToDataset(ByVal rec As String)
            rec = rec.PadRight(54)
            Dim row As DataRow = PositionDataset.NewRow
            row("Position") = Trim(rec.Substring(0, 8))
            row("Title") = Trim(rec.Substring(8, 30))
            row("JobCode") = Trim(rec.Substring(38, 6))
            row("Location") = Trim(rec.Substring(44, 4))
            row("FTE") = Trim(rec.Substring(48, 6))
            PositionDataset.Rows.Add(row)
        End Sub

        Public Overrides Function ToString() As String
            ' Year passes through getFullYear. Position is space-filled, so a blank Position
            ' becomes eight spaces, which asks for all positions.
            Return FixedWidth(District, 3, True) & getFullYear(Year) & FixedWidth(Position, 8, False)
        End Function
    End Class
#End Region

#Region "Retirement rates"
    Public Class STRSRatesData
        Public District As String = ""
        Public Year As String = ""
        Public DBError As String = ""
        ''' <summary>
        ''' This table is not created here and stays Nothing until something assigns it.
        ''' </summary>
        Public STRSData As DataTable

        Public Overrides Function ToString() As String
            ' Only district and year go into the request. DBError and the table are not sent.
            Return FixedWidth(District, 3, True) & getFullYear(Year)
        End Function
    End Class

    Public Class PERSRatesData
        Public District As String = ""
        Public Year As String = ""
        Public DBError As String = ""
        Public PERSData As DataTable

        Public Overrides Function ToString() As String
            ' Same request shape as STRSRatesData; the two differ only in the option they are sent
            ' with.
            Return FixedWidth(District, 3, True) & getFullYear(Year)
        End Function
    End Class

    Partial Public Class GetRCARecordData
        Public RCARecords As New DataTable("RCARecords")

        ''' <summary>
        ''' The SSN is stored with its dashes removed before the seven columns are added.
        ''' </summary>
        Public Sub New(ByVal district As String, ByVal ssn As String)
            holdDist = district
            holdSSN = CleanSSN(ssn)
            RCARecords.Columns.Add("Ret Sys")
            RCARecords.Columns.Add("Period")
            RCARecords.Columns.Add("Month")
            RCARecords.Columns.Add("Year")
            RCARecords.Columns.Add("Earnings")
            RCARecords.Columns.Add("Contribution")
            RCARecords.Columns.Add("Status")
        End Sub

        Public Sub AddRecordToDataset(ByVal rec As String)
            Try
                rec = rec.PadRight(33)
                Dim row As DataRow = RCARecords.NewRow
                row("Ret Sys") = rec.Substring(0, 2)
                row("Period") = rec.Substring(2, 2)
                ' The month is derived from both the retirement system code and the period, so the
                ' same period can map to different months for different systems.
                row("Month") = GetRetirementMonth(rec.Substring(0, 2), rec.Substring(2, 2))
                row("Year") = rec.Substring(4, 4)
                row("Earnings") = Trim(rec.Substring(8, 12))
                row("Contribution") = Trim(rec.Substring(20, 12))
                row("Status") = rec.Substring(32, 1)
                RCARecords.Rows.Add(row)
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("GetRCARecordData.AddRecordToDataset: " & ex.ToString())
            End Try
        End Sub
    End Class
#End Region

#Region "Pay schedules and program options"
    Public Class PAY_SCHEDULE_REQUEST_BUFFER
        Public District As String = ""
        Public Year As String = ""
        Public PaySchedule As String = ""

        ''' <summary>
        ''' A district of only spaces counts as not entered. In that case GetLinkedPaySchedules
        ''' returns Nothing without sending a request.
        ''' </summary>
        Public ReadOnly Property IsDistrictEntered() As Boolean
            Get
                Return District IsNot Nothing AndAlso District.Trim <> ""
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' District is zero-filled to 3 characters and the pay schedule is space-filled to 2. A
            ' blank pay schedule sends two spaces.
            Return FixedWidth(District, 3, True) & getFullYear(Year) & FixedWidth(PaySchedule, 2, False)
        End Function
    End Class

    Public Structure PAY_SCHEDULE_RECORD
        ' The reply carries the same 51-character record for either server data type.
        Public Const BUFFERSIZEMPE As Integer = 51
        Public Const BUFFERSIZEQDBI As Integer = 51
        Public PaySchedule As String
        Public Description As String
        Public StartDate As String
        Public EndDate As String
        Public NumberOfPays As Integer

        Public Shared Function FromString(ByVal rec As String) As PAY_SCHEDULE_RECORD
            Dim r As New PAY_SCHEDULE_RECORD
            ' Both size constants are 51, so padding to the MPE width covers either server type. A
            ' short record does not throw.
            rec = rec.PadRight(BUFFERSIZEMPE)
            r.PaySchedule = rec.Substring(0, 2)
            r.Description = Trim(rec.Substring(2, 30))
            ' Start and end dates are kept as the 8 characters sent, not converted to dates.
            r.StartDate = rec.Substring(32, 8)
            r.EndDate = rec.Substring(40, 8)
            ' TryParse leaves NumberOfPays at 0 when the field is blank or not numeric. For
            ' example, "   " gives 0 and "012" gives 12.
            Integer.TryParse(rec.Substring(48, 3), r.NumberOfPays)
            Return r
        End Function
    End Structure

    Public Structure PROG_OPTION
        Public Key As String
        Public Options As String
    End Structure
#End Region

    ''' <summary>
    ''' Every request ToString uses this to build its buffer. For example, ("5", 3, True) gives
    ''' "005", ("AB", 4, False) gives "AB  " and Nothing with width 2 and no zero fill gives two
    ''' spaces.
    ''' </summary>
    Private Shared Function FixedWidth(ByVal value As String, ByVal width As Integer, ByVal zeroFill As Boolean) As String
        If value Is Nothing Then value = ""
        ' Truncation happens before any fill and keeps the leftmost characters, so "12345" at
        ' width 3 gives "123" even with zeroFill.
        If value.Length > width Then Return value.Substring(0, width)
        If zeroFill Then Return value.PadLeft(width, "0"c)
        Return value.PadRight(width)
    End Function

    ''' <summary>
    ''' Only dashes and outer spaces are removed. Nothing gives "", which FixedWidth then zero-fills
    ''' to "000000000".
    ''' </summary>
    Private Shared Function CleanSSN(ByVal ssn As String) As String
        If ssn Is Nothing Then Return ""
        Return ssn.Replace("-", "").Trim
    End Function

End Class
