' Sends requests to a server through a shared socket callback (_SCB) and turns the replies into
' stored results or table rows. Each public request method prepares _SCB by setting its caching
' mode and resetting its records. It then attaches its reply handler and HandleTimeout, sets
' _IsProcessing, sends a command, and pumps Application.DoEvents until a handler or the timeout
' clears that flag. The handlers check command, option and status, store the outcome in a shared
' field that the caller returns, and detach handlers; remDatabaseEventHandles detaches a whole set
' at once on timeout. Because _IsProcessing and _SCB are shared, the retirement-state and
' race-code requests first wait out any request already in progress.
Imports System.Windows.Forms
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.ConstantsAndStructures
Imports qssnetDBI.Main

Partial Public NotInheritable Class GlobalServerCalls

#Region " Strings "
#End Region

    ''' <summary>
    ''' Reacts only to command "18" with option STR_05; replies to other requests pass through
    ''' untouched. On status STR_03 it appends one row per fixed-width record to
    ''' _holdPERSRatesData.PERSData, otherwise it records strInfo as the error. After the command
    ''' check it clears _IsProcessing on the empty, success, error and swallowed-exception paths. It
    ''' does not detach itself; remDatabaseEventHandles does that.
    ''' </summary>
    Private Shared Sub ProcessGetPERSRates(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "18" And MH.strOption = STR_05 Then      'This also has to be a get PERS option
            Dim Records = _SCB.Records
            ' No cached record means the server returned nothing. The wait is ended with the table
            ' left unchanged, and an error status's message kept.
            If Records(LBound(Records)) Is Nothing Then
                If MH.strStatus <> STR_03 Then _hadDBError = True : _holdDBError = strInfo
                _IsProcessing = False
                Exit Sub
            End If

            ' This calls modGlobal.SplitRecords rather than this class's own SplitRecords, with
            ' the record length taken from the header's strRec_Size.
            Dim TempRecs = modGlobal.SplitRecords(Records, CInt(MH.strRec_Size))
            ' Exceptions while building rows are swallowed, so rows added before the failure stay
            ' in the table and execution still reaches the flag reset below.
            Try
                Select Case MH.strStatus
                Case STR_03
                    For lcount As Integer = 0 To UBound(TempRecs)
                        Dim row = _holdPERSRatesData.PERSData.NewRow()  'Dim the row

                        ' Records are fixed-width with 1-based positions: district 1-3, rate ID
                        ' code 4-7, type 8-9, version 10-13, rate group 14-15, begin date 16-25,
                        ' end date 26-35, then six 8-character rates at 36, 44, 52, 60, 68 and 76.
                        ' Mid returns a shorter or empty string instead of failing when a record
                        ' is short.
                        Dim s0 As String = Mid(TempRecs(lcount), 1, 3)
                        Dim s1 As String = Mid(TempRecs(lcount), 4, 4)
                        Dim s2 As String = Mid(TempRecs(lcount), 8, 2)
                        Dim s3 As String = Mid(TempRecs(lcount), 10, 4)
                        Dim s4 As String = Mid(TempRecs(lcount), 14, 2)
                        Dim s5 As String = Mid(TempRecs(lcount), 16, 10)
                        Dim s6 As String = Mid(TempRecs(lcount), 26, 10)
                        Dim s7 As String = Mid(TempRecs(lcount), 36, 8)
                        Dim s8 As String = Mid(TempRecs(lcount), 44, 8)
                        Dim s9 As String = Mid(TempRecs(lcount), 52, 8)
                        Dim s10 As String = Mid(TempRecs(lcount), 60, 8)
                        Dim s11 As String = Mid(TempRecs(lcount), 68, 8)
                        Dim s12 As String = Mid(TempRecs(lcount), 76, 8)

                        row("District") = s0
                        row("RateIDCode") = s1
                        row("RateIDType") = s2.Trim
                        row("Version") = s3
                        row("RateGroupCode") = s4
                        ' Rate ID code "0000" gets the text "Default" for both dates instead of
                        ' the date fields; for example, a record starting "0010000" gives
                        ' RateIDCode "0000" and both dates "Default".
                        If s1 = "0000" Then
                            row("RateBeginDate") = "Default"
                            row("RateEndDate") = "Default"
                        Else
                            row("RateBeginDate") = s5
                            row("RateEndDate") = s6
                        End If
                        ' The current rates map as 36 to employee, 44 to survivor benefit and 52
                        ' to employer, so s9 feeds EmployerRate; the new rates map as 60 employee,
                        ' 68 employer, 76 survivor benefit.
                        row("EmployeeRate") = s7
                        row("EmployerRate") = s9
                        row("SurvivorBenefitRate") = s8
                        row("NewEmployeeRate") = s10
                        row("NewEmployerRate") = s11
                        row("NewSurvivorBenefitRate") = s12

                        _holdPERSRatesData.PERSData.Rows.Add(row)    'Add the new row
                        ' Accepting changes after each add leaves every loaded row Unchanged, so
                        ' this load does not show up as pending edits in the table.
                        _holdPERSRatesData.PERSData.AcceptChanges()
                    Next

                ' Every status other than STR_03 loads nothing and keeps strInfo as the message in
                ' _holdDBError, with _hadDBError set for the caller to check.
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                Case STR_05
                    _hadDBError = True
                    _holdDBError = strInfo
                Case Else
                    _hadDBError = True
                    _holdDBError = strInfo
                End Select
            Catch
            End Try

            _IsProcessing = False
        End If
    End Sub

    ''' <summary>
    ''' Attached to NotifyServerTimeout by the request methods. It detaches the handlers listed in
    ''' remDatabaseEventHandles so they stop reacting to late replies, then clears _IsProcessing to
    ''' release the caller's wait loop. Result fields keep their current value, which is Nothing for
    ''' requests that cleared theirs before sending.
    ''' </summary>
    Private Shared Sub HandleTimeout(sender As Object)

        remDatabaseEventHandles()

        _IsProcessing = False
        Try
            ' Any exception from closing the progress display is ignored; _IsProcessing has
            ' already been cleared above, so the wait still ends.
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each RemoveHandler sits in its own Try so a failure on one does not leave the rest attached,
    ''' and removing a handler that is not attached does nothing.
    ''' ProcessGetResolvedAcctClassFromPseudoCode is removed from both events because it is attached
    ''' to both. The retirement-state and race-code handlers are not in this set; their request
    ''' methods remove them after waiting.
    ''' </summary>
    Private Shared Sub remDatabaseEventHandles()
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessBatchTransRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessBatchRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPayLineRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessTimeCardRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessFormatRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSTRSRates
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPERSRates
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetPERSRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetSTRSRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetRCARecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetProgOpt
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessJobCodeRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessExperienceRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPCBonusCodeRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessBonusCodeRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessMetaData
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessJobCategoryRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessJobFunctionRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessLocationRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPositionRecords
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPositionRecordsStandard
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessWorkCalendarRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessSalaryScheduleRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetW4Record
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessAllSalaryScheduleRecords
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessAuthorizedPositionReturn
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessCheckForFreezeRecords
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessLookupPositions
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessPositionRecord
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
        Catch ex As Exception
        End Try
        Try
            ' HandleTimeout calls this method, so it detaches itself here as well.
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Cuts each string of A into consecutive pieces of reclen characters and returns all pieces in
    ''' one flat array, in source order; the last piece of a string can be shorter. Example: A =
    ''' {"ABCDEFG", ""} with reclen 3 gives ceiling(7/3) = 3 pieces "ABC", "DEF", "G", and the empty
    ''' entry adds nothing. Returns Nothing when A is Nothing or no piece is produced; reclen must
    ''' be positive.
    ''' </summary>
    Private Shared Function SplitRecords(ByVal A() As String, ByVal reclen As Integer, Optional IncludeEmptyRecords As Boolean = False) As String()
        Dim TotalRecs As Integer = 0
        Dim FinalResult() As String = Nothing
        If A Is Nothing Then Return Nothing

        Dim j As Integer = 0

        For lcount = 0 To UBound(A)
            ' Null and empty entries are skipped unless IncludeEmptyRecords is set; an empty
            ' string adds no piece either way because its piece count is zero.
            If Not IncludeEmptyRecords And String.IsNullOrEmpty(A(lcount)) Then Continue For
            ' j is the 1-based start position for Mid and restarts at 1 for each source string.
            j = 1
            ' The "/" operator yields a Double, so Math.Ceiling turns a partial tail into one more
            ' piece instead of dropping it.
            For c = 0 To CInt(Math.Ceiling(A(lcount).Length / reclen)) - 1
                TotalRecs += 1
                ReDim Preserve FinalResult(TotalRecs - 1)
                FinalResult(TotalRecs - 1) = Mid(A(lcount), j, reclen)
                j += reclen
            Next
        Next

        Return FinalResult
    End Function

    ''' <summary>
    ''' Sends district, fiscal year and pseudo code and returns the trimmed account class text from
    ''' a "Y" reply. It returns Nothing if no such reply arrives before the request ends or times
    ''' out. The message is the district fixed to 3 characters with "0" padding, the full year,
    ''' STR_01, and the pseudo code fixed to 12 characters with space padding.
    ''' </summary>
    Public Shared Function GetResolvedAcctClassFromPseudoCode(ByRef SearchSocket As TELTANORSocketProxy, dist As String, ByVal Fullfy As String, pseudoCode As String) As String
        Dim msg As String
        msg = GetFixedLengthString(dist, 3, "0"c, False) & getFullYear(Fullfy) & STR_01 & GetFixedLengthString(pseudoCode, 12, " "c, True)

        ' No caching is requested; the handler reads each reply from strInfo, not from
        ' _SCB.Records.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' The same handler is attached to both notifications and filters on command STR_12 and
        ' option STR_02, so the reply is handled whichever event carries it.
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetResolvedAcctClassFromPseudoCode

        ' Cleared before sending so a value from an earlier call is not returned.
        _getResolvedAcctClassFromPseudoCodeResult = Nothing
        _IsProcessing = True
        _MySocket = SearchSocket
        _MySocket.TaskInfo = New ServerTaskInfo("HRE", "HRUTIL", "GENERAL")
        With _MySocket
            .SendCommand(.TaskInfo, New ServerCommandInfo(.TaskInfo, STR_12, STR_02, STR_00, "N", msg))

        End With
        ' Pumps UI messages until the handler or HandleTimeout clears _IsProcessing; user input
        ' and other event handlers can run re-entrantly during this wait.
        While _IsProcessing
            Application.DoEvents()
        End While
        Return _getResolvedAcctClassFromPseudoCodeResult


    End Function

    ''' <summary>
    ''' Status STR_02 carries data. A reply starting with "Y" has its text after the first 13
    ''' characters trimmed and stored, e.g. "Y" plus 12 characters plus "  ABC " gives "ABC", and a
    ''' later "Y" reply overwrites an earlier one. STR_02 does not end the wait. STR_03, STR_04 and
    ''' STR_05 each detach this handler from both events, detach the timeout handler, and clear
    ''' _IsProcessing. Other statuses change nothing.
    ''' </summary>
    Private Shared Sub ProcessGetResolvedAcctClassFromPseudoCode(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = STR_12 And MH.strOption = STR_02 Then
            Select Case MH.strStatus
                Case STR_02 'Record Returned or comlete
                    If Not String.IsNullOrEmpty(strInfo) Then
                        If strInfo.Substring(0, 1) = "Y" Then
                            ' Both server data types take the same slice of the reply.
                            If _MySocketProxy.ServerDataType = "QDBI" Then
                                _getResolvedAcctClassFromPseudoCodeResult = Trim(strInfo.Substring(13))
                            Else
                                _getResolvedAcctClassFromPseudoCodeResult = Trim(strInfo.Substring(13))
                            End If
                        End If
                    End If
                Case STR_03
                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
                    RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                    _IsProcessing = False
                Case STR_04, STR_05
                    RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
                    RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                    _IsProcessing = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' After the first successful fetch the stored object is returned without contacting the
    ''' server. A failed, empty or timed-out request leaves the stored value Nothing, so the next
    ''' call sends the request again.
    ''' </summary>
    Public Shared Function GetRetirementStateInfo(ByRef SearchSocket As TELTANORSocketProxy) As GlobalServerCalls.RetirementStateInfo
        'We only need to do this once, since dbi isn't "supported" anymore
        If _getRetirementStateInfo IsNot Nothing Then Return _getRetirementStateInfo
        ' Waits out any request already in progress, since ResetRecords and _IsProcessing below
        ' act on the same shared state.
        While _IsProcessing
            Application.DoEvents()
        End While
        Dim msg As String

        msg = ""

        ' Records are cached in _SCB so the handler can read the reply from _SCB.Records once
        ' status STR_03 arrives.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRetirementStateInfo
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")

        Dim cmdinfo = New ServerCommandInfo(SearchSocket.TaskInfo, STR_12, "20", STR_00, "N", msg)
        _IsProcessing = True
        _getRetirementStateInfo = Nothing
        With SearchSocket
            .CommandInfo = cmdinfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        While _IsProcessing
            Application.DoEvents()
        End While
        ' The handler detaches itself only on STR_03 or STR_04; these removals also cover the
        ' timeout path and other statuses, each in its own Try.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRetirementStateInfo
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        Return _getRetirementStateInfo
    End Function

    ''' <summary>
    ''' Reacts only to command STR_12 with option "20". On STR_03 it detaches itself and the timeout
    ''' handler and builds RetirementStateInfo from the first cached record alone; on STR_04 it only
    ''' detaches. For every status under this option, including unlisted ones, it clears
    ''' _IsProcessing to end the caller's wait.
    ''' </summary>
    Private Shared Sub ProcessGetRetirementStateInfo(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim Records() As String = Nothing

        Select Case MH.strCmd
            Case STR_12
                Select Case MH.strOption
                    Case "20"
                        Select Case MH.strStatus
                            Case STR_03
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRetirementStateInfo
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                                Records = _SCB.Records
                                ' Exit Select leaves only the status Select, so an empty reply
                                ' still reaches the flag reset below and leaves the result
                                ' Nothing.
                                If Records(LBound(Records)) Is Nothing Then
                                    Exit Select
                                End If
                                _getRetirementStateInfo = New RetirementStateInfo(Records(0))

                            Case STR_04
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRetirementStateInfo
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                        End Select

                        _IsProcessing = False
                End Select
        End Select

    End Sub


    ''' <summary>
    ''' Follows the same request pattern as GetRetirementStateInfo, but with option STR_04 and every
    ''' cached record parsed into an array of race codes. The array is kept after the first success
    ''' and returned directly by later calls.
    ''' </summary>
    Public Shared Function GetRaceCodes(ByRef SearchSocket As TELTANORSocketProxy) As GlobalServerCalls.RaceCodeInfo()
        'We only need to do this once, since dbi isn't "supported" anymore
        If _getRaceCodes IsNot Nothing Then Return _getRaceCodes
        While _IsProcessing
            Application.DoEvents()
        End While
        Dim msg As String

        msg = ""

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRaceCodes
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
        Dim cmdinfo = New ServerCommandInfo(SearchSocket.TaskInfo, STR_12, STR_04, STR_00, "N", msg)
        _IsProcessing = True
        _getRaceCodes = Nothing
        With SearchSocket
            .CommandInfo = cmdinfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        While _IsProcessing
            Application.DoEvents()
        End While
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRaceCodes
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        Return _getRaceCodes
    End Function

    ''' <summary>
    ''' Works like ProcessGetRetirementStateInfo for option STR_04. On STR_03 all cached records go
    ''' to RaceCodeInfo.ParseMultiple, an empty reply leaves the result Nothing, and any status
    ''' under this option ends the caller's wait.
    ''' </summary>
    Private Shared Sub ProcessGetRaceCodes(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim Records() As String = Nothing

        Select Case MH.strCmd
            Case STR_12
                Select Case MH.strOption
                    Case STR_04
                        Select Case MH.strStatus
                            Case STR_03
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRaceCodes
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                                Records = _SCB.Records
                                ' Only the first slot is checked; a first record of Nothing is
                                ' treated as no data.
                                If Records(LBound(Records)) Is Nothing Then
                                    Exit Select
                                End If
                                _getRaceCodes = RaceCodeInfo.ParseMultiple(Records)

                            Case STR_04
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetRaceCodes
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                        End Select

                        _IsProcessing = False
                End Select
        End Select

    End Sub


End Class
