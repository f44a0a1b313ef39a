' Fetches position, authorized-position, experience and bonus-code records from the server, and
' blocks the caller until the reply has been handled. Each Get function prepares the shared _SCB
' callback object and builds a fixed-width request string with Mid. It then records its inputs in
' modGlobal, attaches a matching handler plus HandleTimeout, sends the command, and pumps
' Application.DoEvents until _IsProcessing goes False. The paired handler checks the reply header,
' parses the records into PERPAY structures sized by the socket's ServerDataType, stores them in
' modGlobal or a shared field, and clears _IsProcessing. All calls share _IsProcessing, _SCB and
' the result fields, so calls must not overlap.
Option Explicit On
Option Strict On
Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase

Partial Public NotInheritable Class GlobalServerCalls





#Region "String Contants"

#End Region



    ''' <summary>
    ''' Returns the position rows for a district and year, or a single position when Position is not
    ''' blank. No data, status 04 and a parse failure all give a one-element array holding a default
    ''' D_PC_POSITION. Callers must therefore check the element, not the array length.
    ''' </summary>
    Friend Shared Function GetPositionRecords(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, District As String, Year As String, Optional Position As String = "") As PERPAY.D_PC_POSITION()

        ' Metadata setup runs only while _booMetaDataSetup is False.
        If _booMetaDataSetup = False Then SetupMetaData(SearchSocket)

        ' The handler reads the reply back from _SCB.Records, and ResetRecords first clears any
        ' rows left from an earlier request.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True


        'Handle Requqest

        modGlobal._Positions = New PERPAY.D_PC_POSITION(0) {}
        Dim strDataRequest As String = ""

        ' A Nothing argument throws inside this block and the exception is swallowed. The request
        ' is then sent with whatever fields were written before the failure.
        Try
            ' The request is 13 characters: the district zero-padded to 3 in columns 1-3, the year
            ' in 4-7, and the position or spaces in 8-13. Mid replaces text in place and never
            ' changes the string's length, writing at most the shorter of the field width and the
            ' value. So District "7" with Year "2024" gives "0072024" followed by six spaces, and
            ' a district longer than 3 characters is cut to its first 3.
            strDataRequest = strDataRequest.PadRight(13, " "c)
            Mid(strDataRequest, 1, 3) = District.PadLeft(3, "0"c)
            Mid(strDataRequest, 4, 4) = Year
            If Position.Trim <> "" Then Mid(strDataRequest, 8, 6) = Position

        Catch ex As Exception

        End Try


        ' The district and year that were asked for are kept in modGlobal next to the result
        ' array.
        modGlobal._PositionDist = District
        modGlobal._PositionYear = Year


        ' The handlers are attached on every call. The reply handler calls remDatabaseEventHandles
        ' before it reads the records.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPositionRecords
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout


        ' Set before sending, because the wait loop below ends only when a handler clears this
        ' flag.
        _IsProcessing = True

        Dim ti As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(ti, New TELTANORDataStructures.ServerCommandInfo(ti, "12", "15", "00", "N", strDataRequest))


        ' DoEvents keeps window messages flowing while the caller waits. The loop has no time
        ' limit of its own and ends only when code elsewhere sets _IsProcessing to False.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        ' Returns what the handler stored, or the one-element default array set above if the
        ' handler exited early or saw status 05.
        Return modGlobal._Positions


    End Function

    ''' <summary>
    ''' Follows the same flow as GetPositionRecords but returns D_DIST_POSITION rows, using command
    ''' option 22. Its request leaves out the position columns when no position is given.
    ''' </summary>
    Friend Shared Function GetPositionRecordsStandard(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, District As String, Year As String, Optional Position As String = "") As PERPAY.D_DIST_POSITION()

        If _booMetaDataSetup = False Then SetupMetaData(SearchSocket)

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True


        'Handle Requqest

        modGlobal._PositionsStandard = New PERPAY.D_DIST_POSITION(0) {}
        Dim strDataRequest As String = ""

        Try
            ' The request is 8 characters: district in 1-3, year in 4-7. A position, when given,
            ' widens it to 13 characters with the position in 8-13.
            strDataRequest = strDataRequest.PadRight(8, " "c)
            Mid(strDataRequest, 1, 3) = District.PadLeft(3, "0"c)
            Mid(strDataRequest, 4, 4) = Year
            If Position.Trim <> "" Then
                strDataRequest = strDataRequest.PadRight(13, " "c)
                Mid(strDataRequest, 8, 6) = Position
            End If

        Catch ex As Exception

        End Try


        modGlobal._PositionDist = District
        modGlobal._PositionYear = Year


        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPositionRecordsStandard
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout


        _IsProcessing = True

        Dim ti As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(ti, New TELTANORDataStructures.ServerCommandInfo(ti, "12", "22", "00", "N", strDataRequest))


        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return modGlobal._PositionsStandard


    End Function
    ''' <summary>
    ''' Handles the reply for GetPositionRecords and accepts command 12 with option 15 or 22. It
    ''' reads every row from _SCB and splits the rows by the header's record size. On status 03 it
    ''' turns each row into a D_PC_POSITION in modGlobal._Positions. Every path that passes the
    ''' header check clears _IsProcessing.
    ''' </summary>
    Private Shared Sub ProcessPositionRecords(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "12" And (MH.strOption = "22" Or MH.strOption = "15") Then

            'Process all records.
            remDatabaseEventHandles()

            Dim strRecords() As String
            strRecords = _SCB.Records


            ' If the first slot is Nothing, no rows were received. The result is reset to the
            ' one-element default array before the wait loop is released.
            If strRecords(strRecords.GetLowerBound(0)) Is Nothing Then

                'If response message processed, then exit method.
                modGlobal._Positions = New PERPAY.D_PC_POSITION(0) {}
                _IsProcessing = False
                Exit Sub

            End If


            Dim astrData() As String


            ' SplitRecords receives the record size from the header. Each resulting string is then
            ' cut again to the structure size from GetSize, so any characters past that size are
            ' ignored.
            astrData = SplitRecords(strRecords, CInt(MH.strRec_Size), False)

            Try

                Select Case MH.strStatus

                    Case "03"
                        Dim intRecSize As Integer = PERPAY.D_PC_POSITION.GetSize(_MySocketProxy.ServerDataType)

                        ' Sizing the array to UBound(astrData) gives one output slot per split
                        ' row; for example, three rows fill indexes 0 to 2.
                        ReDim modGlobal._Positions(UBound(astrData))

                        For i As Integer = 0 To UBound(astrData)

                            Dim dpcpR As New PERPAY.D_PC_POSITION
                            dpcpR = dpcpR.FromString(Mid(astrData(i), 1, intRecSize), _MySocketProxy.ServerDataType)

                            modGlobal._Positions(i) = dpcpR

                        Next

                    ' Status 04 resets to the one-element default array. Status 05 leaves
                    ' _Positions as it was before the reply.
                    Case "04"
                        modGlobal._Positions = New PERPAY.D_PC_POSITION(0) {}

                    Case "05"


                End Select

                ' The header is saved only when parsing finishes without an exception.
                _LastMessageHeader = MH


            Catch ex As Exception
                ' A failure while converting rows throws away any partial results, so a
                ' half-filled array is not returned.
                modGlobal._Positions = New PERPAY.D_PC_POSITION(0) {}
            End Try

            _IsProcessing = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors ProcessPositionRecords for GetPositionRecordsStandard, filling
    ''' modGlobal._PositionsStandard with D_DIST_POSITION rows. The header test, early exit and
    ''' status handling are the same.
    ''' </summary>
    Private Shared Sub ProcessPositionRecordsStandard(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "12" And (MH.strOption = "22" Or MH.strOption = "15") Then

            'Process all records.
            remDatabaseEventHandles()

            Dim strRecords() As String
            strRecords = _SCB.Records


            If strRecords(strRecords.GetLowerBound(0)) Is Nothing Then

                'If response message processed, then exit method.
                modGlobal._PositionsStandard = New PERPAY.D_DIST_POSITION(0) {}
                _IsProcessing = False
                Exit Sub

            End If


            Dim astrData() As String


            astrData = SplitRecords(strRecords, CInt(MH.strRec_Size), False)

            Try

                Select Case MH.strStatus

                    Case "03"
                        ' Each row is cut to the D_DIST_POSITION size for the current
                        ' ServerDataType before FromString, even though the split used the
                        ' header's record size.
                        Dim intRecSize As Integer = PERPAY.D_DIST_POSITION.GetSize(_MySocketProxy.ServerDataType)

                        ReDim modGlobal._PositionsStandard(UBound(astrData))

                        For i As Integer = 0 To UBound(astrData)

                            Dim dpcpR As New PERPAY.D_DIST_POSITION
                            dpcpR = dpcpR.FromString(Mid(astrData(i), 1, intRecSize), _MySocketProxy.ServerDataType)

                            modGlobal._PositionsStandard(i) = dpcpR

                        Next

                    Case "04"
                        modGlobal._PositionsStandard = New PERPAY.D_DIST_POSITION(0) {}

                    Case "05"


                End Select

                _LastMessageHeader = MH


            Catch ex As Exception
                modGlobal._PositionsStandard = New PERPAY.D_DIST_POSITION(0) {}
            End Try

            _IsProcessing = False
        End If
    End Sub


    ''' <summary>
    ''' Fetches one position record through the shared _MySocketProxy, with caching off. Each reply
    ''' message goes to ProcessPositionRecord through NotifyProcessCommand as it arrives, and the
    ''' record is built from the message text rather than from _SCB.Records.
    ''' </summary>
    Friend Shared Function GetPositionRecord(Position As String, District As String, FiscalYear As String) As PERPAY.D_DIST_POSITION

        ' Unlike the list calls, this function marks the metadata as set up itself after calling
        ' SetupMetaData.
        If _booMetaDataSetup = False Then
            SetupMetaData(_MySocketProxy)
            _booMetaDataSetup = True
        End If

        ' SuppressStatus is False here, unlike the cached list calls.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False

        'Handle Requqest

        Dim strDataRequest As String = ""

        Try
            ' The 18-character request is "DAP ", the two-digit district, the two-digit fiscal
            ' year, the same district and year again, and the position zero-padded to 6. District
            ' "5", FiscalYear "24" and Position "123" give "DAP 05240524000123". PadLeft never
            ' shortens a value, so a three-digit district such as "105" writes only "10" into each
            ' slot.
            strDataRequest = strDataRequest.PadRight(18, " "c)
            Mid(strDataRequest, 1, 4) = "DAP "
            Mid(strDataRequest, 5, 2) = District.PadLeft(2, "0"c)
            Mid(strDataRequest, 7, 2) = FiscalYear.PadLeft(2, "0"c)
            Mid(strDataRequest, 9, 2) = District.PadLeft(2, "0"c)
            Mid(strDataRequest, 11, 2) = FiscalYear.PadLeft(2, "0"c)
            Mid(strDataRequest, 13, 6) = Position.PadLeft(6, "0"c)

        Catch ex As Exception

        End Try


        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPositionRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' _MySocket is pointed at the shared proxy and given this request's task and command info.
        ' The socket's TaskInfo and CommandInfo then describe this request when SendCommand reads
        ' them back.
        _MySocket = _MySocketProxy
        _MySocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        Dim ci As New TELTANORDataStructures.ServerCommandInfo(_MySocket.TaskInfo, "05", "01", "00", "N", strDataRequest)
        _PositionRecord = New PERPAY.D_DIST_POSITION

        _IsProcessing = True
        With _MySocket
            .CommandInfo = ci
            .SendCommand(.TaskInfo, .CommandInfo)
        End With


        Do While _IsProcessing
            Application.DoEvents()
        Loop

        ' _PositionRecord is reset before the request and replaced when a 01 message arrives. If
        ' none arrives, an empty record is returned.
        Return _PositionRecord

    End Function
    ''' <summary>
    ''' Handles each message of the single-record request (command 05, option 01) by its status.
    ''' Status 01 resets the record, and 02 parses the message text into it when the header reports
    ''' records. Status 03, 04 or any other code ends the wait. If several 02 messages arrive,
    ''' GetPositionRecord returns the one parsed last.
    ''' </summary>
    Private Shared Sub ProcessPositionRecord(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = "05" And MH.strOption = "01" Then

            Dim intRecSize As Integer = CInt(MH.strRec_Size)
            Dim intNumRecs As Integer = CInt(MH.strNum_Recs)


            'Retrieve Position record.
            Dim strStatus As String = MH.strStatus


            Select Case strStatus

                Case "01" 'Partial Record or Record Set Returned
                    ' Keeps the wait loop running, because further messages are expected after 01
                    ' and 02.
                    _IsProcessing = True

                    'Main File
                    _PositionRecord = New PERPAY.D_DIST_POSITION


                Case "02" 'More Records in record set to download.
                    _IsProcessing = True

                    ' A 02 message whose header reports zero records leaves the record unchanged.
                    If intNumRecs > 0 Then
                        _PositionRecord = _PositionRecord.FromString(strInfo, _MySocketProxy.ServerDataType)
                    End If

                Case "03" 'No data or All Records returned, end request
                    ' Statuses 03, 04 and any other code call remDatabaseEventHandles and release
                    ' the wait. The record returned is whatever the 02 messages built.
                    remDatabaseEventHandles()
                    _IsProcessing = False

                    'Set Flag to indicate that request is done.
                Case "04" 'No data/record set found matching criteria.
                    remDatabaseEventHandles()
                    _IsProcessing = False

                Case Else

                    remDatabaseEventHandles()
                    _IsProcessing = False

            End Select

        End If


    End Sub

    ''' <summary>
    ''' Fetches one authorized position by district, fiscal year and position. It uses the shared
    ''' _MySocketProxy and the HRPPMN task, and waits on the cached reply the same way as the list
    ''' functions.
    ''' </summary>
    Friend Shared Function GetAnAuthorizedPosition(Position As String, District As String, FiscalYear As String) As PERPAY.D_PC_POSITION
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        'Handle Requqest

        _PositionRec = New PERPAY.D_PC_POSITION
        Dim strDataRequest As String = ""
        ' //04 5404 0799011720
        Try
            ' The 10-character request is the two-digit district, the two-digit fiscal year and
            ' the position zero-padded to 6. District "7", FiscalYear "24" and Position "1720"
            ' give "0724001720".
            strDataRequest = strDataRequest.PadRight(10, " "c)
            Mid(strDataRequest, 1, 2) = District.PadLeft(2, "0"c)
            Mid(strDataRequest, 3, 2) = FiscalYear.PadLeft(2, "0"c)
            Mid(strDataRequest, 5, 6) = Position.PadLeft(6, "0"c)

        Catch ex As Exception

        End Try


        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessAuthorizedPositionReturn
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocket = _MySocketProxy

        'Some Communicaiton code.
        _MySocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim ci As New TELTANORDataStructures.ServerCommandInfo(_MySocket.TaskInfo, "04", "54", "00", "N", strDataRequest)

        _IsProcessing = True
        With _MySocket
            .CommandInfo = ci
            .SendCommand(.TaskInfo, .CommandInfo)
        End With


        Do While _IsProcessing
            Application.DoEvents()
        Loop


        ' Stays the default record set above when no rows were received or the status was not 03.
        Return _PositionRec


    End Function
    ''' <summary>
    ''' Handles the reply for GetAnAuthorizedPosition. On status 03 each row is parsed into a
    ''' D_PC_POSITION and assigned to _PositionRec in turn, so when several rows come back the last
    ''' one is kept. Statuses 04 and 05 leave _PositionRec unchanged. A conversion error keeps the
    ''' last row parsed before it, or the default record. _IsProcessing is cleared on every path
    ''' past the header check.
    ''' </summary>
    Private Shared Sub ProcessAuthorizedPositionReturn(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "04" And MH.strOption = "54" Then
            'Process all records.
            remDatabaseEventHandles()

            Dim strRecords() As String
            strRecords = _SCB.Records


            If strRecords(strRecords.GetLowerBound(0)) Is Nothing Then

                'If response message processed, then exit method.

                _IsProcessing = False
                Exit Sub

            End If


            Dim astrData() As String


            astrData = modGlobal.SplitRecords(strRecords, CInt(MH.strRec_Size))

            Try

                Select Case MH.strStatus

                    Case "03"
                        Dim intRecSize As Integer = PERPAY.D_PC_POSITION.GetSize(_MySocketProxy.ServerDataType)

                        For i As Integer = 0 To UBound(astrData)

                            Dim dmstR As New PERPAY.D_PC_POSITION
                            dmstR = dmstR.FromString(Mid(astrData(i), 1, intRecSize), _MySocketProxy.ServerDataType)

                            _PositionRec = dmstR

                        Next

                    Case "04"

                    Case "05"

                End Select


            Catch ex As Exception

            End Try

            _IsProcessing = False
        End If
    End Sub


    ''' <summary>
    ''' Returns the experience-type rows for a district, narrowed to one type when ExpType is not
    ''' blank. It uses the same cached flow and one-element default array as GetPositionRecords.
    ''' </summary>
    Friend Shared Function GetExperienceRecords(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, District As String, Optional ExpType As String = "") As PERPAY.M_EXP_TYPE()

        If _booMetaDataSetup = False Then SetupMetaData(SearchSocket)

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True


        'Handle Requqest

        modGlobal._Experience = New PERPAY.M_EXP_TYPE(0) {}
        Dim strDataRequest As String = ""

        Try
            ' The 5-character request is the district zero-padded to 3 in columns 1-3, then the
            ' type in 4-5, which stays as spaces when ExpType is blank. District "12" with ExpType
            ' "AB" gives "012AB".
            strDataRequest = strDataRequest.PadRight(5, " "c)
            Mid(strDataRequest, 1, 3) = District.PadLeft(3, "0"c)
            If ExpType.Trim <> "" Then Mid(strDataRequest, 4, 2) = ExpType

        Catch ex As Exception

        End Try


        modGlobal._ExperienceDist = District


        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessExperienceRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout


        _IsProcessing = True

        Dim ti As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(ti, New TELTANORDataStructures.ServerCommandInfo(ti, "12", "09", "00", "N", strDataRequest))


        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return modGlobal._Experience


    End Function
    ''' <summary>
    ''' Handles command 12 option 09 for GetExperienceRecords. On status 03 it fills
    ''' modGlobal._Experience with M_EXP_TYPE rows. When no rows were received, on status 04, or on
    ''' a conversion error, it resets the array to the one-element default.
    ''' </summary>
    Private Shared Sub ProcessExperienceRecord(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "12" And MH.strOption = "09" Then

            'Process all records.
            remDatabaseEventHandles()

            Dim strRecords() As String
            strRecords = _SCB.Records


            If strRecords(strRecords.GetLowerBound(0)) Is Nothing Then

                'If response message processed, then exit method.
                modGlobal._Experience = New PERPAY.M_EXP_TYPE(0) {}
                _IsProcessing = False
                Exit Sub

            End If


            Dim astrData() As String


            astrData = SplitRecords(strRecords, CInt(MH.strRec_Size), False)

            Try

                Select Case MH.strStatus

                    Case "03"
                        Dim intRecSize As Integer = PERPAY.M_EXP_TYPE.GetSize(_MySocketProxy.ServerDataType)

                        ReDim modGlobal._Experience(UBound(astrData))

                        For i As Integer = 0 To UBound(astrData)

                            Dim mimcR As New PERPAY.M_EXP_TYPE
                            mimcR = mimcR.FromString(Mid(astrData(i), 1, intRecSize), _MySocketProxy.ServerDataType)

                            modGlobal._Experience(i) = mimcR

                        Next

                    Case "04"
                        modGlobal._Experience = New PERPAY.M_EXP_TYPE(0) {}

                    Case "05"


                End Select

                _LastMessageHeader = MH


            Catch ex As Exception
                modGlobal._Experience = New PERPAY.M_EXP_TYPE(0) {}
            End Try

            _IsProcessing = False
        End If
    End Sub


    ''' <summary>
    ''' Returns the bonus-code rows for a district and year through command 12 option 06, using the
    ''' same cached flow as the other list calls.
    ''' </summary>
    Friend Shared Function GetPCBonusCodeRecords(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, District As String, Year As String) As PERPAY.M_PC_BONUS_CODE()

        If _booMetaDataSetup = False Then SetupMetaData(SearchSocket)

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True


        'Handle Requqest

        modGlobal._PCBonusCode = New PERPAY.M_PC_BONUS_CODE(0) {}
        Dim strDataRequest As String = ""

        Try
            ' The 4-character request is the district zero-padded to 2, then the year. The year is
            ' not padded, so District "3" with Year "24" gives "0324", while Year "2024" writes
            ' only "20".
            strDataRequest = strDataRequest.PadRight(4, " "c)
            Mid(strDataRequest, 1, 2) = District.PadLeft(2, "0"c)
            Mid(strDataRequest, 3, 2) = Year

        Catch ex As Exception

        End Try


        modGlobal._PCBonusCodeDist = District
        modGlobal._PCBonusCodeYear = Year


        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPCBonusCodeRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout


        _IsProcessing = True

        Dim ti As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(ti, New TELTANORDataStructures.ServerCommandInfo(ti, "12", "06", "00", "N", strDataRequest))


        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return modGlobal._PCBonusCode


    End Function
    ''' <summary>
    ''' Handles the reply for GetPCBonusCodeRecords the same way ProcessExperienceRecord does,
    ''' building M_PC_BONUS_CODE rows in modGlobal._PCBonusCode.
    ''' </summary>
    Private Shared Sub ProcessPCBonusCodeRecord(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "12" And MH.strOption = "06" Then

            'Process all records.
            remDatabaseEventHandles()

            Dim strRecords() As String
            strRecords = _SCB.Records


            If strRecords(strRecords.GetLowerBound(0)) Is Nothing Then

                'If response message processed, then exit method.
                modGlobal._PCBonusCode = New PERPAY.M_PC_BONUS_CODE(0) {}
                _IsProcessing = False
                Exit Sub

            End If


            Dim astrData() As String


            astrData = SplitRecords(strRecords, CInt(MH.strRec_Size), False)

            Try

                Select Case MH.strStatus

                    Case "03"
                        Dim intRecSize As Integer = PERPAY.M_PC_BONUS_CODE.GetSize(_MySocketProxy.ServerDataType)

                        ReDim modGlobal._PCBonusCode(UBound(astrData))

                        For i As Integer = 0 To UBound(astrData)

                            Dim mimcR As New PERPAY.M_PC_BONUS_CODE
                            mimcR = mimcR.FromString(Mid(astrData(i), 1, intRecSize), _MySocketProxy.ServerDataType)

                            modGlobal._PCBonusCode(i) = mimcR

                        Next

                    Case "04"
                        modGlobal._PCBonusCode = New PERPAY.M_PC_BONUS_CODE(0) {}

                    Case "05"


                End Select

                _LastMessageHeader = MH


            Catch ex As Exception
                modGlobal._PCBonusCode = New PERPAY.M_PC_BONUS_CODE(0) {}
            End Try

            _IsProcessing = False
        End If
    End Sub


End Class
