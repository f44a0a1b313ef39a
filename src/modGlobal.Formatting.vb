' Shared helpers for a Windows Forms front end. They cover fixed-width numeric text, conversion
' between dates and 8-character strings, fixed-size string splitting, resetting input controls
' across a form, flattening menu trees, two-digit year expansion with fiscal-year checks, SSN dash
' formatting and age. Every form-wide routine starts from getAllControlsOnForm, which walks the
' control tree into a static list that each top-level call replaces. All numeric formatting
' funnels into the String overload of GetFormattedNumericValue, and all year arithmetic funnels
' through getFullYear.
Imports System.Text
Imports TELTANORSystem

Partial Friend Module modGlobal

#Region "Formatting/Masking"
	''' <summary>
	''' Leave-style handler: empty or non-numeric text clears the box, otherwise the text is
	''' reformatted to at most length characters. QSSTEXT_INTEGER gets 0 decimals and every other
	''' spec gets MoneyPrecision decimals. Senders other than TELTANORTextBox are ignored.
	''' </summary>
	Sub ValidateNumericValues(ByVal sender As Object, ByVal e As System.EventArgs, ByVal length As Integer)
		Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
		If txt IsNot Nothing Then
			Dim val As String = txt.Text
			If String.IsNullOrEmpty(val) Then
				txt.Clear()
				Exit Sub
			ElseIf Not IsNumeric(val) Then
				txt.Clear()
				Exit Sub
			Else
				' Example: for an integer spec with length 5, the text "42" becomes "00042"
				' because the integer path zero-pads to the full width. For any other spec with
				' MoneyPrecision 2 and length 10, "1234.5" becomes "1234.50".
				Select Case txt.ContentSpec
					Case TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.QSSTEXT_INTEGER
						val = GetFormattedNumericValue(val, 0, length)
					Case Else
						val = GetFormattedNumericValue(val, txt.MoneyPrecision, length)
				End Select
				' GetFormattedNumericValue returns Nothing when MoneyPrecision exceeds length, and
				' assigning Nothing to a TextBox's Text leaves it empty.
				CType(txt, TextBox).Text = val
			End If
		End If
	End Sub
	''' <summary>
	''' Matches the (sender, e) event-handler signature, so it can be attached directly with
	''' AddHandler. The width comes from the box's MaxLength.
	''' </summary>
	Sub ValidateNumericValues(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
		If txt IsNot Nothing Then
			ValidateNumericValues(txt, e, txt.MaxLength)
		End If
	End Sub
	''' <summary>
	''' Any date at or before ZERO_DATE becomes eight zeros. Other dates become a zero-padded
	''' four-digit year, two-digit month and two-digit day.
	''' </summary>
	Friend Function getCCYYMMDDStringFromDate(ByVal theDate As DateTime) As String
		If theDate <= TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE Then
			Return New String("0"c, 8)
		Else
			Return theDate.ToString("yyyyMMdd")
		End If
	End Function
	''' <summary>
	''' Only the first eight characters are read and anything after them is ignored. Null, empty or
	''' shorter input yields ZERO_DATE.
	''' </summary>
	Friend Function getDateFromCCYYMMDDString(ByVal theString As String) As DateTime
		Dim retVal As DateTime = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
		If theString Is Nothing Then Return retVal
		If String.IsNullOrEmpty(theString) Then Return retVal
		If theString.Length < 8 Then Return retVal
		theString = theString.Substring(0, 8)
		Dim yr, mo, dt As Integer
		yr = 0 : mo = 0 : dt = 0
		' TryParse leaves the part at 0 when its text is not a number, so the zero check below
		' turns a value like "2024AB01" into ZERO_DATE.
		Integer.TryParse(theString.Substring(0, 4), yr)
		Integer.TryParse(theString.Substring(4, 2), mo)
		Integer.TryParse(theString.Substring(6, 2), dt)
		If yr = 0 OrElse mo = 0 OrElse dt = 0 Then Return retVal
		' A month above 12 or a day past the month's end makes the constructor throw. The
		' exception is swallowed, so retVal stays ZERO_DATE.
		Try
			retVal = New DateTime(yr, mo, dt)
		Catch ex As Exception
		End Try
		Return retVal
	End Function
	''' <summary>
	''' Null, empty or short input returns ZERO_DATE. All-blank or unparseable text instead returns
	''' the default DateTime, because retVal is never set in those cases.
	''' </summary>
	Friend Function getDateFromMMDDCCYYString(ByVal theString As String) As DateTime
		Dim retVal As DateTime
		If theString Is Nothing Then Return TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
		If String.IsNullOrEmpty(theString) Then Return TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
		If theString.Length < 8 Then Return TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
		theString = theString.Substring(0, 8)
		If theString <> Space(8) Then
			Try
				' The pieces are joined as month/day/year, so how the text is read depends on the
				' current culture's date order. TryParse reports failure instead of throwing.
				Date.TryParse(theString.Substring(0, 2) & "/" & theString.Substring(2, 2) & "/" & theString.Substring(4, 4), retVal)
			Catch ex As Exception
			End Try
		End If
		Return retVal
	End Function
	''' <summary>
	''' Dates that isZeroDate accepts give an empty string. With includeTime set, a space and the
	''' 24-hour time are appended.
	''' </summary>
	Public Function FormatTELTANORDateString(d As Date, Optional includeTime As Boolean = False) As String
		If isZeroDate(d) Then Return ""

		Dim s As String = ""
		Try
			s = Format(d, "MM/dd/yyyy")
			If includeTime Then
				s &= " " & Format(d, "HH:mm:ss")
			End If
		Catch ex As Exception

		End Try
		Return s
	End Function
	''' <summary>
	''' Null input returns Nothing. A size of 0, or a size at least as long as the string, returns a
	''' one-element array holding the whole string, so "" with size 3 gives {""}.
	''' </summary>
	Friend Function SplitStringIntoFixedSizeStringArray(ByVal theString As String, ByVal theSize As Integer) As String()
		Dim retVal As String() = Nothing
		If theString Is Nothing Then Return retVal
		If theSize = 0 Then Return {theString}
		If theSize >= theString.Length Then Return {theString}
		' The division is floating-point, so Ceiling counts a short final piece. "ABCDEFG" with
		' size 3 gives 3 pieces: "ABC", "DEF", "G".
		Dim pieceCount As Integer = CInt(Math.Ceiling(theString.Length / theSize))
		Dim StringLength As Integer = theString.Length
		ReDim retVal(pieceCount - 1)
		Dim startPosition As Integer = 0
		For ctr As Integer = 0 To pieceCount - 1
			' Only the last piece can be shorter than theSize. It takes whatever characters
			' remain.
			If StringLength - startPosition >= theSize Then
				retVal(ctr) = theString.Substring(startPosition, theSize)
			Else
				retVal(ctr) = theString.Substring(startPosition)
			End If
			startPosition = startPosition + theSize
		Next

		Return retVal
	End Function
#End Region

#Region "Form-Related"
	''' <summary>
	''' Types are matched exactly with GetType Is, so subclasses of either picker keep their style.
	''' </summary>
	Friend Sub ChangeDatePickerStyle(ByVal theForm As Form, ByVal theStyle As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle)
		Dim formControls As ArrayList = getAllControlsOnForm(theForm)
		If formControls IsNot Nothing Then
			For Each theControl As Control In formControls
				If theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker) Then
					TryCast(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker).Style = theStyle
				ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2) Then
					TryCast(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2).Style = theStyle
				End If
			Next
		End If
	End Sub
	''' <summary>
	''' Clears every supported control, whether it is editable or not.
	''' </summary>
	Public Sub ClearConrolsOnForm(ByVal theForm As Form)
		ClearConrolsOnForm(theForm, False)
	End Sub

	Public Sub ClearConrolsOnForm(ByVal theForm As Form, skipIfUnEditable As Boolean)
		' Any exception in a step is skipped and execution continues with the next statement, so
		' one failing control does not stop the rest from being cleared.
		On Error Resume Next
		Dim controlList As ArrayList = getAllControlsOnForm(theForm)

		' Matching is by exact type. When skipping is requested, pickers, text boxes, combos,
		' grids and check boxes are tested on Editable, RadioButton on Enabled and MaskedTextBox
		' on ReadOnly.
		For Each theControl As Control In controlList
			If theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker)
				If skipIfUnEditable AndAlso Not uctl.Editable Then Continue For
				With uctl
					' A picker showing today is first moved to tomorrow and only then cleared.
					' Pickers with any other value go straight to ClearDate.
					If .Value = Date.Today Then
						Dim d As Date = DateAdd(DateInterval.Day, 1, Date.Today)
						.Value = d
					End If

					.ClearDate()
				End With
			ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2 = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2)
				If skipIfUnEditable AndAlso Not uctl.Editable Then Continue For
				With uctl
					If .Value = Date.Today Then
						Dim d As Date = DateAdd(DateInterval.Day, 1, Date.Today)
						.Value = d
					End If

					.ClearDate()
				End With
			ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORTextBox) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORTextBox)
				If skipIfUnEditable AndAlso Not uctl.Editable Then Continue For
				uctl.Clear()
			ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORComboBox) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORComboBox = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORComboBox)
				If skipIfUnEditable AndAlso Not uctl.Editable Then Continue For
				' An index of -1 leaves the combo with no selected item.
				uctl.SelectedIndex = -1
			ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORGridNET) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORGridNET = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORGridNET)
				If skipIfUnEditable AndAlso Not uctl.Editable Then Continue For
				uctl.ClearGrid()
			ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORCheckBox) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORCheckBox = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORCheckBox)
				If skipIfUnEditable AndAlso Not uctl.Editable Then Continue For
				uctl.Checked = False
			ElseIf theControl.GetType Is GetType(System.Windows.Forms.RadioButton) Then
				Dim uctl As System.Windows.Forms.RadioButton = CType(theControl, System.Windows.Forms.RadioButton)
				If skipIfUnEditable AndAlso Not uctl.Enabled Then Continue For
				uctl.Checked = False
			ElseIf theControl.GetType Is GetType(System.Windows.Forms.MaskedTextBox) Then
				Dim uctl As System.Windows.Forms.MaskedTextBox = CType(theControl, System.Windows.Forms.MaskedTextBox)
				If skipIfUnEditable AndAlso uctl.ReadOnly Then Continue For
				uctl.Clear()
			End If
		Next
	End Sub
	''' <summary>
	''' Performs the same picker reset as ClearConrolsOnForm but touches no other control type. With
	''' no On Error here, an exception stops the loop.
	''' </summary>
	Public Sub ClearDatesOnForm(ByRef theForm As Form)
		Dim controlList As ArrayList = getAllControlsOnForm(theForm)

		For Each theControl As Control In controlList
			If theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker)
				With uctl
					If .Value = Date.Today Then
						Dim d As Date = DateAdd(DateInterval.Day, 1, Date.Today)
						.Value = d
					End If

					.ClearDate()
				End With
			ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2 = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2)
				With uctl
					If .Value = Date.Today Then
						Dim d As Date = DateAdd(DateInterval.Day, 1, Date.Today)
						.Value = d
					End If

					.ClearDate()
				End With
			End If
		Next
	End Sub
	Public Sub ClearDatesOnForm(ByRef theForm As Form, skipIfUnEditable As Boolean)
		Dim controlList As ArrayList = getAllControlsOnForm(theForm)

		For Each theControl As Control In controlList
			If theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker)
				' The check is the inverse of the Continue For test used above: a picker is
				' cleared unless skipping is on and it is not editable.
				If Not skipIfUnEditable OrElse uctl.Editable Then
					With uctl
						If .Value = Date.Today Then
							Dim d As Date = DateAdd(DateInterval.Day, 1, Date.Today)
							.Value = d
						End If

						.ClearDate()
					End With
				End If
			ElseIf theControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2) Then
				Dim uctl As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2 = CType(theControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2)
				If Not skipIfUnEditable OrElse uctl.Editable Then
					With uctl
						If .Value = Date.Today Then
							Dim d As Date = DateAdd(DateInterval.Day, 1, Date.Today)
							.Value = d
						End If

						.ClearDate()
					End With
				End If
			End If
		Next
	End Sub
	Public Function getAllControlsOnForm(ByVal theForm As Form) As ArrayList
		Return getAllControlsOnContainer(theForm, True)
	End Function
	''' <summary>
	''' Collects controls depth-first, adding each control before its children; a Panel holding two
	''' TextBoxes, then a Button, gives Panel, TextBox, TextBox, Button. The list is Static and
	''' shared by all calls. reset=True assigns a new list rather than clearing the old one, so
	''' lists returned earlier stay intact. Recursive calls pass False so they append to the same
	''' list, and their return value is ignored.
	''' </summary>
	Public Function getAllControlsOnContainer(ByVal container As Control, ByVal reset As Boolean) As ArrayList
		Static allCont As ArrayList = New ArrayList
		If reset Then allCont = New ArrayList
		For Each theControl As Control In container.Controls
			If theControl.Controls.Count = 0 Then
				allCont.Add(theControl)
			Else
				allCont.Add(theControl)
				getAllControlsOnContainer(theControl, False)
			End If
		Next
		Return allCont
	End Function
	Public Function getAllMenuItemsOnForm(ByVal theForm As Form) As ArrayList
		Dim allControls As ArrayList = getAllControlsOnForm(theForm)
		Dim retVal As ArrayList = New ArrayList
		For Each theControl As Control In allControls
			' Only controls whose exact type is MenuStrip are walked. AddRange copies their items
			' into this method's own list.
			If theControl.GetType Is GetType(MenuStrip) Then retVal.AddRange(GetAllMenuItemsOnMenuStrip(CType(theControl, MenuStrip), True))
		Next
		Return retVal
	End Function
	''' <summary>
	''' Top-level entries are not added themselves, only the items beneath them. Non-menu items such
	''' as separators are skipped at both levels.
	''' </summary>
	Public Function GetAllMenuItemsOnMenuStrip(ByVal theMenuStrip As MenuStrip, ByVal reset As Boolean) As ArrayList
		Static allMenuItems As ArrayList = New ArrayList
		If reset Then allMenuItems = New ArrayList
		For Each msi As ToolStripItem In theMenuStrip.Items
			If Not TypeOf msi Is ToolStripMenuItem Then Continue For
			' Passing True gives each top-level entry a fresh static list. AddRange copies it, so
			' the next entry's reset does not disturb what was already gathered.
			allMenuItems.AddRange(GetAllMenuItemsOnToolStripItem(msi, True))
		Next
		Return allMenuItems
	End Function
	''' <summary>
	''' The CType requires a ToolStripMenuItem, which both callers ensure through the TypeOf filter
	''' and the TryCast. Sub-items are added before their own children, and the recursion appends to
	''' the shared static list.
	''' </summary>
	Public Function GetAllMenuItemsOnToolStripItem(ByVal theToolStripItem As ToolStripItem, ByVal reset As Boolean) As ArrayList
		Static allTsi As ArrayList = New ArrayList
		If reset Then allTsi = New ArrayList
		Dim tsmi As ToolStripMenuItem = CType(theToolStripItem, ToolStripMenuItem)
		For Each msi As ToolStripItem In tsmi.DropDownItems
			Dim stsmi As ToolStripMenuItem = TryCast(msi, ToolStripMenuItem)
			If stsmi Is Nothing Then Continue For
			If stsmi.DropDownItems.Count = 0 Then
				allTsi.Add(stsmi)
			Else
				allTsi.Add(stsmi)
				GetAllMenuItemsOnToolStripItem(stsmi, False)
			End If
		Next
		Return allTsi
	End Function
	''' <summary>
	''' Modes other than the four listed return an empty string.
	''' </summary>
	Friend Function ModeString(ByVal mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE) As String
		Dim theString As String = ""
		Select Case mode
			Case TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DETAIL
				theString = "Add"
			Case TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EDIT
				theString = "Change"
			Case TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EXTEND
				theString = "Extend"
			Case TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.INQUIRY
				theString = "Inspect"
		End Select
		Return theString
	End Function
#End Region

#Region "Numbers and Dates"
	''' <summary>
	''' Mid is 1-based and returns only what exists, so the dashes are always inserted. "ABCDEFGHI"
	''' gives "ABC-DE-FGHI", and "ABCDE" gives "ABC-DE-".
	''' </summary>
	Friend Function FormatSSN(ByVal ssn As String) As String
		If ssn Is Nothing Then Return Nothing
		Dim retVal As StringBuilder = New StringBuilder
		retVal.Append(Mid(ssn, 1, 3))
		retVal.Append("-")
		retVal.Append(Mid(ssn, 4, 2))
		retVal.Append("-")
		retVal.Append(Mid(ssn, 6, 4))
		Return retVal.ToString
	End Function
	''' <summary>
	''' Characters 4 and 7 are dropped whatever they contain, so "ABC-DE-FGHI" returns "ABCDEFGHI".
	''' </summary>
	Friend Function UnformatSSN(ByVal formattedValue As String) As String
		If formattedValue Is Nothing Then Return Nothing
		Dim ssnStr As New StringBuilder
		Dim ssn As String = Nothing
		Try
			With ssnStr
				.Append(Mid(formattedValue, 1, 3))
				.Append(Mid(formattedValue, 5, 2))
				.Append(Mid(formattedValue, 8, 4))
				ssn = ssnStr.ToString
			End With
		Catch ex As Exception
			ssn = Nothing
		End Try
		Return ssn
	End Function

	''' <summary>
	''' The fiscal year runs from July 1 of the previous year to June 30 of the named year, so "24"
	''' expands to 2024 and starts in 2023. The upper bound is midnight, so a June 30 value with a
	''' later time of day falls outside.
	''' </summary>
	Public Function IsDateInFiscalYear(year As String, d As Date) As Boolean
		If String.IsNullOrEmpty(Trim(year)) Then Return False
		If Not IsNumeric(year) Then Return False
		year = getFullYear(year)
		Dim y As Integer = CInt(year)
		Dim yrBegin As Integer = y - 1
		Dim minD As Date = New Date(yrBegin, 7, 1)
		Dim maxD As Date = New Date(y, 6, 30)
		Return (d >= minD) And (d <= maxD)
	End Function

	''' <summary>
	''' Both ends of the range are inclusive.
	''' </summary>
	Friend Function IsDateInRange(ByVal mindate As DateTime, ByVal maxdate As DateTime, ByVal val As DateTime) As Boolean
		Return val >= mindate AndAlso val <= maxdate
	End Function
	''' <summary>
	''' Text of four or more characters keeps its first four. Shorter numbers map 50 and above to
	''' the 1900s and 0 to 49 to the 2000s, so "75" gives "1975", "24" gives "2024" and "7" gives
	''' "2007".
	''' </summary>
	Friend Function getFullYear(ByVal value As String) As String
		If String.IsNullOrEmpty(Trim(value)) Then Return Nothing
		If Not IsNumeric(value) Then Return Nothing
		If value.Length >= 4 Then Return value.Substring(0, 4)
		Try
			Dim yearNo As Integer = CInt(value)
			If yearNo > 49 Then
				Return "19" & value
			ElseIf yearNo < 10 Then
				' Zero-pads single digits to width 2 so that "7" becomes "07" before the "20"
				' prefix.
				value = GetFormattedNumericValue(yearNo, 0, 2)
			End If
			Return "20" & value
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	Friend Function getFullYear(ByVal value As Integer) As String
		Return getFullYear(CStr(value))
	End Function
	Public Function GetNextYear(ByVal fy As String) As String
		' The sum is an Integer that is converted to String on return. "99" expands to 1999 and
		' gives "2000".
		Return CInt(getFullYear(fy)) + 1
	End Function
	Public Function GetNextYear(ByVal fy As Integer) As String
		Return GetNextYear(CStr(fy))
	End Function
	Public Function GetPreviousYear(ByVal fy As String) As String
		Return CInt(getFullYear(fy)) - 1
	End Function
	Public Function GetPreviousYear(ByVal fy As Integer) As String
		Return GetPreviousYear(CStr(fy))
	End Function
	Public Function GetFutureYear(ByVal fy As String, ByVal gap As Integer) As String
		' A negative gap moves backward, and GetPastYear mirrors this with subtraction.
		Return CInt(getFullYear(fy)) + gap
	End Function
	Public Function GetFutureYear(ByVal fy As Integer, ByVal gap As Integer) As String
		Return GetFutureYear(CStr(fy), gap)
	End Function
	Public Function GetPastYear(ByVal fy As String, ByVal gap As Integer) As String
		Return CInt(getFullYear(fy)) - gap
	End Function
	Public Function GetPastYear(ByVal fy As Integer, ByVal gap As Integer) As String
		Return GetPastYear(CStr(fy), gap)
	End Function
	Friend Function ProcessSiteNumber(ByVal value As String) As String
		Try
			' CInt rounds with banker's rounding and "#0" drops leading zeros, so "007" gives "7"
			' and "2.5" gives "2". Text that cannot be converted returns Nothing.
			Return Format(CInt(value), "#0")
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' Returns Nothing when decimals are negative, maxLength is not positive, or decimals exceed
	''' maxLength. With decimals, the value is rounded and left unpadded. With zero decimals, it is
	''' padded with zeros to maxLength. Unparseable text counts as 0, as does decimal text on the
	''' integer path, so "12.7" with 0 decimals and width 4 gives "0000".
	''' </summary>
	Friend Function GetFormattedNumericValue(ByVal theValue As String, ByVal noOfDecimals As Integer, ByVal maxLength As Integer) As String
		If noOfDecimals < 0 Then Return Nothing
		If maxLength <= 0 Then Return Nothing
		If noOfDecimals > maxLength Then Return Nothing
		Try
			Dim d As Double = 0.0#
			Dim i As Integer = 0
			Dim s As String = Nothing
			Dim sWithOutFormat As String = Nothing
			Dim neg As Boolean = False
			If noOfDecimals > 0 Then
				Double.TryParse(theValue, d)
				neg = d < 0
				s = "0." & New String("0"c, noOfDecimals)
				sWithOutFormat = Format(d, s)
			Else
				Integer.TryParse(theValue, i)
				neg = i < 0
				s = New String("0"c, maxLength)
				sWithOutFormat = Format(i, s)
			End If

			' Example: "12345.678" with 2 decimals and width 6 formats as "12345.68" and keeps the
			' last six characters, "345.68".
			If sWithOutFormat.Length > maxLength Then
				'just chop off the leading characters
				Dim startPos As Integer = sWithOutFormat.Length - maxLength
				sWithOutFormat = sWithOutFormat.Substring(startPos)
			End If
			' Restores a sign cut off by the chop. -42 at width 5 formats as "-00042", is cut to
			' "00042" and returned as "-00042", one character longer than maxLength.
			If neg AndAlso sWithOutFormat.Substring(0, 1) <> "-" Then
				sWithOutFormat = "-" & sWithOutFormat
			End If
			Return sWithOutFormat
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' Each typed overload converts the value with CStr and reuses the String overload's parsing.
	''' </summary>
	Friend Function GetFormattedNumericValue(ByVal theValue As Integer, ByVal noOfDecimals As Integer, ByVal maxLength As Integer) As String
		Return GetFormattedNumericValue(CStr(theValue), noOfDecimals, maxLength)
	End Function
	Friend Function GetFormattedNumericValue(ByVal theValue As Double, ByVal noOfDecimals As Integer, ByVal maxLength As Integer) As String
		Return GetFormattedNumericValue(CStr(theValue), noOfDecimals, maxLength)
	End Function
	Friend Function GetFormattedNumericValue(ByVal theValue As Decimal, ByVal noOfDecimals As Integer, ByVal maxLength As Integer) As String
		Return GetFormattedNumericValue(CStr(theValue), noOfDecimals, maxLength)
	End Function
	Public Function GetAge(ByVal BeginDate As Date, ByVal EndDate As Date) As Integer
		If Not IsDate(BeginDate) Then
			Return 0
		End If
		If Not IsDate(EndDate) Then
			Return 0
		End If
		Dim theAge As Integer = 0
		' An EndDate earlier than BeginDate gives a negative age.
		theAge = EndDate.Year - BeginDate.Year
		'if before the birth month, or in the birth month but before the day, subtract 1
		If ((EndDate.Month < BeginDate.Month) Or ((EndDate.Month = BeginDate.Month) And (EndDate.Day < BeginDate.Day))) Then theAge -= 1
		Return theAge
	End Function
#End Region

End Module
