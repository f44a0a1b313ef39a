''' <summary>
''' A user control that holds up to ten code text boxes, qtbCode1 to qtbCode10, for entering or
''' picking master-file codes, laid out either as a single row or as from/to pairs. Count decides
''' how many boxes are visible, CurrCodeDef decides their alignment, maximum length and whether they
''' take digits only, and CurrSelectionType decides their layout. Values come in through SetValues
''' or the selector form's ReturnData event and go out through GetValues or its SetupData event. The
''' selection button loads the control group table for CurrDist and CurrSortMode and opens
''' frmMasterFileSelect modally, whose events are handled here while it is open. CurrCodeDef should
''' be set before values are entered, read or formatted, since nearly every path reads its Type or
''' Length.
''' </summary>
Public Class ucControlGroup
    ''' <summary>
    ''' Declared WithEvents so that each new instance assigned in the button click has its SetupData
    ''' and ReturnData events routed to the handlers below.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    Private _Count As Integer = 10
    ''' <summary>
    ''' The number of visible code boxes, from 1 to 10; any value outside that range is stored as
    ''' 10.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' The raw value is stored first and then replaced below by the clamped value, so
            ' _Count always ends in the range 1 to 10.
            _Count = value

            'set the width of the user control depending on the count
            'if the control was place initially on the designer with the default count set to 10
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

            ' From here any failing line is skipped and the next one runs, so a box that cannot be
            ' found or cast does not stop the others from being shown or hidden.
            On Error Resume Next

            'show only the rquired textboxes, disable the others
            If Not (value <= 0 Or value > 10) Then ' use value 10 as max number of paycode control
                _Count = value
            Else
                _Count = 10
            End If

            Dim i As Integer
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox

            ' Boxes 1 to _Count are made visible, and the loop further down hides boxes _Count + 1
            ' to 10; for Count = 4, boxes 5 to 10 are hidden.
            For i = 1 To _Count
                If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                    tb = Me.Controls("qtbCode" & i.ToString)
                    tb.Visible = True
                End If
            Next

            If _Count = 10 Then Exit Property

            For i = _Count + 1 To 10
                If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                    tb = Me.Controls("qtbCode" & i.ToString)
                    tb.Visible = False
                End If
            Next
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'Do not remove!
        InitializeComponent()

        On Error Resume Next

        ' Empties the ten boxes right after the designer has created them, so the control starts
        ' blank.
        ClearField()
    End Sub

    ''' <summary>
    ''' Empties all ten boxes, hidden ones included, so text left in a box beyond Count does not
    ''' reappear when Count grows.
    ''' </summary>
    Public Sub ClearField()
        'clear the field

        On Error Resume Next

        Dim s(0 To Count - 1) As String
        Dim i As Integer
        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox

        For i = 1 To 10
            If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                tb = Me.Controls("qtbCode" & i.ToString)
                tb.Clear()
            End If
        Next

    End Sub
    Public Sub SetValues(ByVal values() As String)

        ' Clearing first means boxes beyond the length of values end up empty rather than keeping
        ' earlier text; a Nothing array leaves every box empty.
        ClearField()
        If values Is Nothing Then Exit Sub

        Try
            Dim i, n As Integer
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim fName As String

            n = values.Length
            ' values(0) goes into qtbCode1, values(1) into qtbCode2 and so on; entries past the
            ' tenth have no matching box and fail the ContainsKey test. Any exception ends the
            ' loop quietly, leaving the boxes filled up to that point.
            For i = 1 To n
                fName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(fName) Then
                    tb = Me.Controls(fName)
                    tb.Text = values(i - 1)
                    ' For numeric codes each box is reformatted as soon as it is filled, so
                    ' CurrCodeDef must already be set.
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(tb)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns one string per visible box, Count entries in all, with index 0 holding qtbCode1;
    ''' boxes beyond Count are not read.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        ' A failing step is skipped, which leaves that array slot as Nothing while the other slots
        ' are still filled.
        On Error Resume Next

        Dim s(0 To Count - 1) As String
        Dim i As Integer
        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
        Dim fName As String

        For i = 1 To Count
            fName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(fName) Then
                tb = Me.Controls(fName)
                ' Numeric codes take the string FormatNumericTextBox returns and ignore padvalues;
                ' other codes are padded with spaces to CurrCodeDef.Length when padvalues is True,
                ' or returned as typed when it is False.
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(tb)
                ElseIf padvalues Then
                    s(i - 1) = TELTANORSystem.QSSNETBase.CoreRoutines.GetFixedLengthString(tb.Text, Me.CurrCodeDef.Length, " "c, True)
                Else
                    s(i - 1) = tb.Text
                End If

            End If
        Next

        Return s
    End Function
    ''' <summary>
    ''' For non-alphanumeric codes only digit keys and backspace reach the box; for example '7' is
    ''' accepted while '-' or '.' is swallowed by setting Handled.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, _
                                           ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                           Handles qtbCode1.KeyPress, _
                                                    qtbCode2.KeyPress, _
                                                    qtbCode3.KeyPress, _
                                                    qtbCode4.KeyPress, _
                                                    qtbCode5.KeyPress, _
                                                    qtbCode6.KeyPress, _
                                                    qtbCode7.KeyPress, _
                                                    qtbCode8.KeyPress, _
                                                    qtbCode9.KeyPress, _
                                                    qtbCode10.KeyPress
        'Must be used with FormatNumericTextBox(tb)

        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub

        ' Every code type other than Alphanumeric, not only Numeric, falls through to this digit
        ' filter.
        If (Asc(e.KeyChar) < Asc("0")) Or (Asc(e.KeyChar) > Asc("9")) Then
            e.Handled = True ' kill ALL invalid keys
        End If
        ' Backspace has character code 8, below "0", so the test above rejects it and this line
        ' reverses that.
        If Asc(e.KeyChar) = 8 Then e.Handled = False 'allow backspace

    End Sub
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles qtbCode1.Enter, _
                qtbCode2.Enter, _
                qtbCode3.Enter, _
                qtbCode4.Enter, _
                qtbCode5.Enter, _
                qtbCode6.Enter, _
                qtbCode7.Enter, _
                qtbCode8.Enter, _
                qtbCode9.Enter, _
                qtbCode10.Enter
        'highlight all content of the textbox on Enter
        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
        ' TryCast gives Nothing rather than throwing when the sender is not a TELTANORTextBox, so
        ' the handler then does nothing.
        tb = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If tb Is Nothing Then Exit Sub
        tb.SelectAll()
    End Sub
    ''' <summary>
    ''' Writes the codes picked in the selector form into the boxes in order, s(0) into qtbCode1.
    ''' Unlike SetValues, the boxes are not cleared first, so with three codes returned, boxes 4 to
    ''' 10 keep their old text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData

        On Error Resume Next

        If s Is Nothing Then Exit Sub

        Dim i As Integer
        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
        Dim fName As String
        For i = 0 To s.Length - 1
            fName = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(fName) Then
                tb = Me.Controls(fName)
                tb.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(tb)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Hands the current box contents to the selector form through the ByRef parameters: s is
    ''' resized to Count entries and itemCount is set to Count.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        'Get code selection values from textboxes 
        On Error Resume Next

        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
        Dim fName As String
        Dim i As Integer
        ReDim s(Me.Count - 1)
        itemCount = Count

        For i = 1 To Count
            fName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(fName) Then
                tb = Me.Controls(fName)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(tb)
                Else
                    ' Non-numeric codes are always padded to CurrCodeDef.Length here, matching
                    ' GetValues with padvalues True, so the selector form sees the same
                    ' fixed-length form.
                    s(i - 1) = TELTANORSystem.QSSNETBase.CoreRoutines.GetFixedLengthString(tb.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub
    Private Sub ucPayCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Image icons
        Try
            ' The button shows an icon instead of text; if the icon cannot be loaded, the
            ' exception is swallowed and the button keeps its designer text.
            btnPayCodeSelections.Image = TELTANORSystem.QSSNETBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try

    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            ' Setting the definition immediately reapplies alignment and maximum length to all ten
            ' boxes, so it changes how existing boxes accept input.
            EnforceDataDefinition(value)
        End Set
    End Property

    ''' <summary>
    ''' Replaced with a fresh table from the cache on every click of the selection button.
    ''' </summary>
    Private _currDataTable As DataTable
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ' Every assignment reruns the layout, which sets the whole control size, so whichever
            ' of Count and CurrSelectionType is set last decides the control's width.
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Alphanumeric codes are left-aligned and every other type right-aligned, and MaxLength takes
    ''' def.Length so typing stops at the code length.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        'Set tectbox max length and text alignment
        Try
            Dim i As Integer
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
            For i = 1 To 10
                If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                    tb = Me.Controls("qtbCode" & i.ToString)
                    tb.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    tb.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALL, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALL)
                    tb.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Formats each of the ten boxes when the code is numeric; it is called from the selection
    ''' button click rather than wired to an event.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error Resume Next

        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        Dim i As Integer
        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox

        For i = 1 To 10
            If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                tb = Me.Controls("qtbCode" & i.ToString)
                FormatNumericTextBox(tb)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reformats a numeric code box once its input has been validated, so the box shows the
    ''' formatted value after focus leaves it.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, _
                                                                                                qtbCode2.Validated, _
                                                                                                qtbCode3.Validated, _
                                                                                                qtbCode4.Validated, _
                                                                                                qtbCode5.Validated, _
                                                                                                qtbCode6.Validated, _
                                                                                                qtbCode7.Validated, _
                                                                                                qtbCode8.Validated, _
                                                                                                qtbCode9.Validated, _
                                                                                                qtbCode10.Validated
        On Error Resume Next

        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        ' Only wired to the ten code boxes, so the cast always gets a TELTANORTextBox.
        Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        FormatNumericTextBox(qtb)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' Numeric boxes are reformatted before the selector opens, so SetupData reads values
            ' already in the formatted shape.
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If

            'Always use the control group table for now
            'Then find a way to correctly get it for all
            'emloyers
            CurrDataTable = MasterfileDataCache.PERPAY_M_CONTROL_GROUP_CACHE.GetAllForDistrict(CurrDist, CurrSortMode)

            ' ShowDialog blocks until the selector closes; while it is open its SetupData and
            ' ReturnData events run the handlers above, so the boxes are already updated before
            ' Dispose. Any failure in this method is shown to the user in a message box.
            _SelectorForm = New frmMasterFileSelect("useevents", "controlgrp", _
                                         CurrDataTable, False, CurrSortMode, _
                                         "ComboCode", "ComboName", _
                                         "DisplayCodeFirst", "DisplayNameFirst")
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Lays out boxes 2 to Count either in a single row or as from/to pairs with a dash label
    ''' between each pair; qtbCode1 keeps its designer position and supplies the row's top
    ''' coordinate.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim isHighDpi As Boolean
            Dim factor As Double = 1
            Dim factorlabel As Double = 1
            Dim addPixels As Integer = 0
            Dim dash_label_name As String = "lblRange_"

            ' A horizontal resolution of 120 dpi or more counts as high DPI, which widens the
            ' control by 1.5, the box width by 1.25 and the left offset by 40 pixels.
            Using g As System.Drawing.Graphics = Me.CreateGraphics
                isHighDpi = g.DpiX >= 120
            End Using
            If isHighDpi Then
                factor = 1.5
                factorlabel = 1.25
                addPixels = 40
            End If

            'size of Scaled control
            Dim scaleDim As Size = New Size(710 * factor, 26)
            Dim scaleDimDoubled As Size = New Size(740 * factor, 26)
            Dim scaledWidth As Integer = 51 * factorlabel
            Dim scaledTextboxDistance As Integer = scaledWidth + 9
            Dim scaledTextBoxPair As Integer = scaledTextboxDistance + 2
            'end size of Scaled control

            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
            ' At normal DPI this gives a box width of 51, row spacing of 60, pair offset of 62,
            ' first left edge at 117, first dash label at 168 and pair spacing of 124. At high
            ' DPI, 51 * 1.25 rounds to 64, giving 73, 75, 157, 221 and 150.
            Dim origLeftDistance As Integer = 117 + addPixels
            Dim topCoord As Integer = qtbCode1.Location.Y
            Dim labelStartCoord As Integer = origLeftDistance + scaledWidth
            Dim labelTopCoord As Integer = 7
            Dim labelDistance As Integer = 2 * scaledWidth + 22

            ' In range mode an even box is the "to" half of a pair, placed at 117 + (i/2 - 1) *
            ' 124 + 62 at normal DPI, so qtbCode2 sits at 179 and qtbCode4 at 303. An odd box
            ' starts a new pair at 117 + ((i - 1)/2) * 124, so qtbCode3 sits at 241.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = scaleDimDoubled
                For i As Integer = 2 To Me.Count 'the textboxes (and adjacent labels) must begin from the third

                    tb = CType(Controls("qtbCode" & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ' Controls gives Nothing for a name it does not hold, so the layout stops at
                    ' the first box it cannot find.
                    If tb Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        tb.Location = New Point(origLeftDistance + (CInt(i / 2) - 1) * (labelDistance) + scaledTextBoxPair, topCoord)

                        'label
                        Dim lblNumber As Integer = CInt(i / 2)
                        Dim lblName = dash_label_name & lblNumber.ToString
                        Dim lbl As System.Windows.Forms.Label = Nothing

                        ' Dash label k sits at 168 + 124 * (k - 1) at normal DPI, between the two
                        ' boxes of pair k. Labels are created on first use, copying lblRange's
                        ' text and font, and reused on later layouts.
                        If Me.Controls.ContainsKey(lblName) Then
                            lbl = CType(Me.Controls(lblName), System.Windows.Forms.Label)
                            lbl.Visible = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                            lbl.BringToFront()
                        Else
                            lbl = New System.Windows.Forms.Label
                            lbl.Name = lblName
                            lbl.Text = lblRange.Text
                            lbl.Font = lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New Point(labelStartCoord + labelDistance * (lblNumber - 1), labelTopCoord)
                                .Visible = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                                .BringToFront()
                            End With

                        End If
                    Else
                        tb.Location = New Point(origLeftDistance + CInt((i - 1) / 2) * labelDistance, topCoord)
                    End If

                    tb.BringToFront()
                Next
            Else
                ' In row mode box i sits at 117 + (i - 1) * 60 at normal DPI, so qtbCode2 is at
                ' 177 and qtbCode3 at 237, and any dash labels already created are hidden.
                For i As Integer = 2 To Me.Count
                    tb = CType(Controls("qtbCode" & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If tb Is Nothing Then Exit For
                    tb.Location = New Point(origLeftDistance + (i - 1) * scaledTextboxDistance, topCoord)

                    If i Mod 2 = 0 Then

                        'label
                        Dim lblNumber As Integer = CInt(i / 2)
                        Dim lblName = dash_label_name & lblNumber.ToString

                        If Me.Controls.ContainsKey(lblName) Then
                            Dim lblx As System.Windows.Forms.Label
                            lblx = CType(Me.Controls(lblName), System.Windows.Forms.Label)
                            lblx.Visible = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                        End If
                    End If
                Next

                Me.Size = scaleDim
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sort order used both for the cache query and for the selector form's list.
    ''' </summary>
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

    ''' <summary>
    ''' District key passed to the control group cache when the selection button loads its table.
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
