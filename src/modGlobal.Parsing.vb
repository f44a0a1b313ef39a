Imports TELTANORSystem.ConstantsAndStructures.Constants
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase.TELTANORMessageBox
Imports TELTANORSystem.TELTANORNetBase.TELTANORDebugLogger
Imports System.Text
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

Partial Module modGlobal

    Public Function RemoveSpecialCharacters(ByVal str As String) As String
        Dim i As Integer
        'The assumption here is that attempting to remove CarriageReturn/Linefeed and TAB from a single string will possibly corrupt other data in an array of lines because we record the length of the string array and loop through it to load the lines into the result string.
        'So we should only remove these special chars from a single string and do so before we attempt to process it (i.e. prior to concatenating the string to the result string)
        Do While InStr(str, vbCrLf) > 0
            str = Replace(str, vbCrLf, String.Empty)
        Loop

        Do While InStr(str, vbTab) > 0
            str = Replace(str, vbTab, String.Empty)
        Loop

        ' This pass also removes a lone CR, a lone LF and TAB, which the earlier loops cover only
        ' as CrLf and TAB.
        For i = 0 To 31
            Do While InStr(str, Chr(i)) > 0
                str = Replace(str, Chr(i), String.Empty)
            Loop
        Next i
        ' Chr maps 128-255 through the system ANSI code page, so the characters removed, often
        ' accented letters, depend on that code page.
        For i = 127 To 255
            Do While InStr(str, Chr(i)) > 0
                str = Replace(str, Chr(i), String.Empty)
            Loop
        Next i
        Return str
    End Function

    Public Function SplitCodeDescription(ByVal codeDesc As String, ByRef opCode As String, ByRef opDesc As String) As Boolean
        Dim bRetval As Boolean = False
        Dim pos As Integer
        ' Blank input returns False before the ByRef outputs are cleared, so they keep whatever
        ' the caller passed in.
        If String.IsNullOrEmpty(Trim(codeDesc)) Then Return bRetval
        Try
            opCode = String.Empty
            opDesc = String.Empty
            ' The split is only at the first hyphen, so "A1 - Part-time aide" gives "A1" and
            ' "Part-time aide".
            pos = codeDesc.IndexOf("-")
            If pos < 0 Then
                ' With no hyphen the whole input, untrimmed, becomes the code and the description
                ' stays empty.
                opCode = codeDesc
            Else
                opCode = Trim(codeDesc.Substring(0, pos))
                opDesc = Trim(codeDesc.Substring(pos + 1))
            End If
            bRetval = True
        Catch ex As Exception
            opCode = String.Empty
            opDesc = String.Empty
            bRetval = False
        End Try
        Return bRetval
    End Function

    ''' <summary>
    ''' Returns the value of a Tag associated with the selected ListItem in the incoming ComboBox.  If there is a problem, or if theCombo has no selected ListItem object, Nothing is returned.
    ''' </summary>
    ''' <param name="theCombo">Reference to a TELTANORComboBox contained in the calling routine</param>
    ''' <returns>The Tag value associated with the selected item in theCombo.  Nothing if theCombo is not selected or ListItem Tag is missing</returns>
    ''' <remarks>A common use case is the calling routine will be performing different actions based on the record type represented in theCombo, 
    ''' which is a list of different types of records.  An example of a tag could be the actual category number or a unique key uniquely 
    ''' representative of a table or code in a database table.  This way, once the operator selects their type of record, their choice can 
    ''' be more easily passed to a database query for immediate retrieval.</remarks>
    Friend Function GetSelectedListItemTag(ByRef theCombo As TELTANORComboBox) As Object
        If theCombo Is Nothing Then Return Nothing

        Dim idx As Integer = theCombo.SelectedIndex
        If idx < 0 Then Return Nothing
        ' This is Nothing when there is no selection, the selected item has no tag, or reading the
        ' tag throws.
        If theCombo.ListItemHasTag(idx) = False Then Return Nothing

        Dim retObj As Object = Nothing
        Try
            retObj = theCombo.ListItemTag(idx)
        Catch ex As Exception
        End Try
        Return retObj

    End Function

    Public Function PadSSN(ByVal ssn As String) As String
        Dim idx As Integer
        Dim sb As New StringBuilder
        For idx = 0 To ssn.Length - 1
            If IsNumeric(ssn.Chars(idx).ToString) Then
                sb.Append(ssn.Chars(idx), 1)
            Else
                sb.Append(Space(1))
            End If
        Next
        ' Every non-digit becomes a space and then "?", so each bad position shows as "?". For
        ' example, "123-45-67" gives "123?45?67".
        sb.Replace(CChar(Space(1)), "?"c)
        ' Short input is padded with "?" to 9 chars, so "12345" gives "12345????". Longer input is
        ' not truncated.
        If sb.Length < 9 Then
            sb.Append("?"c, 9 - sb.Length)
        End If

        Return sb.ToString
    End Function

    Public Function SplitRecords(ByVal RecordBuffers() As String, ByVal RecordLen As Int32) As String()
        Dim TotalRbits As Int32
        Dim i As Int32
        Dim TotRecs As Int32 = 0
        Dim S2C() As String = Nothing
        Dim pos As Int32

        If RecordBuffers Is Nothing OrElse RecordBuffers(0) Is Nothing Then Return S2C
        ' Every buffer except the last is assumed to be as long as the first. For example, 3
        ' buffers of 100, 100 and 40 chars with RecordLen 20 give 100*2+40 = 240, so the array
        ' gets 12 slots.
        TotalRbits = CInt((RecordBuffers(0).Length * (RecordBuffers.Length - 1)) + If(RecordBuffers(RecordBuffers.Length - 1) Is Nothing, 0, RecordBuffers(RecordBuffers.Length - 1).Length))
        ' Integer division drops any trailing partial record. Slots stay Nothing when blank
        ' buffers are skipped, so callers must allow Nothing entries at the end.
        ReDim S2C(TotalRbits \ RecordLen - 1)

        For i = LBound(RecordBuffers) To UBound(RecordBuffers)
            ' Mid is 1-based, so each buffer starts at position 1, not 0.
            pos = 1
            Dim j As Int32
            For j = 0 To (If(RecordBuffers(i) Is Nothing, 0, RecordBuffers(i).Length) \ RecordLen - 1)
                If RecordBuffers(i) Is Nothing OrElse RecordBuffers(i).Trim = "" Then
                Else
                    TotRecs = TotRecs + 1
                    S2C(TotRecs - 1) = Mid(RecordBuffers(i), pos, RecordLen)
                    pos = pos + RecordLen
                End If
            Next j
        Next i
        Return S2C
    End Function

    Public Function GetStateCodes() As String()
        ' GetNames lists members in order of their underlying values, so the combo follows the
        ' enum's value order, not alphabetical order.
        Return [Enum].GetNames(GetType(STATES))
    End Function

    Public Sub LoadStatesInCombo(theCombo As TELTANORComboBox)
        Dim stateCodeList As String() = GetStateCodes()

        With theCombo
            .Clear()
            ' A blank first item, selected below, means no state is chosen by default.
            .AddItem(String.Empty, String.Empty)
            For Each state As String In stateCodeList
                .AddItem(state, state)
            Next
            .SelectedIndex = 0
        End With

    End Sub

    Public Function HPYesNoToBoolean(ByVal YesNo As String) As Boolean
        If String.IsNullOrWhiteSpace(YesNo) Then Return False

        ' The input is upper-cased first, so "yes", "True" and "t" all count as true. Anything
        ' else, including "N", is False.
        Select Case UCase(YesNo)
            Case "Y", "YES", "y", "T", "TRUE", "t"
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function BooleanToHPYesNo(ByVal theBoolean As Boolean) As String
        ' This writes the same "Y"/"N" form that HPYesNoToBoolean reads back.
        Return IIf(theBoolean, "Y", "N")
    End Function

    Public Function SafeString2Integer(ByVal str As String) As Integer
        If str Is Nothing Then Return 0
        Dim retInt As Integer = 0
        ' Nothing, blank and unparsable input all return 0, so a failed parse can't be told apart
        ' from a real "0".
        If Int32.TryParse(str, retInt) = False Then
            retInt = 0
        End If
        Return retInt

    End Function

    Public Function Integer2String(ByVal theInt As Integer) As String
        ' This relies on implicit Integer-to-String conversion.
        Return theInt
    End Function

    Public Function HPSexToGenderInfo(ByVal HPSex As String) As GENDERINFO
        If HPSex Is Nothing Then Return GENDERINFO.MISSING

        Select Case UCase(HPSex)
            Case "M", "MALE"
                Return GENDERINFO.MALE
            Case "F", "FEMALE"
                Return GENDERINFO.FEMALE
            Case "X", "U"
                Return GENDERINFO.UNSPECIFIED
            Case "N"
                Return GENDERINFO.NONBINARY
            Case "B"
                Return GENDERINFO.BOTH
            Case "G"
                Return GENDERINFO.GENDERQUEER
            Case Else
                Return GENDERINFO.MISSING
        End Select
    End Function

    Friend Function getFormattedMMDDYYfromDate(ByVal theDate As DateTime) As String
        Try
            If isZeroDate(theDate) Then
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
        ' "/" in a DateTime format is the culture's date separator, so the output is not always
        ' slash-separated.
        Return theDate.ToString("MM/dd/yy")
    End Function

    Public Function GenderInfoToHPSex(ByVal GI As GENDERINFO) As String
        Dim retSex As String = Space(1)
        If GI <> GENDERINFO.MISSING Then
            ' The code is the first letter of the enum member name, for example FEMALE gives "F".
            ' Renaming a member changes the stored code. MISSING is written as a single space.
            retSex = GI.ToString.Substring(0, 1) 'We'll post only the first character if we're not looking at MISSING
        End If
        Return retSex
    End Function

    ''' <summary>
    ''' Given a specific employee, format the key to be used in the Employee List ComboBoxes
    ''' The key is a concatenation of district + "0" SSN to allow correct sort ordering in the combo boxes
    ''' </summary>
    ''' <param name="theEmployee">Reference to complete Employee object</param>
    ''' <returns>Sort-aware key used in the Employee List ComboBoxes</returns>
    Public Function GetDI0SSNKeyForEmployee(ByVal theEmployee As Employee) As String
        If theEmployee Is Nothing Then Return Nothing
        Dim retStr As String = Nothing
        Try
            ' For example, district "12" and SSN "123456789" give "120123456789". This is Nothing
            ' if reading the employee throws.
            retStr = theEmployee.District & "0" & theEmployee.SSN
        Catch ex As Exception
        End Try
        Return retStr
    End Function

    Public Function isZeroDate(ByVal myDate As Date) As Boolean
        Dim ret As Boolean = False
        ' Three values count as "no date": 1/1/1900, Date.MinValue and the picker's ZERO_DATE.
        If (myDate = #1/1/1900#) Or (myDate = Date.MinValue) Or (myDate = TELTANORDateTimePicker.ZERO_DATE) Then
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function

    Public Function isZeroDate(ByVal myString As String) As Boolean
        Dim myDate As Date
        Try
            ' Nothing also compares equal to "" here. Empty or unparsable text counts as a zero
            ' date.
            If myString = "" Then Return True
            myDate = CDate(myString)
        Catch ex As Exception
            Return True
        End Try
        Return isZeroDate(myDate)
    End Function

    Public Function StringToDate(ByVal sDate As String) As Date
        Dim vDate As String
        Dim dtReturn As Date
        If IsDate(sDate) Then
            dtReturn = CDate(sDate)
        Else
            If sDate.Length = 6 Then
                ' A six-digit string with no separators is read as MMDDYY. For example, "123124"
                ' gives Val 123124, which formats to "12/31/24". Leading zeros are kept by the "0"
                ' placeholders, so "010524" gives "01/05/24".
                vDate = Format(Val(sDate), "0#/0#/0#")
                If IsDate(vDate) Then
                    dtReturn = CDate(vDate)
                End If
            End If
        End If
        ' If nothing parses, the default Date (Date.MinValue) is returned, which isZeroDate treats
        ' as a zero date.
        Return dtReturn
    End Function

    Public Function StringToDouble(ByVal sNumber As String) As Double
        Dim dReturn As Double

        Try
            If sNumber IsNot Nothing Then sNumber = sNumber.Trim
            ' A failed TryParse leaves 0. Parsing uses the current culture's decimal and group
            ' separators.
            Double.TryParse(sNumber, dReturn)
        Catch ex As Exception
            dReturn = 0
        End Try

        Return dReturn
    End Function

    Public Function StringToInteger(ByVal sNumber As String) As Integer
        Dim iReturn As Integer

        Try
            Integer.TryParse(sNumber, iReturn)
        Catch ex As Exception
            iReturn = 0
        End Try

        Return iReturn
    End Function
    Public Function FormatNumericString(ByVal sNumber As String, Optional ByVal sFormat As String = "#,##0.00") As String
        ' Unparsable text formats as zero, for example "abc" gives "0.00". 1234.5 gives "1,234.50"
        ' with the default pattern.
        Return Format(StringToDouble(sNumber), sFormat)
    End Function

    Public Function FormatNumericString(ByVal dblNumber As Double, Optional ByVal sFormat As String = "#,##0.00") As String
        Return dblNumber.ToString(sFormat)
    End Function

    Public Function FormatNumericString(ByVal intNumber As Integer, Optional ByVal sFormat As String = "#,##0.00") As String
        Return intNumber.ToString(sFormat)
    End Function

    ''' <summary>
    ''' Accepts a Form object and String message from its calling routine.  The incoming message is displayed in the hosting form's StatusStrip,
    ''' assuming it exists.
    ''' </summary>
    ''' <param name="theForm">A reference to a System.Windows.Forms.Form object</param>
    ''' <param name="theMessage">The message to display in the form's StatusStrip.</param>
    Public Sub SetFormDisplayStatus(ByVal theForm As Form, ByVal theMessage As String)
        TELTANORStatusStripManager.setStatusMessage(theForm, theMessage)
    End Sub   'SetFormDisplayStatus

    Public Sub SetFormDisplayStatus(ByVal theForm As IDataForm, ByVal theMessage As String)
        ' The IDataForm must also be a Form, or DirectCast throws.
        TELTANORStatusStripManager.setStatusMessage(DirectCast(theForm, Form), theMessage)
    End Sub   'SetFormDisplayStatus

    Public Function GridSortDates(ByVal itemA As Object, ByVal itemB As Object) As Integer
        Dim Date1 As Date = TELTANORDateTimePicker.ZERO_DATE
        If itemA Is Nothing AndAlso itemB Is Nothing Then 'Both are the same
            Return 0
        End If
        ' Nothing sorts before any value. Text that is not a date compares as ZERO_DATE.
        If itemA Is Nothing Then 'argument1 always less than argument2 if the first one is empty
            Return -1
        End If
        If itemB Is Nothing Then 'argument1 always greater than argument2 if the second one is nothing
            Return 1
        End If

        Try
            Date1 = String2Date(itemA.ToString)
        Catch ex As Exception
        End Try
        Dim Date2 As Date = TELTANORDateTimePicker.ZERO_DATE

        Try
            Date2 = String2Date(itemB.ToString)
        Catch ex As Exception
        End Try

        Return Date.Compare(Date1, Date2)
    End Function

    Private Function String2Date(ByVal holddate As String) As Date
        Dim retDate As Date = TELTANORDateTimePicker.ZERO_DATE
        If IsDate(holddate) Then
            retDate = CDate(holddate)
        End If
        Return retDate

    End Function

    Public Function FiscalYearBegDate(ByVal year As String) As Date
        Dim myDate As Date
        Dim TempYear As Integer
        Try
            If IsNumeric(year) Then
                ' A fiscal year is named by the year it ends in, so it begins July 1 of the
                ' previous year. Non-numeric input or any exception returns the default Date.
                TempYear = CInt(getFullYear(year)) - 1
                myDate = New Date(TempYear, 7, 1)
            End If
        Catch ex As Exception
        End Try
        Return myDate
    End Function

    Public Function FiscalYearEndDate(ByVal year As String) As Date
        Dim myDate As Date
        Dim TempYear As Integer
        Try
            If IsNumeric(year) Then
                TempYear = CInt(getFullYear(year))
                ' The fiscal year ends June 30 of the named year. It returns the default Date on
                ' the same failures as FiscalYearBegDate.
                myDate = New Date(TempYear, 6, 30)
            End If
        Catch ex As Exception
        End Try
        Return myDate
    End Function

    Public Function InCurrentFiscalYear(ByVal DatetoCheck As Date, ByVal FiscalYear As String) As Boolean
        Dim DateTo As Date
        Dim DateFrom As Date
        Dim sb As New System.Text.StringBuilder
        ' Adding 100 keeps at least three digits, so subtracting 1 from year "00" gives 99 and the
        ' last-two-digit Substring always works. For example, "05" gives 105, then 104, then "04",
        ' so DateFrom is 7/1/04.
        Dim prevYear As Integer = Val(FiscalYear) + 100
        sb.Append("7")
        sb.Append("/")
        sb.Append("1")
        sb.Append("/")
        prevYear -= 1
        sb.Append((Val(prevYear.ToString.Substring(prevYear.ToString.Length - 2, 2))).ToString.PadLeft(2, "0"c))
        ' Both dates are built as month/day/two-digit year text. CDate reads them with the current
        ' culture and its two-digit-year window, so FiscalYear is expected as two digits.
        DateFrom = CDate(sb.ToString)
        sb = New System.Text.StringBuilder
        sb.Append("6")
        sb.Append("/")
        sb.Append("30")
        sb.Append("/")
        sb.Append(FiscalYear)
        DateTo = CDate(sb.ToString)
        ' The range is inclusive at both ends, July 1 of the prior year through June 30 of
        ' FiscalYear.
        If DatetoCheck <= DateTo AndAlso DatetoCheck >= DateFrom Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub PaintMessagePanelOld(sender As Object, e As PaintEventArgs, emp As Employee, hatchColor As Color, mode As DATA_FORM_MODE, ByRef tsl As ToolStripStatusLabel)
        Dim bgBrush As SolidBrush = Nothing
        Dim fgColor As Color
        Dim txtBrush As SolidBrush
        Dim empName As String
        Dim empInfo As StringBuilder
        Dim rect As Rectangle
        Dim ownerStatus As String
        Dim k As Single
        Dim keyComments As String
        Dim nextDrawLoc As Single
        Dim hpKeyStr As String
        Dim empNameSize As SizeF
        Dim empInfoSize As SizeF
        Dim ownerStatusSize As SizeF

        If (emp Is Nothing OrElse tsl Is Nothing) Then Exit Sub

        bgBrush = New SolidBrush(hatchColor)
        fgColor = EmployeeLoader.GetForeColorForHatchColor(hatchColor)
        txtBrush = New SolidBrush(fgColor)

        'Prepare the information string for display in the message panel
        empInfo = New StringBuilder
        empInfo.Append(Employee.getDisplayedName(emp))
        empName = empInfo.ToString

        'For this form we display the termination date for the selected employee unless the form is read only
        ownerStatus = Nothing
        Dim fySeid As String
        fySeid = Employee.GetSEIDStringForEmployee(emp, False)

        If (mode <> DATA_FORM_MODE.DATA_MODE_READ_ONLY) Then
            ownerStatus = Employee.GetTerminationString(emp)
        Else
            ownerStatus = Nothing
        End If

        keyComments = Nothing
        If emp.KeyCommentsString IsNot Nothing Then
            keyComments = Trim(emp.KeyCommentsString)
        End If

        If Employee.IsExtRefDefined(emp) Then
            ' This writes back to the employee passed in. CLng drops leading zeros, so "00123" is
            ' stored as "123".
            emp.ExternalRefNumber = CLng(emp.ExternalRefNumber).ToString
        End If

        'This routine is now returning a New, fully qualified HP employee number with the constraint
        'that the district be used only when it is NOT equal to the user's District Code
        Dim sb As New StringBuilder
        With sb
            ' The district prefix appears only for employees outside the user's own district, for
            ' example "12/".
            If emp.District <> TELTANORClass.UserDiNo Then
                .Append(emp.District)
                .Append("/")
            End If

            Dim empinfo1() As String = EnforceUserSecForDisplayPanel(Employee.ToStructure(emp))
            If empinfo1 IsNot Nothing AndAlso empinfo1(0) IsNot Nothing Then .Append(empinfo1(0))
            ' empinfo1(1) is appended whenever the caption is visible, regardless of the check on
            ' empinfo1 just above.
            If EntryPoint._mainForm.lblExtRefCaption.Visible Then .Append(Space(1)) : .Append(empinfo1(1))
            If Not String.IsNullOrEmpty(fySeid) Then .Append(Space(1)) : .Append(fySeid)
        End With
        hpKeyStr = sb.ToString

        rect = tsl.ContentRectangle
        e.Graphics.FillRectangle(bgBrush, rect)

        empNameSize = e.Graphics.MeasureString(empName, tsl.Font)
        empInfoSize = e.Graphics.MeasureString(hpKeyStr, tsl.Font)
        ownerStatusSize = e.Graphics.MeasureString(ownerStatus, tsl.Font)

        ' Each segment starts 5 px after the measured width of the one before it. The vertical
        ' offset centres the text in the label's content rectangle.
        nextDrawLoc = 5
        e.Graphics.DrawString(empName, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empNameSize.Height) / 2)
        nextDrawLoc = nextDrawLoc + empNameSize.Width + 5
        e.Graphics.DrawString(hpKeyStr, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
        nextDrawLoc = nextDrawLoc + empInfoSize.Width + 5

        e.Graphics.DrawString(ownerStatus, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
        nextDrawLoc = nextDrawLoc + ownerStatusSize.Width + 5

        e.Graphics.DrawString(keyComments, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
        bgBrush.Dispose()
        txtBrush.Dispose()
    End Sub

    Public Sub PaintMessagePanelOld2(sender As Object, e As PaintEventArgs, emp As Employee, hatchColor As Color, mode As DATA_FORM_MODE, ByRef tsl As ToolStripStatusLabel)
        If (emp Is Nothing OrElse tsl Is Nothing) Then Exit Sub
        Dim bgBrush As SolidBrush = Nothing
        Dim txtBrush As SolidBrush = Nothing
        Try
            Dim fgColor As Color
            Dim empName As String
            Dim empInfo As StringBuilder
            Dim rect As Rectangle
            Dim keyComments As String
            Dim empNameSize As SizeF
            Dim empInfoSize As SizeF
            Dim ownerStatusSize As SizeF

            bgBrush = New SolidBrush(hatchColor)
            fgColor = EmployeeLoader.GetForeColorForHatchColor(hatchColor)
            txtBrush = New SolidBrush(fgColor)

            'Prepare the information string for display in the message panel
            empInfo = New StringBuilder
            empInfo.Append(Employee.getDisplayedName(emp))

            empName = empInfo.ToString

            Dim ownerStatus As String = Nothing
            Dim statusBlanks As String = String.Empty
            Dim hpKeyStr As String = String.Empty

            Dim fyseid As String
            fyseid = Employee.GetSEIDStringForEmployee(emp, False)

            'For this form we display the termination date for the selected employee unless the form is read only
            If (mode <> DATA_FORM_MODE.DATA_MODE_READ_ONLY) Then
                ownerStatus = Employee.GetTerminationString(emp)

                If Not String.IsNullOrEmpty(ownerStatus) Then
                    statusBlanks = Space(ownerStatus.Length)
                End If
            Else
                ownerStatus = Nothing
                statusBlanks = String.Empty
            End If

            keyComments = Nothing
            If emp.KeyCommentsString IsNot Nothing Then
                keyComments = Trim(emp.KeyCommentsString)
            End If

            If Employee.IsExtRefDefined(emp) Then
                emp.ExternalRefNumber = CLng(emp.ExternalRefNumber).ToString
            End If

            'This routine is now returning a New, fully qualified HP employee number with the constraint
            'that the district be used only when it is NOT equal to the user's District Code
            Dim sb As New StringBuilder
            With sb
                If emp.District <> TELTANORClass.UserDiNo Then
                    .Append(emp.District)
                    .Append("/")
                End If

                Dim empinfo1() As String = EnforceUserSecForDisplayPanel(Employee.ToStructure(emp))
                If empinfo1 IsNot Nothing AndAlso empinfo1(0) IsNot Nothing Then .Append(empinfo1(0))
                If EntryPoint._mainForm.lblExtRefCaption.Visible Then .Append(Space(1)) : .Append(empinfo1(1))
                If Not String.IsNullOrEmpty(fyseid) Then .Append(Space(1)) : .Append(fyseid)
            End With
            hpKeyStr = sb.ToString

            rect = tsl.ContentRectangle
            e.Graphics.FillRectangle(bgBrush, rect)

            empNameSize = e.Graphics.MeasureString(empName, tsl.Font)
            empInfoSize = e.Graphics.MeasureString(hpKeyStr, tsl.Font)
            ownerStatusSize = e.Graphics.MeasureString(ownerStatus, tsl.Font)

            'First draw blanks where the status goes, then the status itself after a short pause
            Dim nextDrawLoc As Single = 5
            e.Graphics.DrawString(empName, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empNameSize.Height) / 2)
            nextDrawLoc = nextDrawLoc + empNameSize.Width + 5
            e.Graphics.DrawString(hpKeyStr, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
            nextDrawLoc = nextDrawLoc + empInfoSize.Width + 5
            e.Graphics.DrawString(statusBlanks, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
            ' This advances by the width of the real status, not the blanks, so keyComments lands
            ' in the same place on both passes.
            nextDrawLoc = nextDrawLoc + ownerStatusSize.Width + 5
            e.Graphics.DrawString(keyComments, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)


            ' The first pass, with blanks in the status slot, is pumped to the screen before the
            ' half-second wait.
            Application.DoEvents()

            If Not String.IsNullOrEmpty(ownerStatus) Then
                Dim aTimer As Double = DateAndTime.Timer
                ' This wait keeps pumping messages for 0.5 seconds, so other events, including
                ' repaints, can run inside this paint handler.
                Do While DateAndTime.Timer - aTimer <= 0.5
                    Application.DoEvents()
                Loop

                ' The second pass redraws every segment at the same positions, now with the real
                ' status text.
                nextDrawLoc = 5
                e.Graphics.DrawString(empName, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empNameSize.Height) / 2)
                nextDrawLoc = nextDrawLoc + empNameSize.Width + 5
                e.Graphics.DrawString(hpKeyStr, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
                nextDrawLoc = nextDrawLoc + empInfoSize.Width + 5
                e.Graphics.DrawString(ownerStatus, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
                nextDrawLoc = nextDrawLoc + ownerStatusSize.Width + 5
                e.Graphics.DrawString(keyComments, tsl.Font, txtBrush, nextDrawLoc, (rect.Height - empInfoSize.Height) / 2)
                Application.DoEvents()
            End If
        Catch ex As Exception
        Finally
            If bgBrush IsNot Nothing Then bgBrush.Dispose()
            If txtBrush IsNot Nothing Then txtBrush.Dispose()
        End Try

    End Sub

End Module
