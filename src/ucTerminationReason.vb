' A user control that holds up to ten code text boxes, qtbCode1 to qtbCode10, for entering
' termination reason codes either as a flat list or as from/to pairs. Count decides how many boxes
' show and how wide the control is. CurrCodeDef sets each box's alignment and maximum length, and
' its Type drives key filtering and numeric formatting. CurrSelectionType moves the boxes and the
' range labels. SetValues and GetValues exchange values by box index, and the selection button
' opens a frmMasterFileSelect dialog that pulls the current values through SetupData and pushes
' chosen codes back through ReturnData.
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports SELVEVEL.frmEmployeeAdvancedSearchEx

Public Class ucTerminationReason
    ''' <summary>
    ''' Backing value for Count. It starts at 10, which matches the designer DefaultValue, so every
    ''' box is visible until Count is set.
    ''' </summary>
    Private _Count As Integer = 10
    Private _currDataTable As DataTable
    ''' <summary>
    ''' Backing value for CurrSelectionType; the property setter also re-lays out the boxes.
    ''' </summary>
    Private _currSelectionType As MasterfileCodeSelectionType
    Private _currCodeDef As MasterfileCodeDef

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Starts with every box empty; On Error Resume Next lets construction finish even if
        ' clearing a box fails.
        ClearField()
    End Sub
#Region "Properties"
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Set(ByVal value As Integer)
            _Count = value
            ' Widens or narrows the control to end one pixel past the last visible box; for
            ' example, Count = 3 gives qtbCode3.Left + qtbCode3.Width + 1. Values outside 1 to 10
            ' fall back to 10 but leave the width unchanged.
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
                    _Count = 10
            End Select
            On Error Resume Next
            If value <= 0 OrElse value > 10 Then _Count = 10
            ' Boxes are looked up by name, so a box that isn't present is skipped instead of
            ' raising an error.
            For i As Integer = 1 To _Count
                Dim c As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(c) Then
                    Dim t As TELTANORTextBox = Me.Controls(c)
                    t.Visible = True
                End If
            Next i
            ' When all ten boxes are shown there is nothing left to hide.
            If _Count = 10 Then Exit Property
            ' Hides the boxes after _Count; for example, Count = 4 hides qtbCode5 to qtbCode10.
            For j As Integer = _Count + 1 To 10
                Dim c As String = "qtbCode" & j.ToString
                If Me.Controls.ContainsKey(c) Then
                    Dim t As TELTANORTextBox = Me.Controls(c)
                    t.Visible = False
                End If
            Next j
        End Set
        Get
            Return _Count
        End Get
    End Property
#End Region
#Region "Subs"
    ''' <summary>
    ''' Clears all ten boxes, not just the first Count, so hidden boxes hold no stale text that
    ''' SetValues or ReturnData could leave behind.
    ''' </summary>
    Public Sub ClearField()
        Dim i As Integer
        On Error Resume Next
        Dim s() As String = New String(Count - 1) {}
        For i = 1 To 10
            Dim c As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(c) Then
                Dim t As TELTANORTextBox = Me.Controls(c)
                t.Clear()
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Box i receives values(i - 1) after every box is cleared. For example, {"01", "05"} fills
    ''' boxes 1 and 2 and leaves the rest empty. Values past the tenth box are ignored, and boxes
    ''' beyond Count are still filled even though they are hidden. An empty array or Nothing leaves
    ''' all boxes cleared.
    ''' </summary>
    Public Sub SetValues(values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            Dim l As Integer = values.Length
            For i As Integer = 1 To l
                Dim tName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(tName) Then
                    Dim t As TELTANORTextBox = Me.Controls(tName)
                    Dim s As String = values(i - 1)
                    t.Text = s
                    If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(t)
                End If
            Next i
        Catch ex As Exception
            ' do nothing...
        End Try
    End Sub
    ''' <summary>
    ''' Returns exactly Count entries, where entry i - 1 comes from box i. Numeric codes take the
    ''' value returned by FormatNumericTextBox and ignore padvalues. Other codes are padded with
    ''' spaces to CurrCodeDef.Length through GetFixedLengthString unless padvalues is False, in
    ''' which case the raw text is returned.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        Dim i As Integer
        ' A box that fails to read leaves its entry as Nothing, and the loop carries on with the
        ' next box.
        On Error Resume Next
        Dim r() As String = New String(Count - 1) {}
        For i = 1 To Count
            Dim c As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(c) Then
                Dim t As TELTANORTextBox = Me.Controls(c)
                If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then
                    r(i - 1) = FormatNumericTextBox(t)
                ElseIf padvalues Then
                    r(i - 1) = GetFixedLengthString(t.Text, CurrCodeDef.Length, " "c, True)
                Else
                    r(i - 1) = t.Text
                End If
            End If
        Next i
        Return r
    End Function
#End Region
#Region "Event handlers"
    ''' <summary>
    ''' For any code type other than Alphanumeric, only the digits 0 to 9 get through; for example,
    ''' "A" is swallowed and "7" is accepted.
    ''' </summary>
    Private Sub NumericKeyPressCheck(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < Asc("0") Or Asc(e.KeyChar) > Asc("9") Then
                e.Handled = True
            End If
            ' Runs after the digit check so that backspace (character code 8) is always allowed,
            ' letting the user delete digits.
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' Selects the whole contents on entry so that typing replaces the existing code.
    ''' </summary>
    Private Sub TextBox_Enter(sender As Object, e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim qTB As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If qTB IsNot Nothing Then qTB.SelectAll()
    End Sub
    ''' <summary>
    ''' Raised by the selector dialog with the chosen codes: s(0) goes to box 1, s(1) to box 2, and
    ''' so on. Boxes are not cleared first, so any box past s.Length keeps its old text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim ctlName As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim t As TELTANORTextBox = Me.Controls(ctlName)
                t.Text = s(i)
                If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(t)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Raised by the selector dialog to fetch the current entries. It resizes s to Count, sets
    ''' itemCount to Count, and formats each entry as GetValues does with padding always on.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        Dim i As Integer
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For i = 1 To Count
            Dim c As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(c) Then
                Dim t As TELTANORTextBox = Me.Controls(c)
                If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(t)
                Else
                    s(i - 1) = GetFixedLengthString(t.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Swaps the button caption for an icon; if the icon can't be loaded, the button keeps its
    ''' designer text.
    ''' </summary>
    Private Sub ucPayCode_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
            ' continue
        End Try
    End Sub
#End Region
#Region "Property extensions"
    ''' <summary>
    ''' Setting a definition applies its alignment and maximum length to all ten boxes straight
    ''' away.
    ''' </summary>
    Public Property CurrCodeDef() As MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property
    ''' <summary>
    ''' Replaced with fresh cache data each time the selection button is clicked.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property
    Public Property CurrSelectionType() As MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property
#End Region
#Region "Property extension - helper methods"
    ''' <summary>
    ''' Alphanumeric codes are left-aligned and all other types right-aligned; MaxLength follows
    ''' def.Length. Exceptions are swallowed, so a failure part way through leaves the earlier boxes
    ''' updated.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As MasterfileCodeDef)
        Try
            For j As Integer = 1 To 10
                Dim ctlName As String = "qtbCode" & j.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    Dim qTB As TELTANORTextBox = Me.Controls(ctlName)
                    qTB.TextAlign = IIf(def.Type = MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    qTB.ContentSpec = IIf(def.Type = MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric, TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric)
                    qTB.MaxLength = def.Length
                End If
            Next j
        Catch ex As Exception
            ' do nothing...
        End Try
    End Sub
    ''' <summary>
    ''' Reformats boxes 1 to Count when the definition is Numeric. The event-style signature lets
    ''' the button click pass its own arguments straight through.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim i As Integer
        For i = 1 To Count
            Dim c As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(c) Then
                Dim t As TELTANORTextBox = Me.Controls(c)
                FormatNumericTextBox(t)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Reformats a numeric box once it loses focus and passes validation, so typed digits take on
    ''' the numeric format.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim q As TELTANORTextBox = CType(sender, TELTANORTextBox)
        FormatNumericTextBox(q)
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the ReturnData and SetupData handlers attach to each new dialog
    ''' created by the click handler.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Formats numeric boxes first, then loads the termination codes for CurrDist in CurrSortMode
    ''' order and shows them modally. While the dialog is open it calls SetupData and ReturnData.
    ''' Any error is shown to the user in a message box.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(sender As Object, e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            CurrDataTable = MasterfileDataCache.PERPAY_M_TERM_CODE_CACHE.GetAllForDistrict(CurrDist, CurrSortMode)
            _SelectorForm = New frmMasterFileSelect("useevents", "terminationreason", CurrDataTable, False, CurrSortMode, "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out boxes 2 to 10; box 1 keeps its designer position. At DPI 120 or higher, widths
    ''' scale by 1.5, box widths by 1.25, and 40 is added to the left edge. At 96 DPI the box width
    ''' is 28, the step is 37, the pair offset is 39, the left edge is 117, and the offset between
    ''' pairs is 78. At 120 DPI these become 35, 44, 46, 157 and 92, and the range width becomes
    ''' 786.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As MasterfileCodeSelectionType)
        Try
            Dim useScaling As Boolean
            Using g As Graphics = CreateGraphics()
                useScaling = g.DpiX >= 120
            End Using
            Dim scaleFactor As Double = 1.0
            Dim boxWidthScale As Double = 1.0
            Dim addedOffset As Integer = 0
            If useScaling = True Then
                scaleFactor = 1.5
                boxWidthScale = 1.25
                addedOffset = 40
            End If
            Dim singleTxtSize As Size = New Size(CType((479I * scaleFactor), Integer), 26I)
            Dim doubleWidthSize As Size = New Size(CType((524I * scaleFactor), Integer), 26I)
            Dim scaledBoxWidth As Integer = CType((28I * boxWidthScale), Integer)
            Dim textBoxStep As Integer = scaledBoxWidth + 9I
            Dim pairOffset As Integer = textBoxStep + 2I
            Dim textBoxLeft As Integer = 117I + addedOffset
            Dim textBoxTop As Integer = qtbCode1.Location.Y
            Dim labelLeft As Integer = textBoxLeft + scaledBoxWidth
            Dim labelTop As Integer = 7I
            Dim offsetDist As Integer = 2 * scaledBoxWidth + 22I

            Dim textBoxNamePrefix As String = "qtbCode"
            Dim labelNamePrefix As String = "lblRange_"
            ' Range labels show only in Range mode; list mode hides any labels that earlier Range
            ' layouts created.
            Dim showRangeLabels As Boolean = selType = MasterfileCodeSelectionType.Range

            Select Case selType
                Case MasterfileCodeSelectionType.Range
                    Me.Size = doubleWidthSize
                    For i As Int32 = 2 To 10
                        Dim t As TELTANORTextBox = Me.Controls(textBoxNamePrefix & i.ToString)
                        ' Me.Controls returns Nothing for an unknown name, which stops the loop
                        ' early.
                        If t Is Nothing Then Exit For
                        If i Mod 2 = 0 Then
                            ' The even box of each pair sits pairOffset past its odd partner; at
                            ' 96 DPI box 2 lands at 117 + 0 + 39 = 156 and box 4 at 117 + 78 + 39
                            ' = 234.
                            t.Location = New Point(textBoxLeft + ((CType(i / 2, Int32) - 1) * offsetDist) + pairOffset, textBoxTop)
                            Dim labelNum As Integer = CType(i / 2, Int32)
                            Dim labelName As String = labelNamePrefix & labelNum.ToString
                            Dim lbl As Label = Nothing
                            If Me.Controls.ContainsKey(labelName) Then
                                lbl = DirectCast(Me.Controls(labelName), Label)
                                lbl.Visible = showRangeLabels
                                lbl.BringToFront()
                            Else
                                ' Labels are created on first use, copying lblRange's text and
                                ' font; later Range layouts reuse them by name. Label n sits at
                                ' 145 + 78 × (n - 1) at 96 DPI, between the boxes of pair n.
                                lbl = New Label
                                lbl.Name = labelName
                                lbl.Text = lblRange.Text
                                lbl.Font = lblRange.Font
                                Me.Controls.Add(lbl)
                                With lbl
                                    Dim labelX As Integer = labelLeft + (offsetDist * (labelNum - 1))
                                    .Location = New Point(labelX, labelTop)
                                    .Visible = showRangeLabels
                                    .BringToFront()
                                End With
                            End If
                        Else
                            ' The odd box of each pair starts a new group; at 96 DPI box 3 is at
                            ' 117 + 78 = 195 and box 5 at 273.
                            t.Location = New Point(textBoxLeft + (CType((i - 1) / 2, Int32) * offsetDist), textBoxTop)
                        End If
                        ' Brought to front after the label so the box stays on top where the two
                        ' overlap.
                        t.BringToFront()
                    Next i
                Case Else
                    For i As Int32 = 2 To 10
                        Dim t As TELTANORTextBox = Me.Controls(textBoxNamePrefix & i.ToString)
                        If t Is Nothing Then Exit For
                        ' In list mode the boxes sit one step apart; at 96 DPI box 2 is at 117 +
                        ' 37 = 154 and box 10 at 450.
                        t.Location = New Point(textBoxLeft + ((i - 1) * textBoxStep), textBoxTop)
                        If i Mod 2 = 0 Then
                            Dim labelNum As Integer = CType(i / 2, Int32)
                            Dim labelName As String = labelNamePrefix & labelNum.ToString
                            If Me.Controls.ContainsKey(labelName) Then
                                Dim lbl As Label = Me.Controls(labelName)
                                lbl.Visible = showRangeLabels
                            End If
                        End If
                    Next i
                    Me.Size = singleTxtSize
            End Select
        Catch ex As Exception
            'do nothing
        End Try
    End Sub
    ''' <summary>
    ''' Sort order used for both the cache query and the selector dialog.
    ''' </summary>
    Private _currSortMode As MasterfileSortMode
    Public Property CurrSortMode() As MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' District whose termination codes the selection button loads.
    ''' </summary>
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
