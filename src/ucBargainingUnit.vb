' Presents up to ten code text boxes, qtbCode1 through qtbCode10, found by name in Controls, for
' entering bargaining unit codes either as a list or, in Range mode, as from-to pairs. Count
' decides how many boxes are shown and read. CurrCodeDef sets alignment and maximum length, and it
' turns on money formatting and digit-only typing. CurrSelectionType rearranges the boxes. The
' selection button loads bargaining units for CurrDist and opens frmMasterFileSelect, which pulls
' the current entries through SetupData and pushes picks back through ReturnData while its dialog
' is open. Most members read CurrCodeDef.Type, so it should be set before values are loaded or
' read.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Formatting
Imports TELTANORSystem.TELTANORNetBase

Public Class ucBargainingUnit
    Public Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Empties all ten boxes once the designer has created them. Any error is skipped so that
        ' construction still completes.
        ClearField()
    End Sub

    ''' <summary>
    ''' The starting value of 10 matches the DefaultValue attribute, so the designer treats ten
    ''' boxes as the unchanged state.
    ''' </summary>
    Private _Count As Integer = 10
    <Browsable(True)>
    <DefaultValue(10)>
    <Category("Custom")>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            ' The control is narrowed to end one pixel past the last shown box. For example, Count
            ' = 3 gives Width = qtbCode3.Left + qtbCode3.Width + 1. Setting CurrSelectionType
            ' afterwards replaces this width through Size, so the order of the two settings
            ' matters.
            Select Case value
                Case 1
                    Width = qtbCode1.Left + qtbCode1.Width + 1
                Case 2
                    Width = qtbCode2.Left + qtbCode2.Width + 1
                Case 3
                    Width = qtbCode3.Left + qtbCode3.Width + 1
                Case 4
                    Width = qtbCode4.Left + qtbCode4.Width + 1
                Case 5
                    Width = qtbCode5.Left + qtbCode5.Width + 1
                Case 6
                    Width = qtbCode6.Left + qtbCode6.Width + 1
                Case 7
                    Width = qtbCode7.Left + qtbCode7.Width + 1
                Case 8
                    Width = qtbCode8.Left + qtbCode8.Width + 1
                Case 9
                    Width = qtbCode9.Left + qtbCode9.Width + 1
                Case 10
                    Width = qtbCode10.Left + qtbCode10.Width + 1
                ' An out-of-range value falls back to ten boxes but leaves Width as it was.
                Case Else
                    _Count = 10
            End Select
            On Error Resume Next
            If (value <= 0 OrElse value > 10) Then
                _Count = 10
            End If
            ' Boxes 1 to _Count are shown and the rest are hidden. For example, Count = 4 shows
            ' qtbCode1 to qtbCode4 and hides qtbCode5 to qtbCode10.
            For x = 1 To _Count
                Dim name As String = "qtbCode" & x.ToString()
                If Controls.ContainsKey(name) Then
                    Dim c As TELTANORTextBox = CType(Controls(name), TELTANORTextBox)
                    c.Visible = True
                End If
            Next
            If (_Count = 10) Then Return
            For x = _Count + 1 To 10
                Dim name As String = "qtbCode" & x.ToString()
                If (Controls.ContainsKey(name)) Then
                    Dim c As TELTANORTextBox = CType(Controls(name), TELTANORTextBox)
                    c.Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Clears every box, including the hidden ones past Count.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        For x = 1 To 10
            Dim name As String = "qtbCode" & x.ToString()
            If (Controls.ContainsKey(name)) Then
                Dim c As TELTANORTextBox = CType(Controls(name), TELTANORTextBox)
                c.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The values are placed by position, so values(0) goes to qtbCode1. Boxes past values.Length
    ''' stay empty after ClearField, and entries past the tenth find no box and are skipped. Hidden
    ''' boxes past Count are still filled.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If (values IsNot Nothing) Then
            ' An exception ends the loop silently and leaves the boxes filled so far.
            Try
                For x = 1 To values.Length
                    Dim Name As String = "qtbCode" & x.ToString()
                    If (Controls.ContainsKey(Name)) Then
                        Dim c As TELTANORTextBox = CType(Controls(Name), TELTANORTextBox)
                        Dim v As String = values(x - 1)
                        c.Text = v
                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Money Then
                            modGlobal.FormatNumericTextBox(c)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns one entry per visible box. Money entries are reformatted; when padvalues is True every
    ''' other type is made a fixed CurrCodeDef.Length, filled with spaces, otherwise returned as typed.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        ' An error on one box leaves its entry Nothing and moves on to the next box. The array
        ' length is always Count.
        On Error Resume Next
        Dim values(Count - 1) As String
        For x = 1 To Count
            Dim Name As String = "qtbCode" & x.ToString()
            If (Controls.ContainsKey(Name)) Then
                Dim c As TELTANORTextBox = CType(Controls(Name), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Money Then
                    ' FormatNumericTextBox both reformats the box and supplies the text stored for
                    ' it.
                    values(x - 1) = modGlobal.FormatNumericTextBox(c)
                ElseIf padvalues Then
                    values(x - 1) = CoreRoutines.GetFixedLengthString(c.Text, CurrCodeDef.Length, " "c, True)
                Else
                    values(x - 1) = c.Text
                End If
            End If
        Next
        Return values
    End Function

    ''' <summary>
    ''' For every type except Alphanumeric, only the digits 0 to 9 (codes 48 to 57) and backspace
    ''' are accepted. All other keys, including a decimal point, are swallowed.
    ''' </summary>
    Private Sub NumericKeyPressCheck(sender As Object, e As KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress
        If (CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric) Then
            If ((Asc(e.KeyChar) < 48) Or (Asc(e.KeyChar) > 57)) Then
                e.Handled = True
            End If
            ' Backspace fails the digit test above, so it is allowed again here.
            If Asc(e.KeyChar) = 8 Then
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub TextBox_Enter(sender As Object, e As EventArgs) Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        ' Selecting the whole text on entry means that typing replaces the old code instead of
        ' adding to it.
        TryCast(sender, TELTANORTextBox)?.SelectAll()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below attach to whichever form instance the
    ''' selection button assigns here.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    ''' <summary>
    ''' Picked codes fill boxes in order from qtbCode1. Boxes past s.Length are emptied, and
    ''' picks past the tenth are dropped.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        ' A Nothing result returns before ClearField, so the current entries are kept.
        If (s Is Nothing) Then Return
        ClearField()
        ' Picks can land in boxes hidden past Count, which GetValues does not read back.
        For x = 0 To s.Length - 1
            Dim Name As String = "qtbCode" & (x + 1).ToString()
            If (Controls.ContainsKey(Name)) Then
                Dim c As TELTANORTextBox = CType(Controls(Name), TELTANORTextBox)
                c.Text = s(x)
                If (CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Money) Then
                    modGlobal.FormatNumericTextBox(c)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the selector one entry per box up to Count, together with that count. Non-money
    ''' entries are always made the fixed length, matching the GetValues default.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For x = 1 To Count
            Dim Name As String = "qtbCode" & x.ToString()
            If (Controls.ContainsKey(Name)) Then
                Dim c As TELTANORTextBox = CType(Controls(Name), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Money Then
                    s(x - 1) = modGlobal.FormatNumericTextBox(c)
                Else
                    s(x - 1) = CoreRoutines.GetFixedLengthString(c.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the button caption with an icon. If the icon cannot be loaded, the designer caption
    ''' stays.
    ''' </summary>
    Private Sub ucPayCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Setting a definition immediately applies its type and length to all ten boxes.
    ''' </summary>
    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    Private _currDataTable As DataTable
    ''' <summary>
    ''' Replaced on each press of the selection button with the table shown in the selector.
    ''' </summary>
    Public Property CurrDataTable As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Setting a selection type immediately repositions the boxes and range labels and resizes the
    ''' control.
    ''' </summary>
    Public Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Alphanumeric codes are left-aligned and every other type is right-aligned. MaxLength is
    ''' def.Length, so typing cannot go past the length that padding later produces. An exception
    ''' stops the loop silently, leaving the remaining boxes unchanged.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i = 1 To 10
                Dim Name = "qtbCode" & i.ToString()
                If (Controls.ContainsKey(Name)) Then
                    With CType(Controls(Name), TELTANORTextBox)
                        .TextAlign = CInt(
                            IIf(
                                def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric,
                                HorizontalAlignment.Left,
                                HorizontalAlignment.Right))
                        .ContentSpec =
                            CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORTextSpec.Text, TELTANORTextSpec.Text))
                        .MaxLength = def.Length
                    End With
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the code type is Money. Otherwise it reformats each box up to Count, so
    ''' the hidden boxes keep whatever text they had.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        On Error Resume Next
        If (CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Money) Then Return
        For x = 1 To Count
            Dim Name As String = "qtbCode" & x.ToString()
            If (Controls.ContainsKey(Name)) Then
                Dim c As TELTANORTextBox = CType(Controls(Name), TELTANORTextBox)
                modGlobal.FormatNumericTextBox(c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a money box once focus has left it and validation has passed.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode10.Validated, qtbCode9.Validated, qtbCode8.Validated, qtbCode7.Validated, qtbCode6.Validated, qtbCode5.Validated, qtbCode4.Validated, qtbCode3.Validated, qtbCode2.Validated, qtbCode1.Validated
        On Error Resume Next
        If (CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Money) Then Return
        Dim c As TELTANORTextBox = CType(sender, TELTANORTextBox)
        modGlobal.FormatNumericTextBox(c)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPayCodeSelections.Click
        Try

            If (CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Money) Then
                FormatNumericTextBoxes(sender, e)
            End If

            ' Bargaining units are read for the current district. The stored sort mode is
            ' converted to the cache's own enum type.
            CurrDataTable = MasterfileDataCache.PERPAY_M_BARG_UNIT_CACHE.GetAllForDistrict(
                CurrDist,
                CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))

            ' The "useevents" argument and the column names are passed as they stand. The form's
            ' SetupData and ReturnData events are handled above.
            _SelectorForm = New frmMasterFileSelect("useevents", "bargainingunit",
                                                                              CurrDataTable, False,
                                                                              CType(CurrSortMode, frmMasterFileSelect.SortMode),
                                                                              "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            ' ShowDialog blocks until the selector closes, and both events run during that time.
            ' The form is disposed afterwards, but the field still refers to it until the next
            ' press.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            ' Unlike the other handlers here, which ignore failures, this one shows the error to
            ' the user.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lays the boxes out either in a row or in pairs with a hyphen label between each pair.
    ''' qtbCode1 is never moved, so it is expected to sit at qTextLeft.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim pxperin As Single
            Using g = CreateGraphics()
                pxperin = g.DpiX
            End Using
            ' At 120 DPI or more, control widths grow 1.5 times, box widths 1.25 times, and the
            ' first box's expected left edge moves 40 pixels right.
            Dim large As Boolean = (pxperin >= 120)
            Dim sizeratio As Double = 1
            Dim heightratio As Double = 1
            Dim offset As Integer = 0
            If large Then
                sizeratio = 1.5
                heightratio = 1.25
                offset = 40
            End If
            Dim NormalSize As New Size(CInt(409 * sizeratio), 26)
            Dim ExpandedSize As New Size(CInt(454 * sizeratio), 26)
            Dim txtW = CInt(21 * heightratio)
            Dim lblRangeW = txtW + 9
            Dim lblOffset = lblRangeW + 2
            ' At normal DPI, txtW = 21, lblRangeW = 30, lblOffset = 32, textxAdj = 64, and hyphenX
            ' = 138.
            Dim qTextLeft = 117 + offset
            Dim txtY = qtbCode1.Location.Y
            Dim hyphenX = qTextLeft + txtW
            Dim lblTop = 7
            Dim textxAdj = (2 * txtW) + 22
            Dim _prefix = "qtbCode"
            Dim _lblPre As String = "lblRange_"
            ' Range labels lblRange_1 to lblRange_5 are visible only in Range mode.
            Dim lblVis As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            If (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range) Then
                Size = ExpandedSize
                For i = 2 To 10
                    ' The string indexer yields Nothing for a missing name, so the first missing
                    ' box ends the layout.
                    Dim txt As TELTANORTextBox = CType(Controls(_prefix & i.ToString()), TELTANORTextBox)
                    If (txt Is Nothing) Then Exit For
                    If (i Mod 2 = 0) Then
                        ' Each even box is the end of a pair. For example, qtbCode2 goes to 117 +
                        ' 0 * 64 + 32 = 149 and qtbCode4 to 213.
                        txt.Location = New Point(qTextLeft + ((CInt(i / 2) - 1) * textxAdj) + lblOffset, txtY)
                        Dim l = CInt(i / 2)
                        Dim lblkey As String = _lblPre & l.ToString()
                        Dim lbl As Label = Nothing
                        If (Controls.ContainsKey(lblkey)) Then
                            lbl = CType(Controls(lblkey), Label)
                            lbl.Visible = lblVis
                            lbl.BringToFront()
                        Else
                            ' A range label is created the first time it is needed, copying its
                            ' text and font from lblRange. Its l-th copy sits at 138 + 64 * (l -
                            ' 1), between the two boxes of its pair.
                            lbl = New Label
                            lbl.Name = lblkey
                            lbl.Text = lblRange.Text
                            lbl.Font = lblRange.Font
                            Controls.Add(lbl)
                            With lbl
                                .Location = New Point(hyphenX + (textxAdj * (l - 1)), lblTop)
                                .Visible = lblVis
                                .BringToFront()
                            End With
                        End If
                    Else
                        ' Each odd box starts a pair. For example, qtbCode3 goes to 117 + 1 * 64 =
                        ' 181.
                        txt.Location = New Point(qTextLeft + (CInt((i - 1) / 2) * textxAdj), txtY)
                    End If
                    txt.BringToFront()
                Next
            Else
                For i = 2 To 10
                    Dim txt As TELTANORTextBox = CType(Controls(_prefix & i.ToString()), TELTANORTextBox)
                    If (txt Is Nothing) Then Exit For
                    ' In list layout the boxes sit 30 pixels apart. qtbCode10 lands at 117 + 9 *
                    ' 30 = 387, and its right edge at 408 fits the normal width of 409.
                    txt.Location = New Point(qTextLeft + ((i - 1) * lblRangeW), txtY)
                    If (i Mod 2 = 0) Then
                        Dim l = CInt(i / 2)
                        Dim lblkey As String = _lblPre & l.ToString()
                        If (Controls.ContainsKey(lblkey)) Then CType(Controls(lblkey), Label).Visible = lblVis
                    End If
                Next
                Size = NormalSize
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Used as-is when the selector form is built, and converted to the cache's enum type for the
    ''' bargaining unit lookup.
    ''' </summary>
    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

    Private _CurrDist As String
    ''' <summary>
    ''' Passed to the cache to choose which district's bargaining units the selector lists.
    ''' </summary>
    Public Property CurrDist As String
        Get
            Return _CurrDist
        End Get
        Set(value As String)
            _CurrDist = value
        End Set
    End Property

    Private _CurrFY As String
    Public Property CurrFY As String
        Get
            Return _CurrFY
        End Get
        Set(value As String)
            _CurrFY = value
        End Set
    End Property
End Class
