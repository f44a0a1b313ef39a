Option Explicit On

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports System.Data
Imports TELTANORControls.ErrComponent
Imports SELVEVEL.modGlobal
Partial Public NotInheritable Class GlobalServerCalls

#Region "PRIVATE MEMBER VARIABLES"
    '#################################################################
    'This CPU in to be used until all processing is completed.
    '#################################################################

    'Put the socket variable here to avoid premature garbage collection


#Region "PRIVATE MEMBER CONSTANTS"
    '*****************************************************************************************
    ' MEMBER CONSTANTS ARE CONTAINED HERE!
    '*****************************************************************************************
    'In case we need them--holders for the command structure
#End Region

#End Region

#Region "DATA COLLECTORS"

    ''' <summary>
    ''' Status 03 sets Success. Status 04 sets Success to False and copies strInfo into ErrMsg. Any
    ''' other status leaves _UpdateEIDCodeTableResult as it was. Finally always clears
    ''' _IsProcessing.
    ''' </summary>
    Private Shared Sub ProcessUpdateEIDCodeTable(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
            ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Try
            'UN-register these notifications to prevent cross contamination.

            '****************************************************************************
            ' Remove DELEGATE here...
            '****************************************************************************
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessUpdateEIDCodeTable
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            Select Case MH.strStatus
                Case STR_03 'Success
                    _UpdateEIDCodeTableResult.Success = True
                    _IsProcessing = False

                Case STR_04 'Database error
                    With _UpdateEIDCodeTableResult
                        .Success = False
                        .ErrMsg = strInfo
                    End With
                    _IsProcessing = False


            End Select
        Catch ex As Exception
        Finally
            'reset the server response flag so we don't start a run-a-way train!
            Try
                '****************************************************************************
                ' Remove DELEGATE here...
                '****************************************************************************
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessUpdateEIDCodeTable
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try
            _MySocketProxy.ResetServerRespondFlag(True)
            _IsProcessing = False
        End Try
    End Sub

    ''' <summary>
    ''' Sends one ExtRef request and blocks until the reply handler clears _IsProcessing.
    ''' _IsProcessing is a single flag for the whole module, so only one request of any kind is
    ''' outstanding at a time. Application.DoEvents keeps the UI responsive while waiting, which
    ''' also lets other UI code start another call; the leading wait loop holds such a call until
    ''' this one's reply has arrived, and this call still returns its own result.
    ''' </summary>
    Public Shared Function GetOdometeredExtRef(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As GetOdometeredExtRefRequest) As GetOdometeredExtRefResult
        'Check if Currently Processing another request
        'If there is, loop and wait until the proccessing is completed
        While _IsProcessing
            Application.DoEvents()
        End While

        Dim rqstString As String = parms.ToString()

        'Set the caching.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        '****************************************************************************
        ' ADD DELEGATE HERE...
        '****************************************************************************
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetOdometeredExtRef
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'Set the processing flag
        _IsProcessing = True

        'Reset the result to a new instance
        ' A lookup started from the UI while another waits in DoEvents runs on that one's stack
        ' after its reply has arrived; that result is kept here and put back before returning.
        Dim pendingResult As GetOdometeredExtRefResult = _GetOdometeredExtRefResult
        _GetOdometeredExtRefResult = New GlobalServerCalls.GetOdometeredExtRefResult(Nothing)

        'Declare a command structure
        Dim tskinfo As New ServerTaskInfo()
        Dim cmdinfo As New ServerCommandInfo()

        'Initialize CmdInfo variable
        tskinfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' STR_12 with STR_05 selects this request; CheckDuplicateExtRef uses STR_12 with STR_23.
        cmdinfo = New ServerCommandInfo(tskinfo, STR_12, STR_05, STR_00, "Y", rqstString)

        ' The handlers and the reset result are in place before sending, so a reply is never
        ' processed against an earlier request's state.
        SearchSocket.SendCommand(tskinfo, cmdinfo)

        ' If the reply is empty or carries a status other than 03 or 04, the caller gets the empty
        ' result created above.
        While _IsProcessing
            Application.DoEvents()
        End While

        'Return the result
        Dim thisResult As GetOdometeredExtRefResult = _GetOdometeredExtRefResult
        _GetOdometeredExtRefResult = pendingResult
        Return thisResult

    End Function

    ''' <summary>
    ''' Runs once per reply and removes itself first, so a later reply meant for another request
    ''' cannot reach it. The second removal in Finally covers an exception before that point;
    ''' RemoveHandler on a handler that is not attached does nothing. Whatever the status, Finally
    ''' clears _IsProcessing, which releases the wait loop in GetOdometeredExtRef.
    ''' </summary>
    Private Shared Sub ProcessGetOdometeredExtRef(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
            ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Try
            'UN-register these notifications to prevent cross contamination.

            '****************************************************************************
            ' Remove DELEGATE here...
            '****************************************************************************
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetOdometeredExtRef
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            Select Case MH.strStatus

                Case STR_03 'Success

                    Dim vData As String() = _SCB.Records

                    'No data, go get something to eat,
                    'cause you ain't got shit to do!
                    If vData Is Nothing Then
                        _IsProcessing = False
                        Exit Sub
                    End If

                    'No definitely: no data, no brains, just eat!
                    If vData(LBound(vData)) Is Nothing Then
                        _IsProcessing = False
                        Exit Sub
                    End If

                    ' Only the first record is used. LBound of a .NET array is always 0, so
                    ' vData(0) is the element checked above.
                    _GetOdometeredExtRefResult = New GlobalServerCalls.GetOdometeredExtRefResult(vData(0))
                    _IsProcessing = False

                Case STR_04 'No data returned

                    ' Status 04 means no data here. ExtRef is cleared on the existing result
                    ' instead of building a new one.
                    With _GetOdometeredExtRefResult
                        .ExtRef = Nothing
                    End With

                    _IsProcessing = False

            End Select
        Catch ex As Exception
        Finally
            'reset the server response flag so we don't start a run-a-way train!
            Try
                '****************************************************************************
                ' Remove DELEGATE here...
                '****************************************************************************
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetOdometeredExtRef
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try
            _MySocketProxy.ResetServerRespondFlag(True)
            _IsProcessing = False
        End Try
    End Sub

    ''' <summary>
    ''' The result is first built with parms.Mode, so even an empty or unmatched reply returns the
    ''' caller's Mode.
    ''' </summary>
    Public Shared Function CheckDuplicateExtRef(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As CheckDuplicateExtRefRequest) As CheckDuplicateExtRefResult
        'Check if Currently Processing another request
        'If there is, loop and wait until the proccessing is completed
        While _IsProcessing
            Application.DoEvents()
        End While

        Dim rqstString As String = parms.ToString()

        'Set the caching.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        '****************************************************************************
        ' ADD DELEGATE HERE...
        '****************************************************************************
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessCheckDuplicateExtRef
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'Set the processing flag
        _IsProcessing = True

        'Reset the result to a new instance
        ' A lookup started from the UI while another waits in DoEvents runs on that one's stack
        ' after its reply has arrived; that result is kept here and put back before returning.
        Dim pendingResult As CheckDuplicateExtRefResult = _CheckDuplicateExtRefResult
        _CheckDuplicateExtRefResult = New GlobalServerCalls.CheckDuplicateExtRefResult(Nothing, parms.Mode, False, Nothing)

        'Declare a command structure
        Dim tskinfo As New ServerTaskInfo()
        Dim cmdinfo As New ServerCommandInfo()

        'Initialize CmdInfo variable
        tskinfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' STR_12 with STR_23 selects the duplicate check; the reply is handled only by
        ' ProcessCheckDuplicateExtRef.
        cmdinfo = New ServerCommandInfo(tskinfo, STR_12, STR_23, STR_00, "Y", rqstString)

        SearchSocket.SendCommand(tskinfo, cmdinfo)

        While _IsProcessing
            Application.DoEvents()
        End While

        'Return the result
        Dim thisResult As CheckDuplicateExtRefResult = _CheckDuplicateExtRefResult
        _CheckDuplicateExtRefResult = pendingResult
        Return thisResult

    End Function

    ''' <summary>
    ''' Same life cycle as ProcessGetOdometeredExtRef: it removes itself on entry and in Finally,
    ''' and Finally always clears _IsProcessing.
    ''' </summary>
    Private Shared Sub ProcessCheckDuplicateExtRef(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
            ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Try
            'UN-register these notifications to prevent cross contamination.

            '****************************************************************************
            ' Remove DELEGATE here...
            '****************************************************************************
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessCheckDuplicateExtRef
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            Select Case MH.strStatus

                Case STR_03 'Success

                    Dim vData As String() = _SCB.Records

                    'No data, go get something to eat,
                    'cause you ain't got shit to do!
                    If vData Is Nothing Then
                        _IsProcessing = False
                        Exit Sub
                    End If

                    'No definitely: no data, no brains, just eat!
                    If vData(LBound(vData)) Is Nothing Then
                        _IsProcessing = False
                        Exit Sub
                    End If

                    ' Mode is copied from the result built in CheckDuplicateExtRef, so the
                    ' caller's Mode survives. The third argument is True only on this path, where
                    ' a record came back.
                    _CheckDuplicateExtRefResult = New GlobalServerCalls.CheckDuplicateExtRefResult(vData(0), _CheckDuplicateExtRefResult.Mode, True, Nothing)
                    _IsProcessing = False

                Case STR_04 'No data returned
                    ' On status 04 the record stays empty, the third argument is False, and
                    ' strInfo is kept in the result.
                    _CheckDuplicateExtRefResult = New GlobalServerCalls.CheckDuplicateExtRefResult(Nothing, _CheckDuplicateExtRefResult.Mode, False, strInfo)
                    _IsProcessing = False

            End Select
        Catch ex As Exception
        Finally
            'reset the server response flag so we don't start a run-a-way train!
            Try
                '****************************************************************************
                ' Remove DELEGATE here...
                '****************************************************************************
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessCheckDuplicateExtRef
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try
            _MySocketProxy.ResetServerRespondFlag(True)
            _IsProcessing = False
        End Try
    End Sub

    ''Private vars needed

    Friend Shared Function GetSTRSRates(ByRef holdData As STRSRatesData) As Boolean

        'init vars
        _holdSTRSRatesData = holdData
        ' The error holders are shared with GetPERSRates and are cleared here so an earlier call's
        ' error does not carry into this one.
        _holdDBError = ""
        _hadDBError = False

        Try
            'init our datatable and any other properties we need
            With _holdSTRSRatesData
                ' Each call builds a new table, so rows are never appended to a table from an
                ' earlier call. These column names must match the names ProcessGetSTRSRates writes
                ' into.
                .STRSData = Nothing
                .STRSData = New DataTable("STRSRates")

                Dim dcolumn As DataColumn
                Dim dRow As DataRow  'this will temporarily hold the row we wish to add to the table

                'District
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "District"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'RateIDCode
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateIDCode"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'RateIDType
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateIDType"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'Version
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "Version"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'RateBeginDate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateBeginDate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'RateEndDate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateEndDate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'EmployeeRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployeeRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'EmployerNormalRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployerNormalRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'EmployerReducedWorkloadRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployerReducedWorkloadRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'EmployerEORate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployerEORate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'NEW EmployeeRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NEWEmployeeRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'NEW EmployerNormalRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NEWEmployerNormalRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'NEW EmployerReducedWorkloadRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NEWEmployerReducedWorkloadRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'NEW EmployerEORate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NEWEmployerEORate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'EmployeeDBSRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployeeDBSRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'NEWEmployeeDBSRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NEWEmployeeDBSRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'EmployerDBSRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployerDBSRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

                'NEWEmployerDBSRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NEWEmployerDBSRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .STRSData.Columns.Add(dcolumn)

            End With
        Catch ex As Exception
        End Try

        'initialize record counter
        _numOfRecsReturned = -1

        'Check if Currently Processing another request
        'If there is, loop and wait until the proccessing is completed
        While _IsProcessing
            Application.DoEvents()
        End While

        'Set the processing flag
        _IsProcessing = True

        'are there any more records?
        'Declare a command structure
        Dim cmdinfo As ServerCommandInfo 'No Need to declare command info. We're using a preexisting connection

        'set the caching.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        '****************************************************************************
        ' ADD DELEGATE HERE...
        '****************************************************************************
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSTRSRates
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'Add entries that we need to blanket the query
        _MySocket = _MySocketProxy
        ' Rate requests go out through the module's _MySocketProxy, held in _MySocket, not through
        ' a socket passed by the caller as in the ExtRef calls.
        _MySocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' Command "18" with option STR_04 requests STRS rates, and GetPERSRates sends "18" with
        ' STR_05. ProcessGetSTRSRates matches on these same two values, so they must change
        ' together. The request text is holdData.ToString.
        cmdinfo = New ServerCommandInfo(_MySocket.TaskInfo, "18", STR_04, STR_00, "N", holdData.ToString)
        With _MySocket
            .CommandInfo = cmdinfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        ' Each removal sits in its own Try so a failure removing one handler does not skip the
        ' other. The next request then starts with neither handler attached.
        Try
            '****************************************************************************
            ' Remove DELEGATES here...
            '****************************************************************************
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSTRSRates
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        Try
            'Sort the Datatable if possible!
            Dim sCol As String = "District"
            Dim sAsc As String = " ASC"
            Dim sFormat As String = "{0} {1}"
            ' With these values String.Format gives "District  ASC", with two spaces because sAsc
            ' starts with one. Only DefaultView is sorted; Rows keep the order they arrived in. A
            ' failure here leaves the view unsorted.
            _holdSTRSRatesData.STRSData.DefaultView.Sort = String.Format(sFormat, sCol, sAsc)
        Catch ex As Exception
        End Try

        'Return the Data through the procedure's argument list
        holdData = _holdSTRSRatesData
        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If
        ' True only means no error status arrived, not that rows came back; an empty reply also
        ' returns True.
        Return (_hadDBError = False)

    End Function

    Private Shared Sub ProcessGetSTRSRates(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        ' Only a reply to command "18" with option STR_04 is handled here. Any other reply returns
        ' without clearing _IsProcessing. This handler never removes itself, so GetSTRSRates
        ' detaches it after its wait loop.
        If MH.strCmd = "18" And MH.strOption = STR_04 Then

            'Retrieving Data and Generating DataTable

            Dim strRecs As String() = _SCB.Records

            'No data, go get something to eat, 
            'cause you ain't got shit to do!
            If strRecs(LBound(strRecs)) Is Nothing Then
                ' An empty reply ends the request with no rows. An error status carries no records,
                ' so its message is kept here, and GetSTRSRates returns False with it.
                If MH.strStatus <> STR_03 Then _hadDBError = True : _holdDBError = strInfo
                _IsProcessing = False
                Exit Sub
            End If

            ' MH.strRec_Size must hold a numeric string, since CType converts it to the record
            ' length used to cut the cached records into rows.
            Dim vData As String() = SplitRecords(strRecs, CType(MH.strRec_Size, Integer))

            Try

                ' For this command, status 04 means a database error, unlike the ExtRef replies
                ' where it means no data. Status 05 and any other status are treated the same way,
                ' and strInfo becomes the DBError text GetSTRSRates returns.
                Select Case MH.strStatus

                    Case STR_03 'Success

                        'Inserting next record into the DataTable
                        Dim ctr As Integer
                        ' Each record is fixed width and read with 1-based Mid. District is 1-3,
                        ' RateIDCode 4-7, RateIDType 8-9 (trimmed), Version 10-13, begin date
                        ' 14-23 and end date 24-33. Twelve 8-character rate fields follow from 34;
                        ' the last, NEWEmployerDBSRate, is 122-129, so a full record is 129
                        ' characters. A RateIDCode of "0000" shows "Default" for both dates
                        ' instead of reading 14-33.
                        For ctr = 0 To UBound(vData)

                            'Create a DataRow
                            Dim dRow As DataRow = _holdSTRSRatesData.STRSData.NewRow()
                            'Add Columns and rows
                            'District
                            dRow.Item("District") = Mid(vData(ctr), 1, 3)
                            'RateIDCode
                            dRow.Item("RateIDCode") = Mid(vData(ctr), 4, 4)
                            'RateIDType
                            dRow.Item("RateIDType") = Mid(vData(ctr), 8, 2).Trim
                            'Version
                            dRow.Item("Version") = Mid(vData(ctr), 10, 4)

                            'If default rate then set the begin and end dates to Default for display purposes
                            If Mid(vData(ctr), 4, 4) = "0000" Then
                                'RateBeginDate
                                dRow.Item("RateBeginDate") = "Default"
                                'RateEndDate
                                dRow.Item("RateEndDate") = "Default"

                            Else
                                'RateBeginDate
                                dRow.Item("RateBeginDate") = Mid(vData(ctr), 14, 10)
                                'RateEndDate
                                dRow.Item("RateEndDate") = Mid(vData(ctr), 24, 10)

                            End If

                            'EmployeeRate
                            dRow.Item("EmployeeRate") = Mid(vData(ctr), 34, 8)
                            'EmployerNormalRate
                            dRow.Item("EmployerNormalRate") = Mid(vData(ctr), 42, 8)
                            'EmployerReducedWorkloadRate
                            dRow.Item("EmployerReducedWorkloadRate") = Mid(vData(ctr), 50, 8)
                            'EmployerEORate
                            dRow.Item("EmployerEORate") = Mid(vData(ctr), 58, 8)

                            'NEW EmployeeRate
                            dRow.Item("NEWEmployeeRate") = Mid(vData(ctr), 66, 8)
                            'NEW EmployerNormalRate
                            dRow.Item("NEWEmployerNormalRate") = Mid(vData(ctr), 74, 8)
                            'NEW EmployerReducedWorkloadRate
                            dRow.Item("NEWEmployerReducedWorkloadRate") = Mid(vData(ctr), 82, 8)
                            'NEW EmployerEORate
                            dRow.Item("NEWEmployerEORate") = Mid(vData(ctr), 90, 8)

                            'EmployeeDBSRate
                            dRow.Item("EmployeeDBSRate") = Mid(vData(ctr), 98, 8)
                            'NEWEmployeeDBSRate
                            dRow.Item("NEWEmployeeDBSRate") = Mid(vData(ctr), 106, 8)
                            'EmployerDBSRate
                            dRow.Item("EmployerDBSRate") = Mid(vData(ctr), 114, 8)
                            'NEWEmployerDBSRate
                            dRow.Item("NEWEmployerDBSRate") = Mid(vData(ctr), 122, 8)

                            'add row to table
                            _holdSTRSRatesData.STRSData.Rows.Add(dRow)
                            ' AcceptChanges after each Add marks the new row Unchanged, so the
                            ' caller receives a table with no pending Added rows.
                            _holdSTRSRatesData.STRSData.AcceptChanges()

                        Next ctr

                    Case STR_04 'Database error
                        _hadDBError = True
                        _holdDBError = strInfo

                    Case STR_05 'Another type of error.... based on string description
                        _hadDBError = True
                        _holdDBError = strInfo

                    Case Else 'Another type of error.... based on string description
                        _hadDBError = True
                        _holdDBError = strInfo

                End Select

            Catch ex As Exception

            End Try

            _IsProcessing = False

        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as GetSTRSRates: build a new table, send the request, wait, detach
    ''' the handlers and sort the view by District. The return value is True when no error status
    ''' was recorded.
    ''' </summary>
    Friend Shared Function GetPERSRates(ByRef holdData As PERSRatesData) As Boolean

        'init vars
        _holdPERSRatesData = holdData
        ' The error holders are shared with GetSTRSRates and are cleared here so an earlier call's
        ' error does not carry into this one.
        _holdDBError = ""
        _hadDBError = False

        Try
            'init our datatable and any other properties we need
            With _holdPERSRatesData
                .PERSData = Nothing
                .PERSData = New DataTable("PERSRates")

                Dim dcolumn As DataColumn
                Dim dRow As DataRow  'this will temporarily hold the row we wish to add to the table

                'District
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "District"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'RateIDCode
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateIDCode"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'RateIDType
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateIDType"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'Version
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "Version"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'RateGroupCode
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateGroupCode"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'RateBeginDate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateBeginDate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'RateEndDate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "RateEndDate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'EmployeeRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployeeRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'EmployerRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "EmployerRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'SurvivorBenefitRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "SurvivorBenefitRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'NewEmployeeRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NewEmployeeRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'NewEmployerRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NewEmployerRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

                'NewSurvivorBenefitRate
                dcolumn = New DataColumn()
                dcolumn.ColumnName = "NewSurvivorBenefitRate"
                dcolumn.DataType = System.Type.GetType("System.String")
                .PERSData.Columns.Add(dcolumn)

            End With
        Catch ex As Exception
        End Try

        'initialize record counter
        _numOfRecsReturned = -1

        'Check if Currently Processing another request
        'If there is, loop and wait until the proccessing is completed
        While _IsProcessing
            Application.DoEvents()
        End While

        'Set the processing flag
        _IsProcessing = True

        'are there any more records?
        'Declare a command structure
        Dim cmdinfo As ServerCommandInfo 'No Need to declare command info. We're using a preexisting connection

        'set the caching.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        '****************************************************************************
        ' ADD DELEGATE HERE...
        '****************************************************************************
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPERSRates
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'Add entries that we need to blanket the query
        _MySocket = _MySocketProxy
        _MySocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' Option STR_05 distinguishes this from the STRS request, which sends STR_04 with the same
        ' command "18".
        cmdinfo = New ServerCommandInfo(_MySocket.TaskInfo, "18", STR_05, STR_00, "N", holdData.ToString)
        With _MySocket
            .CommandInfo = cmdinfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        ' The handlers are detached after the wait loop in separate Try blocks, so one failed
        ' removal does not skip the other.
        Try
            '****************************************************************************
            ' Remove DELEGATES here...
            '****************************************************************************
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPERSRates
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        Try
            'Sort the Datatable if possible!
            Dim sCol As String = "District"
            Dim sAsc As String = " ASC"
            Dim sFormat As String = "{0} {1}"
            _holdPERSRatesData.PERSData.DefaultView.Sort = String.Format(sFormat, sCol, sAsc)
        Catch ex As Exception
        End Try

        'Return the Data through the procedure's argument list
        holdData = _holdPERSRatesData
        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If
        Return (_hadDBError = False)

    End Function

#End Region

End Class
