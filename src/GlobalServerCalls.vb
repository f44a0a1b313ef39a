' Runs blocking lookups of job codes, job categories, job functions, locations and work calendars
' against a remote server task through a socket proxy. Each Get function prepares the shared
' callback object _SCB to cache reply records, builds a fixed-width criteria string, attaches a
' completion handler and HandleTimeout, sends one command, and then pumps the Windows Forms
' message queue until _IsProcessing goes False. The matching Process handler accepts only a reply
' whose command and option codes match its request, splits the cached text into fixed-size
' records, parses them into typed structures and stores the array in a shared field that the Get
' function then returns. All of this state lives in shared fields with a single busy flag, so
' these calls must not overlap.
Option Strict Off
Option Explicit On

Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.Databases.PERPAY

Partial Public NotInheritable Class GlobalServerCalls
    ''' <summary>
    ''' Busy flag shared by every lookup. Each Get function sets it True just before sending and
    ''' spins on it, and the matching Process handler sets it False on every path once its reply is
    ''' recognised.
    ''' </summary>
    Private Shared _IsProcessing As Boolean

    Private Shared _ProgOption As PROG_OPTION
    ''' <summary>
    ''' Header of the last reply a Process handler parsed without an exception. It is not updated
    ''' when the records array was empty or when parsing threw.
    ''' </summary>
    Private Shared _LastMessageHeader As MessageHeaderNET
    Private Shared _GetLinkedPaySchedulesResult() As PAY_SCHEDULE_RECORD
    Private Shared _PCSchedule As D_PC_SCHEDULE
    Private Shared _PositionRecord As D_DIST_POSITION
    Private Shared _PositionRec As D_PC_POSITION
    Private Shared _MySocket As TELTANORSocketProxy
    Private Shared _MPayMaster As M_PAYROLL_MASTER
    Private Shared _GetEIDCodeTableResult As EIDCodeValueTable
    Private Shared _UpdateEIDCodeTableResult As EIDUpdateResult
    Private Shared _GetOdometeredExtRefResult As GetOdometeredExtRefResult
    Private Shared _CheckDuplicateExtRefResult As CheckDuplicateExtRefResult
    Private Shared _getResolvedAcctClassFromPseudoCodeResult As String
    Private Shared _holdFreezeData As FreezeRecordData
    Private Shared _holdPositionData As PositionLookupData
    Private Shared _holdGetRCARecordData As GetRCARecordData
    Private Shared _holdGetProgOptData As GetProgOptData
    Private Shared _holdGetSTRSRecordData As GetSTRSRecordData
    Private Shared _holdGetPERSRecordData As GetPERSRecordData
    Private Shared _holdSTRSRatesData As STRSRatesData
    Private Shared _holdPERSRatesData As PERSRatesData
    Private Shared _numOfRecsReturned As Integer
    Friend Shared _holderrormessage As String
    ''' <summary>
    ''' Two-digit codes compared with the command field of reply headers. In the handlers shown,
    ''' STR_12 and STR_04 pick out the replies meant for each request.
    ''' </summary>
    Private Const STR_00 As String = "00"
    Private Const STR_01 As String = "01"
    Private Const STR_02 As String = "02"
    Private Const STR_03 As String = "03"
    Private Const STR_10 As String = "10"
    Private Const STR_04 As String = "04"
    Private Const STR_05 As String = "05"
    Private Const STR_06 As String = "06"
    Private Const STR_07 As String = "07"
    Private Const STR_11 As String = "11"
    Private Const STR_12 As String = "12"
    Private Const STR_21 As String = "21"
    Private Const STR_23 As String = "23"
    Private Const STR_26 As String = "26"
    Private Const STR_27 As String = "27"
    ''' <summary>
    ''' Column keys for data grids. _GRD_RATE and _GRD_PLRATE share the text "RATE", so looking up
    ''' either key finds the same column.
    ''' </summary>
    Friend Const _GRD_SEQ As String = "SEQ"
    Friend Const _GRD_EMP_NO As String = "EMP_NO"
    Friend Const _GRD_EMP_NAME As String = "EMP_NAME"
    Friend Const _GRD_BUDGET As String = "BUDGET"
    Friend Const _GRD_WEEK1 As String = "WEEK1"
    Friend Const _GRD_RATE As String = "RATE"
    Friend Const _GRD_WEEK2 As String = "WEEK2"
    Friend Const _GRD_WEEK3 As String = "WEEK3"
    Friend Const _GRD_WEEK4 As String = "WEEK4"
    Friend Const _GRD_WEEK5 As String = "WEEK5"
    Friend Const _GRD_TOTAL As String = "TOTAL"
    Friend Const _GRD_REC_DATA As String = "RECDATA"
    Friend Const _GRD_PAY_LINE_NO As String = "PAY_LINE_NO"
    Friend Const _GRD_POS_NO As String = "POS_NO"
    Friend Const _GRD_PLRATE As String = "RATE"
    Friend Const _GRD_PAY_TYPE As String = "PAY_TYPE"
    Friend Const _GRD_STAT_DED As String = "STAT_DED"
    Friend Const _GRD_ACCT_CLASS As String = "ACCT_CLASS"
    Friend Const _GRD_ACCT_PPP_SEQ As String = "ACCT_PPP_SEQ"
    Friend Const _GRD_ACCT_PPA_SEQ As String = "ACCT_PPA_SEQ"
    Friend Const _GRD_TRAN_CODE As String = "TranCode"
    Friend Const _GRD_HOURS_DAYS As String = "HoursDays"
    Friend Const _GRD_HOURS_DAY As String = "HoursPerDay"
    Friend Const _GRD_PAY_AMOUNT As String = "PayAmount"
    Friend Const _GRD_START_DATE As String = "StartDate"
    Friend Const _GRD_END_DATE As String = "EndDate"
    Friend Const _GRD_SSN As String = "SSN"
    Friend Const _GRD_ACCOUNT As String = "Account"
    Friend Const _GRD_REC_DATA_OVERRIDE As String = "RecDataOverride"
    Friend Const _GRD_REC_DATA_RATE_TYPE As String = "RecDataRate"
    Friend Const _GRD_REC_DATA_STAT_DED_PROFILE As String = "RecDataStaDed"
    Friend Const _GRD_REC_DATA_SSN As String = "RecDataSSN"
    Friend Const _GRD_BATCH As String = "BatchNo"
    Friend Const _GRD_BATCH_DESC As String = "BatchDesc"
    ''' <summary>
    ''' Display text for a value with no matching record.
    ''' </summary>
    Public Const STR_NotOnFile As String = "<***Not on file***>"
    Private Shared _getRetirementStateInfo As RetirementStateInfo
    Private Shared _getRaceCodes() As RaceCodeInfo
    ''' <summary>
    ''' Each lookup except GetJobFunctionRecords checks this flag first and calls SetupMetaData on
    ''' the passed socket while it is still False.
    ''' </summary>
    Private Shared _booMetaDataSetup As Boolean = False
    Private Shared _holdDBError As String = ""
    Private Shared _hadDBError As Boolean = False

    ''' <summary>
    ''' Private constructor, so the class cannot be instantiated and is used only through its shared
    ''' members.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns job code records for a district, optionally narrowed to one job code. When nothing
    ''' is found, or parsing fails, the result is a one-element array holding a default M_JOB_CODE,
    ''' not an empty array.
    ''' </summary>
    Friend Shared Function GetJobCodeRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, Optional JobCode As String = "") As M_JOB_CODE()
        If _booMetaDataSetup = False Then
            SetupMetaData(SearchSocket)
        End If

        ' Caching mode makes replies accumulate in _SCB.Records. ResetRecords clears anything left
        ' over from an earlier request, so the handler sees only this reply.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        ' Default result, which is also what the caller gets if the reply status is neither "03"
        ' nor "04".
        _JobCodes = New M_JOB_CODE(0) {}
        Dim Criteria As String = ""
        ' Criteria is eight characters: a two-digit zero-padded district, then the job code from
        ' position 3. For example, District "5" and JobCode "ENG01" give "05ENG01 ". A blank job
        ' code leaves positions 3 to 8 as spaces. Any exception here is swallowed, and the partly
        ' built string is sent.
        Try
            Criteria = Criteria.PadRight(8, " "c)
            Mid(Criteria, 1, 2) = District.PadLeft(2, "0"c)
            If JobCode.Trim <> "" Then
                Mid(Criteria, 3, 6) = JobCode
            End If
        Catch ex As Exception

        End Try
        _JobCodeDist = District.PadLeft(2, "0"c)

        ' Handlers are added on every call. The Process handler ignores replies with other command
        ' or option codes, so a shared _SCB can serve different requests.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessJobCodeRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        ' Inquire Mode is "00"
        Dim ST As ServerTaskInfo = New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        ' Command "12" with option "12" is what ProcessJobCodeRecord checks for in the reply
        ' header.
        SearchSocket.SendCommand(ST, New ServerCommandInfo(ST, "12", "12", "00", "N", Criteria))

        ' DoEvents keeps the UI message queue running while this call waits, so the caller does
        ' not return until a handler clears _IsProcessing. Other UI events can run during the
        ' wait.
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _JobCodes
    End Function
    ''' <summary>
    ''' Completion handler for the job code request. It fills _JobCodes from the cached records and
    ''' releases the wait loop in GetJobCodeRecords.
    ''' </summary>
    Private Shared Sub ProcessJobCodeRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        If MH.strCmd = STR_12 And MH.strOption = "12" Then
            remDatabaseEventHandles()
            Dim tmpArray() As String = _SCB.Records
            ' A Nothing first element means the reply carried no record text, so the result is
            ' reset to the one-element default.
            If tmpArray(LBound(tmpArray)) Is Nothing Then 'Nothing found...
                _JobCodes = New M_JOB_CODE(0) {}

                _IsProcessing = False
                Exit Sub
            End If

            ' The cached text is cut into records using the record size sent in the reply header.
            ' CInt runs outside the Try block, so a non-numeric size is not caught here.
            Dim jCodeRecords() As String = SplitRecords(tmpArray, CInt(MH.strRec_Size), False)
            Try
                ' Status "03" parses records and "04" resets to the default. Status "05", and any
                ' other status, leaves _JobCodes as GetJobCodeRecords initialised it.
                Select Case MH.strStatus
                    Case "03"   'Success
                        ' Each split record is cut to the structure's own size for the server data
                        ' type before parsing. For example, with a header size of 120 and a
                        ' GetSize of 100, only characters 1 to 100 reach FromString.
                        Dim iRecSize As Integer = M_JOB_CODE.GetSize(_MySocketProxy.ServerDataType)
                        ' One output element per split record, so UBound of the result matches the
                        ' input.
                        ReDim _JobCodes(UBound(jCodeRecords))
                        For i As Integer = 0 To UBound(jCodeRecords)
                            Dim JobCodeRec As New M_JOB_CODE
                            JobCodeRec = JobCodeRec.FromString(Mid(jCodeRecords(i), 1, iRecSize), _MySocketProxy.ServerDataType)

                            _JobCodes(i) = JobCodeRec
                        Next
                    Case "04"   'Complete with no records found
                        _JobCodes = New M_JOB_CODE(0) {}
                    Case "05"   'Partial record ('See message)
                End Select
                _LastMessageHeader = MH
            Catch ex As Exception
                _JobCodes = New M_JOB_CODE(0) {}
            End Try
            _IsProcessing = False
        End If
    End Sub

    ''' <summary>
    ''' Same request and reply pattern as GetJobCodeRecords, using option "13" and a four-character
    ''' category at positions 3 to 6. For example, District "7" and category "TEAC" give "07TEAC  ".
    ''' </summary>
    Friend Shared Function GetJobCategoryRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, Optional JobCategory As String = "") As M_JOB_CAT()
        If _booMetaDataSetup = False Then
            SetupMetaData(SearchSocket)
        End If

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        _JobCategories = New M_JOB_CAT(0) {}
        Dim Criteria As String = ""
        Try
            Criteria = Criteria.PadRight(8, " "c)
            Mid(Criteria, 1, 2) = District.PadLeft(2, "0"c)
            If JobCategory.Trim <> "" Then
                Mid(Criteria, 3, 4) = JobCategory
            End If
        Catch ex As Exception

        End Try
        _JobCatDist = District.PadLeft(2, "0"c)

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessJobCategoryRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        ' Inquire Mode is "00"
        Dim ST As ServerTaskInfo = New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(ST, New ServerCommandInfo(ST, "12", "13", "00", "N", Criteria))

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _JobCategories
    End Function
    ''' <summary>
    ''' Handles only replies with command "12" and option "13", and fills _JobCategories in the same
    ''' way ProcessJobCodeRecord fills _JobCodes.
    ''' </summary>
    Private Shared Sub ProcessJobCategoryRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        If MH.strCmd = STR_12 And MH.strOption = "13" Then
            remDatabaseEventHandles()
            Dim tmpArray() As String = _SCB.Records
            If tmpArray(LBound(tmpArray)) Is Nothing Then 'Nothing found...
                _JobCategories = New M_JOB_CAT(0) {}

                _IsProcessing = False
                Exit Sub
            End If

            Dim jCategoryRecords() As String = SplitRecords(tmpArray, CInt(MH.strRec_Size), False)
            Try
                Select Case MH.strStatus
                    Case "03"   'Success
                        ' Parsing uses the M_JOB_CAT size, so trailing text in a longer record is
                        ' ignored.
                        Dim iRecSize As Integer = M_JOB_CAT.GetSize(_MySocketProxy.ServerDataType)
                        ReDim _JobCategories(UBound(jCategoryRecords))
                        For i As Integer = 0 To UBound(jCategoryRecords)
                            Dim JobCatRec As New M_JOB_CAT
                            JobCatRec = JobCatRec.FromString(Mid(jCategoryRecords(i), 1, iRecSize), _MySocketProxy.ServerDataType)

                            _JobCategories(i) = JobCatRec
                        Next
                    Case "04"   'Complete with no records found
                        _JobCategories = New M_JOB_CAT(0) {}
                    Case "05"   'Partial record ('See message)
                End Select
                _LastMessageHeader = MH
            Catch ex As Exception
                _JobCategories = New M_JOB_CAT(0) {}
            End Try
            _IsProcessing = False
        End If
    End Sub
    ''' <summary>
    ''' This lookup does not check _booMetaDataSetup, and it addresses task "HRPXMN" with command
    ''' "04". The district is padded to three digits in the criteria but to two digits in
    ''' _JobFunctionDist.
    ''' </summary>
    Friend Shared Function GetJobFunctionRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, Optional JobFunction As String = "") As JOB_FUNCTION()
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        _JobFunction = New JOB_FUNCTION(0) {}
        Dim Criteria As String = ""
        Try
            Criteria = Criteria.PadRight(8, " "c)
            ' The criteria is eight characters long, so JobFunction can only fill positions 4 to
            ' 8. The Mid statement places at most five of its characters.
            Mid(Criteria, 1, 3) = District.PadLeft(3, "0"c)
            If JobFunction.Trim <> "" Then
                Mid(Criteria, 4, 6) = JobFunction
            End If
        Catch ex As Exception

        End Try
        _JobFunctionDist = District.PadLeft(2, "0"c)

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessJobFunctionRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        ' Inquire Mode is "00"
        Dim ST As ServerTaskInfo = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
        ' Option "19" is also used by the work calendar request. The reply handlers tell them
        ' apart by the command code, "04" here and "12" there.
        SearchSocket.SendCommand(ST, New ServerCommandInfo(ST, "04", "19", "00", "N", Criteria))

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _JobFunction
    End Function
    ''' <summary>
    ''' Accepts only command "04" with option "19" and fills _JobFunction using the JOB_FUNCTION
    ''' record size.
    ''' </summary>
    Private Shared Sub ProcessJobFunctionRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        If MH.strCmd = STR_04 And MH.strOption = "19" Then
            remDatabaseEventHandles()
            Dim tmpArray() As String = _SCB.Records
            If tmpArray(LBound(tmpArray)) Is Nothing Then 'Nothing found...
                _JobFunction = New JOB_FUNCTION(0) {}

                _IsProcessing = False
                Exit Sub
            End If

            Dim jFunctionRecords() As String = SplitRecords(tmpArray, CInt(MH.strRec_Size), False)
            Try
                Select Case MH.strStatus
                    Case "03"   'Success
                        Dim iRecSize As Integer = JOB_FUNCTION.GetSize(_MySocketProxy.ServerDataType)
                        ReDim _JobFunction(UBound(jFunctionRecords))
                        For i As Integer = 0 To UBound(jFunctionRecords)
                            Dim JobFunctionRec As New JOB_FUNCTION
                            JobFunctionRec = JobFunctionRec.FromString(Mid(jFunctionRecords(i), 1, iRecSize), _MySocketProxy.ServerDataType)

                            _JobFunction(i) = JobFunctionRec
                        Next
                    Case "04"   'Complete with no records found
                        _JobFunction = New JOB_FUNCTION(0) {}
                    Case "05"   'Partial record ('See message)
                End Select
                _LastMessageHeader = MH
            Catch ex As Exception
                _JobFunction = New JOB_FUNCTION(0) {}
            End Try
            _IsProcessing = False
        End If

    End Sub
    ''' <summary>
    ''' Location lookup using option "14". The location code occupies positions 3 to 6 after the
    ''' two-digit district, and the result defaults to a single empty LOCATION.
    ''' </summary>
    Friend Shared Function GetLocationRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, Optional Location As String = "") As LOCATION()
        If _booMetaDataSetup = False Then
            SetupMetaData(SearchSocket)
        End If

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        _Locations = New LOCATION(0) {}
        Dim Criteria As String = ""
        Try
            Criteria = Criteria.PadRight(8, " "c)
            Mid(Criteria, 1, 2) = District.PadLeft(2, "0"c)
            If Location.Trim <> "" Then
                Mid(Criteria, 3, 4) = Location
            End If
        Catch ex As Exception

        End Try
        _LocationDist = District.PadLeft(2, "0"c)

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessLocationRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        ' Inquire Mode is "00"
        Dim ST As ServerTaskInfo = New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(ST, New ServerCommandInfo(ST, "12", "14", "00", "N", Criteria))

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _Locations
    End Function
    ''' <summary>
    ''' Handles only replies with command "12" and option "14", and parses each record with
    ''' LOCATION.GetSize.
    ''' </summary>
    Private Shared Sub ProcessLocationRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        If MH.strCmd = STR_12 And MH.strOption = "14" Then
            remDatabaseEventHandles()
            Dim tmpArray() As String = _SCB.Records
            If tmpArray(LBound(tmpArray)) Is Nothing Then 'Nothing found...
                _Locations = New LOCATION(0) {}

                _IsProcessing = False
                Exit Sub
            End If

            Dim locationRecords() As String = SplitRecords(tmpArray, CInt(MH.strRec_Size), False)
            Try
                Select Case MH.strStatus
                    Case "03"   'Success
                        Dim iRecSize As Integer = LOCATION.GetSize(_MySocketProxy.ServerDataType)
                        ReDim _Locations(UBound(locationRecords))
                        For i As Integer = 0 To UBound(locationRecords)
                            Dim LocationRec As New LOCATION
                            LocationRec = LocationRec.FromString(Mid(locationRecords(i), 1, iRecSize), _MySocketProxy.ServerDataType)

                            _Locations(i) = LocationRec
                        Next
                    Case "04"   'Complete with no records found
                        _Locations = New LOCATION(0) {}
                    Case "05"   'Partial record ('See message)
                End Select
                _LastMessageHeader = MH
            Catch ex As Exception
                _Locations = New LOCATION(0) {}
            End Try
            _IsProcessing = False
        End If
    End Sub
    ''' <summary>
    ''' Fetches the work calendar for one district and year. Year is required here, unlike the
    ''' optional filters of the other lookups.
    ''' </summary>
    Friend Shared Function GetWorkCalendarRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal District As String, ByVal Year As String) As D_CALENDAR()
        If _booMetaDataSetup = False Then
            SetupMetaData(SearchSocket)
        End If

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        _WorkCalendar = New D_CALENDAR(0) {}
        Dim Criteria As String = ""
        ' Criteria is eleven characters: a three-digit district, a four-character year at
        ' positions 4 to 7, and four trailing spaces. For example, District "1" gives "001"
        ' followed by the year.
        Try
            Criteria = Criteria.PadRight(11, " "c)
            Mid(Criteria, 1, 3) = District.PadLeft(3, "0"c)
            Mid(Criteria, 4, 4) = Year
        Catch ex As Exception

        End Try
        ' District and year are stored as passed, without padding.
        _WorkCalDist = District
        _WorkCalYear = Year

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessWorkCalendarRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        ' Inquire Mode is "00"
        Dim ST As ServerTaskInfo = New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(ST, New ServerCommandInfo(ST, "12", "19", "00", "N", Criteria))

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _WorkCalendar
    End Function
    ''' <summary>
    ''' Handles only replies with command "12" and option "19". The command check keeps it from
    ''' consuming the job function reply, which uses the same option.
    ''' </summary>
    Private Shared Sub ProcessWorkCalendarRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
        If MH.strCmd = STR_12 And MH.strOption = "19" Then
            remDatabaseEventHandles()
            Dim tmpArray() As String = _SCB.Records
            If tmpArray(LBound(tmpArray)) Is Nothing Then 'Nothing found...
                _WorkCalendar = New D_CALENDAR(0) {}

                _IsProcessing = False
                Exit Sub
            End If

            Dim jCalendarRecords() As String = SplitRecords(tmpArray, CInt(MH.strRec_Size), False)
            Try
                Select Case MH.strStatus
                    Case "03"   'Success
                        ' A record shorter than iRecSize is passed whole to FromString, because
                        ' Mid stops at the end of the string.
                        Dim iRecSize As Integer = D_CALENDAR.GetSize(_MySocketProxy.ServerDataType)
                        ReDim _WorkCalendar(UBound(jCalendarRecords))
                        For i As Integer = 0 To UBound(jCalendarRecords)
                            Dim WorkCalendarRec As New D_CALENDAR
                            WorkCalendarRec = WorkCalendarRec.FromString(Mid(jCalendarRecords(i), 1, iRecSize), _MySocketProxy.ServerDataType)

                            _WorkCalendar(i) = WorkCalendarRec
                        Next
                    Case "04"   'Complete with no records found
                        _WorkCalendar = New D_CALENDAR(0) {}
                    Case "05"   'Partial record ('See message)
                End Select
                _LastMessageHeader = MH
            Catch ex As Exception
                _WorkCalendar = New D_CALENDAR(0) {}
            End Try
            ' Releases the wait loop in GetWorkCalendarRecords, which then returns _WorkCalendar.
            _IsProcessing = False
        End If
    End Sub

End Class
