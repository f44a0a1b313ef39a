' Runs the action menu of a pay batch grid and sends each chosen action to the server as a
' fixed-format command. Clicking an action cell enables menu items from the row's status and shows
' the context menu. A menu click turns the row into a command string and sends it through the
' socket proxy, then pumps messages until _IsProcessing is cleared; _booSaveSuccessful then
' decides whether the grid is reloaded and a message shown. Profiles "0" and "1" act on batch-site
' rows (Pbs columns) through UpdatePayBatchSites, while profile "2" acts on whole batch rows (Pbc
' columns) through UpdatePayBatch.
Option Explicit On
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.DateTimeAttributes
Imports TELTANORSystem.MathHelper
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI

Partial Public Class frmPYB010
    Inherits System.Windows.Forms.Form

#Region " Local Class Variables"
#Region " File Constants "
    ''' <summary>
    ''' Status texts as they appear in the grid's status cells; EnableDisableMenu0 and
    ''' EnableDisableMenu1 compare a row's status against them to choose which actions are enabled.
    ''' </summary>
    Private Const _strCloseLiteral As String = "Closed"
    Private Const _strReleasedLiteral As String = "Released"
    Private Const _strProcessedLiteral As String = "Processed"
    ''' <summary>
    ''' Action words passed as strStatus to the update methods; _strReleaseLiteral is also compared
    ''' against column names in qgrdBatches_CellContentClick.
    ''' </summary>
    Private Const _strReleaseLiteral As String = "Release"
    Private Const _strCloseLiteral2 As String = "Close"
    Private Const _strReOpenLiteral As String = "Reopen"
    Private Const _strGlobalReleaseLiteral As String = "Global Release"
#End Region

#End Region
#Region " Public Methods"

    ''' <summary>
    ''' Builds one batch command from the grid row at intRowIndex and sends it, blocking until the
    ''' reply is handled. The result is reported through _booSaveSuccessful and _updatedrecord, not
    ''' the return value.
    ''' </summary>
    Public Function UpdatePayBatch(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal strStatus As String, ByVal intRowIndex As Integer) As String
        ' Any exception from validating child controls is ignored, so the update goes ahead with
        ' whatever values the grid cells hold.
        Try
            Me.ValidateChildren()
        Catch objException As System.Exception
            'do nothing
        End Try
        Dim strCommand As String = ""
        Dim udtBatch As M_PAY_BATCH = Nothing
        Dim strTransactionNo As String = ""
        Dim strMessageNo As String = ""
        ' Existing batches are rebuilt from the serialized record kept in the row's PbcRecord
        ' cell, changed, and serialized again. The command is a one-letter code, nine spaces, then
        ' the record; Close gives "C" followed by nine spaces and the record with PbcStatus set to
        ' "C".
        Select Case strStatus
            ' Modify copies the four editable columns into the stored record and keeps its status;
            ' like Close, Release and Reopen, it goes out as transaction "04", message "22" and is
            ' told apart only by its leading letter.
            Case _strModLiteral
                udtBatch = udtBatch.FromString(Me.qgrdBatches.Item("PbcRecord", intRowIndex).Value.ToString, _MySocketProxy.ServerDataType)
                udtBatch.PbcDesc = Me.qgrdBatches.Item("PbcDesc", intRowIndex).Value.ToString
                udtBatch.PbcPayrollBeg = Me.qgrdBatches.Item("PbcPayrollBeg", intRowIndex).Value.ToString
                udtBatch.PbcPayrollEnd = Me.qgrdBatches.Item("PbcPayrollEnd", intRowIndex).Value.ToString
                udtBatch.PbcPaySched = Me.qgrdBatches.Item("PbcPaySched", intRowIndex).Value.ToString
                strCommand = "M" & Space(9) & udtBatch.AsString(_MySocketProxy.ServerDataType)
                strTransactionNo = "04"
                strMessageNo = "22"
            Case _strCloseLiteral2  'close
                udtBatch = udtBatch.FromString(Me.qgrdBatches.Item("PbcRecord", intRowIndex).Value.ToString, _MySocketProxy.ServerDataType)
                udtBatch.PbcStatus = "C"
                strCommand = "C" & Space(9) & udtBatch.AsString(_MySocketProxy.ServerDataType)
                strTransactionNo = "04"
                strMessageNo = "22"
            Case _strReleaseLiteral  'release
                udtBatch = udtBatch.FromString(Me.qgrdBatches.Item("PbcRecord", intRowIndex).Value.ToString, _MySocketProxy.ServerDataType)
                udtBatch.PbcStatus = "R"
                strCommand = "R" & Space(9) & udtBatch.AsString(_MySocketProxy.ServerDataType)
                strTransactionNo = "04"
                strMessageNo = "22"
            Case _strReOpenLiteral  'reopen
                udtBatch = udtBatch.FromString(Me.qgrdBatches.Item("PbcRecord", intRowIndex).Value.ToString, _MySocketProxy.ServerDataType)
                udtBatch.PbcStatus = "O"
                strCommand = "O" & Space(9) & udtBatch.AsString(_MySocketProxy.ServerDataType)
                strTransactionNo = "04"
                strMessageNo = "22"
            ' A new batch has no stored record, so it is built from the user's district and year
            ' plus the row's cells. Its number is zero-padded to four characters ("7" becomes
            ' "0007"). It is sent with no letter prefix as transaction "05".
            Case _strNewLiteral, _strOpenLiteral2  'open
                udtBatch.PbcRefDist = UserDiNo
                udtBatch.PbcRefYear = UserYear
                udtBatch.PbcStatus = "O"
                udtBatch.PbcNo = Me.qgrdBatches.Item("PbcNo", intRowIndex).Value.ToString.PadLeft(4, "0"c)
                udtBatch.PbcDesc = Me.qgrdBatches.Item("PbcDesc", intRowIndex).Value.ToString
                udtBatch.PbcPayrollBeg = Me.qgrdBatches.Item("PbcPayrollBeg", intRowIndex).Value.ToString
                udtBatch.PbcPayrollEnd = Me.qgrdBatches.Item("PbcPayrollEnd", intRowIndex).Value.ToString
                udtBatch.PbcPaySched = Me.qgrdBatches.Item("PbcPaySched", intRowIndex).Value.ToString
                strCommand = udtBatch.AsString(_MySocketProxy.ServerDataType)
                strTransactionNo = "05"
                strMessageNo = "22"
            ' Release-all sends a key rather than a record: the district padded to three digits
            ' ("5" becomes "005"), then the full year, then the batch number. udtBatch is not
            ' filled in for this case.
            Case _strGlobalReleaseLiteral 'release all
                strCommand = UserDiNo.PadLeft(3, "0"c)
                strCommand &= getFullYear(UserYear)
                strCommand &= Me.qgrdBatches.Item("PbcNo", intRowIndex).Value.ToString
                strTransactionNo = "09"
                strMessageNo = "03"
        End Select

        ' Keeps the record that was sent so that mnuActionSave_Click can write it back into the
        ' PbcRecord cell after a successful save.
        _updatedrecord = udtBatch
        ' Clears earlier cached records before sending. Both process and receive-complete
        ' notifications go to ProcessPYBReturn, and timeouts go to HandleTimeout.
        With _SCB
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            AddHandler .NotifyProcessCommand, AddressOf ProcessPYBReturn
            AddHandler .NotifyReceiveComplete, AddressOf ProcessPYBReturn
            AddHandler .NotifyServerTimeout, AddressOf HandleTimeout
        End With

        ' The passed proxy is stored in the socketproxy field and always gets the same task info.
        socketproxy = SearchSocket
        socketproxy.TaskInfo = New ServerTaskInfo("HRE", "HRUTL", "GENERAL")
        ' Arguments are the task info, transaction number, message number, "00", "N" and the
        ' command text built above.
        Dim objCommandInfo As New ServerCommandInfo(socketproxy.TaskInfo, strTransactionNo, strMessageNo, "00", "N", strCommand)
        ' Set before sending, so that a reply handled during SendCommand clears a flag that is
        ' already true and ends the wait below.
        _IsProcessing = True
        With socketproxy
            .CommandInfo = objCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        ' Pumps window messages until _IsProcessing turns false. The loop has no limit of its own,
        ' and other UI events can run while it waits.
        Do While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' Read only after the wait. On failure this method shows nothing.
        If _booSaveSuccessful Then
            DisplayMsg("Update Complete")
        End If
        ' Always returns Nothing; callers check _booSaveSuccessful instead.
        Return Nothing
    End Function

    ''' <summary>
    ''' The row comes from the grid's RowIndex, not from a parameter, so the current row must be the
    ''' site being changed. Close, Release and Reopen each build a command, all sent as transaction
    ''' "04", message "23".
    ''' </summary>
    Public Function UpdatePayBatchSites(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal strStatus As String) As String
        ' Any strStatus other than the three handled below leaves strCommand empty, and that empty
        ' command is still sent.
        Dim strCommand As String = ""
        Dim udtBatchSite As D_PAY_BATCH_SITE = Nothing
        ' Each case parses the site record from the row's PbsRecord cell, sets PbsStatus to C, R
        ' or O, and prefixes the same letter and nine spaces.
        Select Case strStatus
            Case _strCloseLiteral2  'close
                udtBatchSite = udtBatchSite.FromString(Me.qgrdBatches.Item("PbsRecord", Me.qgrdBatches.RowIndex).Value.ToString, _MySocketProxy.ServerDataType)
                udtBatchSite.PbsStatus = "C"
                strCommand = "C" & Space(9) & udtBatchSite.AsString(_MySocketProxy.ServerDataType)
            Case _strReleaseLiteral  'release
                udtBatchSite = udtBatchSite.FromString(Me.qgrdBatches.Item("PbsRecord", Me.qgrdBatches.RowIndex).Value.ToString, _MySocketProxy.ServerDataType)
                udtBatchSite.PbsStatus = "R"
                strCommand = "R" & Space(9) & udtBatchSite.AsString(_MySocketProxy.ServerDataType)
            Case _strReOpenLiteral  'Reopen
                udtBatchSite = udtBatchSite.FromString(Me.qgrdBatches.Item("PbsRecord", Me.qgrdBatches.RowIndex).Value.ToString, _MySocketProxy.ServerDataType)
                udtBatchSite.PbsStatus = "O"
                strCommand = "O" & Space(9) & udtBatchSite.AsString(_MySocketProxy.ServerDataType)
        End Select

        With _SCB
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            AddHandler .NotifyProcessCommand, AddressOf ProcessPYBReturn
            AddHandler .NotifyReceiveComplete, AddressOf ProcessPYBReturn
            AddHandler .NotifyServerTimeout, AddressOf HandleTimeout
        End With

        socketproxy = SearchSocket
        socketproxy.TaskInfo = New ServerTaskInfo("HRE", "HRUTL", "GENERAL")
        Dim objCommandInfo As New ServerCommandInfo(socketproxy.TaskInfo, "04", "23", "00", "N", strCommand)
        _IsProcessing = True
        With socketproxy
            .CommandInfo = objCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        Do While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' On success the sites are fetched again for the current row's batch number and site. Both
        ' profile branches make the identical call.
        If _booSaveSuccessful Then
            Select Case _CurrentProfile
                Case "1"
                    GetPayBatchSites(_MySocketProxy, UserYear, Me.qgrdBatches.Item("PbsNo", Me.qgrdBatches.RowIndex).Value.ToString, _
                        Me.qgrdBatches.Item("PbsSite", Me.qgrdBatches.RowIndex).Value.ToString)
                Case Else
                    GetPayBatchSites(_MySocketProxy, UserYear, Me.qgrdBatches.Item("PbsNo", Me.qgrdBatches.RowIndex).Value.ToString, _
                        Me.qgrdBatches.Item("PbsSite", Me.qgrdBatches.RowIndex).Value.ToString)
            End Select

            DisplayMsg("Update Complete")
        End If
        Return Nothing
    End Function

#End Region
#Region " Event Methods"
    ''' <summary>
    ''' Only clicks in the Action column or the Release column do anything. A Release column click
    ''' just validates the children.
    ''' </summary>
    Private Sub qgrdBatches_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdBatches.CellContentClick
        If Me.qgrdBatches.Columns(e.ColumnIndex).Name = _strActionLiteral OrElse Me.qgrdBatches.Columns(e.ColumnIndex).Name = _strReleaseLiteral Then
            Try
                Me.ValidateChildren()
            Catch objException As System.Exception
                'do nothing
            End Try
            Select Case Me.qgrdBatches.Columns(e.ColumnIndex).Name
                Case _strActionLiteral
                    ' Site profiles read PbsStatus and use the four-item menu. The batch profile
                    ' reads PbcStatus and also sets Release All.
                    Select Case _CurrentProfile
                        Case "0", "1"
                            EnableDisableMenu0(Me.qgrdBatches.Item("PbsStatus", e.RowIndex).Value.ToString)
                        Case "2"
                            EnableDisableMenu1(Me.qgrdBatches.Item("PbcStatus", e.RowIndex).Value.ToString)
                    End Select
                    ' The menu opens at the clicked cell's lower-left corner: x is the cell's left
                    ' edge plus the grid's Left, and y is the cell's bottom edge.
                    Dim intLeft As Integer = Me.qgrdBatches.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Left + Me.qgrdBatches.Left
                    Dim intTop As Integer = Me.qgrdBatches.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Bottom
                    Me.mnuActionContextMenu.Show(Me.qgrdBatches, intLeft, intTop)
                Case _strReleaseLiteral
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Maps a site status to the four actions: Closed allows Release and Reopen, Open allows
    ''' Release and Close, New allows only Open, Processed allows none, Released allows only Reopen.
    ''' An unmatched status leaves the items as the previous click set them, and mnuActionReleaseAll
    ''' is never touched here.
    ''' </summary>
    Private Function EnableDisableMenu0(ByVal strStatus As String) As String
        Select Case strStatus
            Case _strCloseLiteral
                Me.mnuActionRelease.Enabled = True
                Me.mnuActionReOpen.Enabled = True
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = False
            Case _strOpenLiteral
                Me.mnuActionRelease.Enabled = True
                Me.mnuActionReOpen.Enabled = False
                Me.mnuActionClose.Enabled = True
                Me.mnuActionOpen.Enabled = False
            Case _strNewLiteral
                Me.mnuActionRelease.Enabled = False
                Me.mnuActionReOpen.Enabled = False
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = True
            Case _strProcessedLiteral
                Me.mnuActionRelease.Enabled = False
                Me.mnuActionReOpen.Enabled = False
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = False
            Case _strReleasedLiteral
                Me.mnuActionRelease.Enabled = False
                Me.mnuActionReOpen.Enabled = True
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = False
        End Select
        Return ""
    End Function
    ''' <summary>
    ''' Same mapping as EnableDisableMenu0, plus Release All, which is enabled only for Closed and
    ''' Open batches.
    ''' </summary>
    Private Function EnableDisableMenu1(ByVal strStatus As String) As String
        Select Case strStatus
            Case _strCloseLiteral
                Me.mnuActionRelease.Enabled = True
                Me.mnuActionReOpen.Enabled = True
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = False
                Me.mnuActionReleaseAll.Enabled = True
            Case _strOpenLiteral
                Me.mnuActionRelease.Enabled = True
                Me.mnuActionReOpen.Enabled = False
                Me.mnuActionClose.Enabled = True
                Me.mnuActionOpen.Enabled = False
                Me.mnuActionReleaseAll.Enabled = True
            Case _strNewLiteral
                Me.mnuActionRelease.Enabled = False
                Me.mnuActionReOpen.Enabled = False
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = True
                Me.mnuActionReleaseAll.Enabled = False
            Case _strProcessedLiteral
                Me.mnuActionRelease.Enabled = False
                Me.mnuActionReOpen.Enabled = False
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = False
                Me.mnuActionReleaseAll.Enabled = False
            Case _strReleasedLiteral
                Me.mnuActionRelease.Enabled = False
                Me.mnuActionReOpen.Enabled = True
                Me.mnuActionClose.Enabled = False
                Me.mnuActionOpen.Enabled = False
                Me.mnuActionReleaseAll.Enabled = False
        End Select
        Return ""
    End Function
    ''' <summary>
    ''' For site profiles, the site is added only when the row's status is New. On success the
    ''' active profile is reloaded. For the batch profile, a verified row is sent as an open and
    ''' then its batch is re-fetched.
    ''' </summary>
    Private Sub mnuActionOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActionOpen.Click
        Select Case _CurrentProfile
            Case "0", "1"
                ' The result of VerifyData0 is not checked, unlike VerifyData2 in the batch
                ' branch.
                VerifyData0()
                If Me.qgrdBatches.Item("PbsStatus", Me.qgrdBatches.CurrentCell.RowIndex).Value.ToString = _strNewLiteral Then
                    AddPayBatchSites(_MySocketProxy, Me.qgrdBatches.CurrentCell.RowIndex)
                End If
                If _booSaveSuccessful Then
                    Select Case _CurrentProfile
                        Case "1"
                            LoadProfile1()
                        Case Else
                            LoadProfile0()
                    End Select

                    DisplayMsg("Add Complete")
                End If
                ' After a reload every row's Action cell is set back to the action text, so each
                ' row shows the same button caption again.
                With Me.qgrdBatches
                    For cntrow As Integer = 0 To .RowCount - 1
                        .Item(_strActionLiteral, cntrow).Value = _strActionLiteral
                    Next
                End With
            Case "2"
                If VerifyData2(Me.qgrdBatches.RowIndex) Then
                    UpdatePayBatch(_MySocketProxy, _strOpenLiteral2, Me.qgrdBatches.RowIndex)
                    If _booSaveSuccessful Then
                        GetPayBatch(_MySocketProxy, UserYear, Me.qgrdBatches.Item("PbcNo", Me.qgrdBatches.RowIndex).Value.ToString)
                        ' The row position is saved only when a row is selected (index 0 or more),
                        ' so SetupGridSettingsOption2 can work from holdrowindex.
                        If Me.qgrdBatches.RowIndex > -1 Then
                            holdrowindex = Me.qgrdBatches.RowIndex
                        End If
                        SetupGridSettingsOption2()
                        DisplayMsg("Update Complete")
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Site profiles send a close for the current site row. The batch profile does nothing when no
    ''' row is selected, otherwise it sends a close and refreshes the batch.
    ''' </summary>
    Private Sub mnuActionClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActionClose.Click
        Select Case _CurrentProfile
            Case "0", "1"
                UpdatePayBatchSites(_MySocketProxy, _strCloseLiteral2)
                With Me.qgrdBatches
                    For cntrow As Integer = 0 To .RowCount - 1
                        .Item(_strActionLiteral, cntrow).Value = _strActionLiteral
                    Next
                End With
            Case "2"
                If Me.qgrdBatches.RowIndex < 0 Then Exit Sub
                UpdatePayBatch(_MySocketProxy, _strCloseLiteral2, Me.qgrdBatches.RowIndex)
                If _booSaveSuccessful Then
                    GetPayBatch(_MySocketProxy, UserYear, Me.qgrdBatches.Item("PbcNo", Me.qgrdBatches.RowIndex).Value.ToString)
                    If Me.qgrdBatches.RowIndex > -1 Then
                        holdrowindex = Me.qgrdBatches.RowIndex
                    End If
                    SetupGridSettingsOption2()
                    DisplayMsg("Update Complete")
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Same flow as Close, but the status sent is Reopen ("O").
    ''' </summary>
    Private Sub mnuActionReOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActionReOpen.Click
        Select Case _CurrentProfile
            Case "0", "1"
                UpdatePayBatchSites(_MySocketProxy, _strReOpenLiteral)
                With Me.qgrdBatches
                    For cntrow As Integer = 0 To .RowCount - 1
                        .Item(_strActionLiteral, cntrow).Value = _strActionLiteral
                    Next
                End With
            Case "2"
                If Me.qgrdBatches.RowIndex < 0 Then Exit Sub
                UpdatePayBatch(_MySocketProxy, _strReOpenLiteral, Me.qgrdBatches.RowIndex)
                If _booSaveSuccessful Then
                    GetPayBatch(_MySocketProxy, UserYear, Me.qgrdBatches.Item("PbcNo", Me.qgrdBatches.RowIndex).Value.ToString)
                    If Me.qgrdBatches.RowIndex > -1 Then
                        holdrowindex = Me.qgrdBatches.RowIndex
                    End If
                    SetupGridSettingsOption2()
                    DisplayMsg("Update Complete")
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Same flow as Close, but the status sent is Release ("R").
    ''' </summary>
    Private Sub mnuActionRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActionRelease.Click
        Select Case _CurrentProfile
            Case "0", "1"
                UpdatePayBatchSites(_MySocketProxy, _strReleaseLiteral)
                With Me.qgrdBatches
                    For cntrow As Integer = 0 To .RowCount - 1
                        .Item(_strActionLiteral, cntrow).Value = _strActionLiteral
                    Next
                End With
            Case "2"
                If Me.qgrdBatches.RowIndex < 0 Then Exit Sub
                UpdatePayBatch(_MySocketProxy, _strReleaseLiteral, Me.qgrdBatches.RowIndex)
                If _booSaveSuccessful Then
                    GetPayBatch(_MySocketProxy, UserYear, Me.qgrdBatches.Item("PbcNo", Me.qgrdBatches.RowIndex).Value.ToString)
                    If Me.qgrdBatches.RowIndex > -1 Then
                        holdrowindex = Me.qgrdBatches.RowIndex
                    End If
                    SetupGridSettingsOption2()
                    DisplayMsg("Update Complete")
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Saving applies only to profile "2". RowChanged "A" marks an added row, which is sent as a
    ''' new batch; "Y" marks an edited row, which is sent as a modify. Any other value sends
    ''' nothing.
    ''' </summary>
    Private Sub mnuActionSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActionSave.Click
        Select Case _CurrentProfile
            Case "2"
                If VerifyData2(Me.qgrdBatches.RowIndex) Then
                    Select Case Me.qgrdBatches.Item("RowChanged", Me.qgrdBatches.RowIndex).Value.ToString
                        Case "A"
                            UpdatePayBatch(_MySocketProxy, _strNewLiteral, Me.qgrdBatches.RowIndex)
                            If _booSaveSuccessful Then
                                GetPayBatch(_MySocketProxy, UserYear, Me.qgrdBatches.Item("PbcNo", Me.qgrdBatches.RowIndex).Value.ToString)
                                If Me.qgrdBatches.RowIndex > -1 Then
                                    holdrowindex = Me.qgrdBatches.RowIndex
                                End If
                                SetupGridSettingsOption2()
                            End If
                        Case "Y"
                            UpdatePayBatch(_MySocketProxy, _strModLiteral, Me.qgrdBatches.RowIndex)
                    End Select
                    If _booSaveSuccessful Then
                        ' Writes the record that was just sent back into PbcRecord, so the next
                        ' modify, close, release or reopen parses the updated fields.
                        Me.qgrdBatches.Item("PbcRecord", Me.qgrdBatches.RowIndex).Value = _updatedrecord.AsString(_MySocketProxy.ServerDataType)
                        DisplayMsg("Update Complete")
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' mnuProfile1 selects profile "0", mnuProfile2 selects "1", and mnuProfile3 selects "2". If
    ''' the clicked item was not checked, the current grid layout is saved under that profile's
    ''' "frmPYB010Option" name, its menu item is unchecked, and the new profile is loaded.
    ''' </summary>
    Private Sub mnuProfile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProfile1.Click
        If mnuProfile1.Checked = False Then
            Select Case _CurrentProfile
                Case "0"
                    Exit Sub
                Case "1"
                    SaveCustomSettings.SaveGridSettings(Me.qgrdBatches, True, False, True, "frmPYB010Option1")
                    mnuProfile2.Checked = False
                    _CurrentProfile = "0"
                Case "2"
                    SaveCustomSettings.SaveGridSettings(Me.qgrdBatches, True, False, True, "frmPYB010Option2")
                    mnuProfile3.Checked = False
                    _CurrentProfile = "0"
            End Select
            LoadProfile0()
        End If
    End Sub

    Private Sub mnuProfile2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProfile2.Click
        ' Clicking the profile that is already active re-checks its item and exits without
        ' reloading.
        If mnuProfile2.Checked = False Then
            Select Case _CurrentProfile
                Case "0"
                    SaveCustomSettings.SaveGridSettings(Me.qgrdBatches, True, False, True, "frmPYB010Option0")
                    mnuProfile1.Checked = False
                    _CurrentProfile = "1"
                Case "1"
                    mnuProfile2.Checked = True
                    Exit Sub
                Case "2"
                    SaveCustomSettings.SaveGridSettings(Me.qgrdBatches, True, False, True, "frmPYB010Option2")
                    mnuProfile3.Checked = False
                    _CurrentProfile = "1"
            End Select
            LoadProfile1()
        End If
    End Sub
    Private Sub mnuProfile3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProfile3.Click
        If mnuProfile3.Checked = False Then
            Select Case _CurrentProfile
                Case "0"
                    SaveCustomSettings.SaveGridSettings(Me.qgrdBatches, True, False, True, "frmPYB010Option0")
                    mnuProfile1.Checked = False
                    _CurrentProfile = "2"
                Case "1"
                    SaveCustomSettings.SaveGridSettings(Me.qgrdBatches, True, False, True, "frmPYB010Option1")
                    mnuProfile2.Checked = False
                    _CurrentProfile = "2"
                Case "2"
                    mnuProfile3.Checked = True
                    Exit Sub
            End Select
            LoadProfile2()
        End If
    End Sub
    ''' <summary>
    ''' Fetches all sites for the user's year, checks the profile's menu item and applies that
    ''' profile's grid layout. LoadProfile0 and LoadProfile1 differ only in the menu item and layout
    ''' routine. Always returns an empty string.
    ''' </summary>
    Private Function LoadProfile0() As String
        GetPayBatchSites(_MySocketProxy, UserYear)
        mnuProfile1.Checked = True
        SetupGridSettingsOption0()
        Return ""
    End Function
    Private Function LoadProfile1() As String
        GetPayBatchSites(_MySocketProxy, UserYear)
        mnuProfile2.Checked = True
        SetupGridSettingsOption1()
        Return ""
    End Function
#End Region

End Class
