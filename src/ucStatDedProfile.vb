' Provides a row of up to ten code text boxes for statutory deduction profile codes, whose visible
' count, alignment, maximum length and key filtering follow the Count and CurrCodeDef properties.
' Values come in through SetValues or the selector form's ReturnData event and go out through
' GetValues or its SetupData event. Each of these paths finds the boxes qtbCode1 to qtbCodeN by
' name in Me.Controls. Clicking the selection button loads the deduction profile table in the
' current sort mode and shows frmMasterFileSelect modally, which talks back through those two
' events. CurrSelectionType switches the layout between evenly spaced boxes and paired range boxes
' with generated labels between them.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSNETBase.Controls
Imports System.Windows.Forms
''' <summary>
''' User control that contains 10 text boxes to store values of a statutory deduction profile code
''' </summary>
Public Class ucStatDedProfile
    ''' <summary>
    ''' Instantiates a new instance of the ucStatDedProfile user control
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' Any error during the initial clear is ignored and execution resumes at the next
        ' statement, so construction still completes.
        On Error Resume Next
        Call ClearField()

    End Sub

    ''' <summary>
    ''' A new selector dialog is assigned on each button click; WithEvents routes its ReturnData and
    ''' SetupData events to the handlers below.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    ''' <summary>
    ''' Number of boxes in use, kept between 1 and 10 by the setter; GetValues, SetupData and
    ''' numeric reformatting stop at this index.
    ''' </summary>
    Private _Count As Integer = 10

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Custom"),
     System.ComponentModel.DefaultValue(10)>
    Public Property Count() As Integer
        Get
            Return Me._Count
        End Get
        Set(ByVal value As Integer)
            ' Stored first; an out-of-range value is replaced with 10 further down.
            Me._Count = value
            'Make the user control resize or reconfigure based on how many character cells it's suposed to display.
            Select Case value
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
                    Me._Count = 10
            End Select

            On Error Resume Next

            ' Repeats the range check so that zero, negative or over-ten values leave Count at 10
            ' before the visibility loops run.
            If value <= 0 OrElse value > 10 Then
                Me._Count = 10
            End If

            ' Shows boxes 1 to Count; a name not found in Controls is skipped.
            For i As Integer = 1 To Me._Count
                Dim key As String = "qtbCode" & i.ToString

                If Me.Controls.ContainsKey(key) Then
                    Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)
                    textBox.Visible = True
                End If

            Next

            ' With all ten boxes visible there is nothing to hide.
            If Me._Count = 10 Then Return

            ' Hides the unused tail, e.g. Count 4 hides qtbCode5 through qtbCode10.
            For i As Integer = Me._Count + 1 To 10
                Dim key As String = "qtbCode" & i.ToString

                If Me.Controls.ContainsKey(key) Then
                    Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)
                    textBox.Visible = False
                End If

            Next

        End Set
    End Property

    ''' <summary>
    ''' Empties all ten boxes regardless of Count, so boxes hidden later hold no stale text.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next

        Dim p(0 To Me.Count - 1) As String

        For i As Integer = 1 To 10
            Dim key As String = "qtbCode" & i.ToString

            If Me.Controls.ContainsKey(key) Then
                Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)
                textBox.Clear()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Clears every box, then copies values(0) into qtbCode1, values(1) into qtbCode2 and so on.
    ''' Count is not consulted, so hidden boxes can receive text, and entries past the tenth find no
    ''' box and are skipped.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        Call ClearField()

        If values IsNot Nothing Then
            ' Any exception ends the loop silently; boxes filled before it keep their text.
            Try
                Dim n As Integer = values.Length

                For i As Integer = 1 To n

                    Dim key As String = "qtbCode" & i.ToString

                    If Me.Controls.ContainsKey(key) Then

                        Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)
                        Dim valueToSet As String = values(i - 1)

                        textBox.Text = valueToSet

                        ' Numeric codes are rewritten in the box by FormatNumericTextBox; its
                        ' return value is not needed here.
                        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            Call FormatNumericTextBox(textBox)
                        End If

                    End If

                Next

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, one per box in order. Numeric codes come back formatted.
    ''' Other codes are passed through GetFixedLengthString to CurrCodeDef.Length with space fill
    ''' when padvalues is True, or returned as typed when it is False.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        ' A step that raises an error is skipped, so the matching array entry stays Nothing.
        On Error Resume Next

        Dim p(0 To Me.Count - 1) As String

        For i As Integer = 1 To Me.Count

            Dim key As String = "qtbCode" & i.ToString

            If Me.Controls.ContainsKey(key) Then

                Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)

                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    p(i - 1) = FormatNumericTextBox(textBox)
                ElseIf padvalues Then
                    p(i - 1) = CoreRoutines.GetFixedLengthString(textBox.Text, Me.CurrCodeDef.Length, " "c, True)
                Else
                    p(i - 1) = textBox.Text
                End If

            End If

        Next

        Return p

    End Function

    ''' <summary>
    ''' For every code type except Alphanumeric, only the digits 0 to 9 (character codes 48 to 57)
    ''' and Backspace are accepted; setting e.Handled to True discards the key.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            ' Backspace (code 8) falls outside the digit range and is rejected above, so it is
            ' allowed again here.
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If

    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets typing replace the existing code.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        Dim textBox As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If textBox IsNot Nothing Then
            textBox.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Fills boxes from the selector's returned codes in order, s(0) into qtbCode1. Unlike
    ''' SetValues it does not clear first, so boxes beyond s.Length keep their previous text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        'Receive select code from returndata event of selector form
        On Error Resume Next

        If s Is Nothing Then
            Exit Sub

        End If

        For i As Integer = 0 To s.Length - 1

            Dim key As String = "qtbCode" & (i + 1).ToString

            If Me.Controls.ContainsKey(key) Then

                Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)
                textBox.Text = s(i)

                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    Call FormatNumericTextBox(textBox)
                End If


            End If

        Next

    End Sub

    ''' <summary>
    ''' Replaces both ByRef arguments: the selector receives Count current codes and itemCount equal
    ''' to Count. Numeric codes are formatted, and all others are always space-padded to
    ''' CurrCodeDef.Length, whatever padvalues would be in GetValues.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        'Send current user control code to selector form's setupdata event handler

        On Error Resume Next
        ReDim s(0 To Me.Count - 1)
        itemCount = Me.Count

        For i As Integer = 1 To Me.Count
            Dim key As String = "qtbCode" & i.ToString

            If Me.Controls.ContainsKey(key) Then
                Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)

                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(textBox)
                Else

                    s(i - 1) = CoreRoutines.GetFixedLengthString(textBox.Text, Me.CurrCodeDef.Length, " "c, True)
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Puts an icon on the selection button and removes its text; if loading the icon fails, the
    ''' error is ignored and the button keeps its designer text.
    ''' </summary>
    Private Sub ucPayCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            Me.btnPayCodeSelections.Text = ""

        Catch ex As Exception

        End Try

    End Sub
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return Me._currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            ' Setting a definition immediately reapplies alignment, content spec and MaxLength to
            ' all ten boxes.
            Me._currCodeDef = value
            Call EnforceDataDefinition(value)

        End Set

    End Property
    ''' <summary>
    ''' Holds the table most recently fetched for the selector; the button click overwrites it.
    ''' </summary>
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
            ' Every assignment re-runs the layout, even when the value has not changed.
            Call ChangeSelectionType(value)

        End Set

    End Property
    ''' <summary>
    ''' Applies the definition to all ten boxes, visible or not: Alphanumeric codes align left, any
    ''' other type aligns right, and MaxLength becomes def.Length.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10

                Dim key As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(key) Then
                    Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)
                    textBox.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    textBox.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.MixedNumberandText, TELTANOREnumerations.TELTANORTextSpec.MixedNumberandText)
                    textBox.MaxLength = def.Length
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reformats boxes 1 to Count when the code type is Numeric; the button click calls it before
    ''' the selector opens.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next

        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Return

        For i As Integer = 1 To Me.Count
            Dim key As String = "qtbCode" & i.ToString

            If Me.Controls.ContainsKey(key) Then

                Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(key), TELTANORTextBox)

                Call FormatNumericTextBox(textBox)


            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs after a box passes validation when focus leaves it; numeric codes are normalized, other
    ''' types stay as typed.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode10.Validated, qtbCode9.Validated, qtbCode8.Validated, qtbCode7.Validated, qtbCode6.Validated, qtbCode5.Validated, qtbCode4.Validated, qtbCode3.Validated, qtbCode2.Validated, qtbCode1.Validated
        On Error Resume Next

        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Return
        Dim textBox As TELTANORTextBox = DirectCast(sender, TELTANORTextBox)

        Call FormatNumericTextBox(textBox)

    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click

        Try
            ' Normalizes numeric codes before the selector reads them through SetupData.
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                Call FormatNumericTextBoxes(sender, e)
            End If


            Static lastCodeSortType As String = String.Empty

            Dim stype As String = Me.CurrSortMode.ToString

            ' Reloads the whole deduction profile table through the masterfile cache on every
            ' click. CurrSortMode is converted to the cache's sort enum, and later to the dialog's
            ' enum, by underlying value, so these enums must keep matching values.
            Me.CurrDataTable = MasterfileDataCache.CodeDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_M_STA_DED_PROFLE_CACHE, PERPAY.M_STA_DED_PROFLE).GetAll(CType(Me.CurrSortMode, MasterfileDataCache.MasterfileSortMode))

            lastCodeSortType = stype

            ' The string arguments are passed through unchanged for frmMasterFileSelect to
            ' interpret.
            _SelectorForm = New frmMasterFileSelect("useevents", "statdedprofile", Me.CurrDataTable, _
                                    False, _
                                    CType(Me.CurrSortMode, frmMasterFileSelect.SortMode), _
                                    "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            ' ShowDialog blocks until the dialog closes, so any SetupData and ReturnData events it
            ' raises are handled during this call. The form is disposed afterwards, while the
            ' field still refers to it until the next click.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception
            ' Any failure while loading data or showing the dialog is reported to the user as a
            ' message box.
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Changes the appearance of the control to either 'normal' or 'range' mode.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try

            Dim adjustForDPI As Boolean
            Using g As System.Drawing.Graphics = Me.CreateGraphics
                ' 120 DPI or more (125% scaling and up) switches to fixed high-DPI factors instead
                ' of scaling proportionally.
                adjustForDPI = g.DpiX >= 120
            End Using

            Dim xScaleFactor As Double = 1.0
            Dim yScaleFactor As Double = 1.0
            Dim labelOffset As Integer = 0

            If adjustForDPI = True Then
                xScaleFactor = 1.5
                yScaleFactor = 1.25
                labelOffset = 40
            End If

            ' Widths scale with the factor while the height stays 26; at high DPI the normal width
            ' is 930 × 1.5 = 1395 and the range width is 964 × 1.5 = 1446.
            Dim sizeNormalMode As New Size(930 * xScaleFactor, 26)
            Dim sizeRangeMode As New Size(964 * xScaleFactor, 26)

            'bestfit dimensions for each textbox
            Dim fitWidth As Integer = 73 * yScaleFactor
            ' At normal DPI fitWidth is 73 and gridSpacing 82; at high DPI fitWidth is 73 × 1.25 =
            ' 91.25, stored as 91, giving gridSpacing 100.
            Dim gridSpacing As Integer = fitWidth + 9
            Dim subGridSpacing As Integer = gridSpacing + 2
            ' At normal DPI startOffset is 117, labels start at 117 + 73 = 190, and each range
            ' pair is 2 × 73 + 22 = 168 pixels wide.
            Dim startOffset As Integer = 117 + labelOffset
            Dim startY As Integer = Me.qtbCode1.Location.Y
            Dim labelStartIndent As Integer = startOffset + fitWidth
            Dim labelLabelY As Integer = 7
            Dim labelXSpacing As Integer = (2 * fitWidth) + 22

            Const textBoxKeyPrefix As String = "qtbCode"
            Const rangeLabelKeyPrefix As String = "lblRange_"

            Dim setRangeStyle As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range

            ' Range mode places odd box i at startOffset + ((i - 1) / 2) × labelXSpacing, and the
            ' following even box subGridSpacing further right with a range label between them. At
            ' normal DPI box 3 lands at 285, label 2 at 358 and box 4 at 369. Box 1 is never
            ' moved.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = sizeRangeMode

                'Loop through all the text boxes, but ignore index 0
                For i As Integer = 2 To Me.Count
                    ' Controls.Item returns Nothing for an unknown name, so the first missing box
                    ' ends the loop.
                    Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(textBoxKeyPrefix & i.ToString), TELTANORTextBox)
                    If textBox Is Nothing Then Exit For

                    If i Mod 2 = 0 Then
                        ' For even i, i / 2 is an exact whole number, so the floating-point
                        ' division gives an exact position; box 2 sits at 117 + 84 = 201 at normal
                        ' DPI.
                        textBox.Location = New Point(startOffset + (((i / 2) - 1) * labelXSpacing + subGridSpacing), startY)

                        Dim lblNumber As Integer = i / 2

                        Dim labelKey As String = rangeLabelKeyPrefix & lblNumber.ToString
                        Dim rangeLabel As Label = Nothing
                        ' Labels are created the first time range mode is laid out, copying
                        ' lblRange's text and font, and reused afterwards, so each pair number has
                        ' at most one label.
                        If Me.Controls.ContainsKey(labelKey) Then
                            rangeLabel = DirectCast(Me.Controls.Item(labelKey), Label)
                            rangeLabel.Visible = setRangeStyle
                            rangeLabel.BringToFront()

                        Else
                            rangeLabel = New Label
                            rangeLabel.Name = labelKey
                            rangeLabel.Text = Me.lblRange.Text
                            rangeLabel.Font = Me.lblRange.Font
                            Me.Controls.Add(rangeLabel)

                            With rangeLabel
                                .Location = New Point(labelStartIndent + (labelXSpacing * (lblNumber - 1)), labelLabelY)
                                .Visible = setRangeStyle
                                .BringToFront()
                            End With

                        End If

                    Else
                        ' For odd i, (i - 1) / 2 is the pair's zero-based index.
                        textBox.Location = New Point(startOffset + ((i - 1) / 2) * labelXSpacing, startY)
                    End If

                    ' Brings the box in front of any range label that overlaps it.
                    textBox.BringToFront()

                Next

            Else
                'Normal mode
                For i As Integer = 2 To Me.Count
                    Dim textBox As TELTANORTextBox = DirectCast(Me.Controls.Item(textBoxKeyPrefix & i.ToString), TELTANORTextBox)
                    If textBox Is Nothing Then Exit For

                    ' Normal mode spaces boxes evenly, e.g. box 3 at 117 + 2 × 82 = 281 at normal
                    ' DPI.
                    textBox.Location = New Point(startOffset + ((i - 1) * gridSpacing), startY)

                    If i Mod 2 = 0 Then
                        Dim lblNumber As Integer = i / 2
                        Dim labelKey As String = rangeLabelKeyPrefix & lblNumber.ToString
                        ' Range labels created earlier are hidden here; none are created in normal
                        ' mode.
                        If Me.Controls.ContainsKey(labelKey) Then
                            Dim rangeLabel As Label = DirectCast(Me.Controls.Item(labelKey), Label)
                            rangeLabel.Visible = setRangeStyle
                        End If

                    End If

                Next

                ' In normal mode the size is applied after the boxes move; in range mode it is
                ' applied before.
                Me.Size = sizeNormalMode

            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Gets or sets a value that determines how codes are shown inside the popup selector.
    ''' </summary>
    Dim _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    ''' <summary>
    ''' Read when the selector opens, both for the cache fetch and for the dialog's sort mode.
    ''' </summary>
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return Me._currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            Me._currSortMode = value

        End Set

    End Property

    Private _CurrDist As String
    Public Property CurrDist() As String
        Get
            Return _CurrDist
        End Get
        Set(ByVal value As String)
            _CurrDist = value
        End Set
    End Property

    Private _CurrFY As String
    Public Property CurrFY() As String
        Get
            Return _CurrFY
        End Get
        Set(ByVal value As String)
            _CurrFY = value
        End Set
    End Property

End Class
