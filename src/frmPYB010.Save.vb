' Builds, restores and saves the layout of the pay batch grid, and drives saving its rows back
' through the server socket. SetupGridSettingsOption1 rebuilds qgrdBatches for profile 1 and binds
' it to dtPayBatchTran. It uses a batch drop-down fed from a copy of dtPayBatch, a site drop-down,
' read-only status, date, time and ID columns, and an Action button column. The Save click
' branches on _CurrentProfile: profiles "0" and "1" add each row whose status is "New", and
' profile "2" adds or modifies rows by their RowChanged flag, then reloads the profile and clears
' _IsDirty on success. SaveData sends one command chosen by _Mode and pumps messages until
' _IsProcessing is cleared, which HandleTimeout does after detaching the socket handlers. The
' close button asks to save unsaved changes, and FormClosing stores form and grid settings per
' profile.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Partial Public Class frmPYB010
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The "Action" literal both names the button column and is written as each row's button text.
    ''' "New" marks grid rows to add in profiles 0 and 1 and is the mode passed to UpdatePayBatch
    ''' for added rows. "Mod" is the mode passed for changed rows.
    ''' </summary>
    Private Const _strActionLiteral As String = "Action"
    Private Const _strNewLiteral As String = "New"
    Private Const _strModLiteral As String = "Mod"

#Region " Data Definition "
    ''' <summary>
    ''' The batch grid is bound to this table in SetupGridSettingsOption1, so its column names must
    ''' match the DataPropertyName values set there.
    ''' </summary>
    Private dtPayBatchTran As DataTable = New DataTable("dtPayBatchTran")
    ''' <summary>
    ''' Source of the batch drop-down; the grid setup works on a copy, so the blank row it adds
    ''' never lands in this table.
    ''' </summary>
    Public dtPayBatch As DataTable = New DataTable("dtPayBatch")
    Private booRecordExists As Boolean = False

    Private _CurrentRow As Integer = -1
    ''' <summary>
    ''' Stays -1 until a profile 2 save records the grid's current row before the grid is rebuilt.
    ''' </summary>
    Private holdrowindex As Integer = -1
#End Region

#Region " Procedures "
    ''' <summary>
    ''' Rebuilds the grid from scratch for profile 1 and always returns an empty string.
    ''' </summary>
    Private Function SetupGridSettingsOption1() As String

        With qgrdBatches
            ' DataSource is dropped first so the Rows and Columns collections can be cleared. Any
            ' exception is swallowed, and the clear calls after the failing one in this block are
            ' skipped.
            Try
                .DataSource = Nothing
                .Rows.Clear()
                .Columns.Clear()
                .ClearGrid()
            Catch ex As Exception

            End Try

            .AutoGenerateColumns = False ' This is important because the default is true, the grid will automatically add all columns in the data source. 
            'otherwise, all columns will display as can be seen at the default view at design-time. 
            'https://stackoverflow.com/questions/37231535/dropdown-list-in-column-datagridview
            Dim myDataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()
            Dim copyOfdtPayBatch As DataTable = dtPayBatch.Copy()
            Dim myNewRow As DataRow
            ' Every column of the blank row is set by name, with Date.MinValue for the dates, so
            ' the copied table must contain each of these columns or the DataRow indexer throws.
            myNewRow = copyOfdtPayBatch.NewRow()
            myNewRow("PbcRefDist") = ""
            myNewRow("PbcRefYear") = ""
            myNewRow("PbcNo") = ""
            myNewRow("PbcDesc") = ""
            myNewRow("PbcPaySched") = ""
            myNewRow("PbcPayrollBeg") = ""
            myNewRow("PbcPayrollEnd") = ""
            myNewRow("PbcStatus") = ""
            myNewRow("PbcDateOpen") = Date.MinValue
            myNewRow("PbcDateClosed") = Date.MinValue
            myNewRow("PbcDateReleased") = Date.MinValue
            myNewRow("PbcDateProcessed") = Date.MinValue
            myNewRow("PbcDateMod") = Date.MinValue
            myNewRow("PbcTimeOpen") = ""
            myNewRow("PbcTimeClosed") = ""
            myNewRow("PbcTimeReleased") = ""
            myNewRow("PbcTimeProcessed") = ""
            myNewRow("PbcTimeMod") = ""
            myNewRow("PbcIdOpen") = ""
            myNewRow("PbcIdClosed") = ""
            myNewRow("PbcIdReleased") = ""
            myNewRow("PbcIdProcessed") = ""
            myNewRow("PbcIdMod") = ""
            myNewRow("PbcRecord") = ""
            myNewRow("ComboboxDesc") = ""
            myNewRow("RowChanged") = ""

            copyOfdtPayBatch.Rows.Add(myNewRow)

            ' Sorting ascending on ComboboxDesc puts the blank entry, whose description is empty,
            ' first in the list. Because the cell stores PbcNo, picking it stores an empty batch
            ' number.
            copyOfdtPayBatch.DefaultView.Sort = "ComboboxDesc asc"
            myDataGridViewComboBoxColumn.DataSource = copyOfdtPayBatch
            myDataGridViewComboBoxColumn.DisplayMember = "ComboboxDesc"
            myDataGridViewComboBoxColumn.ValueMember = "PbcNo"
            myDataGridViewComboBoxColumn.SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Add(myDataGridViewComboBoxColumn)

            ' Columns are named by position right after each Add, so indexes 0, 1, 8, 9, 12, 15
            ' and 18 depend on the add order. Inserting a column earlier would shift them and
            ' rename the wrong columns.
            .Columns(0).Name = "PbsNo"
            .Columns("PbsNo").HeaderText = "Batch"
            .Columns("PbsNo").Width = 200
            Dim cmbColumnSite As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()

            ' Site cells store the KeyCol value and show ComboBoxDescription.
            cmbColumnSite.DataSource = _PayLocationDataTable
            cmbColumnSite.DisplayMember = "ComboBoxDescription"
            cmbColumnSite.ValueMember = "KeyCol"

            cmbColumnSite.SortMode = DataGridViewColumnSortMode.Automatic

            .Columns.Add(cmbColumnSite)
            .Columns(1).Name = "PbsSite"
            .Columns("PbsSite").HeaderText = "Site"
            .Columns("PbsSite").Width = 200

            .Columns.Add("PbcPaySched", "Pay Schedule")
            .Columns("PbcPaySched").ReadOnly = True
            .Columns("PbcPaySched").Width = 45
            .Columns.Add("PbcPayrollBeg", "Payroll Begin")
            .Columns("PbcPayrollBeg").ReadOnly = True
            .Columns("PbcPayrollBeg").Width = 45
            .Columns.Add("PbcPayrollEnd", "Payroll End")
            .Columns("PbcPayrollEnd").ReadOnly = True
            .Columns("PbcPayrollEnd").Width = 45

            .Columns.Add("PbsStatus", "Status")
            .Columns("PbsStatus").ReadOnly = True
            .Columns("PbsStatus").Width = 60

            .Columns.Add("PbsBalanceFlag", "Balance Flag")
            .Columns("PbsBalanceFlag").ReadOnly = True
            .Columns("PbsBalanceFlag").Visible = False

            .Columns.Add("PbsType", "Type")
            .Columns("PbsType").ReadOnly = True
            .Columns("PbsType").Visible = False

            Dim ActionColumn As DataGridViewButtonColumn = New DataGridViewButtonColumn()
            .Columns.Add(ActionColumn)
            .Columns(8).Name = _strActionLiteral
            .Columns(_strActionLiteral).HeaderText = _strActionLiteral
            .Columns(_strActionLiteral).Width = 50
            ' In view mode the Action column is only hidden, not removed, so the lookups by
            ' _strActionLiteral below and in the save click still find it.
            If formMode = DATA_FORM_MODE.VIEW_MODE Then
                .Columns(_strActionLiteral).Visible = False
            End If

            Dim DateOpenColumn As New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
            .Columns.Add(DateOpenColumn)
            .Columns(9).Name = "PbsDateOpen"
            .Columns("PbsDateOpen").HeaderText = "Date Open"
            .Columns("PbsDateOpen").ReadOnly = True
            .Columns("PbsDateOpen").Visible = True
            .Columns("PbsDateOpen").DefaultCellStyle.Format = "MM/dd/yyyy"
            .Columns("PbsDateOpen").Width = 75

            .Columns.Add("PbsTimeOpen", "Time Open")
            .Columns("PbsTimeOpen").ReadOnly = True
            .Columns("PbsTimeOpen").Width = 75

            .Columns.Add("PbsIdOpen", "ID Open")
            .Columns("PbsIdOpen").ReadOnly = True
            .Columns("PbsIdOpen").Width = 75

            Dim DateClosedColumn As New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
            .Columns.Add(DateClosedColumn)
            .Columns(12).Name = "PbsDateClosed"
            .Columns("PbsDateClosed").HeaderText = "Date Closed"
            .Columns("PbsDateClosed").ReadOnly = True
            .Columns("PbsDateClosed").Visible = True
            .Columns("PbsDateClosed").DefaultCellStyle.Format = "MM/dd/yyyy"
            .Columns("PbsDateClosed").Width = 75

            .Columns.Add("PbsTimeClosed", "Time Closed")
            .Columns("PbsTimeClosed").ReadOnly = True
            .Columns("PbsTimeClosed").Width = 75

            .Columns.Add("PbsIdClosed", "ID Closed")
            .Columns("PbsIdClosed").ReadOnly = True
            .Columns("PbsIdClosed").Width = 75

            Dim DateReleasedColumn As New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
            .Columns.Add(DateReleasedColumn)
            .Columns(15).Name = "PbsDateReleased"
            .Columns("PbsDateReleased").HeaderText = "Date Released"
            .Columns("PbsDateReleased").ReadOnly = True
            .Columns("PbsDateReleased").Visible = True
            .Columns("PbsDateReleased").DefaultCellStyle.Format = "MM/dd/yyyy"
            .Columns("PbsDateReleased").Width = 75

            .Columns.Add("PbsTimeReleased", "Time Released")
            .Columns("PbsTimeReleased").ReadOnly = True
            .Columns("PbsTimeReleased").Width = 75

            .Columns.Add("PbsIdReleased", "ID Released")
            .Columns("PbsIdReleased").ReadOnly = True
            .Columns("PbsIdReleased").Width = 75

            Dim DateProcessedColumn As New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
            .Columns.Add(DateProcessedColumn)
            .Columns(18).Name = "PbsDateProcessed"
            .Columns("PbsDateProcessed").HeaderText = "Date Processed"
            .Columns("PbsDateProcessed").ReadOnly = True
            .Columns("PbsDateProcessed").Visible = True
            .Columns("PbsDateProcessed").DefaultCellStyle.Format = "MM/dd/yyyy"
            .Columns("PbsDateProcessed").Width = 75

            .Columns.Add("PbsTimeProcessed", "Time Processed")
            .Columns("PbsTimeProcessed").ReadOnly = True
            .Columns("PbsTimeProcessed").Width = 75

            .Columns.Add("PbsIdProcessed", "ID Processed")
            .Columns("PbsIdProcessed").ReadOnly = True
            .Columns("PbsIdProcessed").Width = 75

            .Columns.Add("PbsRecord", "PbsRecord")
            .Columns("PbsRecord").Visible = False

            ' With AutoGenerateColumns off, only columns given a DataPropertyName below take
            ' values from dtPayBatchTran. The Action column has none, so its text is filled row by
            ' row.
            .DataSource = dtPayBatchTran

            .Columns("PbsNo").DataPropertyName = "PbsNo"
            .Columns("PbsSite").DataPropertyName = "PbsSite"
            .Columns("PbsStatus").DataPropertyName = "PbsStatus"
            .Columns("PbsBalanceFlag").DataPropertyName = "PbsBalanceFlag"
            .Columns("PbsType").DataPropertyName = "PbsType"

            .Columns("PbsDateOpen").DataPropertyName = "PbsDateOpen"
            .Columns("PbsDateClosed").DataPropertyName = "PbsDateClosed"
            .Columns("PbsDateReleased").DataPropertyName = "PbsDateReleased"
            .Columns("PbsDateProcessed").DataPropertyName = "PbsDateProcessed"
            .Columns("PbsTimeOpen").DataPropertyName = "PbsTimeOpen"
            .Columns("PbsTimeClosed").DataPropertyName = "PbsTimeClosed"
            .Columns("PbsTimeReleased").DataPropertyName = "PbsTimeReleased"
            .Columns("PbsTimeProcessed").DataPropertyName = "PbsTimeProcessed"
            .Columns("PbsIdOpen").DataPropertyName = "PbsIdOpen"
            .Columns("PbsIdClosed").DataPropertyName = "PbsIdClosed"
            .Columns("PbsIdReleased").DataPropertyName = "PbsIdReleased"
            .Columns("PbsIdProcessed").DataPropertyName = "PbsIdProcessed"
            .Columns("PbsRecord").DataPropertyName = "PbsRecord"
            .Columns("PbcPaySched").DataPropertyName = "PbcPaySched"
            .Columns("PbcPayrollBeg").DataPropertyName = "PbcPayrollBeg"
            .Columns("PbcPayrollEnd").DataPropertyName = "PbcPayrollEnd"


            ' Restores the layout stored under "frmPYB010Option1", the same key SaveSettings
            ' writes when _CurrentProfile is "1". It runs after the columns exist and the grid is
            ' bound.
            SaveCustomSettings.LoadGridSettings(qgrdBatches, True, False, False, "frmPYB010Option1")


            ' Rows present at this point get read-only batch and site cells and the "Action"
            ' button text. Rows added later keep the columns' editable default.
            For i = 0 To .RowCount - 1
                .Item(0, i).ReadOnly = True
                .Item(1, i).ReadOnly = True
                .Item(_strActionLiteral, i).Value = _strActionLiteral
            Next i

        End With ' qgrdBatches

        ' Profile 1 shows the single-batch actions and hides the "All" variants and the Save menu
        ' item; copy is disabled in both the toolbar and the menu.
        mnuActionClose.Visible = True
        mnuActionOpen.Visible = True
        mnuActionOpenAll.Visible = False
        mnuActionRelease.Visible = True
        mnuActionReleaseAll.Visible = False
        mnuActionReOpen.Visible = True
        mnuActionSave.Visible = False
        tlStrpBttnCopy.Enabled = False
        tsmCopy.Enabled = False

        Return ""

    End Function

    Private Sub LoadHardCodedDropDowns(Optional ByVal booUpdateSysID As Boolean = False)

    End Sub

    Private Sub tlStrpBttnClose_Click(sender As Object, e As System.EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click, tlStrpBttnClose.Click
        ' Cancel keeps the form open, and so does Yes when the save fails. No closes without saving.
        If _IsDirty Then
            Dim msgres As DialogResult
            msgres = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If msgres = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            If msgres = System.Windows.Forms.DialogResult.Yes Then
                tlStrpBttnSave_Click(sender, e)
                ' The save click clears _IsDirty only when _booSaveSuccessful is set. A save
                ' stopped by VerifyData0 or VerifyData2, or one that fails, leaves it True.
                If _IsDirty Then Exit Sub
            End If
        End If

        Me.Close()
    End Sub

    Public Sub ClearField()


    End Sub

    ''' <summary>
    ''' Every exception from saving settings is caught, so a settings failure never stops the form
    ''' from closing.
    ''' </summary>
    Private Sub frmPYC010_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            SaveSettings()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SaveSettings()
        ' Both branches end with QSSXDSProxy.UpdateSettings. When ClearSettingsOnExit is set, the
        ' form and grid settings calls are skipped entirely.
        If ClearSettingsOnExit = True Then
            QSSXDSProxy.AddSettingsUpdate("", "", "", True, False)
            QSSXDSProxy.UpdateSettings()
        Else
            SaveCustomSettings.SaveFormSettings(Me, "")

            Try
                ' The grid layout key follows the profile ("0", "1" or "2"); any other profile
                ' saves no grid layout. A grid error is swallowed, so UpdateSettings still runs.
                Select Case _CurrentProfile
                    Case "0"
                        SaveCustomSettings.SaveGridSettings(qgrdBatches, True, False, True, "frmPYB010Option0")
                    Case "1"
                        SaveCustomSettings.SaveGridSettings(qgrdBatches, True, False, True, "frmPYB010Option1")
                    Case "2"
                        SaveCustomSettings.SaveGridSettings(qgrdBatches, True, False, True, "frmPYB010Option2")
                End Select
            Catch ex As Exception

            End Try
            QSSXDSProxy.UpdateSettings()

        End If
    End Sub

    ''' <summary>
    ''' Detaches the three handlers SaveData attaches, each in its own Try so one failure doesn't
    ''' block the rest, including this handler itself. Clearing _IsProcessing then ends SaveData's
    ''' wait loop.
    ''' </summary>
    Private Sub HandleTimeout(sender As Object)

        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        _IsProcessing = False
        DisplayMsg("Server timed out")

    End Sub

    ''' <summary>
    ''' Performs the same three detachments as HandleTimeout, but leaves _IsProcessing and the
    ''' status message untouched.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Writes through _SSManager, which exists only once SetUpStatusStrips has run in the
    ''' constructor.
    ''' </summary>
    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(sender As Object, e As EventArgs) Handles tsmPrintScreen.Click, tlStrpBttnPrtScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub
#End Region

#Region " Methods "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUpStatusStrips()
    End Sub

    Private Sub SetUpStatusStrips()
        ' The status strip manager is created here, after InitializeComponent, so the form's
        ' controls exist when it is set up.
        _SSManager = New TELTANORStatusStripManager(Me)

        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.DISPLAY_MODE, DATA_FORM_MODE.VIEW_MODE)
    End Sub

#End Region

    Private Sub tlStrpBttnSave_Click(sender As System.Object, e As System.EventArgs) Handles tsmSave.Click, tlStrpBttnSave.Click
        ' Any exception from child validation is ignored and its result is not checked, so only
        ' VerifyData0 or VerifyData2 can stop the save.
        Try
            Me.ValidateChildren()
        Catch ex As Exception

        End Try

        Select Case _CurrentProfile
            Case "0", "1"
                If VerifyData0() = False Then
                    Exit Sub
                End If

                ' Only rows whose PbsStatus cell reads "New" are sent, one AddPayBatchSites call
                ' per row; all other rows are left alone.
                For i = 0 To qgrdBatches.RowCount - 1

                    If qgrdBatches.Item("PbsStatus", i).Value.ToString = _strNewLiteral Then 'New Record Needs to be added.
                        AddPayBatchSites(_MySocketProxy, i)
                    End If
                Next i

                ' On success, profile "1" reloads through LoadProfile1 and profile "0" through
                ' LoadProfile0, then the dirty flag is cleared.
                If _booSaveSuccessful = True Then
                    Select Case _CurrentProfile
                        Case "1"
                            LoadProfile1()
                        Case Else
                            LoadProfile0()
                    End Select
                    _IsDirty = False
                    DisplayMsg("Add Complete")
                End If

                ' The button text is rewritten on every row after the adds, whether or not the
                ' save succeeded.
                With qgrdBatches
                    For i As Integer = 0 To .RowCount - 1
                        .Item(_strActionLiteral, i).Value = _strActionLiteral
                    Next i
                End With


            Case "2"


                If VerifyData2(-1) = False Then
                    Exit Sub
                End If
                ' RowChanged drives each row: "A" is inserted with the "New" mode, "Y" is updated
                ' with the "Mod" mode, and any other value is skipped.
                For i = 0 To qgrdBatches.RowCount - 1
                    Dim strChanged As String
                    strChanged = qgrdBatches.Item("RowChanged", i).Value.ToString
                    Select Case strChanged
                        Case "A" 'Add the new record here
                            UpdatePayBatch(_MySocketProxy, _strNewLiteral, i)
                            If _booSaveSuccessful = True Then
                                ' After a successful insert, the batch is read back by its PbcNo
                                ' for TELTANORClass.UserYear, and the grid is rebuilt with the
                                ' profile 2 layout.
                                GetPayBatch(_MySocketProxy, TELTANORClass.UserYear, qgrdBatches.Item("PbcNo", i).Value.ToString)
                                ' Only a non-negative RowIndex overwrites holdrowindex, so an
                                ' earlier saved position survives when no row is current.
                                If qgrdBatches.RowIndex > -1 Then holdrowindex = qgrdBatches.RowIndex
                                SetupGridSettingsOption2()
                            End If
                        Case "Y"
                            UpdatePayBatch(_MySocketProxy, _strModLiteral, i)
                        Case Else
                    End Select
                Next i

                ' Profile 2 is reloaded and the success message shown only if _booSaveSuccessful
                ' is still True after the loop.
                If _booSaveSuccessful = True Then
                    LoadProfile2()
                    _IsDirty = False
                    DisplayMsg("Update Complete")
                End If
        End Select

        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns an empty string when ValidateChildren or VerifyData fails, before anything is sent.
    ''' Otherwise it returns strError after the server round trip.
    ''' </summary>
    Private Function SaveData(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy) As String


        If ValidateChildren() = False Then
            Return ""
        End If

        If VerifyData() = False Then
            Return ""
        End If

        _booSaveSuccessful = False
        Dim MyRecord As TELTANORSystem.Databases.PERPAY.M_PAY_BATCH_DEF = Nothing

        Dim StrMethodNumber As String = ""
        Dim StrFunctionNumber As String = ""
        ' All three modes use function "21", and the method number follows _Mode: "1" gives "04",
        ' "2" gives "05", and "3" gives "06". Any other mode leaves both numbers empty.
        Select Case _Mode
            Case "1" 'add mode
                StrMethodNumber = "04"
                StrFunctionNumber = "21"
            Case "2" 'delete mode
                StrMethodNumber = "05"
                StrFunctionNumber = "21"
            Case "3"
                StrMethodNumber = "06"
                StrFunctionNumber = "21"
        End Select

        Dim strError As String = Nothing 'this is the return string
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        ' HandleTimeout and remDatabaseEventHandles detach these handlers. Attaching them again
        ' without detaching would make ProcessPYBReturn run twice for each event.
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        SocketProxy = SearchSocket
        ' TaskInfo must be set before SCmdInfo is built, because the command info takes
        ' SocketProxy.TaskInfo as its first argument.
        SocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRUTL", "GENERAL")

        Dim SCmdInfo As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(SocketProxy.TaskInfo, StrMethodNumber, StrFunctionNumber, "00", "N", MyRecord.AsString(_MySocketProxy.ServerDataType))

        ' The flag is raised before the send, so a handler that clears it during the exchange,
        ' such as HandleTimeout, is not overwritten afterwards.
        _IsProcessing = True
        With SocketProxy
            .CommandInfo = SCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With


        ' DoEvents keeps the form processing messages while waiting, so other clicks can run
        ' during the wait. The loop ends only when something sets _IsProcessing to False, such as
        ' HandleTimeout.
        While _IsProcessing = True
            System.Windows.Forms.Application.DoEvents()
        End While


        ' On success, only mode "1" shows a message; modes "2" and "3" show none. On failure, each
        ' of the three modes shows its own message.
        If _booSaveSuccessful = True Then
            _IsDirty = False
            Select Case _Mode
                Case "1" 'add mode
                    DisplayMsg("Update Complete")
                Case "2" 'delete mode

                Case "3"

            End Select
        Else
            Select Case _Mode
                Case "1" 'add mode
                    DisplayMsg("Update Failed")
                Case "2"
                    DisplayMsg("Record Add Failed")
                Case "3"
                    DisplayMsg("Record Delete Failed")
            End Select
        End If

        Return strError

    End Function

End Class
