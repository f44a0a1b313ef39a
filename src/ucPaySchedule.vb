' Hosts up to twenty numbered code text boxes, qtbCode1 to qtbCode20, for entering pay schedule
' codes either as single codes or as from-to range pairs. Count decides how many boxes show and
' whether they sit on one row or two. CurrCodeDef decides alignment, maximum length and accepted
' keys, and whether values are number-formatted or space-padded when read. The selection button
' loads linked pay schedules for CurrDist and CurrFY from the master file cache and opens
' frmMasterFileSelect. That form pulls the current box values through SetupData and pushes the
' chosen codes back through ReturnData. Most value and key handlers read CurrCodeDef, so callers
' set it, along with CurrDist, CurrFY and CurrSortMode, before these members are used.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports SELVEVEL.frmEmployeeAdvancedSearchEx

Public Class ucPaySchedule

    ''' <summary>
    ''' Declared WithEvents so that assigning a new selector form in the button handler hooks up the
    ''' SetupData and ReturnData handlers below.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Starts at 10 to match the DefaultValue attribute on Count. Setting the field here does not
    ''' run the Count setter, so the initial layout is whatever the designer placed.
    ''' </summary>
    Private _Count As Integer = 10

    ''' <summary>
    ''' ClearField runs after InitializeComponent because it looks the boxes up by name in
    ''' Me.Controls, and they exist only after that call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ClearField()

    End Sub

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            ' Counts 1 to 10 give one row 26 high, as wide as the right edge of box N plus one
            ' pixel. Even counts 12 to 20 give two rows 52 high, as wide as box N/2, with the
            ' second half moved under the first half. Any other value resizes nothing.
            Select Case value
                Case 1
                    Me.Width = Me.qtbCode1.Left + Me.qtbCode1.Width + 1
                    Me.Height = 26
                Case 2
                    Me.Width = Me.qtbCode2.Left + Me.qtbCode2.Width + 1
                    Me.Height = 26
                Case 3
                    Me.Width = Me.qtbCode3.Left + Me.qtbCode3.Width + 1
                    Me.Height = 26
                Case 4
                    Me.Width = Me.qtbCode4.Left + Me.qtbCode4.Width + 1
                    Me.Height = 26
                Case 5
                    Me.Width = Me.qtbCode5.Left + Me.qtbCode5.Width + 1
                    Me.Height = 26
                Case 6
                    Me.Width = Me.qtbCode6.Left + Me.qtbCode6.Width + 1
                    Me.Height = 26
                Case 7
                    Me.Width = Me.qtbCode7.Left + Me.qtbCode7.Width + 1
                    Me.Height = 26
                Case 8
                    Me.Width = Me.qtbCode8.Left + Me.qtbCode8.Width + 1
                    Me.Height = 26
                Case 9
                    Me.Width = Me.qtbCode9.Left + Me.qtbCode9.Width + 1
                    Me.Height = 26
                Case 10
                    Me.Width = Me.qtbCode10.Left + Me.qtbCode10.Width + 1
                    Me.Height = 26
                Case 12
                    Me.Width = Me.qtbCode6.Left + Me.qtbCode6.Width + 1
                    Me.Height = 52
                    AdjustLocation(Me.Count)
                Case 14
                    Me.Width = Me.qtbCode7.Left + Me.qtbCode7.Width + 1
                    Me.Height = 52
                    AdjustLocation(Me.Count)
                Case 16
                    Me.Width = Me.qtbCode8.Left + Me.qtbCode8.Width + 1
                    Me.Height = 52
                    AdjustLocation(Me.Count)
                Case 18
                    Me.Width = Me.qtbCode9.Left + Me.qtbCode9.Width + 1
                    Me.Height = 52
                    AdjustLocation(Me.Count)
                Case 20
                    Me.Width = Me.qtbCode10.Left + Me.qtbCode10.Width + 1
                    Me.Height = 52
                    AdjustLocation(Me.Count)
                Case Else
                    ' Odd counts between 11 and 19 fall back to 10 here. Zero, negative values and
                    ' values above 20 also land here, but the range check below then raises them
                    ' to 20. For example, 25 is first set to 10 here, and then to 20.
                    _Count = 10
            End Select

            On Error Resume Next
            If value <= 0 OrElse value > 20 Then
                _Count = 20
            End If

            ' Boxes 1 to _Count are shown and the rest are hidden. Names that are not on the
            ' control are skipped by ContainsKey.
            For intIndex As Integer = 1 To _Count
                Dim ctrlKey As String = "qtbCode" + intIndex.ToString
                If Me.Controls.ContainsKey(ctrlKey) Then
                    Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ctrlItem.Visible = True
                End If
            Next
            ' With all twenty boxes visible there is nothing left to hide.
            If _Count = 20 Then Exit Property
            For intIndex As Integer = _Count + 1 To 20
                Dim ctrlKey As String = "qtbCode" + intIndex.ToString
                If Me.Controls.ContainsKey(ctrlKey) Then
                    Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ctrlItem.Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Moves the second half of the boxes into a second row at Y 29, each under its partner in the
    ''' first row. For example, codeCount 12 gives a starter of 7 and a gap of 6, so boxes 7 to 12
    ''' take the X positions of boxes 1 to 6. It is only called with even counts, so the halving is
    ''' exact.
    ''' </summary>
    Private Sub AdjustLocation(ByVal codeCount As Integer)

        Dim intSecondStarter As Integer = CInt(codeCount / 2) + 1
        Dim intGap As Integer = CInt(codeCount / 2)
        For intIndex As Integer = intSecondStarter To codeCount
            Dim strMovedKey As String = "qtbCode" + intIndex.ToString
            Dim strTargetKey As String = "qtbCode" + (intIndex - intGap).ToString

            Dim ctrlMoved As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(strMovedKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            Dim ctrlTarget As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(strTargetKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)

            ctrlMoved.Location = New Point(ctrlTarget.Location.X, 29)
        Next

    End Sub

    ''' <summary>
    ''' Clears all twenty boxes, whatever Count is, so hidden boxes do not keep stale text that
    ''' could later reappear.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim values(Count - 1) As String
        For intIndex As Integer = 1 To 20
            Dim ctrlKey As String = "qtbCode" + intIndex.ToString
            If Me.Controls.ContainsKey(ctrlKey) Then
                Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ctrlItem.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every box first, then copies values(0) into qtbCode1, values(1) into qtbCode2 and so
    ''' on. Entries beyond the last existing box are skipped. Any exception stops the copying
    ''' silently, leaving later boxes empty.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            For intIndex As Integer = 1 To values.Length
                Dim ctrlKey As String = "qtbCode" + intIndex.ToString
                If Me.Controls.ContainsKey(ctrlKey) Then
                    Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    Dim value As String = values(intIndex - 1)
                    ctrlItem.Text = value
                    ' Numeric codes are reformatted as soon as they are written, so what shows
                    ' matches what GetValues returns.
                    If Me.CurrCodeDef.Type = MasterfileCodeDef.CodeType.Number Then
                        FormatNumericTextBox(ctrlItem)
                    End If
                End If
            Next
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns an array of exactly Count entries, one per visible box. A slot whose box does not
    ''' exist stays Nothing. Because of On Error Resume Next, a failing statement is skipped and the
    ''' loop carries on with the next box.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim values(Count - 1) As String
        For intIndex As Integer = 1 To Count
            Dim ctrlKey As String = "qtbCode" + intIndex.ToString
            If Me.Controls.ContainsKey(ctrlKey) Then
                Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ' Numeric codes take the return value of FormatNumericTextBox and ignore
                ' padvalues. Other codes are padded with spaces to CurrCodeDef.Length, or taken as
                ' typed when padvalues is False.
                If Me.CurrCodeDef.Type = MasterfileCodeDef.CodeType.Number Then
                    values(intIndex - 1) = FormatNumericTextBox(ctrlItem)
                ElseIf padvalues Then
                    values(intIndex - 1) = TELTANORNetBase.CoreRoutines.GetFixedLengthString(ctrlItem.Text, CurrCodeDef.Length, " "c, True)
                Else
                    values(intIndex - 1) = ctrlItem.Text
                End If
            End If
        Next
        Return values
    End Function

    ''' <summary>
    ''' Builds the same per-box strings as GetValues, using the same numeric, padded and raw
    ''' choices, but joins them with no separator between entries.
    ''' </summary>
    Public Function GetValuesAsString(Optional ByVal padvalues As Boolean = True) As String
        On Error Resume Next
        Dim values As String = ""
        For intIndex As Integer = 1 To Count
            Dim ctrlKey As String = "qtbCode" + intIndex.ToString
            If Me.Controls.ContainsKey(ctrlKey) Then
                Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If Me.CurrCodeDef.Type = MasterfileCodeDef.CodeType.Number Then
                    values += FormatNumericTextBox(ctrlItem)
                ElseIf padvalues Then
                    values += TELTANORNetBase.CoreRoutines.GetFixedLengthString(ctrlItem.Text, CurrCodeDef.Length, " "c, True)
                Else
                    values += ctrlItem.Text
                End If
            End If
        Next
        Return values
    End Function

    ''' <summary>
    ''' For every code type except Alphanumeric, only the digits 0 to 9 (codes 48 to 57) and
    ''' backspace (8) are accepted. For example, "-" (45) is rejected, while backspace is first
    ''' marked handled and then released by the second check.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, _
        qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress, _
        qtbCode11.KeyPress, qtbCode12.KeyPress, qtbCode13.KeyPress, qtbCode14.KeyPress, qtbCode15.KeyPress, _
        qtbCode16.KeyPress, qtbCode17.KeyPress, qtbCode18.KeyPress, qtbCode19.KeyPress, qtbCode20.KeyPress

        If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole text when a box gains focus, so that typing replaces the existing code.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, _
    qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter, _
        qtbCode11.Enter, qtbCode12.Enter, qtbCode13.Enter, qtbCode14.Enter, qtbCode15.Enter, _
        qtbCode16.Enter, qtbCode17.Enter, qtbCode18.Enter, qtbCode19.Enter, qtbCode20.Enter

        Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If txt IsNot Nothing Then
            txt.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Writes the selector's returned codes into the boxes from qtbCode1 onward. Unlike SetValues,
    ''' it does not clear first, so boxes past the end of s keep their previous text. Entries beyond
    ''' the last existing box are skipped.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For intIndex As Integer = 0 To s.Length - 1
            Dim ctrlKey As String = "qtbCode" + (intIndex + 1).ToString
            If Me.Controls.ContainsKey(ctrlKey) Then
                Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ctrlItem.Text = s(intIndex)
                If Me.CurrCodeDef.Type = MasterfileCodeDef.CodeType.Number Then
                    FormatNumericTextBox(ctrlItem)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the selector the current box values. The ByRef array is resized to Count and itemCount
    ''' is set to Count. Non-numeric values here are always padded to CurrCodeDef.Length, whereas
    ''' GetValues makes padding optional.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next

        ReDim s(Count - 1)
        itemCount = Count
        For intIndex As Integer = 1 To Count
            Dim ctrlKey As String = "qtbCode" + intIndex.ToString
            If Me.Controls.ContainsKey(ctrlKey) Then
                Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If Me.CurrCodeDef.Type = MasterfileCodeDef.CodeType.Number Then
                    s(intIndex - 1) = FormatNumericTextBox(ctrlItem)
                Else
                    s(intIndex - 1) = TELTANORNetBase.CoreRoutines.GetFixedLengthString(ctrlItem.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Swaps the button's text for a small icon. If the icon cannot be loaded, the button keeps its
    ''' designer text.
    ''' </summary>
    Private Sub ucPayCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Setting the definition immediately reapplies alignment, content spec and maximum length to
    ''' the boxes.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return Me._currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            Me._currCodeDef = value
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
    ''' <summary>
    ''' Setting the selection type immediately relays the boxes, switching between the list layout
    ''' and the range-pair layout.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return Me._currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            Me._currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Left-aligns Alphanumeric codes and right-aligns other types, and caps input at def.Length.
    ''' Only boxes 1 to 10 are adjusted here. Both branches of the ContentSpec choice give Full.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As MasterfileCodeDef)
        Try
            For intIndex As Integer = 1 To 10
                Dim ctrlKey As String = "qtbCode" + intIndex.ToString
                If Me.Controls.ContainsKey(ctrlKey) Then
                    Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ctrlItem.TextAlign = CInt(IIf(def.Type = MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right))
                    ctrlItem.ContentSpec = CInt(IIf(def.Type = MasterfileCodeDef.CodeType.Alphanumeric, TELTANORTextSpec.Full, TELTANORTextSpec.Full))
                    ctrlItem.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reformats every visible box, but only when the code type is Number. It has an event-handler
    ''' signature, but here it is only called directly from the button click.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Number Then
            Return
        End If
        For intIndex As Integer = 1 To Count
            Dim ctrlKey As String = "qtbCode" + intIndex.ToString
            If Me.Controls.ContainsKey(ctrlKey) Then
                Dim ctrlItem As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                FormatNumericTextBox(ctrlItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric box once the user has left it and validation has passed.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        qtbCode1.Validated, qtbCode11.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, _
         qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated, _
         qtbCode12.Validated, qtbCode13.Validated, qtbCode14.Validated, qtbCode15.Validated, qtbCode16.Validated, _
         qtbCode17.Validated, qtbCode18.Validated, qtbCode19.Validated, qtbCode20.Validated

        On Error Resume Next
        If Me.CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Number Then Exit Sub
        Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        FormatNumericTextBox(txt)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' Numeric boxes are normalised before the selector opens, so that SetupData hands it
            ' formatted values.
            If Me.CurrCodeDef.Type = MasterfileCodeDef.CodeType.Number Then
                FormatNumericTextBoxes(sender, e)
            End If

            Static strFinalKeyUsed As String = String.Empty
            Dim strCurrPaySchedKey As String
            strCurrPaySchedKey = CurrDist + CurrFY + CurrSortMode.ToString()

            ' Loads the linked pay schedules for the current district and fiscal year from the
            ' cache. The result becomes the data source passed to the selector form.
            CurrDataTable = MasterfileDataCache.PERPAY_M_PAY_SCHEDULE_CACHE.GetLinkedPaySchedules(CurrDist, CurrFY, False, False)
            strFinalKeyUsed = strCurrPaySchedKey
            _SelectorForm = New frmMasterFileSelect("useevents", "payschedule", CurrDataTable, False, CurrSortMode, "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")

            ' ShowDialog blocks until the selector closes. The form is disposed right after, and a
            ' new one is created on the next click.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Two-row layouts, where Count is above 10, are left untouched. Box 1 never moves, and the
    ''' other boxes are placed relative to L1StartX.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As MasterfileCodeSelectionType)
        Try
            If Me.Count > 10 Then Exit Sub

            Dim isHighDpi As Boolean
            ' At 120 DPI or higher, the control widths scale by 1.5, the box width scales by 1.25
            ' and the start shifts right by 40. For example, QTBWidth becomes 73 * 1.25, which is
            ' 91.25 and is stored as 91.
            Using g As Graphics = Me.CreateGraphics()
                isHighDpi = (g.DpiX >= 120)
            End Using
            Dim fmx As Double = 1
            Dim fmy As Double = 1
            Dim gapX As Integer = 0
            If isHighDpi Then
                fmx = 1.5
                fmy = 1.25
                gapX = 40
            End If

            ' At normal DPI, the box width is 73, boxes in list mode are 82 apart, the second box
            ' of a pair is 84 past the first, and pairs are 168 apart.
            Dim normalSize As New Size(930 * fmx, 26)
            Dim extendedSize As New Size(964 * fmx, 26)
            Dim QTBWidth As Integer = 73 * fmy
            Dim LBLWidth As Integer = 9 + QTBWidth
            Dim SPCWidth As Integer = 2 + LBLWidth
            Dim L1StartX As Integer = 117 + gapX
            Dim firstRowY As Integer = Me.qtbCode1.Location.Y
            Dim L1EndX As Integer = L1StartX + QTBWidth
            Dim L2W As Integer = 2 * QTBWidth + 22
            Dim Y1 As Integer = 7

            Dim ctrlKeyPrefix As String = "qtbCode"
            Dim ctrlRange As String = "lblRange_"
            Dim blnSetRangeVisible As Boolean = (selType = MasterfileCodeSelectionType.Range)

            If selType = MasterfileCodeSelectionType.Range Then

                Me.Size = extendedSize
                For intIndex As Integer = 2 To Me.Count
                    Dim ctrlTB As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKeyPrefix & intIndex.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If ctrlTB Is Nothing Then Exit For
                    If intIndex Mod 2 = 0 Then
                        ' In range mode, boxes pair up as (1,2), (3,4) and so on. At normal DPI,
                        ' box 2 goes to 117 + 84 = 201, box 3 to 117 + 168 = 285 and box 4 to 285
                        ' + 84 = 369.
                        ctrlTB.Location = New Point(L1StartX + (CInt(intIndex / 2) - 1) * L2W + SPCWidth, firstRowY)
                        Dim secondTBNo As Integer = CInt(intIndex / 2)
                        Dim ctrlRangeKey As String = ctrlRange & secondTBNo.ToString
                        Dim ctrlRangeLabel As Label = Nothing
                        If Me.Controls.ContainsKey(ctrlRangeKey) Then
                            ctrlRangeLabel = CType(Me.Controls.Item(ctrlRangeKey), Label)
                            ctrlRangeLabel.Visible = blnSetRangeVisible
                            ctrlRangeLabel.BringToFront()
                        Else
                            ' The range label for pair k is created on first use, copying its text
                            ' and font from lblRange. It sits at L1EndX + L2W * (k - 1), which is
                            ' the right edge of the pair's first box, in the gap before the second
                            ' box.
                            ctrlRangeLabel = New Label
                            ctrlRangeLabel.Name = ctrlRangeKey
                            ctrlRangeLabel.Text = lblRange.Text
                            ctrlRangeLabel.Font = lblRange.Font
                            Me.Controls.Add(ctrlRangeLabel)
                            With ctrlRangeLabel
                                .Location = New Point(L1EndX + L2W * (secondTBNo - 1), Y1)
                                .Visible = blnSetRangeVisible
                                .BringToFront()
                            End With
                        End If
                    Else
                        ctrlTB.Location = New Point(L1StartX + CInt((intIndex - 1) / 2) * L2W, firstRowY)
                    End If
                    ctrlTB.BringToFront()
                Next

            Else

                ' In list mode the boxes are evenly spaced by LBLWidth, for example box 2 at 199
                ' and box 3 at 281. Range labels that already exist are hidden, and none are
                ' created.
                For intIndex As Integer = 2 To Me.Count
                    Dim ctrlTB As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlKeyPrefix & intIndex.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If ctrlTB Is Nothing Then Exit For
                    ctrlTB.Location = New Point(L1StartX + (intIndex - 1) * LBLWidth, firstRowY)
                    If intIndex Mod 2 = 0 Then
                        Dim secondTBNo As Integer = CInt(intIndex / 2)
                        Dim ctrlRangeKey As String = ctrlRange & secondTBNo.ToString
                        If Me.Controls.ContainsKey(ctrlRangeKey) Then
                            Dim ctrlRangeLabel As Label = CType(Me.Controls.Item(ctrlRangeKey), Label)
                            ctrlRangeLabel.Visible = blnSetRangeVisible
                        End If
                    End If
                Next

                Me.Size = normalSize
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Passed to the selector form to choose its sort order.
    ''' </summary>
    Private _currSortMode As MasterfileSortMode

    Public Property CurrSortMode() As MasterfileSortMode
        Get
            Return Me._currSortMode
        End Get
        Set(ByVal value As MasterfileSortMode)
            Me._currSortMode = value
        End Set
    End Property

    Private _CurrDist As String
    ''' <summary>
    ''' District code used with CurrFY to look up linked pay schedules when the selection button is
    ''' clicked.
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
    ''' <summary>
    ''' Fiscal year used with CurrDist for the same pay schedule lookup.
    ''' </summary>
    Public Property CurrFY() As String
        Get
            Return Me._CurrFY
        End Get
        Set(ByVal value As String)
            Me._CurrFY = value
        End Set
    End Property

End Class
