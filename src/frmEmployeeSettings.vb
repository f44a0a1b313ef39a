' Edits employee display settings in a modal dialog. These are per-employee back and fore colors
' in two palettes, the number of employee slots, grid highlight colors, tree colors and font
' sizes, and blink and indentation options for a sample employee panel. Load copies the global
' hatch-color arrays and settings into private fields, the Show* methods push those fields into
' buttons and previews, and the handlers update buttons and fields as the user edits. OK runs
' SaveData, which reads the remaining colors back from their buttons and checks that each color
' group is distinct for the active palette. Only after that check passes does it write the globals
' and settings, persist them, and restyle the main form's grid and tree and the list editor's
' tree. A sample Employee built in the constructor is painted by PaintMessagePanel, and a timer
' blinks its termination text so the blink and indent choices can be previewed live.
Option Explicit On

Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures

Friend Class frmEmployeeSettings
    ''' <summary>
    ''' Color dialog used for every Windows-palette pick, and for the highlight and tree buttons in
    ''' either palette; it is seeded with the clicked button's current BackColor before each use.
    ''' </summary>
    Private WithEvents _CDL As New ColorDialog

    ''' <summary>
    ''' Picker used only in basic-palette mode, and only for the numbered employee back-color and
    ''' fore-color buttons.
    ''' </summary>
    Private _16ColorPicker As New frm16ColorPicker

    ''' <summary>
    ''' Upper bound offered in cmbMaxEmployees; ShowMaxEmps lists the values 1 through this number.
    ''' </summary>
    Private _MaxEmployeesLimit As Integer
    ''' <summary>
    ''' Number of employee slots in use, 1-based; it limits which buttons are shown, which colors
    ''' ShowColors applies and which pairs the validators compare.
    ''' </summary>
    Private _MaxEmployees As Integer

    ''' <summary>
    ''' Working copies of the global hatch arrays, so edits stay local until SaveData passes
    ''' validation; index N-1 belongs to the button whose Tag is N.
    ''' </summary>
    Private _EmployeeColors() As Color
    Private _Employee16Colors() As Color

    Private _EmployeeForeColors() As Color
    Private _Employee16ForeColors() As Color

    ''' <summary>
    ''' Highlight and tree colors are loaded here but then live in their buttons' BackColor while
    ''' the dialog is open; SaveData copies them back before validating.
    ''' </summary>
    Private _GridHighlightBackColor As Color
    Private _GridHighlightForeColor As Color

    ''' <summary>
    ''' Stays False until Load has filled the combo and the palette option buttons, so the change
    ''' events raised during that setup do not call ShowColors early.
    ''' </summary>
    Private _CallShowColors As Boolean = False

    ''' <summary>
    ''' Set by ShowForm before the dialog shows, then kept in step with optWindows and optBasic; it
    ''' picks the arrays, validator and picker in use.
    ''' </summary>
    Private _EmpColorMode As ColorMode = ColorMode.WindowsColors
    Private Const ERR As String = "Duplicate colors found. Please choose unique colors."

    Private _MainTreeBackColor As Color
    Private _MainTreeForeColor As Color

    Private _EmpListTreeBackColor As Color
    Private _EmpListTreeForeColor As Color

    ''' <summary>
    ''' Font weight codes are 1 (standard), 2 (medium) and 3 (large), as mapped by
    ''' GetMainTreeFontWeight and ShowFontWeightSettings.
    ''' </summary>
    Private _MainTreeFontBold As Boolean
    Private _MainTreeFontWeight As Integer
    Private _EmpListTreeFontBold As Boolean
    Private _EmpListTreeFontWeight As Integer

    ''' <summary>
    ''' Clones of the global blink and indentation settings, so the live preview can change them
    ''' without touching the saved values until OK.
    ''' </summary>
    Private _blinkIntervalSettings As BlinkSetting
    Private _indentationSettings As IndentationSetting

    ''' <summary>
    ''' Drives the blink preview; SetBlinkTimer enables it and sets its period, and FormClosing
    ''' stops it.
    ''' </summary>
    Private WithEvents blinkTimer As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Sample employee drawn in lblSampleEmployeeInfo; the blink tick toggles its TerminationDate
    ''' so the termination text appears and disappears.
    ''' </summary>
    Public CurrentEmployee As New Employee(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, "123456789")

    ''' <summary>
    ''' Fills the sample employee with fixed placeholder values; setting TerminationDate to today
    ''' makes the termination text show in the preview from the start.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Try
            With CurrentEmployee
                .LastName = "Last"
                .MiddleInitial = "M"
                .FirstName = "First"
                .ExternalRefNumber = "123456"
                .TerminationDate = Date.Today
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stops the blink timer so no Tick, which repaints controls and pumps messages, runs while the
    ''' form is closing.
    ''' </summary>
    Private Sub frmEmployeeSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If blinkTimer.Enabled Then
                blinkTimer.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Order matters here. InitializeData must fill the fields before any Show* call reads them,
    ''' and ShowColors runs once explicitly after _CallShowColors is set, because the combo and
    ''' option changes raised above skip it.
    ''' </summary>
    Private Sub frmEmployeeSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
        InitializeData()
        ShowMaxEmps()
        ' Checking an option raises optWindows_CheckedChanged, which writes the same mode back
        ' into _EmpColorMode.
        If _EmpColorMode = ColorMode.WindowsColors Then
            optWindows.Checked = True
        Else
            optBasic.Checked = True
        End If
        _CallShowColors = True
        ShowColors()
        ShowHighlightColors()
        ShowMainTreeColors()
        ShowEmpListTreeColors()
        ShowFontBoldSettings()
        ShowFontWeightSettings()
        ' The previews are built from the button colors that the preceding Show* calls just set,
        ' so they must come after them.
        ShowSearchGridPreview()
        ShowMainTreePreview()
        ShowEmpListTreePreview()
        ShowBlinkSettings()
        ShowIndentationSettings()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Maps the zero-based selection to a 1-based count; for example, choosing the fourth entry "4"
    ''' at index 3 gives _MaxEmployees = 4.
    ''' </summary>
    Private Sub cmbMaxEmployees_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMaxEmployees.SelectedIndexChanged
        Dim i As Integer
        i = cmbMaxEmployees.SelectedIndex
        ' A cleared selection (index -1) leaves the count unchanged.
        If i >= 0 Then _MaxEmployees = i + 1
        If _CallShowColors Then ShowColors()
    End Sub

    ''' <summary>
    ''' The dialog closes only when SaveData returns True; a failed color check shows its message
    ''' and keeps the form open with all edits intact.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If SaveData() Then Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps each fore-color sample button's background equal to its employee's back color, so the
    ''' fore color is previewed against the real background.
    ''' </summary>
    Private Sub btnEmp1_BackColorChanged(sender As Object, e As EventArgs) Handles btnEmp2.BackColorChanged, btnEmp9.BackColorChanged, btnEmp8.BackColorChanged, btnEmp7.BackColorChanged, btnEmp6.BackColorChanged, btnEmp5.BackColorChanged, btnEmp4.BackColorChanged, btnEmp3.BackColorChanged, btnEmp10.BackColorChanged, btnEmp1.BackColorChanged
        Dim str As String
        ' Takes every character after "btnEmp" as the slot number; for example, "btnEmp7" gives
        ' "btnEmpFC7" and "btnEmp10" gives "btnEmpFC10".
        str = "btnEmpFC" & CType(sender, Button).Name.Substring(6)
        Me.GroupBox2.Controls.Item(str).BackColor = CType(sender, Button).BackColor
    End Sub

    ''' <summary>
    ''' Every color button in the dialog shares this handler; ChangeColorHandler tells them apart by
    ''' name and by Tag.
    ''' </summary>
    Private Sub btnEmp1_Click(sender As Object, e As EventArgs) Handles btnEmpFC9.Click, btnEmpFC4.Click, btnEmpFC3.Click, btnEmpFC2.Click, btnEmpFC10.Click, btnEmpFC1.Click, btnEmpFC7.Click, btnEmpFC6.Click, btnEmpFC5.Click, btnEmpFC8.Click, btnEmp8.Click, btnEmp4.Click, btnEmp1.Click, btnListTreeForeColor.Click, btnListTreeBackColor.Click, btnMainTreeForeColor.Click, btnMainTreeBackColor.Click, btnHighlightForeColor.Click, btnHighlightBackColor.Click, btnEmp3.Click, btnEmp5.Click, btnEmp2.Click, btnEmp6.Click, btnEmp7.Click, btnEmp9.Click, btnEmp10.Click
        ChangeColorHandler(sender, e)
    End Sub

    ''' <summary>
    ''' Both options raise this event on every switch, once for the one being cleared and once for
    ''' the one being set, and each run recomputes the mode from optWindows alone.
    ''' </summary>
    Private Sub optWindows_CheckedChanged(sender As Object, e As EventArgs) Handles optBasic.CheckedChanged, optWindows.CheckedChanged
        If optWindows.Checked Then
            _EmpColorMode = ColorMode.WindowsColors
        Else
            _EmpColorMode = ColorMode.BasicColors
        End If
        If _CallShowColors Then ShowColors()
    End Sub

    ''' <summary>
    ''' Rebuilds the preview font from the tree's family at the size for the selected weight code,
    ''' then applies bold or regular, so the size and boldness choices combine.
    ''' </summary>
    Private Sub chkMainTreeBold_CheckedChanged(sender As Object, e As EventArgs) Handles chkMainTreeBold.CheckedChanged, chkEmpListTreeBold.CheckedChanged
        Try
            Dim clickedChkBox As CheckBox = DirectCast(sender, CheckBox)
            Dim setBoldFont As Boolean = clickedChkBox.Checked
            If clickedChkBox Is chkMainTreeBold Then 'Main tree settings
                With treeMain
                    Dim fontSize As Single = GetActualFontSize(GetMainTreeFontWeight)
                    Dim f As Font = New Font(.Font.FontFamily, fontSize)
                    If setBoldFont Then
                        .Font = New Font(f, FontStyle.Bold)
                    Else
                        .Font = New Font(f, FontStyle.Regular)
                    End If
                End With
            ElseIf clickedChkBox Is chkEmpListTreeBold Then 'Employee List tree settings
                With treeEmpList
                    Dim fontSize As Single = GetActualFontSize(GetEmpListTreeFontWeight)
                    Dim f As Font = New Font(.Font.FontFamily, fontSize)
                    If setBoldFont Then
                        .Font = New Font(f, FontStyle.Bold)
                    Else
                        .Font = New Font(f, FontStyle.Regular)
                    End If
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the weight code back from the option buttons; when neither medium nor large is checked
    ''' the result is 1.
    ''' </summary>
    Private Function GetMainTreeFontWeight() As Integer
        If optMainTreeFontMedium.Checked Then
            Return 2
        ElseIf optMainTreeFontLarge.Checked Then
            Return 3
        Else
            Return 1
        End If
    End Function

    Private Function GetEmpListTreeFontWeight() As Integer
        If optEmpListTreeFontMedium.Checked Then
            Return 2
        ElseIf optEmpListTreeFontLarge.Checked Then
            Return 3
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Checks the Windows-palette colors. ErrArray has Length+3 rows: rows 0 to Length-1 collect
    ''' employee clashes in column 1, and the last three rows collect the grid, main tree and list
    ''' tree clashes. For example, with 10 colors the grid uses row 10, the main tree row 11 and the
    ''' list tree row 12.
    ''' </summary>
    Private Function ValidateColors() As Boolean
        'Purpose : make sure employee colors are distinct!
        Dim ErrArray(_EmployeeColors.Length + 2, 1) As Object
        Dim highlightSlot As Integer
        Dim HasError As Boolean = False
        Dim iMark As Integer = 0
        ' Column 0 of each employee row holds that slot's color; GenerateErrorMessage reads only
        ' column 1.
        For Each obj As System.Drawing.Color In _EmployeeColors
            ErrArray(iMark, 0) = obj
            iMark = iMark + 1
        Next

        ' Compares every pair among the first _MaxEmployees slots; with 3 slots the pairs are
        ' (0,1), (0,2) and (1,2).
        iMark = _MaxEmployees - 1
        For i As Integer = 0 To iMark - 1
            For j As Integer = i + 1 To iMark
                ' Both clashing buttons are named by their visible Text, and both names go into
                ' row i, so each group of equal colors is gathered in the row of its lowest slot.
                If _EmployeeColors(i) = _EmployeeColors(j) Then
                    Dim str As String = "btnEmp" & (i + 1)
                    str = Me.GroupBox2.Controls.Item(str).Text
                    ' A name is skipped when it is already in this row, or, through
                    ' IsAlreadyAdded, in any earlier row. That keeps a slot that clashes with
                    ' several others from appearing in more than one group.
                    If ErrArray(i, 1) IsNot Nothing AndAlso ErrArray(i, 1).ToString.Contains(str) Then
                        'skip this one, already added
                    Else
                        If Not IsAlreadyAdded(ErrArray, str) Then
                            ErrArray(i, 1) = ErrArray(i, 1) & str & ", "
                        End If
                    End If

                    str = "btnEmp" & (j + 1)
                    str = Me.GroupBox2.Controls.Item(str).Text
                    If ErrArray(i, 1) IsNot Nothing AndAlso ErrArray(i, 1).ToString.Contains(str) Then
                        'skip this one, already added
                    Else
                        If Not IsAlreadyAdded(ErrArray, str) Then
                            ErrArray(i, 1) = ErrArray(i, 1) & str & ", "
                        End If
                    End If

                    ' An error is flagged even when every name was already listed.
                    If Not HasError Then HasError = True
                End If
            Next
        Next

        'repeat the test for each employee color and the grid highlight back color
        highlightSlot = System.Array.IndexOf(_EmployeeColors, _GridHighlightBackColor)
        ' IndexOf finds only the first slot whose color equals the highlight back color, and it
        ' counts only when that slot is in use. That slot's button and "RowColor" then share a row
        ' in the message.
        If highlightSlot >= 0 AndAlso highlightSlot <= _MaxEmployees - 1 Then
            Dim str As String = "btnEmp" & (highlightSlot + 1)
            str = Me.GroupBox2.Controls.Item(str).Text
            If ErrArray(highlightSlot, 1) IsNot Nothing AndAlso ErrArray(highlightSlot, 1).ToString.Contains(str) Then
                'skip this one, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(highlightSlot, 1) = ErrArray(highlightSlot, 1) & str & ", "
                End If
            End If

            str = "RowColor"
            If ErrArray(highlightSlot, 1) IsNot Nothing AndAlso ErrArray(highlightSlot, 1).ToString.Contains(str) Then
                'skip this one, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(highlightSlot, 1) = ErrArray(highlightSlot, 1) & str & ", "
                End If
            End If

            If Not HasError Then HasError = True
        End If

        'repeat the test to ensure that the grid highlight colors are distinct
        If _GridHighlightBackColor = _GridHighlightForeColor Then
            ' Row UBound-2 is reserved for the highlight pair, but "RowColor" is skipped if the
            ' slot check above already placed it in an employee row.
            Dim str As String = "RowColor"
            If ErrArray(UBound(ErrArray) - 2, 1) IsNot Nothing AndAlso ErrArray(UBound(ErrArray) - 2, 1).ToString.Contains(str) Then
                'skip this entry, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(UBound(ErrArray) - 2, 1) = ErrArray(UBound(ErrArray) - 2, 1) & str & ", "
                End If
            End If
            str = "FontColor"
            ' FontColor joins whichever row holds "RowColor". For example, if slot 2 matched the
            ' highlight back color, "FontColor" is added to row 1, next to that button's name.
            Dim row As Integer = GetPositionForEntry(ErrArray, "RowColor")
            ErrArray(row, 1) = ErrArray(row, 1) & str & ", "
            If Not HasError Then HasError = True
        End If

        ' The main tree and list tree checks follow the same pattern and use rows UBound-1 and
        ' UBound.
        If _MainTreeBackColor = _MainTreeForeColor Then
            Dim str As String = "Main Tree Background"
            If ErrArray(UBound(ErrArray) - 1, 1) IsNot Nothing AndAlso ErrArray(UBound(ErrArray) - 1, 1).ToString.Contains(str) Then
                'skip this entry, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(UBound(ErrArray) - 1, 1) = ErrArray(UBound(ErrArray) - 1, 1) & str & ", "
                End If
            End If
            str = "Main Tree FontColor"
            Dim row As Integer = GetPositionForEntry(ErrArray, "Main Tree Background")
            ErrArray(row, 1) = ErrArray(row, 1) & str & ", "
            If Not HasError Then HasError = True
        End If

        If _EmpListTreeBackColor = _EmpListTreeForeColor Then
            Dim str As String = "Employee List Tree Background"
            If ErrArray(UBound(ErrArray) - 0, 1) IsNot Nothing AndAlso ErrArray(UBound(ErrArray) - 0, 1).ToString.Contains(str) Then
                'skip this entry, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(UBound(ErrArray) - 0, 1) = ErrArray(UBound(ErrArray) - 0, 1) & str & ", "
                End If
            End If
            str = "Employee List Tree FontColor"
            Dim row As Integer = GetPositionForEntry(ErrArray, "Employee List Tree Background")
            ErrArray(row, 1) = ErrArray(row, 1) & str & ", "
            If Not HasError Then HasError = True
        End If

        ' A single message box lists every group; returning False stops SaveData before any global
        ' is written.
        If HasError Then
            MsgBox(GenerateErrorMessage(ErrArray), MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Applies the same checks as ValidateColors to the basic-palette array, with the same row
    ''' layout in ErrArray, and is used when _EmpColorMode is BasicColors.
    ''' </summary>
    Private Function Validate16Colors() As Boolean
        'Purpose : make sure employee colors are distinct!
        Dim ErrArray(_Employee16Colors.Length + 2, 1) As Object
        Dim highlightSlot As Integer
        Dim HasError As Boolean = False
        Dim iMark As Integer = 0
        For Each obj As System.Drawing.Color In _Employee16Colors
            ErrArray(iMark, 0) = obj
            iMark = iMark + 1
        Next

        iMark = _MaxEmployees - 1
        For i As Integer = 0 To iMark - 1
            For j As Integer = i + 1 To iMark
                ' In use, the same pairwise rule applies: clashing names collect in the row of the
                ' lower slot.
                If _Employee16Colors(i) = _Employee16Colors(j) Then
                    Dim str As String = "btnEmp" & (i + 1)
                    str = Me.GroupBox2.Controls.Item(str).Text
                    If ErrArray(i, 1) IsNot Nothing AndAlso ErrArray(i, 1).ToString.Contains(str) Then
                        'skip this one, already added
                    Else
                        If Not IsAlreadyAdded(ErrArray, str) Then
                            ErrArray(i, 1) = ErrArray(i, 1) & str & ", "
                        End If
                    End If

                    str = "btnEmp" & (j + 1)
                    str = Me.GroupBox2.Controls.Item(str).Text
                    If ErrArray(i, 1) IsNot Nothing AndAlso ErrArray(i, 1).ToString.Contains(str) Then
                        'skip this one, already added
                    Else
                        If Not IsAlreadyAdded(ErrArray, str) Then
                            ErrArray(i, 1) = ErrArray(i, 1) & str & ", "
                        End If
                    End If

                    If Not HasError Then HasError = True
                End If
            Next
        Next

        'repeat the test for each employee color and the grid highlight back color
        highlightSlot = System.Array.IndexOf(_Employee16Colors, _GridHighlightBackColor)
        ' The highlight check searches the basic-palette array, so only a basic-palette slot can
        ' clash with the highlight back color in this mode.
        If highlightSlot >= 0 AndAlso highlightSlot <= _MaxEmployees - 1 Then
            Dim str As String = "btnEmp" & (highlightSlot + 1)
            str = Me.GroupBox2.Controls.Item(str).Text
            If ErrArray(highlightSlot, 1) IsNot Nothing AndAlso ErrArray(highlightSlot, 1).ToString.Contains(str) Then
                'skip this one, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(highlightSlot, 1) = ErrArray(highlightSlot, 1) & str & ", "
                End If
            End If

            str = "RowColor"
            If ErrArray(highlightSlot, 1) IsNot Nothing AndAlso ErrArray(highlightSlot, 1).ToString.Contains(str) Then
                'skip this one, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(highlightSlot, 1) = ErrArray(highlightSlot, 1) & str & ", "
                End If
            End If

            If Not HasError Then HasError = True
        End If

        'repeat the test to ensure that the grid highlight colors are distinct
        If _GridHighlightBackColor = _GridHighlightForeColor Then
            Dim str As String = "RowColor"
            If ErrArray(UBound(ErrArray) - 2, 1) IsNot Nothing AndAlso ErrArray(UBound(ErrArray) - 2, 1).ToString.Contains(str) Then
                'skip this entry, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(UBound(ErrArray) - 2, 1) = ErrArray(UBound(ErrArray) - 2, 1) & str & ", "
                End If
            End If
            str = "FontColor"
            Dim row As Integer = GetPositionForEntry(ErrArray, "RowColor")
            ErrArray(row, 1) = ErrArray(row, 1) & str & ", "
            If Not HasError Then HasError = True
        End If

        If _MainTreeBackColor = _MainTreeForeColor Then
            Dim str As String = "Main Tree Background"
            If ErrArray(UBound(ErrArray) - 1, 1) IsNot Nothing AndAlso ErrArray(UBound(ErrArray) - 1, 1).ToString.Contains(str) Then
                'skip this entry, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(UBound(ErrArray) - 1, 1) = ErrArray(UBound(ErrArray) - 1, 1) & str & ", "
                End If
            End If
            str = "Main Tree FontColor"
            Dim row As Integer = GetPositionForEntry(ErrArray, "Main Tree Background")
            ErrArray(row, 1) = ErrArray(row, 1) & str & ", "
            If Not HasError Then HasError = True
        End If

        If _EmpListTreeBackColor = _EmpListTreeForeColor Then
            Dim str As String = "Employee List Tree Background"
            If ErrArray(UBound(ErrArray) - 0, 1) IsNot Nothing AndAlso ErrArray(UBound(ErrArray) - 0, 1).ToString.Contains(str) Then
                'skip this entry, already added
            Else
                If Not IsAlreadyAdded(ErrArray, str) Then
                    ErrArray(UBound(ErrArray) - 0, 1) = ErrArray(UBound(ErrArray) - 0, 1) & str & ", "
                End If
            End If
            str = "Employee List Tree FontColor"
            Dim row As Integer = GetPositionForEntry(ErrArray, "Employee List Tree Background")
            ErrArray(row, 1) = ErrArray(row, 1) & str & ", "
            If Not HasError Then HasError = True
        End If

        If HasError Then
            MsgBox(GenerateErrorMessage(ErrArray), MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the first row whose column 1 contains the entry. When no row matches, the function
    ''' ends without a Return and yields the Integer default 0.
    ''' </summary>
    Private Function GetPositionForEntry(ByVal DuplicateArray(,) As Object, entry As String) As Integer
        For index As Integer = 0 To UBound(DuplicateArray)
            If DuplicateArray(index, 1) IsNot Nothing AndAlso DuplicateArray(index, 1).ToString.Contains(entry) Then
                Return index
            End If
        Next
    End Function

    ''' <summary>
    ''' Scans rows 0 through UBound-1, so the final row, the list tree row, is never examined. With
    ''' no match it falls through and returns the Boolean default False.
    ''' </summary>
    Private Function IsAlreadyAdded(ByVal DuplicateArray(,) As Object, ByVal entry As String) As Boolean
        For i As Integer = 0 To UBound(DuplicateArray) - 1
            If DuplicateArray(i, 1) IsNot Nothing AndAlso DuplicateArray(i, 1).ToString.Contains(entry) Then
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' Builds one lettered line per non-empty row and trims each row's trailing ", ". For example,
    ''' a row holding "A, B, " prints as "a) A, B".
    ''' </summary>
    Private Function GenerateErrorMessage(ErrArray(,) As Object) As String
        Dim sb As Text.StringBuilder = New Text.StringBuilder
        Dim count As Integer = 0
        ' Letters come from this 16-character string, so a 17th non-empty row would make Substring
        ' throw.
        Dim alphabet As String = "abcdefghijklmnop"
        sb.AppendLine("The following group(s) of selections have duplicate colors.")
        sb.AppendLine("Please ensure that unique colors are selected for these group(s) :")
        sb.AppendLine()
        For i As Integer = 0 To UBound(ErrArray)
            Dim Errstr As String
            Errstr = ErrArray(i, 1)
            If Errstr Is Nothing Then
            Else
                count = count + 1
                ' Count gives consecutive letters even when empty rows lie between the filled
                ' ones.
                sb.AppendLine(alphabet.Substring(count - 1, 1) & ") " & Errstr.Substring(0, Errstr.Length - 2))
                sb.AppendLine()
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Copies the global hatch arrays element by element into new arrays, so clicking Cancel leaves
    ''' the globals unchanged.
    ''' </summary>
    Private Sub InitializeData()
        ReDim _EmployeeColors(_HatchColors.Length - 1)
        Array.Copy(_HatchColors, _EmployeeColors, _HatchColors.Length)
        ReDim _Employee16Colors(_Hatch16Colors.Length - 1)
        Array.Copy(_Hatch16Colors, _Employee16Colors, _Hatch16Colors.Length)
        ReDim _EmployeeForeColors(_HatchForeColors.Length - 1)
        Array.Copy(_HatchForeColors, _EmployeeForeColors, _HatchForeColors.Length)
        ReDim _Employee16ForeColors(_Hatch16ForeColors.Length - 1)
        Array.Copy(_Hatch16ForeColors, _Employee16ForeColors, _Hatch16ForeColors.Length)

        ' The settings values are converted with CType, so text that is not a number throws here
        ' during Load.
        _MaxEmployeesLimit = CType(SettingsMaxEmployeesLimit, Integer)
        _MaxEmployees = CType(SettingsMaxEmployees, Integer)

        ' Colors are stored as ColorConverter strings, and the same converter turns them back into
        ' Color in SaveData.
        _GridHighlightBackColor = CType((New System.Drawing.ColorConverter).ConvertFromString(SettingsGridHighlightBackColor), System.Drawing.Color)
        _GridHighlightForeColor = CType((New System.Drawing.ColorConverter).ConvertFromString(SettingsGridHighlightForeColor), System.Drawing.Color)

        ' Empty tree-color settings are first filled from the defaults, so the conversions below
        ' always receive a converter string and the defaults also become the stored settings.
        If String.IsNullOrEmpty(SettingsMainTreeBackColor) Then SettingsMainTreeBackColor = (New System.Drawing.ColorConverter).ConvertToString(_DefaultMainTreeBackColor)
        If String.IsNullOrEmpty(SettingsMainTreeForeColor) Then SettingsMainTreeForeColor = (New System.Drawing.ColorConverter).ConvertToString(_DefaultMainTreeForeColor)
        If String.IsNullOrEmpty(SettingsEmpListTreeBackColor) Then SettingsEmpListTreeBackColor = (New System.Drawing.ColorConverter).ConvertToString(_DefaultEmpListTreeBackColor)
        If String.IsNullOrEmpty(SettingsEmpListTreeForeColor) Then SettingsEmpListTreeForeColor = (New System.Drawing.ColorConverter).ConvertToString(_DefaultEmpListTreeForeColor)
        _MainTreeBackColor = CType((New System.Drawing.ColorConverter).ConvertFromString(SettingsMainTreeBackColor), System.Drawing.Color)
        _MainTreeForeColor = CType((New System.Drawing.ColorConverter).ConvertFromString(SettingsMainTreeForeColor), System.Drawing.Color)
        _EmpListTreeBackColor = CType((New System.Drawing.ColorConverter).ConvertFromString(SettingsEmpListTreeBackColor), System.Drawing.Color)
        _EmpListTreeForeColor = CType((New System.Drawing.ColorConverter).ConvertFromString(SettingsEmpListTreeForeColor), System.Drawing.Color)

        _MainTreeFontBold = SettingsMainTreeFontBold
        _MainTreeFontWeight = SettingsMainTreeFontWeight
        _EmpListTreeFontBold = SettingsEmpListTreeFontBold
        _EmpListTreeFontWeight = SettingsEmpListTreeFontWeight

        ' Cloned so the trackbar and checkbox handlers change only this form's copies.
        _blinkIntervalSettings = CType(SettingsTerminatedEmployeeBlinkSettings.Clone, BlinkSetting)
        _indentationSettings = CType(SettingsEmployeePanelInfoIndentationSettings.Clone, IndentationSetting)
    End Sub

    ''' <summary>
    ''' Resets every employee button to its parent's colors, then shows and enables only those whose
    ''' Tag (a 1-based slot) is at most _MaxEmployees. ShowColors then recolors the visible ones.
    ''' </summary>
    Private Sub DisableExtraButtons()
        For Each ctl As Control In Me.GroupBox2.Controls
            If ctl.Name.Contains("btnEmp") Then
                ' "btnEmpFC" names also contain "btnEmp", so the fore-color buttons are separated
                ' out here and only their ForeColor is reset.
                If Not ctl.Name.Contains("btnEmpFC") Then
                    ctl.BackColor = ctl.Parent.BackColor
                    ctl.Enabled = (CType(ctl.Tag, Integer) <= _MaxEmployees)
                    ctl.Visible = ctl.Enabled
                ElseIf ctl.Name.Contains("btnEmpFC") Then
                    ctl.ForeColor = ctl.Parent.ForeColor
                    ctl.Enabled = (CType(ctl.Tag, Integer) <= _MaxEmployees)
                    ctl.Visible = ctl.Enabled
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the list from 1 to the limit; setting SelectedIndex raises SelectedIndexChanged,
    ''' which writes the same count back.
    ''' </summary>
    Private Sub ShowMaxEmps()
        With cmbMaxEmployees
            .Items.Clear()
            For i As Integer = 1 To _MaxEmployeesLimit
                .Items.Add(CType(i, String))
            Next
            ' A count of 0 gives index -1, which clears the selection instead of throwing; a count
            ' above the limit is out of range.
            .SelectedIndex = _MaxEmployees - 1
        End With
    End Sub

    ''' <summary>
    ''' Hides the unused slots first, then paints the first _MaxEmployees back and fore colors from
    ''' the arrays of the active palette.
    ''' </summary>
    Private Sub ShowColors()
        Dim tmp As Integer
        DisableExtraButtons()

        Dim clr As System.Drawing.Color
        Dim btnName As String

        If _EmpColorMode = ColorMode.WindowsColors Then
            tmp = 0
            For Each clr In _EmployeeColors
                tmp = tmp + 1
                ' Stops once the counter passes the slot count; for example, with 4 slots only
                ' btnEmp1 to btnEmp4 are painted.
                If tmp > _MaxEmployees Then Exit For
                btnName = "btnEmp" & CStr(tmp)
                ' Setting BackColor raises btnEmp1_BackColorChanged, which copies the color to the
                ' matching fore-color button's background.
                Me.GroupBox2.Controls.Item(btnName).BackColor = clr
            Next

            tmp = 0
            For Each clr In _EmployeeForeColors
                tmp = tmp + 1
                If tmp > _MaxEmployees Then Exit For
                btnName = "btnEmpFC" & CStr(tmp)
                ' Fore colors are shown as the text color of the FC buttons, whose backgrounds
                ' were set by the loop above.
                Me.GroupBox2.Controls.Item(btnName).ForeColor = clr
            Next
        Else 'COLORMODE_16Colors
            tmp = 0
            For Each clr In _Employee16Colors
                tmp = tmp + 1
                If tmp > _MaxEmployees Then Exit For
                btnName = "btnEmp" & CStr(tmp)
                Me.GroupBox2.Controls.Item(btnName).BackColor = clr
            Next

            tmp = 0
            For Each clr In _Employee16ForeColors
                tmp = tmp + 1
                If tmp > _MaxEmployees Then Exit For
                btnName = "btnEmpFC" & CStr(tmp)
                Me.GroupBox2.Controls.Item(btnName).ForeColor = clr
            Next
        End If
    End Sub

    Private Sub ShowHighlightColors()
        Me.btnHighlightBackColor.BackColor = _GridHighlightBackColor
        btnHighlightForeColor.BackColor = _GridHighlightForeColor
    End Sub

    ''' <summary>
    ''' Reads from the buttons, not the fields, because ChangeColorHandler changes only the button
    ''' colors for the highlight.
    ''' </summary>
    Private Sub ShowSearchGridPreview()
        lblPreview.BackColor = btnHighlightBackColor.BackColor
        lblPreview.ForeColor = btnHighlightForeColor.BackColor
    End Sub

    Private Sub ShowMainTreeColors()
        btnMainTreeBackColor.BackColor = _MainTreeBackColor
        btnMainTreeForeColor.BackColor = _MainTreeForeColor
    End Sub

    Private Sub ShowFontBoldSettings()
        chkMainTreeBold.Checked = _MainTreeFontBold
        chkEmpListTreeBold.Checked = _EmpListTreeFontBold
    End Sub

    ''' <summary>
    ''' Checking one option clears its group partners and raises the font-option handlers, which
    ''' refresh the tree previews.
    ''' </summary>
    Private Sub ShowFontWeightSettings()
        Select Case _MainTreeFontWeight
            Case 2
                optMainTreeFontMedium.Checked = True
            Case 3
                optMainTreeFontLarge.Checked = True
            Case Else
                optMainTreeFontStandard.Checked = True
        End Select

        Select Case _EmpListTreeFontWeight
            Case 2
                optEmpListTreeFontMedium.Checked = True
            Case 3
                optEmpListTreeFontLarge.Checked = True
            Case Else
                optEmpListTreeFontStandard.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Assigning these values raises chkBlinkTerminated_CheckedChanged and
    ''' trkBlinkFrequency_ValueChanged, which copy them back and configure the timer. A value
    ''' outside the trackbar's range throws.
    ''' </summary>
    Private Sub ShowBlinkSettings()
        chkBlinkTerminated.Checked = _blinkIntervalSettings.WillBlink
        trkBlinkFrequency.Value = _blinkIntervalSettings.BlinkInterval
    End Sub

    ''' <summary>
    ''' The trackbar value is the stored IndentationLevel itself; only its label is shown offset by
    ''' one.
    ''' </summary>
    Private Sub ShowIndentationSettings()
        chkIndentEmployeeInfo.Checked = _indentationSettings.WillIndent
        trkIndentation.Value = _indentationSettings.IndentationLevel
    End Sub

    Private Sub ShowEmpListTreeColors()
        btnListTreeBackColor.BackColor = _EmpListTreeBackColor
        btnListTreeForeColor.BackColor = _EmpListTreeForeColor
    End Sub

    ''' <summary>
    ''' Applies the tree button colors plus the chosen boldness and weight to treeMain, then expands
    ''' it so every node shows the new style.
    ''' </summary>
    Private Sub ShowMainTreePreview()
        Try
            treeMain.BackColor = btnMainTreeBackColor.BackColor
            treeMain.ForeColor = btnMainTreeForeColor.BackColor
            Dim setBoldFont As Boolean = chkMainTreeBold.Checked
            With treeMain
                Dim fontSize As Single = GetActualFontSize(GetMainTreeFontWeight)
                ' The new font is built from the current font's family only, so the size always
                ' comes from GetActualFontSize and never from the old font.
                Dim f As Font = New Font(.Font.FontFamily, fontSize)
                If setBoldFont Then
                    .Font = New Font(f, FontStyle.Bold)
                Else
                    .Font = New Font(f, FontStyle.Regular)
                End If
            End With
            treeMain.ExpandAll()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same for treeEmpList, using the list-tree buttons, checkbox and weight options.
    ''' </summary>
    Private Sub ShowEmpListTreePreview()
        Try
            treeEmpList.BackColor = btnListTreeBackColor.BackColor
            treeEmpList.ForeColor = btnListTreeForeColor.BackColor
            Dim setBoldFont As Boolean = chkEmpListTreeBold.Checked
            With treeEmpList
                Dim fontSize As Single = GetActualFontSize(GetEmpListTreeFontWeight)
                Dim f As Font = New Font(.Font.FontFamily, fontSize)
                If setBoldFont Then
                    .Font = New Font(f, FontStyle.Bold)
                Else
                    .Font = New Font(f, FontStyle.Regular)
                End If
            End With
            treeEmpList.ExpandAll()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Chooses the picker by palette and by button name, then stores the picked color in the button
    ''' and, for employee slots, in the array at index Tag-1.
    ''' </summary>
    Private Sub ChangeColorHandler(sender As Object, e As EventArgs)
        Dim btn As Button
        btn = CType(sender, Button)

        If _EmpColorMode = ColorMode.WindowsColors Then
            With _CDL
                ' The dialog opens on the button's BackColor even for FC buttons, whose background
                ' mirrors the employee back color, not their fore color.
                .Color = btn.BackColor
                If .ShowDialog = DialogResult.OK Then
                    ' The FC test must come before the plain "btnEmp" test, because "btnEmpFC"
                    ' names also contain "btnEmp".
                    If btn.Name.Contains("btnEmpFC") Then
                        btn.ForeColor = .Color
                        _EmployeeForeColors(CType(btn.Tag, Integer) - 1) = .Color
                    Else
                        btn.BackColor = .Color
                        ' Highlight and tree buttons change only their BackColor here; SaveData
                        ' reads them back later.
                        If btn.Name.Contains("btnEmp") Then
                            _EmployeeColors(CType(btn.Tag, Integer) - 1) = .Color
                        End If
                    End If

                    ' Only the preview that belongs to the changed button is refreshed; employee
                    ' buttons need none, since the buttons are their own preview.
                    If btn.Name.Contains("btnHighlight") Then
                        ShowSearchGridPreview()
                    ElseIf btn.Name.Contains("btnMainTree") Then
                        ShowMainTreePreview()
                    ElseIf btn.Name.Contains("btnListTree") Then
                        ShowEmpListTreePreview()
                    End If
                End If
            End With
        Else
            ' In basic mode the employee buttons use the 16-color picker.
            If btn.Name.Contains("btnEmp") AndAlso Not btn.Name.Contains("btnEmpFC") Then
                With _16ColorPicker
                    .SelectedColor = btn.BackColor
                    ' SelectedColor is read back without checking any result, so the button and
                    ' the array take whatever the picker holds after it closes.
                    .ShowForm(Me)
                    btn.BackColor = .SelectedColor
                    _Employee16Colors(CType(btn.Tag, Integer) - 1) = .SelectedColor
                End With
            ElseIf btn.Name.Contains("btnEmpFC") Then
                With _16ColorPicker
                    .SelectedColor = btn.ForeColor
                    .ShowForm(Me)
                    btn.ForeColor = .SelectedColor
                    _Employee16ForeColors(CType(btn.Tag, Integer) - 1) = .SelectedColor
                End With
            Else
                ' Highlight and tree buttons keep using the color dialog in basic mode, so those
                ' colors are not limited to 16.
                With _CDL
                    .Color = btn.BackColor
                    If .ShowDialog = DialogResult.OK Then
                        btn.BackColor = .Color

                        If btn.Name.Contains("btnHighlight") Then
                            ShowSearchGridPreview()
                        ElseIf btn.Name.Contains("btnMainTree") Then
                            ShowMainTreePreview()
                        ElseIf btn.Name.Contains("btnListTree") Then
                            ShowEmpListTreePreview()
                        End If
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the remaining edits from the controls first, because the validators compare these
    ''' fields.
    ''' </summary>
    Private Function SaveData() As Boolean
        _GridHighlightForeColor = btnHighlightForeColor.BackColor
        _GridHighlightBackColor = btnHighlightBackColor.BackColor

        _MainTreeForeColor = btnMainTreeForeColor.BackColor
        _MainTreeBackColor = btnMainTreeBackColor.BackColor

        _EmpListTreeForeColor = btnListTreeForeColor.BackColor
        _EmpListTreeBackColor = btnListTreeBackColor.BackColor

        _MainTreeFontBold = chkMainTreeBold.Checked
        _EmpListTreeFontBold = chkEmpListTreeBold.Checked

        _MainTreeFontWeight = GetMainTreeFontWeight()
        _EmpListTreeFontWeight = GetEmpListTreeFontWeight()

        ' Only the palette currently selected is validated; the other palette's arrays are saved
        ' as they are.
        If _EmpColorMode = ColorMode.WindowsColors Then
            If Not ValidateColors() Then Return False
        Else
            If Not Validate16Colors() Then Return False
        End If

        ' Array assignment shares references, so after saving the globals and this form's fields
        ' point to the same arrays.
        _HatchColors = _EmployeeColors
        _Hatch16Colors = _Employee16Colors
        _HatchForeColors = _EmployeeForeColors
        _Hatch16ForeColors = _Employee16ForeColors
        ' The count and mode are stored as strings; the mode is the enum's numeric value in text
        ' form.
        SettingsMaxEmployees = CType(_MaxEmployees, String)
        SettingsEmployeeColorMode = CInt(_EmpColorMode).ToString

        SettingsGridHighlightBackColor = (New System.Drawing.ColorConverter).ConvertToString(_GridHighlightBackColor)
        SettingsGridHighlightForeColor = (New System.Drawing.ColorConverter).ConvertToString(_GridHighlightForeColor)

        SettingsMainTreeBackColor = (New System.Drawing.ColorConverter).ConvertToString(_MainTreeBackColor)
        SettingsMainTreeForeColor = (New System.Drawing.ColorConverter).ConvertToString(_MainTreeForeColor)
        SettingsEmpListTreeBackColor = (New System.Drawing.ColorConverter).ConvertToString(_EmpListTreeBackColor)
        SettingsEmpListTreeForeColor = (New System.Drawing.ColorConverter).ConvertToString(_EmpListTreeForeColor)

        SettingsMainTreeFontBold = _MainTreeFontBold
        SettingsEmpListTreeFontBold = _EmpListTreeFontBold

        SettingsMainTreeFontWeight = _MainTreeFontWeight
        SettingsEmpListTreeFontWeight = _EmpListTreeFontWeight

        ' A fresh clone is stored, so later edits in this still-open form instance cannot change
        ' the saved settings.
        SettingsTerminatedEmployeeBlinkSettings = CType(_blinkIntervalSettings.Clone, BlinkSetting)
        ' Applies the saved blink settings to the application's own blink timer through
        ' EmployeeLoader.
        EmployeeLoader.SetBlinkTimer(SettingsTerminatedEmployeeBlinkSettings)

        SettingsEmployeePanelInfoIndentationSettings = CType(_indentationSettings.Clone, IndentationSetting)
        ' Persisting happens before the open windows are restyled, so the values written are the
        ' validated ones.
        EntryPoint.NewSaveSettings()

        'main form
        With EntryPoint._mainForm
            ' Normal and alternating rows both receive the highlight selection colors, so a
            ' selected row looks the same whichever row style it has.
            With .grdResults
                .RowsDefaultCellStyle.SelectionBackColor = _GridHighlightBackColor
                .RowsDefaultCellStyle.SelectionForeColor = _GridHighlightForeColor
                .AlternatingRowsDefaultCellStyle.SelectionBackColor = _GridHighlightBackColor
                .AlternatingRowsDefaultCellStyle.SelectionForeColor = _GridHighlightForeColor
            End With

            ' The main form's tree gets the same font rebuild used in the preview: family kept,
            ' size from the weight code, bold or regular.
            With .treeEmp
                .BackColor = _MainTreeBackColor
                .ForeColor = _MainTreeForeColor

                Dim setBoldFont As Boolean = _MainTreeFontBold
                Dim fontSize As Single = GetActualFontSize(_MainTreeFontWeight)
                Dim f As Font = New Font(.Font.FontFamily, fontSize)
                If setBoldFont Then
                    .Font = New Font(f, FontStyle.Bold)
                Else
                    .Font = New Font(f, FontStyle.Regular)
                End If
            End With
        End With

        'list editor tree
        With dlgEmployeeListEditor.treeEmp
            ' Styles the list editor's tree through the form's default instance.
            .BackColor = _EmpListTreeBackColor
            .ForeColor = _EmpListTreeForeColor

            Dim setBoldFont As Boolean = _EmpListTreeFontBold
            Dim fontSize As Single = GetActualFontSize(_EmpListTreeFontWeight)
            Dim f As Font = New Font(.Font.FontFamily, fontSize)
            If setBoldFont Then
                .Font = New Font(f, FontStyle.Bold)
            Else
                .Font = New Font(f, FontStyle.Regular)
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' The mode is set before ShowDialog because Load, which runs inside ShowDialog, reads it to
    ''' choose the option button.
    ''' </summary>
    Friend Overloads Sub ShowForm(sender As Object, pColorMode As ColorMode)
        Dim objWin32Owner As System.Windows.Forms.IWin32Window = Nothing
        _EmpColorMode = pColorMode
        ' The sender becomes the owner when it is a window, so the dialog centers on it and stays
        ' above it.
        objWin32Owner = TryCast(sender, System.Windows.Forms.IWin32Window)
        If objWin32Owner IsNot Nothing Then
            Me.ShowDialog(objWin32Owner)
        Else
            Me.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The label shows the raw trackbar value, and the timer is reconfigured at once, so the
    ''' preview blink rate follows the slider.
    ''' </summary>
    Private Sub trkBlinkFrequency_ValueChanged(sender As Object, e As EventArgs) Handles trkBlinkFrequency.ValueChanged
        Try
            lblBlinkFrequency.Text = trkBlinkFrequency.Value.ToString
            _blinkIntervalSettings.BlinkInterval = trkBlinkFrequency.Value
            SetBlinkTimer(_blinkIntervalSettings)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub trkIndentation_ValueChanged(sender As Object, e As EventArgs) Handles trkIndentation.ValueChanged
        Try
            ' The label shows one less than the stored level; for example, a trackbar value of 3
            ' reads "2".
            lblIndentation.Text = (trkIndentation.Value - 1).ToString
            _indentationSettings.IndentationLevel = trkIndentation.Value
            ' Invalidate forces a repaint, and lblSampleEmployeeInfo_Paint redraws the sample with
            ' the new indentation.
            lblSampleEmployeeInfo.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turning blinking off disables the preview timer through SetBlinkTimer.
    ''' </summary>
    Private Sub chkBlinkTerminated_CheckedChanged(sender As Object, e As EventArgs) Handles chkBlinkTerminated.CheckedChanged
        _blinkIntervalSettings.WillBlink = chkBlinkTerminated.Checked
        SetBlinkTimer(_blinkIntervalSettings)
    End Sub

    Private Sub chkIndentEmployeeInfo_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndentEmployeeInfo.CheckedChanged
        _indentationSettings.WillIndent = chkIndentEmployeeInfo.Checked
        lblSampleEmployeeInfo.Invalidate()
    End Sub

    ''' <summary>
    ''' Each tick blanks the preview label and clears the sample's termination date, holds that
    ''' state for half a second while pumping messages, then restores both. The termination text
    ''' therefore appears and disappears in step with the preview label.
    ''' </summary>
    Private Sub blinkTimer_Tick(sender As Object, e As EventArgs) Handles blinkTimer.Tick
        ' Static keeps the text across ticks, and the label is refilled from it after each blank
        ' phase.
        Static sampleText As String = "Sample Blinking Text"
        Try
            With Me.lblBlinkPreview
                .Text = String.Empty
                CurrentEmployee.TerminationDate = Nothing
                lblSampleEmployeeInfo.Invalidate()
                Dim startTime As Double = DateAndTime.Timer
                ' DateAndTime.Timer counts seconds since midnight, so this loop waits about 0.5 s
                ' while DoEvents lets the blank frame paint.
                Do While DateAndTime.Timer - startTime <= 0.5
                    System.Windows.Forms.Application.DoEvents()
                Loop
                .Text = sampleText
                CurrentEmployee.TerminationDate = Date.Today
                lblSampleEmployeeInfo.Invalidate()
                lblSampleEmployeeInfo.Invalidate()
                System.Windows.Forms.Application.DoEvents()
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the timer from WillBlink, and in both cases sets the period from
    ''' BlinkInterval.
    ''' </summary>
    Private Sub SetBlinkTimer(blinkSettings As BlinkSetting)
        With blinkTimer
            If blinkSettings.WillBlink Then
                .Enabled = True
            Else
                .Enabled = False
            End If

            Dim interval As Integer
            ' A higher BlinkInterval gives a shorter period; for example, 5 gives 7500/5 = 1500 ms
            ' and 10 gives 750 ms.
            interval = CType(7500 / (blinkSettings.BlinkInterval), Integer)
            .Interval = interval
        End With
    End Sub

    ''' <summary>
    ''' The timer starts after the form is visible, so the first tick does not paint controls that
    ''' are not shown yet.
    ''' </summary>
    Private Sub frmEmployeeSettings_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            SetBlinkTimer(_blinkIntervalSettings)
            lblSampleEmployeeInfo.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' All three weight options share this handler, so both the option being cleared and the one
    ''' being set trigger a refresh.
    ''' </summary>
    Private Sub optMainTreeFontStandard_CheckedChanged(sender As Object, e As EventArgs) Handles optMainTreeFontLarge.CheckedChanged, optMainTreeFontMedium.CheckedChanged, optMainTreeFontStandard.CheckedChanged
        Try
            ShowMainTreePreview()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub optEmpListTreeFontStandard_CheckedChanged(sender As Object, e As EventArgs) Handles optEmpListTreeFontLarge.CheckedChanged, optEmpListTreeFontMedium.CheckedChanged, optEmpListTreeFontStandard.CheckedChanged
        Try
            ShowEmpListTreePreview()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws the sample employee on a white background, with mode 0, through the same painter as
    ''' the employee panel.
    ''' </summary>
    Private Sub lblSampleEmployeeInfo_Paint(sender As Object, e As PaintEventArgs) Handles lblSampleEmployeeInfo.Paint
        Try
            If CurrentEmployee Is Nothing Then Exit Sub
            PaintMessagePanel(sender, e, CurrentEmployee, Color.White, 0, DirectCast(sender, Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws one employee as a single row of text pieces placed left to right: the indented name,
    ''' the district and data line, the termination text, then the comments. Each piece starts 5
    ''' pixels after the measured width of the piece before it.
    ''' </summary>
    Private Sub PaintMessagePanel(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, emp As Employee, hatchColor As Color, mode As TELTANOREnumerations.DATA_FORM_MODE, ByRef tsl As Label)
        Try
            If emp Is Nothing Then Exit Sub
            If tsl Is Nothing Then Exit Sub
            Dim sbrush As SolidBrush = Nothing
            sbrush = New SolidBrush(hatchColor)

            ' The text color is derived from the background color by EmployeeLoader, so the text
            ' contrasts with whatever hatch color is passed in.
            Dim forecolor As Color = EmployeeLoader.GetForeColorForHatchColor(hatchColor)
            Dim sbrushForeColor As SolidBrush = New SolidBrush(forecolor)

            Dim canvas As Graphics = e.Graphics

            Dim bounds As Rectangle
            Dim sbSingleLine As New System.Text.StringBuilder

            'single line
            Dim szName As String
            Dim szSEID As String
            Dim szTermination As String
            Dim szComments As String
            Dim sz1stLine As String
            Dim sz2ndLine As String
            Dim szLine1 As SizeF
            Dim szLine2 As SizeF
            Dim szLine3 As SizeF
            Dim xpos As Single

            With sbSingleLine
                'determine indentation
                If _indentationSettings.EffectiveIndentationLevel > 1 Then
                    ' Indentation applies only above level 1; each level beyond the first adds one
                    ' indentation string before the name.
                    Dim indentationString As String = String.Empty
                    Try
                        'determine indentation string
                        Dim sz As SizeF = canvas.MeasureString(vbTab, tsl.Font)
                        ' One indentation step is half a tab measured in spaces of the label's
                        ' font.
                        Dim tabWidth As Single = sz.Width
                        sz = canvas.MeasureString(Space(1), tsl.Font)
                        Dim spacewidth As Single = sz.Width
                        ' For example, a tab 32 pixels wide and a space 4 pixels wide give 32/4 =
                        ' 8, halved to 4 spaces per level.
                        Dim spaces As Integer = CType(CType(tabWidth / spacewidth, Integer) / 2, Integer)
                        ' If the measuring fails or gives zero spaces, the indentation string
                        ' stays empty and no indentation is drawn.
                        If spaces > 0 Then indentationString = Space(spaces)
                    Catch ex As Exception

                    End Try

                    ' For example, an effective level of 3 adds two indentation strings before the
                    ' name.
                    For i As Integer = 1 To _indentationSettings.EffectiveIndentationLevel - 1
                        .Append(indentationString)
                    Next
                End If

                'employee name
                .Append(Employee.getDisplayedName(emp))
            End With
            ' The first piece is the indentation followed by the displayed name.
            sz1stLine = sbSingleLine.ToString

            szName = Nothing

            'SEID
            szSEID = Nothing
            szSEID = Employee.GetSEIDStringForEmployee(emp, False)

            'termination date string
            If mode <> TELTANOREnumerations.DATA_FORM_MODE.DataEntryMode_FindEmployee Then
                ' The termination text is left out in FindEmployee mode; the sample passes mode 0
                ' and always gets it.
                szTermination = Employee.GetTerminationString(emp)
            Else
                szTermination = Nothing
            End If

            'comments
            szComments = Nothing
            ' Comments are trimmed so stray spaces do not shift the drawn text.
            If emp.KeyCommentsString IsNot Nothing Then szComments = Trim(emp.KeyCommentsString)

            'external ref
            If Employee.IsExtRefDefined(emp) Then emp.ExternalRefNumber = CLng(emp.ExternalRefNumber).ToString

            'line 2
            sbSingleLine = New System.Text.StringBuilder
            ' Before this line, a defined ExternalRefNumber is rewritten through CLng, which drops
            ' leading zeros on the employee object itself; for example, "000123" becomes "123".
            With sbSingleLine
                'district
                If emp.District <> TELTANORClass.UserDiNo Then
                    ' The district prefix appears only when District differs from
                    ' TELTANORClass.UserDiNo.
                    .Append(emp.District)
                    .Append("/")
                End If

                Dim strData() As String
                ' The employee's fields go through EnforceUserSecForDisplayPanel, and only the
                ' values it returns are drawn; element 0 is shown when present.
                strData = EnforceUserSecForDisplayPanel(Employee.ToStructure(emp))
                If strData IsNot Nothing Then
                    If strData(0) IsNot Nothing Then
                        .Append(strData(0))
                    End If
                End If

                ' Element 1 is appended only while the main form shows its external reference
                ' caption, so the sample follows the main form's layout.
                If EntryPoint._mainForm.lblExtRefCaption.Visible Then
                    .Append(Space(1))
                    .Append(strData(1))
                End If
                ' The SEID text comes last on the second piece and is preceded by a single space.
                If Not String.IsNullOrEmpty(szSEID) Then
                    .Append(Space(1))
                    .Append(szSEID)
                End If

            End With
            ' Next the whole label is filled with the background color before any text is drawn.
            sz2ndLine = sbSingleLine.ToString


            'compute
            bounds = tsl.ClientRectangle

            'erase
            canvas.FillRectangle(sbrush, bounds)

            'do this in 1 line
            szLine1 = canvas.MeasureString(sz1stLine, tsl.Font)
            szLine2 = canvas.MeasureString(sz2ndLine, tsl.Font)
            szLine3 = canvas.MeasureString(szTermination, tsl.Font)
            ' Pieces start 5 pixels from the left edge, and each is centered vertically; for
            ' example, a 30-pixel label and 14-pixel text give y = 8.
            xpos = 5

            '1st line
            If emp.IsApplicant Then
                ' Applicants get a bold italic copy of the label font, which is disposed right
                ' after drawing.
                Dim sFont As Font = New Font(tsl.Font.Name, tsl.Font.Size, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
                ' The next x position adds this piece's width plus 5, so later pieces follow the
                ' name whatever font it used; the termination and comment pieces are centered
                ' using the second piece's height.
                canvas.DrawString(sz1stLine, sFont, sbrushForeColor, xpos, (bounds.Height - szLine1.Height) / 2)
                sFont.Dispose()
            Else
                canvas.DrawString(sz1stLine, tsl.Font, sbrushForeColor, xpos, (bounds.Height - szLine1.Height) / 2)
            End If

            'initialize the x position for the next line item
            xpos = xpos + szLine1.Width + 5 'add extra space after

            '2nd line
            canvas.DrawString(sz2ndLine, tsl.Font, sbrushForeColor, xpos, (bounds.Height - szLine2.Height) / 2)
            'initialize the x position for the next line item
            xpos = xpos + szLine2.Width + 5

            '3rd line
            canvas.DrawString(szTermination, tsl.Font, sbrushForeColor, xpos, (bounds.Height - szLine2.Height) / 2)
            'initialize the x position for the next line item
            xpos = xpos + szLine3.Width + 5


            'last line
            canvas.DrawString(szComments, tsl.Font, sbrushForeColor, xpos, (bounds.Height - szLine2.Height) / 2)
            ' The brushes are disposed only on this path, after all drawing has finished.
            sbrush.Dispose()
            sbrushForeColor.Dispose()

        Catch ex As Exception

        End Try
    End Sub


End Class
