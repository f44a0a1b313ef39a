' Edits up to 20 numbered deduction-code text boxes, qtbCode1 to qtbCode20, and exchanges them
' with a master-file picker dialog. Boxes are always found by name, so a missing box is skipped
' rather than failing. Count decides how many boxes are visible and enabled, and it sizes the
' control. lblEmp and the two ChangeSelectionType layouts move the boxes; in range mode the boxes
' are paired around hyphen labels. Callers fill and read the boxes through SetValues, GetValues
' and GetValuesString, and each value passes through modGlobal.FormatNumericTextBox. The button
' opens frmMasterFileSelect over the cached VOL_DEDS table, and that form's SetupData and
' ReturnData events carry codes out of and back into the boxes.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Public Class ucVolDed
    Inherits UserControl

    ''' <summary>
    ''' Assigned only in btnPayCodeSelections_Click. WithEvents makes any SetupData or ReturnData
    ''' event this form raises reach the two handlers below.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Backing value for Count, read by GetValues, GetValuesString, the selector handlers and both
    ''' layouts.
    ''' </summary>
    Private _Count As Integer = 10
    ''' <summary>
    ''' Changed only through the Range property; only True triggers a layout.
    ''' </summary>
    Private _Range As Boolean = False
    ''' <summary>
    ''' Replaced with a freshly loaded table on each button click.
    ''' </summary>
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' The button handler casts this value by its underlying number to both the cache's sort enum
    ''' and the picker's sort enum.
    ''' </summary>
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Sub New()

        InitializeComponent()
        ' Errors from clearing or from applying Count during construction are skipped, so the
        ' control is still created.
        On Error Resume Next
        ClearField()
        Count = _Count

    End Sub

#Region " Custom Properties "
    ''' <summary>
    ''' Because the default is declared as 10, the designer never writes Count = 10 into a host
    ''' form. The constructor therefore applies the default through the setter, so only the first
    ''' 10 boxes are shown until Count is set otherwise.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
               System.ComponentModel.DefaultValue(10),
                System.ComponentModel.Category("Custom")>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' show or hide unneeded code textboxes based on the provided number
            _Count = value
            ' Height drops to one row first; only Count 20 sets it back to two rows.
            Me.Height = 26
            ' Counts 1 to 10 make the width end one pixel past the last shown box, and 20 keeps
            ' the ten-box width at double height. Any other count falls to Case Else: 11 to 19
            ' become 10 boxes without a resize, while 0, negatives and values above 20 are raised
            ' to 20 below.
            Select Case value
                Case 1 : Me.Width = qtbCode1.Left + qtbCode1.Width + 1
                Case 2 : Me.Width = qtbCode2.Left + qtbCode2.Width + 1
                Case 3 : Me.Width = qtbCode3.Left + qtbCode3.Width + 1
                Case 4 : Me.Width = qtbCode4.Left + qtbCode4.Width + 1
                Case 5 : Me.Width = qtbCode5.Left + qtbCode5.Width + 1
                Case 6 : Me.Width = qtbCode6.Left + qtbCode6.Width + 1
                Case 7 : Me.Width = qtbCode7.Left + qtbCode7.Width + 1
                Case 8 : Me.Width = qtbCode8.Left + qtbCode8.Width + 1
                Case 9 : Me.Width = qtbCode9.Left + qtbCode9.Width + 1
                Case 10 : Me.Width = qtbCode10.Left + qtbCode10.Width + 1
                Case 20 : Me.Width = qtbCode10.Left + qtbCode10.Width + 1
                        Me.Height = 52
                Case Else
                    _Count = 10
            End Select
            On Error Resume Next
            ' Tests the requested value, not _Count, so for 25 the fallback of 10 set above is
            ' overwritten with 20, still at height 26.
            If value <= 0 OrElse value > 20 Then
                _Count = 20
            End If
            ' Boxes up to _Count are shown, enabled and put back in the tab order.
            For idx As Integer = 1 To _Count
                Dim tbName As String = "qtbCode" & idx.ToString()
                If Me.Controls.ContainsKey(tbName) Then
                    Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                    tb.Visible = True
                    tb.Enabled = True
                    tb.TabStop = True
                End If
            Next
            ' With all 20 shown, there is nothing to hide.
            If _Count = 20 Then Exit Property
            For idx As Integer = _Count + 1 To 20
                Dim tbName As String = "qtbCode" & idx.ToString()
                If Me.Controls.ContainsKey(tbName) Then
                    Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                    tb.Visible = False
                    tb.Enabled = False
                    tb.TabStop = False
                End If
            Next
        End Set
    End Property

    <System.ComponentModel.Browsable(True),
               System.ComponentModel.DefaultValue(10),
                System.ComponentModel.Category("Custom")>
    Public Property lblEmp() As String
        Get
            Return lblEmployer.Text
        End Get
        Set(ByVal value As String)
            ' An empty caption gets the default text before the label's size is read to place the
            ' boxes.
            lblEmployer.Text = value
            If lblEmployer.Text = "" Then lblEmployer.Text = "       Ded-Num :"
            ' Boxes 1 to 10 start 4 pixels right of the label, each one box width plus 9 pixels
            ' after the last. Box idx+10 takes the same Left, so in the two-row layout boxes 11 to
            ' 20 line up under 1 to 10.
            Dim startX As Integer = lblEmployer.Left + lblEmployer.Width + 4
            For idx As Integer = 1 To 10
                Dim startTbName As String = "qtbCode" & idx.ToString()
                Dim endTbName As String = "qtbCode" & (idx + 10).ToString
                If Me.Controls.ContainsKey(startTbName) Then
                    Dim stb As TELTANORTextBox = CType(Me.Controls(startTbName), TELTANORTextBox)
                    stb.Left = startX + (idx - 1) * (stb.Width + 9)
                    Dim etb As TELTANORTextBox = CType(Me.Controls(endTbName), TELTANORTextBox)
                    etb.Left = stb.Left
                End If
            Next


        End Set
    End Property

    <System.ComponentModel.Browsable(True),
               System.ComponentModel.DefaultValue(10),
                System.ComponentModel.Category("Custom")>
    Public Property Range() As Boolean
        Get
            Return _Range
        End Get
        Set(ByVal value As Boolean)
            ' False leaves the boxes where they are until CurrSelectionType is set.
            _Range = value
            If value = True Then
                ChangeSelectionType()
            End If
        End Set
    End Property

    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            ' Stored only; the button reads it to sort the loaded table and the picker.
            _currSortMode = value
        End Set
    End Property

    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            ' Each assignment restyles boxes 1 to 10 at once; boxes 11 to 20 keep their settings.
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            ' Re-lays out the boxes for the new type at once.
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    Public Sub ClearField()
        On Error Resume Next
        ' All boxes 1 to 20 are cleared, also through SetValues.
        For idx As Integer = 1 To 20
            Dim tbName As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(tbName) Then
                Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                tb.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clearing first leaves the boxes past the end of values empty. Box i gets values(i-1); values
    ''' past box 20 find no control and are skipped. An exception stops filling at that box and is
    ''' swallowed, so the earlier boxes stay set.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values IsNot Nothing Then
            Try
                For idx As Integer = 1 To values.Length
                    Dim tbName As String = "qtbCode" & idx.ToString()
                    If Me.Controls.ContainsKey(tbName) Then
                        Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                        Dim value As String = values(idx - 1)
                        tb.Text = value
                        modGlobal.FormatNumericTextBox(tb)
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        ' The array always has Count entries. An entry stays Nothing when its box is missing or
        ' formatting fails.
        Dim values(Count - 1) As String
        For idx As Integer = 1 To Count
            Dim tbName As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(tbName) Then
                Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                values(idx - 1) = modGlobal.FormatNumericTextBox(tb)
            End If
        Next
        Return values
    End Function

    ''' <summary>
    ''' The codes are appended with no separator between them, so the result does not mark where one
    ''' code ends.
    ''' </summary>
    Public Function GetValuesString(Optional ByVal padvalues As Boolean = True) As String
        Dim sb As New System.Text.StringBuilder()
        On Error Resume Next
        For idx As Integer = 1 To Count
            Dim tbName As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(tbName) Then
                Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                sb.Append(modGlobal.FormatNumericTextBox(tb))
            End If
        Next
        Return sb.ToString()
    End Function


    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, _
    qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, _
    qtbCode9.KeyPress, qtbCode10.KeyPress
        ' Only the characters 0 to 9 pass; any other key is marked handled, so the box drops it.
        ' Only boxes 1 to 10 are wired here.
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        ' Allow backspace
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If

    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode10.Enter, qtbCode8.Enter, qtbCode9.Enter, _
        qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        Dim tb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        ' Selecting the whole code on entry lets typing replace it rather than append to it.
        If tb IsNot Nothing Then tb.SelectAll()
    End Sub
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        ' Nothing from the picker leaves every box as it was.
        If s Is Nothing Then Exit Sub
        ' s(0) goes to box 1 and so on, without clearing first, so if fewer codes come back than
        ' were shown, the later boxes keep their old text.
        For idx As Integer = 0 To s.Length - 1
            Dim tbName As String = "qtbCode" & (idx + 1).ToString()
            If Me.Controls.ContainsKey(tbName) Then
                Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                tb.Text = s(idx)
                modGlobal.FormatNumericTextBox(tb)
            End If
        Next
    End Sub
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ' The ByRef array is resized so its length and itemCount always match Count, whatever
        ' array was passed in.
        ReDim s(0 To (Me.Count - 1))
        itemCount = Me.Count
        For idx As Integer = 1 To Me.Count
            Dim tbName As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(tbName) Then
                Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                s(idx - 1) = modGlobal.FormatNumericTextBox(tb)
            End If
        Next
    End Sub
    Private Sub ucPayCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If the icon fails, the catch skips the next line, so the button keeps its text
            ' instead of the load failing.
            Me.btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try

    End Sub
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For idx As Integer = 1 To 10
                Dim tbName As String = "qtbCode" & idx.ToString()
                If Me.Controls.ContainsKey(tbName) Then
                    Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                    ' Alphanumeric codes align left and every other code type aligns right.
                    tb.TextAlign = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right), HorizontalAlignment)
                    tb.ContentSpec = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.csptStandard, TELTANOREnumerations.TELTANORTextSpec.csptStandard), TELTANOREnumerations.TELTANORTextSpec)
                    ' Box length follows the code definition's Length.
                    tb.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim RequiresResolutionScaling As Boolean
            Using g As System.Drawing.Graphics = Me.CreateGraphics()
                ' At 120 DPI or more, control widths scale by 1.5 and box widths by 1.25, and the
                ' start moves 40 pixels right.
                RequiresResolutionScaling = g.DpiX >= 120
            End Using
            Dim scaleWidth As Double = 1
            Dim scaleHeight As Double = 1
            Dim addLeft As Integer = 0
            If RequiresResolutionScaling Then
                scaleWidth = 1.5
                scaleHeight = 1.25
                addLeft = 40
            End If

            ' At 96 DPI: box width 30, gapWidth 39, extraLeftGap 41, start 117, rowGap 82.
            Dim containerSize As New Size(CInt(500 * scaleWidth), 26)
            Dim rangedSize As New Size(CInt(517 * scaleWidth), 26)
            Dim singleTextWidth As Integer = CInt(30 * scaleHeight)
            Dim gapWidth As Integer = singleTextWidth + 9
            Dim extraLeftGap As Integer = gapWidth + 2
            Dim tbStartX As Integer = 117 + addLeft
            Dim tbY As Integer = qtbCode1.Location.Y
            Dim hyphenX As Integer = tbStartX + singleTextWidth
            Dim hyphenY As Integer = 7
            Dim rowGap As Integer = 2 * singleTextWidth + 22
            Dim tbPrefix As String = "qtbCode"
            Dim lblPrefix As String = "lblRange_"
            Dim IsRange As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            Select Case selType
                Case frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                    Me.Size = rangedSize
                    Dim qt As TELTANORTextBox
                    ' Box 1 is never moved. The loop starts at box 2 and stops at the first box
                    ' name with no control.
                    For idx As Integer = 2 To Me.Count
                        qt = CType(Me.Controls(tbPrefix & idx.ToString), TELTANORTextBox)
                        If qt Is Nothing Then Exit For
                        ' Box 2k-1 and box 2k form pair k. At 96 DPI box 2 goes to 117+41=158, box
                        ' 3 to 117+82=199 and box 4 to 240, so a pair's boxes sit 41 apart and the
                        ' pairs sit 82 apart.
                        If idx Mod 2 = 0 Then ' code
                            qt.Location = New System.Drawing.Point(tbStartX + ((CInt(idx / 2) - 1) * rowGap + extraLeftGap), tbY)
                            Dim labIdx As Integer = CInt(idx / 2)
                            Dim lblName As String = lblPrefix & labIdx.ToString()
                            Dim lbl As Label = Nothing
                            ' The hyphen label for pair k is made once, copying lblRange's text
                            ' and font, at x 147+82(k-1), between the pair's boxes. Later calls
                            ' only show it and bring it forward; they never move it.
                            If Me.Controls.ContainsKey(lblName) Then
                                lbl = CType(Me.Controls(lblName), Label)
                                lbl.Visible = IsRange
                                lbl.BringToFront()
                            Else
                                lbl = New Label
                                lbl.Name = lblName
                                lbl.Text = Me.lblRange.Text
                                lbl.Font = Me.lblRange.Font
                                Me.Controls.Add(lbl)
                                With lbl
                                    .Location = New System.Drawing.Point(hyphenX + rowGap * (labIdx - 1), hyphenY)
                                    .Visible = IsRange
                                    .BringToFront()
                                End With
                            End If
                        Else ' num
                            qt.Location = New System.Drawing.Point(tbStartX + CInt((idx - 1) / 2) * rowGap, tbY)
                        End If
                        ' Bringing each box forward keeps it above any hyphen label it overlaps.
                        qt.BringToFront()
                    Next
                Case Else ' normal multiselect
                    For idx As Integer = 2 To Me.Count
                        Dim qt As TELTANORTextBox = CType(Me.Controls(tbPrefix & idx.ToString), TELTANORTextBox)
                        If qt Is Nothing Then Exit For
                        ' Plain mode spaces every box evenly: at 96 DPI box 2 goes to 156 and box
                        ' 3 to 195.
                        qt.Location = New System.Drawing.Point(tbStartX + ((idx - 1) * gapWidth), tbY)
                        If idx Mod 2 = 0 Then ' code
                            Dim labIdx As Integer = CInt(idx / 2)
                            Dim lblName As String = lblPrefix & labIdx.ToString()
                            If Me.Controls.ContainsKey(lblName) Then
                                Dim lbl As Label = CType(Me.Controls(lblName), Label)
                                ' IsRange is always False in this branch, so existing hyphen
                                ' labels are hidden and no new ones are made.
                                lbl.Visible = IsRange
                            End If
                        End If
                    Next
                    Me.Size = containerSize
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Not wired to any event here; the button calls it before the picker opens.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        For idx As Integer = 1 To Me.Count
            Dim tbName As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(tbName) Then
                Dim tb As TELTANORTextBox = CType(Me.Controls(tbName), TELTANORTextBox)
                modGlobal.FormatNumericTextBox(tb)
            End If
        Next
    End Sub

    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode10.Validated, qtbCode9.Validated, qtbCode8.Validated, qtbCode7.Validated, qtbCode6.Validated,
        qtbCode5.Validated, qtbCode4.Validated, qtbCode3.Validated, qtbCode2.Validated, qtbCode1.Validated
        On Error Resume Next
        Dim tb As TELTANORTextBox = CType(sender, TELTANORTextBox)
        ' Each of boxes 1 to 10 is reformatted after focus leaves it and validation passes.
        modGlobal.FormatNumericTextBox(tb)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' Formatting first puts typed codes in the same form that SetupData will hand to the
            ' picker.
            FormatNumericTextBoxes(sender, e)
            ' The whole table is reloaded on every click, sorted by CurrSortMode converted to the
            ' cache's enum.
            CurrDataTable = MasterfileDataCache.CodeDrivenMasterfileBaseClass(Of
                MasterfileDataCache.PERPAY_VOL_DEDS_CACHE,
                TELTANORSystem.Databases.PERPAY.VOL_DEDS).GetAll(CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
            ' The form gets the table and its column names. It runs modally, so the control waits
            ' until it closes, and it is disposed afterwards while this field still refers to it.
            _SelectorForm = New frmMasterFileSelect("useevents", "deductions",
                            CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode),
                            "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            ' Any failure while loading or showing is reported in a message box, not rethrown.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region " Event code: "
    ''' <summary>
    ''' Layout used when Range is set True. It works like the range branch above, but it starts 4
    ''' pixels past lblEmployer plus the DPI shift, moves box 1 too, and uses a pair gap of 40 and a
    ''' rowGap of 90. With the label ending at 100 at 96 DPI, boxes 1 to 4 land at 104, 144, 194 and
    ''' 234, and the first hyphen label at 134.
    ''' </summary>
    Private Sub ChangeSelectionType()
        Try
            Dim RequiresResolutionScaling As Boolean
            Using g As System.Drawing.Graphics = Me.CreateGraphics()
                RequiresResolutionScaling = g.DpiX >= 120
            End Using
            Dim scaleWidth As Double = 1
            Dim scaleHeight As Double = 1
            Dim addLeft As Integer = 0
            If RequiresResolutionScaling Then
                scaleWidth = 1.5
                scaleHeight = 1.25
                addLeft = 40
            End If

            Dim containerSize As New Size(CInt(550 * scaleWidth), 26)
            Dim singleTextWidth As Integer = CInt(30 * scaleHeight)
            Dim gapWidth As Integer = singleTextWidth + 9
            Dim extraLeftGap As Integer = gapWidth + 1
            Dim tbStartX As Integer = lblEmployer.Left + lblEmployer.Width + 4 + addLeft
            Dim tbY As Integer = qtbCode1.Location.Y
            Dim hyphenX As Integer = tbStartX + singleTextWidth
            Dim hyphenY As Integer = 7
            Dim rowGap As Integer = 2 * singleTextWidth + 30
            Dim tbPrefix As String = "qtbCode"
            Dim lblPrefix As String = "lblRange_"
            ' Only the Range setter calls this, and only with True, so the labels always end
            ' visible.
            Dim IsRange As Boolean = _Range

            qtbCode1.Left = tbStartX
            Me.Size = containerSize
            Dim qt As TELTANORTextBox
            For idx As Integer = 2 To Me.Count
                qt = CType(Me.Controls(tbPrefix & idx.ToString), TELTANORTextBox)
                ' Controls returns Nothing for a missing name, so the layout stops at the first
                ' absent box.
                If qt Is Nothing Then Exit For
                If idx Mod 2 = 0 Then ' code
                    qt.Location = New System.Drawing.Point(tbStartX + ((CInt(idx / 2) - 1) * rowGap + extraLeftGap), tbY)
                    Dim labIdx As Integer = CInt(idx / 2)
                    Dim lblName As String = lblPrefix & labIdx.ToString()
                    Dim lbl As Label = Nothing
                    ' A label made earlier by either layout keeps its old position; only its
                    ' visibility and order are updated.
                    If Me.Controls.ContainsKey(lblName) Then
                        lbl = CType(Me.Controls(lblName), Label)
                        lbl.Visible = IsRange
                        lbl.BringToFront()
                    Else
                        lbl = New Label
                        lbl.Name = lblName
                        lbl.Text = Me.lblRange.Text
                        lbl.Font = Me.lblRange.Font
                        Me.Controls.Add(lbl)
                        With lbl
                            .Location = New System.Drawing.Point(hyphenX + rowGap * (labIdx - 1), hyphenY)
                            .Visible = IsRange
                            .BringToFront()
                        End With
                    End If
                Else ' num
                    qt.Location = New System.Drawing.Point(tbStartX + CInt((idx - 1) / 2) * rowGap, tbY)
                End If
                qt.BringToFront()
            Next
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
