' Lets a user enter up to ten masterfile codes in the boxes qtbCode1 to qtbCode10, either by
' typing them or by picking from a modal selector filled with the M_ETHNIC masterfile rows. Count
' decides how many boxes show and how wide the control is, CurrCodeDef sets alignment, maximum
' length and whether keystrokes are limited to digits, and CurrSelectionType lays the boxes out as
' single codes or as pairs with a label between them. Values come in through SetValues or the
' selector's ReturnData event and go out through GetValues or the SetupData event, with numeric
' codes reformatted and other codes optionally space-padded to the defined length. Every box is
' reached by building its name and looking it up in Controls, so a renamed box simply drops out of
' all these paths. Most value paths branch on CurrCodeDef's Type and Length, so its current
' setting governs how values are read and written.
Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Utilities

Public Class ucRaceEthnic

#Region " Class Fields "

    ''' <summary>
    ''' Declared WithEvents so the selector's ReturnData and SetupData events reach the handlers
    ''' below; a new form is assigned on every selector button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    ''' <summary>
    ''' Defaults to 10, the number of code boxes, so every box is in use until Count is set.
    ''' </summary>
    Private _Count As Integer = 10

    ''' <summary>
    ''' Holds the rows last loaded for the selector; the selector button overwrites it on each
    ''' click.
    ''' </summary>
    Private _currDataTable As DataTable

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Private _CurrDist As String
    Private _CurrFY As String

#End Region

#Region " Class Constructors "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the Initialize Component call.
        On Error Resume Next
        ' Runs under On Error Resume Next, so a failure while clearing does not stop the control
        ' from being constructed.
        ClearField()
    End Sub

#End Region

    <Browsable(True)> _
    <DefaultValue(10)> _
    <Category("Custom")> _
    Public Property Count() As Integer
        Set(ByVal Value As Integer)
            _Count = Value

            ' The control's width is cut to end one pixel past the last visible box, e.g. Count =
            ' 3 makes Width = qtbCode3.Left + qtbCode3.Width + 1. Out-of-range values fall back to
            ' 10 but leave the width unchanged.
            Select Case Value
                Case 1
                    Me.Width = qtbCode1.Left + qtbCode1.Width + 1
                Case 2
                    Me.Width = qtbCode2.Left + qtbCode2.Width + 1
                Case 3
                    Me.Width = qtbCode3.Left + qtbCode3.Width + 1
                Case 4
                    Me.Width = qtbCode4.Left + qtbCode4.Width + 1
                Case 5
                    Me.Width = qtbCode5.Left + qtbCode5.Width + 1
                Case 6
                    Me.Width = qtbCode6.Left + qtbCode6.Width + 1
                Case 7
                    Me.Width = qtbCode7.Left + qtbCode7.Width + 1
                Case 8
                    Me.Width = qtbCode8.Left + qtbCode8.Width + 1
                Case 9
                    Me.Width = qtbCode9.Left + qtbCode9.Width + 1
                Case 10
                    Me.Width = qtbCode10.Left + qtbCode10.Width + 1
                Case Else
                    _Count = 10
            End Select

            On Error Resume Next
            If Value <= 0 OrElse Value > 10 Then _Count = 10

            ' Boxes 1 to _Count are shown and the rest hidden, so visibility follows the stored
            ' count, not the raw Value.
            For i As Integer = 1 To _Count
                Dim strTmp As String = "qtbCode" + i.ToString()
                If Me.Controls.ContainsKey(strTmp) Then
                    Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                    tbox.Visible = True
                End If
            Next

            If _Count = 10 Then Exit Property

            For i As Integer = _Count + 1 To 10
                Dim strTmp As String = "qtbCode" + i.ToString()
                If Me.Controls.ContainsKey(strTmp) Then
                    Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                    tbox.Visible = False
                End If
            Next
        End Set

        Get
            Return _Count
        End Get
    End Property

#Region " Object Methods "

    ''' <summary>
    ''' Clears all ten boxes whatever Count is, so hidden boxes are emptied too.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next

        Dim emptyArray(Count - 1) As String

        For i As Integer = 1 To 10
            Dim strTmp As String = "qtbCode" + i.ToString()
            If Me.Controls.ContainsKey(strTmp) Then
                Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                tbox.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears first, so boxes past the end of values end up empty rather than keeping old text.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()

        If values IsNot Nothing Then
            Try
                ' values(0) goes to qtbCode1 and so on; entries beyond the tenth have no box and
                ' are skipped, and entries past Count still fill boxes that are hidden. Any
                ' exception ends the fill silently, keeping the boxes already filled.
                For i As Integer = 1 To values.Length
                    Dim strTmp As String = "qtbCode" + i.ToString()
                    If Me.Controls.ContainsKey(strTmp) Then
                        Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                        tbox.Text = values(i - 1)
                        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(tbox)
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, one per visible box. Numeric codes take the string returned
    ''' by FormatNumericTextBox; other codes are padded with spaces to CurrCodeDef.Length when
    ''' padvalues is True, or returned as typed. Under On Error Resume Next a failing entry stays
    ''' Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim tmpArr(Count - 1) As String

        For i As Integer = 1 To Count
            Dim strTmp As String = "qtbCode" + i.ToString()
            If Me.Controls.ContainsKey(strTmp) Then
                Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    tmpArr(i - 1) = modGlobal.FormatNumericTextBox(tbox)
                ElseIf padvalues Then
                    tmpArr(i - 1) = CoreRoutines.GetFixedLengthString(tbox.Text, Me.CurrCodeDef.Length, " "c, True)
                Else
                    tmpArr(i - 1) = tbox.Text
                End If
            End If
        Next

        Return tmpArr
    End Function

#End Region

#Region " Object Events "

    ''' <summary>
    ''' For every code type except Alphanumeric only the digits 0 to 9 (character codes 48 to 57)
    ''' and Backspace (8) get through; for example '-' (45) is swallowed by setting Handled.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, _
        qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress

        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
            ' Backspace is outside 48 to 57 and was just rejected, so it has to be let through
            ' again here, or the user could not delete digits.
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, _
        qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter

        ' Selecting all on entry means typing replaces the whole existing code.
        Dim tbox As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If tbox IsNot Nothing Then tbox.SelectAll()
    End Sub

    ''' <summary>
    ''' Takes the codes the selector hands back: s(0) fills qtbCode1 and so on, with numeric codes
    ''' reformatted. A null array changes nothing, and entries past the tenth box are skipped.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next

        If s Is Nothing Then Exit Sub

        For i As Integer = 0 To s.Length - 1
            Dim strTmp As String = "qtbCode" + (i + 1).ToString()
            If Me.Controls.ContainsKey(strTmp) Then
                Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                tbox.Text = s(i)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(tbox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Answers the selector's SetupData event by replacing s with one entry per visible box and
    ''' reporting Count as itemCount. Unlike GetValues, non-numeric codes are always padded to
    ''' CurrCodeDef.Length.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count

        For i As Integer = 1 To Count
            Dim strTmp As String = "qtbCode" + i.ToString()
            If Me.Controls.ContainsKey(strTmp) Then
                Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = modGlobal.FormatNumericTextBox(tbox)
                Else
                    s(i - 1) = CoreRoutines.GetFixedLengthString(tbox.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    Private Sub ucPayCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The icon replaces the button's text; if loading it fails the designer text is kept
            ' and the error is ignored.
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Object Properties "

    ''' <summary>
    ''' Setting the definition at once re-applies alignment and maximum length to all ten boxes
    ''' through EnforceDataDefinition.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = Value
            EnforceDataDefinition(Value)
        End Set
    End Property

    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal Value As DataTable)
            _currDataTable = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the selection type immediately rearranges boxes, labels and control size through
    ''' ChangeSelectionType.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = Value
            ChangeSelectionType(Value)
        End Set
    End Property

#End Region

#Region " Supporting Methods "

    ''' <summary>
    ''' Applies to all ten boxes, hidden ones included: left alignment for Alphanumeric codes, right
    ''' alignment otherwise, and MaxLength from def.Length. Errors are swallowed, which can leave
    ''' only some boxes updated.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim strTmp As String = "qtbCode" + i.ToString()
                If Me.Controls.ContainsKey(strTmp) Then
                    Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                    tbox.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    tbox.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.Alphanumeric)
                    tbox.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the first Count boxes are reformatted, and only for Numeric codes.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        For i As Integer = 1 To Count
            Dim strTmp As String = "qtbCode" + i.ToString()
            If Me.Controls.ContainsKey(strTmp) Then
                Dim tbox As TELTANORTextBox = CType(Me.Controls(strTmp), TELTANORTextBox)
                FormatNumericTextBox(tbox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared by all ten boxes; once a box passes validation its numeric content is reformatted in
    ''' place, and non-numeric codes are left as typed.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, _
        qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated

        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        Dim tbox As TELTANORTextBox = CType(sender, TELTANORTextBox)
        FormatNumericTextBox(tbox)
    End Sub

    ''' <summary>
    ''' Boxes are reformatted first, then every M_ETHNIC row is fetched in the current sort order
    ''' and shown in a modal selector. Picked codes come back through ReturnData while the dialog is
    ''' open, and the form is disposed once it closes. Any exception is reported in a message box.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBoxes(sender, e)
            Static strLastChange As String = String.Empty
            Dim currSort As String = CurrSortMode.ToString()
            ' The sort mode is cast by value between separate enum types, so their members must
            ' keep matching numeric values.
            CurrDataTable = MasterfileDataCache.CodeDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_M_ETHNIC_CACHE, PERPAY.M_ETHNIC).GetAll(CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
            strLastChange = currSort

            ' The "useevents" argument goes with the ReturnData and SetupData handlers above; the
            ' four trailing strings are passed to the selector as given.
            _SelectorForm = New frmMasterFileSelect("useevents", "raceethnic", CurrDataTable, _
                False, CType(CurrSortMode, frmMasterFileSelect.SortMode), "ComboCode", "ComboName", _
                "DisplayCodeFirst", "DisplayNameFirst")
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim highDPI As Boolean
            ' A horizontal DPI of 120 or more (125% of the usual 96) counts as high DPI: control
            ' widths scale by 1.5, box widths by 1.25, and the first box's x moves right by 40.
            Using g As System.Drawing.Graphics = Me.CreateGraphics()
                highDPI = g.DpiX >= 120
            End Using
            Dim factorX As Double = 1
            Dim factor As Double = 1
            Dim addLeft As Integer = 0
            If highDPI Then
                factorX = 1.5
                factor = 1.25
                addLeft = 40
            End If

            ' 1. Control sizes
            Dim smallSize As New Size(CInt(479 * factorX), 26)
            ' At normal DPI the control is 479 by 26 for single codes and 524 by 26 for ranges; at
            ' high DPI the widths become 718 and 786.
            Dim largeSize As New Size(CInt(524 * factorX), 26)

            ' 2. Smallest initial qtbCode-X Width
            Dim qtbCodeSmallestWidth As Integer = CInt(28 * factor)

            ' 3. Small gap between consecutive qtbCode-X
            Dim qtbCodeSmallGapMargin As Integer = qtbCodeSmallestWidth + 9

            ' 4. Gap between first label-X, to qtbCode-1
            Dim lblFirstGapMargin = qtbCodeSmallGapMargin + 2

            ' 5. qtbCode-1 initial x-coordinate (to top left-edge of TextBox)
            Dim qtbCode1X As Integer = 117 + addLeft

            ' 6. qtbCode-1 initial y-coordinate (to top left-edge of TextBox)
            Dim qtbCode1Y As Integer = qtbCode1.Location.Y

            ' 7. Label's x-coordinate (aligned with first TextBox)
            Dim labelX As Integer = qtbCode1X + qtbCodeSmallestWidth

            ' 8. Label's y-coordinate (to upper edge of TextBox)
            Dim labelY As Integer = 7

            ' 9. Space between consecutive labels
            Dim labelLargeGapMargin As Integer = (qtbCodeSmallestWidth * 2) + 22

            ' 10. Control name base
            Dim qtbCodeBasename As String = "qtbCode"
            ' Range labels are named lblRange_1 to lblRange_5, one per pair of boxes, and are
            ' created on first use and reused afterwards.
            Dim lblBaseName As String = "lblRange_"

            ' 11. Show labels
            Dim showLabel As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            ' Check type of selection and set TextBox type and size
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                ' In range mode the boxes form pairs: box 2k-1 starts at 117 + (k-1)*78 and box 2k
                ' 39 pixels after it, so at normal DPI boxes 2, 3 and 4 land at x = 156, 195 and
                ' 234. qtbCode1 itself is never moved.
                Me.Size = largeSize

                For i As Integer = 2 To 10
                    Dim tbox As TELTANORTextBox = CType(Me.Controls(qtbCodeBasename & i.ToString()), TELTANORTextBox)
                    ' Me.Controls returns Nothing for a missing name, so the loop stops at the
                    ' first absent box.
                    If tbox Is Nothing Then Exit For

                    If i Mod 2 = 0 Then
                        ' Set relocated TextBox location
                        tbox.Location = New Point(qtbCode1X + ((CInt(i / 2) - 1) * labelLargeGapMargin + lblFirstGapMargin), qtbCode1Y)

                        ' Make labels
                        Dim k As Integer = CInt(i / 2)
                        Dim lblName As String = lblBaseName & k.ToString()
                        Dim newLabel As Label = Nothing

                        If Me.Controls.ContainsKey(lblName) = True Then
                            ' Label already created
                            newLabel = CType(Me.Controls(lblName), Label)
                            newLabel.Visible = showLabel
                            newLabel.BringToFront()
                        Else
                            ' Label not added: create a new label
                            newLabel = New Label()
                            newLabel.Name = lblName
                            newLabel.Text = lblRange.Text
                            newLabel.Font = lblRange.Font
                            Me.Controls.Add(newLabel)
                            With newLabel
                                ' Label k sits at 145 + 78*(k-1) at normal DPI, just past the
                                ' 28-pixel box 2k-1 and in the 11-pixel gap before box 2k; new
                                ' labels copy lblRange's text and font.
                                .Location = New Point(labelX + (labelLargeGapMargin * (k - 1)), labelY)
                                .Visible = showLabel
                                .BringToFront()
                            End With
                        End If
                    Else
                        ' Set relocated TextBox location
                        tbox.Location = New Point(qtbCode1X + CInt((i - 1) / 2) * labelLargeGapMargin, qtbCode1Y)
                    End If
                    ' Bringing each box to the front keeps it drawn above any label it overlaps.
                    tbox.BringToFront()
                Next
            Else
                ' Set TextBoxes to small size
                For i As Integer = 2 To 10
                    Dim tbox As TELTANORTextBox = CType(Me.Controls(qtbCodeBasename & i.ToString()), TELTANORTextBox)
                    If tbox Is Nothing Then Exit For

                    ' Relocate
                    tbox.Location = New Point(qtbCode1X + ((i - 1) * qtbCodeSmallGapMargin), qtbCode1Y)

                    ' Hide labels
                    If i Mod 2 = 0 Then
                        Dim k As Integer = CInt(i / 2)
                        Dim lblName As String = lblBaseName & k.ToString()
                        If Me.Controls.ContainsKey(lblName) = True Then
                            Dim newLabel As Label = CType(Me.Controls(lblName), Label)
                            newLabel.Visible = showLabel
                        End If
                    End If
                Next
                ' The size is applied after the boxes move here, while range mode resizes before
                ' moving them.
                Me.Size = smallSize
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only stored; the selector button reads it both to sort the loaded rows and to set the
    ''' selector's initial sort mode.
    ''' </summary>
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = Value
        End Set
    End Property

    Public Property CurrDist() As String
        Get
            Return _CurrDist
        End Get
        Set(ByVal Value As String)
            _CurrDist = Value
        End Set
    End Property

    Public Property CurrFY() As String
        Get
            Return _CurrFY
        End Get
        Set(ByVal Value As String)
            _CurrFY = Value
        End Set
    End Property

#End Region

End Class
