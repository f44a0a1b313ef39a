Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.Databases.PERPAY

''' <summary>
''' The parts of frmPYB010 that every request and every profile rely on: the reply handler
''' ProcessPYBReturn that all of the form's HRE/HRUTL requests attach, and the grid layouts of
''' profile 0 (the user's own site's batch sites) and profile 2 (the district's batches).
''' </summary>
Partial Public Class frmPYB010

#Region "Reply handler"

    ''' <summary>
    ''' Handles the replies of the form's requests. Status 01/02 means more is coming. On 03 the
    ''' cached records are read: 03/22 batches (M_PAY_BATCH) into dtPayBatch, 12/02 and 03/23
    ''' batch sites (D_PAY_BATCH_SITE) into dtPayBatchTran, 12/01 the next batch number from the
    ''' odometer; for every other command (the adds, changes and releases) 03 means done. Status 04
    ''' means no records for a query and failure for an update, shown with the server's text.
    ''' A row already in the table for the same batch (and site) is replaced, so a one-batch or
    ''' one-site refresh updates that row.
    ''' </summary>
    Private Sub ProcessPYBReturn(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim command As String = MH.strCmd & "/" & MH.strOption
        Dim isQuery As Boolean = (command = "03/22" OrElse command = "03/23" OrElse command = "12/01" OrElse command = "12/02")
        Select Case MH.strStatus
            Case "01", "02"
                Exit Sub
            Case "03"
                Try
                    If isQuery Then
                        Dim records() As String = ReplyRecords(MH)
                        Select Case command
                            Case "03/22"
                                For Each rec As String In records
                                    AddBatchRow(rec)
                                Next
                            Case "12/02", "03/23"
                                For Each rec As String In records
                                    AddBatchSiteRow(rec)
                                Next
                            Case "12/01"
                                If records.Length > 0 Then
                                    Dim odometer As String = Trim(records(0))
                                    If odometer.Length > 4 Then odometer = odometer.Substring(odometer.Length - 4)
                                    _NextOdometer = odometer.PadLeft(4, "0"c)
                                End If
                        End Select
                    Else
                        _booSaveSuccessful = True
                        _UpdateFailed = False
                    End If
                Catch ex As Exception
                    If Not isQuery Then _booSaveSuccessful = False
                End Try
            Case Else
                If Not isQuery Then
                    _booSaveSuccessful = False
                    _UpdateFailed = True
                    If Not String.IsNullOrEmpty(Trim(strInfo)) Then DisplayMsg(Trim(strInfo)) Else DisplayMsg("Update Failed")
                End If
        End Select
        remDatabaseEventHandles()
        _IsProcessing = False
    End Sub

    ''' <summary>The records of a reply, each of the header's record size.</summary>
    Private Function ReplyRecords(ByVal MH As TELTANORSocketProxy.MessageHeaderNET) As String()
        Dim cached() As String = _SCB.Records
        If cached Is Nothing OrElse cached.Length = 0 OrElse cached(LBound(cached)) Is Nothing Then Return New String() {}
        Dim recSize As Integer = 0
        Integer.TryParse(MH.strRec_Size, recSize)
        If recSize <= 0 Then Return cached
        Return SplitRecords(cached, recSize)
    End Function

    Private Shared Function StatusText(ByVal statusLetter As String) As String
        Select Case Trim(statusLetter)
            Case "O" : Return _strOpenLiteral
            Case "C" : Return _strCloseLiteral
            Case "R" : Return _strReleasedLiteral
            Case "P" : Return _strProcessedLiteral
            Case Else : Return _strNewLiteral
        End Select
    End Function

    ''' <summary>A record date as a Date (a Date field as it is; text as CCYYMMDD or MM/dd/yyyy); blank is Date.MinValue.</summary>
    Private Shared Function RecordDate(ByVal value As Object) As Date
        If TypeOf value Is Date Then Return CDate(value)
        Dim d As Date
        If Date.TryParseExact(Trim(value & ""), New String() {"yyyyMMdd", "MM/dd/yyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
        Return Date.MinValue
    End Function

    ''' <summary>A record time (HHmmss number) as text; zero or blank is "".</summary>
    Private Shared Function RecordTime(ByVal value As Object) As String
        Dim t As String = Trim(value & "")
        If t = "" OrElse t.Trim("0"c) = "" Then Return ""
        Return t.PadLeft(6, "0"c)
    End Function

    Private Sub AddBatchRow(ByVal rec As String)
        Dim batch As M_PAY_BATCH = Nothing
        batch = batch.FromString(rec, _MySocketProxy.ServerDataType)
        Dim existing() As DataRow = dtPayBatch.Select("PbcNo = '" & Trim(batch.PbcNo).Replace("'", "''") & "'")
        Dim row As DataRow = If(existing.Length > 0, existing(0), dtPayBatch.NewRow)
        row("PbcRefDist") = batch.PbcRefDist
        row("PbcRefYear") = batch.PbcRefYear
        row("PbcNo") = Trim(batch.PbcNo)
        row("PbcDesc") = Trim(batch.PbcDesc)
        row("PbcPaySched") = Trim(batch.PbcPaySched)
        row("PbcPayrollBeg") = Trim(batch.PbcPayrollBeg)
        row("PbcPayrollEnd") = Trim(batch.PbcPayrollEnd)
        row("PbcStatus") = StatusText(batch.PbcStatus)
        row("PbcDateOpen") = RecordDate(batch.PbcDateOpen)
        row("PbcDateClosed") = RecordDate(batch.PbcDateClosed)
        row("PbcDateReleased") = RecordDate(batch.PbcDateReleased)
        row("PbcDateProcessed") = RecordDate(batch.PbcDateProcessed)
        row("PbcDateMod") = RecordDate(batch.PbcDateMod)
        row("PbcTimeOpen") = RecordTime(batch.PbcTimeOpen)
        row("PbcTimeClosed") = RecordTime(batch.PbcTimeClosed)
        row("PbcTimeReleased") = RecordTime(batch.PbcTimeReleased)
        row("PbcTimeProcessed") = RecordTime(batch.PbcTimeProcessed)
        row("PbcTimeMod") = RecordTime(batch.PbcTimeMod)
        row("PbcIdOpen") = batch.PbcIdOpen
        row("PbcIdClosed") = batch.PbcIdClosed
        row("PbcIdReleased") = batch.PbcIdReleased
        row("PbcIdProcessed") = batch.PbcIdProcessed
        row("PbcIdMod") = batch.PbcIdMod
        row("PbcRecord") = rec
        row("ComboboxDesc") = Trim(batch.PbcNo) & " - " & Trim(batch.PbcDesc)
        row("RowChanged") = "N"
        If existing.Length = 0 Then dtPayBatch.Rows.Add(row)
    End Sub

    Private Sub AddBatchSiteRow(ByVal rec As String)
        Dim site As D_PAY_BATCH_SITE = Nothing
        site = site.FromString(rec, _MySocketProxy.ServerDataType)
        Dim key As String = "PbsNo = '" & Trim(site.PbsNo).Replace("'", "''") & "' AND PbsSite = '" & Trim(site.PbsSite).Replace("'", "''") & "'"
        Dim existing() As DataRow = dtPayBatchTran.Select(key)
        Dim row As DataRow = If(existing.Length > 0, existing(0), dtPayBatchTran.NewRow)
        row("PbsRefDist") = site.PbsRefDist
        row("PbsRefYear") = site.PbsRefYear
        row("PbsNo") = Trim(site.PbsNo)
        row("PbsSite") = Trim(site.PbsSite)
        row("PbsStatus") = StatusText(site.PbsStatus)
        row("PbsBalanceFlag") = site.PbsBalanceFlag
        row("PbsType") = site.PbsType
        row("PbsDateOpen") = RecordDate(site.PbsDateOpen)
        row("PbsDateClosed") = RecordDate(site.PbsDateClosed)
        row("PbsDateReleased") = RecordDate(site.PbsDateReleased)
        row("PbsDateProcessed") = RecordDate(site.PbsDateProcessed)
        row("PbsTimeOpen") = RecordTime(site.PbsTimeOpen)
        row("PbsTimeClosed") = RecordTime(site.PbsTimeClosed)
        row("PbsTimeReleased") = RecordTime(site.PbsTimeReleased)
        row("PbsTimeProcessed") = RecordTime(site.PbsTimeProcessed)
        row("PbsIdOpen") = site.PbsIdOpen
        row("PbsIdClosed") = site.PbsIdClosed
        row("PbsIdReleased") = site.PbsIdReleased
        row("PbsIdProcessed") = site.PbsIdProcessed
        row("PbsRecord") = rec
        ' The pay schedule and payroll period are the batch's.
        Dim batches() As DataRow = dtPayBatch.Select("PbcNo = '" & Trim(site.PbsNo).Replace("'", "''") & "'")
        If batches.Length > 0 Then
            row("PbcPaySched") = batches(0)("PbcPaySched")
            row("PbcPayrollBeg") = batches(0)("PbcPayrollBeg")
            row("PbcPayrollEnd") = batches(0)("PbcPayrollEnd")
        End If
        If existing.Length = 0 Then dtPayBatchTran.Rows.Add(row)
    End Sub

#End Region

#Region "Grid layouts of profiles 0 and 2"

    ''' <summary>
    ''' Profile 0: the batch sites of the user's own site, laid out as profile 1 with the site
    ''' fixed, under its own saved layout "frmPYB010Option0".
    ''' </summary>
    Private Function SetupGridSettingsOption0() As String
        SetupGridSettingsOption1()
        dtPayBatchTran.DefaultView.RowFilter = "PbsSite = '" & Trim(UserSite).PadLeft(4, "0"c).Replace("'", "''") & "'"
        With qgrdBatches
            .Columns("PbsSite").ReadOnly = True
            SaveCustomSettings.LoadGridSettings(qgrdBatches, True, False, False, "frmPYB010Option0")
            For i As Integer = 0 To .RowCount - 1
                .Item(_strActionLiteral, i).Value = _strActionLiteral
            Next i
        End With
        Return ""
    End Function

    ''' <summary>
    ''' Profile 2: the district's batches from dtPayBatch. Number, description, pay schedule and
    ''' payroll period are typed in; the status and its dates are the server's; the Action button
    ''' offers the row's status changes; RowChanged (hidden) marks the rows that Save sends.
    ''' Like LoadProfile2, it sets _booLoadingOption while the grid is built, so the Action captions
    ''' it writes mark no row changed.
    ''' </summary>
    Private Function SetupGridSettingsOption2() As String
        Dim loading As Boolean = _booLoadingOption
        _booLoadingOption = True
        dtPayBatchTran.DefaultView.RowFilter = String.Empty
        With qgrdBatches
            Try
                .DataSource = Nothing
                .Rows.Clear()
                .Columns.Clear()
                .ClearGrid()
            Catch ex As Exception

            End Try
            .AutoGenerateColumns = False

            .Columns.Add("PbcNo", "Batch")
            .Columns("PbcNo").Width = 50
            .Columns.Add("PbcDesc", "Description")
            .Columns("PbcDesc").Width = 200
            .Columns.Add("PbcPaySched", "Pay Schedule")
            .Columns("PbcPaySched").Width = 60
            .Columns.Add("PbcPayrollBeg", "Payroll Begin")
            .Columns("PbcPayrollBeg").Width = 50
            .Columns.Add("PbcPayrollEnd", "Payroll End")
            .Columns("PbcPayrollEnd").Width = 50
            .Columns.Add("PbcStatus", "Status")
            .Columns("PbcStatus").ReadOnly = True
            .Columns("PbcStatus").Width = 60

            Dim ActionColumn As New DataGridViewButtonColumn()
            ActionColumn.Name = _strActionLiteral
            ActionColumn.HeaderText = _strActionLiteral
            ActionColumn.Width = 50
            .Columns.Add(ActionColumn)
            If formMode = DATA_FORM_MODE.VIEW_MODE Then .Columns(_strActionLiteral).Visible = False

            For Each stage As String In New String() {"Open", "Closed", "Released", "Processed"}
                Dim dateColumn As New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
                dateColumn.Name = "PbcDate" & stage
                dateColumn.HeaderText = "Date " & stage
                dateColumn.ReadOnly = True
                dateColumn.DefaultCellStyle.Format = "MM/dd/yyyy"
                dateColumn.Width = 75
                .Columns.Add(dateColumn)
                .Columns.Add("PbcTime" & stage, "Time " & stage)
                .Columns("PbcTime" & stage).ReadOnly = True
                .Columns("PbcTime" & stage).Width = 75
                .Columns.Add("PbcId" & stage, "ID " & stage)
                .Columns("PbcId" & stage).ReadOnly = True
                .Columns("PbcId" & stage).Width = 75
            Next

            .Columns.Add("PbcRecord", "PbcRecord")
            .Columns("PbcRecord").Visible = False
            .Columns.Add("RowChanged", "RowChanged")
            .Columns("RowChanged").Visible = False

            .DataSource = dtPayBatch
            For Each col As DataGridViewColumn In .Columns
                If col.Name <> _strActionLiteral Then col.DataPropertyName = col.Name
            Next

            SaveCustomSettings.LoadGridSettings(qgrdBatches, True, False, False, "frmPYB010Option2")

            ' A saved batch keeps its number; only new rows take one.
            For i As Integer = 0 To .RowCount - 1
                .Item("PbcNo", i).ReadOnly = (.Item("PbcStatus", i).Value IsNot Nothing AndAlso .Item("PbcStatus", i).Value.ToString <> _strNewLiteral)
                .Item(_strActionLiteral, i).Value = _strActionLiteral
            Next i

            If holdrowindex > -1 AndAlso holdrowindex < .RowCount Then
                .CurrentCell = .Item("PbcNo", holdrowindex)
            End If
        End With

        ' Profile 2 offers the batch actions, Release All, Save and Batch Copy.
        mnuActionClose.Visible = True
        mnuActionOpen.Visible = True
        mnuActionOpenAll.Visible = True
        mnuActionRelease.Visible = True
        mnuActionReleaseAll.Visible = True
        mnuActionReOpen.Visible = True
        mnuActionSave.Visible = True
        tlStrpBttnCopy.Enabled = True
        tsmCopy.Enabled = True

        _booLoadingOption = loading
        Return ""
    End Function

#End Region

End Class
