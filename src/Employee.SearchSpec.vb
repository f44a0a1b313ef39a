' Lays out two fixed-width record formats for employee data as nested structures of the partial
' Employee class. EMPLOYEE_DUPLICATE_CHECK_BUFFER.ToString flattens the SSN, name parts, birth
' date and RFU into one padded string, truncating over-long text first.
' EMPLOYEE_SEARCH_SPEC.fromString goes the other way: it slices a 546-character string at fixed
' offsets into the search fields and converts a few single codes to enums through helper
' functions. Both formats depend on every field sitting at a fixed position, so changing one
' field's width moves every field after it.
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures


Partial Public Class Employee
    Inherits Person

    Partial Protected Friend Structure EMPLOYEE_DUPLICATE_CHECK_BUFFER


        ''' <summary>
        ''' Builds the record field by field in a fixed order: SSN 12, last name 20, first name 12,
        ''' middle initial 2, then the text from getCCYYMMDDStringFromDate for DOB and a 50-wide RFU
        ''' block. A missing name field still contributes its full width of blanks, so later fields
        ''' keep their positions.
        ''' </summary>
        Public Overrides Function ToString() As String
            ' BUFFERSIZE only sets the builder's starting capacity; the length of the returned
            ' string comes from the widths appended below.
            Dim strBuffer As StringBuilder = New StringBuilder(BUFFERSIZE)

            With strBuffer
                ' ssn
                If DI0SSN Is Nothing Then
                    .Append(Space(12))
                Else
                    ' truncate the data if too long
                    If DI0SSN.Length > 12 Then
                        ' The shortened value is written back into the field, so after ToString
                        ' the instance itself holds the truncated SSN, not only the output string.
                        ' The three name fields below behave the same way.
                        DI0SSN = DI0SSN.Substring(0, 12)
                    End If
                    ' Values shorter than 12 are brought up to 12 with a space as the fill
                    ' character; for example, a 9-character SSN gains 3 spaces.
                    .Append(CoreRoutines.GetFixedLengthString(DI0SSN, 12, CChar(Space(1)), True))
                End If
                ' last name
                If LastName Is Nothing Then
                    ' A null last name yields 20 spaces, so the first name still starts at
                    ' position 32 of the record (SSN 0 to 11, last name 12 to 31).
                    .Append(Space(20))
                Else
                    ' truncate the data if too long
                    If LastName.Length > 20 Then
                        ' Example: a 25-character last name keeps only its first 20 characters,
                        ' both in the output and in LastName.
                        LastName = LastName.Substring(0, 20)
                    End If
                    .Append(CoreRoutines.GetFixedLengthString(LastName, 20, CChar(Space(1)), True))
                End If
                ' first name
                If FirstName Is Nothing Then
                    .Append(Space(12))
                Else
                    ' truncate the data if too long
                    If FirstName.Length > 12 Then
                        FirstName = FirstName.Substring(0, 12)
                    End If
                    ' The first name occupies positions 32 to 43 whether it was null, short or
                    ' truncated.
                    .Append(CoreRoutines.GetFixedLengthString(FirstName, 12, CChar(Space(1)), True))
                End If
                ' middle initial
                If MiddleInitial Is Nothing Then
                    .Append(Space(2))
                Else
                    ' truncate the data if too long
                    If MiddleInitial.Length > 2 Then
                        ' Up to two characters are allowed here; a longer value is cut to its
                        ' first two and stored back.
                        MiddleInitial = MiddleInitial.Substring(0, 2)
                    End If
                    .Append(CoreRoutines.GetFixedLengthString(MiddleInitial, 2, CChar(Space(1)), True))
                End If
                ' date of birth
                .Append(getCCYYMMDDStringFromDate(DOB))
                ' reserve
                .Append(CoreRoutines.GetFixedLengthString(RFU, 50, CChar(Space(1)), True))
            End With  ' string builder

            ' return value
            Return strBuffer.ToString()
        End Function
    End Structure

    Partial Protected Friend Structure EMPLOYEE_SEARCH_SPEC
        ''' <summary>
        ''' Holds the search criteria decoded by fromString. The field order here follows the string
        ''' layout, and every plain string field keeps the exact slice taken, trailing padding
        ''' included.
        ''' </summary>
        Public SearchType As [EMP_SEARCH_TYPE]
        Public District As String
        Public SearchCategory As [EMP_SEARCH_CATEGORY]
        ''' <summary>
        ''' Filled with 40 characters from offset 5, untrimmed, so a short search value arrives with
        ''' its padding spaces.
        ''' </summary>
        Public Value As String
        Public TermFlag As [EMP_TERM_FLAG]
        Public SearchCoverage As [EMP_SEARCH_COVERAGE]
        Public FiscalYear As String
        Public Gender As TELTANOREnumerations.GENDERINFO

        Public EmpType As String
        Public WorkLocation As String

        ''' <summary>
        ''' Each Start/End pair is two 10-character slices placed back to back, Start first.
        ''' </summary>
        Public HireDateStart As String
        Public HireDateEnd As String
        Public RehireDateStart As String
        Public RehireDateEnd As String
        Public OrigDateStart As String
        Public OrigDateEnd As String
        Public BirthDateStart As String
        Public BirthDateEnd As String
        ''' <summary>
        ''' The MD variants take 5 characters each instead of 10.
        ''' </summary>
        Public BirthDateMDStart As String
        Public BirthDateMDEnd As String

        Public LongBaseDateStart As String
        Public LongBaseDateEnd As String
        Public LongBaseDateMDStart As String
        Public LongBaseDateMDEnd As String

        Public AnniversaryBaseDateStart As String
        Public AnniversaryBaseDateEnd As String
        Public AnniversaryBaseDateMDStart As String
        Public AnniversaryBaseDateMDEnd As String

        Public TBExpirationDateStart As String
        Public TBExpirationDateEnd As String

        Public EvalDueDateStart As String
        Public EvalDueDateEnd As String

        Public SeniorityDateStart As String
        Public SeniorityDateEnd As String

        Public PSenirotyDateStart As String
        Public PSeniorityDateEnd As String

        Public MiscDateStart As String
        Public MiscDateEnd As String

        Public JobCode As String
        Public JobCategory As String
        Public PayLocation As String
        Public RetirementSystem As String
        Public PayCode As String
        Public ControlGroup As String
        Public ReportCode As String
        Public BargainingUnit As String

        Public FingerPrintDateStart As String
        Public FingerPrintDateEnd As String


        Public EthnicCode As String
        Public BankTRType As String
        Public EmplStreetAddress As String
        Public EmplCity As String
        Public EmplState As String
        Public EmplZip As String
        Public EmplHomeAreaCode As String
        Public EmplPhoneNumber As String
        Public EmplWorkAreaCode As String
        Public EmplWorkPhoneNumber As String
        Public EmplWorkExtension As String
        Public LastCheckDateStart As String
        Public LastCheckDateEnd As String

        ''' <summary>
        ''' Five tax authority groups of 6 characters each (status 1, start 2, end 2, exemption 1)
        ''' fill offsets 466 to 495.
        ''' </summary>
        Public TaxAuthorityStatusCode_1 As String
        Public TaxAuthorityExemptionStartCode_1 As String
        Public TaxAuthorityExemptionEndCode_1 As String
        Public taxAuthorityExemptionExempCode_1 As String

        Public TaxAuthorityStatusCode_2 As String
        Public TaxAuthorityExemptionStartCode_2 As String
        Public TaxAuthorityExemptionEndCode_2 As String
        Public taxAuthorityExemptionExempCode_2 As String

        Public TaxAuthorityStatusCode_3 As String
        Public TaxAuthorityExemptionStartCode_3 As String
        Public TaxAuthorityExemptionEndCode_3 As String
        Public taxAuthorityExemptionExempCode_3 As String

        Public TaxAuthorityStatusCode_4 As String
        Public TaxAuthorityExemptionStartCode_4 As String
        Public TaxAuthorityExemptionEndCode_4 As String
        Public taxAuthorityExemptionExempCode_4 As String

        Public TaxAuthorityStatusCode_5 As String
        Public TaxAuthorityExemptionStartCode_5 As String
        Public TaxAuthorityExemptionEndCode_5 As String
        Public taxAuthorityExemptionExempCode_5 As String

        Public LeaveGroup As String
        Public DistrictFilter As String

        Public TerminationDateStart As String
        Public TerminationDateEnd As String

        Public TerminationReasonCode As String
        Public BankABANumber As String
        Public EmpID As String

        ''' <summary>
        ''' 546 is the total width: EmpID ends at 534, and RFU takes the remaining 11 characters
        ''' from 535. fromString rejects any other length.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 546   ' WARNING: If changing the size, you must also update Dir Packet !!!

        ''' <summary>
        ''' Reserved tail of the search string; fromString stores it without converting it.
        ''' </summary>
        Public RFU As String

        ''' <summary>
        ''' Returns a default-valued structure, not a null reference, for null, empty or wrongly
        ''' sized input. Callers therefore see enum fields at their zero values and string fields as
        ''' Nothing instead of an error. Otherwise it slices every field at a fixed offset, with no
        ''' trimming in this method.
        ''' </summary>
        Public Shared Function fromString(ByVal theString As String) As EMPLOYEE_SEARCH_SPEC

            ' Assigning Nothing to a structure variable gives all its fields default values, and
            ' it stays that way on every early return.
            Dim SearchSpec As EMPLOYEE_SEARCH_SPEC = Nothing
            ' check the string length and return nothing if the search string supplied
            ' does not match the length of the search specification.
            If theString Is Nothing Then
                Return SearchSpec
            Else
                ' The null case is already handled above, so this branch only catches the empty
                ' string.
                If String.IsNullOrEmpty(theString) Then
                    Return SearchSpec
                Else
                    ' Every offset below assumes exactly BUFFERSIZE (546) characters, and the
                    ' RFU read runs from 535 to the end, so this length check is what keeps each
                    ' Substring call in range.
                    If theString.Length <> EMPLOYEE_SEARCH_SPEC.BUFFERSIZE Then
                        Return SearchSpec
                    End If
                End If
            End If

            ' else OK, extract the values from the supplied search spec

            With SearchSpec
                ' Offsets run contiguously, with each field starting where the previous one ends.
                ' For example, District at 1 for 2 characters ends before SearchCategory at 3, and
                ' Value at 5 for 40 ends before TermFlag at 45.
                .SearchType = StringToSearchType(theString.Substring(0, 1))          ' 1
                .District = theString.Substring(1, 2)                                ' 2
                .SearchCategory = StringToSearchCategory(theString.Substring(3, 2))  ' 2
                .Value = theString.Substring(5, 40)                                  ' 40
                .TermFlag = StringToTermFlag(theString.Substring(45, 1))              ' 1

                .SearchCoverage = StringToSearchCoverage(theString.Substring(46, 1)) ' 1
                ' FiscalYear is kept as its two raw characters; unlike the neighbouring codes, no
                ' conversion is applied.
                .FiscalYear = theString.Substring(47, 2)                            '2
                .Gender = StringToGenderInfo(theString.Substring(49, 1))   '1

                .EmpType = theString.Substring(50, 2)
                .WorkLocation = theString.Substring(52, 4)
                ' The hire, rehire, original and birth date ranges each take 20 characters
                ' starting at 56. The birth range therefore ends at 135, and the 5-character birth
                ' MD pair starts at 136.
                .HireDateStart = theString.Substring(56, 10)
                .HireDateEnd = theString.Substring(66, 10)
                .RehireDateStart = theString.Substring(76, 10)
                .RehireDateEnd = theString.Substring(86, 10)
                .OrigDateStart = theString.Substring(96, 10)
                .OrigDateEnd = theString.Substring(106, 10)
                .BirthDateStart = theString.Substring(116, 10)
                .BirthDateEnd = theString.Substring(126, 10)
                .BirthDateMDStart = theString.Substring(136, 5)
                .BirthDateMDEnd = theString.Substring(141, 5)

                ' The long base and anniversary blocks repeat the birth date pattern, a 10+10
                ' range followed by a 5+5 pair. Each block is 30 characters, covering 146 to 175
                ' and 176 to 205.
                .LongBaseDateStart = theString.Substring(146, 10)
                .LongBaseDateEnd = theString.Substring(156, 10)
                .LongBaseDateMDStart = theString.Substring(166, 5)
                .LongBaseDateMDEnd = theString.Substring(171, 5)

                .AnniversaryBaseDateStart = theString.Substring(176, 10)
                .AnniversaryBaseDateEnd = theString.Substring(186, 10)
                .AnniversaryBaseDateMDStart = theString.Substring(196, 5)
                .AnniversaryBaseDateMDEnd = theString.Substring(201, 5)

                .TBExpirationDateStart = theString.Substring(206, 10)
                .TBExpirationDateEnd = theString.Substring(216, 10)

                .EvalDueDateStart = theString.Substring(226, 10)
                .EvalDueDateEnd = theString.Substring(236, 10)

                .SeniorityDateStart = theString.Substring(246, 10)
                .SeniorityDateEnd = theString.Substring(256, 10)

                .PSenirotyDateStart = theString.Substring(266, 10)
                .PSeniorityDateEnd = theString.Substring(276, 10)

                .MiscDateStart = theString.Substring(286, 10)
                .MiscDateEnd = theString.Substring(296, 10)

                ' From 306, the code fields run JobCode 6 and JobCategory 4, then 4, 2, 2, 4, 2
                ' and 2 characters, ending with BargainingUnit at 331.
                .JobCode = theString.Substring(306, 6)
                .JobCategory = theString.Substring(312, 4)
                .PayLocation = theString.Substring(316, 4)
                .RetirementSystem = theString.Substring(320, 2)
                .PayCode = theString.Substring(322, 2)
                .ControlGroup = theString.Substring(324, 4)
                .ReportCode = theString.Substring(328, 2)
                .BargainingUnit = theString.Substring(330, 2)

                .FingerPrintDateStart = theString.Substring(332, 10)
                .FingerPrintDateEnd = theString.Substring(342, 10)

                .EthnicCode = theString.Substring(352, 2)
                .BankTRType = theString.Substring(354, 2)
                ' Address and phone parts are split at fixed widths; for example, the home area
                ' code covers 416 to 418 and the 7-character number covers 419 to 425.
                .EmplStreetAddress = theString.Substring(356, 30)
                .EmplCity = theString.Substring(386, 18)
                .EmplState = theString.Substring(404, 2)
                .EmplZip = theString.Substring(406, 10)
                .EmplHomeAreaCode = theString.Substring(416, 3)
                .EmplPhoneNumber = theString.Substring(419, 7)
                .EmplWorkAreaCode = theString.Substring(426, 3)
                .EmplWorkPhoneNumber = theString.Substring(429, 7)
                .EmplWorkExtension = theString.Substring(436, 10)
                .LastCheckDateStart = theString.Substring(446, 10)
                .LastCheckDateEnd = theString.Substring(456, 10)

                ' First tax group: status at 466, start at 467 to 468, end at 469 to 470,
                ' exemption at 471. Each following group has the same shape, shifted by 6.
                .TaxAuthorityStatusCode_1 = theString.Substring(466, 1)
                .TaxAuthorityExemptionStartCode_1 = theString.Substring(467, 2)
                .TaxAuthorityExemptionEndCode_1 = theString.Substring(469, 2)
                .taxAuthorityExemptionExempCode_1 = theString.Substring(471, 1)


                .TaxAuthorityStatusCode_2 = theString.Substring(472, 1)
                .TaxAuthorityExemptionStartCode_2 = theString.Substring(473, 2)
                .TaxAuthorityExemptionEndCode_2 = theString.Substring(475, 2)
                .taxAuthorityExemptionExempCode_2 = theString.Substring(477, 1)

                .TaxAuthorityStatusCode_3 = theString.Substring(478, 1)
                .TaxAuthorityExemptionStartCode_3 = theString.Substring(479, 2)
                .TaxAuthorityExemptionEndCode_3 = theString.Substring(481, 2)
                .taxAuthorityExemptionExempCode_3 = theString.Substring(483, 1)

                .TaxAuthorityStatusCode_4 = theString.Substring(484, 1)
                .TaxAuthorityExemptionStartCode_4 = theString.Substring(485, 2)
                .TaxAuthorityExemptionEndCode_4 = theString.Substring(487, 2)
                .taxAuthorityExemptionExempCode_4 = theString.Substring(489, 1)

                ' The fifth group ends at 495, which leaves LeaveGroup starting at 496 and the
                ' single-character DistrictFilter at 498.
                .TaxAuthorityStatusCode_5 = theString.Substring(490, 1)
                .TaxAuthorityExemptionStartCode_5 = theString.Substring(491, 2)
                .TaxAuthorityExemptionEndCode_5 = theString.Substring(493, 2)
                .taxAuthorityExemptionExempCode_5 = theString.Substring(495, 1)

                .LeaveGroup = theString.Substring(496, 2)
                .DistrictFilter = theString.Substring(498, 1)

                .TerminationDateStart = theString.Substring(499, 10)
                .TerminationDateEnd = theString.Substring(509, 10)

                .TerminationReasonCode = theString.Substring(519, 2)
                ' BankABANumber takes 10 characters from 521, and EmpID follows at 531 for 4.
                .BankABANumber = theString.Substring(521, 10)
                .EmpID = theString.Substring(531, 4)

                ' Substring with only a start index takes everything to the end, so once the
                ' length check has passed this slice is exactly 11 characters.
                .RFU = theString.Substring(535)

            End With

            ' The structure is returned by value, so the caller receives its own copy of the
            ' populated fields.
            Return SearchSpec


        End Function

    End Structure

End Class
