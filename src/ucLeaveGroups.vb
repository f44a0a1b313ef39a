' User control for leave group codes that holds up to ten entry boxes, qtbCode1 to qtbCode10, and
' reads and writes them as a string array. Every routine finds a box by joining "qtbCode" and a
' 1-based number and looking it up in Me.Controls, so array index i always maps to box i + 1.
' Count sets how many boxes are visible and how many values GetValues and the selector exchange.
' CurrCodeDef sets alignment, length and the numeric or alphanumeric rules that input filtering,
' formatting and padding follow, and CurrSelectionType lays the boxes out singly or as range
' pairs. The selector button loads the leave group table for CurrDist and CurrSortMode and opens a
' modal form that pulls current values through SetupData and returns the chosen codes through
' ReturnData.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase

Public Class ucLeaveGroups


    ''' <summary>
    ''' A new selector is assigned on each button click; because the field is declared WithEvents,
    ''' the SetupData and ReturnData events of whichever instance is current reach this control's
    ''' handlers.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

#Region "Designer methods"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next

        ' Clearing has to run after InitializeComponent because the boxes must exist first; On
        ' Error Resume Next lets construction finish even if clearing fails.
        ClearField()


    End Sub

    ''' <summary>
    ''' Number of boxes in use; GetValues and SetupData size their arrays from it, and any value
    ''' outside 1 to 10 falls back to 10.
    ''' </summary>
    Private _Count As Integer = 10
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(10)>
    <ComponentModel.Category("Custom")>
    Public Property Count As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
            _Count = value
            ' For 1 to 10 the control is narrowed to end one pixel past the right edge of the last
            ' used box, so Count = 3 sets Width to qtbCode3.Left + qtbCode3.Width + 1. Any other
            ' value leaves Width unchanged and stores 10.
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
            ' Input such as 0 or 11 ends up as 10 here, so every box is made visible below.
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If
            Dim ctrlName As String
            ' Shows boxes 1 to Count and then hides the rest, so Count = 3 leaves qtbCode4 to
            ' qtbCode10 hidden; hidden boxes keep their text.
            For x = 1 To _Count
                ctrlName = "qtbCode" & x.ToString
                If Me.Controls.ContainsKey(ctrlName) Then
                    CType(Me.Controls.Item(ctrlName), TELTANORTextBox).Visible = True
                End If
            Next
            ' With all ten boxes shown there is nothing left to hide.
            If _Count = 10 Then
                Exit Property
            End If
            For x = _Count + 1 To 10
                ctrlName = "qtbCode" & x.ToString
                If Me.Controls.ContainsKey(ctrlName) Then
                    CType(Me.Controls.Item(ctrlName), TELTANORTextBox).Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Clears all ten boxes regardless of Count, so hidden boxes are emptied too.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        'clear each of the controls
        Dim ctrlName As String
        For ctr = 1 To 10
            ctrlName = "qtbCode" & ctr.ToString
            If Me.Controls.ContainsKey(ctrlName) Then
                CType(Me.Controls.Item(ctrlName), TELTANORTextBox).Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads values in order, values(0) into qtbCode1 and so on, after clearing every box so no
    ''' earlier text survives. It fills by the array length rather than Count, so values can land in
    ''' hidden boxes, and entries past the tenth have no box and are skipped. When values is Nothing
    ''' only the clear happens, and any exception silently stops the filling.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If Not values Is Nothing Then
            Try
                Dim ctrlName As String
                Dim itemCount As Integer = values.Length
                For x = 1 To itemCount
                    ctrlName = "qtbCode" & x.ToString
                    If Me.Controls.ContainsKey(ctrlName) Then
                        Dim tbx As TELTANORTextBox = CType(Me.Controls.Item(ctrlName), TELTANORTextBox)
                        Dim value As String = values(x - 1)
                        tbx.Text = value
                        ' Numeric codes are reformatted straight after assignment, the same as the
                        ' Validated handler does after user edits.
                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            modGlobal.FormatNumericTextBox(tbx)
                        End If
                    End If
                Next
            Catch ex As Exception


            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns exactly Count strings, one per used box. Numeric codes come back as
    ''' modGlobal.FormatNumericTextBox returns them. Other codes are passed with CurrCodeDef.Length
    ''' and a space pad character to CoreRoutines.GetFixedLengthString, unless padvalues is False,
    ''' in which case the raw text is returned. A box that cannot be found leaves its slot Nothing,
    ''' and On Error Resume Next carries the loop past failures.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        'return values
        Dim values() As String = New String(Me.Count - 1) {}
        Dim ctrlName As String
        For x = 1 To Me.Count
            ctrlName = "qtbCode" & x.ToString
            If Me.Controls.ContainsKey(ctrlName) Then
                Dim tbx As TELTANORTextBox = CType(Me.Controls.Item(ctrlName), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    values(x - 1) = modGlobal.FormatNumericTextBox(tbx)
                ElseIf padvalues Then
                    values(x - 1) = CoreRoutines.GetFixedLengthString(tbx.Text, CurrCodeDef.Length, " "c, True)
                Else
                    values(x - 1) = tbx.Text
                End If
            End If
        Next
        Return values
    End Function

    ''' <summary>
    ''' For every code type other than Alphanumeric, only the digits 0 to 9 (character codes 48 to
    ''' 57) and Backspace (8) get through; any other key, including other control characters, is
    ''' swallowed by setting Handled.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
            ' Backspace lies outside the digit range and was just blocked, so it is re-enabled
            ' here to let the user delete.
            If Asc(e.KeyChar) = 8 Then
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting all on entry lets a typed code replace the current one instead of being appended
    ''' to it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        Dim tbx As TELTANORTextBox = (TryCast(sender, TELTANORTextBox))
        If tbx IsNot Nothing Then
            tbx.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Receives the codes chosen in the selector, s(0) into qtbCode1 and onward. Unlike SetValues
    ''' it does not clear first, so boxes beyond s.Length keep their old text, and a Nothing array
    ''' changes nothing.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then
            Return
        End If
        Dim ctrlName As String
        For i = 0 To s.Length - 1
            ctrlName = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(ctrlName) Then
                Dim tbx As TELTANORTextBox = CType(Me.Controls.Item(ctrlName), TELTANORTextBox)
                tbx.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    modGlobal.FormatNumericTextBox(tbx)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the selector the current codes before it shows. Both outputs are set by reference from
    ''' Count, and each value is formatted or padded as in GetValues, with padding always on.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        s = New String(Me.Count - 1) {}
        itemCount = Me.Count
        Dim ctrlName As String
        For x = 1 To Me.Count
            ctrlName = "qtbCode" & x.ToString
            If Me.Controls.ContainsKey(ctrlName) Then
                Dim tbx As TELTANORTextBox = CType(Me.Controls.Item(ctrlName), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(x - 1) = modGlobal.FormatNumericTextBox(tbx)
                Else
                    s(x - 1) = CoreRoutines.GetFixedLengthString(tbx.Text, CurrCodeDef.Length, " "c, True)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives the selector button an icon instead of text; if loading the icon fails, the error is
    ''' ignored and the button stays as designed.
    ''' </summary>
    Private Sub ucPayCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception


        End Try
    End Sub

#End Region

#Region "Public Properties"
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Setting the definition at once reapplies alignment and maximum length to all ten boxes; its
    ''' Type also drives key filtering, formatting and padding in the other routines.
    ''' </summary>
    Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property


    Private _currDataTable As DataTable
    ''' <summary>
    ''' Overwritten with a freshly fetched table each time the selector button is clicked.
    ''' </summary>
    Property CurrDataTable As DataTable
        Get
            Return _currDataTable
        End Get
        Set(value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Setting this lays the boxes out again at once through ChangeSelectionType.
    ''' </summary>
    Public Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Alphanumeric codes are left aligned and every other type is right aligned. MaxLength becomes
    ''' def.Length, so typing cannot exceed the code length that padding uses. Any exception is
    ''' swallowed, leaving the boxes partly updated.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For x = 1 To 10
                Dim ctrlName = "qtbCode" & x.ToString
                If Me.Controls.ContainsKey(ctrlName) Then
                    Dim tbx As TELTANORTextBox = CType(Me.Controls.Item(ctrlName), TELTANORTextBox)
                    tbx.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    tbx.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORTextSpec.AnyText, TELTANORTextSpec.AnyText)
                    tbx.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reformats boxes 1 to Count only when the code type is Numeric; sender and e are not read.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
            Exit Sub
        End If
        Dim ctrlName As String
        For x = 1 To Me.Count
            ctrlName = "qtbCode" & x.ToString
            If Me.Controls.ContainsKey(ctrlName) Then
                Dim tbx As TELTANORTextBox = CType(Me.Controls.Item(ctrlName), TELTANORTextBox)
                FormatNumericTextBox(tbx)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Formats a numeric code once the user leaves its box; codes of other types stay as typed.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode10.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
            Exit Sub
        End If
        Dim tbx As TELTANORTextBox = CType(sender, TELTANORTextBox)
        FormatNumericTextBox(tbx)
    End Sub

    ''' <summary>
    ''' The table is fetched for CurrDist and CurrSortMode before the form is built, and the form is
    ''' shown modally, so ReturnData fires while ShowDialog is still running. The form is disposed
    ''' once it closes, and any error is shown to the user in a message box.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            CurrDataTable = MasterfileDataCache.PERPAY_M_ABT_LV_GROUP_CACHE.GetAllForDistrict(CurrDist, CurrSortMode)
            _SelectorForm = New frmMasterFileSelect("useevents", "leavegrp", CurrDataTable, False, CurrSortMode _
                                                       , "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Lays out boxes 2 to 10 either as one evenly spaced row or as range pairs with a label
    ''' between the two members of each pair, while qtbCode1 keeps its designer position. At 120 DPI
    ''' or more, sizes scale by 1.5, box width by 1.25, and the start shifts 40 pixels right.
    ''' Failures are ignored and can leave a partial layout.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim isHighDpi As Boolean
            Using g As Graphics = CreateGraphics()
                isHighDpi = (g.DpiX >= 120) 'Increase Size Of Search Dialog Boxes 120 DPI
            End Using
            Dim widthMultiplier, heightMultiplier As Double
            widthMultiplier = 1.0
            heightMultiplier = 1.0
            Dim dLeft As Int32 = 0
            If isHighDpi Then
                widthMultiplier = 1.5
                heightMultiplier = 1.25
                dLeft = 40
            End If
            ' At normal DPI this gives codeWidth 28, codeSeparation 37, lblrangeWidth 39, initX
            ' 117, rangeGroupLeft 145 and rangeGroupWidth 78; at high DPI codeWidth becomes 35 and
            ' initX 157.
            Dim defaultSize As New Size(479 * widthMultiplier, 26)
            Dim rangedSize As New Size(524 * widthMultiplier, 26)
            Dim codeWidth As Int32 = 28 * heightMultiplier
            Dim codeSeparation As Int32 = codeWidth + 9
            Dim lblrangeWidth As Int32 = codeSeparation + 2
            Dim initX As Int32 = 117 + dLeft
            Dim initY As Int32 = qtbCode1.Location.Y
            Dim rangeGroupLeft As Int32 = initX + codeWidth
            Dim rangeGroupTop As Int32 = 7
            Dim rangeGroupWidth As Int32 = (codeWidth * 2) + 22
            Dim ctrlPrefix As String = "qtbCode"
            Dim lblNamePrefix As String = "lblRange_"
            Dim visibleValue = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangedSize
                Dim codeCtrl As TELTANORTextBox
                'arrange even labels
                For x = 2 To 10
                    ' Boxes pair up as 1 and 2, 3 and 4, and so on, each pair 78 pixels wide at
                    ' normal DPI. Odd box x starts its pair at initX + ((x - 1) / 2) * 78, putting
                    ' box 3 at 195. Even box x sits 39 further on, putting box 2 at 156 and box 4
                    ' at 234. The loop stops at the first missing box.
                    codeCtrl = Me.Controls.Item(ctrlPrefix & x.ToString)
                    If codeCtrl Is Nothing Then Exit For
                    If x Mod 2 = 0 Then
                        codeCtrl.Location = New Point(initX + (((CInt(x / 2) - 1) * rangeGroupWidth) + lblrangeWidth), initY)
                        ' Label k sits between boxes 2k - 1 and 2k at rangeGroupLeft + 78 * (k -
                        ' 1), so lblRange_1 is at 145 and lblRange_2 at 223 at normal DPI. A label
                        ' copies lblRange's text and font, is created only the first time it is
                        ' needed and is reused afterwards.
                        Dim lblCtr As Int32 = x / 2
                        Dim lblName As String = lblNamePrefix & lblCtr.ToString
                        Dim lbl As Label = Nothing
                        If Me.Controls.ContainsKey(lblName) Then
                            lbl = Me.Controls.Item(lblName)
                            lbl.Visible = visibleValue
                            lbl.BringToFront()
                        Else
                            lbl = New System.Windows.Forms.Label()
                            lbl.Name = lblName
                            lbl.Text = lblRange.Text
                            lbl.Font = lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New Point(rangeGroupLeft + rangeGroupWidth * (lblCtr - 1), rangeGroupTop)
                                .Visible = visibleValue
                                .BringToFront()
                            End With
                        End If
                    Else
                        codeCtrl.Location = New Point(initX + CType(((x - 1) / 2), Int32) * rangeGroupWidth, initY)
                    End If
                    ' Each moved box is brought to the front so it is not drawn beneath the labels
                    ' or other controls it may now overlap.
                    codeCtrl.BringToFront()
                Next
            Else
                Dim codeCtrlV As TELTANORTextBox
                For x = 2 To 10
                    codeCtrlV = Me.Controls.Item(ctrlPrefix & x.ToString)
                    If codeCtrlV Is Nothing Then Exit For
                    ' In single mode boxes are spaced by codeSeparation, so box 2 lands at 154 and
                    ' box 3 at 191 at normal DPI, and any range labels already created are hidden.
                    codeCtrlV.Location = New Point(initX + (x - 1) * codeSeparation, initY)
                    If x Mod 2 = 0 Then
                        Dim lblCtr As Int32 = x / 2
                        Dim lblName As String = lblNamePrefix & lblCtr.ToString
                        If Me.Controls.ContainsKey(lblName) Then
                            CType(Me.Controls.Item(lblName), Label).Visible = visibleValue
                        End If
                    End If
                Next
                Me.Size = defaultSize
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Passed both to the data cache query and to the selector form.
    ''' </summary>
    Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

    Private _CurrDist As String
    ''' <summary>
    ''' District used to fetch the leave group table when the selector opens.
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

#End Region

End Class
