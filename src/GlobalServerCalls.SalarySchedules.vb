' Sends fixed-width request buffers through a socket proxy to HR server tasks and blocks the
' caller until a reply handler clears the shared _IsProcessing flag. Each request function sets up
' the shared callback object EntryPoint._SCB to cache records, attaches its own Process handler
' plus HandleTimeout, sends a command and option pair, and then pumps Windows messages with
' DoEvents while it waits. The handler checks the reply header, splits the cached records, parses
' them into a shared result field such as _BonusCode, _PCSchedule or _SalSchedule, and then clears
' the flag. The calling function reads that field. Because the wait flag and the result fields are
' shared, the calls depend on one request being outstanding at a time. GetBonusCodeRecords runs
' SetupMetaData first if metadata has not been loaded yet.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.SharedFunctions

Partial Public NotInheritable Class GlobalServerCalls
#Region "Protected vars"

#End Region
#Region "Bonus Code"
    ''' <summary>
    ''' Returns the bonus codes for a district and year. An empty reply, status 04 or a parse
    ''' exception gives a one-element array holding a default entry. Status 05 or an unknown status
    ''' also leaves that one-element default array from the start of the call.
    ''' </summary>
    Friend Shared Function GetBonusCodeRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, ByVal Year As String) As M_BONUS_CODE()

        ' Loads metadata only on first use. SetupMetaData sets _booMetaDataSetup once both of its
        ' requests finish, so later calls skip this step.
        If _booMetaDataSetup = False Then
            SetupMetaData(SearchSocket)
        End If

        ' Clears the record cache so the handler sees only this reply's records and none left over
        ' from an earlier request, including the metadata requests just above.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        ' This default array is what the caller receives when the handler never replaces it, for
        ' example on status 05.
        _BonusCode = New M_BONUS_CODE(0) {}

        Dim buffer As String = ""
        Try
            ' The buffer is four characters: district zero-padded into positions 1-2 and year into
            ' 3-4. For example, District "7" and Year "24" give "0724". A Mid assignment writes at
            ' most two characters, so a longer year is cut off.
            buffer = buffer.PadRight(4, " "c)
            Mid(buffer, 1, 2) = District.PadLeft(2, "0"c)
            Mid(buffer, 3, 2) = Year
        Catch ex As Exception

        End Try

        _BonusCodeDist = District
        _BonusCodeYear = Year

        ' ProcessBonusCodeRecord reacts only to a header with command 12 and option 26. Any other
        ' completion leaves the flag set and the loop below keeps waiting.
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessBonusCodeRecord
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        Dim tinfo As New ServerTaskInfo("HRE", "HRMFMNT", "GENERAL")
        Dim pinfo As New ServerCommandInfo(tinfo, "12", "26", "00", "N", buffer)

        SearchSocket.SendCommand(tinfo, pinfo)

        ' DoEvents lets socket callbacks run on this thread. The loop ends only once something
        ' clears _IsProcessing.
        While _IsProcessing
            Application.DoEvents()
        End While

        GetBonusCodeRecords = _BonusCode
    End Function

    ''' <summary>
    ''' Handles the bonus code reply and is the one place where the result of GetBonusCodeRecords is
    ''' built.
    ''' </summary>
    Private Shared Sub ProcessBonusCodeRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        ' Check message header for expected return
        If (MH.strCmd = "12" And MH.strOption = "26") Then
            remDatabaseEventHandles()
            Dim Records() As String = EntryPoint._SCB.Records

            ' An empty cache shows up as a Nothing first slot rather than an empty array.
            If Records(LBound(Records)) Is Nothing Then
                _BonusCode = New M_BONUS_CODE(0) {}
                _IsProcessing = False
                Exit Sub
            End If

            ' Cuts the cached strings into records of the size that the reply header reports.
            Dim record_values() As String = SplitRecords(Records, CInt(MH.strRec_Size), False)

            Try
                Select Case MH.strStatus
                    Case "03"
                        ' The parsed length depends on the server data type. Each record is cut to
                        ' this length before FromString, so if the header size is 100 and GetSize
                        ' returns 80, only the first 80 characters are parsed.
                        Dim recsize As Integer = M_BONUS_CODE.GetSize(EntryPoint._MySocketProxy.ServerDataType)
                        ' Allocates one element per split record (UBound + 1).
                        _BonusCode = New M_BONUS_CODE(UBound(record_values)) {}

                        For i As Integer = 0 To UBound(record_values)
                            Dim BonusCode As New M_BONUS_CODE
                            BonusCode = BonusCode.FromString(Mid(record_values(i), 1, recsize), EntryPoint._MySocketProxy.ServerDataType)
                            _BonusCode(i) = BonusCode
                        Next

                    Case "04"
                        _BonusCode = New M_BONUS_CODE(0) {}
                    Case "05"
                    Case Else
                End Select
                ' Stored only when no exception was raised. The catch path skips it.
                _LastMessageHeader = MH
            Catch ex As Exception
                _BonusCode = New M_BONUS_CODE(0) {}
            End Try
            _IsProcessing = False
        End If
    End Sub
#End Region
#Region " Setup MetaData "
    'this function is called to download all needed tables (metadata) to local cache
    Friend Shared Function SetupMetaData(ByRef SearchSocket As TELTANORSocketProxy) As String
        ' The first request sends command 02 and the second sends command 03. Both use option 01
        ' with an empty data buffer.
        Const sCommand As String = "02"
        Const sOption As String = "01"
        Const sLocation As String = "00"
        Const sData As String = ""
        Const sExtend As String = "N"

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessMetaData
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        Dim tinfo As New ServerTaskInfo("HRE", "HRMFMNT", "GENERAL")
        Dim pinfo As New ServerCommandInfo(tinfo, sCommand, sOption, sLocation, sExtend, sData)

        SearchSocket.SendCommand(tinfo, pinfo)

        While _IsProcessing
            Application.DoEvents()
        End While

        ' The cache and handlers are set up again for the second request because the first reply's
        ' handling ends its wait. Without this reset, the second reply would be mixed with the
        ' first reply's cached records.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessMetaData
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        ' The second request is sent only after the first wait loop ends, so the two replies never
        ' overlap.
        pinfo = New ServerCommandInfo(tinfo, "03", sOption, sLocation, sExtend, sData)

        SearchSocket.SendCommand(tinfo, pinfo)

        While _IsProcessing
            Application.DoEvents()
        End While

        ' Set only after both replies have arrived. The function always returns an empty string.
        _booMetaDataSetup = True

        SetupMetaData = ""
    End Function

    ''' <summary>
    ''' Accepts any completion without looking at the header, so it releases whichever of the two
    ''' metadata waits is pending.
    ''' </summary>
    Private Shared Sub ProcessMetaData(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        ' we won't get a MH so we process all the Cache right away
        remDatabaseEventHandles()
        _IsProcessing = False
    End Sub

#End Region
#Region "Get Linked Pay Schedules"
    ''' <summary>
    ''' Returns Nothing without contacting the server when parms reports that no district was
    ''' entered. Status 04, an empty reply or any other status also give Nothing.
    ''' </summary>
    Friend Shared Function GetLinkedPaySchedules(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As PAY_SCHEDULE_REQUEST_BUFFER, ByRef opErrInfo As String) As PAY_SCHEDULE_RECORD()
        Dim buffer As String = parms.ToString
        If Not parms.IsDistrictEntered Then
            Return Nothing
        End If

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' Unlike the other requests, this one stores the task and command info on the proxy
        ' itself, so those values stay on SearchSocket after the call.
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim pinfo As New ServerCommandInfo(SearchSocket.TaskInfo, STR_12, "13", STR_00, "N", buffer)
        _IsProcessing = True
        ' Cleared so that a result from a previous call cannot be returned if this reply produces
        ' none.
        _GetLinkedPaySchedulesResult = Nothing
        With SearchSocket
            .CommandInfo = pinfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While
        ' Removes the handlers again after the wait. The handler may already have removed them,
        ' and any exception here is ignored.
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        GetLinkedPaySchedules = _GetLinkedPaySchedulesResult
    End Function

    ''' <summary>
    ''' Only a header with command 12 and option 13 clears the wait flag. Other headers fall through
    ''' the outer cases and the caller keeps waiting.
    ''' </summary>
    Private Shared Sub ProcessGetLinkedPaySchedules(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)

        Dim Records() As String = Nothing

        Select Case MH.strCmd
            Case STR_12
                Select Case MH.strOption
                    Case "13"
                        Select Case MH.strStatus
                            Case "03"
                                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules
                                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                                Records = EntryPoint._SCB.Records

                                If Records(LBound(Records)) Is Nothing Then
                                    ' Exit Select leaves only the status Select, so the flag is
                                    ' still cleared below and the result stays Nothing.
                                    Exit Select
                                End If

                                Dim RecordValues() As String
                                ' The record width depends on the server data type: MPE uses
                                ' BUFFERSIZEMPE and any other type uses BUFFERSIZEQDBI.
                                If (EntryPoint._MySocketProxy.ServerDataType.Trim = "MPE") Then
                                    RecordValues = modGlobal.SplitRecords(Records, PAY_SCHEDULE_RECORD.BUFFERSIZEMPE)
                                Else
                                    RecordValues = modGlobal.SplitRecords(Records, PAY_SCHEDULE_RECORD.BUFFERSIZEQDBI)
                                End If
                                _GetLinkedPaySchedulesResult = New PAY_SCHEDULE_RECORD(UBound(RecordValues)) {}
                                Dim i As Integer = 0
                                ' If FromString throws partway through, the entries parsed so far
                                ' are kept and the remaining slots stay at their default values.
                                Try

                                    For Each r As String In RecordValues
                                        _GetLinkedPaySchedulesResult(i) = PAY_SCHEDULE_RECORD.FromString(r)
                                        i += 1
                                    Next

                                Catch ex As Exception

                                End Try

                            Case "04"
                                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetLinkedPaySchedules
                                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                            Case Else
                        End Select
                        ' Reached for status 03, 04 and any other status under command 12 option
                        ' 13, so each of these ends the caller's wait.
                        _IsProcessing = False
                    Case Else
                End Select
            Case Else
        End Select
    End Sub
#End Region
#Region "Get Salary Schedule"

    ''' <summary>
    ''' Fetches one salary schedule record and returns Nothing when the reply is empty, has status
    ''' 04 or fails to parse.
    ''' </summary>
    Friend Shared Function GetSingleSalaryScheduleRecord(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, ByVal Year As String, ByVal SalSched As String, ByVal Mode As PlacementMode) As D_PC_SCHEDULE
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        ' Reset before sending so the caller never gets the previous schedule back.
        _PCSchedule = Nothing

        Dim buffer As String = ""
        Try
            ' The buffer is 70 characters: district in 1-2, year in 3-4, schedule in 5-6, "00" in
            ' 7-8, and placement mode in 51. For example, District "3", Year "24", SalSched "05"
            ' with Enhanced gives "03240500", then 42 spaces, then "E", then 19 spaces.
            buffer = buffer.PadRight(70, " "c)
            Mid(buffer, 1, 2) = District.PadLeft(2, "0"c)
            Mid(buffer, 3, 2) = Year
            Mid(buffer, 5, 2) = SalSched
            Mid(buffer, 7, 2) = "00"
            If Mode = PlacementMode.Enhanced Then
                Mid(buffer, 51, 1) = "E"
            Else
                Mid(buffer, 51, 1) = "P"
            End If

        Catch ex As Exception

        End Try

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSalaryScheduleRecord
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        Dim tinfo As New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim pinfo As New ServerCommandInfo(tinfo, STR_04, "15", STR_00, "N", buffer)

        SearchSocket.SendCommand(tinfo, pinfo)

        While _IsProcessing
            Application.DoEvents()
        End While

        GetSingleSalaryScheduleRecord = _PCSchedule
    End Function

    ''' <summary>
    ''' Handles only the reply with command 04 and option 15. Other headers leave the caller
    ''' waiting.
    ''' </summary>
    Private Shared Sub ProcessSalaryScheduleRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        ' Check message header for expected return
        If (MH.strCmd = "04" And MH.strOption = "15") Then
            remDatabaseEventHandles()
            Dim Records() As String = EntryPoint._SCB.Records

            If Records(LBound(Records)) Is Nothing Then
                _PCSchedule = Nothing
                _IsProcessing = False
                Exit Sub
            End If

            Dim record_values() As String = SplitRecords(Records, CInt(MH.strRec_Size), False)

            Try
                Select Case MH.strStatus
                    Case "03"
                        Dim recsize As Integer = D_PC_SCHEDULE.GetSize(EntryPoint._MySocketProxy.ServerDataType)

                        ' Each pass overwrites _PCSchedule, so when the reply holds several
                        ' records the last one is returned.
                        For i As Integer = 0 To UBound(record_values)
                            Dim PCScheduleRecord As New D_PC_SCHEDULE
                            PCScheduleRecord = PCScheduleRecord.FromString(Mid(record_values(i), 1, recsize), EntryPoint._MySocketProxy.ServerDataType)
                            _PCSchedule = PCScheduleRecord
                        Next

                    Case "04"
                        _PCSchedule = Nothing
                    Case "05"
                    Case Else
                End Select
                _LastMessageHeader = MH
            Catch ex As Exception
                _PCSchedule = Nothing
            End Try
            _IsProcessing = False
        End If
    End Sub

    'this function returns all Salary Schedule
    Friend Shared Function GetAllSalarySchedules(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, ByVal Year As String, ByVal Mode As PlacementMode) As SalarySchedule()
        'look if we have this matrix in memory already
        Try
            ' Returns the cached array only when it is not Nothing and the district, year and mode
            ' all match the last request.
            If _SalSchedule IsNot Nothing AndAlso _SalScheduleDist = District And _SalScheduleYear = Year And _SalScheduleMode = Mode Then
                Return _SalSchedule
            End If
        Catch ex As Exception
        End Try

        'if not look in the database
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        _SalSchedule = Nothing

        Dim buffer As String = ""
        Try
            ' The buffer is 55 characters: district in 1-2, year in 3-4, and a mode digit in 5
            ' ("2" for Enhanced, "1" otherwise). For example, District "12", Year "24" with a
            ' non-enhanced mode gives "12241" followed by 50 spaces.
            buffer = buffer.PadRight(55, " "c)
            Mid(buffer, 1, 2) = District.PadLeft(2, "0"c)
            Mid(buffer, 3, 2) = Year
            If Mode = PlacementMode.Enhanced Then
                Mid(buffer, 5, 1) = "2"
            Else
                Mid(buffer, 5, 1) = "1"
            End If
        Catch ex As Exception
        End Try

        ' The cache key is stored before the reply arrives, so a later call with the same
        ' district, year and mode returns whatever this request produced, unless that is Nothing.
        _SalScheduleDist = District
        _SalScheduleYear = Year
        _SalScheduleMode = Mode

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAllSalaryScheduleRecords
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        ' This request goes to task PCTSUB, not to the HRPPMN task used for the single record. The
        ' matching handler expects command 12 and option 01.
        Dim tinfo As New ServerTaskInfo("HRE", "PCTSUB", "GENERAL")
        Dim pinfo As New ServerCommandInfo(tinfo, STR_12, STR_01, STR_00, "N", buffer)

        SearchSocket.SendCommand(tinfo, pinfo)

        While _IsProcessing
            Application.DoEvents()
        End While
        Return _SalSchedule
    End Function

    ''' <summary>
    ''' Fills _SalSchedule from the reply to the all-schedules request. Status 04, an empty cache or
    ''' an exception leave it Nothing, which also makes the next identical call ask the server
    ''' again.
    ''' </summary>
    Private Shared Sub ProcessAllSalaryScheduleRecords(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        ' Check message header for expected return
        If (MH.strCmd = STR_12 And MH.strOption = STR_01) Then
            remDatabaseEventHandles()
            Dim Records() As String = EntryPoint._SCB.Records

            If Records(LBound(Records)) Is Nothing Then
                _SalSchedule = Nothing
                _IsProcessing = False
                Exit Sub
            End If

            Dim record_values() As String = SplitRecords(Records, CInt(MH.strRec_Size), False)
            Try
                Select Case MH.strStatus
                    Case "03"
                        ' Uses a fixed width of 89 whatever the server data type, unlike the other
                        ' handlers.
                        Dim recsize As Integer = 89


                        _SalSchedule = New SalarySchedule(UBound(record_values)) {}

                        For i As Integer = 0 To UBound(record_values)
                            Dim lrecbuffer As String = Mid$(record_values(i), 1, recsize)

                            ' The field layout is: district 1-2, year 3-4, schedule number 5-6,
                            ' model number 7-8, name 9-38 (30 characters), and type 39. Characters
                            ' after 39 in the 89-character slice are not read.
                            _SalSchedule(i).District = Mid$(lrecbuffer, 1, 2)
                            _SalSchedule(i).Year = Mid$(lrecbuffer, 3, 2)
                            _SalSchedule(i).ScheduleNumber = Mid$(lrecbuffer, 5, 2)
                            _SalSchedule(i).ModelNumber = Mid$(lrecbuffer, 7, 2)
                            _SalSchedule(i).Name = Mid$(lrecbuffer, 9, 30)
                            _SalSchedule(i).Type = Mid$(lrecbuffer, 39, 1)
                        Next

                    Case "04"
                        _SalSchedule = Nothing
                    Case "05"
                    Case Else
                End Select

                _LastMessageHeader = MH
            Catch ex As Exception
                _SalSchedule = Nothing
            End Try
            _IsProcessing = False
        End If
    End Sub


#End Region
#Region "EID Code Table"
    ''' <summary>
    ''' Waits for any outstanding request to finish before taking over the shared callback state.
    ''' Otherwise this call would reset another call's cache and flag.
    ''' </summary>
    Public Shared Function GetEIDCodeTable(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As GetEMPIDRequest) As EIDCodeValueTable
        While _IsProcessing
            Application.DoEvents()
        End While

        Dim buffer As String = parms.ToString

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True


        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True
        ' A fresh, empty table is created per call, so an empty reply or status 04 returns an
        ' empty table rather than Nothing.
        _GetEIDCodeTableResult = New EIDCodeValueTable


        Dim tinfo As New ServerTaskInfo, pinfo As New ServerCommandInfo
        tinfo = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
        ' This request sets the extend flag to "Y", while the other requests in this class use
        ' "N".
        pinfo = New ServerCommandInfo(tinfo, "11", "26", STR_00, "Y", buffer)

        SearchSocket.SendCommand(tinfo, pinfo)

        While _IsProcessing
            Application.DoEvents()
        End While

        Return _GetEIDCodeTableResult

    End Function

    ''' <summary>
    ''' Removes its handlers as soon as any reply arrives, whatever the header says, so it handles
    ''' exactly one completion.
    ''' </summary>
    Private Shared Sub ProcessGetEIDCodeTable(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

            Select Case MH.strStatus
                Case "03"
                    Dim records() As String = EntryPoint._SCB.Records

                    If records Is Nothing Then
                        _IsProcessing = False
                        Exit Sub
                    End If

                    ' Checks both for a Nothing array and for a Nothing first slot before parsing.
                    If records(LBound(records)) Is Nothing Then
                        _IsProcessing = False
                        Exit Sub
                    End If

                    ' If Parse throws, the exception is swallowed and the table may be left partly
                    ' filled.
                    _GetEIDCodeTableResult.Parse(records)
                    _IsProcessing = False

                Case "04"
                    _IsProcessing = False
            End Select
        Catch ex As Exception

        Finally
            ' The Finally block also runs on the early Exit Sub paths, so the handlers are
            ' removed, the server respond flag is reset and the wait ends for every status.
            Try
                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch exRemoveHandlers As Exception
            End Try
            EntryPoint._MySocketProxy.ResetServerRespondFlag(True)
            _IsProcessing = False
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same wait-first pattern as GetEIDCodeTable with option 27. Unless
    ''' ProcessUpdateEIDCodeTable replaces the result, the caller receives the default
    ''' EIDUpdateResult built with False and two Nothing values.
    ''' </summary>
    Public Shared Function UpdateEIDCodeTable(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As UpdateEMPIDRequest) As EIDUpdateResult
        While _IsProcessing
            Application.DoEvents()
        End While

        Dim buffer As String = parms.ToString

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True


        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessUpdateEIDCodeTable
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True
        _UpdateEIDCodeTableResult = New EIDUpdateResult(False, Nothing, Nothing)


        Dim tinfo As New ServerTaskInfo, pinfo As New ServerCommandInfo
        tinfo = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
        pinfo = New ServerCommandInfo(tinfo, "11", "27", STR_00, "Y", buffer)

        SearchSocket.SendCommand(tinfo, pinfo)

        While _IsProcessing
            Application.DoEvents()
        End While

        Return _UpdateEIDCodeTableResult

    End Function
#End Region

End Class
