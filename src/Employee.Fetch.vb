' Fetches one employee's demographic record from a server through a shared socket proxy and copies
' it onto a new Employee. A fetch resets shared state (the result object, the PER_PAY buffer and
' the socket), attaches a receive handler and HandleTimeout to _SCB, and sends command "04"/"01"
' with the key. It then pumps Application.DoEvents until wait flags become False.
' ProcessGetEmpDemographic parses the cached record into _PerPay, copies its fields onto
' _GetEmployeeResult and clears _IsProcessing, which releases the wait. Because all of this state
' is Shared, only one fetch can be in flight at a time; a second call would overwrite it.
Option Strict Off
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.Databases.PPEX
Imports TELTANORSystem.Databases.PEREMERG
Partial Public Class Employee
    Inherits Person

    'complex data
    Private Shared _GetEmployeeResult As Employee
    ''' <summary>
    ''' Kept so the receive handler can reach the socket that sent the query; replaced on every
    ''' fetch.
    ''' </summary>
    Private Shared _SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
    ''' <summary>
    ''' Parsed server record; recreated per fetch, so a reply with no records leaves a freshly
    ''' constructed PER_PAY for the field copy.
    ''' </summary>
    Private Shared _PerPay As PER_PAY
    '

    Protected Friend Shared Function GetEmpDemographic(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, _
                                                Key As String) As Employee
        '(a) verify IDs
        Key = Trim(Key)
        ' The trimmed key must be exactly 12 characters and numeric, e.g. "123456789012" passes
        ' and "12345" fails. VB's Trim turns Nothing into an empty string, so a null key is also
        ' rejected here.
        If String.IsNullOrEmpty(Key) OrElse
           Key.Length <> 12 OrElse
           Not IsNumeric(Key) Then
            ' StackFrame(1) is the calling method, so the message names who passed the bad key.
            MessageBox.Show("Caller: " + New System.Diagnostics.StackFrame(1).GetMethod.Name +
                            vbNewLine + "Cannot get employee demographic data because the search key " + Key +
                            " is mal-formed", _
                            "Employee.GetEmpDemographic()", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' After the report the function returns Nothing without touching the socket, so
            ' callers must handle a Nothing result.
            TELTANORSystem.GUI.GlobalDialogs.TELTANORExceptionReporter.ReportCriticalException(
                GetType(Employee), "Invalid Di0SSN key for employee passed", True)
            Return Nothing
            '
        End If
        Dim strDi0ssn As String = Key
        '
        '(b) Set-up the callback handler
        '----------------------------
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        ' Clears records cached by an earlier query so the handler reads only this reply.
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
        ' Handlers are attached before the command is sent so a fast reply is not missed; they are
        ' detached in step (f) so later replies do not run them.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmpDemographic
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _mainForm.DisplayStatus("Sending query to server..")
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Sending Query to server", 46, True, False, 0)
        '
        '(c) set-up the receive handler
        _GetEmployeeResult = New Employee(Nothing, Nothing)
        ' A new buffer per call, so no fields from a previous employee survive into this one.
        _PerPay = New PER_PAY()
        '
        '---------------------------------------------------
        '(d) Save the Socket so that the handler can use it
        _SearchSocket = SearchSocket
        '(e) build Server data structures as needed and POST NOTIFICATION
        _SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' Command "04", option "01" are the values ProcessGetEmpDemographic matches; the key is
        ' the last argument.
        Dim stCmdInfo As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo =
            New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_SearchSocket.TaskInfo, "04", "01", "00", "N", strDi0ssn)
        ' Set before SendCommand so a handler that clears it cannot be overridden afterwards.
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = stCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
        ' After this status, the function loops on DoEvents and continues only once _IsProcessing
        ' is False. The UI stays responsive meanwhile, so other events can run during the wait.
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        '
        While _IsProcessing : Application.DoEvents() : End While
        '
        '(f) last code
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmpDemographic : Catch ex As Exception : End Try
        ' Each removal is wrapped in its own Try so a failure in one does not skip the rest of the
        ' cleanup.
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        If SuppressProgressForEmpData = False Then CloseProgress()
        _mainForm.DisplayStatus(Nothing)
        '(g) return what ever was received
        Return _GetEmployeeResult
    End Function

    ''' <summary>
    ''' Receive handler raised by _SCB. Only command "04"/option "01" touches _PerPay: status "03"
    ''' parses the first cached record, status "04" means none found. For any notification it then
    ''' copies _PerPay onto the result and clears _IsProcessing.
    ''' </summary>
    Private Shared Sub ProcessGetEmpDemographic(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET,
                                        ByVal strInfo As String,
                                        ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        '
        'this is the notification received handler for server notifications. We filter commands we want
        'to process and when we finish with it, we flag isProcessing to false so we can unwind the
        'PostNotification called "recursive loop"
        '
        Dim strPerPayRecords() As String = Nothing
        ' Nothing in this handler sets it True, so HasNameHistory comes out False on this path.
        Dim bHasNameHistory As Boolean = False
        '
        Select Case MH.strCmd
            Case "04" '(a) process perpay command
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"           'more data
                                strPerPayRecords = _SCB.Records
                                ' A Nothing first element means the cache holds no record, which
                                ' is reported the same way as status "04".
                                If strPerPayRecords(LBound(strPerPayRecords)) Is Nothing Then
                                    _mainForm.DisplayStatus("No perpay records found")
                                    If SuppressProgressForEmpData = False Then ShowProgress(ApplicationFriendlyName, "No perpay records found", 15, True, False, 0)
                                Else
                                    _mainForm.DisplayStatus("Perpay records received")
                                    If SuppressProgressForEmpData = False Then ShowProgress(ApplicationFriendlyName, "Perpay records received", 15, True, False, 0)
                                    '---------------------------------------------OK, FINALLY WE GOT PERPAY RECORDS
                                    '------------------------------------------------given 13v1 architecture, SSN and EMPNO are ON ONE RECORD
                                    _PerPay = _PerPay.FromString(strPerPayRecords(0), EntryPoint._MySocketProxy.ServerDataType)
                                End If

                            ' The server reported no records; _PerPay keeps its fresh defaults and
                            ' the field copy below still runs.
                            Case "04"
                                _mainForm.DisplayStatus("No perpay records found")
                                If SuppressProgressForEmpData = False Then ShowProgress(ApplicationFriendlyName, "No perpay records found", 15, True, False, 0)
                        End Select
                End Select
        End Select
        ' Lets the earlier status and progress text repaint before the long field copy.
        Application.DoEvents()
        _mainForm.DisplayStatus("Records received. Starting processing..")
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Records received. Processing records..", 90, True, False, 0)
        '
        With _GetEmployeeResult 'returned EMP DEMO
            '(a) set the PER_PAY buffer, if any because we will create a virtual Firm then virtual employee(s)
            .District = _PerPay.DiSsn
            .ExternalRefNumber = _PerPay.EmpNo
            ' Pads the numeric SSN to 9 characters with '0', so an 8-digit value gains one zero
            ' and Substring below always has 9 characters.
            .SSN = GetFixedLengthString(_PerPay.Ssn.ToString, 9, "0"c, False)
            .EmployeeType = _PerPay.EmpType
            If .IsApplicant = True Then
                .SSN_Applicant = _PerPay.ApplSsn.ToString
                ' ApplicantID is the last six SSN characters; for "012345678", Substring(3, 6)
                ' gives "345678".
                .ApplicantID = .SSN.Substring(3, 6)
            End If
            .Title = _PerPay.Appel
            .LastName = _PerPay.LastName
            .FirstName = _PerPay.FirstName
            .MiddleName = _PerPay.MidInit
            .MiddleInitial = _PerPay.MidInit
            .PreferredName = _PerPay.PrefName
            '
            Dim stContactInfo As CONTACTINFO = Nothing
            ' Only street, city and ZIP go into the address; the state is stored separately on
            ' StateMail.
            Dim stAddress As ADDRESSINFO
            stAddress.Line1 = _PerPay.Street
            stAddress.City = _PerPay.City
            stAddress.ZIP = _PerPay.ZipCode
            stContactInfo.ADDRESS = stAddress
            .MailAddress = stContactInfo
            ' True only when the flag is "Y" in either case; any other value, blank included,
            ' gives False.
            .RestrictAddress = IIf(UCase(_PerPay.RestrictAddr) = "Y", True, False)
            'Home phone (notice that there is a Workphone property)

            Dim stWPhone As New PHONEINFO()
            ' A zero area code or number becomes an empty string instead of "000"/"0000000";
            ' nonzero values are padded with '0' to 3 and 7 characters.
            stWPhone.Number.AreaCode = IIf(_PerPay.AreaCode = 0, "", GetFixedLengthString(_PerPay.AreaCode, 3, "0"c, True))
            stWPhone.Number.Number = IIf(_PerPay.PhoneNo = 0, "", GetFixedLengthString(_PerPay.PhoneNo, 7, "0"c, True))
            ' A blank home phone type is stored as Nothing, whereas the work phone type is copied
            ' as is.
            If String.IsNullOrEmpty(Trim(_PerPay.PhoneType)) Then
                stWPhone.PhoneType = Nothing
            Else
                stWPhone.PhoneType = _PerPay.PhoneType
            End If
            .HomePhone = stWPhone
            '
            .RestrictPhone = IIf(UCase(_PerPay.RestrictPhone) = "Y", True, False)
            'work phone (notice that there is a homePhone property)
            stWPhone = New PHONEINFO()
            ' Uses a fresh PHONEINFO so no home phone value carries over into the work phone.
            stWPhone.Number.AreaCode = IIf(_PerPay.WorkAreaCode = 0, "", GetFixedLengthString(_PerPay.WorkAreaCode, 3, "0"c, True))
            stWPhone.Number.Number = IIf(_PerPay.WorkPhoneNo = 0, "", GetFixedLengthString(_PerPay.WorkPhoneNo, 7, "0"c, True))
            stWPhone.Number.Extension = _PerPay.WorkPhoneExt
            stWPhone.PhoneType = _PerPay.WorkPhoneType
            .WorkPhone = stWPhone
            .StateMail = _PerPay.State
            .HireDate = _PerPay.HireDate
            .RehireDate = _PerPay.RehireDate
            .OrigDate = _PerPay.OrigHireDate
            .DOB = _PerPay.BirthDate
            .LongBaseDate = _PerPay.LongBaseDate
            .AnnBaseDate = _PerPay.AnnBaseDate

            .TerminationReason = _PerPay.TrNo
            .TerminationDate = _PerPay.TermDate
            .SEID = _PerPay.Seid
            .SEIDFlag = _PerPay.SeidFlag
            .OKtoPay = _PerPay.OkToPay
            .ElligibleForRehire = _PerPay.EligibleForRehire
            .EVDueDate = _PerPay.EvalDueDate
            .FingerPrintDate = _PerPay.FingerprintDate
            .FingerPrintFlag = _PerPay.FingerprintFlag
            .SeniorityDate = _PerPay.SenDate
            .PSeniorityDate = _PerPay.PrevSenDate
            .MiscDate = _PerPay.MiscDate
            .Group = _PerPay.Group
            ' The record's sex code is converted by HPSexToGenderInfo rather than copied directly.
            .Gender = HPSexToGenderInfo(_PerPay.Sex)
            .I9_1 = _PerPay.I9BStat
            .I9_2 = _PerPay.I9CStat
            .BargainingUnit = _PerPay.BuNo
            .Ethnicity = _PerPay.Ethnic
            .RaceEthnic = _PerPay.RaceEthnic
            .Race = _PerPay.Race
            .ReportCode = _PerPay.RcNo
            ' Yes/no flags are converted to Boolean through HPYesNoToBoolean.
            .HispanicLatino = HPYesNoToBoolean(_PerPay.HispanicLatino)
            .Disabled = HPYesNoToBoolean(_PerPay.Handicapped)
            .Fringe = HPYesNoToBoolean(_PerPay.Fringe)
            .Veteran = HPYesNoToBoolean(_PerPay.Veteran)
            ' The dependent count arrives as a string and goes through SafeString2Integer.
            .NoOfDependants = SafeString2Integer(_PerPay.NoDependents)
            .Loyalty = HPYesNoToBoolean(_PerPay.LoyaltyOath)

            .HasNameHistory = bHasNameHistory
            ' Keeps the whole parsed record on the result for fields not mapped above.
            .PPPerpayData = _PerPay
            '
        End With

        _mainForm.DisplayStatus("Completed processing. Returning to caller")
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing complete. Returning to caller..", 95, True, False, 0)
        ' Cleared last so the waiting caller does not return the result before every field is
        ' copied.
        _IsProcessing = False
        '
    End Sub
    '
    Protected Friend Shared Function GetEmployee(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, _
                                                Key As String) As Employee
        '(a) Set-up the callback handler
        Dim strDi0ssn As String = Key
        '
        '----------------------------
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        ' GetEmployee does not check the key the way GetEmpDemographic does; the key goes to the
        ' server as passed.
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
        ' Attaches ProcessGetEmployee instead of ProcessGetEmpDemographic; the same command is
        ' sent.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployee
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Set before the send, since the first wait loop below waits for it to become False.
        _WaitingForPerPay = True
        _mainForm.DisplayStatus("Sending query to server..")
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Sending Query to server", 46, True, False, 0)
        '
        '(b) set-up the receive handler
        _GetEmployeeResult = New Employee(Nothing, Nothing)
        _PerPay = New PER_PAY()
        '------------------------------------------------------------------------
        ' (d) Save the Socket so that the handler can use it
        'Called the first time
        '----------------------------------------------------------------------
        _SearchSocket = SearchSocket
        ' (e) build Server data structures as needed and POST NOTIFICATION
        '  - set-up for initial posting
        _SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim stCmdInfo As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo =
            New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_SearchSocket.TaskInfo, "04", "01", "00", "N", strDi0ssn)
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = stCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        If SuppressProgressForEmpData = False Then ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        '
        While _WaitingForPerPay : Application.DoEvents() : End While
        ' The flags are awaited in sequence; a flag is checked again only while its own loop runs,
        ' so one set back to True after its loop has ended is not waited on.
        While _WaitingForPPEX : Application.DoEvents() : End While
        While _WaitingForPEmerData : Application.DoEvents() : End While
        While _WaitingForHasNameHistory : Application.DoEvents() : End While
        ' _IsProcessing is awaited last, after the four data flags.
        While _IsProcessing : Application.DoEvents() : End While
        '
        '(f) last code
        Try : RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployee : Catch ex As Exception : End Try
        ' Detaches the same handlers attached above so later replies on _SCB do not run them.
        Try : RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        If SuppressProgressForEmpData = False Then CloseProgress()
        _mainForm.DisplayStatus(Nothing)
        '(g) return what ever was received
        Return _GetEmployeeResult
    End Function

End Class
