Option Strict Off

Imports System.ComponentModel
Imports SELVEVEL.frmEmployeeAdvancedSearchEx

''' <summary>
''' The code picker of the uc* pickers (a "..." button, a caption and up to ten code boxes, the
''' button opening frmMasterFileSelect on a master file's codes), laid out in code for the
''' pickers that differ only in caption, selection type and master file.
''' </summary>
Public MustInherit Class ucMasterfilePicker
    Inherits UserControl

    ''' <summary>
    ''' The fixed number of code boxes built; Count, SetValues and the form's returned codes are all
    ''' held to it.
    ''' </summary>
    Private Const MAXBOXES As Integer = 10
    Private ReadOnly _SelectorType As String
    ''' <summary>
    ''' Kept so CurrSelectionType can lay the boxes out again in range mode.
    ''' </summary>
    Private ReadOnly _BoxWidth As Integer
    Private WithEvents btnPayCodeSelections As Button
    ''' <summary>
    ''' WithEvents binds the ReturnData and SetupData handlers below to whichever form the button
    ''' created last.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    Private lblCaption As Label
    ''' <summary>
    ''' Never shown itself: each range dash copies its text and font.
    ''' </summary>
    Private lblRange As Label

    ''' <summary>
    ''' caption is the label text; selectorType the frmMasterFileSelect type (its title and the
    ''' code width it returns); boxWidth the width of a code box (30 as on ucWorkLocation, more for
    ''' longer codes). Laid out in 6 x 13 font units and scaled to the font, as the designed
    ''' pickers are.
    ''' </summary>
    Protected Sub New(ByVal caption As String, ByVal selectorType As String, Optional ByVal boxWidth As Integer = 30)
        _SelectorType = selectorType
        _BoxWidth = boxWidth
        btnPayCodeSelections = New Button With {.Name = "btnPayCodeSelections", .Location = New Point(0, 0), .Size = New Size(26, 26), .UseVisualStyleBackColor = True}
        lblCaption = New Label With {.Name = "lblCaption", .Location = New Point(22, 6), .Size = New Size(91, 13), .Text = caption, .TextAlign = ContentAlignment.TopRight}
        lblRange = New Label With {.Name = "lblRange", .Text = "-", .AutoSize = True, .Visible = False,
                                   .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)}
        Controls.Add(btnPayCodeSelections)
        Controls.Add(lblCaption)
        Controls.Add(lblRange)
        For i = 1 To MAXBOXES
            ' Box i sits at 117 + (i − 1) × (boxWidth + 9), e.g. 117, 156, 195 for width 30. The
            ' qtbCode name is how Box finds it again, and MaxLength 2 matches the default
            ' CurrCodeDef length of 2.
            Dim tb As New TELTANORTextBox With {.Name = "qtbCode" & i, .Location = New Point(117 + (i - 1) * (boxWidth + 9), 3), .Size = New Size(boxWidth, 20), .MaxLength = 2}
            AddHandler tb.KeyPress, AddressOf NumericKeyPressCheck
            AddHandler tb.Enter, AddressOf TextBox_Enter
            AddHandler tb.Validated, AddressOf TextBox_Validated
            Controls.Add(tb)
        Next
        ' With the default width of 30, box 10 sits at 117 + 9 × 39 = 468, so the control starts
        ' 468 + 30 + 1 = 499 wide, just past the last box.
        Size = New Size(Box(MAXBOXES).Right + 1, 26)
        AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        AutoScaleMode = AutoScaleMode.Font
    End Sub

    ''' <summary>The master file's codes for the current district, year and sort mode.</summary>
    Protected MustOverride Function GetMasterfileTable() As DataTable

    ''' <summary>
    ''' Looks the box up by name, so i must be 1 to MAXBOXES; any other index finds no control and
    ''' gives Nothing.
    ''' </summary>
    Private Function Box(ByVal i As Integer) As TELTANORTextBox
        Return CType(Controls("qtbCode" & i.ToString()), TELTANORTextBox)
    End Function

    Private _Count As Integer = MAXBOXES
    <Browsable(True), DefaultValue(10), Category("Custom")>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' An out-of-range value falls back to all ten boxes, not to the nearest limit, so 0 or
            ' 11 both give 10. Boxes above the count are hidden, and the width ends one pixel past
            ' the last visible box (Count 3 at width 30: 195 + 30 + 1 = 226).
            _Count = If(value < 1 OrElse value > MAXBOXES, MAXBOXES, value)
            For i = 1 To MAXBOXES
                Box(i).Visible = (i <= _Count)
            Next
            Width = Box(_Count).Left + Box(_Count).Width + 1
        End Set
    End Property

    Public Sub ClearField()
        ' Clears all ten boxes, hidden ones too.
        For i = 1 To MAXBOXES
            Box(i).Clear()
        Next
    End Sub

    Public Sub SetValues(ByVal values() As String)
        ' Clearing first leaves boxes after the last value empty. Values past the tenth are
        ' dropped, and values may land in boxes hidden by Count.
        ClearField()
        If values Is Nothing Then Return
        For i = 1 To Math.Min(values.Length, MAXBOXES)
            Box(i).Text = values(i - 1)
            FormatBox(Box(i))
        Next
    End Sub

    ''' <summary>One entry per visible box, each made CurrCodeDef.Length wide.</summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        ' Only the Count visible boxes are read, each through CodeOf, so it gives the same codes
        ' the form receives in SetupData.
        Dim values(Count - 1) As String
        For i = 1 To Count
            values(i - 1) = CodeOf(Box(i))
        Next
        Return values
    End Function

    Private Function CodeOf(ByVal tb As TELTANORTextBox) As String
        ' Numeric code types take the value FormatNumericTextBox gives back; alphanumeric ones are
        ' set to the code definition's length with spaces.
        If IsNumericType() Then Return modGlobal.FormatNumericTextBox(tb)
        Return CoreRoutines.GetFixedLengthString(tb.Text, CurrCodeDef.Length, " "c, True)
    End Function

    Private Function IsNumericType() As Boolean
        ' Every type other than Alphanumeric is handled as numeric.
        Return CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Alphanumeric
    End Function

    Private Sub FormatBox(ByVal tb As TELTANORTextBox)
        ' Empty boxes are left as they are, so a blank box is not formatted.
        If IsNumericType() AndAlso Trim(tb.Text) <> "" Then modGlobal.FormatNumericTextBox(tb)
    End Sub

    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' For numeric types only digits and backspace (character 8) get through; alphanumeric
        ' boxes take any key.
        If IsNumericType() AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Asc(e.KeyChar) <> 8 Then e.Handled = True
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As EventArgs)
        ' Selecting all makes the next keystroke replace the code rather than add to it.
        CType(sender, TELTANORTextBox).SelectAll()
    End Sub

    Private Sub TextBox_Validated(ByVal sender As Object, ByVal e As EventArgs)
        FormatBox(CType(sender, TELTANORTextBox))
    End Sub

    Private Sub ucMasterfilePicker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' Formats the visible boxes before the form opens.
            For i = 1 To Count
                FormatBox(Box(i))
            Next
            ' Fetched again on each click, so the current CurrDist and CurrSortMode always apply,
            ' and kept in CurrDataTable.
            CurrDataTable = GetMasterfileTable()
            _SelectorForm = New frmMasterFileSelect("useevents", _SelectorType, CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode),
                                                    "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            ' Any failure while fetching or showing the form is only reported in a message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        If s Is Nothing Then Return
        ' Fills from box 1 onward; boxes after the last returned code keep their old text, and
        ' codes may fill boxes hidden by Count.
        For i = 1 To Math.Min(s.Length, MAXBOXES)
            Box(i).Text = s(i - 1)
            FormatBox(Box(i))
        Next
    End Sub

    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        ' Hands the form exactly Count codes, in the same form as GetValues.
        ReDim s(Count - 1)
        itemCount = Count
        For i = 1 To Count
            s(i - 1) = CodeOf(Box(i))
        Next
    End Sub

    ''' <summary>
    ''' Alphanumeric, length 2, matching the MaxLength the constructor gives each box.
    ''' </summary>
    Private _currCodeDef As MasterfileCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
    ''' <summary>Aligns the boxes (codes of digits to the right) and sets their MaxLength.</summary>
    Public Property CurrCodeDef As MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As MasterfileCodeDef)
            ' The value must not be Nothing, since its Type is read for every box. All ten boxes
            ' change, hidden ones too.
            _currCodeDef = value
            For i = 1 To MAXBOXES
                Box(i).TextAlign = If(value.Type = MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                Box(i).MaxLength = value.Length
            Next
        End Set
    End Property

    Public Property CurrDataTable As DataTable

    Private _currSelectionType As MasterfileCodeSelectionType
    ''' <summary>Value: single codes; Range: from–to pairs joined by a dash.</summary>
    Public Property CurrSelectionType As MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As MasterfileCodeSelectionType)
            _currSelectionType = value
            ' Box 1 stays at 117, so the loop starts at box 2.
            Dim range As Boolean = (value = MasterfileCodeSelectionType.Range)
            For i = 2 To MAXBOXES
                Dim pair As Integer = (i - 1) \ 2
                ' In range mode a pair takes 2 × width + 22 and the second box of a pair sits
                ' width + 11 to the right. At width 30: box 2 at 117 + 41 = 158, box 3 at 117 + 82
                ' = 199, box 4 at 240. Otherwise the boxes return to the value spacing of the
                ' constructor.
                Box(i).Left = If(range, 117 + pair * (2 * _BoxWidth + 22) + If(i Mod 2 = 0, _BoxWidth + 11, 0), 117 + (i - 1) * (_BoxWidth + 9))
                If i Mod 2 = 0 Then
                    ' One dash per pair, lblRange_1 to lblRange_5, made the first time range mode
                    ' is set and reused after that.
                    Dim dash As Label = CType(Controls("lblRange_" & (i \ 2).ToString()), Label)
                    If dash Is Nothing AndAlso range Then
                        dash = New Label With {.Name = "lblRange_" & (i \ 2).ToString(), .Text = lblRange.Text, .Font = lblRange.Font, .AutoSize = True,
                                               .Location = New Point(117 + _BoxWidth + 2 + (2 * _BoxWidth + 22) * (i \ 2 - 1), 7)}
                        Controls.Add(dash)
                        ' Keeps the dash drawn above the boxes.
                        dash.BringToFront()
                    End If
                    ' In value mode existing dashes are only hidden, not removed.
                    If dash IsNot Nothing Then dash.Visible = range
                End If
            Next
            ' Measured to box 10 whatever Count is. In range mode at width 30, box 10 sits at 117
            ' + 4 × 82 + 41 = 486, so the width is 517.
            Width = Box(MAXBOXES).Right + 1
        End Set
    End Property

    ''' <summary>
    ''' Cast to the cache's and the form's sort-mode types when the table is fetched and the form is
    ''' opened.
    ''' </summary>
    Public Property CurrSortMode As MasterfileSortMode
    ''' <summary>
    ''' Read by the subclasses that filter their master file by district.
    ''' </summary>
    Public Property CurrDist As String
    Public Property CurrFY As String

End Class
