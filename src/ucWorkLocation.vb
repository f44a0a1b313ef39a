' Lets the user enter up to ten work-location codes in text boxes named qtbCode1 to qtbCode10, or
' pick them from a selector dialog. Count sets how many boxes show. CurrSelectionType lays them
' out as a plain row or as from–to pairs joined by range labels. CurrCodeDef sets alignment,
' allowed content and maximum length for the boxes. Values come in through SetValues or the
' selector's ReturnData event and go out through GetValues or its SetupData event, with numeric
' codes run through FormatNumericTextBox each way. Boxes are always looked up by name in
' Me.Controls, so a name that is not found is skipped.
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

Public Class ucWorkLocation

    ''' <summary>
    ''' Holds the dialog opened by the button. Because the field is WithEvents, assigning a new
    ''' instance attaches the SetupData and ReturnData handlers below to it.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Number of visible boxes, kept between 1 and 10 by the Count setter. It starts at 10 to match
    ''' the DefaultValue attribute, so all ten boxes are read until Count is set.
    ''' </summary>
    Private _Count As Integer = 10
    ''' <summary>
    ''' Last table handed to the selector; each button click replaces it with the district's rows
    ''' filtered to UseFlag W.
    ''' </summary>
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Private _CurrDist As String
    Private _CurrFY As String

    Sub New()

        InitializeComponent()
        ' Boxes start empty; any error raised while clearing them is skipped rather than stopping
        ' construction.
        On Error Resume Next
        ClearField()

    End Sub

#Region " Public properties. "
    <System.ComponentModel.DefaultValue(10)>
    <System.ComponentModel.Category("Custom")>
    <System.ComponentModel.Browsable(True)>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
            _Count = value
            ' Width snaps to the right edge of the last visible box plus one pixel, so Count 3
            ' ends the control just past qtbCode3. A value outside 1 to 10 leaves the width
            ' unchanged and falls back to 10 boxes.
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
            ' Errors in the visibility loops below are skipped, so one failing control does not
            ' stop the rest from being shown or hidden.
            On Error Resume Next
            If value > 0 And value <= 10 Then
                _Count = value
            Else
                _Count = 10
            End If
            For i As Integer = 1 To _Count
                Dim NextKey As String = "qtbCode" + i.ToString
                If Me.Controls.ContainsKey(NextKey) Then
                    Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(NextKey)
                    curText.Visible = True
                End If
            Next
            If _Count = 10 Then Exit Property
            ' Boxes above Count are hidden, matching GetValues and SetupData, which read only
            ' boxes 1 to Count.
            For i As Integer = _Count + 1 To 10
                Dim NextKey As String = "qtbCode" + i.ToString
                If Me.Controls.ContainsKey(NextKey) Then
                    Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(NextKey)
                    curText.Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Setting this reapplies alignment, content rule and MaxLength to all ten boxes at once,
    ''' hidden ones included.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return (Me._currCodeDef)
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            Me._currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    Public Property CurrDataTable() As System.Data.DataTable
        Get
            Return (_currDataTable)
        End Get
        Set(ByVal value As System.Data.DataTable)
            _currDataTable = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this re-lays out the boxes and sets the control's Size, which replaces any width
    ''' chosen by the Count setter; whichever of the two is set last decides the width.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return (_currSelectionType)
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Repositions boxes 2 to Count from fixed pixel offsets scaled for high DPI, showing or hiding
    ''' one range label per from–to pair. Any error leaves the layout as far as it got.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Const LEFT_START_OFFSET As Integer = 117
            Const INTERCONTROL_OFFSET As Integer = 9
            Const CODE_WIDTH As Double = 30.0
            Const TEXT_CONTDIST_OFFSET As Integer = 2
            Const RANGE_LABEL_TOP_OFFSET As Integer = 7

            ' Displays of 120 DPI or more scale the control width by 1.5 and the box width by
            ' 1.25, and move the starting offset 40 pixels right.
            Dim isHDPI As Boolean
            Using g As Graphics = Me.CreateGraphics
                isHDPI = g.DpiX >= 120
            End Using
            Dim hdpiFactor As Double = 1.0
            Dim hdpiCWFactor As Double = 1.0
            Dim hdpiLSOffset As Integer = 0
            If isHDPI Then
                hdpiFactor = 1.5
                hdpiCWFactor = 1.25
                hdpiLSOffset = 40
            End If

            Dim CLIENTSIZENORMAL As New Size(CInt(500 * hdpiFactor), 26)
            Dim CLIENTSIZERANGE As New Size(CInt(517 * hdpiFactor), 26)
            ' At normal DPI a box is 30 wide and a from–to pair takes 82 pixels (2*30 + 9 + 11 +
            ' 2). At high DPI CInt(37.5) rounds to 38 and a pair takes 98.
            Dim PCODEWIDTH As Integer = CInt(CODE_WIDTH * hdpiCWFactor)
            Dim PCONTROLDIST As Integer = PCODEWIDTH + INTERCONTROL_OFFSET
            Dim PTEXTDIST As Integer = PCONTROLDIST + TEXT_CONTDIST_OFFSET
            Dim PSTARTOFFSET As Integer = LEFT_START_OFFSET + hdpiLSOffset
            Dim gYPos As Integer = qtbCode1.Location.Y
            Dim gXStartOffset As Integer = PSTARTOFFSET + PCODEWIDTH
            Const gLookOffset As Integer = INTERCONTROL_OFFSET + TEXT_CONTDIST_OFFSET
            Dim LabelRangeTopOffset As Integer = RANGE_LABEL_TOP_OFFSET
            Dim pairWidth As Integer = 2 * PCODEWIDTH + (INTERCONTROL_OFFSET + gLookOffset + TEXT_CONTDIST_OFFSET)
            Const TextBoxNamePrefix As String = "qtbCode"
            Const RangeLabelNamePrefix As String = "lblRange_"
            Dim bShowRange As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = CLIENTSIZERANGE

                ' qtbCode1 keeps its designer position. Odd boxes start a pair and even boxes end
                ' it; at normal DPI box 2 goes to 117+41=158, box 3 to 117+82=199 and box 4 to
                ' 117+82+41=240.
                For i As Integer = 2 To Count
                    Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = DirectCast(Me.Controls(TextBoxNamePrefix + i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ' Stops at the first box missing from Controls, since looking up an absent
                    ' name gives Nothing.
                    If curText Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        curText.Location = New Point(PSTARTOFFSET + ((CInt(i / 2) - 1) * pairWidth + PTEXTDIST), gYPos)
                        Dim gIndex As Integer = i / 2
                        Dim gLabelKey As String = RangeLabelNamePrefix + gIndex.ToString
                        Dim gLBLx As Label = Nothing
                        ' A range label is created once per pair on first use, copying text and
                        ' font from the designer's lblRange, and is reused on later calls.
                        If Controls.ContainsKey(gLabelKey) Then
                            gLBLx = DirectCast(Controls(gLabelKey), Label)
                            gLBLx.Visible = bShowRange
                            gLBLx.BringToFront()
                        Else
                            gLBLx = New Label
                            gLBLx.Name = gLabelKey
                            gLBLx.Text = lblRange.Text
                            gLBLx.Font = lblRange.Font
                            Controls.Add(gLBLx)
                            With gLBLx
                                ' At normal DPI the label for pair n sits at 147 + 82*(n-1), in
                                ' the gap between the first box's right edge (117+30) and its
                                ' partner at 158.
                                .Location = New Point(gXStartOffset + pairWidth * (gIndex - 1), LabelRangeTopOffset)
                                .Visible = bShowRange
                                .BringToFront()
                            End With
                        End If

                    Else
                        curText.Location = New Point(PSTARTOFFSET + (CInt((i - 1) / 2)) * pairWidth, gYPos)
                    End If
                    curText.BringToFront()
                Next
            Else
                For i As Integer = 2 To Count
                    Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = DirectCast(Me.Controls(TextBoxNamePrefix + i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If curText Is Nothing Then Exit For
                    ' In a plain row box i sits at 117 + (i-1)*39 at normal DPI, so box 2 is at
                    ' 156 and box 10 at 468.
                    curText.Location = New Point(PSTARTOFFSET + (i - 1) * PCONTROLDIST, gYPos)
                    If i Mod 2 = 0 Then
                        Dim gIndex As Integer = i / 2
                        Dim gLabelKey As String = RangeLabelNamePrefix + gIndex.ToString
                        ' Labels left over from an earlier range layout are hidden here, since
                        ' bShowRange is False.
                        If Controls.ContainsKey(gLabelKey) Then
                            Dim gLBLx As Label = DirectCast(Controls(gLabelKey), Label)
                            gLBLx.Visible = bShowRange
                        End If

                    End If

                Next
                Me.Size = CLIENTSIZENORMAL

            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return (_currSortMode)
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

    Public Property CurrDist() As String
        Get
            Return (_CurrDist)
        End Get
        Set(ByVal value As String)
            _CurrDist = value
        End Set
    End Property

    Public Property CurrFY() As String
        Get
            Return (_CurrFY)
        End Get
        Set(ByVal value As String)
            _CurrFY = value
        End Set
    End Property

#End Region


#Region " Public methods. "

    ''' <summary>
    ''' Clears all ten boxes regardless of Count, so hidden boxes lose their text too.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim keys(Count - 1) As String

        For i As Integer = 1 To 10
            Dim NextKey As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(NextKey) Then
                Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(NextKey)
                curText.Clear()

            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills boxes in order from values(0), including boxes past Count; entries beyond the tenth
    ''' find no box and are dropped. The Try wraps the whole loop, so one failing entry stops the
    ''' rest from being filled, unlike GetValues.
    ''' </summary>
    Sub SetValues(ByVal values() As String)
        ClearField()

        If values Is Nothing Then Exit Sub
        Try
            For i As Integer = 1 To values.Length
                Dim NextKey As String = "qtbCode" + i.ToString
                If Me.Controls.ContainsKey(NextKey) Then
                    With DirectCast(Me.Controls(NextKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        .Text = values(i - 1)
                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(DirectCast(Me.Controls(NextKey), TELTANORSystem.GUI.Controls.TELTANORTextBox))
                    End With
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, one per visible box. Numeric codes are formatted; other codes
    ''' are padded to CurrCodeDef.Length with spaces when padvalues is True, otherwise returned as
    ''' typed. If one entry fails, it stays Nothing and the loop carries on.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()

        On Error Resume Next
        Dim values(Count - 1) As String
        For i As Integer = 1 To Count
            Dim NextKey As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(NextKey) Then
                Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(NextKey)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    values(i - 1) = FormatNumericTextBox(curText)
                Else
                    If padvalues Then
                        values(i - 1) = GetFixedLengthString(curText.Text, CurrCodeDef.Length, " "c, True)
                    Else
                        values(i - 1) = curText.Text
                    End If
                End If

            End If
        Next
        Return values
    End Function

#End Region

#Region " Private methods. "

    ''' <summary>
    ''' For any code type other than Alphanumeric, only the digits 0 to 9 and Backspace get through.
    ''' For example, '-' (code 45) and other control characters are marked handled and never reach
    ''' the box.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        If Asc(e.KeyChar) < Asc("0") Or Asc(e.KeyChar) > Asc("9") Then e.Handled = True
        If Asc(e.KeyChar) = Keys.Back Then e.Handled = False
    End Sub

    ''' <summary>
    ''' Selecting the whole entry on focus lets a new code be typed straight over the old one.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim curtext As TELTANORSystem.GUI.Controls.TELTANORTextBox
        curtext = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If curtext Is Nothing Then Exit Sub
        curtext.SelectAll()
    End Sub

    ''' <summary>
    ''' Selected codes fill boxes 1, 2 and onward in order. Boxes past s.Length are not cleared and
    ''' keep their previous text, and entries past the tenth are dropped.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim NextKey As String = "qtbCode" + (i + 1).ToString
            If Me.Controls.ContainsKey(NextKey) Then
                Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(NextKey)
                curText.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(DirectCast(Me.Controls(NextKey), TELTANORSystem.GUI.Controls.TELTANORTextBox))


            End If
        Next

    End Sub

    ''' <summary>
    ''' Before the selector shows, this hands it an array of exactly Count current values and that
    ''' count through the ByRef arguments. Unlike GetValues, alphanumeric codes are always padded to
    ''' CurrCodeDef.Length here.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For i As Integer = 1 To Count
            Dim NextKey As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(NextKey) Then
                Dim curText As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(NextKey)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(curText)
                Else
                    s(i - 1) = GetFixedLengthString(curText.Text, CurrCodeDef.Length, " "c, True)
                End If

            End If
        Next

    End Sub


    Private Sub ucPayCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' If the icon fails to load, the Text line is never reached, so the button keeps its
            ' designer text.
            btnPayCodeSelections.Image = GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Alphanumeric definitions make the boxes left-aligned with alphanumeric content; any other
    ''' type makes them right-aligned and integer-only. MaxLength becomes def.Length for every box
    ''' found.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim sname As String = "qtbCode" + i.ToString
                If Me.Controls.ContainsKey(sname) Then
                    With DirectCast(Me.Controls(sname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        .TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                        .ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integer)
                        .MaxLength = def.Length
                    End With
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is not wired to an event; the button calls it to run FormatNumericTextBox on boxes 1 to
    ''' Count. It does nothing for alphanumeric codes.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        For i As Integer = 1 To Count
            Dim NextKey As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(NextKey) Then
                FormatNumericTextBox(DirectCast(Me.Controls(NextKey), TELTANORSystem.GUI.Controls.TELTANORTextBox))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs FormatNumericTextBox on the box the user has just left, for non-alphanumeric codes
    ''' only; errors are skipped.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        FormatNumericTextBox(CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox))
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click

        Try
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBoxes(sender, e)
            ' Loads the locations returned for the district in CurrDist, in CurrSortMode order. A
            ' DataView filter then keeps rows whose UseFlag is W, and ToTable copies them into
            ' CurrDataTable for the selector.
            Dim TempDataTable As DataTable = MasterfileDataCache.DistrictDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_LOCATION_CACHE, TELTANORSystem.Databases.PERPAY.LOCATION).
                GetAllForDistrict(CurrDist, CurrSortMode)
            Dim dv As DataView = New DataView(TempDataTable)
            dv.RowFilter = "UseFlag = 'W'"
            CurrDataTable = dv.ToTable
            ' A new selector is built on each click; assigning it to the WithEvents field attaches
            ' the SetupData and ReturnData handlers to this instance.
            _SelectorForm = New frmMasterFileSelect("useevents", "workloc", CurrDataTable, False, CurrSortMode, "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            ' ShowDialog blocks until the selector closes, and the selector is disposed right
            ' after; the field keeps referring to it until the next click.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception
            ' Any failure while loading the list or showing the dialog is reported to the user by
            ' its message.
            MessageBox.Show(ex.Message)

        End Try

    End Sub

#End Region


End Class
