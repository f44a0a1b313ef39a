' Handles the toolbar and menu actions of a grid that lists either pay batches (Pbc columns in
' dtPayBatch, profile "2") or pay batch sites (Pbs columns in dtPayBatchTran, profiles "0" and
' "1"). It also exchanges batch records with a server through a socket proxy. Every server call
' follows the same sequence: switch _SCB to record caching, reset its records, attach
' ProcessPYBReturn and HandleTimeout, send one ServerCommandInfo, then pump Application.DoEvents
' until _IsProcessing turns False. The fetch methods then sort the filled table and accept its
' changes, so freshly loaded rows do not count as pending edits.
Imports System.Text
Imports TELTANORSystem.Collections
Imports TELTANORSystem.Logging
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.Prefs
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.BusinessLogic
Imports TELTANORSystem.Databases.PERPAY

Partial Public Class frmPYB010
    Inherits System.Windows.Forms.Form


#Region "Clicks and Change Events"
    ''' <summary>
    ''' Always succeeds; no grid content is checked here.
    ''' </summary>
    Private Function VerifyData() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Checks only site rows whose status equals _strNewLiteral and stops at the first one missing
    ''' a batch number or site, showing one message. Rows loaded with any other status are not
    ''' checked.
    ''' </summary>
    Private Function VerifyData0() As Boolean

        Dim i As Integer

        For i = 0 To Me.qgrdBatches.RowCount - 1
            ' DBNull cells convert to an empty string through ToString, so a blank cell fails the
            ' check the same way as an empty value.
            If Me.qgrdBatches.Item("PbsStatus", i).Value.ToString = (_strNewLiteral) Then
                If Me.qgrdBatches.Item("PbsNo", i).Value.ToString = ("") Then
                    DisplayMsg("Batch Number is required.")
                    Return False
                End If
                If Me.qgrdBatches.Item("PbsSite", i).Value.ToString = "" AndAlso _
                   Me.qgrdBatches.Item("PbsSite", i).Value.ToString = "" Then
                    DisplayMsg("Site is required.")
                    Return False
                End If
            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' Validates batch rows. An index of -1 checks every grid row; any other index checks only that
    ''' row. For example, 3 sets both bounds to 3. The first row missing a number or description
    ''' shows a message and returns False.
    ''' </summary>
    Private Function VerifyData2(ByVal intRowIndex As Integer) As Boolean
        Dim intFirstRow As Integer
        Dim intLastRow As Integer
        Dim i As Integer

        If intRowIndex = -1 Then
            intFirstRow = 0
            intLastRow = Me.qgrdBatches.RowCount - 1
        Else
            intFirstRow = intRowIndex
            intLastRow = intRowIndex
        End If

        For i = intFirstRow To intLastRow
            If Me.qgrdBatches.Item("PbcNo", i).Value.ToString = ("") Then
                DisplayMsg("Batch Number is required.")
                Return False
            End If
            If Me.qgrdBatches.Item("PbcDesc", i).Value.ToString = ("") Then
                DisplayMsg("Description is required.")
                Return False
            End If
        Next

        Return True
    End Function
    ''' <summary>
    ''' Opens the copy dialog modally and hands it this form, so the dialog can act on the grid's
    ''' owner. The open-all menu item is wired to the same handler.
    ''' </summary>
    Private Sub tlStrpBttnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles mnuActionOpenAll.Click, tlStrpBttnCopy.Click, tsmCopy.Click
        Dim frmDialog As frmPYB010Copy
        frmDialog = New frmPYB010Copy
        frmDialog.callingform = Me
        frmDialog.ShowDialog()
    End Sub
    ''' <summary>
    ''' Appends a blank row to the table that matches the current profile, then puts the first row
    ''' with an empty number into edit mode. If an older row already has an empty number, that older
    ''' row is the one that gets focus, not the new row.
    ''' </summary>
    Private Sub tlStrpBttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles tsmAddRow.Click, tlStrpBttnAdd.Click

        Dim drTemp, Newrow As DataRow
        Dim i As Integer

        ' Profiles "0" and "1" build identical site rows; any other value adds no row, but the
        ' action column and the dirty flag below are still set.
        Select Case _CurrentProfile
            Case "0"
                Newrow = dtPayBatchTran.NewRow
                Newrow("PbsRefDist") = UserDiNo
                Newrow("PbsRefYear") = UserYear
                Newrow("PbsNo") = ""
                Newrow("PbsSite") = UserSite
                ' New site rows start in the new-literal status, so the checks in VerifyData0
                ' apply to them.
                Newrow("PbsStatus") = _strNewLiteral
                Newrow("PbsBalanceFlag") = ""
                Newrow("PbsType") = ""
                ' Date.MinValue fills the date columns as a placeholder until real open, close,
                ' release and process dates are set.
                Newrow("PbsDateOpen") = Date.MinValue
                Newrow("PbsDateClosed") = Date.MinValue
                Newrow("PbsDateReleased") = Date.MinValue
                Newrow("PbsDateProcessed") = Date.MinValue
                Newrow("PbsTimeOpen") = ""
                Newrow("PbsTimeClosed") = ""
                Newrow("PbsTimeReleased") = ""
                Newrow("PbsTimeProcessed") = ""
                Newrow("PbsIdOpen") = ""
                Newrow("PbsIdClosed") = ""
                Newrow("PbsIdReleased") = ""
                Newrow("PbsIdProcessed") = ""
                Newrow("PbsRecord") = ""

                dtPayBatchTran.Rows.Add(Newrow)
                For i = 0 To Me.qgrdBatches.RowCount - 1
                    If Trim(Me.qgrdBatches.Item("PbsNo", i).Value.ToString) = "" Then
                        Me.qgrdBatches.CurrentCell = Me.qgrdBatches.Item("PbsNo", i)
                        Me.qgrdBatches.BeginEdit(False)
                        Exit For
                    End If
                Next
            Case "1"
                Newrow = dtPayBatchTran.NewRow
                Newrow("PbsRefDist") = UserDiNo
                Newrow("PbsRefYear") = UserYear
                Newrow("PbsNo") = ""
                Newrow("PbsSite") = UserSite
                Newrow("PbsStatus") = _strNewLiteral
                Newrow("PbsBalanceFlag") = ""
                Newrow("PbsType") = ""
                Newrow("PbsDateOpen") = Date.MinValue
                Newrow("PbsDateClosed") = Date.MinValue
                Newrow("PbsDateReleased") = Date.MinValue
                Newrow("PbsDateProcessed") = Date.MinValue
                Newrow("PbsTimeOpen") = ""
                Newrow("PbsTimeClosed") = ""
                Newrow("PbsTimeReleased") = ""
                Newrow("PbsTimeProcessed") = ""
                Newrow("PbsIdOpen") = ""
                Newrow("PbsIdClosed") = ""
                Newrow("PbsIdReleased") = ""
                Newrow("PbsIdProcessed") = ""
                Newrow("PbsRecord") = ""
                dtPayBatchTran.Rows.Add(Newrow)
                For i = 0 To Me.qgrdBatches.RowCount - 1
                    If Trim(Me.qgrdBatches.Item("PbsNo", i).Value.ToString) = "" Then
                        Me.qgrdBatches.CurrentCell = Me.qgrdBatches.Item("PbsNo", i)
                        Me.qgrdBatches.BeginEdit(False)
                        Exit For
                    End If
                Next
            Case "2"
                drTemp = dtPayBatch.NewRow
                drTemp("PbcRefDist") = UserDiNo
                drTemp("PbcRefYear") = UserYear
                drTemp("PbcNo") = ""
                ' Asks the server for the next batch number. The number is used only when
                ' GetOdometer leaves _NextOdometer non-empty; otherwise the user types it.
                GetOdometer(_MySocketProxy)
                If _NextOdometer <> "" Then
                    drTemp("PbcNo") = _NextOdometer
                End If
                drTemp("PbcDesc") = ""
                drTemp("PbcPaySched") = ""
                drTemp("PbcPayrollBeg") = ""
                drTemp("PbcPayrollEnd") = ""
                drTemp("PbcStatus") = _strNewLiteral
                drTemp("PbcDateOpen") = Date.MinValue
                drTemp("PbcDateClosed") = Date.MinValue
                drTemp("PbcDateReleased") = Date.MinValue
                drTemp("PbcDateProcessed") = Date.MinValue
                drTemp("PbcDateMod") = Date.MinValue
                drTemp("PbcTimeOpen") = ""
                drTemp("PbcTimeClosed") = ""
                drTemp("PbcTimeReleased") = ""
                drTemp("PbcTimeProcessed") = ""
                drTemp("PbcTimeMod") = ""
                drTemp("PbcIdOpen") = ""
                drTemp("PbcIdClosed") = ""
                drTemp("PbcIdReleased") = ""
                drTemp("PbcIdProcessed") = ""
                drTemp("PbcIdMod") = ""
                drTemp("PbcRecord") = ""
                ' Marks the row as added, apparently so later processing can tell it from rows
                ' that came from the server.
                drTemp("RowChanged") = "A"
                dtPayBatch.Rows.Add(drTemp)
                For i = 0 To Me.qgrdBatches.RowCount - 1
                    If Trim(Me.qgrdBatches.Item("PbcNo", i).Value.ToString) = "" Then
                        Me.qgrdBatches.CurrentCell = Me.qgrdBatches.Item("PbcNo", i)
                        Me.qgrdBatches.BeginEdit(False)
                        Exit For
                    End If
                Next

        End Select

        ' Resets the action column on every grid row, not just the new one, to the action literal.
        For i = 0 To Me.qgrdBatches.RowCount - 1
            Me.qgrdBatches.Item(_strActionLiteral, i).Value = _strActionLiteral
        Next

        ' Marks the form as holding unsaved changes.
        _IsDirty = True
    End Sub
    ''' <summary>
    ''' Shows the pyb100 report. An open report form showing a different selection is closed first,
    ''' so it is reloaded instead of reused. Each step has its own Try, so a failure shows a message
    ''' and the next step still runs.
    ''' </summary>
    Private Sub tlsbReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles tlsbReport.Click
        Try
            ' code for doing the report
            If frmReport.Visible AndAlso frmReport.selTree <> "pyb100" Then frmReport.Close()
            Call frmReport.LoadSelection("pyb100")
        Catch exc As Exception
            MsgBox("problem setting up frmreport")
        End Try

        Try
            CloseProgress()
        Catch exc As Exception
            MsgBox("problem closing progress")
        End Try
        Try

            frmReport.Show()

        Catch exc As Exception
            MsgBox("problem doing application.run frmreport")
        End Try
    End Sub
    ''' <summary>
    ''' Any key press on the form clears the message area, so an old validation message disappears
    ''' as soon as the user types.
    ''' </summary>
    Private Sub Form_Keypreview(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
       Handles Me.KeyPress
        DisplayMsg("")
    End Sub

    ''' <summary>
    ''' DefaultButton2 makes No the default answer. Only Yes sets the flag; answering No sets it
    ''' back to False, cancelling an earlier Yes.
    ''' </summary>
    Private Sub mnuClearSettings_Click(sender As Object, e As EventArgs) _
       Handles mnuClearSettings.Click
        Dim strMessage As New StringBuilder
        strMessage.AppendLine("This action will delete all your custom settings for this application.")
        strMessage.AppendLine("Are you sure you want to proceed?")
        ClearSettingsOnExit = (MsgBox(strMessage.ToString, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirm Settings Deletion") = MsgBoxResult.Yes)
    End Sub
    Private Sub tsbSaveAndNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Enables or disables the add and save toolbar buttons and the add-row menu item together. The
    ''' save menu item is set disabled whatever the argument.
    ''' </summary>
    Private Function DisableEnableRuleButtons(ByVal value As Boolean) As String

        tsmAddRow.Enabled = value
        tlStrpBttnAdd.Enabled = value
        tlStrpBttnSave.Enabled = value
        tsmSave.Enabled = False
        Return ""

    End Function
    ''' <summary>
    ''' Passes the grid to its own output routine for printing or export.
    ''' </summary>
    Private Sub tsbGridoutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles tsmPrintGrid.Click, tsbGridoutput.Click
        qgrdBatches.OutputGrid()
    End Sub
#End Region


#Region "Communication with socket"
    ''' <summary>
    ''' Requests the next batch number. The search key is the district padded to three digits, then
    ''' the full year from getFullYear, then "PB"; district "7" begins the key with "007".
    ''' </summary>
    Function GetOdometer(ByRef SearchSocket As TELTANORSocketProxy) As String

        Const strTaskID As String = "HRUTL"
        Dim strSearchString As String
        Dim clsSendThisInfo As ServerCommandInfo
        Dim strError As String = Nothing
        ' Cleared first, so a stale number from an earlier call cannot be reused if the reply sets
        ' nothing.
        _NextOdometer = ""

        strSearchString = UserDiNo.PadLeft(3, "0"c) + getFullYear(UserYear) + "PB"

        ' Record caching plus ResetRecords makes this call start with an empty cache rather than
        ' records from the previous request.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        ' Handle the callbacks on command process and receive complete
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        socketproxy = SearchSocket
        socketproxy.TaskInfo = New ServerTaskInfo("HRE", strTaskID, "GENERAL")
        clsSendThisInfo = New ServerCommandInfo(socketproxy.TaskInfo, "12", "01", "00", "N", strSearchString)

        ' The flag must be True before sending, so a fast reply or a timeout that clears it is not
        ' overwritten afterwards.
        _IsProcessing = True
        With socketproxy
            .CommandInfo = clsSendThisInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Blocks this method while keeping the window responsive. Other event handlers, including
        ' this one, can run during the wait, and the loop ends only when something sets
        ' _IsProcessing to False.
        While _IsProcessing
            Application.DoEvents()
        End While

        Return strError

    End Function

    ''' <summary>
    ''' Ends the wait loop on a server timeout, so the caller goes on with whatever was received so
    ''' far.
    ''' </summary>
    Private Sub HandleTimeout()
        _IsProcessing = False
    End Sub
    ''' <summary>
    ''' Loads every batch site for the district and fiscal year into dtPayBatchTran. The table is
    ''' emptied first, so switching years does not mix rows from two years.
    ''' </summary>
    Function GetPayBatchSites(ByRef SearchSocket As TELTANORSocketProxy, ByVal strFiscalYear As String) As String
        Const strTaskID As String = "HRUTL"
        Dim strSearchString As String
        Dim clsSendThisInfo As ServerCommandInfo
        Dim strError As String = Nothing
        Dim tDataView As DataView
        '  added to work with 2yearedit 
        dtPayBatchTran.Rows.Clear()

        strSearchString = UserDiNo.PadLeft(3, "0"c) + getFullYear(strFiscalYear)

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        ' Handle the callbacks on command process and receive complete
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        socketproxy = SearchSocket
        socketproxy.TaskInfo = New ServerTaskInfo("HRE", strTaskID, "GENERAL")
        clsSendThisInfo = New ServerCommandInfo(socketproxy.TaskInfo, "12", "02", "00", "N", strSearchString)

        _IsProcessing = True
        With socketproxy
            .CommandInfo = clsSendThisInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        'sort the datatable
        tDataView = New DataView(dtPayBatchTran)
        ' Orders rows by site, then by batch number.
        tDataView.Sort = "PbsSite, PbsNo asc"
        ' ToTable returns a new DataTable, so the field now points to a different object; anything
        ' holding the old reference keeps the unsorted table.
        dtPayBatchTran = tDataView.ToTable
        ' Marks all loaded rows Unchanged, so they are not treated as additions when changes are
        ' saved.
        dtPayBatchTran.AcceptChanges()
        Return strError
    End Function
    ''' <summary>
    ''' Loads all batches for the district and fiscal year into an emptied dtPayBatch, sorted by
    ''' batch number.
    ''' </summary>
    Function GetPayBatch(ByRef SearchSocket As TELTANORSocketProxy, ByVal strFiscalYear As String) As String

        Const strTaskID As String = "HRUTL"
        Dim strSearchString As String
        Dim clsSendThisInfo As ServerCommandInfo
        Dim strError As String = Nothing
        Dim tDataView As DataView

        ' added to handle 2 year edit 
        dtPayBatch.Rows.Clear()
        strSearchString = UserDiNo.PadLeft(3, "0"c) + getFullYear(strFiscalYear)

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        ' Handle the callbacks on command process and receive complete
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        socketproxy = SearchSocket
        socketproxy.TaskInfo = New ServerTaskInfo("HRE", strTaskID, "GENERAL")
        clsSendThisInfo = New ServerCommandInfo(socketproxy.TaskInfo, "03", "22", "00", "N", strSearchString)

        _IsProcessing = True
        With socketproxy
            .CommandInfo = clsSendThisInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        'so it will sort it before loading it to the grid
        tDataView = New DataView(dtPayBatch)

        tDataView.Sort = "PbcNo asc"
        dtPayBatch = tDataView.ToTable
        dtPayBatch.AcceptChanges()

        Return strError

    End Function
    ''' <summary>
    ''' Same command as the two-argument overload, but the batch number is appended to the search
    ''' key. The table is not cleared first, so the reply is added to the rows already present
    ''' before the sort.
    ''' </summary>
    Function GetPayBatch(ByRef SearchSocket As TELTANORSocketProxy, ByVal strFiscalYear As String, ByVal strBatch As String) As String
        Const strTaskID As String = "HRUTL"
        Dim strSearchString As String
        Dim clsSendThisInfo As ServerCommandInfo
        Dim strError As String = Nothing
        Dim tDataView As DataView
        strSearchString = UserDiNo.PadLeft(3, "0"c) + getFullYear(strFiscalYear) + strBatch

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        ' Handle the callbacks on command process and receive complete
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        socketproxy = SearchSocket
        socketproxy.TaskInfo = New ServerTaskInfo("HRE", strTaskID, "GENERAL")
        clsSendThisInfo = New ServerCommandInfo(socketproxy.TaskInfo, "03", "22", "00", "N", strSearchString)

        _IsProcessing = True
        With socketproxy
            .CommandInfo = clsSendThisInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        tDataView = New DataView(dtPayBatch)

        tDataView.Sort = "PbcNo asc"
        ' Replaces dtPayBatch with a sorted copy, just as in the overload above.
        dtPayBatch = tDataView.ToTable
        dtPayBatch.AcceptChanges()

        Return strError
    End Function
    ''' <summary>
    ''' Asks for one site of one batch. The batch number is right-padded to four characters so the
    ''' site starts at a fixed position; batch "12" with site "S1" gives the suffix "12  S1". The
    ''' table is neither cleared nor sorted here.
    ''' </summary>
    Function GetPayBatchSites(ByRef SearchSocket As TELTANORSocketProxy, ByVal strFiscalYear As String, ByVal strBatch As String, ByVal strSite As String) As String
        Const strTaskID As String = "HRUTL"
        Dim strSearchString As String
        Dim clsSendThisInfo As ServerCommandInfo
        Dim strError As String = Nothing

        ' PadRight does not shorten input, so a batch number longer than four characters shifts
        ' the site to a later position.
        strSearchString = UserDiNo.PadLeft(3, "0"c) + getFullYear(strFiscalYear) + strBatch.PadRight(4, " "c) + strSite

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        ' Handle the callbacks on command process and receive complete
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        socketproxy = SearchSocket
        socketproxy.TaskInfo = New ServerTaskInfo("HRE", strTaskID, "GENERAL")
        clsSendThisInfo = New ServerCommandInfo(socketproxy.TaskInfo, "03", "23", "00", "N", strSearchString)

        _IsProcessing = True
        With socketproxy
            .CommandInfo = clsSendThisInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        Return strError
    End Function
    ''' <summary>
    ''' Sends one grid row to the server as a new batch site with status "O". The row index must
    ''' point to an existing grid row with number and site cells.
    ''' </summary>
    Function AddPayBatchSites(ByRef SearchSocket As TELTANORSocketProxy, ByVal intRow As Integer) As String

        Const strTaskID As String = "HRUTL"
        Dim strTempString As String = ""
        Dim clsSendThisInfo As ServerCommandInfo
        Dim strError As String = Nothing
        Dim typD_PAY_BATCH_SITE As D_PAY_BATCH_SITE

        typD_PAY_BATCH_SITE = New D_PAY_BATCH_SITE
        ' The row's batch number, site, and the user's district and year are each copied into
        ' every numbered variant field of the record.
        typD_PAY_BATCH_SITE.PbsNo = Me.qgrdBatches.Item("PbsNo", intRow).Value.ToString
        typD_PAY_BATCH_SITE.PbsNo2 = Me.qgrdBatches.Item("PbsNo", intRow).Value.ToString
        typD_PAY_BATCH_SITE.PbsRefDist = UserDiNo
        typD_PAY_BATCH_SITE.PbsRefDist2 = UserDiNo
        typD_PAY_BATCH_SITE.PbsRefDist3 = UserDiNo
        typD_PAY_BATCH_SITE.PbsRefYear = UserYear
        typD_PAY_BATCH_SITE.PbsRefYear2 = UserYear
        typD_PAY_BATCH_SITE.PbsRefYear3 = UserYear
        typD_PAY_BATCH_SITE.PbsSite = Me.qgrdBatches.Item("PbsSite", intRow).Value.ToString
        typD_PAY_BATCH_SITE.PbsSite3 = Me.qgrdBatches.Item("PbsSite", intRow).Value.ToString
        typD_PAY_BATCH_SITE.PbsStatus = "O"

        ' Serializes the record in the format the connected server reports through ServerDataType,
        ' and sends that string as the command data.
        strTempString = typD_PAY_BATCH_SITE.AsString(_MySocketProxy.ServerDataType)
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        ' Handle the callbacks on command process and receive complete
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        socketproxy = SearchSocket

        socketproxy.TaskInfo = New ServerTaskInfo("HRE", strTaskID, "GENERAL")
        ' Same task and flags as the fetch calls; only the command codes and the serialized record
        ' differ.
        clsSendThisInfo = New ServerCommandInfo(socketproxy.TaskInfo, "05", "23", "00", "N", strTempString)

        _IsProcessing = True
        With socketproxy
            .CommandInfo = clsSendThisInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        ' Waits for the reply or a timeout the same way as the fetch methods.
        While _IsProcessing
            Application.DoEvents()
        End While

        Return strError
    End Function
#End Region

End Class
