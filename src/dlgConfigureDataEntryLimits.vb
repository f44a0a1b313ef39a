' Presents a modal grid in which the data-entry limits of one calling form can be viewed, edited,
' reset to defaults and saved. Launch fetches the form's constraint mappings from DataEntryManager
' into CurrInfo and fills the grid from a cloned copy of that array, tagging each row with its
' constraint. Grid row i corresponds to CurrInfo(i), and both validation and saving depend on
' that. Cell and combo events reshape a row when its validation scope changes and reformat typed
' values. SaveData runs ValidateData, copies grid values onto the constraints in CurrInfo, stores
' the array under the calling form's name and calls DataEntryManager.Save, while DisplayingData
' keeps the scope combo handler quiet during rebuilds.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls

''' <summary>
''' Most handlers catch and discard exceptions, so a failure usually shows up only as a change that
''' did not happen, a False result or a status message, not as an error the user sees.
''' </summary>
Public Class dlgConfigureDataEntryLimits
    Private EditTypeDT As New DataTable
    ''' <summary>
    ''' Lookup for the enforcement combo column. Its code column is typed String, so the integers
    ''' added below are stored as the text "0", "1" and "2". DisplayData therefore writes
    ''' enforcement values as strings so they match these codes.
    ''' </summary>
    Private EnforcementTypeDT As New DataTable
    Private ValueListEditTypeDT As New DataTable
    ''' <summary>
    ''' Lookup for the validation scope combo. Range is the first row and ValueList the second, and
    ''' ValidationScopeComboSelectedIndexChanged depends on that order when it compares the combo's
    ''' SelectedIndex with the scope enum's integer value.
    ''' </summary>
    Private ValidationScopeDT As New DataTable

    ''' <summary>
    ''' Binds both lookup tables to their combo columns before any row exists, then configures the
    ''' status strip and the toolbar. Any exception here is swallowed, which leaves the dialog only
    ''' partly configured without any notice.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Try

            'Populate Enforcement Type Columns
            With EnforcementTypeDT
                .Columns.Add("code", GetType(String))
                .Columns.Add("desc", GetType(String))
                .Rows.Add(0, "No checking")
                .Rows.Add(1, "Warning")
                .Rows.Add(2, "Hard Error")
            End With
            ' ValueMember is the text code, so a cell value must equal "0", "1" or "2" for the
            ' combo to show the matching description.
            With colEnforcementType
                .DataSource = EnforcementTypeDT
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With

            'Populate Validation Scope Columns
            With ValidationScopeDT
                .Columns.Add("code", GetType(String))
                .Columns.Add("desc", GetType(String))
                .Rows.Add(0, "Range")
                .Rows.Add(1, "ValueList")

            End With
            With colValidationScope
                .DataSource = ValidationScopeDT
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
            ' Sets up the status strip manager for editing a user-selected record. DisplayStatus
            ' later writes validation messages through it.
            SSManager.SetUpStatusStrips(True, True, True, False, True, False, True, True, True, TELTANORStatusStripMode.UserSelectedDataRecord, DATA_FORM_MODE.EDIT_MODE)
            SetupToolbarAndMenus()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Shared by the Save menu item and the Save toolbar button. The result of SaveData is ignored,
    ''' so a failed validation leaves its message in the status strip and the dialog stays open for
    ''' correction.
    ''' </summary>
    Private Sub tsmSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmSave.Click, tsbSave.Click
        Try
            SaveData()
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Closes with DialogResult OK only when SaveData returns True. On False the dialog stays open
    ''' and the status message from ValidateData remains visible.
    ''' </summary>
    Private Sub tsmSaveClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmSaveClose.Click, tsbSaveClose.Click
        Try
            If SaveData() = False Then Return
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch
        End Try
    End Sub
    ' <summary>
    ' Method used to Launch Screen
    ' </summary>
    ' <remarks>
    ' </remarks>
    Public Sub Launch(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'Determine Calling Form
            Me.CallingForm = TryCast(sender, Form)
            ' The sender must be the owning form. Any other sender ends the call before anything
            ' is loaded or shown.
            If Me.CallingForm Is Nothing Then Return
            'Get the header of the calling form
            Dim df As IDataForm = CType(Me.CallingForm, IDataForm)
            If df IsNot Nothing Then
                Dim formHeader As String = df.Header
                ' The dialog title is the fixed caption followed by the calling form's header.
                Me.Text = "Configure Data Entry Limits - " & formHeader
            End If
            ' CurrInfo holds the array that SaveData edits and stores. The grid is filled from
            ' CurrClonedInfo, which is a separate array obtained through Array.Clone.
            Me.CurrInfo = DataEntryManager.GetDataEntryConstraintDataFormMappingInfoForDataForm(Me.CallingForm)
            ' DisplayingData stays True for the whole rebuild, so combo selection events raised
            ' while rows are filled do not rewrite cells.
            Me.DisplayingData = True
            DisplayData(sender, e, Me.CurrClonedInfo)
            Me.DisplayingData = False
            ' Shown modally with the calling form as owner, so Launch returns only after the
            ' dialog closes.
            Me.ShowDialog(Me.CallingForm)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' This method is used to check which components are set or not set.
    ''' </summary>
    ''' <returns>Boolean - indicating success or failure of user validation.</returns>
    Private Function ValidateData() As Boolean
        ' Starts as False, so any exception that escapes the row loop makes the validation fail.
        Dim success As Boolean = False
        Try
            With grdSettings
                ' An empty grid has nothing to check and counts as valid.
                If .Rows.Count <= 0 Then Return True
                ' Moving the selection to the first row's edit type cell and calling EndEdit
                ' commits whatever cell is being edited. The loop then reads committed values and
                ' not the text still sitting in an open editor.
                .Item(Me.colEditType.Index, 0).Selected = True
                .EndEdit()
                ' Rows are matched to CurrInfo by index, which holds because DisplayData adds one
                ' row per array element in order. Checking stops at the first failing row and
                ' rule: it selects the offending cell and writes a message that numbers rows from
                ' 1.
                For rowIndex As Integer = 0 To grdSettings.Rows.Count - 1
                    ' Grid values are applied to the result of Clone and not to the constraint
                    ' held in CurrInfo. SaveData writes onto CurrInfo's constraints only after
                    ' every row has passed.
                    Dim deEntryConstraint As DataEntryManager.DataEntryConstraint = CType(Me.CurrInfo(rowIndex).EntryConstraint.Clone, DataEntryManager.DataEntryConstraint)
                    Try
                        Dim fieldName As String = String.Empty
                        Dim editType As DataEntryManager.DataEntryEditType
                        Try
                            ' A missing or unconvertible cell value leaves fieldName empty, and
                            ' the next check rejects it.
                            fieldName = CStr(.Item(Me.colFieldName.Index, rowIndex).Value)
                        Catch
                        End Try

                        If String.IsNullOrWhiteSpace(fieldName) Then
                            Me.DisplayStatus("Please enter a valid Field Name")
                            Return False
                        End If


                        ' The edit type is taken from the constraint, not from the grid, so the
                        ' checks below follow the type the row was built with in DisplayData.
                        editType = deEntryConstraint.EditType

                        ' Only alphanumeric and fixed numeric rows have an editable scope. Every
                        ' other type is validated as a range.
                        If editType = DataEntryManager.DataEntryEditType.AlphaNumeric OrElse editType = DataEntryManager.DataEntryEditType.FixedNumeric Then
                            deEntryConstraint.ValidationScope = CInt(.Item(Me.colValidationScope.Index, rowIndex).Value)
                        Else
                            deEntryConstraint.ValidationScope = DataEntryManager.DataEntryValidationScope.Range
                        End If

                        'Now check if the values entered by users are valid
                        If deEntryConstraint.ValidationScope = DataEntryManager.DataEntryValidationScope.ValueList Then
                            ' ObjectToValueList turns the cell's contents into the list that the
                            ' empty-list check further down inspects.
                            deEntryConstraint.ValueList = DataEntryManager.ObjectToValueList(.Item(Me.colValueList.Index, rowIndex).Value, deEntryConstraint)
                        Else
                            deEntryConstraint.LowValue = .Item(Me.colLowValue.Index, rowIndex).Value
                            deEntryConstraint.HighValue = .Item(Me.colHighValue.Index, rowIndex).Value
                        End If

                        'For numeric and alphanumeric
                        If editType = DataEntryManager.DataEntryEditType.Numeric Then
                            ' Example: a low value of "abc" fails with "Invalid entry". A low
                            ' value of "" with a high value of "100" parses as 0 and 100, then
                            ' fails with "Low Value can't be 0" unless the allow-zero box for the
                            ' low value is ticked.
                            Dim lowValue As Double = 0
                            Dim highValue As Double = 0
                            ' A failed parse sets the result to 0, so empty text is judged as zero.
                            ' Non-numeric text is rejected as an invalid entry.
                            If Not Double.TryParse(Convert.ToString(deEntryConstraint.LowValue), lowValue) AndAlso Not String.IsNullOrWhiteSpace(Convert.ToString(deEntryConstraint.LowValue)) Then
                                .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Invalid entry")
                                Return False
                            End If
                            If Not Double.TryParse(Convert.ToString(deEntryConstraint.HighValue), highValue) AndAlso Not String.IsNullOrWhiteSpace(Convert.ToString(deEntryConstraint.HighValue)) Then
                                .Item(Me.colHighValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Invalid entry")
                                Return False
                            End If
                            ' CBool of a cell value that is Nothing gives False, so a box that was
                            ' never set forbids zero or negatives. The rules below are tried in
                            ' order and only the first failure is reported. Example: low -5 and
                            ' high -1, with negatives allowed only for the high value. Low does
                            ' not exceed high, so the low-negative rule is the one that fires.
                            deEntryConstraint.AllowZeroForLowValue = CBool(.Item(Me.colAllowZeroLowValue.Index, rowIndex).Value)
                            deEntryConstraint.AllowZeroForHighValue = CBool(.Item(Me.colAllowZeroHighValue.Index, rowIndex).Value)
                            deEntryConstraint.AllowNegativeForLowValue = CBool(.Item(Me.colAllowNegativeLowValue.Index, rowIndex).Value)
                            deEntryConstraint.AllowNegativeForHighValue = CBool(.Item(Me.colAllowNegativeHighValue.Index, rowIndex).Value)

                            'Perform validation
                            'Low value should not exceed high value
                            'Low value should not be negative if not checked
                            'High value should not be negative if not checked
                            'Low value should not be zero if not checked
                            'High Value Should not be zero if not selected
                            If lowValue > highValue Then
                                .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Low Value can't exceed High Value")
                                Return False
                            ElseIf deEntryConstraint.AllowNegativeForLowValue = False AndAlso lowValue < 0 Then
                                .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Low Value can't be negative")
                                Return False
                            ElseIf deEntryConstraint.AllowNegativeForHighValue = False AndAlso highValue < 0 Then
                                .Item(Me.colHighValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - High Value can't be negative")
                                Return False
                            ElseIf deEntryConstraint.AllowZeroForLowValue = False AndAlso lowValue = 0 Then
                                .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Low Value can't be 0")
                                Return False
                            ElseIf deEntryConstraint.AllowZeroForHighValue = False AndAlso highValue = 0 Then
                                .Item(Me.colHighValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - High Value can't be 0")
                                Return False
                            End If
                        ElseIf editType = DataEntryManager.DataEntryEditType.DateField Then
                            ' Date.TryParse writes its result even when parsing fails. The
                            ' isZeroDate checks then decide whether each parsed value counts as a
                            ' real date.
                            Dim lowDate As Date = TELTANORDateTimePicker.ZERO_DATE
                            Dim highDate As Date = TELTANORDateTimePicker.ZERO_DATE
                            ' The low date is checked first, then the high date, then their order.
                            ' A row in which both dates fail the zero-date check therefore reports
                            ' only the low date.
                            Date.TryParse(CStr(deEntryConstraint.LowValue), lowDate)
                            Date.TryParse(CStr(deEntryConstraint.HighValue), highDate)

                            'Low value should not exceed high value
                            'Low date should not be zero date
                            'High date should not be a zero date
                            If modGlobal.isZeroDate(lowDate) Then
                                .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Invalid Low Date Value")
                                Return False
                            ElseIf modGlobal.isZeroDate(highDate) Then
                                .Item(Me.colHighValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Invalid High Date Value")
                                Return False
                            ElseIf lowDate > highDate Then
                                .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Low Value can't exceed High Value")
                                Return False
                            End If
                        ElseIf editType = DataEntryManager.DataEntryEditType.FixedNumeric OrElse editType = DataEntryManager.DataEntryEditType.AlphaNumeric Then
                            'Check validation scope
                            If deEntryConstraint.ValidationScope = DataEntryManager.DataEntryValidationScope.Range Then
                                'Low value should not exceed high value
                                'Low value should not be empty
                                'High value should not be empty
                                Dim lowValue As String = String.Empty
                                Dim highValue As String = String.Empty
                                Try
                                    ' CStr throws for a value it cannot convert to text. The Catch
                                    ' below reports that as an invalid entry on the low value
                                    ' cell.
                                    lowValue = CStr(deEntryConstraint.LowValue)
                                    highValue = CStr(deEntryConstraint.HighValue)

                                    If String.IsNullOrEmpty(lowValue) Then
                                        .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                        Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Low Value can't be empty")
                                        Return False
                                    ElseIf String.IsNullOrEmpty(highValue) Then
                                        .Item(Me.colHighValue.Index, rowIndex).Selected = True
                                        Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - High Value can't be empty")
                                        Return False
                                    ElseIf String.Compare(lowValue, highValue) > 0 Then
                                        .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                        Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Low Value can't exceed High Value")
                                        Return False
                                    End If
                                Catch ex As Exception
                                    .Item(Me.colLowValue.Index, rowIndex).Selected = True
                                    Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Invalid entry")
                                    Return False
                                End Try

                            Else
                                ' In value-list scope only emptiness is checked. The list contents
                                ' are whatever ObjectToValueList produced from the cell.
                                If deEntryConstraint.ValueList Is Nothing OrElse deEntryConstraint.ValueList.Count <= 0 Then
                                    .Item(Me.colValueList.Index, rowIndex).Selected = True
                                    Me.DisplayStatus("Row: " & (rowIndex + 1).ToString & " - Value List can't be empty")
                                    Return False
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        'Unable to validate this row
                        Me.DisplayStatus("Unknown validation error")
                        ' Any unexpected exception while reading or converting a row fails the
                        ' whole validation, with a generic message and no cell selected.
                        Return False
                    End Try
                Next rowIndex

                'Implies success
                Me.DisplayStatus(String.Empty)
                ' Reached only when every row passed. The status message was cleared just before.
                success = True
            End With
        Catch ex As Exception

        End Try

        Return success
    End Function
    ''' <summary>
    ''' Returns False when ValidateData fails or the save does not complete. Save and Close relies on
    ''' that to keep the dialog open.
    ''' </summary>
    Private Function SaveData() As Boolean
        ' Writes grid values directly onto the constraints held in CurrInfo, but only after
        ' ValidateData has accepted every row.
        Try
            With grdSettings
                ' With no rows there is nothing to store, so True is returned without calling
                ' DataEntryManager.Save.
                If .Rows.Count <= 0 Then Return True
                'Perform Data Validation and then save all data
                If ValidateData() = False Then
                    Return False
                End If

                .EndEdit()
                For rowIndex As Integer = 0 To .Rows.Count - 1
                    ' Unlike ValidateData, this takes the constraint held in CurrInfo itself, so
                    ' every assignment below changes the data that gets stored.
                    Dim deEntryConstraint As DataEntryManager.DataEntryConstraint = Me.CurrInfo(rowIndex).EntryConstraint
                    Try
                        deEntryConstraint.FieldName = CStr(.Item(Me.colFieldName.Index, rowIndex).Value)
                        ' The enforcement cell holds the text code from EnforcementTypeDT, and
                        ' CInt turns it back into 0, 1 or 2.
                        deEntryConstraint.EnforcementType = CInt(.Item(Me.colEnforcementType.Index, rowIndex).Value)
                        ' Scope is decided the same way as in ValidateData, so the values saved
                        ' are the ones that were validated.
                        If deEntryConstraint.EditType = DataEntryManager.DataEntryEditType.AlphaNumeric OrElse deEntryConstraint.EditType = DataEntryManager.DataEntryEditType.FixedNumeric Then
                            deEntryConstraint.ValidationScope = CInt(.Item(Me.colValidationScope.Index, rowIndex).Value)
                        Else
                            deEntryConstraint.ValidationScope = DataEntryManager.DataEntryValidationScope.Range
                        End If
                        ' Only the fields that match the scope are overwritten. A value-list row
                        ' keeps its previous low and high values, and a range row keeps its
                        ' previous list.
                        If deEntryConstraint.ValidationScope = DataEntryManager.DataEntryValidationScope.ValueList Then
                            deEntryConstraint.ValueList = DataEntryManager.ObjectToValueList(.Item(Me.colValueList.Index, rowIndex).Value, deEntryConstraint)
                        Else
                            deEntryConstraint.LowValue = .Item(Me.colLowValue.Index, rowIndex).Value
                            deEntryConstraint.HighValue = .Item(Me.colHighValue.Index, rowIndex).Value
                        End If

                        'For numeric
                        If deEntryConstraint.EditType = DataEntryManager.DataEntryEditType.Numeric Then
                            ' The zero and negative flags are read only for numeric rows. For
                            ' other types those cells show a dash and the stored flags are left
                            ' unchanged.
                            deEntryConstraint.AllowZeroForLowValue = CBool(.Item(Me.colAllowZeroLowValue.Index, rowIndex).Value)
                            deEntryConstraint.AllowZeroForHighValue = CBool(.Item(Me.colAllowZeroHighValue.Index, rowIndex).Value)
                            deEntryConstraint.AllowNegativeForLowValue = CBool(.Item(Me.colAllowNegativeLowValue.Index, rowIndex).Value)
                            deEntryConstraint.AllowNegativeForHighValue = CBool(.Item(Me.colAllowNegativeHighValue.Index, rowIndex).Value)
                        End If
                    Catch ex As Exception
                        ' A row that fails here returns False before anything is persisted. Rows
                        ' before it have already been updated in CurrInfo.
                        Return False
                    End Try
                Next rowIndex

                'Update the retrieved data so that we always pick up the most recent info
                DataEntryManager.RetrievedDataEntryLimitsInfo.DataConstraintsDictionary(Me.CallingForm.Name) = Me.CurrInfo
                DataEntryManager.Save()
            End With
        Catch
            ' Any exception, including one from Save, reports failure, so Save and Close keeps the
            ' dialog open.
            Return False
        End Try
        Return True
    End Function

    Private Sub DisplayData(ByVal sender As Object, ByVal e As EventArgs, ByVal info As DataEntryManager.DataEntryConstraintDataFormMappingInfo())
        ' Rebuilds the grid from the given mappings, one row per element in array order, so row
        ' index i matches element i. Each row's layout depends on its constraint's edit type, and
        ' cells that do not apply to that type show a dash.
        Try
            With grdSettings
                .Rows.Clear()
                ' Rows are cleared first, so a null array leaves an empty grid.
                If info Is Nothing Then Return
                Dim index = 0
                For Each currObject As DataEntryManager.DataEntryConstraintDataFormMappingInfo In info
                    Dim deEntryConstraint As DataEntryManager.DataEntryConstraint = currObject.EntryConstraint
                    ' AddRow appends the row that index then addresses. index is advanced at the
                    ' end of each pass, so the two stay in step.
                    .AddRow()
                    'Set cell types
                    If deEntryConstraint.EditType = DataEntryManager.DataEntryEditType.Numeric Then
                        .Item(Me.colAlphaNumericCodeLength.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        ' Numeric rows are always validated as a range, so the scope and value
                        ' list cells are locked.
                        .Item(Me.colValidationScope.Index, index).ReadOnly = True
                        .Item(Me.colValueList.Index, index).ReadOnly = True
                        .Item(Me.colDigitsLeftOfDecimal.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        .Item(Me.colDigitsRightOfDecimal.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        .Item(Me.colLowValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        .Item(Me.colHighValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        .Item(Me.colValueList.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        ' The scope combo cell is swapped for a text cell so it can display the
                        ' word Range, which is not one of the combo's text codes.
                        .Item(Me.colValidationScope.Index, index) = New DataGridViewTextBoxCell

                        .Item(Me.colFieldName.Index, index).Value = deEntryConstraint.FieldName
                        .Item(Me.colEditType.Index, index).Value = deEntryConstraint.EditType.ToString
                        .Item(Me.colValidationScope.Index, index).Value = DataEntryManager.DataEntryValidationScope.Range.ToString
                        ' Written as the integer's text so it matches the String code column bound
                        ' to the enforcement combo.
                        .Item(Me.colEnforcementType.Index, index).Value = CInt(deEntryConstraint.EnforcementType).ToString
                        .Item(Me.colDigitsLeftOfDecimal.Index, index).Value = deEntryConstraint.DigitsLeftOfDecimal
                        .Item(Me.colDigitsRightOfDecimal.Index, index).Value = deEntryConstraint.DigitsRightOfDecimal
                        .Item(Me.colAlphaNumericCodeLength.Index, index).Value = "-"
                        ' Low and high values are shown through GetFormattedString, the same
                        ' formatting that CellValidated applies after each edit.
                        .Item(Me.colLowValue.Index, index).Value = DataEntryManager.GetFormattedString(deEntryConstraint.LowValue, deEntryConstraint)
                        .Item(Me.colHighValue.Index, index).Value = DataEntryManager.GetFormattedString(deEntryConstraint.HighValue, deEntryConstraint)
                        .Item(Me.colValueList.Index, index).Value = "-"

                        .Item(Me.colAllowZeroLowValue.Index, index).Value = deEntryConstraint.AllowZeroForLowValue
                        .Item(Me.colAllowZeroHighValue.Index, index).Value = deEntryConstraint.AllowZeroForHighValue
                        .Item(Me.colAllowNegativeLowValue.Index, index).Value = deEntryConstraint.AllowNegativeForLowValue
                        .Item(Me.colAllowNegativeHighValue.Index, index).Value = deEntryConstraint.AllowNegativeForHighValue
                    ElseIf deEntryConstraint.EditType = DataEntryManager.DataEntryEditType.DateField Then
                        .Item(Me.colAlphaNumericCodeLength.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .Item(Me.colValidationScope.Index, index).ReadOnly = True
                        .Item(Me.colValueList.Index, index).ReadOnly = True
                        .Item(Me.colLowValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .Item(Me.colHighValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .Item(Me.colValueList.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .Item(Me.colDigitsLeftOfDecimal.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .Item(Me.colDigitsRightOfDecimal.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        ' Date rows edit their limits with date picker cells. The four flag
                        ' columns become text cells so they can show a dash instead of a check
                        ' box.
                        .Item(Me.colLowValue.Index, index) = New TELTANORDateTimePicker2Cell
                        .Item(Me.colHighValue.Index, index) = New TELTANORDateTimePicker2Cell
                        .Item(Me.colValidationScope.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowZeroLowValue.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowZeroHighValue.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowNegativeLowValue.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowNegativeHighValue.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowZeroLowValue.Index, index).ReadOnly = True
                        .Item(Me.colAllowZeroHighValue.Index, index).ReadOnly = True
                        .Item(Me.colAllowNegativeLowValue.Index, index).ReadOnly = True
                        .Item(Me.colAllowNegativeHighValue.Index, index).ReadOnly = True

                        'Assign values
                        .Item(Me.colFieldName.Index, index).Value = deEntryConstraint.FieldName
                        .Item(Me.colEditType.Index, index).Value = deEntryConstraint.EditType.ToString
                        .Item(Me.colValidationScope.Index, index).Value = DataEntryManager.DataEntryValidationScope.Range.ToString
                        .Item(Me.colEnforcementType.Index, index).Value = CInt(deEntryConstraint.EnforcementType).ToString
                        .Item(Me.colDigitsLeftOfDecimal.Index, index).Value = "-"
                        .Item(Me.colDigitsRightOfDecimal.Index, index).Value = "-"
                        .Item(Me.colAlphaNumericCodeLength.Index, index).Value = "-"
                        ' currDate is reused for the high date. Date.TryParse overwrites it even
                        ' when parsing fails, so the low date never carries into the high cell. A
                        ' date that isZeroDate reports as zero leaves its cell empty.
                        Dim currDate As Date = Nothing
                        Try
                            Date.TryParse(CStr(deEntryConstraint.LowValue), currDate)
                            If modGlobal.isZeroDate(currDate) = False Then .Item(Me.colLowValue.Index, index).Value = currDate
                        Catch
                        End Try
                        Try
                            Date.TryParse(CStr(deEntryConstraint.HighValue), currDate)
                            If modGlobal.isZeroDate(currDate) = False Then .Item(Me.colHighValue.Index, index).Value = currDate
                        Catch
                        End Try
                        .Item(Me.colValueList.Index, index).Value = "-"
                        .Item(Me.colAllowZeroLowValue.Index, index).Value = "-"
                        .Item(Me.colAllowZeroHighValue.Index, index).Value = "-"
                        .Item(Me.colAllowNegativeLowValue.Index, index).Value = "-"
                        .Item(Me.colAllowNegativeHighValue.Index, index).Value = "-"
                    ElseIf deEntryConstraint.EditType = DataEntryManager.DataEntryEditType.AlphaNumeric OrElse deEntryConstraint.EditType = DataEntryManager.DataEntryEditType.FixedNumeric Then
                        ' For these types the scope is editable and comes from the constraint. The
                        ' Select Case below unlocks either the low and high cells or the value
                        ' list cell to match it.
                        .Item(Me.colValidationScope.Index, index).Value = deEntryConstraint.ValidationScope
                        .Item(Me.colEnforcementType.Index, index).Value = CInt(deEntryConstraint.EnforcementType).ToString
                        .Item(Me.colAlphaNumericCodeLength.Index, index).Value = deEntryConstraint.AlphanumericCodeLength
                        .Item(Me.colAlphaNumericCodeLength.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight

                        .Item(Me.colDigitsLeftOfDecimal.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .Item(Me.colDigitsRightOfDecimal.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .Item(Me.colValidationScope.Index, index).ReadOnly = False
                        .Item(Me.colAllowZeroLowValue.Index, index).ReadOnly = True
                        .Item(Me.colAllowZeroHighValue.Index, index).ReadOnly = True
                        .Item(Me.colAllowNegativeLowValue.Index, index).ReadOnly = True
                        .Item(Me.colAllowNegativeHighValue.Index, index).ReadOnly = True
                        ' The flag cells are replaced with text cells so they can hold a dash
                        ' instead of a check box.
                        .Item(Me.colAllowZeroLowValue.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowZeroHighValue.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowNegativeLowValue.Index, index) = New DataGridViewTextBoxCell
                        .Item(Me.colAllowNegativeHighValue.Index, index) = New DataGridViewTextBoxCell

                        .Item(Me.colFieldName.Index, index).Value = deEntryConstraint.FieldName
                        .Item(Me.colEditType.Index, index).Value = deEntryConstraint.EditType.ToString
                        .Item(Me.colDigitsLeftOfDecimal.Index, index).Value = "-"
                        .Item(Me.colDigitsRightOfDecimal.Index, index).Value = "-"
                        .Item(Me.colAllowZeroLowValue.Index, index).Value = "-"
                        .Item(Me.colAllowZeroHighValue.Index, index).Value = "-"
                        .Item(Me.colAllowNegativeLowValue.Index, index).Value = "-"
                        .Item(Me.colAllowNegativeHighValue.Index, index).Value = "-"

                        ' Range unlocks the low and high cells and shows the formatted limits. Any
                        ' other scope unlocks the value list and shows the list as text through
                        ' ValueListToString.
                        Select Case deEntryConstraint.ValidationScope
                            Case DataEntryManager.DataEntryValidationScope.Range
                                .Item(Me.colValueList.Index, index).ReadOnly = True
                                .Item(Me.colLowValue.Index, index).ReadOnly = False
                                .Item(Me.colHighValue.Index, index).ReadOnly = False
                                .Item(Me.colLowValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                                .Item(Me.colHighValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                                .Item(Me.colValueList.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                                .Item(Me.colLowValue.Index, index).Value = DataEntryManager.GetFormattedString(deEntryConstraint.LowValue, deEntryConstraint)
                                .Item(Me.colHighValue.Index, index).Value = DataEntryManager.GetFormattedString(deEntryConstraint.HighValue, deEntryConstraint)
                                .Item(Me.colValueList.Index, index).Value = "-"
                            Case Else
                                .Item(Me.colValueList.Index, index).ReadOnly = False
                                .Item(Me.colLowValue.Index, index).ReadOnly = True
                                .Item(Me.colHighValue.Index, index).ReadOnly = True
                                .Item(Me.colLowValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                                .Item(Me.colHighValue.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                                .Item(Me.colValueList.Index, index).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                                'Assign values
                                .Item(Me.colLowValue.Index, index).Value = "-"
                                .Item(Me.colHighValue.Index, index).Value = "-"
                                .Item(Me.colValueList.Index, index).Value = DataEntryManager.ValueListToString(deEntryConstraint.ValueList, deEntryConstraint)
                        End Select
                    End If
                    'Set meta data for future retrieval if necessary
                    .Rows(index).Tag = deEntryConstraint
                    index = index + 1
                Next currObject
                ' Commits the grid after filling, so no cell is left in edit mode.
                .EndEdit()
            End With
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Form whose limits are edited. Set in Launch, it serves as dialog owner, as the argument for
    ''' loading and resetting, and through its Name as the dictionary key in SaveData.
    ''' </summary>
    Private _callingForm As Form
    ''' <summary>
    ''' Mappings for the calling form, in the same order as the grid rows.
    ''' </summary>
    Private _currInfo As DataEntryManager.DataEntryConstraintDataFormMappingInfo()

    ''' <summary>
    ''' CallingForm Property
    ''' </summary>
    ''' <value>Form</value>
    ''' <returns>Form</returns>
    Public Property CallingForm As Form
        Get
            Return _callingForm
        End Get
        Private Set(value As Form)
            _callingForm = value
        End Set
    End Property

    Public Property CurrInfo As DataEntryManager.DataEntryConstraintDataFormMappingInfo()
        Get
            Return _currInfo
        End Get
        Private Set(value As DataEntryManager.DataEntryConstraintDataFormMappingInfo())
            _currInfo = value
        End Set
    End Property
    Public ReadOnly Property CurrClonedInfo As DataEntryManager.DataEntryConstraintDataFormMappingInfo()
        Get
            ' Returns a new array from Array.Clone each time it is read. Reading it before
            ' CurrInfo is set throws a NullReferenceException, which Launch's Catch absorbs.
            Return CType(Me._currInfo.Clone(), DataEntryManager.DataEntryConstraintDataFormMappingInfo())
        End Get
    End Property

    ''' <summary>
    ''' The grid reuses its editing controls across cells, so each handler is removed before it is
    ''' added to avoid attaching it twice. Removing a handler that is not attached does nothing.
    ''' </summary>
    Private Sub grdSettings_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grdSettings.EditingControlShowing
        Try
            If grdSettings.CurrentCell.OwningColumn Is colValidationScope Then
                Dim ctlCombo As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
                RemoveHandler ctlCombo.SelectedIndexChanged, AddressOf ValidationScopeComboSelectedIndexChanged
                RemoveHandler ctlCombo.DropDown, AddressOf HandleComboDropDown
                AddHandler ctlCombo.SelectedIndexChanged, AddressOf ValidationScopeComboSelectedIndexChanged
                AddHandler ctlCombo.DropDown, AddressOf HandleComboDropDown
            ElseIf grdSettings.CurrentCell.OwningColumn Is colEnforcementType Then
                Dim ctlCombo As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
                ' The enforcement combo may be the same control last used for the scope column.
                ' The scope handler is removed here so that an enforcement change cannot reshape
                ' the row.
                RemoveHandler ctlCombo.SelectedIndexChanged, AddressOf ValidationScopeComboSelectedIndexChanged
                RemoveHandler ctlCombo.DropDown, AddressOf HandleComboDropDown
                AddHandler ctlCombo.DropDown, AddressOf HandleComboDropDown
            ElseIf grdSettings.CurrentCell.OwningColumn Is colHighValue OrElse grdSettings.CurrentCell.OwningColumn Is colLowValue Then
                Try
                    Dim currEntryConstraint As DataEntryManager.DataEntryConstraint = TryCast(Me.grdSettings.Rows(Me.grdSettings.CurrentCell.RowIndex).Tag, DataEntryManager.DataEntryConstraint)
                    If currEntryConstraint IsNot Nothing Then
                        'Set the MaxLength
                        'For numeric
                        Dim total As Integer = 0
                        If currEntryConstraint.EditType = DataEntryManager.DataEntryEditType.Numeric Then
                            If currEntryConstraint.DigitsRightOfDecimal > 0 Then
                                total = currEntryConstraint.DigitsLeftOfDecimal + currEntryConstraint.DigitsRightOfDecimal + 1
                            Else
                                total = currEntryConstraint.DigitsLeftOfDecimal
                            End If
                        ElseIf currEntryConstraint.EditType = DataEntryManager.DataEntryEditType.AlphaNumeric OrElse currEntryConstraint.EditType = DataEntryManager.DataEntryEditType.FixedNumeric Then
                            total = currEntryConstraint.AlphanumericCodeLength
                        End If
                        ' A total of 0, as for date rows, leaves the editor unchanged, so the cast
                        ' to TextBox is attempted only for numeric, alphanumeric and fixed numeric
                        ' rows.
                        If total > 0 Then CType(e.Control, TextBox).MaxLength = total
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives the open drop-down the back colour of the cell being edited.
    ''' </summary>
    Private Sub HandleComboDropDown(sender As Object, e As EventArgs)
        Try
            Dim currCombo As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)
            If sender Is Nothing Then Return
            Dim bColor As Color = currCombo.EditingControlDataGridView.CurrentCell.Style.BackColor
            currCombo.BackColor = bColor
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reshapes the current row when the user picks a different scope. It does nothing while
    ''' DisplayingData is set, because DisplayData lays out rows itself.
    ''' </summary>
    Private Sub ValidationScopeComboSelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If Me.DisplayingData Then Return
            Dim currCombo As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)
            Dim rowIndex As Integer = currCombo.EditingControlDataGridView.CurrentRow.Index
            Dim currEntryConstraint As DataEntryManager.DataEntryConstraint = CType(currCombo.EditingControlDataGridView.CurrentRow.Tag, DataEntryManager.DataEntryConstraint)

            'Update the Data Grid Row Values according to the new value of the combo box.
            Dim selectedIndex As Integer = currCombo.SelectedIndex
            With grdSettings
                ' SelectedIndex is compared with the enum's integer value. That works only while
                ' the combo's item positions follow the enum values, with Range first.
                If selectedIndex = CInt(DataEntryManager.DataEntryValidationScope.Range) Then
                    .Item(Me.colValueList.Index, rowIndex).ReadOnly = True
                    .Item(Me.colLowValue.Index, rowIndex).ReadOnly = False
                    .Item(Me.colHighValue.Index, rowIndex).ReadOnly = False

                    .Item(Me.colLowValue.Index, rowIndex).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                    .Item(Me.colHighValue.Index, rowIndex).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                    .Item(Me.colValueList.Index, rowIndex).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                    'Assign values
                    .Item(Me.colLowValue.Index, rowIndex).Value = currEntryConstraint.LowValue
                    .Item(Me.colHighValue.Index, rowIndex).Value = currEntryConstraint.HighValue
                    .Item(Me.colValueList.Index, rowIndex).Value = "-"
                Else
                    .Item(Me.colValueList.Index, rowIndex).ReadOnly = False
                    .Item(Me.colLowValue.Index, rowIndex).ReadOnly = True
                    .Item(Me.colHighValue.Index, rowIndex).ReadOnly = True
                    .Item(Me.colLowValue.Index, rowIndex).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                    .Item(Me.colHighValue.Index, rowIndex).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                    .Item(Me.colValueList.Index, rowIndex).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                    'Assign values
                    .Item(Me.colLowValue.Index, rowIndex).Value = "-"
                    .Item(Me.colHighValue.Index, rowIndex).Value = "-"
                    ' Switching to a value list shows the list stored on the Tag constraint,
                    ' converted to text.
                    .Item(Me.colValueList.Index, rowIndex).Value = DataEntryManager.ValueListToString(currEntryConstraint.ValueList, currEntryConstraint)
                End If
            End With
        Catch

        End Try
    End Sub

    Private Sub grdSettings_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles grdSettings.CellValidated
        Try
            ' After a low, high or value-list cell is validated, its contents are rewritten into
            ' the form the row's constraint gives them. Header positions, read-only current cells
            ' and rows without a Tag constraint are skipped.
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Return
            If grdSettings.CurrentCell.ReadOnly Then Return
            Dim currEntryConstraint As DataEntryManager.DataEntryConstraint = TryCast(Me.grdSettings.Rows(e.RowIndex).Tag, DataEntryManager.DataEntryConstraint)
            If currEntryConstraint Is Nothing Then Return
            ' EndEdit commits the typed value before it is read back and reformatted. The second
            ' call commits the reformatted value.
            Me.grdSettings.EndEdit()
            If e.ColumnIndex = Me.colHighValue.Index OrElse e.ColumnIndex = Me.colLowValue.Index Then
                Me.grdSettings.Item(e.ColumnIndex, e.RowIndex).Value = DataEntryManager.GetFormattedString(Me.grdSettings.Item(e.ColumnIndex, e.RowIndex).Value, currEntryConstraint)
            ElseIf e.ColumnIndex = Me.colValueList.Index Then
                ' Value lists are normalised by a round trip through ObjectToValueList and
                ' ValueListToString.
                Me.grdSettings.Item(e.ColumnIndex, e.RowIndex).Value = DataEntryManager.ValueListToString(DataEntryManager.ObjectToValueList(Me.grdSettings.Item(e.ColumnIndex, e.RowIndex).Value, currEntryConstraint), currEntryConstraint)
            End If
            Me.grdSettings.EndEdit()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Unlike most handlers here, output and print failures are reported to the user in a message
    ''' box.
    ''' </summary>
    Private Sub tsmGridOutput_Click(sender As Object, e As EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        Try
            Me.grdSettings.OutputGrid()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Grid Output", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsmPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click
        Try
            Call TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Print this Form", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub tsbClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmClose.Click, tsbClose.Click
        Try
            ' Closes with Cancel. This handler saves nothing itself.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Routes validation messages to the status strip. An empty message clears it, and a failure to
    ''' show a message is ignored.
    ''' </summary>
    Private Sub DisplayStatus(msg As String)
        Try
            Me.SSManager.setStatusMessage(msg)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Toolbar buttons and their matching menu items get the same icons. Only the toolbar buttons
    ''' receive tooltips.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        Me.tsbReset.ToolTipText = "Reset to defaults - [Ctrl+F1]"
        Me.tsbReset.Image = TELTANORGlobal.GetTELTANORIcon("icoREFRESH24").ToBitmap
        Me.tsbSave.ToolTipText = "Save and Stay [F9]"
        Me.tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsbClose.ToolTipText = "Close [F12]"
        Me.tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        Me.tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap
        Me.tsbPrintForm.ToolTipText = "Print this Form [F11]"
        Me.tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbGridOutput.ToolTipText = "Grid Output - [Shift+F11]"
        Me.tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoREFRESH24").ToBitmap
        Me.tsmSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsmSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap
        Me.tsmPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
    End Sub


    Private Sub tsbReset_Click(sender As Object, e As EventArgs) Handles tsbReset.Click, tsmReset.Click
        ' Replaces CurrInfo with what DataEntryManager supplies as the reset set for the calling
        ' form, then rebuilds the grid from a clone with DisplayingData raised, as Launch does.
        ' This handler has no Try, so a failure here is not swallowed.
        Me.CurrInfo = DataEntryManager.ResetDataEntryConstraintDataFormMappingInfoForDataForm(Me.CallingForm)
        Me.DisplayingData = True
        DisplayData(sender, e, Me.CurrClonedInfo)
        Me.DisplayingData = False
    End Sub

    ''' <summary>
    ''' True only while DisplayData runs from Launch or Reset. The scope combo handler reads it.
    ''' </summary>
    Private DisplayingData As Boolean
    ''' <summary>
    ''' Created as a field initialiser, which runs before the constructor body, so the constructor
    ''' can configure it.
    ''' </summary>
    Private SSManager As New TELTANORNetBase.TELTANORStatusStripManager(Me)

    Private Sub dlgConfigureDataEntryLimits_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Stores the dialog's window settings on every close, whichever button or action
            ' closed it.
            TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
        Catch
        End Try
    End Sub
    Private Sub dlgConfigureDataEntryLimits_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Restores the window settings that the FormClosing handler stores. Any failure is
            ' ignored.
            TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 1083, 585, "")
        Catch
        End Try
    End Sub


End Class
