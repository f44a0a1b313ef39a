' Loads the pay batch list into qgrdBatches and tracks which rows the user edits. The
' _booLoadingOption flag stops the change handler from marking rows while data is loading, and
' _CurrentProfile must be "2" for edits to count. Edits set the RowChanged column to "Y" and set
' _IsDirty. Release All and AddCopiedRow both change the data, reload it with GetPayBatch using
' the current row's PbcNo, save the row index in holdrowindex and reapply the grid settings.
Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI

Partial Public Class frmPYB010
    Inherits System.Windows.Forms.Form





#Region "  ************   TELTANORGrid, Custom Code      "

    'this will load the gridview with the profile. 
    Private Function LoadProfile2() As String
        ' The flag makes qgrdBatches_CellValueChanged ignore the value changes caused by the
        ' reload, so loaded rows are not marked as changed.
        _booLoadingOption = True

        GetPayBatch(_MySocketProxy, TELTANORNetBase.TELTANORClass.UserYear)



        mnuProfile3.Checked = True 'set as the checked Profile


        SetupGridSettingsOption2()
        ' The flag is cleared only after the grid settings are applied, so changes made during
        ' setup are not counted as edits either.
        _booLoadingOption = False
        Return ""
    End Function

    Private Sub qgrdBatches_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles qgrdBatches.CellValueChanged

        Try


            DisplayMsg("")

            ' The handler writes to RowChanged itself, which raises this event again. Leaving
            ' early on that column stops the handler from reacting to its own write.
            If qgrdBatches.Columns("RowChanged") IsNot Nothing Then
                If e.ColumnIndex = qgrdBatches.Columns("RowChanged").Index Then 'ignore this column
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        'ignore any modification events if we are not on the right profile
        If _CurrentProfile <> "2" Or _booLoadingOption Then Exit Sub

        ' A row marked "A" keeps that marker and does not set _IsDirty here. A row marked "N"
        ' becomes "Y" on its first edit and stays "Y" after later edits.
        If qgrdBatches("RowChanged", e.RowIndex).Value.ToString = "A" Then
            'new row, do not change value to "Y" from "A"
        Else
            'If user made a change set the changed row column (Y/N)
            qgrdBatches("RowChanged", e.RowIndex).Value = "Y"
            _IsDirty = True
        End If


    End Sub

    Private Sub qgrdBatches_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles qgrdBatches.EditingControlShowing
        With qgrdBatches
            ' This caps the typed length: PbcNo allows 4 characters, and the payroll begin and end
            ' columns allow 2. Other columns keep the editor's default length.
            Select Case .Columns(.CurrentCell.ColumnIndex).Name
                Case "PbcNo"
                    CType(e.Control, TextBox).MaxLength = 4
                Case "PbcPayrollBeg", "PbcPayrollEnd"
                    CType(e.Control, TextBox).MaxLength = 2
            End Select
        End With
    End Sub


    Private Sub mnuActionReleaseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuActionReleaseAll.Click

        ' Release All needs a current batch row: UpdatePayBatch and the reload both read its PbcNo.
        If qgrdBatches.RowIndex < 0 Then Exit Sub
        ' Success is reported through _booSaveSuccessful, not a return value, so the reload runs
        ' only if the update set it.
        UpdatePayBatch(_MySocketProxy, _strGlobalReleaseLiteral, qgrdBatches.RowIndex)
        If _booSaveSuccessful Then

            ' The reload is passed the PbcNo of the current row. Afterwards, holdrowindex keeps
            ' the current index only if a row is selected.
            GetPayBatch(_MySocketProxy, TELTANORNetBase.TELTANORClass.UserYear, qgrdBatches("PbcNo", qgrdBatches.RowIndex).Value.ToString)
            If qgrdBatches.RowIndex > -1 Then
                holdrowindex = qgrdBatches.RowIndex
            End If


            SetupGridSettingsOption2()

            DisplayMsg("Update Complete")
        End If
    End Sub

    Private Sub EnableDisableFields()
        Try
            ' Only view-only and selection modes change any controls. The other case has no
            ' statements, so controls keep whatever state they already had.
            Select Case formMode
                Case DATA_FORM_MODE.VIEW_ONLY, DATA_FORM_MODE.SELECTION

                    qgrdBatches.Editable = False

                    tlStrpBttnAdd.Enabled = False
                    tlStrpBttnCopy.Enabled = False
                    tlStrpBttnSave.Enabled = False

                    tsmAddRow.Enabled = False
                    tsmCopy.Enabled = False
                    tsmSave.Enabled = False

                Case DATA_FORM_MODE.ADD Or DATA_FORM_MODE.EDIT
            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPYB010_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' This brings the form to the front each time it is first shown.
        Activate()
    End Sub

#End Region

#Region "************   TELTANORGrid, Common Code"

#End Region

    Public Function AddCopiedRow(strBatch As String) As String

        ' Every listed column is set to an empty string or Date.MinValue. The batch number is the
        ' only caller-supplied value.
        Dim tblrowtoadd As DataRow = dtPayBatch.NewRow

        tblrowtoadd("PbcRefDist") = TELTANORNetBase.TELTANORClass.UserDiNo
        tblrowtoadd("PbcRefYear") = TELTANORNetBase.TELTANORClass.UserYear
        tblrowtoadd("PbcNo") = strBatch
        tblrowtoadd("PbcDesc") = ""
        tblrowtoadd("PbcPaySched") = ""
        tblrowtoadd("PbcPayrollBeg") = ""
        tblrowtoadd("PbcPayrollEnd") = ""

        tblrowtoadd("PbcStatus") = _strNewLiteral
        tblrowtoadd("PbcDateOpen") = Date.MinValue
        tblrowtoadd("PbcDateClosed") = Date.MinValue
        tblrowtoadd("PbcDateReleased") = Date.MinValue
        tblrowtoadd("PbcDateProcessed") = Date.MinValue
        tblrowtoadd("PbcDateMod") = Date.MinValue

        tblrowtoadd("PbcTimeOpen") = ""
        tblrowtoadd("PbcTimeClosed") = ""
        tblrowtoadd("PbcTimeReleased") = ""
        tblrowtoadd("PbcTimeProcessed") = ""
        tblrowtoadd("PbcTimeMod") = ""

        tblrowtoadd("PbcIdOpen") = ""
        tblrowtoadd("PbcIdClosed") = ""
        tblrowtoadd("PbcIdReleased") = ""
        tblrowtoadd("PbcIdProcessed") = ""
        tblrowtoadd("PbcIdMod") = ""

        tblrowtoadd("PbcRecord") = ""


        ' With "N", the first user edit turns the row to "Y" under the CellValueChanged rule.
        tblrowtoadd("RowChanged") = "N"
        dtPayBatch.Rows.Add(tblrowtoadd)

        With qgrdBatches
            ' This assumes the new row appears last in the grid. BeginEdit(False) opens the editor
            ' without selecting the existing text.
            .CurrentCell = .Item("PbcNo", .RowCount - 1)
            .BeginEdit(False)
        End With

        ' The reload reads PbcNo from whichever row is current after the edit starts.
        GetPayBatch(_MySocketProxy, TELTANORNetBase.TELTANORClass.UserYear, qgrdBatches("PbcNo", qgrdBatches.RowIndex).Value.ToString)
        If qgrdBatches.RowIndex > -1 Then
            holdrowindex = qgrdBatches.RowIndex
        End If

        SetupGridSettingsOption2()
        Return ""
    End Function

End Class
