' Builds the fixed-width text for an employee search and declares a richer class for holding
' search criteria. EMPLOYEE_SEARCH_SPEC.ToString writes a short header and, for every search type
' except Simple, a long block of padded single-value fields. Each field's position in the result
' depends only on the order of the appends and the widths passed to GetFixedLengthString.
' EMPLOYEE_SEARCH_SPEC_EX covers the same kinds of criteria, but pairs most code filters with a
' SearchOperator and an array of values, and adds payroll-select, ACA and additional-field
' settings. Option Strict Off lets implicit narrowing conversions and late-bound calls compile in
' this file.
Option Strict Off
Option Explicit On

Imports QSSNETBase.modGlobal
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.Globals
Imports TELTANORSystem.ConstantsAndStructures.CustomStructuresAndEnums
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.SQLTypes.TELTANORDatabaseXMLElements
Imports TELTANORSystem.ConstantsAndStructures.driverDBTypes

Partial Public Class Employee
    Inherits Person

#Region "structures"
    Protected Friend Partial Structure EMPLOYEE_SEARCH_SPEC

        'Getting rid of repeated structures
        '
        '

        Public Function ToString(ByVal forServerCall As Boolean) As String

            ' This overloads rather than overrides Object.ToString, so the parameterless ToString
            ' a structure inherits from ValueType is unchanged, and callers must pass
            ' forServerCall to get this layout.
            Dim temp As New Text.StringBuilder
            Dim ts As String

            With temp

                ' The order of these appends is the record layout. Inserting, removing or
                ' reordering an append shifts the position of every field after it.
                .Append(SearchTypeToString(SearchType))

                ts = District
                ' Only a District of exactly " a", compared as a whole string, is changed, and
                ' only for a server call. Any other value, and every non-server call, passes
                ' through as given.
                If forServerCall = True AndAlso ts = " a" Then
                    ts = " A"
                End If

                ' District is appended with no padding, so the width it takes in the header is
                ' whatever the caller put in it.
                .Append(ts)

                .Append(SearchCategoryToString(SearchCategory))
                ' Value is fitted to 40 positions with a space as the fill character. For example,
                ' "SMITH" takes 5 of them and the fill takes the other 35.
                .Append(GetFixedLengthString(Value, 40, Space(1), True))

                ts = Employee.TermFlagToString(TermFlag)
                ' For a server call, a term flag that converts to "-" is sent as one space. Other
                ' flags, and non-server calls, keep the converted text.
                If forServerCall = True AndAlso ts = "-" Then
                    ts = Space(1)
                End If

                .Append(ts)

                .Append(SearchCoverageToString(SearchCoverage))
                ' FiscalYear is also appended raw, like District, so it keeps whatever length the
                ' caller supplied.
                .Append(FiscalYear)

            End With

            ' A Simple search sends only the header. Every other search type appends the
            ' extended block below.
            If SearchType = EMP_SEARCH_TYPE.Simple Then

                ' A Simple search returns here with only the header, and every extended-block
                ' field is ignored.
                ToString = temp.ToString

            Else

                ' The widths passed in this block add up to 497 positions, beginning with the
                ' 1-wide gender code and ending with the 11-wide RFU field.
                With temp

                    ' The gender enum is converted to text first and then fitted to a single
                    ' position.
                    .Append(GetFixedLengthString(GenderInfoToString(Gender), 1, Space(1), True))
                    ' This structure holds one EmpType, WorkLocation, JobCode and so on.
                    ' EMPLOYEE_SEARCH_SPEC_EX holds arrays plus operators for the same filters, so
                    ' only a single value per filter can appear in this string.
                    .Append(GetFixedLengthString(EmpType, 2, Space(1), True)) '2
                    .Append(GetFixedLengthString(WorkLocation, 4, Space(1), True)) '4
                    ' The date bounds come in Start/End pairs, each 10 positions wide, which is
                    ' enough for MM/DD/YYYY text.
                    .Append(GetFixedLengthString(HireDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(HireDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(RehireDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(RehireDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(OrigDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(OrigDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(BirthDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(BirthDateEnd, 10, Space(1), True))
                    ' The month-day bounds are 5 positions wide, which fits MM/DD. For example,
                    ' "07/04" fills all five.
                    .Append(GetFixedLengthString(BirthDateMDStart, 5, Space(1), True))
                    .Append(GetFixedLengthString(BirthDateMDEnd, 5, Space(1), True))

                    .Append(GetFixedLengthString(LongBaseDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(LongBaseDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(LongBaseDateMDStart, 5, Space(1), True))
                    .Append(GetFixedLengthString(LongBaseDateMDEnd, 5, Space(1), True))

                    .Append(GetFixedLengthString(AnniversaryBaseDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(AnniversaryBaseDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(AnniversaryBaseDateMDStart, 5, Space(1), True))
                    .Append(GetFixedLengthString(AnniversaryBaseDateMDEnd, 5, Space(1), True))

                    .Append(GetFixedLengthString(TBExpirationDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(TBExpirationDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(EvalDueDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(EvalDueDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(SeniorityDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(SeniorityDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(PSenirotyDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(PSeniorityDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(MiscDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(MiscDateEnd, 10, Space(1), True))
                    ' The code filters take 6, 4, 4, 2, 2, 4 and 2 positions here, followed by 2
                    ' for BargainingUnit, so a longer code cannot keep its full text in its slot.
                    .Append(GetFixedLengthString(JobCode, 6, Space(1), True))
                    .Append(GetFixedLengthString(JobCategory, 4, Space(1), True))
                    .Append(GetFixedLengthString(PayLocation, 4, Space(1), True))
                    .Append(GetFixedLengthString(RetirementSystem, 2, Space(1), True))
                    .Append(GetFixedLengthString(PayCode, 2, Space(1), True))
                    .Append(GetFixedLengthString(ControlGroup, 4, Space(1), True))
                    .Append(GetFixedLengthString(ReportCode, 2, Space(1), True))
                    .Append(GetFixedLengthString(BargainingUnit, 2, Space(1), True))
                    .Append(GetFixedLengthString(FingerPrintDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(FingerPrintDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(EthnicCode, 2, Space(1), True))

                    .Append(GetFixedLengthString(BankTRType, 2, Space(1), True))

                    ' The address and phone fields take 30+18+2+10+3+7+3+7+10 = 90 positions, so
                    ' the state slot holds two characters and each phone number slot holds seven.
                    .Append(GetFixedLengthString(EmplStreetAddress, 30, Space(1), True))
                    .Append(GetFixedLengthString(EmplCity, 18, Space(1), True))
                    .Append(GetFixedLengthString(EmplState, 2, Space(1), True))
                    .Append(GetFixedLengthString(EmplZip, 10, Space(1), True))
                    .Append(GetFixedLengthString(EmplHomeAreaCode, 3, Space(1), True))
                    .Append(GetFixedLengthString(EmplPhoneNumber, 7, Space(1), True))
                    .Append(GetFixedLengthString(EmplWorkAreaCode, 3, Space(1), True))
                    .Append(GetFixedLengthString(EmplWorkPhoneNumber, 7, Space(1), True))
                    .Append(GetFixedLengthString(EmplWorkExtension, 10, Space(1), True))
                    .Append(GetFixedLengthString(LastCheckDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(LastCheckDateEnd, 10, Space(1), True))

                    ' The five tax authority groups are written in order _1 to _5. Each group is
                    ' 1+2+2+1 = 6 positions, so the five take 30, and the group order is the only
                    ' thing telling one authority from another.
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_1, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_1, 2, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_1, 2, Space(1), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_1, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_2, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_2, 2, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_2, 2, Space(1), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_2, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_3, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_3, 2, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_3, 2, Space(1), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_3, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_4, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_4, 2, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_4, 2, Space(1), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_4, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_5, 1, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_5, 2, Space(1), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_5, 2, Space(1), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_5, 1, Space(1), True))
                    .Append(GetFixedLengthString(LeaveGroup, 2, Space(1), True))
                    ' DistrictFilter takes exactly one position, and the class declares it as a Y
                    ' or N value.
                    .Append(GetFixedLengthString(DistrictFilter, 1, Space(1), True))
                    .Append(GetFixedLengthString(TerminationDateStart, 10, Space(1), True))
                    .Append(GetFixedLengthString(TerminationDateEnd, 10, Space(1), True))
                    .Append(GetFixedLengthString(TerminationReasonCode, 2, Space(1), True))
                    .Append(GetFixedLengthString(BankABANumber, 10, Space(1), True))
                    .Append(GetFixedLengthString(EmpID, 4, Space(1), True))
                    ' RFU is the last field, so anything appended after it would make the string
                    ' longer than the 497-position block.
                    .Append(GetFixedLengthString(RFU, 11, Space(1), True))

                End With

                ' Both branches return the same builder, so the extended form always begins with
                ' the exact header text of the Simple form.
                ToString = temp.ToString

            End If

        End Function

    End Structure

    Protected Friend Partial Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        ''' <summary>
        ''' This class is a reference type, unlike the structure above, so assigning an instance
        ''' shares one object and its arrays between variables. The class declares ICloneable as the
        ''' route to a separate copy.
        ''' </summary>
        Public SearchType As EMP_SEARCH_TYPE
        Private _OriginalSearchType As EMP_SEARCH_TYPE
        ''' <summary>
        ''' The trailing numbers in these field comments note the intended widths. Nothing in this
        ''' class enforces them, and a field left unset stays Nothing.
        ''' </summary>
        Public District As String '1
        Public SearchCategory As EMP_SEARCH_CATEGORY
        ''' <summary>
        ''' The 40 here matches the width the structure's ToString pads Value to.
        ''' </summary>
        Public Value As String          '40
        Public TermFlag As EMP_TERM_FLAG
        Public SearchCoverage As EMP_SEARCH_COVERAGE
        Public FiscalYear As String     '2
        Public Gender As GENDERINFO

        ''' <summary>
        ''' Each multi-value filter pairs an operator with an array. An array declared like this
        ''' starts as Nothing until it is assigned, so code that reads it must check for Nothing
        ''' before using its Length or looping over it.
        ''' </summary>
        Public EmpTypeOperator As SearchOperator
        Public EmpTypes() As String
        Public WorkLocOperator As SearchOperator
        Public WorkLocations() As String

        Public HireDateStart As String  '10
        Public HireDateEnd As String    '10
        Public RehireDateStart As String    '10
        Public RehireDateEnd As String      '10
        Public OrigDateStart As String   '10
        Public OrigDateEnd As String   '10
        Public BirthDateStart As String   'year 4
        Public BirthDateEnd As String      'year 4
        Public BirthDateMDStart As String '# of days/MM/DD 4/5/5
        Public BirthDateMDEnd As String '# of days/MM/DD 4/5/5
        Public LongBaseDateStart As String   'year 4
        Public LongBaseDateEnd As String      'year 4
        Public LongBaseDateMDStart As String '# of days/MM/DD 4/5/5
        Public LongBaseDateMDEnd As String '# of days/MM/DD 4/5/5
        Public AnniversaryBaseDateStart As String   'year 4
        Public AnniversaryBaseDateEnd As String      'year 4
        Public AnniversaryBaseDateMDStart As String '# of days/MM/DD 4/5/5
        Public AnniversaryBaseDateMDEnd As String '# of days/MM/DD 4/5/5
        ''' <summary>
        ''' These comments give MM/DD/YYYY, which is the 10-position form the structure writes for
        ''' the TB and evaluation date bounds.
        ''' </summary>
        Public TBExpirationDateStart As String   'MM/DD/YYYY 10
        Public TBExpirationDateEnd As String   'MM/DD/YYYY 10
        Public EvalDueDateStart As String   'MM/DD/YYYY
        Public EvalDueDateEnd As String   'MM/DD/YYYY
        Public SeniorityDateStart As String   '10
        Public SeniorityDateEnd As String '10
        Public PSenirotyDateStart As String   '10
        Public PSeniorityDateEnd As String '10
        Public MiscDateStart As String   '10
        Public MiscDateEnd As String '10

        Public JobCodeOperator As SearchOperator
        Public JobCodes() As String
        Public JobCatOperator As SearchOperator
        Public JobCats() As String

        Public PayLocOperator As SearchOperator
        Public PayLocs() As String

        Public RetSysOperator As SearchOperator
        Public RetSys() As String

        Public PayCodeOperator As SearchOperator
        Public PayCodes() As String
        Public CtrlGroupOperator As SearchOperator
        Public CtrlGroups() As String
        Public RepCodeOperator As SearchOperator
        Public RepCodes() As String
        Public BUOperator As SearchOperator
        Public BU() As String

        Public FingerPrintDateStart As String   '10
        Public FingerPrintDateEnd As String '10
        Public EthnicOperator As SearchOperator
        Public EthnicCodes() As String

        Public BankTROperator As SearchOperator
        Public BankTRCodes() As String

        Public EmplStreetAddress As String 'Home address 30
        Public EmplCity As String 'home city 18
        Public EmplState As String 'home state 2
        Public EmplZip As String 'home zip 10
        Public EmplHomeAreaCode As String 'home area code 3
        Public EmplPhoneNumber As String 'home phone 7
        Public EmplWorkAreaCode As String 'work area code 3
        Public EmplWorkPhoneNumber As String 'work phone 7
        Public EmplWorkExtension As String 'work extension 10
        Public LastCheckDateStart As String '10
        Public LastCheckDateEnd As String '10
        ''' <summary>
        ''' The five numbered tax authority groups here match the five groups, in the same order,
        ''' that the structure writes with widths 1, 2, 2 and 1.
        ''' </summary>
        Public TaxAuthorityStatusCode_1 As String  '1
        Public TaxAuthorityExemptionStartCode_1 As String    '2
        Public TaxAuthorityExemptionEndCode_1 As String   ' 2
        Public taxAuthorityExemptionExempCode_1 As String ' 1
        Public TaxAuthorityStatusCode_2 As String  '1
        Public TaxAuthorityExemptionStartCode_2 As String    '2
        Public TaxAuthorityExemptionEndCode_2 As String   ' 2
        Public taxAuthorityExemptionExempCode_2 As String ' 1
        Public TaxAuthorityStatusCode_3 As String  '1
        Public TaxAuthorityExemptionStartCode_3 As String    '2
        Public TaxAuthorityExemptionEndCode_3 As String   ' 2
        Public taxAuthorityExemptionExempCode_3 As String ' 1
        Public TaxAuthorityStatusCode_4 As String  '1
        Public TaxAuthorityExemptionStartCode_4 As String    '2
        Public TaxAuthorityExemptionEndCode_4 As String   ' 2
        Public taxAuthorityExemptionExempCode_4 As String ' 1
        Public TaxAuthorityStatusCode_5 As String  '1
        Public TaxAuthorityExemptionStartCode_5 As String    '2
        Public TaxAuthorityExemptionEndCode_5 As String   ' 2
        Public taxAuthorityExemptionExempCode_5 As String ' 1

        Public LGOperator As SearchOperator
        Public LGCodes() As String
        ''' <summary>
        ''' DistrictFilter is a string, so any text can be stored in it. The one-position slot in
        ''' the structure's output keeps only one character.
        ''' </summary>
        Public DistrictFilter As String '1 ' Y or N
        Public TerminationDateStart As String '10
        Public TerminationDateEnd As String '10
        ''' <summary>
        ''' The termination filter uses both a date range and a set of codes with its own operator,
        ''' so the two parts can be set independently.
        ''' </summary>
        Public TermOperator As SearchOperator
        Public TermCodes() As String

        Public BankABANumber As String '10

        Public RaceEthnicOperator As SearchOperator
        Public RaceEthnicCodes() As String
        Public RaceOperator As SearchOperator
        Public RaceCodes() As String

        Public WorkCalendarOperator As SearchOperator
        Public WorkCalendars() As String

        Public SalaryScheduleOperator As SearchOperator
        Public SalarySchedules() As String

        Public PayScheduleOperator As SearchOperator
        Public PaySchedules() As String

        Public StatDedOperator As SearchOperator
        Public StatDeds() As String

        Public DPOFlagOperator As SearchOperator
        Public DPOFlags() As String

        Public FYForPayrollSelect As String
        Public PayNameForPayrollSelect As String
        Public DatePaidForPayrollSelect As String
        Public EmpID As String ' 4

        Public ACAFieldFrom As String
        Public ACAFieldTo As String
        Public ACAAssignment As String  '1
        ''' <summary>
        ''' A new instance starts with a count of zero here and with Nothing in
        ''' AdditionalFieldIDArray. Nothing in this class keeps the two in step, so whoever fills
        ''' the array also sets this count.
        ''' </summary>
        Public NoOfAdditionalFieldsRequested As Integer

        Public VolDedOperator As SearchOperator
        Public VolDeds() As String

        ''' <summary>
        ''' Unlike the structure's RFU, this field is private, so only code inside this class can
        ''' set or read it.
        ''' </summary>
        Private RFU As String '11
        Public AdditionalFieldIDArray() As String

        ''' <summary>
        ''' Being Shared ReadOnly, this is a single value for the whole type. It is set when the
        ''' type is initialized, cannot be reassigned, and is read as
        ''' EMPLOYEE_SEARCH_SPEC_EX.BUFFERSIZE without an instance.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 1288

    End Class

#End Region

End Class
