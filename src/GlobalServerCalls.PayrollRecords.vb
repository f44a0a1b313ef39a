' Sends payroll and HR lookup requests to the server through a socket proxy and blocks the caller
' until the asynchronous reply has been handled. Each public function configures the shared
' EntryPoint._SCB callback (caching mode, record reset, status display), attaches a reply handler
' plus HandleTimeout, and sends a command made of a command code, an option and a payload. It then
' pumps Application.DoEvents until a handler clears the shared _IsProcessing flag. The handlers
' match the reply's command and option, read its status code, and leave results in shared fields
' such as _GetLinkedPaySchedulesResult, _MPayMaster, the held data objects, _hadDBError and
' _holdDBError, which the caller then returns. Because the flag and these fields are shared,
' requests must not overlap.
Imports System.Runtime.CompilerServices
Imports TELTANOR.WinApplicationSupport
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.CurrentUserDataStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.ConstantsAndStructures.PayrollDataStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORConstants
Imports Raptor.Global.Types
Imports Raptor.Global.Types.TELTANORConstantsAlt

Partial Public NotInheritable Class GlobalServerCalls

#Region " GlobalServerCalls declarations "

#End Region

#Region " Subs "


    ''' <summary>
    ''' Asks the server for the software date and fiscal-year bounds for FiscalYear.
    ''' ProcessSoftwareDateReturn writes the dates to _SoftwareDate, _SoftwareFYBeginDate and
    ''' _SoftwareFYEndDate, and the function itself returns an empty string, so callers read those
    ''' fields after it returns.
    ''' </summary>
    Shared Function GetSoftwareDate(ByRef SearchSocket As TELTANORSocketProxy, ByRef FiscalYear As String) As String

        Dim tSend As String = ""

        tSend = FiscalYear

        ' With no caching, the reply is handled packet by packet through NotifyProcessCommand
        ' instead of being collected in _SCB.Records.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = False
        ' These handlers are removed by ProcessSoftwareDateReturn on either terminal status, not
        ' by this function.
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessSoftwareDateReturn
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim CI As ServerCommandInfo = New ServerCommandInfo(SearchSocket.TaskInfo, STR_12, "24", STR_00, "N", tSend)

        ' The flag is raised before SendCommand so a quick reply that clears it cannot be followed
        ' by a late set that would leave the loop below waiting forever.
        _IsProcessing = True

        With SearchSocket
            .CommandInfo = CI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' DoEvents keeps Windows messages flowing during the wait, and the loop exits only once a
        ' handler sets _IsProcessing to False.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return ""

    End Function

    ''' <summary>
    ''' Handles packets for command STR_12 option "24". A data packet carries three CCYYMMDD dates
    ''' after two leading characters: positions 3–10 hold the software date, 11–18 the fiscal-year
    ''' begin and 19–26 the fiscal-year end.
    ''' </summary>
    Private Shared Sub ProcessSoftwareDateReturn(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = STR_12 Then
            If MH.strOption = "24" Then
                Select Case MH.strStatus
                    Case STR_02     'Info returned
                        _SoftwareDate = getDateFromCCYYMMDDString(Mid(strInfo, 3, 8))
                        _SoftwareFYBeginDate = getDateFromCCYYMMDDString(Mid(strInfo, 11, 8))
                        _SoftwareFYEndDate = getDateFromCCYYMMDDString(Mid(strInfo, 19, 8))
                    ' Either terminal status detaches both handlers and releases the waiting
                    ' GetSoftwareDate, while a data packet alone never ends the wait.
                    Case STR_03, STR_04
                        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessSoftwareDateReturn
                        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                        _IsProcessing = False
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fetches pay schedule records for the payload parms and returns the array built by
    ''' ProcessGetPaySchedules. The result is Nothing when the server reports no records, when the
    ''' cache is empty, or when a status other than STR_03 ends the request.
    ''' </summary>
    Friend Shared Function GetPaySchedules(ByRef SearchSocket As TELTANORSocketProxy, parms As String, ByRef opErrInfo As String) As PAY_SCHEDULE_RECORD()

        Dim tSend As String = parms.ToString

        ' Records are cached so the handler can read the whole reply from _SCB.Records once
        ' NotifyReceiveComplete fires, instead of processing each packet.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetPaySchedules
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        Dim CI As ServerCommandInfo = New ServerCommandInfo(SearchSocket.TaskInfo, STR_12, STR_21, STR_00, "N", tSend)

        _IsProcessing = True
        ' Cleared before sending, so a result left by an earlier call is never returned when this
        ' reply yields no records.
        _GetLinkedPaySchedulesResult = Nothing
        With SearchSocket
            .CommandInfo = CI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        ' Removal is repeated here because the handler detaches itself only on STR_03 and STR_04.
        ' The Try blocks ignore any failure of the removal.
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetPaySchedules
        Catch ex As Exception

        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Return _GetLinkedPaySchedulesResult

    End Function

    ''' <summary>
    ''' Runs once the whole reply for STR_12/STR_21 has arrived. Any status under that command and
    ''' option ends the wait, but only STR_03 fills the result.
    ''' </summary>
    Private Shared Sub ProcessGetPaySchedules(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        Dim aryRecords() As String = Nothing
        Dim tRecs() As String
        Dim Ctr As Integer

        If MH.strCmd = STR_12 Then
            If MH.strOption = STR_21 Then
                Select Case MH.strStatus
                    Case STR_03   'Execution Completed
                        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetPaySchedules
                        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                        aryRecords = EntryPoint._SCB.Records
                        ' An empty cache leaves the result Nothing, and the wait still ends below.
                        If aryRecords(LBound(aryRecords)) Is Nothing Then
                            Exit Select
                        End If
                        ' SplitRecords cuts the cached data into records of the size given in the
                        ' header, and the result gets one slot per record. For example, three
                        ' records give UBound 2 and slots 0 to 2.
                        tRecs = SplitRecords(aryRecords, CInt(MH.strRec_Size))
                        ReDim _GetLinkedPaySchedulesResult(UBound(tRecs))
                        Ctr = 0
                        ' A record that fails to parse stops the loop. Slots from that record
                        ' onward keep their default value, and the earlier slots stay filled.
                        Try
                            For Each tRec As String In tRecs
                                _GetLinkedPaySchedulesResult(Ctr) = PAY_SCHEDULE_RECORD.FromString(tRec)
                                Ctr += 1
                            Next
                        Catch ex As Exception

                        End Try
                    Case STR_04     'No record found
                        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetPaySchedules
                        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                End Select
                ' Cleared for every status under this command and option, so any matching reply
                ' releases the caller.
                _IsProcessing = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the freeze-record check for holdData, adding each returned record through
    ''' AddWarrantToDataset. Returns True when no error status arrived, and False otherwise, with
    ''' the server text left in _holdDBError.
    ''' </summary>
    Friend Shared Function CheckForFreezeRecords(ByRef holdData As FreezeRecordData) As Boolean
        ' Waits for any request still in progress, because this call overwrites the shared flag,
        ' the error fields and the held data.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = False
        ' The callback writes into _holdFreezeData, so it must be set before the command is sent.
        _holdFreezeData = holdData
        _holdDBError = ""
        _hadDBError = False
        Dim tSend As String = holdData.ToString
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCheckForFreezeRecords
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' Uses the application's shared proxy rather than a socket passed in, and _MySocket keeps
        ' a reference to it.
        _MySocket = EntryPoint._MySocketProxy

        _MySocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim CI As ServerCommandInfo = New ServerCommandInfo(_MySocket.TaskInfo, STR_12, "25", STR_00, "N", tSend)

        _IsProcessing = True
        With _MySocket
            .CommandInfo = CI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCheckForFreezeRecords
        Catch ex As Exception

        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        ' Negated so that True means success, which is the opposite sense to GetRCARecord and
        ' GetSTRSRecord, which return _hadDBError directly.
        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Handles each packet of the STR_12 option "25" reply. STR_01 and STR_02 keep the caller
    ''' waiting, STR_03 ends the wait cleanly, and STR_04 or any other status ends it with the
    ''' packet text stored as the error.
    ''' </summary>
    Private Shared Sub ProcessCheckForFreezeRecords(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = STR_12 And MH.strOption = "25" Then
            Dim lRecSize As Integer = CInt(MH.strRec_Size)
            Dim lNumRecs As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case STR_01
                    _IsProcessing = True
                Case STR_02
                    _IsProcessing = True
                    ' A data packet holds lNumRecs fixed-width records back to back, and Mid is
                    ' 1-based. With a size of 40 and 3 records, the slices start at 1, 41 and 81.
                    Dim ctr As Integer = 1
                    For recno As Integer = 1 To lNumRecs
                        _holdFreezeData.AddWarrantToDataset(Mid(strInfo, ctr, lRecSize))
                        _hadDBError = False
                        ctr += lRecSize
                    Next
                Case STR_03
                    _IsProcessing = False
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else
                    'Probably a problem with the table (i.e. database 32)
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as CheckForFreezeRecords for position lookups (task HRPXMN, option
    ''' STR_07), with results added to holdData. After the wait it commits the added rows, copies
    ''' the error text into holdData.DBError, and returns True when no error status arrived.
    ''' </summary>
    Friend Shared Function LookupPositions(ByRef holdData As PositionLookupData) As Boolean
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = False
        _holdPositionData = holdData
        _holdDBError = ""
        _hadDBError = False
        Dim tSend As String = holdData.ToString
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessLookupPositions
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocket = EntryPoint._MySocketProxy

        _MySocket.TaskInfo = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
        Dim CI As ServerCommandInfo = New ServerCommandInfo(_MySocket.TaskInfo, STR_12, STR_07, STR_00, "N", tSend)

        _IsProcessing = True
        With _MySocket
            .CommandInfo = CI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessLookupPositions
        Catch ex As Exception

        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        ' AcceptChanges commits the rows the callback added, so readers of the dataset no longer
        ' see them as pending changes.
        _holdPositionData.PositionDataset.AcceptChanges()
        _holdPositionData.DBError = _holdDBError

        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Uses the same status handling as ProcessCheckForFreezeRecords for the STR_12/STR_07 reply,
    ''' filling _holdPositionData.
    ''' </summary>
    Private Shared Sub ProcessLookupPositions(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = STR_12 And MH.strOption = STR_07 Then
            Dim lRecSize As Integer = CInt(MH.strRec_Size)
            Dim lNumRecs As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case STR_01
                    _IsProcessing = True
                Case STR_02
                    _IsProcessing = True
                    Dim ctr As Integer = 1
                    For recno As Integer = 1 To lNumRecs
                        _holdPositionData.AddWarrantToDataset(Mid(strInfo, ctr, lRecSize))
                        _hadDBError = False
                        ctr += lRecSize
                    Next
                Case STR_03
                    _IsProcessing = False
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else
                    'Probably a problem with the table (i.e. database 32)
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Looks up one payroll master record by district and SSN. Returns Nothing without contacting
    ''' the server when either value is missing, non-numeric or zero, and also returns Nothing when
    ''' the server finds no record or the reply cannot be parsed.
    ''' </summary>
    Friend Shared Function GetW4Record(ByRef SearchSocket As TELTANORSocketProxy, District As String, SSN As String) As M_PAYROLL_MASTER

        Dim sTaskInfo As ServerTaskInfo

        If District Is Nothing OrElse Not IsNumeric(District) OrElse CInt(District) = 0 OrElse SSN Is Nothing OrElse Not IsNumeric(SSN) OrElse CInt(SSN) = 0 Then

            Return Nothing

        End If

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        _MPayMaster = Nothing

        Dim sendstr As String = ""
        Try
            ' The payload is a 12-character fixed layout: the district zero-padded into positions
            ' 1–2 and the SSN zero-padded into 3–12. For example, District "5" and SSN "123456789"
            ' give "050123456789". The Mid statement writes no more than the field length, so
            ' longer values are cut to 2 and 10 characters.
            sendstr = sendstr.PadRight(12, " "c)
            Mid(sendstr, 1, 2) = District.PadLeft(2, "0"c)
            Mid(sendstr, 3, 10) = SSN.PadLeft(10, "0"c)
        Catch ex As Exception

        End Try
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetW4Record
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' Raised before sending so that a quick reply's clear is not undone.
        _IsProcessing = True


        sTaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' The task and command go straight to SendCommand, leaving the proxy's TaskInfo and
        ' CommandInfo properties as they were.
        SearchSocket.SendCommand(sTaskInfo, New ServerCommandInfo(sTaskInfo, STR_04, "30", STR_00, "N", sendstr))
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _MPayMaster

    End Function

    ''' <summary>
    ''' Handles the complete reply for command STR_04 option "30". remDatabaseEventHandles is called
    ''' before the cached records are read, and every matching reply ends the wait.
    ''' </summary>
    Private Shared Sub ProcessGetW4Record(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = STR_04 And MH.strOption = "30" Then
            remDatabaseEventHandles()
            Dim aryRecords() As String = EntryPoint._SCB.Records
            If aryRecords(LBound(aryRecords)) Is Nothing Then
                _MPayMaster = Nothing
                _IsProcessing = False
                Exit Sub
            End If

            Dim tRecs() As String = SplitRecords(aryRecords, CInt(MH.strRec_Size), False)

            Try
                Select Case MH.strStatus
                    Case STR_03
                        ' Each record is parsed from its first tSize characters, a size that
                        ' depends on the server data type. _MPayMaster is overwritten for each
                        ' record, so when several arrive the last one is kept.
                        Dim tSize As Integer = M_PAYROLL_MASTER.GetSize(EntryPoint._MySocketProxy.ServerDataType)
                        For recNo As Integer = 0 To UBound(tRecs)
                            Dim hRec As New M_PAYROLL_MASTER
                            hRec = hRec.FromString(Mid(tRecs(recNo), 1, tSize), EntryPoint._MySocketProxy.ServerDataType)
                            _MPayMaster = hRec
                        Next
                    Case STR_04
                        _MPayMaster = Nothing
                    ' Nothing is done for this status, so _MPayMaster keeps the Nothing set before
                    ' the request was sent.
                    Case STR_05
                End Select
                ' The header is saved only when parsing succeeded, because an exception skips this
                ' line and clears the result.
                _LastMessageHeader = MH
            Catch ex As Exception
                _MPayMaster = Nothing
            End Try

            _IsProcessing = False

        End If

    End Sub

    ''' <summary>
    ''' Requests RCA records for holdData with command "18" option STR_01, adding each returned
    ''' record through AddRecordToDataset. Returns True when an error status arrived, with the text
    ''' in _holdDBError, and False on success.
    ''' </summary>
    Friend Shared Function GetRCARecord(ByRef holdData As GetRCARecordData) As Boolean
        _holdGetRCARecordData = holdData
        _holdDBError = ""
        _hadDBError = False
        Dim tSend As String = holdData.ToString
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        ' Raised before the callback is configured, so other calls that begin by waiting on this
        ' flag hold off until this reply finishes.
        _IsProcessing = True

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = False
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetRCARecord
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocket = EntryPoint._MySocketProxy

        _MySocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim CI As ServerCommandInfo = New ServerCommandInfo(_MySocket.TaskInfo, "18", STR_01, STR_00, "N", tSend)

        With _MySocket
            .CommandInfo = CI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetRCARecord
        Catch ex As Exception

        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Return _hadDBError

    End Function

    ''' <summary>
    ''' Uses the same status handling as ProcessCheckForFreezeRecords for the "18"/STR_01 reply,
    ''' sending each fixed-width record to _holdGetRCARecordData.
    ''' </summary>
    Private Shared Sub ProcessGetRCARecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = "18" And MH.strOption = STR_01 Then
            Dim lRecSize As Integer = CInt(MH.strRec_Size)
            Dim lNumRecs As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case STR_01
                    _IsProcessing = True
                Case STR_02
                    _IsProcessing = True
                    Dim ctr As Integer = 1
                    For recno As Integer = 1 To lNumRecs
                        _holdGetRCARecordData.AddRecordToDataset(Mid(strInfo, ctr, lRecSize))
                        _hadDBError = False
                        ctr += lRecSize
                    Next
                Case STR_03
                    _IsProcessing = False
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else
                    'Probably a problem with the table (i.e. database 32)
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GetRCARecord with option STR_02, holdData kept in _holdGetSTRSRecordData and replies
    ''' handled by ProcessGetSTRSRecord. It returns _hadDBError, so True means an error status
    ''' arrived.
    ''' </summary>
    Friend Shared Function GetSTRSRecord(ByRef holdData As GetSTRSRecordData) As Boolean
        _holdGetSTRSRecordData = holdData
        _holdDBError = ""
        _hadDBError = False
        Dim tSend As String = holdData.ToString
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        _IsProcessing = True

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = False
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetSTRSRecord
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocket = EntryPoint._MySocketProxy

        _MySocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim CI As ServerCommandInfo = New ServerCommandInfo(_MySocket.TaskInfo, "18", STR_02, STR_00, "N", tSend)

        With _MySocket
            .CommandInfo = CI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetSTRSRecord
        Catch ex As Exception

        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Return _hadDBError

    End Function

#End Region

End Class
