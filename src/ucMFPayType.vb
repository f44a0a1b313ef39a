' A user control that edits up to ten pay type codes in the text boxes qtbCode1 to qtbCode10, next
' to a caption label and a selector button. Every method finds a box by building the name
' "qtbCode" & n and looking it up in Me.Controls, so the designer names must follow that pattern.
' CurrCodeDef sets each box's alignment and MaxLength, decides which keys are accepted, and
' chooses numeric formatting or fixed-length padding when values are read back. The selector
' button loads the pay type masterfile and opens frmMasterFileSelect modally; that form's
' SetupData event pulls the current codes and its ReturnData event writes the chosen codes back.
' Count limits how many boxes are shown and read, and CurrSelectionType lays the boxes out either
' as a list or as ranges.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures

Public Class ucMFPayType
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' On Error Resume Next above this call means a failure while clearing cannot stop the
        ' control from being constructed.
        Call ClearField()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the ReturnData and SetupData handlers below attach to each new form
    ''' that the button click assigns here.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DefaultValue(10), _
    System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer

        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' The width is trimmed to the right edge of the last visible box plus one pixel. For
            ' example, Count = 3 gives Width = qtbCode3.Left + qtbCode3.Width + 1. A value outside
            ' 1 to 10 stores 10 and leaves the width unchanged.
            Me._Count = value
            Select Case value
                Case 1
                    Me.Width = Me.qtbCode1.Left + Me.qtbCode1.Width + 1
                Case 2
                    Me.Width = Me.qtbCode2.Left + Me.qtbCode2.Width + 1
                Case 3
                    Me.Width = Me.qtbCode3.Left + Me.qtbCode3.Width + 1
                Case 4
                    Me.Width = Me.qtbCode4.Left + Me.qtbCode4.Width + 1
                Case 5
                    Me.Width = Me.qtbCode5.Left + Me.qtbCode5.Width + 1
                Case 6
                    Me.Width = Me.qtbCode6.Left + Me.qtbCode6.Width + 1
                Case 7
                    Me.Width = Me.qtbCode7.Left + Me.qtbCode7.Width + 1
                Case 8
                    Me.Width = Me.qtbCode8.Left + Me.qtbCode8.Width + 1
                Case 9
                    Me.Width = Me.qtbCode9.Left + Me.qtbCode9.Width + 1
                Case 10
                    Me.Width = Me.qtbCode10.Left + Me.qtbCode10.Width + 1
                Case Else
                    Me._Count = 10
            End Select

            On Error Resume Next
            ' This repeats the clamp from Case Else, so _Count is always between 1 and 10 before
            ' it is used as a loop bound.
            If value <= 0 OrElse value > 10 Then Me._Count = 10
            ' set the visibility of non used buttons based on count
            For idx As Integer = 1 To Me._Count
                Dim ctlname As String = "qtbCode" & idx.ToString
                If (Me.Controls.ContainsKey(ctlname)) Then DirectCast(Me.Controls(ctlname), TELTANORTextBox).Visible = True
            Next

            ' At 10 no box lies past the count, so the hiding loop is skipped.
            If Me._Count = 10 Then
                Return
            End If

            For idx As Integer = Me._Count + 1 To 10
                Dim ctlname As String = "qtbCode" & idx.ToString
                If (Me.Controls.ContainsKey(ctlname)) Then DirectCast(Me.Controls(ctlname), TELTANORTextBox).Visible = False
            Next

        End Set
    End Property
    ''' <summary>
    ''' Starts at 10, matching the DefaultValue attribute, so all ten boxes are in use until Count
    ''' is set.
    ''' </summary>
    Private _Count As Integer = 10

    <System.ComponentModel.Browsable(True), _
        System.ComponentModel.DefaultValue(10), _
        System.ComponentModel.Category("Custom")> _
    Public Property LabelText() As String
        Get
            Return Me.lblPayType.Text
        End Get
        Set(ByVal value As String)
            Me.lblPayType.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Clears all ten boxes whatever Count is, so hidden boxes lose their text as well.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim myArray(Me.Count - 1) As String
        For idx As Integer = 1 To 10
            Dim ctlname As String = "qtbCode" & idx.ToString
            If (Me.Controls.ContainsKey(ctlname)) Then DirectCast(Me.Controls(ctlname), TELTANORTextBox).Clear()
        Next
    End Sub

    ''' <summary>
    ''' Clears first, then copies values(i) into box i + 1. Boxes past the array's length stay
    ''' empty, and entries past the tenth are skipped because no qtbCode11 exists. Count is not
    ''' applied here, so hidden boxes can receive values. An exception is swallowed and leaves the
    ''' boxes already filled in place.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        Call Me.ClearField()
        If values IsNot Nothing Then
            Dim valCount As Integer = values.Length
            Try

                For idx As Integer = 1 To valCount
                    Dim ctlname As String = "qtbCode" & idx.ToString
                    If (Me.Controls.ContainsKey(ctlname)) Then
                        Dim c As TELTANORTextBox = DirectCast(Me.Controls(ctlname), TELTANORTextBox)
                        c.Text = values(idx - 1)
                        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            Call FormatNumericTextBox(c)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns an array of exactly Count entries. Each entry is FormatNumericTextBox's result for
    ''' numeric codes. Otherwise it is the text passed through GetFixedLengthString with
    ''' CurrCodeDef.Length and a space fill character, or the raw text when padvalues is False. An
    ''' entry whose box is missing stays Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim myArray(Me.Count - 1) As String
        For idx As Integer = 1 To Me.Count
            Dim ctlname As String = "qtbCode" & idx.ToString
            If (Me.Controls.ContainsKey(ctlname)) Then
                Dim c As TELTANORTextBox = DirectCast(Me.Controls(ctlname), TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    myArray(idx - 1) = FormatNumericTextBox(c)
                ElseIf padvalues Then
                    myArray(idx - 1) = GetFixedLengthString(c.Text, Me.CurrCodeDef.Length, " "c, True)
                Else
                    myArray(idx - 1) = c.Text
                End If

            End If
        Next
        Return myArray
    End Function

    ''' <summary>
    ''' Uses the same per-box rules as GetValues but joins the pieces in box order with no
    ''' separator. The result is an empty string when nothing can be read.
    ''' </summary>
    Public Function GetValuesAsString(Optional ByVal padvalues As Boolean = True) As String
        On Error Resume Next
        Dim myStr As String = ""
        For idx As Integer = 1 To Me.Count
            Dim ctlname As String = "qtbCode" & idx.ToString
            If (Me.Controls.ContainsKey(ctlname)) Then
                Dim c As TELTANORTextBox = DirectCast(Me.Controls(ctlname), TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    myStr &= FormatNumericTextBox(c)
                ElseIf padvalues Then
                    myStr &= GetFixedLengthString(c.Text, Me.CurrCodeDef.Length, " "c, True)
                Else
                    myStr &= c.Text
                End If
            End If
        Next
        Return myStr
    End Function

    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, _
        qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        ' Alphanumeric codes accept every key. For any other code type, only the digits '0' to '9'
        ' (character codes 48 to 57) and backspace (code 8) get through; every other key is marked
        ' Handled and dropped.
        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Return
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        If Asc(e.KeyChar) = 8 Then e.Handled = False
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, _
        qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        ' Selecting the whole text on entry means typing replaces the old code instead of adding
        ' to it.
        Dim mytb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If mytb IsNot Nothing Then mytb.SelectAll()
    End Sub

    ''' <summary>
    ''' Like SetValues, this clears first, so boxes past s.Length end up empty.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        ' Unlike SetValues, a Nothing result leaves the current boxes untouched instead of
        ' clearing them.
        If s Is Nothing Then
            Return
        End If

        Call Me.ClearField()
        ' s(0) goes into qtbCode1 and so on. Count is not applied, so an array longer than Count
        ' can fill hidden boxes.
        For idx As Integer = 0 To s.Length - 1
            Dim ctlname As String = "qtbCode" & (idx + 1).ToString
            If (Me.Controls.ContainsKey(ctlname)) Then
                Dim c As TELTANORTextBox = DirectCast(Me.Controls(ctlname), TELTANORTextBox)
                c.Text = s(idx)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Call FormatNumericTextBox(c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The form passes the array ByRef. It is resized to Count entries, and itemCount reports that
    ''' same number. Non-numeric text is always padded here, as GetValues does by default.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Me.Count - 1)
        itemCount = Me.Count
        For idx As Integer = 1 To Me.Count
            Dim ctlname As String = "qtbCode" & idx.ToString
            If (Me.Controls.ContainsKey(ctlname)) Then
                Dim ctl As TELTANORTextBox = DirectCast(Me.Controls(ctlname), TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(idx - 1) = FormatNumericTextBox(ctl)
                Else
                    s(idx - 1) = GetFixedLengthString(ctl.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    Private Sub ucPayCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' The icon replaces the button caption. If loading it fails, the button keeps its
            ' designer text.
            Me.btnPayCodeSelections.Image() = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    ''' <summary>
    ''' Setting this reapplies alignment and MaxLength to all ten boxes at once. The reading,
    ''' formatting and key-filter methods read it again on every call, so a change affects them
    ''' immediately.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return Me._currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            Me._currCodeDef = value
            Call EnforceDataDefinition(value)
        End Set
    End Property

    Private _currDataTable As DataTable
    ''' <summary>
    ''' Overwritten with a fresh load on every click of the selector button.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Get
            Return Me._currDataTable
        End Get
        Set(ByVal value As DataTable)
            Me._currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Setting this immediately re-lays out the boxes through ChangeSelectionType.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return Me._currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            Me._currSelectionType = value
            Call ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Applies to all ten boxes, hidden ones included. Boxes are right-aligned unless the type is
    ''' Alphanumeric, and MaxLength caps typed input at def.Length characters. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try

            For idx As Integer = 1 To 10
                Dim ctlname As String = "qtbCode" & idx.ToString
                If (Me.Controls.ContainsKey(ctlname)) Then
                    Dim c As TELTANORTextBox = DirectCast(Me.Controls(ctlname), TELTANORTextBox)
                    c.TextAlign = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right), HorizontalAlignment)
                    c.ContentSpec = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.Alphanumeric), TELTANOREnumerations.TELTANORTextSpec)
                    c.MaxLength = def.Length
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Its signature matches an event handler, but it is called directly from the button click. It
    ''' formats only boxes 1 to Count, and does nothing unless the code type is Numeric.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Return
        For idx As Integer = 1 To Me.Count
            Dim ctlname As String = "qtbCode" & idx.ToString
            If (Me.Controls.ContainsKey(ctlname)) Then
                Dim ctl As TELTANORTextBox = DirectCast(Me.Controls(ctlname), TELTANORTextBox)
                FormatNumericTextBox(ctl)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Validated fires only after a box's validation succeeds as focus leaves it. Only that one box
    ''' gets reformatted.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, _
        qtbCode2.Validated, qtbCode3.Validated, _
    qtbCode4.Validated, qtbCode5.Validated, _
        qtbCode6.Validated, qtbCode7.Validated, _
    qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Return
        Dim c As TELTANORTextBox = CType(sender, TELTANORTextBox)
        Call FormatNumericTextBox(c)
    End Sub

#Region "populate dropdowns"

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' Formats the visible numeric boxes before the selector opens.
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                Call FormatNumericTextBoxes(sender, e)
            End If

            ' A Static local keeps its value between clicks on this control instance. It takes the
            ' CurrDist plus sort mode key after each load.
            Static lastFy As String = String.Empty
            Dim myKey As String = (CurrDist & CurrSortMode.ToString)

            ' Loads every pay type through the masterfile cache in CurrSortMode order. The CType
            ' between enum types converts by underlying numeric value.
            CurrDataTable = MasterfileDataCache.CodeDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_M_PAY_TYPE_CACHE, TELTANORSystem.Databases.PERPAY.M_PAY_TYPE).GetAll(CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
            lastFy = myKey

            Me._SelectorForm = New frmMasterFileSelect("useevents", "pay type", CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode), "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            ' ShowDialog blocks until the form closes. While it is open, the SetupData and
            ' ReturnData handlers above run, and the form is disposed once it returns.
            Call Me._SelectorForm.ShowDialog()
            Me._SelectorForm.Dispose()

        Catch ex As Exception
            ' Any error from the load or the form is shown to the user instead of being swallowed,
            ' unlike most methods here.
            MessageBox.Show(ex.Message)

        End Try

    End Sub


#End Region

#Region "patch"

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        ' qtbCode1 is first placed at lblPayType.Width + 26, and every other position is derived
        ' from qtbCode1. On high DPI, x adds gOffset, so boxes 2 onward sit 40 pixels further
        ' right relative to qtbCode1 than they do at normal DPI.
        Try
            ' first put back qtbCode1 to its original size
            Me.qtbCode1.Location = New Point(Me.lblPayType.Width + 26, Me.qtbCode1.Location.Y)

            Dim isHighDpi As Boolean
            Using g As Graphics = Me.CreateGraphics()
                ' A horizontal DPI of 120 or more counts as high DPI and scales the sizes below.
                isHighDpi = g.DpiX >= 120
            End Using
            Dim gfactor As Double = 1
            Dim gfactorW As Double = 1
            Dim gOffset As Integer = 0
            If isHighDpi = True Then
                gfactor = 3 / 2
                gfactorW = 5 / 4
                gOffset = 40

            End If

            Dim orgsiz As New Size(CType(500 * gfactor, Integer), 26)
            Dim rangeSiz As New Size(CType(517 * gfactor, Integer), 26)
            ' At normal DPI, baseWidth is 42, offset is 51, lblOffset is 53 and rangeOffset is
            ' 106. At high DPI, 42 * 1.25 = 52.5 rounds to even, giving 52 and an offset of 61.
            Dim baseWidth As Integer = CType(42 * gfactorW, Integer)
            Dim offset As Integer = baseWidth + 9
            Dim lblOffset As Integer = offset + 2
            Dim x As Integer = Me.qtbCode1.Location.X + gOffset
            Dim y As Integer = Me.qtbCode1.Location.Y
            Dim rangeX As Integer = x + baseWidth
            ' Separator labels sit at a fixed Y of 7 whatever the boxes' Y is.
            Dim rangeY As Integer = 7
            Dim rangeOffset As Integer = 2 * baseWidth + 22 ' the width of both textboxes plus the separator "-" (11 pixels) plus two values for margins
            Dim qtbCodeX As String = "qtbCode"
            Dim lblRangeX As String = "lblRange_"
            Select Case selType
                Case frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                    Me.Size = rangeSiz
                    ' Boxes pair up as (1,2), (3,4) and so on. At normal DPI, box 3 lands at x + 1
                    ' * 106 and box 4 at x + 1 * 106 + 53 = x + 159. The separator for pair 2 goes
                    ' at rangeX + 106 = x + 148.
                    For index As Integer = 2 To Me.Count
                        Dim newQTB As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(qtbCodeX & index.ToString), TELTANORTextBox)
                        ' The first missing box ends the layout, so no later boxes are moved.
                        If newQTB Is Nothing Then Exit For
                        If (index Mod 2) = 0 Then
                            'ignore even idx except those we consider the second part of the range
                            newQTB.Location = New Point(x + ((CType(index / 2, Integer) - 1) * rangeOffset + lblOffset), y)
                            Dim idx As Integer = CType(index / 2, Integer)
                            Dim qlblName As String = lblRangeX & idx.ToString()
                            Dim myLabel As Label = Nothing
                            ' Separator labels are created on the first switch to Range and reused
                            ' afterwards. Each is named lblRange_k for pair k and copies its text
                            ' and font from lblRange. A reused label is only shown and brought
                            ' forward, not moved.
                            If Me.Controls.ContainsKey(qlblName) Then
                                myLabel = DirectCast(Me.Controls(qlblName), Label)
                                myLabel.Visible = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
                                myLabel.BringToFront()
                            Else
                                myLabel = New Label

                                myLabel.Name = qlblName
                                myLabel.Text = Me.lblRange.Text
                                myLabel.Font = Me.lblRange.Font
                                Me.Controls.Add(myLabel)
                                With myLabel
                                    .Location = New Point(rangeX + (rangeOffset * (idx - 1)), rangeY)
                                    .Visible = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

                                    .BringToFront()
                                End With
                            End If
                        Else
                            ' The odd index gives an exact half, so the CType rounding never
                            ' shifts the pair. For example, box 5 maps to pair column 2, at x +
                            ' 212.
                            newQTB.Location = New Point(x + CType((index - 1) / 2, Integer) * rangeOffset, y)
                        End If
                        newQTB.BringToFront()
                    Next
                Case Else
                    ' List layout: box n sits at x + (n - 1) * offset, so box 3 sits at x + 102 at
                    ' normal DPI.
                    For index As Integer = 2 To Me.Count
                        Dim newQTB As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(qtbCodeX & index.ToString), TELTANORTextBox)
                        If newQTB Is Nothing Then Exit For
                        newQTB.Location = New Point(x + ((index - 1) * offset), y)
                        If (index Mod 2) = 0 Then
                            'ignore even idx except those we consider the second part of the range
                            Dim idx As Integer = CType(index / 2, Integer)
                            Dim qlblName As String = lblRangeX & idx.ToString()
                            ' Hides any separator labels created by an earlier Range layout. A
                            ' label that was never created is simply skipped.
                            If Me.Controls.ContainsKey(qlblName) Then
                                DirectCast(Me.Controls(qlblName), Label).Visible = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
                            End If
                        End If
                    Next
                    ' Both branches set a fixed size, which replaces any width computed by the
                    ' Count setter.
                    Me.Size = orgsiz
            End Select

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "callback"
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Used as the load order for the masterfile cache and as the selector form's initial sort,
    ''' each converted by enum value.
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
    ''' <summary>
    ''' Read only when building the key in the button click.
    ''' </summary>
    Public Property CurrDist() As String
        Get
            Return Me._CurrDist
        End Get
        Set(ByVal value As String)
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

#End Region

End Class
