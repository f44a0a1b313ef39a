' A composite input holding up to ten code text boxes, named qtbCode1 to qtbCode10, that are
' filled by hand or from a master-file picker fed by the ethnic cache. Count decides how many
' boxes show and how wide the control is. CurrCodeDef sets alignment and maximum length, and its
' Type drives digit-only typing and numeric formatting. CurrSelectionType lays the boxes out as a
' plain list or as from/to pairs. Values come in through SetValues or the picker's ReturnData
' event and go out through GetValues or SetupData. Every routine finds boxes by the name "qtbCode"
' plus an index and skips names it cannot find.
Imports Microsoft.VisualBasic.Interaction
Imports TELTANORSystem.DataLayer
Imports System.Drawing
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.DataCaches
Imports QSSNETShared.ParameterSystem
Imports QSSNETShared.ParameterSystem.SystemParamAttributes
Imports TELTANORSystem.Databases.PROPERTY_CONTROL
Imports TELTANORSystem.Databases.COMMON
Imports TELTANORSystem.Databases
Imports QSSNETShared.ParameterSystem.SystemParameters
Imports Microsoft.VisualBasic.FileIO
Imports TELTANORSystem.Databases.BUDGET_PLANNING
Public Class ucEthnicCode

    ''' <summary>
    ''' Starts every box empty once the designer has built the controls; On Error Resume Next lets
    ''' construction go on even if clearing fails.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        Me.ClearField()

    End Sub
    ''' <summary>
    ''' Sets how many boxes show, from 1 to 10, and shrinks the width to the right edge of the last
    ''' shown box plus one pixel. For example, Count = 3 sets Width to qtbCode3.Left +
    ''' qtbCode3.Width + 1, shows boxes 1 to 3 and hides 4 to 10. Setting CurrSelectionType
    ''' afterwards replaces this width with a fixed Size.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
    System.ComponentModel.DefaultValue(10),
     System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value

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
                ' A value such as 0 or 11 falls back to ten boxes but leaves Width as it was.
                Case Else
                    _Count = 10
            End Select

            On Error Resume Next
            If value <= 0 OrElse value > 10 Then _Count = 10
            For iCtr As Integer = 1 To _Count
                Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                Dim ctlName As String = "qtbCode" & iCtr.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    tbDataCtrl = Me.Controls(ctlName)
                    tbDataCtrl.Visible = True

                End If
            Next
            ' All ten boxes are already shown, so there is nothing to hide.
            If _Count = 10 Then Exit Property
            For iCtr As Integer = _Count + 1 To 10
                Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                Dim ctlName As String = "qtbCode" & iCtr.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    tbDataCtrl = Me.Controls(ctlName)
                    tbDataCtrl.Visible = False

                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Empties all ten boxes whatever Count is, so hidden boxes also lose old text; a missing box
    ''' is skipped.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        For x As Integer = 1 To 10
            Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim ctlName As String = "qtbCode" & x.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                tbDataCtrl = Me.Controls(ctlName)
                tbDataCtrl.Clear()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears first, so boxes past the end of values end up empty; values(i - 1) goes into box i.
    ''' Values past the tenth find no box and are dropped. Count is ignored, so hidden boxes can be
    ''' filled too. An exception ends the loop silently and keeps the boxes already set.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        Me.ClearField()
        If values Is Nothing Then Exit Sub
        Try
            For i As Integer = 1 To values.Length
                Dim ctlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                    tbDataCtrl = Me.Controls.Item(ctlName)
                    Dim colValue As String = values(i - 1)
                    tbDataCtrl.Text = colValue
                    ' For numeric codes the text is reformatted right after it is written, so
                    ' callers can pass unformatted numbers.
                    Select Case CurrCodeDef.Type
                        Case MasterfileCodeDef.CodeType.Numeric
                            FormatNumericTextBox(tbDataCtrl)
                    End Select
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns exactly Count entries, one per shown box. Numeric codes return what
    ''' FormatNumericTextBox gives back. Other codes, when padvalues is True, are fixed to
    ''' CurrCodeDef.Length characters with space fill; otherwise the raw text is returned.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        ' An upper bound of Count - 1 gives Count elements, indexed 0 to Count - 1.
        Dim strValue(Count - 1) As String
        For i As Integer = 1 To Count
            Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                tbDataCtrl = Me.Controls(ctlName)
                Select Case CurrCodeDef.Type
                    Case MasterfileCodeDef.CodeType.Numeric
                        strValue(i - 1) = FormatNumericTextBox(tbDataCtrl)

                    Case Else
                        If padvalues Then
                            strValue(i - 1) = CoreRoutines.GetFixedLengthString(tbDataCtrl.Text, CurrCodeDef.Length, " "c, True)
                        Else
                            strValue(i - 1) = tbDataCtrl.Text
                        End If
                End Select
            End If
        Next
        Return strValue

    End Function
    ''' <summary>
    ''' For every code type except Alphanumeric, any key outside character codes 48 to 57 (the
    ''' digits 0 to 9) is swallowed. Backspace (8) is first swallowed by that test and then let
    ''' through again by the next line, so the order of the two lines matters. For example, '5' (53)
    ''' passes and 'A' (65) is blocked.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole text on entry, so typing replaces the old code instead of adding to it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim c As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If c IsNot Nothing Then
            c.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Receives the picker's choice and writes s(0) into box 1, s(1) into box 2, and so on. Unlike
    ''' SetValues it does not clear first, so boxes past s.Length keep their earlier text. A Nothing
    ''' result changes nothing.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Return
        For i As Integer = 0 To s.Length - 1
            Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim ctlName As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(ctlName) Then
                tbDataCtrl = Me.Controls(ctlName)
                tbDataCtrl.Text = s(i)
                Select Case CurrCodeDef.Type
                    Case MasterfileCodeDef.CodeType.Numeric
                        FormatNumericTextBox(tbDataCtrl)
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Gives the picker the current entries before it opens: the ByRef array is resized to Count
    ''' and itemCount is set to Count. Conversion follows GetValues with padding always on, so
    ''' non-numeric entries always reach the picker fixed to CurrCodeDef.Length.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For i As Integer = 1 To Count
            Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                tbDataCtrl = Me.Controls(ctlName)
                Select Case CurrCodeDef.Type
                    Case MasterfileCodeDef.CodeType.Numeric
                        s(i - 1) = FormatNumericTextBox(tbDataCtrl)

                    Case Else
                        s(i - 1) = CoreRoutines.GetFixedLengthString(tbDataCtrl.Text, CurrCodeDef.Length, " "c, True)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the button's caption with an icon from the global icon lookup; if the lookup fails
    ''' the error is swallowed and the button keeps its designer text.
    ''' </summary>
    Private Sub ucPayCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Backing field for Count; it starts at 10 to match the DefaultValue attribute on the
    ''' property.
    ''' </summary>
    Private _Count As Integer = 10
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    ''' <summary>
    ''' Assigning a definition applies it to all ten boxes at once through EnforceDataDefinition.
    ''' Several routines here read its Type and Length, so it should be assigned before values are
    ''' set or read.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return Me._currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)

            _currCodeDef = value
            Me.EnforceDataDefinition(value)
        End Set
    End Property
    ''' <summary>
    ''' Filled again from the ethnic cache on each button click and then handed to the picker.
    ''' </summary>
    Private _currDataTable As System.Data.DataTable
    Public Property CurrDataTable() As System.Data.DataTable
        Get
            Return Me._currDataTable
        End Get
        Set(ByVal value As System.Data.DataTable)
            _currDataTable = value
        End Set
    End Property
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Assigning a selection type moves the boxes at once through ChangeSelectionType and resets
    ''' the control's Size.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            Me.ChangeSelectionType(value)
        End Set
    End Property
    ''' <summary>
    ''' Alphanumeric codes align left and all other types align right; MaxLength is set to
    ''' def.Length on every box, hidden ones included. Any exception is swallowed and leaves the
    ''' boxes already handled changed.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
            For i As Integer = 1 To 10
                Dim ctlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    tbDataCtrl = Me.Controls(ctlName)
                    tbDataCtrl.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    tbDataCtrl.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.NoSpecification, TELTANOREnumerations.TELTANORTextSpec.NoSpecification)
                    tbDataCtrl.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Has an event-handler signature so it can be called with the click's sender and arguments. It
    ''' does nothing unless the code type is Numeric, and then reformats only the shown boxes, 1 to
    ''' Count.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> modAID.MasterfileCodeDef.CodeType.Numeric Then Return
        For i As Integer = 1 To Count
            Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                tbDataCtrl = Me.Controls(ctlName)
                FormatNumericTextBox(tbDataCtrl)
            End If
        Next
    End Sub
    ''' <summary>
    ''' One handler for all ten boxes: after a numeric box passes validation its text is normalised,
    ''' so values leave the box formatted.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next

        If CurrCodeDef.Type <> modAID.MasterfileCodeDef.CodeType.Numeric Then Return
        Dim tbDataCtrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = DirectCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        FormatNumericTextBox(tbDataCtrl)
    End Sub
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Formats numeric boxes first so the picker's SetupData call reads normalised values. It then
    ''' loads the ethnic cache sorted by CurrSortMode and opens the picker modally. While the picker
    ''' is open, its SetupData and ReturnData events run the handlers above through the WithEvents
    ''' field. The picker is disposed after it closes, and any error is shown in a message box.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            Select Case CurrCodeDef.Type
                Case MasterfileCodeDef.CodeType.Numeric
                    Me.FormatNumericTextBoxes(sender, e)
            End Select
            Me.CurrDataTable = MasterfileDataCache.PERPAY_M_ETHNIC_CACHE.GetAll(CurrSortMode)

            Me._SelectorForm = New frmMasterFileSelect("useevents", "ethniccode", CurrDataTable, False, CurrSortMode, "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            Me._SelectorForm.ShowDialog()
            Me._SelectorForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Arranges boxes 2 to 10 from a fixed starting point; qtbCode1 is never moved. At 120 DPI or
    ''' more, sizes are multiplied by 1.5 across, codeWidth by 1.25, and the start point moves 40
    ''' pixels right. Exceptions are swallowed, which can leave a half-finished layout.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            With Me
                Dim isHighDpi As Boolean
                Using g As Graphics = .CreateGraphics
                    isHighDpi = g.DpiX >= 120
                End Using
                Dim origsize As Drawing.Size = New Drawing.Size(479, 26)
                Dim rangesize As Drawing.Size = New Drawing.Size(524, 26)
                Dim pWidth As Double = 1
                Dim pHeight As Double = 1
                Dim addShift As Integer = 0
                If isHighDpi Then
                    pWidth = 1.5
                    pHeight = 1.25
                    addShift = 40
                End If
                ' At high DPI a width of 479 becomes 718 and a width of 524 becomes 786; the
                ' height stays 26.
                origsize = New Drawing.Size(origsize.Width * pWidth, 26)
                rangesize = New Drawing.Size(rangesize.Width * pWidth, 26)
                ' At normal DPI codeWidth is 28, codeShift 37, rangeShift 39, rangeShift2 78 and
                ' firX 117. At high DPI codeWidth is 35 and firX is 157.
                Dim codeWidth As Integer = 28 * pHeight
                Dim codeShift As Integer = codeWidth + 9
                Dim rangeShift As Integer = codeShift + 2
                Dim firX As Integer = 117 + addShift
                Dim codeY As Integer = Me.qtbCode1.Location.Y
                Dim rangedotX As Integer = firX + codeWidth
                Dim rangedotY As Integer = 7
                Dim rangeShift2 As Integer = 2 * codeWidth + 22
                Dim tbname As String = "qtbCode"
                Dim lbRangeName As String = "lblRange_"
                Dim isRange As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range

                If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                    Me.Size = rangesize
                    For i As Integer = 2 To 10
                        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(tbname & i.ToString)
                        ' Controls.Item returns Nothing for an unknown name, so layout stops at
                        ' the first box that does not exist.
                        If tb Is Nothing Then Exit For
                        If i Mod 2 = 0 Then
                            ' An even box is the "to" half of a pair. At normal DPI box 2 lands at
                            ' 117 + 0 * 78 + 39 = 156 and box 4 at 117 + 78 + 39 = 234.
                            tb.Location = New Point(firX + ((CInt(i / 2) - 1) * rangeShift2 + rangeShift), codeY)
                            Dim ridx As Integer = CInt(i / 2)
                            Dim lbrange As Label = Nothing


                            Dim lblName As String = lbRangeName & ridx.ToString
                            ' Separator labels are named lblRange_1 to lblRange_5, one per pair.
                            ' They are created the first time range mode is used and reused after
                            ' that.
                            If Me.Controls.ContainsKey(lblName) Then
                                lbrange = Me.Controls.Item(lblName)
                                lbrange.Visible = isRange
                                lbrange.BringToFront()
                            Else
                                ' A new separator copies lblRange's text and font. It sits
                                ' codeWidth past the pair's first box, at x = 145 for pair 1 and
                                ' 223 for pair 2 at normal DPI.
                                lbrange = New Label
                                lbrange.Name = lblName
                                lbrange.Text = Me.lblRange.Text
                                lbrange.Font = Me.lblRange.Font
                                Me.Controls.Add(lbrange)
                                With lbrange
                                    .Location = New Point(rangedotX + rangeShift2 * (ridx - 1), rangedotY)
                                    .Visible = isRange
                                    .BringToFront()
                                End With
                            End If
                        Else
                            ' An odd box is the "from" half of a pair. Box 3 lands at 117 + 1 * 78
                            ' = 195, so each pair takes 78 pixels.
                            tb.Location = New Point((firX + (CInt((i - 1) / 2) * rangeShift2)), codeY)
                        End If
                        tb.BringToFront()
                    Next
                Else
                    For i As Integer = 2 To 10
                        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(tbname & i.ToString)
                        If tb Is Nothing Then Exit For
                        ' In list mode the boxes are evenly spaced: box i sits at 117 + (i - 1) *
                        ' 37, so box 2 is at 154 and box 10 at 450 at normal DPI.
                        tb.Location = New Point((firX + ((i - 1) * codeShift)), codeY)

                        If i Mod 2 = 0 Then
                            Dim ridx As Integer = CInt(i / 2)
                            Dim lblName As String = lbRangeName & ridx.ToString
                            ' Labels made by an earlier range layout are hidden here instead of
                            ' removed, so they can be shown again later.
                            If Me.Controls.ContainsKey(lblName) Then
                                Dim lbrange As Label = Me.Controls.Item(lblName)
                                lbrange.Visible = isRange
                            End If
                        End If
                    Next
                    Me.Size = origsize
                End If

            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Used both for sorting the cached rows and for the picker's sort order.
    ''' </summary>
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
    ''' <summary>
    ''' Declared WithEvents so the picker's SetupData and ReturnData events reach this control; a
    ''' new picker is assigned on each button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    Private _CurrDist As String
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
End Class
