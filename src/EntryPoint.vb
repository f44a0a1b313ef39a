' Starts the payroll batching / time and attendance client and holds the state its screens share.
' main registers exception handlers and callbacks, opens the task socket and an extra XDS socket,
' and loads user security. It then sends blocking server requests and waits for XDS masterfiles
' and settings before running frmMain. Every server request follows one pattern: reset _SCB's
' record cache, attach a reply handler plus HandleTimeout, send the command, then spin
' Application.DoEvents until the handler or HandleTimeout clears _IsSearching/_IsProcessing.
' Because those flags and _SCB are shared, the requests run one after another.
Imports System 
Imports System.Collections.Generic 
Imports System.ComponentModel 
Imports System.Windows.Forms 
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI.GlobalDialogs
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI
Imports System.Text

''' <summary>
''' Module members are shared by the whole application. The wait flags and _SCB are used by every
''' request method below, and the masterfile dictionaries and tables filled at start stay for the
''' life of the process.
''' </summary>
Module EntryPoint

    Friend Const EMP_EXT_REF_LEN As Integer = 6 'the length of the employee external reference

    'Security Settings to ensure end user only sees what he is meant to see..
    Friend Const TREE_SUBMENU As Integer = 0
    ''' <summary>
    ''' Each state pairs an even value with the next odd _D value. SetupImageLists registers an icon
    ''' under each number's string form, so TREE_LOCKED_D becomes the key "3" and a node finds its
    ''' image by that key.
    ''' </summary>
    Friend Const TREE_SUBMENU_D As Integer = 1
    Friend Const TREE_LOCKED As Integer = 2
    Friend Const TREE_LOCKED_D As Integer = 3
    Friend Const TREE_NOACCESS As Integer = 4
    Friend Const TREE_NOACCESS_D As Integer = 5
    Friend Const TREE_REGULAR As Integer = 6
    Friend Const TREE_REGULAR_D As Integer = 7
    Friend Const TREE_SELECTED As Integer = 8
    Friend Const TREE_SELECTED_D As Integer = 9
    Friend Const TREE_EXPAND As Integer = 10
    Friend Const TREE_EXPAND_D As Integer = 11
    Friend Const TREE_COLLAPSE As Integer = 12
    Friend Const TREE_COLLAPSE_D As Integer = 13
    ''' <summary>
    ''' TREE_MACRONODE has no _D partner; it maps to the single key "14".
    ''' </summary>
    Friend Const TREE_MACRONODE As Integer = 14

    ''' <summary>
    ''' CHGDIS0 and CHGDIS1 are fetched separately by GetUserSecurity and joined into one string
    ''' stored under CHGDIS. Each of the other names is both the request name passed to
    ''' ProcessRequestForUSERSEC and the key of its result in _SecuritySettings.
    ''' </summary>
    Friend Const CHGDIS0 As String = "CHGDIS0"
    Friend Const CHGDIS1 As String = "CHGDIS1"
    Friend Const CHGDIS As String = "CHGDIS"
    Friend Const EMPMASK As String = "EMPMASK"
    Friend Const GUIEMPID As String = "GUIEMPID"
    Friend Const GETEMX As String = "GETEMX"

    ''' <summary>
    ''' Each of these names is fetched in GetUserSecurity and stored under the same name, so its
    ''' access string is read back as _SecuritySettings(PP02TC) and so on.
    ''' </summary>
    Friend Const PP0002KC As String = "PP0002KC"
    Friend Const PP02MAMD As String = "PP02MAMD"
    Friend Const PPNCLOG As String = "PPNCLOG"
    Friend Const PPSECAH As String = "PPSECAH"
    Friend Const PP02CO00 As String = "PP02CO00"
    Friend Const PP02CO01 As String = "PP02CO01"
    Friend Const PP02CO02 As String = "PP02CO02"
    Friend Const PP02CO03 As String = "PP02CO03"
    Friend Const PP02CO04 As String = "PP02CO04"
    Friend Const PP02CO05 As String = "PP02CO05"
    Friend Const PP02CO06 As String = "PP02CO06"
    Friend Const PP02CO07 As String = "PP02CO07"
    Friend Const PP02CO08 As String = "PP02CO08"
    Friend Const PP02CO09 As String = "PP02CO09"
    Friend Const PP02CO10 As String = "PP02CO10"
    Friend Const PP02CO11 As String = "PP02CO11"
    Friend Const PP02CO12 As String = "PP02CO12"
    Friend Const PP02CO13 As String = "PP02CO13"
    Friend Const PP02CO14 As String = "PP02CO14"
    Friend Const PP02TE As String = "PP02TE"
    Friend Const POSCTL As String = "POSCTL"
    Friend Const PPSECPH As String = "PPSECPH"
    Friend Const PP02TC As String = "PP02TC"
    Friend Const PP02BM As String = "PP02BM"
    Friend Const BMFLDD As String = "BMFLDD"
    Friend Const BMFLDM As String = "BMFLDM"
    Friend Const BMINVC As String = "BMINVC"
    Friend Const QLPDEF As String = "QLPDEF"

#Region "***************************************Return Codes**************************************"
    '************************************** Return Codes ***************************************
    Public Const EXIT_NORMAL = 0
    Public Const EXIT_ABORTIVE = -1
    Public Const EXIT_ABNORMAL = -2
#End Region

    ''' <summary>
    ''' _SettingsReceived and _MasterfilesReceived are polled by main's wait loops. The XDS
    ''' callbacks set them to True, and nothing here sets them back, so each wait happens once.
    ''' </summary>
    Private _SettingsReceived As Boolean = False
    Private _ReadyToShowForm As Boolean = False
    Private _MasterfilesReceived As Boolean = False
    'holds the dictionary string, formed by concatenating column keys, associated with the row being viewed
    Private _theQuikPeekDicString As String = Nothing
    Friend _UseNewSettingsCache As Boolean = False
    ''' <summary>
    ''' These are the shared wait flags for the socket requests. Each request sets one and spins on
    ''' it with DoEvents, and the reply handler or HandleTimeout clears both.
    ''' </summary>
    Private _IsProcessing As Boolean = False
    Private _IsSearching As Boolean = False
    ''' <summary>
    ''' Tells HandleTimeout which reply handler to detach; only LoadMasterFilesServerCall sets it,
    ''' to "masterfile".
    ''' </summary>
    Dim source As String
    ''' <summary>
    ''' Selects how ProcessMasterFile parses the reply and starts LoadMasterFilesServerCall's
    ''' request. main sets it to the four characters "LOC " before that call.
    ''' </summary>
    Dim rectype As String

    Friend _TELTANORStartup As New TELTANORStartup
    Friend _mainForm As New frmMain
    Friend _TaskInformation As TELTANORDataStructures.ServerTaskInfo
    ''' <summary>
    ''' _MySocketProxy is the task socket main takes from TELTANORStartup.ClientSocket. socketproxy
    ''' is set by GetPayBatchDefs to whichever socket it is given.
    ''' </summary>
    Friend _MySocketProxy As TELTANORSocketProxy
    Friend socketproxy As TELTANORSocketProxy
    ''' <summary>
    ''' Filled once by GetUserSecurity. Dictionary.Add throws ArgumentException on a key already
    ''' present, so a second fill needs the dictionary cleared first.
    ''' </summary>
    Friend _SecuritySettings As New Dictionary(Of String, String)
#Region "*********************************** Variables *************************************"
    Friend _MyLargeStringSaver As LargeStringSaver
    Friend MasterFiles As New MasterFile

    ''' <summary>
    ''' Keyed lookups filled by _XDSCB_DoneGettingMF: field masters here, pay types and statutory
    ''' deduction profiles below. Each is replaced by a new dictionary when its masterfile arrives.
    ''' </summary>
    Friend dctMFieldMaster As New Dictionary(Of String, IMasterfileRetriever)
    ''' <summary>
    ''' dtPayrollBatching gets one row per pay batch definition from ProcessPYBReturn.
    ''' dtPayrollBatchingFields is a scratch table for one record's 16 field slots, copied into each
    ''' row's Fields column.
    ''' </summary>
    Friend dtPayrollBatching As New DataTable("dtPayrollBatching")
    Friend dtPayrollBatchingFields As New DataTable("dtPayrollBatchingFields")
    Friend Preset As New ProcessPreset
    Friend PresetSystem As String = "HRPTA"
    ''' <summary>
    ''' Left at the GLDSYS district record that matches the user's district and year when one
    ''' exists; _booDistrictFound records whether the match was found.
    ''' </summary>
    Friend CurrentDistRecord As TELTANORSystem.Databases.GLDSYS.DISTRICT = Nothing
    Friend _booDistrictFound As Boolean
    ''' <summary>
    ''' Pay schedules from GetPayScheduleRecords, with KeyCol as primary key and a blank first row.
    ''' _PayLocationDataTable holds the locations from the "LOC " masterfile request.
    ''' </summary>
    Friend _PayScheduleDataTable As New DataTable("_PaySchedule")
    Friend _PayTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _StatutoryDedProfileDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayLocationDataTable As New DataTable("_PayLocation")
    Friend strDefaultAcct As String
    Friend booError As Boolean
    Friend booServerResponse As Boolean
    Friend booValidAcctClass As Boolean
    Friend dctDistrict As New Dictionary(Of String, IMasterfileRetriever)
    Friend intFieldErr As Integer
    Friend intAcctStat As Integer
    Friend strRetAcct As String
#End Region
    ''' <summary>
    ''' _SCB carries every request in this module. AddHandler calls attach per-request handlers to
    ''' its events, while the Handles clauses below stay attached for the life of the module.
    ''' </summary>
    Friend WithEvents _SCB As New MySocketCallBack
    Friend WithEvents _XDSCB As New MyXDSCallBack
    Friend WithEvents _STCB As New MyServerTimerCallBack
    Friend WithEvents _SSCB As New MyServerStatusCallBack
    ''' <summary>
    ''' The _MF members belong to the extra XDS socket opened by SetupMFSocket.
    ''' </summary>
    Friend _MFSocketProxy As TELTANORSocketProxy
    Friend _MFTaskInformation As TELTANORDataStructures.ServerTaskInfo
    Friend WithEvents _MFSCB As New MySocketCallBack
    Friend WithEvents _MFSTCB As New MyServerTimerCallBack
    Friend WithEvents _MFSSCB As New MyServerStatusCallBack

    ''' <summary>
    ''' Runs startup in a fixed order, each step depending on the one before. Comms need the
    ''' command-line PORT and SID, and requests need the client socket. The location table needs
    ''' rectype set before LoadMasterFilesServerCall. frmMain runs only after the image lists and
    ''' the settings applied by ApplyStartSettings are in place.
    ''' </summary>
    Public Sub main(ByVal cmdArgs() As String)
        'Handle any unhandled exceptions till the application crash
        AddHandler System.AppDomain.CurrentDomain.UnhandledException, AddressOf TELTANORExceptionManager.TELTANORUnhandledApplicationExceptionHandler
        'handle any thread exceptions till the application crash
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf TELTANORExceptionManager.TELTANORThreadExceptionHandler

        ' The wait form is shown before any network work, so the user sees progress while the
        ' blocking calls below run.
        frmWait.WaitMessage = "Starting Payroll Batching / Time and Attendance. Please wait.."
        frmWait.Show()
        ' The arguments are joined with spaces and handed to the parser. CmdLineDictionary is
        ' replaced only when parsing succeeds; otherwise it keeps what it already held.
        If cmdArgs.Length > 0 Then
            If TELTANORCommandLineParser.ParseCmdLineString(Join(cmdArgs, " ")) Then
                TELTANORGlobal.CmdLineDictionary = TELTANORCommandLineParser.GetCmdLineKeyPairs()
            End If
        Else
            'if nothing is passed, just add the two for debugging purposes
            TELTANORGlobal.CmdLineDictionary.Add("PORT", TELTANORGlobal.GetTELTANORStringRes("PORT"))
            TELTANORGlobal.CmdLineDictionary.Add("SID", TELTANORGlobal.GetTELTANORStringRes("SID"))
        End If

        ' Registration comes before TELTANORStartUp and SetupComms, so those calls run with
        ' frmMain and these callbacks already known to TELTANORGlobal.
        RegisterMainForm(_mainForm)
        TELTANORGlobal.RegisterTerminator(_mainForm)
        TELTANORGlobal.RegisterSocketCallBack(_SCB)
        TELTANORGlobal.RegisterXDSCallBack(_XDSCB)
        TELTANORGlobal.RegisterServerTimerCallBack(_STCB)
        TELTANORGlobal.RegisterClientServerStatusCallBack(_SSCB)
        TELTANORGlobal.ApplicationFriendlyName = "Payroll Batching / Time and Attendance"
        TELTANORGlobal.UpdateProgressIcon(TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24"))
        TELTANORStartup.TELTANORStartUp(False, 9, -1)
        TELTANORStartup.SetupQCC()

        ' AddStatus is called only when a form is open; at this point that is the wait form shown
        ' above.
        If Application.OpenForms.Count > 0 Then
            'Update the Status bar text
            TELTANORGlobal.AddStatus(1, "Setup communication to TELTANORControlCenter")
        End If

        'setup communication
        With _TaskInformation
            'the system used to report to Audit Trails and the costing system
            .Task_App = "HRE"
            'sets the module used for XDS
            .Task_Module = "HRPTA"
            .Task_Task = "GENERAL"
        End With

        _TELTANORStartup.SetupComms(_TaskInformation, "QPAYROLL", "PTA")

        ' The same three task fields are set again after SetupComms. The value assigned to the
        ' client socket's TaskInfo below therefore carries HRE/HRPTA/GENERAL, whatever SetupComms
        ' left in it.
        With _TaskInformation
            'the system used to report to Audit Trails and the costing system
            .Task_App = "HRE"
            'sets the module used for XDS
            .Task_Module = "HRPTA"
            .Task_Task = "GENERAL"
        End With
        'setup clientside communication object
        _MySocketProxy = TELTANORStartup.ClientSocket

        ' The request methods send through this proxy. The reply parsers and _XDSCB_DoneGettingMF
        ' read its ServerDataType to decode records, so it must be in place before any reply
        ' arrives.
        _MySocketProxy.TaskInfo = _TaskInformation
        ' DoEvents lets queued messages and callbacks run between the blocking steps; main has no
        ' message loop of its own until Application.Run.
        Application.DoEvents()
        ' SetupMFSocket runs after the task socket exists. It swallows any failure, so startup
        ' carries on even when the extra socket cannot be opened.
        SetupMFSocket()
        'the GetSettings here are the older settings, they were got in older systems, since we want to be sure nothing has 
        'changed when ported, they'll remain as they are.

        'start
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' The two timing lines post the elapsed time at status level 5. The first is taken right
        ' after StartNew, so it shows close to zero, and the second shows how long GetSettings
        ' took.
        Dim s = "*******************************************" & "OldGetSettings*************************" & TimeSpan.FromMilliseconds(watch.ElapsedMilliseconds).ToString()
        TELTANORGlobal.AddStatus(5, s)
        ' Requests the user's stored settings for app HRE and task SELVEVEL; nothing waits here,
        ' and the reply is collected later.
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "HRE", "SELVEVEL", "GENERAL", Nothing, False, False)
        Application.DoEvents()
        s = "******************************************" & "DoneGetSettings*************************" + TimeSpan.FromMilliseconds(watch.ElapsedMilliseconds).ToString()
        TELTANORGlobal.AddStatus(5, s)

        'Stop the watch!
        watch.Stop()

        'Do the following after the network Startup
        Application.DoEvents()
        ' GetUserSecurity runs once here, so _SecuritySettings is complete before Application.Run
        ' shows any screen.
        GetUserSecurity()
        Application.DoEvents()

        'do the first server call
        InitialServerCall(_MySocketProxy)
        ' InitialServerCall (command 02) and InitialServerCall2 (command 03) each block until
        ' their reply or a timeout, so they run strictly one after the other.
        InitialServerCall2(_MySocketProxy)
        ' rectype must be set before the call below. It starts the request string and picks the
        ' "LOC " branch in ProcessMasterFile that fills _PayLocationDataTable.
        rectype = "LOC "
        LoadMasterFilesServerCall(_MySocketProxy)

        ' LoadMasterFiles only queues the XDS requests. The data arrives through
        ' _XDSCB_DoneGettingMF, which sets _MasterfilesReceived at its end.
        LoadMasterFiles()
        Application.DoEvents()
        ' These loops have no time limit. They end only when the XDS callbacks set their flags,
        ' and until then the wait form stays up.
        While _MasterfilesReceived = False
            Application.DoEvents()
        End While
        ' The settings request went out before the masterfiles; its reply has loaded the Settings* values.
        While _SettingsReceived = False
            Application.DoEvents()
        End While
        SetupImageLists()

        'Start the ball rolling, show the form when ready..
        Application.Run(_mainForm)
    End Sub

    ''' <summary>
    ''' Opens a second socket to the QSYSTEM XDS server alongside the task socket. Its port comes
    ''' from the command-line PORT and its address from TELTANORClass.Server, both passed through
    ''' the module-name lookups. The _MF callbacks are registered with TELTANORGlobal first, then
    ''' handed to the new socket.
    ''' </summary>
    Private Sub SetupMFSocket()

        TELTANORGlobal.RegisterSocketCallBack(_MFSCB)
        TELTANORGlobal.RegisterServerTimerCallBack(_MFSTCB)
        TELTANORGlobal.RegisterClientServerStatusCallBack(_MFSSCB)


        Dim strPort As String = TELTANORClass.GetServerPortFromModuleName("QSYSTEM", "XDS", CmdLineDictionary("PORT"))
        Dim strIP As String = TELTANORClass.GetServerIPFromModuleName("QSYSTEM", "XDS", TELTANORClass.Server)

        ' A failure in GetAdditionalSocket is swallowed below, leaving _MFSocketProxy Nothing
        ' while startup continues.
        Try

            _MFSocketProxy = TELTANORSocketProxy.GetAdditionalSocket("EMPMAINTMF01SOCKET", New TELTANORDataStructures.ServerTaskInfo("QSYSTEM", "QCC", "XDS"), strIP, strPort, _MFSCB)
            ' A separate ServerTaskInfo with the same QSYSTEM/QCC/XDS values is kept in
            ' _MFTaskInformation and assigned as the socket's TaskInfo.
            _MFTaskInformation = New TELTANORDataStructures.ServerTaskInfo("QSYSTEM", "QCC", "XDS")
            _MFSocketProxy.TaskInfo = _MFTaskInformation
        Catch ex As Exception
            'always treat exceptions from this operation as non-critical errors.
        End Try
    End Sub

    ''' <summary>
    ''' The four _MFSCB handlers receive the extra socket's notifications and take no action on
    ''' them.
    ''' </summary>
    Private Sub _MFSCB_NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String) Handles _MFSCB.NotifyErrorInfo

    End Sub

    Private Sub _MFSCB_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _MFSCB.NotifyProcessCommand


    End Sub

    Private Sub _MFSCB_NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _MFSCB.NotifyReceiveComplete


    End Sub

    Private Sub _MFSCB_NotifyServerTimeout(sender As Object) Handles _MFSCB.NotifyServerTimeout


    End Sub

    ''' <summary>
    ''' Loads all pay schedules into _PayScheduleDataTable with one blocking request: command 12,
    ''' option 21, task HRE/HRMFMN2/GENERAL. It refreshes the rows but keeps the columns once
    ''' created, puts a blank row first, and sends the year-keyed request. It then spins until
    ''' ProcessPayScheduleRecord or HandleTimeout clears _IsProcessing. It always returns an empty
    ''' string; results are read from the table.
    ''' </summary>
    Public Function GetPayScheduleRecords(ByRef SearchSocket As TELTANORSocketProxy) As String
        ' CACHE_RECORDS together with ResetRecords makes _SCB.Records hold only this reply's
        ' records, which ProcessPayScheduleRecord reads.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        Dim newRow As DataRow
        Dim sendRequestString As String
        Dim taskInfo As TELTANORDataStructures.ServerTaskInfo

        ' The schema is built only while the table has no columns, so later calls keep the same
        ' columns and primary key. KeyCol as primary key is what lets Rows.Contains in the handler
        ' skip codes already present.
        If _PayScheduleDataTable.Columns.Count = 0 Then
            Dim ustrPaySchedCol As New DataColumn("KeyCol")
            Dim ustrDescCol As New DataColumn("Description")
            Dim ustrComboDescCol As New DataColumn("ComboDescription")
            Dim structureKeysArr(1) As DataColumn

            _PayScheduleDataTable.Clear()
            _PayScheduleDataTable.Columns.Clear()

            _PayScheduleDataTable.Columns.Add(ustrPaySchedCol)
            _PayScheduleDataTable.Columns.Add(ustrDescCol)
            _PayScheduleDataTable.Columns.Add(ustrComboDescCol)

            structureKeysArr(0) = ustrPaySchedCol
            _PayScheduleDataTable.PrimaryKey = structureKeysArr
        End If

        ' Rows are cleared on every call, so the table holds only the latest reply plus the blank
        ' row.
        _PayScheduleDataTable.Rows.Clear()

        ' The blank first row gives bound lists an empty choice. A returned schedule whose code
        ' equals this row's key is skipped by the Contains check in the handler.
        newRow = _PayScheduleDataTable.NewRow()
        newRow("KeyCol") = ""
        newRow("Description") = ""
        newRow("ComboDescription") = ""

        Try
            _PayScheduleDataTable.Rows.Add(newRow)
        Catch ex As Exception

        End Try
        sendRequestString = ""

        Try
            ' The request is 10 characters. PadRight makes room, then the Mid statements overwrite
            ' positions 1–4 with the year from getFullYear and positions 5–10 with blanks. The Mid
            ' statement never changes the string's length, so a longer year string is cut to four
            ' characters.
            sendRequestString = sendRequestString.PadRight(10, " "c)

            Mid(sendRequestString, 1, 4) = getFullYear(TELTANORClass.UserYear)
            Mid(sendRequestString, 5, 6) = Space(6)

        Catch ex As Exception

        End Try

        ' Both handlers are attached just for this request and are detached again by
        ' ProcessPayScheduleRecord or HandleTimeout.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPayScheduleRecord
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' The flag is set before SendCommand, so a reply handled quickly cannot clear it before it
        ' is set.
        _IsProcessing = True

        taskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        SearchSocket.SendCommand(taskInfo, New TELTANORDataStructures.ServerCommandInfo(taskInfo, "12", "21", "00", "N", sendRequestString))

        ' Busy-waits with DoEvents, so window messages and socket callbacks keep being processed
        ' while waiting.
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Return ("")

    End Function

    ''' <summary>
    ''' Reply handler for GetPayScheduleRecords. It handles only a message with command 12 and
    ''' option 21; any other message passes through with the handler still attached. For a matching
    ''' message it detaches itself and clears _IsProcessing at the end, whatever the status, so the
    ''' first 12/21 reply ends the wait in GetPayScheduleRecords.
    ''' </summary>
    Public Sub ProcessPayScheduleRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If ((MH.strCmd = "12") And (MH.strOption = "21")) Then

            Dim records As String() = _SCB.Records
            Dim iPayscheduleCtr As Integer
            Dim newRow As DataRow

            ' A Nothing first record means the reply carried no records. The handlers are detached
            ' and the wait ends without touching the table, which keeps just the blank row.
            If records(LBound(records)) Is Nothing Then

                _JobCodes = New M_JOB_CODE(0) {}
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPayScheduleRecord
                remDatabaseEventHandles()
                _IsProcessing = False
                Exit Sub
            End If

            ' SplitRecords cuts the cached records into pieces of the size given in the header's
            ' strRec_Size.
            Dim ReturnedRecords As String() = SplitRecords(records, CInt(MH.strRec_Size))

            Try
                ' Status "03" carries data; "04" and "05" only detach the batch handlers and the
                ' timeout handler.
                Select Case MH.strStatus
                    Case "03"
                        Dim ARecord As M_PAY_SCHEDULE
                        ' Each piece is decoded from its first GetSize(ServerDataType) characters,
                        ' so the layout depends on the server data type of the task socket.
                        Dim PayScheduleLength As Integer = M_PAY_SCHEDULE.GetSize(_MySocketProxy.ServerDataType)

                        For iPayscheduleCtr = 0 To UBound(ReturnedRecords)
                            ARecord = Nothing
                            ARecord = ARecord.FromString(Mid(ReturnedRecords(iPayscheduleCtr), 1, PayScheduleLength), _MySocketProxy.ServerDataType)

                            ' Codes already in the table are skipped, so a code repeated within
                            ' one reply gives one row. ComboDescription joins code and description
                            ' with " - ", so code "W1" with "Weekly" gives "W1 - Weekly".
                            If Not _PayScheduleDataTable.Rows.Contains(ARecord.MpsPaySched) Then
                                newRow = _PayScheduleDataTable.NewRow()
                                newRow("KeyCol") = ARecord.MpsPaySched
                                newRow("Description") = ARecord.MpsPaySchedDesc
                                newRow("ComboDescription") = ARecord.MpsPaySched + " - " + ARecord.MpsPaySchedDesc

                                Try
                                    _PayScheduleDataTable.Rows.Add(newRow)
                                Catch ex As Exception

                                End Try

                            End If
                        Next
                        remDatabaseEventHandles()
                    Case "04"
                        remDatabaseEventHandles()
                    Case "05"
                        remDatabaseEventHandles()

                End Select

            Catch ex As Exception
                _JobCodes = New M_JOB_CODE(0) {}
            End Try

            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPayScheduleRecord
            _IsProcessing = False

        End If
    End Sub

    ''' <summary>
    ''' Fetches the pay batch definitions for the user's district and the given fiscal year into
    ''' dtPayrollBatching, one row per definition, then sorts them. The request goes through the
    ''' given socket as command 03, option 21 on task HRE/HRUTL/GENERAL. The method blocks until
    ''' ProcessPYBReturn or HandleTimeout clears _IsProcessing. It returns Nothing; callers read
    ''' dtPayrollBatching.
    ''' </summary>
    Public Function GetPayBatchDefs(ByRef SearchSocket As TELTANORSocketProxy, ByVal strFiscalYear As String) As String

        ' Both schemas are created only on the first call. The Fields column stores a whole
        ' DataTable in each row: a copy of that record's 16 field slots.
        If dtPayrollBatchingFields.Columns.Count = 0 Then
            With dtPayrollBatchingFields
                .Columns.Add("Field", System.Type.GetType("System.String"))
                .Columns.Add("Value", System.Type.GetType("System.String"))

            End With
        End If
        If dtPayrollBatching.Columns.Count = 0 Then
            With dtPayrollBatching
                .Columns.Add("TransactionCode", System.Type.GetType("System.String"))
                .Columns.Add("Site", System.Type.GetType("System.String"))
                .Columns.Add("Account", System.Type.GetType("System.String"))
                .Columns.Add("RT", System.Type.GetType("System.String"))
                .Columns.Add("Regular Rate", System.Type.GetType("System.String"))
                .Columns.Add("Degreed Rate", System.Type.GetType("System.String"))
                .Columns.Add("Certified Rate", System.Type.GetType("System.String"))
                .Columns.Add("Hours Day", System.Type.GetType("System.String"))
                .Columns.Add("Allow Over", System.Type.GetType("System.String"))
                .Columns.Add("Sta Ded Profile", System.Type.GetType("System.String"))
                .Columns.Add("Pay Type", System.Type.GetType("System.String"))
                .Columns.Add("Fields", New DataTable().GetType())
                .Columns.Add("Record Exists", System.Type.GetType("System.String"))
                .Columns.Add("RecordValue", System.Type.GetType("System.String"))
                .Columns.Add("DisplayValue", System.Type.GetType("System.String"))
            End With
        End If

        Dim strMessage As String = Nothing
        Dim sendRequestString As String


        dtPayrollBatching.Rows.Clear()
        ' The key is the district number zero-padded to three characters followed by the full
        ' fiscal year, so district "7" gives "007" and then the year. PadLeft leaves a longer
        ' number as it is.
        sendRequestString = TELTANORClass.UserDiNo.PadLeft(3, "0"c) + getFullYear(strFiscalYear)

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        'Just add the events for this specific request then remove them when done.
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        ' ProcessPYBReturn is attached to both NotifyProcessCommand and NotifyReceiveComplete, so
        ' it sees the interim status messages as well as the final data. remDatabaseEventHandles
        ' detaches it from both.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn

        'add settings timeout event
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'setup communication
        socketproxy = SearchSocket
        ' TaskInfo on the passed socket is overwritten with HRE/HRUTL/GENERAL and stays that way
        ' after this call.
        socketproxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRUTL", "GENERAL")

        Dim PayrollBatchingCommandInfo As New TELTANORDataStructures.ServerCommandInfo(socketproxy.TaskInfo, "03", "21", "00", "N", sendRequestString)

        _IsProcessing = True

        With socketproxy

            .CommandInfo = PayrollBatchingCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)

        End With

        'wait for the records to come trickling in from the server
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        ' DataView.ToTable returns a new table ordered by TransactionCode and then Site, both
        ' ascending, and the module field now points at it. Anything still holding the old
        ' dtPayrollBatching keeps the unsorted table. AcceptChanges makes every copied row start
        ' Unchanged.
        dtPayrollBatching = (New DataView(dtPayrollBatching) With {.Sort = "TransactionCode, Site asc"}).ToTable()
        dtPayrollBatching.AcceptChanges()

        Return (strMessage)
    End Function

    ''' <summary>
    ''' Handles replies to GetPayBatchDefs. Header fields are read as numbers, so command 3 and
    ''' option 21 match "03" and "21". Statuses 1 and 2 only keep the wait going. Status 3 turns the
    ''' cached records into rows of dtPayrollBatching, and any other status detaches the handlers
    ''' and ends the wait. Messages for another command or option pass through untouched.
    ''' </summary>
    Private Sub ProcessPYBReturn(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim records As String() = Nothing
        Dim MaxRecordSize As Integer = CInt(MH.strRec_Size)
        Dim numRecs As Integer = CInt(MH.strNum_Recs)
        Dim rowbatching As DataRow
        Select Case CLng(MH.strCmd)
            Case 3
                Select Case CInt(MH.strOption)
                    Case 21
                        Select Case CInt(MH.strStatus)
                            Case 1
                                _IsProcessing = True


                            Case 2

                                _IsProcessing = True

                            Case 3

                                records = _SCB.Records

                                ' When the first cached record is Nothing there is no data. The
                                ' table stays empty and the wait still ends below.
                                If records(LBound(records)) IsNot Nothing Then
                                    Dim ReturnedRecords As String() = SplitRecords(records, MaxRecordSize)
                                    Dim arecord As M_PAY_BATCH_DEF
                                    Dim rowPayBatchFields As DataRow

                                    For i As Integer = 0 To ReturnedRecords.Length() - 1
                                        arecord = Nothing
                                        arecord = arecord.FromString(ReturnedRecords(i), _MySocketProxy.ServerDataType)
                                        ' The scratch field table is emptied for each record and
                                        ' refilled with exactly 16 rows, slots 0 to 15 of the
                                        ' record.
                                        dtPayrollBatchingFields.Rows.Clear()
                                        For j As Integer = 0 To 15

                                            rowPayBatchFields = dtPayrollBatchingFields.NewRow()
                                            ' Field number 0 marks an unused slot and shows as
                                            ' blank. Other numbers are zero-padded to two digits,
                                            ' so 5 becomes "05" and 12 stays "12". The slot's
                                            ' value is copied whether or not the slot is used.
                                            If arecord.PbdFieldNo(j) = 0 Then
                                                rowPayBatchFields("Field") = ""
                                            Else
                                                rowPayBatchFields("Field") = arecord.PbdFieldNo(j).ToString.PadLeft(2, "0"c)
                                            End If
                                            rowPayBatchFields("Value") = arecord.PbdFieldValue(j)

                                            dtPayrollBatchingFields.Rows.Add(rowPayBatchFields)
                                        Next

                                        ' A row that fails to build or add is dropped silently,
                                        ' and the loop goes on with the next record.
                                        Try
                                            rowbatching = dtPayrollBatching.NewRow()
                                            rowbatching("TransactionCode") = arecord.PbdCode
                                            rowbatching("Site") = arecord.PbdSite
                                            rowbatching("Account") = arecord.PbdAcctclass
                                            rowbatching("RT") = arecord.PbdRateType
                                            rowbatching("Regular Rate") = arecord.PbdRegularRate
                                            rowbatching("Degreed Rate") = arecord.PbdDegreeRate
                                            rowbatching("Certified Rate") = arecord.PbdCertifiedRate
                                            rowbatching("Hours Day") = arecord.PbdHoursDay
                                            rowbatching("Allow Over") = arecord.PbdAllowOveride
                                            ' Profile and pay type are padded right to 6 and 4
                                            ' characters, so short codes keep a fixed width; pay
                                            ' type "RG" becomes "RG" plus two blanks.
                                            rowbatching("Sta Ded Profile") = arecord.PbdStatDedProfile.PadRight(6, " "c)
                                            rowbatching("Pay Type") = arecord.PbdPayType.PadRight(4, " "c)
                                            ' Copy gives each row its own table. Storing
                                            ' dtPayrollBatchingFields itself would leave every row
                                            ' pointing at the one table that the next record
                                            ' clears.
                                            rowbatching("Fields") = dtPayrollBatchingFields.Copy()
                                            ' Record Exists is "Y" for every row built from the
                                            ' server reply, and RecordValue keeps that record's
                                            ' raw text.
                                            rowbatching("Record Exists") = "Y"
                                            rowbatching("RecordValue") = ReturnedRecords(i)
                                            rowbatching("DisplayValue") = arecord.PbdCode + " - " + arecord.PbdSite
                                            dtPayrollBatching.Rows.Add(rowbatching)

                                        Catch ex As Exception

                                        End Try

                                    Next

                                End If
                                ' The table is accepted, the handlers detached and the flag
                                ' cleared, so GetPayBatchDefs leaves its wait loop.
                                _IsProcessing = False
                                dtPayrollBatching.AcceptChanges()

                                remDatabaseEventHandles()

                                _IsProcessing = False
                                Exit Select

                            Case Else
                                remDatabaseEventHandles()

                                _IsProcessing = False
                                Exit Select

                        End Select
                End Select

        End Select


    End Sub

    ''' <summary>
    ''' Opens the About box; any exception from it is swallowed so the caller carries on.
    ''' </summary>
    Friend Sub ShowAbout()
        Try

            TELTANORAbout.LaunchAbout()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fetches the user's security strings, one ProcessRequestForUSERSEC call per name with the
    ''' same arguments 1 and 70, and stores each in _SecuritySettings under its name. Only CHGDIS,
    ''' GUIEMPID, PAYEIS and PYB010 are altered before storing; the rest go in as returned.
    ''' </summary>
    Friend Sub GetUserSecurity()

        Dim strUserSecurity As String = Nothing

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(CHGDIS0, 1, 70)

        ' CHGDIS0 and CHGDIS1 are each trimmed and passed through GetFixedLengthString with width
        ' 50 and a blank fill. They are then appended, so the stored CHGDIS is the two halves in
        ' that order.
        strUserSecurity = Trim(strUserSecurity)
        strUserSecurity = GetFixedLengthString(strUserSecurity, 50, " "c, True)

        Dim changeDisplay As New StringBuilder(strUserSecurity)

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(CHGDIS1, 1, 70)

        strUserSecurity = Trim(strUserSecurity)
        strUserSecurity = GetFixedLengthString(strUserSecurity, 50, " "c, True)

        changeDisplay = changeDisplay.Append(strUserSecurity)

        ' The character at the user's district number, counted from one, is forced to "Y", so
        ' district 3 sets index 2. A district number that is not numeric or lies beyond the string
        ' throws, and the Try leaves the string unchanged.
        Try
            changeDisplay(CInt(TELTANORClass.UserDiNo) - 1) = "Y"c
        Catch ex As Exception

        End Try

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(EMPMASK, 1, 70)
        Dim empMaskSecurity As New StringBuilder(strUserSecurity)

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(GUIEMPID, 1, 70)
        If String.IsNullOrEmpty(strUserSecurity) Then
            strUserSecurity = Space(11)
        End If
        ' Substring is zero-based and Mid is one-based, so index 10 and Mid position 11 are the
        ' same 11th character. Space(11) gives 11 blanks, which is just long enough for this read.
        Dim ch As String = strUserSecurity.Substring(10, 1)

        ' Only "1" to "6" are kept in the 11th position. Anything else, including the blank from
        ' the default above, is replaced with "6".
        If Not "123456".Contains(ch) Then
            Mid(strUserSecurity, 11, 1) = "6"
        End If

        Dim GuiEmpIdSecurity As New StringBuilder(strUserSecurity)

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(GETEMX, 1, 70)
        Dim getEmXSecurity As New StringBuilder(strUserSecurity)

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP0002KC, 1, 70)
        Dim PP0002KCsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02MAMD, 1, 70)
        Dim pp02mamdsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PPNCLOG, 1, 70)
        Dim ppnclogsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PPSECAH, 1, 70)
        Dim ppsecahsecurity As New StringBuilder(strUserSecurity)

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO00, 1, 70)
        Dim PP02CO00security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO01, 1, 70)
        Dim PP02CO01security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO02, 1, 70)
        Dim PP02CO02security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO03, 1, 70)
        Dim PP02CO03security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO04, 1, 70)
        Dim PP02CO04security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO05, 1, 70)
        Dim PP02CO05security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO06, 1, 70)
        Dim PP02CO06security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO07, 1, 70)
        Dim PP02CO07security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO08, 1, 70)
        Dim PP02CO08security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO09, 1, 70)
        Dim PP02CO09security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO10, 1, 70)
        Dim PP02CO10security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO11, 1, 70)
        Dim PP02CO11security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO12, 1, 70)
        Dim PP02CO12security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO13, 1, 70)
        Dim PP02CO13security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02CO14, 1, 70)
        Dim PP02CO14security As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02TE, 1, 70)
        Dim PP02TEsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(POSCTL, 1, 70)
        Dim POSCTLsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PPSECPH, 1, 70)
        Dim PPSECPHsecurity As New StringBuilder(strUserSecurity)

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02TC, 1, 70)
        Dim PP02TCsecurity As New StringBuilder(strUserSecurity)

        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(PP02BM, 1, 70)
        Dim PP02BMsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(BMFLDD, 1, 70)
        Dim BMFLDDsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(BMFLDM, 1, 70)
        Dim BMFLDMsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(BMINVC, 1, 70)
        Dim BMINVCsecurity As New StringBuilder(strUserSecurity)
        strUserSecurity = TELTANORClass.ProcessRequestForUSERSEC(QLPDEF, 1, 70)
        Dim QLPDEFsecurity As New StringBuilder(strUserSecurity)

        ' PAYEIS and PYB010 are padded right to at least 60 characters before they are stored
        ' under their literal names.
        Dim PAYEISsecurity As New StringBuilder(TELTANORClass.ProcessRequestForUSERSEC("PAYEIS", 1, 70).PadRight(60))
        Dim PYB010security As New StringBuilder(TELTANORClass.ProcessRequestForUSERSEC("PYB010", 1, 70).PadRight(60))

        ' Each key must be distinct, because Add throws on a repeat; every name appears once in
        ' this block.
        With _SecuritySettings
            .Add(CHGDIS, changeDisplay.ToString)
            .Add(EMPMASK, empMaskSecurity.ToString)
            .Add(GUIEMPID, GuiEmpIdSecurity.ToString)
            .Add(GETEMX, getEmXSecurity.ToString)
            .Add(PP0002KC, PP0002KCsecurity.ToString)
            .Add(PP02MAMD, pp02mamdsecurity.ToString)
            .Add(PPNCLOG, ppnclogsecurity.ToString)
            .Add(PPSECAH, ppsecahsecurity.ToString)
            .Add(PP02CO00, PP02CO00security.ToString)
            .Add(PP02CO01, PP02CO01security.ToString)
            .Add(PP02CO02, PP02CO02security.ToString)
            .Add(PP02CO03, PP02CO03security.ToString)
            .Add(PP02CO04, PP02CO04security.ToString)
            .Add(PP02CO05, PP02CO05security.ToString)
            .Add(PP02CO06, PP02CO06security.ToString)
            .Add(PP02CO07, PP02CO07security.ToString)
            .Add(PP02CO08, PP02CO08security.ToString)
            .Add(PP02CO09, PP02CO09security.ToString)
            .Add(PP02CO10, PP02CO10security.ToString)
            .Add(PP02CO11, PP02CO11security.ToString)
            .Add(PP02CO12, PP02CO12security.ToString)
            .Add(PP02CO13, PP02CO13security.ToString)
            .Add(PP02CO14, PP02CO14security.ToString)
            .Add(PP02TE, PP02TEsecurity.ToString)
            .Add(POSCTL, POSCTLsecurity.ToString)
            .Add(PPSECPH, PPSECPHsecurity.ToString)
            .Add(PP02TC, PP02TCsecurity.ToString)
            .Add(PP02BM, PP02BMsecurity.ToString)
            .Add(BMFLDD, BMFLDDsecurity.ToString)
            .Add(BMFLDM, BMFLDMsecurity.ToString)
            .Add(BMINVC, BMINVCsecurity.ToString)
            .Add(QLPDEF, QLPDEFsecurity.ToString)
            .Add("PYB010", PYB010security.ToString)
            .Add("PAYEIS", PAYEISsecurity.ToString)
        End With
    End Sub

#Region "**********************************Set up ImageLists to use on forms needing them*******************"
    ''' <summary>
    ''' Adds the 15 tree state icons to frmMain.imgTree under the string form of the TREE_
    ''' constants, and four search icons to imgOther under fixed names. main calls it once, just
    ''' before Application.Run.
    ''' </summary>
    Private Sub SetupImageLists()
        'setup the images to use on the tree set up treeview imagelist(s)
        With _mainForm.imgTree
            .Images.Add(TREE_SUBMENU.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCHILDMENU16"))
            .Images.Add(TREE_SUBMENU_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCHILDMENU16_D"))
            .Images.Add(TREE_LOCKED.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCLOCKED16"))
            .Images.Add(TREE_LOCKED_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCLOCKED16_D"))
            .Images.Add(TREE_NOACCESS.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCNOACCESS16"))
            .Images.Add(TREE_NOACCESS_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCNOACCESS16_D"))
            .Images.Add(TREE_REGULAR.ToString(), TELTANORGlobal.GetTELTANORIcon("icoQSSJOBMENU16"))
            .Images.Add(TREE_REGULAR_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoQSSJOBMENU16_D"))
            .Images.Add(TREE_SELECTED.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCRIGHTGREEN16"))
            .Images.Add(TREE_SELECTED_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCRIGHTGREEN16_D"))
            .Images.Add(TREE_EXPAND.ToString(), TELTANORGlobal.GetTELTANORIcon("icoEXPANDBRANCHES16"))
            .Images.Add(TREE_EXPAND_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoEXPANDBRANCHES16_D"))
            .Images.Add(TREE_COLLAPSE.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCOLLAPSEBRANCHES16"))
            .Images.Add(TREE_COLLAPSE_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCOLLAPSEBRANCHES16_D"))
            .Images.Add(TREE_MACRONODE.ToString(), TELTANORGlobal.GetTELTANORIcon("icoEXECUTE16"))
        End With
        'setup other imagelist(s)
        With _mainForm.imgOther
            ' imgOther uses descriptive string keys rather than the numeric keys used for the
            ' tree.
            .Images.Add("SEARCH4PEOPLE", TELTANORGlobal.GetTELTANORIcon("search"))
            .Images.Add("BYEXTREF", TELTANORGlobal.GetTELTANORIcon("icoPASTE24"))
            .Images.Add("BYSSN", TELTANORGlobal.GetTELTANORIcon("icoCREATERAWNOGROUP24"))
            .Images.Add("BYNAME", TELTANORGlobal.GetTELTANORIcon("icoFONT24"))
        End With
    End Sub
#End Region


    ''' <summary>
    ''' Queues five masterfiles with ADDMF and requests them with GetRequestedMF(True). Nothing is
    ''' read here; _XDSCB_DoneGettingMF reads each one when XDS reports completion.
    ''' </summary>
    Private Sub LoadMasterFiles()
        QSSXDSProxy.ADDMF("PERPAY.DISTRICT", " ")

        'Adding Masterfiles goes here..
        QSSXDSProxy.ADDMF("GLDSYS.DISTRICT", " ")
        QSSXDSProxy.ADDMF("GLDSYS.M_FIELD_MASTER", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_PAY_TYPE", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_STA_DED_PROFLE", " ")

        QSSXDSProxy.GetRequestedMF(True)

    End Sub

    ''' <summary>
    ''' Splits a "|"-joined key string into its parts, so "A|B|C" gives three keys. Nothing in gives
    ''' Nothing back.
    ''' </summary>
    Private Function GetArrayOfQPColumnDictionaryKeys(ByVal pDicString As String) As String()
        If pDicString Is Nothing Then Return Nothing

        Return Split(pDicString, "|")
    End Function


    ''' <summary>
    ''' Runs when XDS has delivered the queued masterfiles. It reuses one selection dictionary,
    ''' _DistrictId, for each file: clear it, put in that file's key layout, call SetupMF, then
    ''' build the lookup. The district steps run outside any Try. Each of the other three sits in
    ''' its own Try, so a failure leaves that dictionary as it was while the rest still load.
    ''' _MasterfilesReceived is set at the end, which releases main's wait.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingMF(ByVal sender As Object) Handles _XDSCB.DoneGettingMF
        Dim iCountofFilesToBeRetrievedFromQCC As Integer = 4 'number of master files retrieved below
        Dim iNoFlsReceivedFromQCC As Integer = 0
        Dim PercentageCompleteFromQCC As Integer = 0
        Dim _DistrictId As New Dictionary(Of String, Object)

        _DistrictId.Clear()

        ' The PERPAY district key "No" uses 2 when the socket's ServerDataType trims to "MPE" and
        ' 3 otherwise.
        _DistrictId.Add("KeyFieldsNET", _
                                QSSXDSProxy.SetListDisplay("No", 1, IIf(Trim(_MySocketProxy.ServerDataType) = "MPE", 2, 3), "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

        QSSXDSProxy.SetupMF("PERPAY.DISTRICT", "DISTRICT1", _DistrictId, "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")

        _DistrictsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(_DistrictId, New TELTANORSystem.Databases.PERPAY.DISTRICT, _MySocketProxy.ServerDataType)

        'get the districts..same as above, include the No Field so as to determine the default value of district without adding code..
        Dim districtTable As New SettingsMFDataTable
        districtTable.SelectionParms = _DistrictId
        districtTable.targetObject = New TELTANORSystem.Databases.PERPAY.DISTRICT(Nothing)
        districtTable.ServerDataType = _MySocketProxy.ServerDataType
        ' Only No is kept, and the record object goes into the DataObject column, unsorted and
        ' with no display column; the table becomes _DistrictRecord.DistrictDataSet.
        districtTable.CreateDisplayColumn = False
        districtTable.FieldsToBeIncluded = New String(0) {}
        With districtTable

            .FieldsToBeIncluded(0) = "No"
            .ReturnTheObject = True
            .ReturnObjectColumnName = "DataObject"
            .Sorted = False

        End With

        _DistrictRecord.DistrictDataSet = QSSXDSProxy.ReturnMFAsDataTable(districtTable)

        'get the transaction districts

        _DistrictId.Clear()

        ' GLDSYS districts are keyed by district number and year, so each year of a district is a
        ' separate entry.
        _DistrictId.Add("KeyFieldsNET", _
                                QSSXDSProxy.SetListDisplay("No", 1, 2, "", "00", "YrNo", 1, 2, "", "00", "", 0, 0, "", "", "", 0, 0, "", ""))

        QSSXDSProxy.SetupMF("GLDSYS.DISTRICT", "DISTRICT2", _DistrictId, "No", "No", "Yes", "YrNo", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")

        _GLDSYSDistrictsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(_DistrictId, New TELTANORSystem.Databases.GLDSYS.DISTRICT, _MySocketProxy.ServerDataType)
        ' The loop stops at the record matching the user's district and year. With no match,
        ' CurrentDistRecord ends on the last record visited, or Nothing if there are none.
        ' _booDistrictFound keeps its earlier value, since it is only ever set to True here.
        CurrentDistRecord = Nothing

        For Each dict As KeyValuePair(Of String, IMasterfileRetriever) In _GLDSYSDistrictsDictionary
            CurrentDistRecord = CType(dict.Value, TELTANORSystem.Databases.GLDSYS.DISTRICT)

            ' find if current districts record exists..
            If (CurrentDistRecord.No = TELTANORClass.UserDiNo) AndAlso (CurrentDistRecord.YrNo = TELTANORClass.UserYear) Then
                _booDistrictFound = True
                Exit For
            End If
        Next

        ' The received count and percentage are worked out after each file: the first gives 1 of
        ' 4, which is 25, and the second gives 50.
        iNoFlsReceivedFromQCC += 1
        PercentageCompleteFromQCC = CInt((iNoFlsReceivedFromQCC / iCountofFilesToBeRetrievedFromQCC) * 100)

        Try
            _DistrictId.Clear()
            _DistrictId.Add("KeyFieldsNET",
                                QSSXDSProxy.SetListDisplay("FieldId", 1, 4, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

            ' Field masters are keyed by FieldId and replace dctMFieldMaster as a whole.
            QSSXDSProxy.SetupMF("GLDSYS.M_FIELD_MASTER", "M_FIELD_MASTER1", _DistrictId, "FieldId", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")

            dctMFieldMaster = QSSXDSProxy.ReturnMFAsObjectDictionary(_DistrictId, New TELTANORSystem.Databases.GLDSYS.M_FIELD_MASTER(Nothing), _MySocketProxy.ServerDataType)

            iNoFlsReceivedFromQCC += 1
            PercentageCompleteFromQCC = CInt((iNoFlsReceivedFromQCC / iCountofFilesToBeRetrievedFromQCC) * 100)

        Catch ex As Exception

        End Try

        Try
            _DistrictId.Clear()
            _DistrictId.Add("keyFieldsNET",
                            QSSXDSProxy.SetListDisplay("CODE", 1, 2, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

            QSSXDSProxy.SetupMF("PERPAY.M_PAY_TYPE", "CODE1", _DistrictId, "Code", "Code", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")

            ' Pay types keyed by CODE replace _PayTypeDictionary as a whole.
            _PayTypeDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(_DistrictId, New TELTANORSystem.Databases.PERPAY.M_PAY_TYPE(Nothing), _MySocketProxy.ServerDataType)

            iNoFlsReceivedFromQCC += 1
            PercentageCompleteFromQCC = CInt((iNoFlsReceivedFromQCC / iCountofFilesToBeRetrievedFromQCC) * 100)

        Catch ex As Exception

        End Try

        Try
            _DistrictId.Clear()

            ' Statutory deduction profiles are set up with the selection dictionary left empty and
            ' MspProfile named in SetupMF.
            QSSXDSProxy.SetupMF("PERPAY.M_STA_DED_PROFLE", "STADEDPROFILE", _DistrictId, "MspProfile", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            _StatutoryDedProfileDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(_DistrictId, New TELTANORSystem.Databases.PERPAY.M_STA_DED_PROFLE, _MySocketProxy.ServerDataType)

            iNoFlsReceivedFromQCC += 1
            PercentageCompleteFromQCC = CInt((iNoFlsReceivedFromQCC / iCountofFilesToBeRetrievedFromQCC) * 100)

        Catch ex As Exception

        End Try

        'Set const to indicate retrieved status of records..
        _MasterfilesReceived = True

    End Sub

    ''' <summary>
    ''' Runs each time XDS returns settings. The Static flag makes the first call the only one that
    ''' loads and applies them. Later calls just set _SettingsReceived again, so settings that
    ''' arrive afterwards are not re-applied to the form.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingSettings(ByVal sender As System.Object, ByVal settingsEntry() As TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingsEntryNET) Handles _XDSCB.DoneGettingSettings

        Static cached As Boolean = False

        ' The db setting 'uselargestringsaver' should already be all set before other calls are made to getsettings through XDS
        ' or else, just make sure that the setting is also added to the settingsEntry collection that is passed in when
        'calling GETSETTINGS preferrably near the user's LASTLOGINDATE setting.

        If Not cached Then

            ' EXPANDEDNODES is read here straight from QSSXDSProxy. NewGetSettings then reads it
            ' again from SettingsDataCache, and that later value wins.
            SettingsExpandedNodes = QSSXDSProxy.SettingValue("GENERAL", "EXPANDEDNODES", Nothing)
            NewGetSettings()
            ApplyStartSettings()

        End If

        _SettingsReceived = True
        cached = True


    End Sub
    Private Sub _SCB_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _SCB.NotifyProcessCommand

    End Sub
    ''' <summary>
    ''' Copies each stored user setting into its Settings* global, giving a default when none is
    ''' stored. Most values come from SettingsDataCache; INCLUDETERM, SEARCHFLDLEN and DATAEM are
    ''' read from QSSXDSProxy directly. The iCount/percentage pairs track progress through the list.
    ''' It ends by setting _SettingsReceived.
    ''' </summary>
    Private Sub NewGetSettings()
        Dim cachedSettingsCount As Integer = 660
        Dim iCount As Integer = 0

        ' CBool accepts "True"/"False" and numeric text such as "1". Boolean.Parse, used further
        ' down, accepts only "True" or "False" in any case and throws on anything else, which
        ' would stop the remaining reads.
        SettingsMultiselect = CBool(SettingsDataCache.SettingValue("GENERAL", "MULTISELECT", CStr(False)))
        iCount += 1
        Dim percentage As Integer = CInt((iCount / cachedSettingsCount) * 100)

        SettingsExpandedNodes = SettingsDataCache.SettingValue("GENERAL", "EXPANDEDNODES", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsSelectedNodes = SettingsDataCache.SettingValue("GENERAL", "SELECTEDNODES", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsShowFavourites = CBool(SettingsDataCache.SettingValue("GENERAL", "SHOWFAVOURITES", CStr(False)))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsIncludeTerminated = QSSXDSProxy.SettingValue("GENERAL", "INCLUDETERM", String.Empty)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsAddToGrid = CBool(SettingsDataCache.SettingValue("GENERAL", "ADDTOGRID", CStr(False)))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsFavouriteNodes = SettingsDataCache.SettingValue("GENERAL", "FAVOURITENODES", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        ' Defaults are given as text: 5 employees here, and below 10 recently viewed employees,
        ' eraser style 3 and "0" for each saved-bytes count.
        SettingsMaxEmployeesLimit = SettingsDataCache.SettingValue("GENERAL", "MAXEMPLOYEESLIMIT", CStr(5))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsMaxEmployees = SettingsDataCache.SettingValue("GENERAL", "MAXEMPLOYEES", CStr(5))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsHatchColors = SettingsDataCache.SettingValue("GENERAL", "HATCHCOLORS", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsHatch16Colors = SettingsDataCache.SettingValue("GENERAL", "HATCH16COLORS", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsEmployeeColorMode = SettingsDataCache.SettingValue("GENERAL", "EMPCOLORMODE", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsHatchForeColors = SettingsDataCache.SettingValue("GENERAL", "HATCHFORECOLORS", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsHatch16ForeColors = SettingsDataCache.SettingValue("GENERAL", "HATCH16FORECOLORS", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsSearchGridAlternatingColor = SettingsDataCache.SettingValue("GENERAL", "GRIDALTCOLOR", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsGridHighlightBackColor = SettingsDataCache.SettingValue("GENERAL", "GRIDHIGHLIGHTBCOLOR", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsGridHighlightForeColor = SettingsDataCache.SettingValue("GENERAL", "GRIDHIGHLIGHTFCOLOR", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsMainFormTreeHotKeys = SettingsDataCache.SettingValue("GENERAL", "MAINFORMTREEHOTKEYS", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsAppSettingsManagerSavedBytesCountG = SettingsDataCache.SettingValue("GENERAL", "ALLSETTINGSLENGTH_G", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsAppSettingsManagerSavedBytesCountD = SettingsDataCache.SettingValue("GENERAL", "ALLSETTINGSLENGTH_D", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsAppSettingsManagerSavedBytesCountU = SettingsDataCache.SettingValue("GENERAL", "ALLSETTINGSLENGTH_U", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsRecentlyViewedEmployeesManagerSavedBytesCount = SettingsDataCache.SettingValue("GENERAL", "RECENTLYVIEWEDLENGTH", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsFieldNavigationManagerSavedBytesCount = SettingsDataCache.SettingValue("GENERAL", "FIELDNAVLENGTH", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsFeatureUseCountersSavedBytesCount = SettingsDataCache.SettingValue("GENERAL", "USAGECOUNTS", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsEmployeeSearchFieldsInfoSavedBytesCount = QSSXDSProxy.SettingValue("GENERAL", "SEARCHFLDLEN", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsDataEntryMgrSavedBytesCount = QSSXDSProxy.SettingValue("GENERAL", "DATAEM", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsEmpListCollectionMappingSavedBytesCount = SettingsDataCache.SettingValue("GENERAL", "EMPCLMAPLENGTH", "0")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsNumberOfRecentlyViewedEmployees = SettingsDataCache.SettingValue("GENERAL", "NoOfRecentlyViewedEmployees", "10")
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsSaveEmployeeHistoryList = SettingsDataCache.SettingValue("GENERAL", "SaveEmployeeHistoryList", True.ToString)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsActivateWindowOnMouseHover = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "ActivateOnMouseHover", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsSortChronologically = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "SortChronologically", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsSelectRetrievedEmployee = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "SelectRetrievedEmp", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsFocusOnSearchPanel = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "FocusOnSearchPanel", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsUseDefaultSearchGridEraserStyle = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "SREraserUseDef", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        ' CType turns the stored text into the EraserStyle enum, so "3" becomes the member with
        ' value 3.
        SettingsSearchGridEraserStyle = CType(SettingsDataCache.SettingValue("GENERAL", "SREraserStyle", "3"), UserSecurityManager.EraserStyle)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsUseDefaultHistoryListEraserStyle = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "HLEraserUseDef", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsHistoryListEraserStyle = CType(SettingsDataCache.SettingValue("GENERAL", "HLEraserStyle", "3"), UserSecurityManager.EraserStyle)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)


        SettingsTerminatedEmployeeBlinkSettings = New BlinkSetting(SettingsDataCache.SettingValue("GENERAL", "BlinkInfo", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsEmployeePanelInfoIndentationSettings = New IndentationSetting(SettingsDataCache.SettingValue("GENERAL", "IndentInfo", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsShowInfoIcons = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "ShowInfoIcons", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsUpshiftNameInDuplicateSSNCheckScreen = Boolean.Parse(SettingsDataCache.SettingValue("GENERAL", "UpshiftName", False.ToString))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        ' Integer.TryParse sets its output to 0 on failure, so unreadable sort mode or tab index
        ' text gives 0 rather than the stated default.
        Dim intMFSortMode As Integer = 0
        Integer.TryParse(SettingsDataCache.SettingValue("GENERAL", "GlobalMFSortMode", "0"), intMFSortMode)
        SettingsGlobalMasterfileSortMode = CType(intMFSortMode, frmEmployeeAdvancedSearchEx.MasterfileSortMode)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        Dim TabIndex As Integer = 0
        Integer.TryParse(SettingsDataCache.SettingValue("GENERAL", "EmpSearchDefIdx", "0"), TabIndex)
        SettingsEmployeeSearchDefaultTabIndex = TabIndex
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        TabIndex = 0
        Integer.TryParse(SettingsDataCache.SettingValue("GENERAL", "EmpLUDefIdx", "2"), TabIndex)
        SettingsEmployeeLookupDefaultTabIndex = TabIndex
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsMainTreeBackColor = SettingsDataCache.SettingValue("GENERAL", "MAINTREEBCOLOR", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsMainTreeForeColor = SettingsDataCache.SettingValue("GENERAL", "MAINTREEFCOLOR", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsEmpListTreeBackColor = SettingsDataCache.SettingValue("GENERAL", "EMPLISTTREEBCOLOR", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsEmpListTreeForeColor = SettingsDataCache.SettingValue("GENERAL", "EMPLISTTREEFCOLOR", Nothing)
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)


        SettingsMainTreeFontBold = HPYesNoToBoolean(SettingsDataCache.SettingValue("GENERAL", "MAINTREEBOLD", Nothing))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)
        ' Font sizes are kept at 1 or more. A stored "0" or "-2" becomes 1, and so does text
        ' TryParse cannot read, which it turns into 0.
        Integer.TryParse(SettingsDataCache.SettingValue("GENERAL", "MAINTREEFSIZE", "1"), SettingsMainTreeFontWeight)
        If SettingsMainTreeFontWeight <= 0 Then SettingsMainTreeFontWeight = 1
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        SettingsEmpListTreeFontBold = HPYesNoToBoolean(SettingsDataCache.SettingValue("GENERAL", "EMPLISTTREEBOLD", Nothing))
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)
        Integer.TryParse(SettingsDataCache.SettingValue("GENERAL", "EMPLISTTREEFSIZE", "1"), SettingsEmpListTreeFontWeight)
        If SettingsEmpListTreeFontWeight <= 0 Then SettingsEmpListTreeFontWeight = 1
        iCount += 1
        percentage = CInt((iCount / cachedSettingsCount) * 100)

        _SettingsReceived = True

    End Sub

    ''' <summary>
    ''' Puts the settings that NewGetSettings loaded in force at start: the slot colours from their
    ''' strings, the blink timer, and the main window's grid and tree styled as frmEmployeeSettings
    ''' styles them on OK. Colours never saved take the defaults.
    ''' </summary>
    Private Sub ApplyStartSettings()
        ' The colour arrays are filled in place: ColorsFromSetting writes into the array it is
        ' given, so _HatchColors and the others change directly.
        ColorsFromSetting(SettingsHatchColors, _HatchColors)
        ColorsFromSetting(SettingsHatch16Colors, _Hatch16Colors)
        ColorsFromSetting(SettingsHatchForeColors, _HatchForeColors)
        ColorsFromSetting(SettingsHatch16ForeColors, _Hatch16ForeColors)
        Dim cc As New System.Drawing.ColorConverter
        ' Unset colours are filled from the defaults as strings. The conversions below then always
        ' have text to read, and NewSaveSettings later saves these defaults.
        If String.IsNullOrEmpty(SettingsGridHighlightBackColor) Then SettingsGridHighlightBackColor = cc.ConvertToString(_DefaultGridHighlightBackColor)
        If String.IsNullOrEmpty(SettingsGridHighlightForeColor) Then SettingsGridHighlightForeColor = cc.ConvertToString(_DefaultGridHighlightForeColor)
        If String.IsNullOrEmpty(SettingsMainTreeBackColor) Then SettingsMainTreeBackColor = cc.ConvertToString(_DefaultMainTreeBackColor)
        If String.IsNullOrEmpty(SettingsMainTreeForeColor) Then SettingsMainTreeForeColor = cc.ConvertToString(_DefaultMainTreeForeColor)
        EmployeeLoader.SetBlinkTimer(SettingsTerminatedEmployeeBlinkSettings)

        With CType(_mainForm.grdResults, DataGridView)
            .RowsDefaultCellStyle.SelectionBackColor = CType(cc.ConvertFromString(SettingsGridHighlightBackColor), Color)
            .RowsDefaultCellStyle.SelectionForeColor = CType(cc.ConvertFromString(SettingsGridHighlightForeColor), Color)
            ' Alternating rows take the same selection colours, so a selected row highlights the
            ' same in either band.
            .AlternatingRowsDefaultCellStyle.SelectionBackColor = .RowsDefaultCellStyle.SelectionBackColor
            .AlternatingRowsDefaultCellStyle.SelectionForeColor = .RowsDefaultCellStyle.SelectionForeColor
        End With
        With _mainForm.treeEmp
            .BackColor = CType(cc.ConvertFromString(SettingsMainTreeBackColor), Color)
            .ForeColor = CType(cc.ConvertFromString(SettingsMainTreeForeColor), Color)
            .Font = New Font(.Font.FontFamily, GetActualFontSize(SettingsMainTreeFontWeight), If(SettingsMainTreeFontBold, FontStyle.Bold, FontStyle.Regular))
        End With
    End Sub

    ''' <summary>
    ''' Sends the settings that the settings screens change to the user's XDS settings, under the
    ''' keys NewGetSettings reads, so the next start uses them. A value never set is not sent.
    ''' </summary>
    Friend Sub NewSaveSettings()
        ' The colour arrays are turned back into text first, so the values below hold the current
        ' slot colours.
        SettingsHatchColors = ColorsToSetting(_HatchColors)
        SettingsHatch16Colors = ColorsToSetting(_Hatch16Colors)
        SettingsHatchForeColors = ColorsToSetting(_HatchForeColors)
        SettingsHatch16ForeColors = ColorsToSetting(_Hatch16ForeColors)
        Dim values As New Dictionary(Of String, String) From {
            {"MAXEMPLOYEES", SettingsMaxEmployees}, {"EMPCOLORMODE", SettingsEmployeeColorMode},
            {"HATCHCOLORS", SettingsHatchColors}, {"HATCH16COLORS", SettingsHatch16Colors},
            {"HATCHFORECOLORS", SettingsHatchForeColors}, {"HATCH16FORECOLORS", SettingsHatch16ForeColors},
            {"GRIDHIGHLIGHTBCOLOR", SettingsGridHighlightBackColor}, {"GRIDHIGHLIGHTFCOLOR", SettingsGridHighlightForeColor},
            {"MAINTREEBCOLOR", SettingsMainTreeBackColor}, {"MAINTREEFCOLOR", SettingsMainTreeForeColor},
            {"EMPLISTTREEBCOLOR", SettingsEmpListTreeBackColor}, {"EMPLISTTREEFCOLOR", SettingsEmpListTreeForeColor},
            {"MAINTREEBOLD", BooleanToHPYesNo(SettingsMainTreeFontBold)}, {"MAINTREEFSIZE", SettingsMainTreeFontWeight.ToString},
            {"EMPLISTTREEBOLD", BooleanToHPYesNo(SettingsEmpListTreeFontBold)}, {"EMPLISTTREEFSIZE", SettingsEmpListTreeFontWeight.ToString},
            {"BlinkInfo", If(SettingsTerminatedEmployeeBlinkSettings Is Nothing, Nothing, SettingsTerminatedEmployeeBlinkSettings.ToString)},
            {"IndentInfo", If(SettingsEmployeePanelInfoIndentationSettings Is Nothing, Nothing, SettingsEmployeePanelInfoIndentationSettings.ToString)},
            {"NoOfRecentlyViewedEmployees", SettingsNumberOfRecentlyViewedEmployees}, {"SaveEmployeeHistoryList", SettingsSaveEmployeeHistoryList},
            {"HLEraserUseDef", SettingsUseDefaultHistoryListEraserStyle.ToString}, {"HLEraserStyle", CInt(SettingsHistoryListEraserStyle).ToString}}
        ' Only non-Nothing values are queued, and UpdateSettings then sends the whole batch. Each
        ' key is passed both as the name and as the fourth argument.
        For Each kv As KeyValuePair(Of String, String) In values
            If kv.Value IsNot Nothing Then QSSXDSProxy.AddSettingsUpdate("GENERAL", kv.Key, kv.Value, kv.Key, False)
        Next
        QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' The slot colours as one setting: each colour as ColorConverter writes it, "|" between them.
    ''' </summary>
    Friend Function ColorsToSetting(ByVal colors() As Color) As String
        ' ColorConverter writes named colours by name and other colours as their components, so
        ' {Red, Blue} gives "Red|Blue". The commas inside component text do not clash with the "|"
        ' separator.
        Dim cc As New System.Drawing.ColorConverter
        Return String.Join("|", colors.Select(Function(c As Color) cc.ConvertToString(c)))
    End Function

    ''' <summary>
    ''' Reads ColorsToSetting's form back into the slots; slots the setting lacks keep their colour.
    ''' Each comes back as a plain ARGB colour, as the colour pickers give them, since the settings
    ''' screen compares slots with = (a named colour is not = to the same ARGB colour).
    ''' </summary>
    Friend Sub ColorsFromSetting(ByVal setting As String, ByVal colors() As Color)
        If String.IsNullOrEmpty(setting) Then Exit Sub
        Dim cc As New System.Drawing.ColorConverter
        Dim parts() As String = setting.Split("|"c)
        ' Only as many slots as both the setting and the array have are written. "Red|Blue|Lime"
        ' into two slots sets two; "Red" into four slots sets only the first.
        For i As Integer = 0 To Math.Min(parts.Length, colors.Length) - 1
            colors(i) = Color.FromArgb(CType(cc.ConvertFromString(parts(i)), Color).ToArgb)
        Next
    End Sub


#Region "*************************************Get Results From Server ( Batch Code and Dist's Name)****************************"

    ''' <summary>
    ''' Sends command 02, option 01 with an empty request to task HRE/HRMFMNT/GENERAL, then blocks
    ''' until ProcessInit or HandleTimeout clears the flags. The reply's content is not read, and
    ''' the return value is always Nothing.
    ''' </summary>
    Private Function InitialServerCall(ByRef SearchSocket As TELTANORSocketProxy) As String

        Dim sendRequestString As String = ""
        Dim strSendCmd As String = ""
        Dim strSendOpt As String = ""
        Dim strMsg As String = Nothing

        strSendCmd = "02"

        strSendOpt = "01"
        sendRequestString = ""

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        _IsSearching = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessInit
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim taskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMNT", "GENERAL")
        SearchSocket.SendCommand(taskInfo, New TELTANORDataStructures.ServerCommandInfo(taskInfo, strSendCmd, strSendOpt, "00", "N", sendRequestString))

        ' Waits on _IsSearching first, then on _IsProcessing. ProcessInit clears both, so once it
        ' has run the second loop ends at once.
        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Return (strMsg)

    End Function

    ''' <summary>
    ''' Same exchange as InitialServerCall but with command 03; main calls it only after the first
    ''' one has finished.
    ''' </summary>
    Private Function InitialServerCall2(ByRef SearchSocket As TELTANORSocketProxy) As String

        Dim sendRequestString As String = ""
        Dim strSendCmd As String = ""
        Dim strSendOpt As String = ""
        Dim strMsg As String = Nothing

        strSendCmd = "03"

        strSendOpt = "01"
        sendRequestString = ""

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        _IsSearching = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessInit
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim taskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMNT", "GENERAL")
        SearchSocket.SendCommand(taskInfo, New TELTANORDataStructures.ServerCommandInfo(taskInfo, strSendCmd, strSendOpt, "00", "N", sendRequestString))

        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Return (strMsg)

    End Function


    ''' <summary>
    ''' Requests one masterfile list, command 04 option 01, from HRE/HRMFMNT/GENERAL. With rectype
    ''' "LOC " the reply fills _PayLocationDataTable in ProcessMasterFile. Setting source to
    ''' "masterfile" tells HandleTimeout to detach ProcessMasterFile instead of ProcessInit.
    ''' </summary>
    Private Function LoadMasterFilesServerCall(ByRef SearchSocket As TELTANORSocketProxy) As String

        Dim sendRequestString As String = ""
        Dim strSendCmd As String = ""
        Dim strSendOpt As String = ""
        Dim strMsg As String = Nothing

        strSendCmd = "04"

        strSendOpt = "01"


        ' rectype is four characters, so the district number starts at position 5, followed by the
        ' user's year and trailing blanks.
        sendRequestString = rectype + TELTANORClass.UserDiNo + TELTANORClass.UserYear + "                                                                                          "

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        _IsSearching = True
        source = "masterfile"
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessMasterFile
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim taskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMNT", "GENERAL")
        SearchSocket.SendCommand(taskInfo, New TELTANORDataStructures.ServerCommandInfo(taskInfo, strSendCmd, strSendOpt, "00", "N", sendRequestString))

        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Return (strMsg)

    End Function

    ''' <summary>
    ''' Reply handler for the two initial calls. Statuses "03" and "04" detach it and the timeout
    ''' handler. Whatever the status, it clears both flags at the end, so the first reply always
    ''' ends the caller's wait. The reply text is not used.
    ''' </summary>
    Public Sub ProcessInit(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        Select Case MH.strStatus

            Case "03"

                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessInit
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            Case "04"

                'This is for a simple non-complex task where only one response is needed to end the routine.

                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessInit
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                _IsProcessing = False
                _IsSearching = False

                If strInfo.Substring(0, 8).Trim = "PSICRDI" Then
                End If

        End Select

        _IsProcessing = False
        _IsSearching = False

    End Sub

    ''' <summary>
    ''' Reply handler for LoadMasterFilesServerCall. Status "04" ends the request without reading
    ''' records. Status "03" detaches the handlers and then parses; any other status parses with the
    ''' handlers left attached. Which layout is used is chosen by rectype.
    ''' </summary>
    Public Sub ProcessMasterFile(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        Select Case MH.strStatus

            Case "03"

                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessMasterFile
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            Case "04"

                'This is for a simple non-complex task where only one response is needed to end the routine.

                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessMasterFile
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                _IsProcessing = False
                _IsSearching = False

                If strInfo.Substring(0, 8).Trim = "PSICRDI" Then
                End If
                ' Exit Sub skips the parsing and the flag resets below; both flags were already
                ' cleared above.
                Exit Sub

        End Select

        Dim records As String() = _SCB.Records

        If records(0) IsNot Nothing Then
            ' SplitRecords cuts the cached reply into fixed 116-character records. Neither branch
            ' reads the first six pieces, indexes 0 to 5.
            Dim returnedRecord() As String = SplitRecords(records, 116)
            Dim index As Integer

            Select Case rectype

                Case "PS  "

                    ' The "PS  " branch rebuilds the pay schedule table with KeyCol from
                    ' characters 6–11 and Description from characters 14–43.
                    Dim ustrPaySchedCol As New DataColumn("KeyCol")
                    Dim ustrDescCol As New DataColumn("Description")
                    Dim structureKeysArr(1) As DataColumn

                    _PayScheduleDataTable.Clear()
                    _PayScheduleDataTable.Columns.Clear()

                    _PayScheduleDataTable.Columns.Add(ustrPaySchedCol)
                    _PayScheduleDataTable.Columns.Add(ustrDescCol)

                    structureKeysArr(0) = ustrPaySchedCol
                    _PayScheduleDataTable.PrimaryKey = structureKeysArr

                    Dim row As DataRow

                    For index = 6 To UBound(returnedRecord)

                        row = _PayScheduleDataTable.NewRow()
                        row("KeyCol") = Mid(returnedRecord(index), 6, 6)
                        row("Description") = Mid(returnedRecord(index), 14, 30)
                        _PayScheduleDataTable.Rows.Add(row)

                    Next

                ' Location records: KeyCol is characters 4–7 and Description characters 8–37,
                ' joined by " - " for ComboBoxDescription. "0101" with "Main Office" gives "0101 -
                ' Main Office", keeping any trailing blanks of the 30-character description.
                ' Through the primary key, a key seen twice makes Rows.Add raise
                ' ConstraintException.
                Case "LOC "

                    Dim ustrGeneralCol As New DataColumn("KeyCol")
                    Dim ustrDescriptionCol As New DataColumn("Description")
                    Dim ustrComboBoxDescCol As New DataColumn("ComboBoxDescription")
                    Dim structureKeysArr(1) As DataColumn

                    _PayLocationDataTable.Clear()
                    _PayLocationDataTable.Columns.Clear()

                    _PayLocationDataTable.Columns.Add(ustrGeneralCol)
                    _PayLocationDataTable.Columns.Add(ustrDescriptionCol)
                    _PayLocationDataTable.Columns.Add(ustrComboBoxDescCol)

                    structureKeysArr(0) = ustrGeneralCol
                    _PayLocationDataTable.PrimaryKey = structureKeysArr

                    Dim row As DataRow

                    For index = 6 To UBound(returnedRecord)

                        row = _PayLocationDataTable.NewRow()
                        row("KeyCol") = Mid(returnedRecord(index), 4, 4)
                        row("Description") = Mid(returnedRecord(index), 8, 30)
                        row("ComboBoxDescription") = Mid(returnedRecord(index), 4, 4) + " - " + Mid(returnedRecord(index), 8, 30)
                        _PayLocationDataTable.Rows.Add(row)

                    Next

                    ' Sorting the DefaultView orders what bound controls show by the combined
                    ' text; the table's own rows stay in arrival order.
                    _PayLocationDataTable.DefaultView.Sort = "ComboBoxDescription ASC"

            End Select

        End If

        _IsProcessing = False
        _IsSearching = False

    End Sub

    ''' <summary>
    ''' Runs when a request gets no reply in time. It detaches every reply handler this module may
    ''' have attached, choosing ProcessMasterFile or ProcessInit by source, then itself. It clears
    ''' both wait flags, so whichever wait loop is running ends with whatever data has arrived so
    ''' far.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)

        Try
            If source = "masterfile" Then
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessMasterFile
            Else
                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessInit

            End If
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPayScheduleRecord
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        Catch ex As Exception
            'probably just did not exist for the removal
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        _IsSearching = False
        _IsProcessing = False

    End Sub

    ''' <summary>
    ''' Detaches the pay-batch handler from both _SCB events and the timeout handler. Each removal
    ''' has its own Try, so a failure in one does not skip the others.
    ''' </summary>
    Public Sub remDatabaseEventHandles()

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        Catch
            'whatever is thrown here, just make sure it doesn't bring the system down
        End Try

        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        Catch
            'whatever is thrown here, just make sure it doesn't bring the system down
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch
            'whatever is thrown here, just make sure it doesn't bring the system down
        End Try

    End Sub

    ''' <summary>
    ''' This Handles-bound handler sees every receive on _SCB alongside the per-request handlers,
    ''' and takes no action.
    ''' </summary>
    Private Sub _SCB_NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _SCB.NotifyReceiveComplete

    End Sub

#End Region


End Module
