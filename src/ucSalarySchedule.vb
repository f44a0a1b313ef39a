Imports TELTANORSystem.GUI.Controls
''' <summary>
''' Every lookup finds boxes by the name "qtbCode" plus their number, so the designer names qtbCode1
''' to qtbCode10 must not change.
''' </summary>
Public Class ucSalarySchedule


    '-------------------------------------------------------------¬
    ' ucSalarySchedule
    '
    ' Provides a salary schedule code field made of up to 10 text boxes
    ' (the number of visible boxes is set with Count). Codes can be typed
    ' in directly or picked from a selection form, in List or Range mode.
    '
    ' Value exchange to and from the control takes place with string arrays
    ' (SetValues / GetValues). Numeric codes are formatted with
    ' FormatNumericTextBox, other codes are padded with spaces to the
    ' length of the code definition.
    '-------------------------------------------------------------

    Private WithEvents _SelectorForm As frmMasterFileSelect

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        On Error Resume Next
        ClearField()
    End Sub

    '-------------------------------------------------------------¬
    ' Count
    '
    ' Optional property to specify how many text boxes you want
    ' to be realized when the control is brought up.
    ' When assigned, the control width is modified according
    ' to the number of items selected (up to intial load width if the
    ' value is 10).
    '-------------------------------------------------------------
    Private _Count As Integer = 10
    ''' <summary>
    ''' DefaultValue(10) matches the field initializer, so the designer writes Count only when it
    ''' differs from 10.
    ''' </summary>
    <ComponentModel.Browsable(True), ComponentModel.DefaultValue(10), ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' ChangeSelectionType sets the full list or range size. A width set here is replaced
            ' if CurrSelectionType is assigned afterwards.
            _Count = value

            ' The width is the right edge of the last box kept plus one pixel, taken from the
            ' boxes' current positions. With Count 3 in the list layout: 177 + 21 + 1 = 199. For
            ' values outside 1 to 10 the width is left unchanged.
            Select Case value
                Case 1
                    MyBase.Width = qtbCode1.Left + qtbCode1.Width + 1
                Case 2
                    MyBase.Width = qtbCode2.Left + qtbCode2.Width + 1
                Case 3
                    MyBase.Width = qtbCode3.Left + qtbCode3.Width + 1
                Case 4
                    MyBase.Width = qtbCode4.Left + qtbCode4.Width + 1
                Case 5
                    MyBase.Width = qtbCode5.Left + qtbCode5.Width + 1
                Case 6
                    MyBase.Width = qtbCode6.Left + qtbCode6.Width + 1
                Case 7
                    MyBase.Width = qtbCode7.Left + qtbCode7.Width + 1
                Case 8
                    MyBase.Width = qtbCode8.Left + qtbCode8.Width + 1
                Case 9
                    MyBase.Width = qtbCode9.Left + qtbCode9.Width + 1
                Case 10
                    MyBase.Width = qtbCode10.Left + qtbCode10.Width + 1
                Case Else
                    _Count = 10
            End Select

            'Permit selected visibility of items based on count 
            'specified (entering a value of 0 or a value greater
            'than 10 results in all items being visible).

            On Error Resume Next

            If value <= 0 Or value > 10 Then
                _Count = 10
            End If

            'Make all items visible within the specified range
            For i As Integer = 1 To _Count
                Dim s As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(s) Then
                    CType(Me.Controls.Item(s), TELTANORTextBox).Visible = True
                End If
            Next

            ' The first loop has already shown all ten boxes, so there is nothing left to hide.
            If _Count = 10 Then Exit Property

            'Hide all items beyond the specified range
            For i As Integer = _Count + 1 To 10
                Dim s As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(s) Then
                    CType(Me.Controls.Item(s), TELTANORTextBox).Visible = False
                End If
            Next

        End Set
    End Property

    '-------------------------------------------------------------
    ' ClearField
    '
    ' Clears the contents of the control to their non-value state
    '-------------------------------------------------------------
    Sub ClearField()
        On Error Resume Next

        Dim str(Count - 1) As String
        Dim s As String

        ' All ten boxes are cleared, including those hidden by Count.
        For x As Integer = 1 To 10
            s = "qtbCode" & x.ToString

            If Me.Controls.ContainsKey(s) Then
                CType(Me.Controls.Item(s), TELTANORTextBox).Clear()
            End If
        Next

    End Sub

    '-------------------------------------------------------------
    ' SetValues
    '
    ' Clears the control and sets the value of every text box to
    ' what was specified in the values() array.
    '
    ' When values is 'nothing', the control is only cleared.
    '-------------------------------------------------------------
    Sub SetValues(ByVal values() As String)

        ' Clearing first leaves every box past values.Length empty.
        ClearField()


        If Not values Is Nothing Then

            Try
                ' Values beyond ten find no box and are ignored. Values past Count fill hidden
                ' boxes that GetValues will not read. Any exception ends the loop and keeps the
                ' boxes already filled.
                For i As Integer = 1 To values.Length
                    Dim s As String = "qtbCode" & i.ToString

                    If Me.Controls.ContainsKey(s) Then
                        Dim ctrl As TELTANORTextBox = CType(Me.Controls.Item(s), TELTANORTextBox)
                        Dim val As String = values(i - 1)

                        ctrl.Text = val

                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            modGlobal.FormatNumericTextBox(ctrl)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

        Else

            Exit Sub

        End If

    End Sub


    '-------------------------------------------------------------
    ' GetValues 
    '
    ' Gets the current values that are set on the control.
    ' Numeric codes are returned formatted; other codes are
    ' padded with spaces to the length of the code definition.
    '-------------------------------------------------------------
    Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next

        ' Element x - 1 holds box x. The array has Count elements, so hidden boxes are never
        ' returned. An error on one box does not stop the loop.
        Dim str(Count - 1) As String
        Dim s As String

        For x As Integer = 1 To Count
            s = "qtbCode" & x.ToString

            If Me.Controls.ContainsKey(s) Then

                Dim ctrl As TELTANORTextBox = CType(Me.Controls.Item(s), TELTANORTextBox)

                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    str(x - 1) = modGlobal.FormatNumericTextBox(ctrl)
                ElseIf padvalues Then
                    str(x - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(ctrl.Text, CurrCodeDef.Length, " "c, True)
                Else
                    str(x - 1) = ctrl.Text
                End If

            End If
        Next

        Return str
    End Function

    '-------------------------------------------------------------
    ' NumericKeyPressCheck
    '
    ' On textboxes with a numeric definition, the canonical set
    ' of supported keys is restricted
    '-------------------------------------------------------------
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        ' Keys are restricted for every code type except Alphanumeric, while formatting elsewhere
        ' applies only to Numeric.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then

            'Restricted numeric checking
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If

            'Allow backspace
            If Asc(e.KeyChar) = 8 Then
                ' Backspace (8) falls below 48 and was just marked handled, so it must be released
                ' after the digit check. Reversing the order would block it.
                e.Handled = False
            End If
        End If
    End Sub

    '-------------------------------------------------------------
    ' TextBox_Enter
    '
    ' On accessing textbox, select all if the value is something
    '-------------------------------------------------------------
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim ctrl As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        ' Selecting all on entry lets a typed code replace the old one instead of being appended
        ' to it, which matters with a short MaxLength.
        If Not ctrl Is Nothing Then ctrl.SelectAll()
    End Sub

    '-------------------------------------------------------------
    ' _SelectorForm_ReturnData
    '
    ' Handles the ReturnData event from the user selection form if
    ' it is present
    '-------------------------------------------------------------
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next

        ' A Nothing result keeps the current codes.
        If s Is Nothing Then Exit Sub

        ' Boxes are not cleared first, so any box past s.Length keeps its previous code. Entries
        ' past ten are ignored.
        For i As Integer = 0 To s.Length - 1
            Dim fieldName As String = "qtbCode" & (i + 1).ToString

            If Me.Controls.ContainsKey(fieldName) Then
                Dim ctrl As TELTANORTextBox = CType(Me.Controls.Item(fieldName), TELTANORTextBox)
                ctrl.Text = s(i)

                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    modGlobal.FormatNumericTextBox(ctrl)
                End If
            End If
        Next
    End Sub

    '-------------------------------------------------------------
    ' _SelectorForm_SetupData
    '
    ' Based on the current status/state of the passed in data items,
    ' mark-up or set-up the properties that are needed to accomplish the
    ' provision of the requested data (Array).
    '-------------------------------------------------------------
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next

        ' The ByRef array is replaced with one element per visible box, and itemCount tells the
        ' form the same number.
        ReDim s(Count - 1)
        itemCount = Count

        For i As Integer = 1 To Count
            Dim fieldName As String = "qtbCode" & i.ToString

            If Me.Controls.ContainsKey(fieldName) Then
                Dim ctrl As TELTANORTextBox = CType(Me.Controls.Item(fieldName), TELTANORTextBox)

                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    ' Built the same way as GetValues, so the form receives codes in the shape the
                    ' control returns them.
                    s(i - 1) = modGlobal.FormatNumericTextBox(ctrl)
                Else
                    s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(ctrl.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next

    End Sub

    '-------------------------------------------------------------
    ' ucPayCode_Load
    '
    ' EVent invoked on form load. Provides an opportunity to setup certain
    ' aspects of the control/state.
    ' - Sets up PayCodeSelections button with default image
    '-------------------------------------------------------------
    Private Sub ucPayCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failure to load the icon is ignored, and the button then shows no image.
        Try
            'Set selection image
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    '-------------------------------------------------------------
    ' CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    '
    ' Specifies the data definition information to apply to the control
    '-------------------------------------------------------------
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            ' The definition is stored before the boxes are reconfigured. Text already in the
            ' boxes is not reformatted; calling SetValues after this applies the new format.
            _currCodeDef = value

            'Mark-up the control to the pre-established specification
            EnforceDataDefinition(value)
        End Set
        Get
            Return _currCodeDef
        End Get
    End Property

    '-------------------------------------------------------------------------------¬
    ' CurrDataTable As DataTable
    '
    ' Provide a datatable for all selection elements on the field control. This gets
    ' pulled through to the selection forms by default (please don't send any thing that
    ' is too big as this property is not disposable)
    '-------------------------------------------------------------------------------
    Private _currDataTable As DataTable

    ''' <summary>
    ''' The button click overwrites this table with the cached schedule rows for CurrDist and CurrFY
    ''' before the selector opens. A table assigned by the caller is therefore not what the selector
    ''' shows.
    ''' </summary>
    Public Property CurrDataTable As DataTable
        Set(value As DataTable)
            _currDataTable = value
        End Set
        Get
            Return _currDataTable
        End Get
    End Property


    '-------------------------------------------------------------------------------¬
    ' CurrSelectionType as frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    '
    ' Specifies how the control should be configured in terms of modes. Selection types
    ' indicate whether the control delivers multiple values (List) or a
    ' continuous range of consecutive values (Range).
    '-------------------------------------------------------------------------------
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType

    Public Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value

            'Change selection type
            ChangeSelectionType(value)
        End Set
        Get
            Return _currSelectionType
        End Get
    End Property


    '-------------------------------------------------------------------------------
    'EnforceDataDefinition
    '
    'Based on the passed in data-definition that is established for the
    'control, establish the following:
    '
    '   - The text alignment on the control
    '   - The required content spec
    '   - The maximum number of characters per unit
    '-------------------------------------------------------------------------------
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try

            For i As Integer = 1 To 10
                Dim ctrlName As String = "qtbCode" & i.ToString

                If Me.Controls.ContainsKey(ctrlName) Then
                    Dim ctrl As TELTANORTextBox = CType(Me.Controls.Item(ctrlName), TELTANORTextBox)
                    ' Alphanumeric codes are left aligned and all other types right aligned.
                    ctrl.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    ctrl.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric)
                    ' MaxLength comes from the definition and replaces the designer's value of 2
                    ' in all ten boxes, whatever Count is.
                    ctrl.MaxLength = def.Length
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Not wired to any event; the button click calls it with its own arguments. It returns early
    ''' unless the code type is Numeric.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next

        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        'Reformat contents in all numeric text controls
        'to ensure synchronization and that formatted values
        'are carried forth to the selection forms in all cases
        For i As Integer = 1 To Count
            Dim fieldName As String = "qtbCode" & i.ToString

            If Me.Controls.ContainsKey(fieldName) Then
                Dim ctrl As TELTANORTextBox = CType(Me.Controls.Item(fieldName), TELTANORTextBox)

                modGlobal.FormatNumericTextBox(ctrl)
            End If
        Next
    End Sub

    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next

        ' Validated runs after the user leaves a box, so a typed numeric code is reformatted as
        ' soon as focus moves on.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim ctrl As TELTANORTextBox = sender

        modGlobal.FormatNumericTextBox(ctrl)
    End Sub


    '-------------------------------------------------------------------------------
    'btnPayCodeSelections_Click
    '
    'Event invoked on button selections. Selection is delivered using the
    'following information:
    '
    '   - CurrSelectionType
    '       Specifies the selection mode for the codes
    '   - CurrCodeDef
    '       The definition describing the code (provides text-formatting and
    '       lengths for selected items).
    '   - CurrDataTable
    '       Datatable-driven data that is issued as the data source. The data is
    '       pulled for the current district and fiscal year before the selection
    '       form is shown; the ComboCode and ComboName columns represent the code
    '       and the descriptive name in the results list.
    '-------------------------------------------------------------------------------
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try

            'Format numeric textboxes before any further processing
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                ' Formatting first means SetupData hands the selector the same formatted values
                ' that GetValues would return.
                FormatNumericTextBoxes(sender, e)
            End If


            'Compose a signature of the data request that is kept
            'from one selection to the next.
            Static sigCache As String = String.Empty
            Dim sig As String

            'Always compose a signature than can be compared to the static cache
            'variable
            sig = CurrDist & CurrFY & CurrSortMode.ToString

            '*** Retrieve the actual data table from driving subsystem ***

            If IsEnhancedMode Then
                ' CurrSortMode is cast by its underlying value into the cache's sort enum, and at
                ' the form creation into the form's sort enum. These enums must keep the same
                ' numeric values.
                CurrDataTable = MasterfileDataCache.DistrictYearDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_D_PC_SCHEDULE_ENHANCED_CACHE, TELTANORSystem.Databases.PERPAY.D_PC_SCHEDULE).GetAllForDistrictYear(CurrDist, CurrFY, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
            Else
                CurrDataTable = MasterfileDataCache.DistrictYearDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_D_PC_SCHEDULE_STANDARD_CACHE, TELTANORSystem.Databases.PERPAY.D_PC_SCHEDULE).GetAllForDistrictYear(CurrDist, CurrFY, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
            End If

            'Set-up the cache signature and show the selection form
            sigCache = sig

            ' A new selector form is created on each click. Because _SelectorForm is WithEvents,
            ' SetupData and ReturnData are wired to the new instance. The data table must carry
            ' ComboCode and ComboName columns. ShowDialog blocks until the form closes.
            _SelectorForm = New frmMasterFileSelect("useevents", "salaryschedule", CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode), "ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst")
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    '-------------------------------------------------------------------------------
    'ChangeSelectionType
    '
    'Modifies the visible status for range-related UI elements when switching
    'between Range and List mode
    '
    'When entering Range mode, change the location of the elements to show
    'them in a range pattern instead of items side by side.
    '
    'When entering List mode, restore default locations with the
    'corresponding range labels not visible.
    '
    'Sizes and spacings are scaled up on high-DPI displays.
    '-------------------------------------------------------------------------------
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' 120 DPI corresponds to 125% display scaling; any value from there up gets the larger
            ' layout.
            Dim isHighDpi As Boolean
            Using g As Graphics = Me.CreateGraphics()
                isHighDpi = g.DpiX >= 120.0F
            End Using
            Dim widthScale As Double = 1
            Dim boxScale As Double = 1
            Dim dpiOffset As Integer = 0

            If isHighDpi Then
                widthScale = 1.5
                boxScale = 1.25
                dpiOffset = 40
            End If

            ' 409 and 454 are the list and range widths at 96 DPI. At high DPI CInt gives 614
            ' (613.5 rounds to even) and 681. The height stays 26.
            Dim listSize As Size = New Size(CInt(409 * widthScale), 26)
            Dim rangeSize As Size = New Size(CInt(454 * widthScale), 26)
            ' At 96 DPI these come to: divider 21, box spacing 30, range box offset 32, first box
            ' 117, label start 138, pair step 64. At 120 DPI or more they are 26, 35, 37, 157, 183
            ' and 74.
            Dim rangeDivider As Integer = CInt(21 * boxScale)
            Dim boxSpacing As Integer = rangeDivider + 9
            Dim rangeBoxOffset As Integer = boxSpacing + 2
            Dim minLocation As Integer = 117 + dpiOffset
            Dim originalYCoord As Integer = qtbCode1.Location.Y
            Dim labelStartX As Integer = minLocation + rangeDivider
            Dim lblYCoord As Integer = 7
            Dim nextBoxOffset As Integer = 2 * rangeDivider + 22

            Dim ctrlName As String = "qtbCode"
            Dim lblName As String = "lblRange_"

            ' True only for Range; both branches use it to set label visibility.
            Dim showRangeLabels As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range

            'Provide cues for the items in the various scenarios
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangeSize

                'Adjust the position of the streamlined elements
                For i As Integer = 2 To 10
                    ' Controls(name) returns Nothing for a missing name, so the loop stops at the
                    ' first box that is not found instead of throwing.
                    Dim tb As TELTANORTextBox = CType(Me.Controls(ctrlName & i.ToString), TELTANORTextBox)
                    If tb Is Nothing Then Exit For

                    If i Mod 2 = 0 Then
                        'Set the position of the 'alternate' box and of the
                        'range label in front of it. The numbered range labels
                        'always begin from 1 (they are created as a set)
                        tb.Location = New Point(minLocation + ((CInt(i / 2) - 1) * nextBoxOffset + rangeBoxOffset), originalYCoord)

                        Dim newRangeIdx As Integer = i / 2

                        Dim newRange As String = lblName & newRangeIdx.ToString

                        'Access the proper range label to move
                        Dim rangeLbl As Label = Nothing

                        ' Range labels lblRange_1 to lblRange_5 are created on the first switch to
                        ' Range and reused after that. Each copies its text and font from the
                        ' hidden designer label lblRange.
                        If Me.Controls.ContainsKey(newRange) Then
                            rangeLbl = CType(Me.Controls.Item(newRange), Label)

                            rangeLbl.Visible = showRangeLabels
                            rangeLbl.BringToFront()
                        Else
                            rangeLbl = New Label
                            rangeLbl.Name = newRange

                            rangeLbl.Text = lblRange.Text
                            rangeLbl.Font = lblRange.Font

                            Me.Controls.Add(rangeLbl)

                            With rangeLbl
                                ' At 96 DPI label n starts at 138 + 64 * (n - 1). That is the
                                ' right edge of the "from" box, so the dash fills the gap before
                                ' the "to" box. The position is set only when the label is first
                                ' created.
                                .Location = New Point(labelStartX + (nextBoxOffset * (newRangeIdx - 1)), lblYCoord)
                                .Visible = showRangeLabels
                                .BringToFront()
                            End With
                        End If
                    Else
                        'Adjust the elements with the default spacing
                        tb.Location = New Point(minLocation + CInt((i - 1) / 2) * nextBoxOffset, originalYCoord)
                    End If

                    'Bring the element to the front
                    tb.BringToFront()
                Next
            Else
                'Restore the position of the streamlined elements
                For i As Integer = 2 To 10
                    Dim tb As TELTANORTextBox = CType(Me.Controls(ctrlName & i.ToString), TELTANORTextBox)
                    If tb Is Nothing Then Exit For

                    ' List positions rebuild the designer layout. At 96 DPI box 2 goes back to 147
                    ' and box 10 to 387.
                    tb.Location = New Point(minLocation + (i - 1) * boxSpacing, originalYCoord)

                    If i Mod 2 = 0 Then
                        Dim newRangeIdx As Integer = i / 2
                        'Hide the visible labels
                        Dim newRange As String = lblName & newRangeIdx.ToString

                        If Me.Controls.ContainsKey(newRange) Then
                            ' Labels are only hidden here, since showRangeLabels is False, and never removed.
                            ' The next switch to Range finds them again by name.
                            CType(Me.Controls(newRange), Label).Visible = showRangeLabels
                        End If
                    End If
                Next

                Me.Size = listSize
            End If
        Catch ex As Exception

        End Try
    End Sub

    '-------------------------------------------------------------------------------
    'CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    '
    'Allow for the ability to specify the sort mode for selected forms
    '-------------------------------------------------------------------------------
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Set(value As SELVEVEL.frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
        Get
            Return _currSortMode
        End Get
    End Property


    '-------------------------------------------------------------------------------
    'CurrDist
    '
    'Current harbored District used for data mechanisms
    '-------------------------------------------------------------------------------
    Private _CurrDist As String

    Public Property CurrDist As String
        Set(value As String)
            _CurrDist = value
        End Set
        Get
            Return _CurrDist
        End Get
    End Property


    '-------------------------------------------------------------------------------
    'CurrFY
    '
    'Current harbored FY used for data mechanisms
    '-------------------------------------------------------------------------------
    Private _CurrFY As String

    Public Property CurrFY As String
        Set(value As String)
            _CurrFY = value
        End Set
        Get
            Return _CurrFY
        End Get
    End Property

    '-------------------------------------------------------------------------------
    'IsEnhancedMode
    '
    'Indicates selected control involvement should be attributed to the
    'enhanced/non-standard cache. Simple indicator handled on the
    'buttonpress event to push the right object calls
    '-------------------------------------------------------------------------------
    Private _IsEnhancedMode As Boolean

    Public Property IsEnhancedMode As Boolean
        Set(value As Boolean)
            _IsEnhancedMode = value
        End Set
        Get
            Return _IsEnhancedMode
        End Get
    End Property
End Class
