' Builds the positional text record for an extended employee search from the fields of
' EMPLOYEE_SEARCH_SPEC_EX. One StringBuilder first receives a header: search type, district,
' category, a 40-character value, term flag, coverage and fiscal year. For every search type other
' than Simple it then gets a long tail of padded date ranges, address and phone slots, tax
' authority groups, operator-prefixed code lists, a reserved block and optional additional field
' IDs. The forServerCall flag only changes how the district and the term flag are normalized.
' Fields are found by position, so the order of the appends is the layout, and the shared helpers
' that format enums and pad values decide each field's width.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORApplication
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetControls
Imports TELTANORSystem.TELTANORNetDatabases
Imports TELTANORSystem.TELTANORNetShared

Partial Public Class Employee
    Inherits Person

    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX

        ''' <summary>
        ''' Overloads ToString with a flag for server calls and returns the header alone for Simple
        ''' searches, or header plus tail otherwise. The only value this method corrects is the
        ''' district, and the term flag is remapped for server calls; the width of each other field
        ''' depends on GetFixedLengthString, the enum formatters or the raw content of the list
        ''' arrays.
        ''' </summary>
        Public Overloads Function ToString(ByVal forServerCall As Boolean) As String
            Dim searchSpec As String
            ' One builder holds the whole record. The outer and the inner With blocks both append
            ' to this same instance, so the tail continues directly after the header.
            Dim esSearchSpec As New StringBuilder
            Dim s As String

            With esSearchSpec

                ' Append order is the record layout. The receiver reads by offset, so inserting,
                ' removing or reordering any Append shifts every field after it.
                .Append(SearchTypeToString(SearchType)) '1
                s = District
                ' In a server call a lower-case " a" district is raised to " A" before the
                ' fallback check below.
                If forServerCall AndAlso s = " a" Then
                    s = " A"
                End If
                ' Any district that is not numeric and is neither " A" nor "AS" is replaced with "
                ' A". Concatenating with "" turns a Nothing district into an empty string for the
                ' comparisons, so a missing district also ends up as " A". For example "XY"
                ' becomes " A", while "12" passes through unchanged.
                If Not IsNumeric(s) AndAlso ("" & s <> " A") AndAlso ("" & s <> "AS") Then
                    s = " A"
                End If
                ' The district is appended without padding, so its width is whatever the value
                ' above holds, which is two characters in the " A" and "AS" cases.
                .Append(s) '1
                .Append(SearchCategoryToString(SearchCategory)) '1
                ' The free-text search value is held to a 40-character slot with space fill.
                .Append(GetFixedLengthString(Value, 40, CChar(Space(1)), True)) '40
                s = Employee.TermFlagToString(TermFlag)
                ' Term flag text comes from Employee.TermFlagToString. In a server call a "-" is
                ' sent as a single space, while other callers keep the dash.
                If forServerCall AndAlso s = "-" Then
                    s = Space(1)
                End If
                .Append(s) '1
                .Append(SearchCoverageToString(SearchCoverage)) '1
                ' The fiscal year gets a two-character slot filled with spaces.
                .Append(GetFixedLengthString(FiscalYear, 2, CChar(Space(1)), True)) '2

                ' A Simple search sends only the header fields built above. Everything below is
                ' added only for other search types.
                If SearchType = EMP_SEARCH_TYPE.Simple Then
                    ' Simple searches stop here and return only the header fields.
                    searchSpec = esSearchSpec.ToString
                Else
                    ' This inner With names the same builder as the outer one, so the appends
                    ' below simply extend the header.
                    With esSearchSpec

                    ' Gender is converted to text by GenderInfoToString and then forced into one
                    ' character.
                    .Append(GetFixedLengthString(GenderInfoToString(Gender), 1, CChar(Space(1)), True)) '1
                    Dim itemOperator As String
                    Dim tempString As String
                    ' Every code list below follows this pattern. The array is joined with no
                    ' separator and appended as is, after the list's operator. Nothing pads the
                    ' joined text, so the element widths and their count fully decide the segment
                    ' length. For example, the codes "01" and "02" give the operator followed by
                    ' "0102".
                    tempString = Join(EmpTypes, "")
                    ' When the joined codes are empty or only spaces, two spaces take the place of
                    ' the operator. IIf evaluates both branches, so the operator's ToString runs
                    ' even for an unused list.
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), EmpTypeOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 100
                    tempString = Join(WorkLocations, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), WorkLocOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 250
                    ' Date range pairs follow. Each bound fills a 10-character slot padded with
                    ' spaces.
                    .Append(GetFixedLengthString(HireDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(HireDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(RehireDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(RehireDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(OrigDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(OrigDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(BirthDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(BirthDateEnd, 10, CChar(Space(1)), True)) '10
                    ' Month-day bounds get five-character slots rather than the ten used for full
                    ' dates.
                    .Append(GetFixedLengthString(BirthDateMDStart, 5, CChar(Space(1)), True)) '5
                    .Append(GetFixedLengthString(BirthDateMDEnd, 5, CChar(Space(1)), True)) '5
                    .Append(GetFixedLengthString(LongBaseDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(LongBaseDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(LongBaseDateMDStart, 5, CChar(Space(1)), True)) '5
                    .Append(GetFixedLengthString(LongBaseDateMDEnd, 5, CChar(Space(1)), True)) '5
                    .Append(GetFixedLengthString(AnniversaryBaseDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(AnniversaryBaseDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(AnniversaryBaseDateMDStart, 5, CChar(Space(1)), True)) '5
                    .Append(GetFixedLengthString(AnniversaryBaseDateMDEnd, 5, CChar(Space(1)), True)) '5
                    .Append(GetFixedLengthString(TBExpirationDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(TBExpirationDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(EvalDueDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(EvalDueDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(SeniorityDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(SeniorityDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(PSenirotyDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(PSeniorityDateEnd, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(MiscDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(MiscDateEnd, 10, CChar(Space(1)), True)) '10
                    tempString = Join(JobCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), JobCodeOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 250
                    tempString = Join(JobCats, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), JobCatOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 250
                    tempString = Join(PayLocs, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), PayLocOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 250
                    tempString = Join(RetSys, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), RetSysOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 150
                    tempString = Join(PayCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), PayCodeOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 150
                    tempString = Join(CtrlGroups, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), CtrlGroupOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 150
                    tempString = Join(RepCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), RepCodeOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 150
                    tempString = Join(BU, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), BUOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 150
                    ' The fingerprint date pair sits between the code lists, in the same
                    ' 10-character form as the other dates.
                    .Append(GetFixedLengthString(FingerPrintDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(FingerPrintDateEnd, 10, CChar(Space(1)), True)) '10
                    tempString = Join(EthnicCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), EthnicOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 3
                    tempString = Join(BankTRCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), BankTROperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 1

                    ' The address and phone filters are fixed slots: street 30, city 18, state 2,
                    ' zip 10, area codes 3, numbers 7 and extension 10.
                    .Append(GetFixedLengthString(EmplStreetAddress, 30, CChar(Space(1)), True)) '30
                    .Append(GetFixedLengthString(EmplCity, 18, CChar(Space(1)), True)) '18
                    .Append(GetFixedLengthString(EmplState, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(EmplZip, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(EmplHomeAreaCode, 3, CChar(Space(1)), True)) '3
                    .Append(GetFixedLengthString(EmplPhoneNumber, 7, CChar(Space(1)), True)) '7
                    .Append(GetFixedLengthString(EmplWorkAreaCode, 3, CChar(Space(1)), True)) '3
                    .Append(GetFixedLengthString(EmplWorkPhoneNumber, 7, CChar(Space(1)), True)) '7
                    .Append(GetFixedLengthString(EmplWorkExtension, 10, CChar(Space(1)), True)) '10

                    ' The last check date range uses the same 10-character bounds as the earlier
                    ' dates.
                    .Append(GetFixedLengthString(LastCheckDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(LastCheckDateEnd, 10, CChar(Space(1)), True)) '10

                    ' Five tax authority groups follow. Each is laid out as status (1), exemption
                    ' start (2), exemption end (2) and exemption code (1), which is six characters
                    ' per group and 30 for all five.
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_1, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_1, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_1, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_1, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_2, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_2, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_2, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_2, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_3, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_3, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_3, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_3, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_4, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_4, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_4, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_4, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_5, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_5, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_5, 2, CChar(Space(1)), True)) '2
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_5, 1, CChar(Space(1)), True)) '1
                    ' The LG codes use the same operator and joined-list pattern as the earlier
                    ' lists.
                    tempString = Join(LGCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), LGOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 8
                    ' The district filter is a single character, separate from the district
                    ' written in the header.
                    .Append(GetFixedLengthString(DistrictFilter, 1, CChar(Space(1)), True)) '1
                    .Append(GetFixedLengthString(TerminationDateStart, 10, CChar(Space(1)), True)) '10
                    .Append(GetFixedLengthString(TerminationDateEnd, 10, CChar(Space(1)), True)) '10
                    ' Termination codes are joined and appended unpadded, like every other list.
                    tempString = Join(TermCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), TermOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString)  '100
                    ' The bank ABA number gets a 10-character slot between the termination and
                    ' race lists.
                    .Append(GetFixedLengthString(BankABANumber, 10, CChar(Space(1)), True)) '10
                    tempString = Join(RaceEthnicCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), RaceEthnicOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString)  '2*2
                    tempString = Join(RaceCodes, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), RaceOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString)  '2*2
                    tempString = Join(WorkCalendars, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), WorkCalendarOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString)  '2*3
                    tempString = Join(SalarySchedules, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), SalaryScheduleOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString)  '2*2
                    tempString = Join(PaySchedules, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), PayScheduleOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString)  '2*2
                    tempString = Join(StatDeds, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), StatDedOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '2 * 8
                    ' The DPO flags list uses the same pattern; its trailing comment counts one
                    ' character per element instead of two.
                    tempString = Join(DPOFlags, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), DPOFlagOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString) '1 * 7
                    ' The payroll select fields take 4, 6 and 10 characters for fiscal year, pay
                    ' name and date paid.
                    .Append(GetFixedLengthString(FYForPayrollSelect, 4, CChar(Space(1)), True)) '4
                    .Append(GetFixedLengthString(PayNameForPayrollSelect, 6, CChar(Space(1)), True)) '6
                    .Append(GetFixedLengthString(DatePaidForPayrollSelect, 10, CChar(Space(1)), True)) '10
                    ' EmpID is held to four characters.
                    .Append(GetFixedLengthString(EmpID, 4, CChar(Space(1)), True)) '4
                    ' The ACA range bounds take four characters each, and the assignment that
                    ' follows takes one.
                    .Append(GetFixedLengthString(ACAFieldFrom, 4, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(ACAFieldTo, 4, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(ACAAssignment, 1, CChar(Space(1)), True))
                    ' The count of additional fields is the only value here filled with "0"
                    ' instead of spaces, and the only call that passes False to the helper. It is
                    ' written into two characters. It is not computed from AdditionalFieldIDArray,
                    ' so nothing in this method keeps the count and the array in step.
                    .Append(GetFixedLengthString(NoOfAdditionalFieldsRequested.ToString, 2, "0"c, False))
                    ' Voluntary deductions are the last code list before the reserved block.
                    tempString = Join(VolDeds, "")
                    itemOperator = CStr(IIf(String.IsNullOrEmpty(Trim(tempString)), Space(2), VolDedOperator.ToString))
                    .Append(itemOperator) '1
                    .Append(tempString)  '2*VOL_DED_MAX
                    ' RFU is appended without padding, so its own length sets the size of the
                    ' reserved block. The additional field IDs start right after it.
                    .Append(RFU) 'RFU  '875-1=874
                    ' When AdditionalFieldIDArray is Nothing, no IDs are written. Otherwise each
                    ' ID takes a four-character slot, in array order.
                    If AdditionalFieldIDArray IsNot Nothing Then
                        For Each field As String In AdditionalFieldIDArray
                            .Append(GetFixedLengthString(field, 4, CChar(Space(1)), True))
                        Next
                    End If
                    End With
                    searchSpec = esSearchSpec.ToString
                End If
            End With

            ' searchSpec is assigned in both branches, either as the header only or as the full
            ' record.
            Return searchSpec
        End Function

    End Class

End Class
