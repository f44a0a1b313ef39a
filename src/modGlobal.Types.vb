' Shared helpers and small value types for the module: enums for update, placement and colour
' modes; records that pair an allocation with its update action; fixed-width employee keys; and
' two settings classes that parse a two-character flag-plus-digit string and rebuild it in
' ToString. Other routines end pending DataRow edits, turn packed integers and date strings into
' display text, fill combos with states or countries, and reset common input controls. The
' most-recently-used account routines share __mruAccounts. The add routines normalise an account
' through a TELTANORAccountClass set up for the district and move it to the front of that list.
' The load routines copy the list into account controls.
Imports System.Text
Imports TELTANORSystem
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Partial Module modGlobal

    Enum UpdateMode
        Add = 0
        Change = 1
        Delete = 2
    End Enum

    Enum PlacementMode
        Enhanced = 1
        Standard = 0
    End Enum

    Enum ColorMode
        WindowsColors = 0
        BasicColors = 1
    End Enum

    ''' <summary>
    ''' Pairs an allocation record with the action (add, change or delete) that is to be applied to
    ''' it.
    ''' </summary>
    Structure Allocation
        Dim UpdateMode As UpdateMode
        Dim Record As PERPAY.PC_ASN_ALLOCATION
    End Structure

    Friend Structure SalarySchedule
        Dim District As String
        Dim Year As String
        Dim ScheduleNumber As String
        Dim ModelNumber As String
        Dim Name As String
        Dim Type As String
        Dim RFU As String
    End Structure

    Structure LittleEmp
        Dim DiNo As String
        Dim SSN As String
        Dim Extref As String

        ''' <summary>
        ''' Builds a key from three parts: two positions for DiNo, a literal "0", then nine
        ''' positions for either SSN or Extref. DiNo is blanked only when it is Nothing, while SSN
        ''' and Extref are blanked when Trim gives "", which also covers Nothing. When Extref is
        ''' used, six characters are requested and three spaces follow, so the field takes the same
        ''' nine positions as SSN.
        ''' </summary>
        Public Function AsString(ByVal UseExtref As Boolean) As String
            Dim sb As New StringBuilder()

            If DiNo Is Nothing Then
                sb.Append(Space(2))
            Else
                sb.Append(GetFixedLengthString(DiNo, 2, "0"c, False))
            End If

            sb.Append("0")

            If Not UseExtref Then

                If Trim(SSN) = "" Then
                    sb.Append(Space(9))
                Else
                    sb.Append(GetFixedLengthString(SSN, 9, " "c, True))
                End If
            Else

                If Trim(Extref) = "" Then
                    sb.Append(Space(9))
                Else
                    sb.Append(GetFixedLengthString(Extref, 6, "0"c, False))
                    sb.Append(Space(3))
                End If
            End If

            Return sb.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' allnodes is Static, so it lives across calls. The recursive calls omit reset and so add to
    ''' the same collection, giving a depth-first, pre-order list of every descendant but not n
    ''' itself. A top-level caller must pass reset = True, or the nodes from earlier calls stay at
    ''' the front. The collection returned is that shared instance.
    ''' </summary>
    Public Function getAllSubNodesOfTreeView(n As TreeNode, Optional reset As Boolean = False) As ICollection
        Static allnodes As New Collection
        If reset Then allnodes = New Collection
        For Each no As TreeNode In n.Nodes
            allnodes.Add(no)
            getAllSubNodesOfTreeView(no)
        Next
        Return allnodes
    End Function

    Public Class BlinkSetting
        Implements ICloneable
        ''' <summary>
        ''' Parsed from a two-character string: the first character is a yes/no flag and the second
        ''' is a digit. A digit that fails TryParse gives 0, which the setter turns into the default
        ''' 3. A "7" is clamped to 5.
        ''' </summary>
        Private _blinkInterval As Integer = 3
        Sub New(str As String)
            str = GetFixedLengthString(str, 2)
            Me.WillBlink = HPYesNoToBoolean(str.Substring(0, 1))
            Dim blinkInt As Integer = 0
            Integer.TryParse(str.Substring(1, 1), blinkInt)
            Me.BlinkInterval = blinkInt
        End Sub
        Public Property WillBlink As Boolean
        ''' <summary> Valid values 1-5 </summary>
        Public Property BlinkInterval As Integer
            Get
                Return _blinkInterval
            End Get
            Set(ByVal VALUE As Integer)
                ' Anything at zero or below falls back to 3, and anything above 5 is capped at 5.
                ' The stored value therefore always stays in 1–5 and is a single digit in
                ' ToString.
                If VALUE <= 0 Then _blinkInterval = 3 : Exit Property
                If VALUE > 5 Then _blinkInterval = 5 : Exit Property
                _blinkInterval = VALUE
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return (String.Empty & BooleanToHPYesNo(Me.WillBlink)) & Me.BlinkInterval.ToString
        End Function

        ''' <summary>
        ''' Every field is a value type (Integer and Boolean), so the shallow MemberwiseClone gives
        ''' an independent copy.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
    End Class

    Public Class IndentationSetting
        Implements ICloneable
        ''' <summary>
        ''' Same two-character layout as BlinkSetting, but the range is 1–9 and the default is 1. A
        ''' "0" or a non-digit in the second position becomes 1.
        ''' </summary>
        Private _indentationLevel As Integer = 1
        Sub New(str As String)
            str = GetFixedLengthString(str, 2)
            Me.WillIndent = HPYesNoToBoolean(str.Substring(0, 1))
            Dim outValue As Integer = 0
            Integer.TryParse(str.Substring(1, 1), outValue)
            Me.IndentationLevel = outValue
        End Sub
        Public Property WillIndent As Boolean
        Public Property IndentationLevel As Integer
            Get
                Return _indentationLevel
            End Get
            Set(ByVal VALUE As Integer)
                If VALUE <= 0 Then _indentationLevel = 1 : Exit Property
                If VALUE > 9 Then _indentationLevel = 9 : Exit Property
                _indentationLevel = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Gives 1 whenever indentation is off, but leaves IndentationLevel alone, so the chosen
        ''' level comes back when WillIndent is set again.
        ''' </summary>
        Public ReadOnly Property EffectiveIndentationLevel As Integer
            Get
                If Me.WillIndent Then
                    Return Me.IndentationLevel
                End If
                Return 1
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return (String.Empty & BooleanToHPYesNo(Me.WillIndent)) & Me.IndentationLevel.ToString
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
    End Class

    Friend Sub DataSetForceChangedRowsToUpdate(ByVal ds As DataSet)
        Try
            ' this forces any changed rows to be updated when the dataadapter updates the data
            ' If this is not done, random rows get updated
            If ds Is Nothing Then Exit Sub
            Dim i0 As Integer, i1 As Integer
            For i0 = 0 To ds.Tables.Count - 1
                For i1 = 0 To ds.Tables(i0).Rows.Count - 1
                    ' A Proposed version exists only while a row is mid-edit; EndEdit moves those
                    ' values into Current so a DataAdapter update sees the row as modified. Any
                    ' exception is passed on to the caller.
                    If ds.Tables(i0).Rows(i1).HasVersion(DataRowVersion.Proposed) Then _
                    ds.Tables(i0).Rows(i1).EndEdit()
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Friend Sub DataTableForceChangedRowsToUpdate(ByVal dt As DataTable)
        Try
            ' this forces any changed rows to be updated when the dataadapter updates the data
            ' If this is not done, random rows get updated
            If dt Is Nothing Then Exit Sub
            Dim i1 As Integer
            ' The loop only ends edits and never adds or removes rows, so indexing by count stays
            ' valid for the whole loop.
            For i1 = 0 To dt.Rows.Count - 1
                ' As in the DataSet version, only rows still in edit are ended; here errors
                ' are swallowed.
                If dt.Rows(i1).HasVersion(DataRowVersion.Proposed) Then _
                dt.Rows(i1).EndEdit()
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each step of fontWeight adds 1.5 points above 8.25. For example, 3 gives 8.25 + 2 × 1.5 =
    ''' 11.25. Both 1 and any value of 0 or below give 8.25.
    ''' </summary>
    Public Function GetActualFontSize(ByVal fontWeight As Integer) As Single
        Dim lowEndFont As Single = 8.25, increment As Single = 1.5
        Dim actualSize As Single = lowEndFont

        If fontWeight > 0 Then actualSize = lowEndFont + (fontWeight - 1) * increment

        Return actualSize
    End Function

    Friend Sub SetupGridAcct(ByRef Grid As TELTANORGridNET, ByVal Districtin As DISTRICT)

        ' Clears the grid's account settings first, so nothing from a previous district stays
        ' before the per-field length, delimiter, fill character and numeric flags are copied in.
        Grid.GlobalAccountClass.ClearAcctInfo()
        Grid.GlobalAccountClass.AllowQuestionMark = True
        Grid.GlobalAccountClass.AllowLookUp = False
        Grid.GlobalAccountClass.AllowDropList = False
        Grid.GlobalAccountClass.FldCount = Districtin.AcNoFields
        For i As Integer = 0 To Districtin.AcNoFields
            Grid.GlobalAccountClass.FldLen(i) = Districtin.AcFieldLen(i)
            Grid.GlobalAccountClass.FldDelimiter(i) = CChar(Districtin.AcFieldDelim(i))
            Grid.GlobalAccountClass.FldDefaultFillChar(i) = "?"c
            ' The type code is compared in upper case, so "a" and "A" both mark a field as
            ' alphanumeric. Any other code makes the field numeric.
            If UCase(Districtin.AcFieldType(i)) = "A" Then
                Grid.GlobalAccountClass.FldNumeric(i) = False
            Else
                Grid.GlobalAccountClass.FldNumeric(i) = True
            End If
        Next
        Dim fillChar As String = ""
        ' Builds a string of AcctclassLen spaces as the preset for all fields. A length of 0 gives
        ' an empty string.
        fillChar = fillChar.PadRight(Districtin.AcctclassLen, " "c)
        Grid.GlobalAccountClass.FldPresetAllFields = fillChar
        ' Setup runs only after every field property above has been assigned, and the district is
        ' stored on the grid afterwards.
        Grid.GlobalAccountClass.Setup()
        Grid.GlobalGLDSYSDistrict = Districtin

    End Sub

    Public Function HPTimeToStr(ByVal intTime As Integer, Optional ByVal IncludeSeconds As Boolean = True, Optional ByVal AMPM As Boolean = True, Optional ByVal ReturnValueIfZero As String = "") As String
        Try
            ' intTime packs a time as HHMMSS. For example, 143005 gives hr 14, min 30 and sec 5,
            ' which comes out as "2:30:05 PM" by default. Zero, or any exception, returns
            ' ReturnValueIfZero.
            If intTime = 0 Then Return ReturnValueIfZero
            Dim hr As Integer = CInt(Fix(intTime / 10000))
            Dim min As Integer = CInt(Fix((intTime - hr * 10000) / 100))
            Dim sec As Integer = Fix((intTime - hr * 10000) - min * 100)
            Dim ttyp As String = " AM"
            ' A first-pass hour of 100 or more means intTime is at least 1,000,000. It is then
            ' read as HHMMSSCC with hundredths, and IncludeSeconds and AMPM are ignored. For
            ' example, 14300512 gives "14:30:05.12".
            If hr >= 100 Then
                hr = CInt(Fix(intTime / 1000000))
                min = CInt(Fix((intTime - hr * 1000000) / 10000))
                sec = CInt(Fix((intTime - hr * 1000000 - min * 10000) / 100))
                Dim int_cent As Integer = Fix(((intTime - hr * 1000000) - min * 10000) - sec * 100)
                Return hr.ToString & ":" & Format(min, "00") & ":" & Format(sec, "00") & "." & Format(int_cent, "00")
            End If
            If AMPM Then
                ' Hour 0 becomes 12 AM. Hours from 24 are wound back by 24, so 24 gives 12 AM and
                ' 25 gives 1 AM. Hour 12 stays 12 and is marked PM.
                If hr = 0 Then
                    hr = 12
                ElseIf hr >= 24 Then
                    hr -= 24
                    If hr = 0 Then hr = 12
                ElseIf hr >= 12 Then
                    ttyp = " PM"
                End If
                If hr > 12 Then hr -= 12
            Else
                ttyp = ""
            End If
            If IncludeSeconds Then
                Return hr.ToString & ":" & Format(min, "00") & ":" & Format(sec, "00") & ttyp
            Else
                Return hr.ToString & ":" & Format(min, "00") & ttyp
            End If
        Catch
        End Try
        Return ReturnValueIfZero
    End Function

    Public Sub LoadStatesInComboDatatable(ByVal theCombo As TELTANORComboBox, ByVal InlcudeBlankLine As Boolean)
        ' Every stage has its own empty Catch, so a failure in one stage still lets the later
        ' stages run. The combo can end up bound to a partly filled table.
        Dim t As New DataTable("")
        Try
            t.Clear()
            t.Columns.Add("Value", Type.GetType("System.String"))
            t.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception

        End Try
        Try
            Dim r As DataRow
            ' The optional blank row uses a single space for both columns and is added before the
            ' state rows, so it is listed first.
            If InlcudeBlankLine Then
                r = t.NewRow
                r("Value") = " "
                r("Description") = " "
                t.Rows.Add(r)
            End If
            For Each y In GetStateCodes()
                r = t.NewRow
                ' Each state code serves as both the stored value and the displayed text.
                r("Value") = y
                r("Description") = y
                t.Rows.Add(r)
            Next
        Catch ex As Exception
        End Try
        Try
            theCombo.DataSource = t
            theCombo.DisplayMember = "Description"
            theCombo.ValueMember = "Value"
        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadCountriesInComboDatatable(ByVal theCombo As TELTANORComboBox, ByVal InlcudeBlankLine As Boolean)
        ' The blank row is inserted into this Copy, so the table that GetCountries returned never
        ' gains it. Inserting at index 0 places the blank entry first.
        Dim t As DataTable = GlobalDataTables.Countries.GetCountries.Copy
        Try
            If InlcudeBlankLine Then
                Dim r As DataRow = t.NewRow
                r("code") = "  "
                r("name") = String.Empty
                t.Rows.InsertAt(r, 0)
            End If
        Catch ex As Exception

        End Try
        Try
            theCombo.DataSource = t
            theCombo.DisplayMember = "name"
            theCombo.ValueMember = "code"
        Catch ex As Exception

        End Try
    End Sub

    Friend Function ConvertMMDDYYtoMMDDCCYY(ByVal strDate As String) As String

        Try
            Dim strCent As String = "20"

            ' The two-digit year is read from positions 7–8, so the input must be at least 8
            ' characters (for example MM/DD/YY). A year above 50 gets century 19, and 50 or below
            ' gets 20: 99 becomes 1999, while 05 and 50 become 2005 and 2050. A short or
            ' non-numeric year makes CInt throw, and the string is returned unchanged.
            If CInt(Mid(strDate, 7, 2)) > 50 Then
                strCent = "19"
            End If

            strDate = Mid(strDate, 1, 6) & strCent & Mid(strDate, 7, 2)
        Catch ex As Exception

        End Try
        Return strDate
    End Function

    Friend Function GetMonthName(ByVal pMonth As Integer) As String
        Dim strMonth As String = ""

        ' Gives a three-letter abbreviation for 1–12 and an empty string for any other value.
        Select Case pMonth

            Case 1
                strMonth = "Jan"
                Exit Select

            Case 2
                strMonth = "Feb"
                Exit Select

            Case 3
                strMonth = "Mar"
                Exit Select

            Case 4
                strMonth = "Apr"
                Exit Select

            Case 5
                strMonth = "May"
                Exit Select

            Case 6
                strMonth = "Jun"
                Exit Select

            Case 7
                strMonth = "Jul"
                Exit Select

            Case 8
                strMonth = "Aug"
                Exit Select

            Case 9
                strMonth = "Sep"
                Exit Select

            Case 10
                strMonth = "Oct"
                Exit Select

            Case 11
                strMonth = "Nov"
                Exit Select

            Case 12
                strMonth = "Dec"
                Exit Select

            Case Else

        End Select

        Return strMonth
    End Function

    Friend Function FixDate(ByVal strDate As String) As String
        ' Rearranges CCYYMMDD into MM/DD/CCYY. Mid returns "" beyond the end of the string, so
        ' short input still returns the slashes.
        strDate = Mid(strDate, 5, 2) & "/" & Mid(strDate, 7, 2) & "/" & Mid(strDate, 1, 4)
        Return strDate
    End Function

    Friend Function FixDateMMDDCCYY(ByVal strDate As String) As String
        ' Inserts slashes into MMDDCCYY to give MM/DD/CCYY, using the same Mid behaviour on short
        ' input.
        strDate = Mid(strDate, 1, 2) & "/" & Mid(strDate, 3, 2) & "/" & Mid(strDate, 5, 4)
        Return strDate
    End Function

#Region "  Most-recently-used accounts  "

    'Acc Code
    Friend Sub AddAccountToAccountClassCombo(ByRef qac As TELTANORAccountClass, ByVal acct As String, ByRef DistRecord As GLDSYS.DISTRICT)
        'Add account of new/changed record to list
        Dim aCL As TELTANORAccountClass, fnd As Boolean
        If Trim(acct) = "" Then Exit Sub
        Try
            ' A throwaway account class set up for the district turns acct into its full formatted
            ' text. The combo search then matches either the raw text or the formatted text.
            aCL = New TELTANORAccountClass
            SetUpAccountClass(aCL, DistRecord)
            aCL.SetAccountText = acct

            Dim acctFull As String = aCL.GetAccountText()
            'See if acct is already in combo.
            For i As Integer = 0 To qac.Items.Count - 1
                Dim qli As SharedClasses.TELTANORListItem = TryCast(qac.Items(i), SharedClasses.TELTANORListItem)
                If qli IsNot Nothing Then
                    If qli.ListItemObject.ToString = acct OrElse qli.ListItemObject.ToString = acctFull Then
                        fnd = True
                        Exit For
                    End If
                End If
            Next

            If fnd = False Then
                'Account was not found, so add it
                qac.AddItem(acctFull)
                ' The last item, just added by AddItem, is captured before shifting, because the
                ' first shift overwrites the last slot. For example, [A,B,C] plus D becomes
                ' [A,B,C,D], then [A,A,B,C] after the shift, then [D,A,B,C].
                Dim qliLast As SharedClasses.TELTANORListItem = TryCast(qac.Items(qac.Items.Count - 1), SharedClasses.TELTANORListItem)
                For i As Integer = qac.Items.Count - 1 To 1 Step -1
                    'Move all items down to make the top of the combo list the new/edited item added above as item 0
                    Dim qli As SharedClasses.TELTANORListItem = TryCast(qac.Items(i - 1), SharedClasses.TELTANORListItem)
                    qac.Items(i) = qli
                Next
                'Now set item 0 to the item just added which is the last item in the combo list
                qac.Items(0) = qliLast
            End If

            Try
                'Update the AccountClass array control that is used to populate the account combo list on grids
                If __mruAccounts.Contains(acctFull) Then __mruAccounts.Remove(acctFull)
                __mruAccounts.Insert(0, acctFull)
            Catch ex As Exception
                'Something went wrong updating the AccountClass array control that is used to populate the acct combo list on grids
            End Try
        Catch ex As Exception
            'Something went wrong adding the account to the combo list on the file maintenance screen
        End Try

    End Sub

    'Acc Code
    Friend Sub AddAccountToGlobalAccountList(ByVal acct As String, ByRef DistRecord As GLDSYS.DISTRICT)
        'Add account of new/changed record to list
        Try
            Dim aCL As TELTANORAccountClass
            ' Does the same normalisation and moves the account to the front of the shared list,
            ' but without touching any combo. Blank input changes nothing.
            If Trim(acct) = "" Then Exit Sub
            aCL = New TELTANORAccountClass
            SetUpAccountClass(aCL, DistRecord)
            aCL.SetAccountText = acct
            Try
                'Update the AccountClass array control that is used to populate the account combo list on grids
                If __mruAccounts.Contains(aCL.GetAccountText) Then __mruAccounts.Remove(aCL.GetAccountText)
                __mruAccounts.Insert(0, aCL.GetAccountText)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub

    'Acc Code
    Friend Sub InitialLoadOfAccountClass(ByRef qac As TELTANORAccountClass)
        Try
            ' With no list, or an empty one, the control keeps whatever items it already has.
            ' Otherwise it receives an array copy of the list in most-recent-first order.
            If __mruAccounts Is Nothing OrElse __mruAccounts.Count = 0 Then Exit Sub
            qac.LoadList(__mruAccounts.ToArray)
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub LoadGridAccountClass(ByRef acctClassCtrl As TELTANORAccountClass)
        Try
            With acctClassCtrl
                ' Behaves the same way as InitialLoadOfAccountClass.
                If __mruAccounts Is Nothing OrElse __mruAccounts.Count = 0 Then Exit Sub
                .LoadList(__mruAccounts.ToArray)
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Public Sub ClearControls2(ByVal controls As Control.ControlCollection)
        ' Only the controls directly in the given collection are reset. Controls nested inside
        ' containers in it are not visited.
        For Each c As Control In controls
            If TypeOf c Is TELTANORTextBox Then
                c.Text = ""
            End If
            If TypeOf c Is MaskedTextBox Then
                c.Text = ""
            End If
            If TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = False
            End If
            If TypeOf c Is TELTANORCheckBox Then
                CType(c, TELTANORCheckBox).Checked = False
            End If
            ' An account-class control is set to the default account rather than blanked. The
            ' ElseIf means such a control never also gets the index-0 combo selection.
            If TypeOf c Is TELTANORAccountClass Then
                CType(c, TELTANORAccountClass).ClipText = EntryPoint.strDefaultAcct
            ElseIf TypeOf c Is TELTANORComboBox Then
                CType(c, TELTANORComboBox).SelectedIndex = 0
            End If
            If TypeOf c Is TELTANORDateTimePicker Then
                CType(c, TELTANORDateTimePicker).ClearDate()
            End If
            If TypeOf c Is TELTANORDateTimePicker2 Then
                CType(c, TELTANORDateTimePicker2).ClearDate()
            End If
        Next
    End Sub

    Friend Function getMMDDCCYYStringFromDate(ByVal theDate As Date) As String
        ' A zero date gives eight spaces, the same width as the MMddyyyy text.
        If isZeroDate(theDate) Then Return Space(8)
        Return theDate.ToString("MMddyyyy")
    End Function

    'HR Code
    Friend Function ServerResponse(ByRef BooToCheckFor As Boolean) As Boolean
        ' Pumps the message loop until something run during DoEvents sets the flag to True, and it
        ' always returns True. The flag must be passed as a variable or field: a property argument
        ' is copied, so changes made during the loop would not be seen.
        While Not BooToCheckFor
            Application.DoEvents()
        End While
        Return True
    End Function

    Friend Function IsSiteAllowed(ByVal strSite As String) As Boolean
        ' Only a site equal to TELTANORClass.UserSite is allowed.
        If strSite = TELTANORClass.UserSite Then Return True
        Return False

    End Function


End Module
