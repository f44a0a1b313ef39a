' Shows up to ten job category code boxes, either one after another or as from/to range pairs, and
' lets the user pick codes from a master file selection dialog. CurrCodeDef sets each box's
' maximum length and alignment, CurrSelectionType lays the boxes out, and Count chooses how many
' are visible. SetValues and GetValues move values in and out. The picker button loads the job
' category table for CurrDist and CurrSortMode and opens the selector form, whose SetupData and
' ReturnData events copy box values to and from it. A numeric code definition limits typing to
' digits and reformats box text.
Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Imports System.Windows.Forms
Imports TELTANORSystem.QSSNETBase

Public Class ucJobCategory
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Declared WithEvents so the ReturnData and SetupData handlers below attach each time the
    ''' button click assigns a new form instance.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Starts at 10 to match the DefaultValue attribute on Count, so all ten boxes count as in use
    ''' until a caller sets a smaller number.
    ''' </summary>
    Private _Count As Integer = 10

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        On Error Resume Next
        ' Errors are suppressed here, so a failure while clearing cannot stop the control from
        ' being built.
        ClearField()

    End Sub
    <Browsable(True)> _
    <DefaultValue(10)> _
    <Category("Custom")> _
    Public Property Count() As Integer
        Get
            ' Always lies between 1 and 10, because the setter replaces any other value with 10.
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' Example: setting 3 makes the width end one pixel past qtbCode3 and shows boxes 1 to
            ' 3. Boxes 4 to 10 are then hidden. Setting 0 or 11 stores 10, shows all boxes and
            ' leaves the width unchanged.
            _Count = value

            'Set the width of the user control based on the number of paycodes
            Select Case value
                Case 1
                    ' The width set here can be replaced later, because ChangeSelectionType
                    ' assigns a fixed Size; whichever runs last decides the width.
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

            ' From here on, a failure on one box is skipped and the loop goes on to the next box.
            On Error Resume Next
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If

            Dim ckey As String
            For i As Integer = 1 To _Count
                ckey = "qtbCode" & i.ToString
                If (Me.Controls.ContainsKey(ckey)) Then
                    Dim ctl As TELTANORTextBox = CType(Me.Controls.Item(ckey), TELTANORTextBox)
                    ctl.Visible = True
                End If
            Next

            ' With all ten in use, no box needs hiding.
            If _Count = 10 Then Exit Property

            ' Hides the unused boxes so they are not shown or tabbed into, but ClearField and
            ' EnforceDataDefinition still reach them.
            For i As Integer = _Count + 1 To 10
                ckey = "qtbCode" & i.ToString

                If (Me.Controls.ContainsKey(ckey)) Then
                    Dim ctl As TELTANORTextBox = CType(Me.Controls.Item(ckey), TELTANORTextBox)
                    ctl.Visible = False
                End If
            Next
        End Set
    End Property
    'Clear all entry fields
    Public Sub ClearField()
        ' All ten boxes are cleared whatever Count is, so hidden boxes do not keep stale text.
        On Error Resume Next
        Dim i As Integer
        Dim sCode(Count - 1) As String

        For i = 1 To 10
            Dim ckey As String = "qtbCode" & i.ToString
            If (Me.Controls.ContainsKey(ckey)) Then
                Dim ctl As TELTANORTextBox = CType(Me.Controls.Item(ckey), TELTANORTextBox)
                ctl.Clear()
            End If
        Next i
    End Sub
    'Set the Paycodes value


    Public Sub SetValues(ByVal values() As String)
        ' Clearing first means boxes with no matching entry in values end up empty rather than
        ' keeping their old text.
        ClearField()

        If (values IsNot Nothing) Then
            Try
                Dim ckey As String
                ' values(0) goes to qtbCode1 and so on. Entries past the tenth find no control and
                ' are skipped. Count is not checked, so boxes hidden by Count can still receive
                ' text.
                For idx As Integer = 1 To values.Length
                    ckey = "qtbCode" & idx.ToString
                    If (Me.Controls.ContainsKey(ckey)) Then
                        Dim tb As TELTANORTextBox = Controls.Item(ckey)
                        tb.Text = values(idx - 1)
                        ' Numeric codes are reformatted as soon as they are loaded, so they look
                        ' the same as values typed and then validated.
                        If (CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric) Then
                            FormatNumericTextBox(tb)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub
    'Force the controls to display a standard length (based on the code definition)
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        ' If one box fails, its slot stays Nothing and the rest are still read.
        On Error Resume Next

        ' The array always has Count elements, one per visible box, in box order.
        Dim sValues(Count - 1) As String

        For i As Integer = 1 To Count
            Dim ckey As String = "qtbCode" & i.ToString

            If (Me.Controls.ContainsKey(ckey)) Then
                Dim tb As TELTANORTextBox = Controls.Item(ckey)

                If (CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric) Then
                    ' For numeric codes, the formatted string returned by FormatNumericTextBox is
                    ' used, whatever padvalues says.
                    sValues(i - 1) = FormatNumericTextBox(tb)
                ElseIf padvalues Then
                    ' Non-numeric codes are padded with spaces to CurrCodeDef.Length.
                    sValues(i - 1) = CoreRoutines.GetFixedLengthString(tb.Text, CurrCodeDef.Length, " "c, True)
                Else
                    sValues(i - 1) = tb.Text
                End If
            End If
        Next

        Return sValues

    End Function

    ''' <summary>
    ''' This single handler serves all ten boxes, so a change here affects every box.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, _
        qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, _
        qtbCode2.KeyPress, qtbCode1.KeyPress

        'If the current code is numeric then do key press checking.
        If (CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric) Then
            'If the character is not a number add not handle it
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                ' Character codes 48 to 57 are the digits 0 to 9; any other key, including '-' or
                ' '.', is discarded.
                e.Handled = True
            End If

            'Allow the user to back space
            If Asc(e.KeyChar) = 8 Then
                ' Backspace (code 8) fails the digit test just above, so it is accepted again here
                ' so the user can still delete.
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, _
        qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, _
        qtbCode2.Enter, qtbCode1.Enter

        ' Selecting all on entry lets typed input replace the whole code instead of being added to
        ' it.
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If qtb IsNot Nothing Then
            qtb.SelectAll()
        End If
    End Sub

    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next

        ' A null result, such as when the dialog is closed without a choice, leaves the boxes
        ' unchanged.
        If s Is Nothing Then Exit Sub

        For idx As Integer = 0 To s.Length - 1
            ' Array index 0 maps to qtbCode1. Count is not checked, so up to ten boxes can be
            ' filled.
            Dim ckey As String = "qtbCode" & (idx + 1).ToString
            If (Me.Controls.ContainsKey(ckey)) Then
                Dim tb As TELTANORTextBox = Controls.Item(ckey)
                tb.Text = s(idx)
                If (CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric) Then
                    FormatNumericTextBox(tb)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both parameters are ByRef, so the selector form receives the new array and item count that
    ''' are assigned here.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As System.Int32) Handles _SelectorForm.SetupData
        On Error Resume Next
        ' Sized to Count so the form sees exactly the visible boxes.
        s = New String(Count - 1) {}
        itemCount = Count

        For idx As Integer = 1 To Count
            Dim ckey As String = "qtbCode" & idx.ToString
            If (Me.Controls.ContainsKey(ckey)) Then
                Dim tb As TELTANORTextBox = Controls.Item(ckey)
                If (CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric) Then
                    s(idx - 1) = FormatNumericTextBox(tb)
                Else
                    ' Non-numeric values are always padded here, unlike GetValues, which can
                    ' return them unpadded.
                    s(idx - 1) = CoreRoutines.GetFixedLengthString(tb.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' If the icon cannot be loaded, the error is ignored and the button keeps its designer text.
    ''' </summary>
    Private Sub ucPayCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""

        Catch ex As Exception

        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return Me._currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            Me._currCodeDef = value
            ' Every time a definition is assigned, all ten boxes are reconfigured immediately.
            EnforceDataDefinition(value)
        End Set
    End Property

    Private _currDataTable As DataTable
    Public Property CurrDataTable() As DataTable
        Get
            Return Me._currDataTable
        End Get
        Set(ByVal value As DataTable)
            Me._currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return Me._currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            Me._currSelectionType = value
            ' The layout is rebuilt at once for the new selection type, using the current Count.
            ChangeSelectionType(value)
        End Set
    End Property

    'Enforce the data name to max length requirements
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        ' Any error stops the loop, so boxes after the failing one keep their previous settings.
        Try
            Dim ckey As String

            For i As Integer = 1 To 10
                ckey = "qtbCode" & i.ToString
                If (Me.Controls.ContainsKey(ckey)) Then
                    Dim ctl As TELTANORTextBox = Me.Controls.Item(ckey)

                    ' Alphanumeric codes are left-aligned and every other type is right-aligned.
                    ctl.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    ctl.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.qAny, TELTANOREnumerations.TELTANORTextSpec.qAny)
                    ' Limits typing to the code definition's length, the same length GetValues
                    ' pads to.
                    ctl.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Has an event-handler signature but is only called directly, from the picker button click.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next

        'Only format *if* the user decides not to set the current code
        'to an alphanumeric value
        If (CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric) Then Exit Sub

        Dim ckey As String

        ' Only the visible boxes, 1 to Count, are formatted.
        For i As Integer = 1 To Count
            ckey = "qtbCode" & i.ToString
            If (Me.Controls.ContainsKey(ckey)) Then
                Dim ctl As TELTANORTextBox = Me.Controls.Item(ckey)

                FormatNumericTextBox(ctl)
            End If
        Next
    End Sub


    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles qtbCode9.Validated, qtbCode8.Validated, qtbCode7.Validated, qtbCode6.Validated, _
                    qtbCode5.Validated, qtbCode4.Validated, qtbCode3.Validated, qtbCode2.Validated, qtbCode1.Validated, qtbCode10.Validated
        Dim ctb As TELTANORTextBox
        On Error Resume Next

        'Only format *if* the user decides not to set the current code
        'to an alphanumeric value
        If (CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric) Then Exit Sub

        ' Formats only the box that has just passed validation, when focus leaves it.
        ctb = CType(sender, TELTANORTextBox)
        FormatNumericTextBox(ctb)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' Formats the boxes before the dialog opens; SetupData formats them again while
            ' building the values it hands to the form.
            If (CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric) Then
                FormatNumericTextBoxes(sender, e)
            End If

            Dim DataKey As String
            Static SelectorCacheKey As String = String.Empty

            DataKey = CurrDist & CurrSortMode.ToString

            ' Loads the job category rows for the current district in the current sort mode, and
            ' keeps them in CurrDataTable.
            CurrDataTable = MasterfileDataCache.DistrictDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_M_JOB_CAT_CACHE, _
                            TELTANORSystem.Databases.PERPAY.M_JOB_CAT).GetAllForDistrict(CurrDist, CurrSortMode)

            SelectorCacheKey = DataKey

            _SelectorForm = New frmMasterFileSelect("useevents", "jobcat", _
                                                    CurrDataTable, False, _
                                                    CurrSortMode, "ComboCode", _
                                                    "ComboName", "DisplayCodeFirst", _
                                                    "DisplayNameFirst")

            ' Shown modally, so the boxes are updated through ReturnData before this call returns.
            ' The form is disposed once it closes.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            ' Any failure while loading the data or opening the form is reported to the user in a
            ' message box.
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try

            Dim bScaling125 As Boolean
            Using g As System.Drawing.Graphics = Me.CreateGraphics
                ' 120 DPI is 125% of the standard 96 DPI; at or above it, spacing and widths are
                ' enlarged.
                bScaling125 = (g.DpiX >= 120)
            End Using
            Dim dXScale As Double = 1D
            Dim dYScale As Double = 1D
            Dim iAdditionalRangeLabelOffset As Integer = 0
            If (bScaling125) Then
                dXScale = 1.5
                dYScale = 1.25
                iAdditionalRangeLabelOffset = 40

            End If
            ' At 96 DPI the control is 500 wide for single layout and 517 for range layout. At 120
            ' DPI, CInt rounds these to 750 and 776. The height stays at 26 either way.
            Dim singleSize As New System.Drawing.Size(CInt(500 * dXScale), 26)
            Dim rangeSize As New System.Drawing.Size(CInt(517 * dXScale), 26)

            ' At 96 DPI: textIncrement 30, singleIncrement 39, rangeIncrement 41, textBoxStart
            ' 117, labelStartX 147, rangeIncrementLabel 82. At 120 DPI, 37.5 rounds to 38, giving
            ' 47, 49, 157, 195 and 98.
            Dim textIncrement As Integer = CType(30D * dYScale, Integer)
            Dim singleIncrement As Integer = textIncrement + 9
            Dim rangeIncrement As Integer = singleIncrement + 2
            Dim textBoxStart As Integer = 117 + iAdditionalRangeLabelOffset
            ' Every box stays on qtbCode1's row; qtbCode1 itself is never moved, since both loops
            ' start at 2.
            Dim currentLocationy As Integer = qtbCode1.Location.Y
            Dim lblLocationY As Integer = 7

            Dim labelStartX As Integer = textBoxStart + textIncrement
            Dim lblRangeLenY As Integer = 13
            Dim rangeIncrementLabel As Integer = 2 * textIncrement + 22

            'Set the locations and sizes of the elements
            Dim lname As String = "qtbCode"
            Dim rlname As String = "lblRange_"

            ' True only in range layout. It shows the dash labels in the range branch and hides
            ' them in the single branch.
            Dim bVis As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                'Set location and sizes for range
                Me.Size = rangeSize
                ' Only boxes up to Count are placed. A missing name makes the indexer return
                ' Nothing, and the loop stops there.
                For j As Integer = 2 To Count
                    Dim qTextBox As TELTANORTextBox = CType(Me.Controls(lname & j.ToString), TELTANORTextBox)
                    If qTextBox Is Nothing Then
                        Exit For
                    End If

                    If j Mod 2 = 0 Then
                        ' An even box is the "to" half of a pair, placed 41 pixels after its
                        ' "from" box. At 96 DPI, box 2 is at 158 and box 4 at 240.
                        qTextBox.Location = New System.Drawing.Point(textBoxStart + (CInt((j / 2) - 1) * rangeIncrementLabel) + rangeIncrement, currentLocationy)

                        Dim lblRangeIndex As Integer = CInt(j / 2)
                        Dim lblRangeName As String = rlname & lblRangeIndex.ToString

                        Dim lblRangeX As Label = Nothing
                        If Me.Controls.ContainsKey(lblRangeName) Then
                            lblRangeX = CType(Me.Controls.Item(lblRangeName), Label)
                            lblRangeX.Visible = bVis
                            lblRangeX.BringToFront()
                        Else
                            ' The new dash copies lblRange's text and font, so every pair shows
                            ' the same separator.
                            lblRangeX = New System.Windows.Forms.Label
                            lblRangeX.Name = lblRangeName
                            lblRangeX.Text = lblRange.Text
                            lblRangeX.Font = lblRange.Font
                            Me.Controls.Add(lblRangeX)

                            With lblRangeX
                                ' Dash k is placed at 147 + 82 * (k - 1). The label is created only
                                ' the first time Range is chosen and later only shown or hidden.
                                .Location = New System.Drawing.Point(labelStartX + (rangeIncrementLabel * (lblRangeIndex - 1)), lblLocationY)
                                .Visible = bVis
                                .BringToFront()
                            End With
                        End If
                    Else
                        ' An odd box starts a new pair, 82 pixels after the previous pair. At 96
                        ' DPI, box 3 is at 199 and box 5 at 281.
                        qTextBox.Location = New System.Drawing.Point(textBoxStart + (CInt((j - 1) / 2) * rangeIncrementLabel), currentLocationy)
                    End If

                    qTextBox.BringToFront()
                Next
            Else
                'Set location and size for single item
                For j As Integer = 2 To Count
                    Dim qTextBox As TELTANORTextBox = CType(Me.Controls(lname & j.ToString), TELTANORTextBox)
                    If qTextBox Is Nothing Then
                        Exit For
                    End If

                    ' At 96 DPI, box j is at 117 + 39 × (j − 1): box 2 at 156, box 3 at 195.
                    qTextBox.Location = New System.Drawing.Point(textBoxStart + ((j - 1) * singleIncrement), currentLocationy)
                    If j Mod 2 = 0 Then
                        Dim labelIndex As Integer = CInt(j / 2)
                        Dim labelName As String = rlname & labelIndex.ToString

                        If Me.Controls.ContainsKey(labelName) Then
                            Dim rangeLabel As Label = CType(Me.Controls.Item(labelName), Label)
                            ' Dash labels are only hidden here, never removed, so range layout can
                            ' show them again later.
                            rangeLabel.Visible = bVis
                        End If
                    End If
                Next
                ' The size is set after the boxes are placed, and it replaces any width the Count
                ' setter chose.
                Me.Size = singleSize
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return Me._currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            ' Read by the picker button, both to sort the loaded rows and to pass the sort mode to
            ' the selector form.
            Me._currSortMode = value
        End Set
    End Property

    Private _CurrDist As String
    Public Property CurrDist() As String
        Get
            Return Me._CurrDist
        End Get
        Set(ByVal value As String)
            ' Chooses which district's job categories the picker button loads.
            Me._CurrDist = value
        End Set
    End Property

    Private _CurrFY As String
    Public Property CurrFY() As String
        Get
            Return Me._CurrFY
        End Get
        Set(ByVal value As String)
            Me._CurrFY = value
        End Set
    End Property

End Class
