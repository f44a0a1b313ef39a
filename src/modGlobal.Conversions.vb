Option Strict On
Option Explicit On
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.GO
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.SharedClasses
Imports TELTANORSystem.ConstantsAndStructures

Partial Module modGlobal

#Region "        Public Methods... "

    Friend Sub SetUpAccountClass(ByRef actin As TELTANORSystem.GUI.Controls.TELTANORAccountClass, Districtin As TELTANORSystem.Databases.GLDSYS.DISTRICT)
        Dim i As Integer

        On Error Resume Next
        actin.FldCount = Districtin.AcNoFields
        For i = 0 To Districtin.AcNoFields - 1
            actin.FldLen(i) = Districtin.AcFieldLen(i)
            actin.FldDelimiter(i) = CChar(Districtin.AcFieldDelim(i))
            ' Only a field type of exactly "N" is numeric. Anything else is treated as
            ' non-numeric.
            actin.FldNumeric(i) = (Districtin.AcFieldType(i) = "N")
        Next i
        actin.AcctTitle = Districtin.AcctTitle
        actin.AllowLookUp = True
        ' Both numbers are padded to at least two digits. District "3" with user year "7" gives
        ' "AccountEntryList0307". Longer values are not cut.
        actin.DataName = "AccountEntryList" & String.Format("{0:00}", CInt(Districtin.No)) & String.Format("{0:00}", CInt(TELTANORClass.UserYear))
        actin.Setup()

    End Sub
    ''' <summary>
    ''' Gets the object part of an UNFORMATTED account class number.  Values are pulled from district setup.  Returns NOTHING if there is any error.
    ''' </summary>
    Friend Function GetObjectPartOfAccountClass(ByVal theAccountClassNumber As String, ByVal theDist As GLDSYS.DISTRICT) As String
        If IsNothing(theAccountClassNumber) Then Return Nothing
        If String.IsNullOrEmpty(theAccountClassNumber.Trim) Then Return Nothing
        Dim theReturnValue As String = Nothing
        Try
            Dim theObjectLoc As Integer = theDist.ObjectLoc
            ' ObjectLoc is a 1-based field number and AcFieldStart a 1-based character position,
            ' hence both minus-ones. With ObjectLoc 3, start 8 and length 4, this takes
            ' Substring(7, 4), the 8th through 11th characters.
            Dim theObjStartPos As Integer = theDist.AcFieldStart(theObjectLoc - 1)
            Dim theObjLength As Integer = theDist.AcFieldLen(theObjectLoc - 1)
            ' A number shorter than the object field throws here, and Nothing is returned.
            theReturnValue = theAccountClassNumber.Substring(theObjStartPos - 1, theObjLength)
        Catch ex As Exception
        End Try
        Return theReturnValue
    End Function

    ''' <summary>
    ''' Takes an UNFORMATTED account class number and then formats it using the Account Scheme for the district passed to the sub.  Returns NOTHING if there was an error during the formatting process.
    ''' </summary>
    ''' <param name="theUnformattedAccountClassNumber">The account class number to be formatted.</param>
    ''' <param name="theDist">An instance of DISTRICT object that contains info needed to format the account.  The account sceheme is pulled from this.</param>
    Friend Function GetFormattedAccountClass(ByVal theUnformattedAccountClassNumber As String, ByVal theDist As GLDSYS.DISTRICT) As String
        If IsNothing(theUnformattedAccountClassNumber) Then Return Nothing
        If String.IsNullOrEmpty(theUnformattedAccountClassNumber.Trim) Then Return Nothing
        Static actin As New TELTANORAccountClass
        Static theLastDistSetUp As String = Nothing
        ' Each of these functions keeps its own static account class across calls and rebuilds it
        ' only when the district number differs from the last one set up. Calls that alternate
        ' districts pay for a new setup each time.
        If theLastDistSetUp <> theDist.No Then
            theLastDistSetUp = theDist.No
            SetUpAccountClass(actin, theDist)
        End If
        Dim theReturnVal As String = Nothing
        Try
            theReturnVal = actin.FormatAcct(theUnformattedAccountClassNumber)
        Catch ex As Exception

        End Try
        Return theReturnVal
    End Function

    ''' <summary>
    ''' Takes a FORMATTED account class number and then unformats it using the Account Scheme for the district passed to the sub.  Returns NOTHING if there was an error during the unformatting process.
    ''' </summary>
    ''' <param name="theFormattedAccountClassNumber">The account class number to be unformatted.</param>
    ''' <param name="theDist">An instance of DISTRICT object that contains info needed to format the account.  The account sceheme is pulled from this.</param>
    Friend Function GetUnFormattedAccountClass(ByVal theFormattedAccountClassNumber As String, ByVal theDist As GLDSYS.DISTRICT) As String
        If IsNothing(theFormattedAccountClassNumber) Then Return Nothing
        If String.IsNullOrEmpty(theFormattedAccountClassNumber.Trim) Then Return Nothing
        Static actin As New TELTANORAccountClass
        Static theLastDistSetUp As String = Nothing
        If theLastDistSetUp <> theDist.No Then
            theLastDistSetUp = theDist.No
            SetUpAccountClass(actin, theDist)
        End If
        Dim theReturnVal As String = Nothing
        Try
            ' The account class control does the unformatting: the formatted text is loaded into
            ' it and ClipText is read back.
            actin.Text = theFormattedAccountClassNumber
            theReturnVal = actin.ClipText()
        Catch ex As Exception
        End Try
        Return theReturnVal
    End Function
    ''' <summary>
    ''' Checks to see whether user has permission to access given district.
    ''' </summary>
    Friend Function IsDistrictAllowed(theDistNo As String) As Boolean
        Dim theDist As Integer = -1
        Dim theUserDist As Integer
        Dim theDistArrangement As String = EntryPoint._SecuritySettings("CHGDIS")
        Dim isAllowed As Boolean
        Try
            ' A district number or user district that is not numeric means access is refused.
            theDist = CInt(theDistNo)
            theUserDist = CInt(TELTANORClass.UserDiNo)
        Catch ex As Exception
            Return False
        End Try
        'check to see if theDistArrangement is blank
        If String.IsNullOrEmpty(theDistArrangement) Then
            Try
                If theDist = theUserDist Then
                    Return True
                Else : Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
        'It isn't.    Verify district is allowed.
        'Verify that theDist isn't zero.  this is just here to save an error from happening as we do the check below.
        If theDist = 0 Then Return False
        isAllowed = False
        Try
            ' The CHGDIS setting holds one flag per district, by 1-based position. District 3
            ' reads Substring(2, 1), the third character. A district past the end of the string
            ' throws and is treated as not allowed.
            isAllowed = HPYesNoToBoolean(theDistArrangement.Substring(theDist - 1, 1))
        Catch ex As Exception
            Return False
        End Try
        Return isAllowed
    End Function


    ''' <summary>
    ''' Selects a combo box item that matches the passed tag value.
    ''' </summary>
    ''' <param name="theCombo">combo box to be searched.</param>
    ''' <param name="theTag">Tag to be used to match and select.</param>
    Friend Sub SelectItemByTag(ByRef theCombo As TELTANORComboBox, theTag As Object)
        ' A Nothing tag selects the first item. If the combo is empty the error is swallowed and
        ' the loop finds nothing.
        If IsNothing(theTag) Then
            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception
            End Try
        End If
        Dim theValue As Object = Nothing
        Dim theCount As Integer = 0
        Try
            For Each theItem As TELTANORListItem In theCombo.Items
                Try
                    theValue = theItem.ListItemTag
                Catch ex As Exception
                End Try
                Try
                    ' Equals compares values, so a boxed number matches an equal number. String
                    ' tags resolve to the String overload below.
                    If Object.Equals(theValue, theTag) Then
                        theCombo.SelectedIndex = theCount
                        Exit For
                    End If
                Catch ex As Exception
                End Try
                theCount += 1
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects a combo box item that matches the passed tag value.
    ''' </summary>
    ''' <param name="theCombo">combo box to be searched.</param>
    ''' <param name="theTag">Tag to be used to match and select.</param>
    Friend Sub SelectItemByTag(ByRef theCombo As TELTANORComboBox, theTag As String)
        If IsNothing(theTag) Then
            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception
            End Try
        End If
        ' A tag that is only spaces is treated the same as no tag.
        If Trim(theTag).Length = 0 Then
            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception
            End Try
        End If
        Dim theValue As String = Nothing
        Dim theCount As Integer = 0
        Try
            For Each theItem As TELTANORListItem In theCombo.Items
                Try
                    theValue = CStr(theItem.ListItemTag)
                Catch ex As Exception
                End Try
                Try
                    ' Only trailing spaces are ignored. Leading spaces and case must match.
                    If RTrim(theValue) = RTrim(theTag) Then
                        theCombo.SelectedIndex = theCount
                        Exit For
                    End If
                Catch ex As Exception
                End Try
                theCount += 1
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Trims both sides and returns -1 for a blank tag or no match. The combo's selection is never
    ''' changed.
    ''' </summary>
    Friend Function GetItemIndexFromTag(ByRef theCombo As TELTANORComboBox, theTag As String) As Integer
        Dim theReturnValue As Integer = -1
        theTag = Trim(theTag)
        If String.IsNullOrEmpty(theTag) Then Return theReturnValue

        Dim theValue As String = Nothing
        Dim theCount As Integer = 0
        Try
            For Each theItem As TELTANORListItem In theCombo.Items
                Try
                    theValue = Trim(CStr(theItem.ListItemTag))
                Catch ex As Exception
                End Try
                Try
                    If theValue = theTag Then
                        theReturnValue = theCount
                        Exit For
                    End If
                Catch ex As Exception
                End Try
                theCount += 1
            Next
        Catch ex As Exception
        End Try
        Return theReturnValue
    End Function

    ''' <summary>
    ''' Selects the first combo box item whose text matches the passed string.
    ''' </summary>
    ''' <param name="qdd">Combo box to be searched.</param>
    ''' <param name="s">Text to be matched.</param>
    ''' <param name="nocase">True to ignore case when matching.</param>
    ''' <param name="leading">True to match only the start of the item text.</param>
    ''' <param name="IndexToSelectIfNotFound">Index selected when no item matches.</param>
    Friend Sub SelectItemByString(ByRef qdd As TELTANORComboBox, s As String, Optional nocase As Boolean = True, Optional leading As Boolean = True, Optional IndexToSelectIfNotFound As Integer = -1)
        Dim isFound As Boolean
        Dim theIndex As Integer
        Try
            With qdd
                If s IsNot Nothing AndAlso s > "" Then
                    For theIndex = 0 To .Items.Count - 1
                        If leading Then
                            ' With nocase, an exact-case match is also accepted through the
                            ' OrElse. Left returns the whole item text when s is longer, so a
                            ' leading match then needs full equality.
                            If (nocase AndAlso Left(.Items(theIndex).ToString, s.Length).ToLower = s.ToLower) OrElse Left(.Items(theIndex).ToString, s.Length) = s Then
                                isFound = True
                                Exit For
                            End If
                        ElseIf (nocase AndAlso .Items(theIndex).ToString.ToLower = s.ToLower) OrElse .Items(theIndex).ToString = s Then
                            isFound = True
                            Exit For
                        End If
                    Next
                End If
                If isFound Then
                    .SelectedIndex = theIndex
                ElseIf IndexToSelectIfNotFound < .Items.Count Then
                    .SelectedIndex = IndexToSelectIfNotFound
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub ClearDates(theForm As Form)
        Dim theList As ArrayList = getAllControlsOnForm(theForm)
        For Each theControl As Control In theList
            ' This is an exact type test, so controls derived from TELTANORDateTimePicker are not
            ' cleared.
            If theControl.GetType Is GetType(TELTANORDateTimePicker) Then
                CType(theControl, TELTANORDateTimePicker).ClearDate()
            End If
        Next
    End Sub

    Friend Function StringToDataFormMode(theString As String) As TELTANOREnumerations.DATA_FORM_MODE
        If theString Is Nothing Then Return TELTANOREnumerations.DATA_FORM_MODE.ReadOnly
        If String.IsNullOrEmpty(theString) Then Return TELTANOREnumerations.DATA_FORM_MODE.ReadOnly
        ' Only "W", ignoring case and surrounding spaces, gives Write. Every other value,
        ' including Nothing, gives ReadOnly.
        If UCase(Trim(theString)) = "R" Then Return TELTANOREnumerations.DATA_FORM_MODE.ReadOnly
        If UCase(Trim(theString)) = "W" Then Return TELTANOREnumerations.DATA_FORM_MODE.Write
        Return TELTANOREnumerations.DATA_FORM_MODE.ReadOnly
    End Function

    Friend Function StringToPhoneInfo(pAreaCode As String, pNumber As String, pExtension As String) As TELTANORDataStructures.PHONEINFO
        Return New TELTANORDataStructures.PHONEINFO With {.Number = New TELTANORDataStructures.PHONENUMBER With {.AreaCode = pAreaCode, .Number = pNumber, .Extension = pExtension}}
    End Function

    ''' <summary>
    ''' Returns the String value for the passed TELTANORDataStructures.PHONEINFO object.
    ''' </summary>
    Public Function PhoneInfoToString(phoneNo As TELTANORDataStructures.PHONEINFO) As String
        ' The extension is not part of the result. Area code "555" and number "1234567" give
        ' "(555)-1234567".
        Return "(" & CoreRoutines.GetFixedLengthString(phoneNo.Number.AreaCode, 3, CChar(Space(1)), True) & ")-" & phoneNo.Number.Number
    End Function

    ''' <summary>
    ''' Returns a formatted string of the passed integer representation of time.     00000000 would be 12:00:00
    ''' </summary>
    Public Function HPTimetoStrMulti(iTime As Integer, Optional sFormat As String = "HH:mm:ss") As String
        Dim stb As New Text.StringBuilder()
        Try
            ' A format with no colon returns an empty string. An unknown part, a zero time or any
            ' error returns "12:00:00" whatever the format asked for.
            If Not sFormat.Contains(":") Then Return ""
            ' Lowercasing makes "HH" and "hh" the same. The order of the parts sets the output
            ' order, and a repeated part is repeated.
            Dim splitedFormat = sFormat.ToLower().Split(":"c)
            Dim validFormats = New String() {"hh", "mm", "ss", "ms"}
            Dim isFormatValid As Boolean = True
            Dim dicFormat = New SortedList(Of String, String)()

            Dim sTime As String = iTime.ToString()
            sTime = sTime.PadLeft(8, "0"c)

            For Each s In splitedFormat
                If Not Array.IndexOf(validFormats, s) >= 0 Then
                    isFormatValid = False
                End If
            Next
            If Not isFormatValid Then
                Return "12:00:00"
            End If
            If sTime = "00000000" Then
                Return "12:00:00"
            End If
            dicFormat.Add("hh", Mid(sTime, 1, 2))
            dicFormat.Add("mm", Mid(sTime, 3, 2))
            dicFormat.Add("ss", Mid(sTime, 5, 2))
            dicFormat.Add("ms", Mid(sTime, 7, 2))
            For Each s In splitedFormat
                stb.Append(dicFormat(s))
                stb.Append(":"c)
            Next
            Return stb.ToString().TrimEnd(":"c)
        Catch
            Return "12:00:00"
        End Try
    End Function

#End Region

#Region "        Private Methods... "

    Friend Function GetTimeFormatted(ByVal strTime As String) As String

        GetTimeFormatted = ""
        Try
            ' "093015" gives "09:30:15". A shorter string gives shorter pieces rather than an
            ' error.
            GetTimeFormatted = Mid$(strTime, 1, 2) & ":" & Mid$(strTime, 3, 2) & ":" & Mid$(strTime, 5, 2)
        Catch ex As Exception
        End Try

    End Function
    Friend Function SearchTypeToString(st As Employee.EMP_SEARCH_TYPE) As String
        If st = Employee.EMP_SEARCH_TYPE.Advanced Then Return "A"
        Return "S"
    End Function
    Friend Function StringToSearchType(theSearchTypeString As String) As Employee.EMP_SEARCH_TYPE
        Dim theReturnVal As Employee.EMP_SEARCH_TYPE = Employee.EMP_SEARCH_TYPE.Simple
        If String.IsNullOrEmpty(theSearchTypeString) Then Return Employee.EMP_SEARCH_TYPE.Simple
        ' Only "A", ignoring case, gives Advanced. Nothing is trimmed, so " A" reads as Simple.
        If UCase(theSearchTypeString) = "A" Then
            theReturnVal = Employee.EMP_SEARCH_TYPE.Advanced
        Else
            theReturnVal = Employee.EMP_SEARCH_TYPE.Simple
        End If
        Return theReturnVal
    End Function
    ''' <summary>
    ''' Returns true if the two dates are equal, false otherwise.  Handles dates of zero appropriately.
    ''' </summary>
    ''' <param name="date1">Date to be compared.</param>
    ''' <param name="date2">Date to be compared to date1.</param>
    Friend Function DatesAreEqual(date1 As Date, date2 As Date) As Boolean
        Dim date1IsZeroDate As Boolean = False
        Dim date2IsZeroDate As Boolean = False
        If isZeroDate(date1) Then date1IsZeroDate = True
        If isZeroDate(date2) Then date2IsZeroDate = True

        'deal with cases where one of the dates are zero ... 
        If date1IsZeroDate And date2IsZeroDate Then Return True
        If date1IsZeroDate = True Then Return False
        If date2IsZeroDate = True Then Return False

        'deal with cases where neither date is zero ...
        If date1 = date2 Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function SearchCoverageToString(SC As Employee.EMP_SEARCH_COVERAGE) As String
        If SC = Employee.EMP_SEARCH_COVERAGE.Applicants Then Return "A"
        If SC = Employee.EMP_SEARCH_COVERAGE.Employees Then Return "E"
        ' Any coverage other than Applicants or Employees stores as "B".
        Return "B"

    End Function
    Friend Function StringToSearchCoverage(theString As String) As Employee.EMP_SEARCH_COVERAGE
        Dim theReturnValue As Employee.EMP_SEARCH_COVERAGE = Employee.EMP_SEARCH_COVERAGE.Employees
        ' A blank or unknown code reads as Employees, not Both.
        If String.IsNullOrEmpty(theString) Then Return theReturnValue
        If UCase(theString) = "A" Then Return Employee.EMP_SEARCH_COVERAGE.Applicants
        If UCase(theString) = "E" Then Return Employee.EMP_SEARCH_COVERAGE.Employees
        If UCase(theString) = "B" Then Return Employee.EMP_SEARCH_COVERAGE.Both
        Return theReturnValue
    End Function
    Friend Function SearchCategoryToString(sc As Employee.EMP_SEARCH_CATEGORY) As String
        If sc = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference Then Return "ER"
        ' SSN and alternate ID both store as "SS", which reads back as SearchBySSN, so an
        ' alternate-ID search does not survive a round trip.
        If sc = Employee.EMP_SEARCH_CATEGORY.SearchBySSN OrElse sc = Employee.EMP_SEARCH_CATEGORY.SearchByAlternateID Then Return "SS"
        If sc = Employee.EMP_SEARCH_CATEGORY.SearchByLastName Then Return "NM"
        ' Every category not listed above, first name included, stores as "FN".
        Return "FN"
    End Function
    Friend Function StringToSearchCategory(theString As String) As Employee.EMP_SEARCH_CATEGORY
        Dim theReturnValue As Employee.EMP_SEARCH_CATEGORY = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
        ' A blank or unknown code reads as SearchByLastName.
        If String.IsNullOrEmpty(theString) Then Return theReturnValue
        If UCase(theString) = "ER" Then Return Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
        If UCase(theString) = "SS" Then Return Employee.EMP_SEARCH_CATEGORY.SearchBySSN
        If UCase(theString) = "NM" Then Return Employee.EMP_SEARCH_CATEGORY.SearchByLastName
        If UCase(theString) = "FN" Then Return Employee.EMP_SEARCH_CATEGORY.SearchByFirstName
        Return theReturnValue
    End Function
    Friend Function GenderInfoToString(GI As TELTANOREnumerations.GENDERINFO) As String
        Dim theReturnString As String = Space(1)
        ' Stores the first character of the member name, so Male gives "M", except Unisex and TG,
        ' which store the codes StringToGenderInfo reads (X and G). NotRecorded stores a single space.
        If GI <> TELTANOREnumerations.GENDERINFO.NotRecorded Then theReturnString = GI.ToString.Substring(0, 1)
        If GI = TELTANOREnumerations.GENDERINFO.Unisex Then theReturnString = "X"
        If GI = TELTANOREnumerations.GENDERINFO.TG Then theReturnString = "G"
        Return theReturnString
    End Function
    Friend Function StringToGenderInfo(GI As String) As TELTANOREnumerations.GENDERINFO
        ' Matching is case-sensitive with no trimming. Any other value, including the single
        ' space, reads as NotRecorded.
        If GI = "M" Then Return TELTANOREnumerations.GENDERINFO.Male
        If GI = "F" Then Return TELTANOREnumerations.GENDERINFO.Female
        If GI = "X" Then Return TELTANOREnumerations.GENDERINFO.Unisex
        If GI = "N" Then Return TELTANOREnumerations.GENDERINFO.Nonbinary
        If GI = "B" Then Return TELTANOREnumerations.GENDERINFO.Bispirit
        If GI = "G" Then Return TELTANOREnumerations.GENDERINFO.TG
        Return TELTANOREnumerations.GENDERINFO.NotRecorded
    End Function
    Friend Function getMMDDYYYYDateFromDate(theDate As Date) As String
        ' Ten spaces keep the same width as MM/dd/yyyy.
        If isZeroDate(theDate) Then Return Space(10)
        ' The "/" in a custom format is the current culture's date separator, so the output can
        ' differ between machines.
        Return theDate.ToString("MM/dd/yyyy")
    End Function
#End Region

End Module
