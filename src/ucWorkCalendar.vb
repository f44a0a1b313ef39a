' Shows up to ten code text boxes, qtbCode1 to qtbCode10, optionally laid out as from/to range
' pairs, with a button that opens a selector listing calendar codes from a cache. Callers set
' Count, CurrCodeDef, CurrSelectionType, district, fiscal year and sort mode. Count decides how
' many boxes are shown and read. CurrCodeDef drives alignment, maximum length, key filtering and
' numeric formatting, and CurrSelectionType moves boxes and labels. Values go in through SetValues
' or the selector's ReturnData event, and come out through GetValues or its SetupData event. Boxes
' are always found by building their name and looking it up in Controls.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Public Class ucWorkCalendar

    Public Sub New()
        InitializeComponent()
        ' Any error from ClearField is suppressed, so a box that cannot be cleared does not stop
        ' construction.
        On Error Resume Next

        ClearField()

    End Sub
    ''' <summary>
    ''' Number of boxes in use. The setter keeps it between 1 and 10, and 10 is also the start
    ''' value, so every box counts until a caller changes it.
    ''' </summary>
    Private _Count As Integer = 10

    <System.ComponentModel.Category("Custom")> _
    <System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Browsable(True)> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            ' Width is trimmed to end one pixel past the last shown box: for Count = 3 the control
            ' becomes qtbCode3.Left + qtbCode3.Width + 1 wide. Any other value, such as 0, -1 or
            ' 11, falls back to 10 and leaves the width as it was.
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
                Case Else : _Count = 10
            End Select

            On Error Resume Next
            If value <= 0 Or value > 10 Then _Count = 10

            ' Show the first _Count boxes, then hide the rest; with Count = 3, boxes 1 to 3 are
            ' visible and 4 to 10 are hidden.
            For i As Integer = 1 To _Count
                Dim item As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(item) Then
                    With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                        .Visible = True
                    End With
                End If
            Next

            ' At 10 there are no boxes left to hide.
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                Dim item As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(item) Then
                    With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                        .Visible = False
                    End With
                End If
            Next
        End Set
    End Property


    ''' <summary>
    ''' Empties all ten boxes, shown or not, so text left in hidden boxes does not survive. Called
    ''' from the constructor and at the start of SetValues.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim out(Count - 1) As String
        For x As Integer = 1 To 10
            Dim item As String = "qtbCode" & x.ToString
            If Me.Controls.ContainsKey(item) Then
                With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                    .Clear()
                End With
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces the box contents with the array in order: values(0) goes to qtbCode1 and so on. The
    ''' loop runs to values.Length, not Count, so hidden boxes can be filled too, and entries past
    ''' the tenth find no box and are skipped. A Nothing array leaves every box empty.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        ' An exception ends the fill early without a message, leaving the boxes before it filled
        ' and the rest empty.
        Try
            For y As Integer = 1 To values.Length
                Dim item As String = "qtbCode" & y.ToString
                If Me.Controls.ContainsKey(item) Then
                    With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                        .Text = values(y - 1)
                        ' Numeric codes go through FormatNumericTextBox right after being set, as
                        ' they do when the user leaves a box.
                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            FormatNumericTextBox(DirectCast(Me.Controls.Item(item), TELTANORTextBox))
                        End If
                    End With
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, taken from boxes 1 to Count. Numeric codes come from
    ''' FormatNumericTextBox. Other codes are padded with spaces to CurrCodeDef.Length through
    ''' GetFixedLengthString, unless padvalues is False, in which case the raw text is returned.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        ' Errors are suppressed, so an entry whose conversion fails can stay Nothing in the
        ' returned array instead of throwing.
        On Error Resume Next
        Dim out(Count - 1) As String
        For x As Integer = 1 To Me.Count
            Dim item As String = "qtbCode" & x.ToString
            If Me.Controls.ContainsKey(item) Then
                With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        out(x - 1) = FormatNumericTextBox(DirectCast(Me.Controls.Item(item), TELTANORTextBox))
                    ElseIf padvalues Then
                        out(x - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    Else
                        out(x - 1) = .Text
                    End If
                End With
            End If
        Next
        Return out
    End Function

    Private Sub NumericKeyPressCheck(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
                              qtbCode1.KeyPress, _
                              qtbCode2.KeyPress, _
                              qtbCode3.KeyPress, _
                              qtbCode4.KeyPress, _
                              qtbCode5.KeyPress, _
                              qtbCode6.KeyPress, _
                              qtbCode7.KeyPress, _
                              qtbCode8.KeyPress, _
                              qtbCode9.KeyPress, _
                              qtbCode10.KeyPress
        ' For any code type other than Alphanumeric, only the digits 0 to 9 (character codes 48 to
        ' 57) get through; for example '-' (45) or '.' (46) is swallowed by setting Handled.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If

            ' Backspace is checked after the digit test so it is allowed again, even though its
            ' code 8 falls outside the digit range.
            If (Asc(e.KeyChar) = 8) Then
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, _
                                                                                        qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, _
                                                                                        qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, _
                                                                                        qtbCode9.Enter, qtbCode10.Enter

        'Ensure that each text box starts with its complete
        'value selected

        TryCast(sender, TELTANORTextBox)?.SelectAll()


    End Sub

    ''' <summary>
    ''' Selector dialog for the current button click. WithEvents lets its ReturnData and SetupData
    ''' events reach the handlers below. A new instance is created and disposed on each click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect


    ''' <summary>
    ''' Copies the selector's values into the boxes in order, s(0) into qtbCode1. Boxes beyond
    ''' s.Length are not cleared, so a shorter result leaves older text in the later boxes. Entries
    ''' beyond the tenth find no box and are ignored.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next

        If s Is Nothing Then Exit Sub

        For i As Integer = 0 To s.Length - 1
            Dim item As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(item) Then
                With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                    .Text = s(i)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(DirectCast(Me.Controls.Item(item), TELTANORTextBox))
                    End If
                End With
            End If
        Next


    End Sub

    ''' <summary>
    ''' Hands the current box contents to the selector, one entry per box from 1 to Count. Unlike
    ''' GetValues, non-numeric text is always padded to CurrCodeDef.Length here.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next

        ' ReDim builds a new array, and because s is ByRef the dialog receives this Count-sized
        ' array rather than the one it passed in.
        ReDim s(Count - 1)
        itemCount = Count


        For i As Integer = 1 To Count
            Dim item As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(item) Then
                With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        s(i - 1) = FormatNumericTextBox(DirectCast(Me.Controls.Item(item), TELTANORTextBox))
                    Else
                        s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the button's text with an icon. If the icon cannot be loaded, the error is
    ''' swallowed before the text is cleared, so the button keeps its designer text.
    ''' </summary>
    Private Sub ucPayCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting the definition at once reapplies alignment and MaxLength to all ten boxes. The key
    ''' filter, numeric formatting, GetValues and SetupData read it again on each call, so a change
    ''' also affects later reads of text already entered.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return (_currCodeDef)
        End Get
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = Value
            EnforceDataDefinition(Value)
        End Set
    End Property
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef


    ''' <summary>
    ''' Rows offered in the selector. The button click overwrites this from the cache every time, so
    ''' a table set from outside is replaced before the dialog opens.
    ''' </summary>
    Public Property CurrDataTable() As System.Data.DataTable
        Get
            Return (_currDataTable)
        End Get
        Set(ByVal Value As System.Data.DataTable)
            _currDataTable = Value
        End Set
    End Property
    Private _currDataTable As System.Data.DataTable


    ''' <summary>
    ''' Setting the type re-lays out the boxes and range labels at once through ChangeSelectionType.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return (_currSelectionType)
        End Get
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = Value
            ChangeSelectionType(Value)
        End Set
    End Property
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType

#Region "Events"
    ''' <summary>
    ''' Alphanumeric codes are left-aligned and every other type right-aligned. MaxLength becomes
    ''' the definition's Length, so for Length = 4 typing stops at four characters. An error ends
    ''' the loop silently.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For x As Integer = 1 To 10
                Dim item As String = "qtbCode" & x.ToString
                If Me.Controls.ContainsKey(item) Then
                    With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                        .TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                        .ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.All, TELTANOREnumerations.TELTANORTextSpec.All)
                        .MaxLength = def.Length
                    End With
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Formats only boxes 1 to Count, and only for numeric codes. It has an event-handler signature
    ''' but is called directly from the button click.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For y As Integer = 1 To Me.Count
            Dim item As String = "qtbCode" & y.ToString
            If Me.Controls.ContainsKey(item) Then
                With DirectCast(Me.Controls.Item(item), TELTANORTextBox)
                    FormatNumericTextBox(CType(Me.Controls.Item(item), TELTANORTextBox))
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric code whenever one of the ten boxes finishes validation, so typed values
    ''' take the same form that GetValues returns.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, _
  qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, _
  qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, _
  qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
            With DirectCast(sender, TELTANORTextBox)
                FormatNumericTextBox(CType(sender, TELTANORTextBox))
            End With
        End If
    End Sub


    ''' <summary>
    ''' Numeric boxes are formatted before the dialog opens. The table is then loaded for CurrDist,
    ''' CurrFY and the sort mode, the same sort value being cast both into the cache's and into the
    ''' selector's sort enumeration.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If

            CurrDataTable = MasterfileDataCache.PERPAY_D_CALENDAR_CACHE.GetAllForDistrictYear(CurrDist, CurrFY, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))

            _SelectorForm = New frmMasterFileSelect("useevents", "workcalendar", CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode), "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")

            ' ShowDialog blocks until the selector closes; any ReturnData or SetupData events it
            ' raises are handled above, and the dialog is disposed once it returns. Any exception,
            ' including a failed cache load, is shown in a message box.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Lays out the boxes either side by side or as from/to pairs with a range label between each
    ''' pair, scaling for screens at 120 DPI or more. qtbCode1 is never moved; only boxes 2 to Count
    ''' are placed, and the loop stops at the first missing box. Because this sets Me.Size, it
    ''' overrides the width set by Count, so whichever of the two properties is set last decides the
    ''' control's width.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim HighDpiMode As Boolean
            Using g As Graphics = CreateGraphics()
                HighDpiMode = g.DpiX >= 120
            End Using

            Dim ReSizeBox As Double = 1.0
            Dim ReSizeBoxFactor As Double = 1.0
            Dim ReSizeOffset As Integer = 0

            ' At normal DPI this gives BoxWidth 30, RangeWidth 39, LabelOffset 41, start X 117 and
            ' boxOffset 82. At high DPI it gives 38 (CInt(37.5) rounds to even), 47, 49, 157 and
            ' 98, and the control is 750 or 776 wide instead of 500 or 517.
            If HighDpiMode Then
                ReSizeBox = 1.5
                ReSizeBoxFactor = 1.25
                ReSizeOffset = 40
            End If

            Dim DefaultSize As Size = New Size(CInt(500 * ReSizeBox), 26)
            Dim RangeSize As Size = New Size(CInt(517 * ReSizeBox), 26)

            Dim BoxWidth As Integer = CInt(30 * ReSizeBoxFactor)
            Dim RangeWidth As Integer = BoxWidth + 9
            Dim LabelOffset As Integer = RangeWidth + 2
            Dim InitialXOffset As Integer = 117
            Dim BoxYOffset As Integer = qtbCode1.Location.Y
            Dim TextBoxDefaultX As Integer = InitialXOffset + ReSizeOffset
            Dim RangeTextBoxX As Integer = TextBoxDefaultX + BoxWidth
            Dim LabelYOffset As Integer = 7
            ' Horizontal step from one pair to the next: two box widths plus 22 pixels for the gap
            ' and label, which is 82 at normal DPI.
            Dim boxOffset As Integer = (2 * BoxWidth) + 22
            Dim namePattern As String = "qtbCode"
            Dim lblNamePattern As String = "lblRange_"
            Dim lblVisible As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = RangeSize
                '****************************
                '*  Turn on range selection *
                '****************************
                For x As Integer = 2 To Me.Count
                    Dim name As String = namePattern & x.ToString
                    Dim currbox As TELTANORTextBox = DirectCast(Me.Controls(name), TELTANORTextBox)
                    If currbox Is Nothing Then Exit For
                    ' At normal DPI box 2 lands at 117 + 0 + 41 = 158 and box 4 at 117 + 82 + 41 =
                    ' 240, while odd box 3 lands at 117 + 1 * 82 = 199. This gives pairs (1,2) and
                    ' (3,4) with a label in each gap.
                    If (x Mod 2 = 0) Then
                        '*********************************************
                        ' To put the next item into a  range form:
                        ' The first box or set 1 2 3 4 5 keeps its first index x 
                        ' and ever other box is set 2 4 6 8 Skipping a pace in between the boxes
                        ' Each box fits then in the spot that the previous box sat in before the size jump
                        ' since there is an added second set of boxes in the range less the range indicator.
                        ' e.g. Count = 2 is
                        ' qtbCode1 _ qtbCode2 instead of 
                        ' 'qtbCode 1 qtbCode2
                        ' So on an even count item we have to add the gap from the previous even number
                        ' cause a gap can place a label between the even squares, thus pushing out x
                        ' Each even count is paired up with a label so each even item pushes (half of evenIndex - 1) * 2 boxsizes and a label (which is where we get the extra reSizeOffset)
                        ' So that even design spot will be fit into the blank gap which is for an even count item is reSizeOffset + ((evenIndex / 2) - 1 * boxOffset which is the boxWidth * 2 + label + reSizeOffset
                        '*********************************************
                        currbox.Location = New Point(TextBoxDefaultX + (CInt(x / 2) - 1) * boxOffset + LabelOffset, BoxYOffset)
                        '*********************************************
                        ' Each even item is paired with a range label sitting between it and it's
                        ' match to its left so item x-1 ( 1 for a count of 2)
                        ' The lookup must then be Math.Round(X / 2) which gets the range label which is the 
                        ' label between the pairs. So if x = 2 CInt(2/2) = 1 which represents the 
                        ' range between 1 and 2 as lblRange_1. So our CInt(x/2) in this case becomes the
                        ' correct way to identify our range label
                        '****************************************
                        Dim whichLabel As Integer = CInt(x / 2)
                        ' Labels are named lblRange_1, lblRange_2 and so on, one per pair. An
                        ' existing label is reused; otherwise a new one copies the text and font
                        ' of the designer label lblRange, so every separator looks alike.
                        Dim lblName As String = lblNamePattern & whichLabel.ToString
                        Dim lbl As Label = Nothing
                        ' Everytime a range label is unavailable we add it
                        If Me.Controls.ContainsKey(lblName) Then
                            lbl = DirectCast(Me.Controls.Item(lblName), Label)
                            lbl.Visible = lblVisible
                            lbl.BringToFront()
                        Else
                            '*************************************
                            ' New Label begin here
                            '*************************************
                            lbl = New Label
                            lbl.Name = lblName
                            lbl.Text = lblRange.Text
                            lbl.Font = lblRange.Font
                            Me.Controls.Add(lbl)
                            ' Label 1 sits at RangeTextBoxX = 147 and label 2 at 147 + 82 = 229 at
                            ' normal DPI, at a fixed Y of 7 rather than the boxes' Y.
                            lbl.Location = New Point(RangeTextBoxX + boxOffset * (whichLabel - 1), LabelYOffset)
                            lbl.Visible = lblVisible
                            lbl.BringToFront()
                            '*************************************
                            ' New Label ends here
                            '*************************************
                        End If
                    Else
                        '*************************************************
                        'Each odd item moves over one box pair (boxOffset)
                        ' for each pair to its left
                        '**************************************************
                        currbox.Location = New Point(TextBoxDefaultX + CInt((x - 1) / 2) * boxOffset, BoxYOffset)
                    End If
                    ' Brought to the front so the box is not covered by a label that overlaps it.
                    currbox.BringToFront()
                Next
            Else

                ' Side-by-side mode puts box x at 117 + (x - 1) * 39 at normal DPI, so box 2 is at
                ' 156 and box 3 at 195. Existing range labels are only hidden, never removed, so
                ' switching back to Range reuses them.
                For x As Integer = 2 To Me.Count
                    Dim name As String = namePattern & x.ToString
                    Dim currbox As TELTANORTextBox = DirectCast(Me.Controls(name), TELTANORTextBox)
                    If currbox Is Nothing Then Exit For
                    currbox.Location = New Point(TextBoxDefaultX + ((x - 1) * RangeWidth), BoxYOffset)
                    If (x Mod 2 = 0) Then
                        Dim whichLabel As Integer = CInt(x / 2)
                        Dim lblName As String = lblNamePattern & whichLabel.ToString
                        'We did not draw the label for the last item
                        'because the last item was even and the label
                        'would have a number for an item that does not exist
                        'e.g. the dropping of a 10th item leaving 9, we do not pair
                        ' nine item with the non existent 10th item so last label does not exist
                        ' but if the dropped position was position 9 instead of 10 the remaining 10th
                        ' position would be an item that existed and would be a valid last pair
                        If Me.Controls.ContainsKey(lblName) Then
                            Dim lbl As Label = DirectCast(Me.Controls.Item(lblName), Label)
                            lbl.Visible = lblVisible
                        End If
                    End If

                Next
                Me.Size = DefaultSize
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "FiniteState"

    ''' <summary>
    ''' Sort mode, district and fiscal year are only stored here. The button click passes all three
    ''' to the calendar cache query, and the sort mode also to the selector.
    ''' </summary>
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return (_currSortMode)
        End Get
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = Value
        End Set
    End Property

    Private _CurrDist As String

    Public Property CurrDist() As String
        Get
            Return (_CurrDist)
        End Get
        Set(ByVal Value As String)
            _CurrDist = Value
        End Set
    End Property

    Private _CurrFY As String

    Public Property CurrFY() As String
        Get
            Return (_CurrFY)
        End Get
        Set(ByVal Value As String)
            _CurrFY = Value
        End Set
    End Property

#End Region

End Class
