' Reads an extended employee search specification out of one fixed-width string. New fills every
' operator with EQ and every code list with blank, fixed-width slots. fromString starts from such
' a default instance and overwrites its fields by slicing the string at hard-coded offsets. Each
' code list is stored as a two-character operator followed by a packed run of equal-width codes;
' that run is split and copied by index into the slots New prepared. The GetSpaceInitializedArray
' overloads supply those blank slots, and SearchOPStringToInteger turns operator text into a
' position.
Option Explicit On

Imports System.Xml.Serialization
Imports QSSNETBase
Imports QSSNETShared
Imports SELVEVEL.Employee

Partial Class Employee
    Inherits SELVEVEL.Person
    Implements IComparer(Of Employee)
    Implements ICloneable

    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        ''' <summary>
        ''' Sets up the blank state that fromString relies on. Each operator starts at EQ, and each
        ''' code list gets its slot count and code width. These must match the parsed layout,
        ''' because fromString copies split pieces into these arrays by index instead of allocating
        ''' new ones. For example, WorkLocations gets ten slots of four spaces, matching its
        ''' 40-character field cut into 4-character codes.
        ''' </summary>
        Public Sub New()
            EmpTypeOperator = SearchOperator.EQ
            EmpTypes = GetSpaceInitializedArray(10, 2)
            WorkLocOperator = SearchOperator.EQ
            WorkLocations = GetSpaceInitializedArray(10, 4)
            JobCodeOperator = SearchOperator.EQ
            JobCodes = GetSpaceInitializedArray(10, 6)
            JobCatOperator = SearchOperator.EQ
            JobCats = GetSpaceInitializedArray(10, 4)
            PayLocOperator = SearchOperator.EQ
            PayLocs = GetSpaceInitializedArray(10, 4)
            RetSysOperator = SearchOperator.EQ
            RetSys = GetSpaceInitializedArray(10, 2)
            PayCodeOperator = SearchOperator.EQ
            PayCodes = GetSpaceInitializedArray(10, 2)
            CtrlGroupOperator = SearchOperator.EQ
            CtrlGroups = GetSpaceInitializedArray(10, 4)
            RepCodeOperator = SearchOperator.EQ
            RepCodes = GetSpaceInitializedArray(10, 2)
            BUOperator = SearchOperator.EQ
            BU = GetSpaceInitializedArray(10, 2)
            EthnicOperator = SearchOperator.EQ
            EthnicCodes = GetSpaceInitializedArray(10, 2)
            BankTROperator = SearchOperator.EQ
            ' BankTRCodes and DPOFlags get only six slots, matching their 12-character fields
            ' split into 2-character codes; every other list here has ten.
            BankTRCodes = GetSpaceInitializedArray(6, 2)
            LGOperator = SearchOperator.EQ
            LGCodes = GetSpaceInitializedArray(10, 2)
            TermOperator = SearchOperator.EQ
            TermCodes = GetSpaceInitializedArray(10, 2)
            RaceEthnicOperator = SearchOperator.EQ
            RaceEthnicCodes = GetSpaceInitializedArray(10, 2)
            RaceOperator = SearchOperator.EQ
            RaceCodes = GetSpaceInitializedArray(10, 3)
            WorkCalendarOperator = SearchOperator.EQ
            WorkCalendars = GetSpaceInitializedArray(10, 4)
            SalaryScheduleOperator = SearchOperator.EQ
            SalarySchedules = GetSpaceInitializedArray(10, 2)
            PayScheduleOperator = SearchOperator.EQ
            PaySchedules = GetSpaceInitializedArray(10, 6)
            StatDedOperator = SearchOperator.EQ
            StatDeds = GetSpaceInitializedArray(10, 6)
            DPOFlagOperator = SearchOperator.EQ
            DPOFlags = GetSpaceInitializedArray(6, 2)
            VolDedOperator = SearchOperator.EQ
            VolDeds = GetSpaceInitializedArray(10, 4)
            ' fromString never reads RFU, so a parsed spec keeps these 44 spaces.
            RFU = Space(44)
        End Sub

        ''' <summary>
        ''' Maps operator text to its position in the list: "EQ" gives 0, "NE" 1, "IB" 2 and "NI" 3.
        ''' The match is exact and case-sensitive, so "eq", " EQ" or two spaces give -1.
        ''' </summary>
        Shared Function SearchOPStringToInteger(ByVal op As String) As Integer
            Return Array.IndexOf(New String() {"EQ", "NE", "IB", "NI"}, op)
        End Function
        ''' <summary>
        ''' Backed by _OriginalSearchType; fromString never assigns it, so a parsed spec leaves it
        ''' as the new instance had it.
        ''' </summary>
        Property OriginalSearchType() As SELVEVEL.Employee.EMP_SEARCH_TYPE
            Get
                Return _OriginalSearchType
            End Get
            Set(ByVal Value As SELVEVEL.Employee.EMP_SEARCH_TYPE)
                _OriginalSearchType = Value
            End Set
        End Property


        ''' <summary>
        ''' Parses a fixed-width record into a new spec. Null, empty or wrongly sized input returns
        ''' the constructor defaults instead of raising, so a bad buffer and a blank spec look the
        ''' same to the caller. Fields are read left to right, and each offset is the previous
        ''' offset plus that field's width. Inserting or widening one field therefore shifts every
        ''' later offset.
        ''' </summary>
        Public Shared Function fromString(ByVal theString As String) As SELVEVEL.Employee.EMPLOYEE_SEARCH_SPEC_EX
            Dim empSSX As New SELVEVEL.Employee.EMPLOYEE_SEARCH_SPEC_EX
            Dim op As String = vbNullString
            ' The length check is what keeps every Substring below in range. The last slice ends
            ' at character 1243, so parsing a correctly sized buffer requires BUFFERSIZE to be at
            ' least 1244.
            If (theString Is Nothing) OrElse (String.IsNullOrEmpty(theString)) OrElse Not (theString.Length = BUFFERSIZE) Then
                Return empSSX
            End If
            With empSSX
                ' The header is a one-character search type at 0, a two-character district at 1
                ' and a two-character category at 3.
                .SearchType = StringToSearchType(theString.Substring(0, 1))
                .District = theString.Substring(1, 2)
                .SearchCategory = StringToSearchCategory(theString.Substring(3, 2))
                ' Value is a 40-character slice covering 5 through 44, padding included; the
                ' one-character flags that follow start at 45.
                .Value = theString.Substring(5, 40)
                .TermFlag = StringToTermFlag(theString.Substring(45, 1))
                .SearchCoverage = StringToSearchCoverage(theString.Substring(46, 1))
                .FiscalYear = theString.Substring(47, 2)
                .Gender = StringToGenderInfo(theString.Substring(49, 1))
                ' Substring always returns two characters here, so op is never empty and the EQ
                ' branch is never taken. A blank field of two spaces reaches
                ' SearchOPStringToInteger and becomes -1. IIf evaluates both arms, so the lookup
                ' runs in every case.
                op = theString.Substring(50, 2)
                .EmpTypeOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                ' The loop copies as many pieces as the split returns. Slots beyond that count
                ' keep their blanks, and more than ten pieces would run past the ten EmpTypes
                ' slots.
                Dim sArr() As String = SplitStringIntoFixedSizeStringArray(theString.Substring(52, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .EmpTypes(ndx) = sArr(ndx)
                Next
                op = theString.Substring(72, 2)
                .WorkLocOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                ' Offsets chain as operator plus list: WorkLocOperator sits at 72 and 73, then ten
                ' 4-character codes fill 74 through 113, so the first date starts at 114.
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(74, 40), 4)
                For ndx As Integer = 0 To sArr.Length - 1
                    .WorkLocations(ndx) = sArr(ndx)
                Next
                ' Full dates take 10 characters each and are copied as raw text without parsing;
                ' the MD variants below take 5 characters each.
                .HireDateStart = theString.Substring(114, 10)
                .HireDateEnd = theString.Substring(124, 10)
                .RehireDateStart = theString.Substring(134, 10)
                .RehireDateEnd = theString.Substring(144, 10)
                .OrigDateStart = theString.Substring(154, 10)
                .OrigDateEnd = theString.Substring(164, 10)
                .BirthDateStart = theString.Substring(174, 10)
                .BirthDateEnd = theString.Substring(184, 10)
                .BirthDateMDStart = theString.Substring(194, 5)
                .BirthDateMDEnd = theString.Substring(199, 5)
                .LongBaseDateStart = theString.Substring(204, 10)
                .LongBaseDateEnd = theString.Substring(214, 10)
                .LongBaseDateMDStart = theString.Substring(224, 5)
                .LongBaseDateMDEnd = theString.Substring(229, 5)
                .AnniversaryBaseDateStart = theString.Substring(234, 10)
                .AnniversaryBaseDateEnd = theString.Substring(244, 10)
                .AnniversaryBaseDateMDStart = theString.Substring(254, 5)
                .AnniversaryBaseDateMDEnd = theString.Substring(259, 5)
                .TBExpirationDateStart = theString.Substring(264, 10)
                .TBExpirationDateEnd = theString.Substring(274, 10)
                .EvalDueDateStart = theString.Substring(284, 10)
                .EvalDueDateEnd = theString.Substring(294, 10)
                .SeniorityDateStart = theString.Substring(304, 10)
                .SeniorityDateEnd = theString.Substring(314, 10)
                .PSenirotyDateStart = theString.Substring(324, 10)
                .PSeniorityDateEnd = theString.Substring(334, 10)
                .MiscDateStart = theString.Substring(344, 10)
                .MiscDateEnd = theString.Substring(354, 10)
                op = theString.Substring(364, 2)
                .JobCodeOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(366, 60), 6)
                For ndx As Integer = 0 To sArr.Length - 1
                    .JobCodes(ndx) = sArr(ndx)
                Next
                op = theString.Substring(426, 2)
                .JobCatOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(428, 40), 4)
                For ndx As Integer = 0 To sArr.Length - 1
                    .JobCats(ndx) = sArr(ndx)
                Next
                op = theString.Substring(468, 2)
                .PayLocOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(470, 40), 4)
                For ndx As Integer = 0 To sArr.Length - 1
                    .PayLocs(ndx) = sArr(ndx)
                Next
                op = theString.Substring(510, 2)
                .RetSysOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(512, 20), 2)
                ' Unlike its neighbours, this loop runs a fixed 0 To 9. The split must yield at
                ' least ten pieces, or sArr(ndx) throws IndexOutOfRangeException.
                For ndx As Integer = 0 To 9
                    .RetSys(ndx) = sArr(ndx)
                Next
                op = theString.Substring(532, 2)
                .PayCodeOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(534, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .PayCodes(ndx) = sArr(ndx)
                Next
                op = theString.Substring(554, 2)
                .CtrlGroupOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(556, 40), 4)
                ' Uses the same fixed bound as RetSys, so ten 4-character pieces are expected from
                ' this 40-character field.
                For ndx As Integer = 0 To 9
                    .CtrlGroups(ndx) = sArr(ndx)
                Next
                op = theString.Substring(596, 2)
                .RepCodeOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(598, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .RepCodes(ndx) = sArr(ndx)
                Next
                op = theString.Substring(618, 2)
                .BUOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(620, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .BU(ndx) = sArr(ndx)
                Next
                ' The fingerprint date range sits between the BU codes ending at 639 and the
                ' ethnic operator at 660.
                .FingerPrintDateStart = theString.Substring(640, 10)
                .FingerPrintDateEnd = theString.Substring(650, 10)
                op = theString.Substring(660, 2)
                .EthnicOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(662, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .EthnicCodes(ndx) = sArr(ndx)
                Next
                op = theString.Substring(682, 2)
                .BankTROperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                ' A 12-character field gives six 2-character codes, which exactly fills the six
                ' BankTRCodes slots set up in New.
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(684, 12), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .BankTRCodes(ndx) = sArr(ndx)
                Next
                ' Address and phone fields are copied as fixed-width text with trailing spaces
                ' kept. Together they cover 696 through 785: street, city, state, zip, home area
                ' code and number, work area code, number and extension.
                .EmplStreetAddress = theString.Substring(696, 30)
                .EmplCity = theString.Substring(726, 18)
                .EmplState = theString.Substring(744, 2)
                .EmplZip = theString.Substring(746, 10)
                .EmplHomeAreaCode = theString.Substring(756, 3)
                .EmplPhoneNumber = theString.Substring(759, 7)
                .EmplWorkAreaCode = theString.Substring(766, 3)
                .EmplWorkPhoneNumber = theString.Substring(769, 7)
                .EmplWorkExtension = theString.Substring(776, 10)
                .LastCheckDateStart = theString.Substring(786, 10)
                .LastCheckDateEnd = theString.Substring(796, 10)
                ' Five tax-authority groups of six characters each start at 806: a 1-character
                ' status, 2-character exemption start, 2-character exemption end and 1-character
                ' exemption code. Group n starts at 806 + 6*(n-1), so group 5 starts at 830 and
                ' the LG operator lands at 836.
                .TaxAuthorityStatusCode_1 = theString.Substring(806, 1)
                .TaxAuthorityExemptionStartCode_1 = theString.Substring(807, 2)
                .TaxAuthorityExemptionEndCode_1 = theString.Substring(809, 2)
                .taxAuthorityExemptionExempCode_1 = theString.Substring(811, 1)
                .TaxAuthorityStatusCode_2 = theString.Substring(812, 1)
                .TaxAuthorityExemptionStartCode_2 = theString.Substring(813, 2)
                .TaxAuthorityExemptionEndCode_2 = theString.Substring(815, 2)
                .taxAuthorityExemptionExempCode_2 = theString.Substring(817, 1)
                .TaxAuthorityStatusCode_3 = theString.Substring(818, 1)
                .TaxAuthorityExemptionStartCode_3 = theString.Substring(819, 2)
                .TaxAuthorityExemptionEndCode_3 = theString.Substring(821, 2)
                .taxAuthorityExemptionExempCode_3 = theString.Substring(823, 1)
                .TaxAuthorityStatusCode_4 = theString.Substring(824, 1)
                .TaxAuthorityExemptionStartCode_4 = theString.Substring(825, 2)
                .TaxAuthorityExemptionEndCode_4 = theString.Substring(827, 2)
                .taxAuthorityExemptionExempCode_4 = theString.Substring(829, 1)
                .TaxAuthorityStatusCode_5 = theString.Substring(830, 1)
                .TaxAuthorityExemptionStartCode_5 = theString.Substring(831, 2)
                .TaxAuthorityExemptionEndCode_5 = theString.Substring(833, 2)
                .taxAuthorityExemptionExempCode_5 = theString.Substring(835, 1)
                op = theString.Substring(836, 2)
                .LGOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(838, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .LGCodes(ndx) = sArr(ndx)
                Next
                ' DistrictFilter is one character at 858, between the LG codes and the termination
                ' date range.
                .DistrictFilter = theString.Substring(858, 1)
                .TerminationDateStart = theString.Substring(859, 10)
                .TerminationDateEnd = theString.Substring(869, 10)
                op = theString.Substring(879, 2)
                .TermOperator = CType(IIf(String.IsNullOrEmpty(op),
                    SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(881, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .TermCodes(ndx) = sArr(ndx)
                Next
                ' BankABANumber is 10 characters at 901, between the termination codes and the
                ' race-ethnic operator at 911.
                .BankABANumber = theString.Substring(901, 10)
                op = theString.Substring(911, 2)
                .RaceEthnicOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(913, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .RaceEthnicCodes(ndx) = sArr(ndx)
                Next
                op = theString.Substring(933, 2)
                .RaceOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                ' Race codes are three characters wide, so the 30-character field gives ten codes,
                ' matching the 3-wide slots made in New.
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(935, 30), 3)
                For ndx As Integer = 0 To sArr.Length - 1
                    .RaceCodes(ndx) = sArr(ndx)
                Next
                op = theString.Substring(965, 2)
                .WorkCalendarOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(967, 40), 4)
                For ndx As Integer = 0 To sArr.Length - 1
                    .WorkCalendars(ndx) = sArr(ndx)
                Next
                op = theString.Substring(1007, 2)
                .SalaryScheduleOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(1009, 20), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .SalarySchedules(ndx) = sArr(ndx)
                Next
                op = theString.Substring(1029, 2)
                .PayScheduleOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(1031, 60), 6)
                For ndx As Integer = 0 To sArr.Length - 1
                    .PaySchedules(ndx) = sArr(ndx)
                Next
                op = theString.Substring(1091, 2)
                .StatDedOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(1093, 60), 6)
                For ndx As Integer = 0 To sArr.Length - 1
                    .StatDeds(ndx) = sArr(ndx)
                Next
                op = theString.Substring(1153, 2)
                .DPOFlagOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                ' Like BankTRCodes, DPOFlags occupy only 12 characters, for six codes.
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(1155, 12), 2)
                For ndx As Integer = 0 To sArr.Length - 1
                    .DPOFlags(ndx) = sArr(ndx)
                Next
                ' These are a 4-character fiscal year, a 6-character pay name and a 10-character
                ' paid date, followed by a 4-character EmpID, the two 4-character ACA bounds and a
                ' 1-character ACA assignment.
                .FYForPayrollSelect = theString.Substring(1167, 4)
                .PayNameForPayrollSelect = theString.Substring(1171, 6)
                .DatePaidForPayrollSelect = theString.Substring(1177, 10)
                .EmpID = theString.Substring(1187, 4)
                .ACAFieldFrom = theString.Substring(1191, 4)
                .ACAFieldTo = theString.Substring(1195, 4)
                .ACAAssignment = theString.Substring(1199, 1)
                ' TryParse writes 0 when the two characters are blank or not a number, so a
                ' missing count reads as zero instead of raising.
                Integer.TryParse(theString.Substring(1200, 2), .NoOfAdditionalFieldsRequested)
                op = theString.Substring(1202, 2)
                .VolDedOperator = CType(IIf(String.IsNullOrEmpty(op),
                SearchOperator.EQ, SearchOPStringToInteger(op)), Integer)
                ' VolDeds is the last field read and ends at 1243; any characters beyond it are
                ' ignored.
                sArr = SplitStringIntoFixedSizeStringArray(theString.Substring(1204, 40), 4)
                For ndx As Integer = 0 To sArr.Length - 1
                    .VolDeds(ndx) = sArr(ndx)
                Next
            End With
            ' Anything the layout does not cover, such as RFU and OriginalSearchType, keeps the
            ' value New gave it.
            Return empSSX
        End Function

        ''' <summary>
        ''' Returns Nothing for a non-positive length. Otherwise it builds a new array of that many
        ''' entries, each holding size spaces, or Nothing when size is not positive. For (10, 4)
        ''' that is ten strings of four spaces. Every slot refers to the same string instance;
        ''' because strings are immutable, assigning one slot leaves the others unchanged.
        ''' </summary>
        Private Function GetSpaceInitializedArray(ByVal length As Integer, ByVal size As Integer) As String()
            If length <= 0 Then
                Return Nothing
            End If
            Dim arr(length - 1) As String
            ' IIf evaluates Space(size) even when size is not positive. Space(0) returns an empty
            ' string, and a negative argument makes Space raise ArgumentException before the
            ' Nothing arm can be chosen.
            Dim initValue As String = CStr(IIf(size <= 0, Nothing, Space(size)))
            For ndx As Integer = 0 To arr.Length - 1
                arr(ndx) = initValue
            Next
            Return arr
        End Function

        ''' <summary>
        ''' Refills an existing array in place with blanks of width size and returns the same
        ''' reference, so the caller's array and the result are one object. A Nothing array passes
        ''' through as Nothing.
        ''' </summary>
        Private Function GetSpaceInitializedArray(ByVal arr() As String, ByVal size As Integer) As String()
            If arr Is Nothing Then
                Return Nothing
            End If
            Dim initValue As String = CStr(IIf(size <= 0, Nothing, Space(size)))
            For ndx As Integer = 0 To arr.Length - 1
                arr(ndx) = initValue
            Next
            Return arr
        End Function
    End Class

End Class
