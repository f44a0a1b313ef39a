' Fetches employee records from a server through a socket proxy and turns the fixed-width reply
' records into arrays of EMP_DATA or EMPLOYEE_LIST; it also shows a dialog for picking employees
' by ID. Each request function builds a command string and puts the shared callback object _SCB
' into record-caching mode. It then attaches a receive handler and HandleTimeout, sends the
' command, and pumps Application.DoEvents until _IsSearching and then _IsProcessing become False.
' The matching Process handler detaches itself, parses the cached records into a shared result
' field and clears _IsProcessing last. HandleTimeout detaches every handler and clears both flags
' instead. Requests share these flags and result fields, so overlapping requests would read each
' other's state.
#Region "Option Statements"

Option Strict On
Option Explicit On
Option Infer On

#End Region

#Region "Imports Statements"

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports System.ComponentModel

#End Region

Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Employee), ICloneable

#Region "Class-Level Declarations"

    ''' <summary>
    ''' Filled by ProcessEmployeeSearch and ProcessEmployeeSearchEx and returned by SearchEx; set to
    ''' Nothing before each send, so a timeout or empty reply returns Nothing.
    ''' </summary>
    Private Shared _SearchResults As EMP_DATA()
    ''' <summary>
    ''' Result of GetEmployeesInList, filled and sorted by ProcessGetEmployeesInList; Nothing when
    ''' no records arrive.
    ''' </summary>
    Private Shared _GetEmployeesInListResults As EMP_DATA()
    ''' <summary>
    ''' Result of GetEmployeeList, filled by ProcessGetEmployeeList; Nothing when no records arrive.
    ''' </summary>
    Private Shared _GetEmployeeListResult As EMPLOYEE_LIST()
    ''' <summary>
    ''' True from just before a command is sent until a receive handler or HandleTimeout runs; the
    ''' first wait loop in every request function spins on it.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    ''' <summary>
    ''' Set by a receive handler while it parses, so the caller's second wait loop does not return a
    ''' partly built array.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    ''' <summary>
    ''' Within this code these flags are only cleared, by HandleTimeout.
    ''' </summary>
    Private Shared _WaitingForPerPay As Boolean
    Private Shared _WaitingForNameHist As Boolean
    Private Shared _WaitingForPPEX As Boolean
    Private Shared _WaitingForPEmerData As Boolean
    Private Shared _WaitingForHasNameHistory As Boolean
    ''' <summary>
    ''' When True, searches skip progress-dialog calls and _SCB.SuppressStatus is set; the receive
    ''' handlers still write to the status bar.
    ''' </summary>
    Private Shared _SuppressProgressForEmpSearch As Boolean
    ''' <summary>
    ''' Record width for plain replies; in extended search replies it is the length of the leading
    ''' EMP_DATA part, and any remaining characters are additional fields.
    ''' </summary>
    Private Const EMP_BUFFER_LENGTH As Integer = 297

#End Region

    ''' <summary>
    ''' Returns Nothing unless the dialog closes with OK; every exception, including those from
    ''' logging, is swallowed, so the caller gets either the selected array or Nothing.
    ''' </summary>
    Public Shared Function GetEmployeesByID(sender As Object, e As EventArgs) As Employee()
        'description:
        '   displays an instance of the employee search dialog allowing for user to specify
        '   a list of employee IDs, in turn retrieving the employee records
        'arguments:
        '   sender  - Object,   the object/control that generated the event resulting in the invocation of this procedure
        '   this procedure will display the employee Search dialog to allow the user to specify
        '   search criteria
        'returns:
        '   an array of Employee consisting of the employees selected in the dialog

        Dim gete As dlgGetNextEmployee
        Dim aryEMPs As Employee() = Nothing

        Try

            ' The My.Forms default instance is used, so the same form object is reused across
            ' calls as long as it has not been disposed.
            gete = My.Forms.dlgGetNextEmployee

            'display the search dialog
            gete.DisplayDialog(sender, e, True)

            'throws exception if form is used as a singleton and has already been disposed (i.e. closed)

            Try
                gete.txtID.Focus()
            Catch ex As Exception

            End Try

            ' Only an OK result copies CurrEmployees; any other result leaves aryEMPs as Nothing.
            If gete.DialogResult = System.Windows.Forms.DialogResult.OK Then
                aryEMPs = gete.CurrEmployees
            End If
            'clean up
            gete = Nothing

            ' The usage counter is incremented whether or not any employee was chosen.
            Heuristics.FeatureUseCounters.IncrementFeatureUsageCounter(Heuristics.FeatureNames.GetEmployeeUsed)


            Try
                Dim FormName As String = String.Empty

                Try
                    ' If sender is not a Form, the cast throws, FormName stays empty and the log
                    ' entry is still written.
                    FormName = DirectCast(sender, Form).Name
                Catch iex As Exception

                End Try

                ApplicationLogManager.ApplicationLog.AddLog(New ApplicationLogManager.FeatureUsedEvent(ApplicationLogManager.LoggableEvents.GetEmployeeUsed, "GetEmployee", FormName))

            Catch ex As Exception

            End Try


        Catch exOuter As Exception

        End Try

        Return aryEMPs


    End Function


    ''' <summary>
    ''' Which request timed out is not known here, so every receive handler this code can attach is
    ''' removed; each removal is wrapped so that one failure does not skip the rest. Clearing
    ''' _IsSearching and _IsProcessing releases the caller's wait loops, and they then return a
    ''' result field that was set to Nothing before sending.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)

        'remove the handlers - we have a connection problem
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch

        Catch outex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearchEx
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployee
        Catch ex As Exception

        End Try
        'reset critical variables
        _WaitingForPerPay = False
        _WaitingForNameHist = False
        _WaitingForPPEX = False
        _WaitingForPEmerData = False
        _WaitingForHasNameHistory = False
        _IsSearching = False
        _IsProcessing = False

        'display status
        _mainForm.DisplayStatus("Server timed out")

        'end the progress display since the operation has been aborted
        Try
            ' The progress dialog is closed only when SuppressProgressForEmpData is False; this is
            ' a different setting from _SuppressProgressForEmpSearch.
            If (SuppressProgressForEmpData = False) Then

                TELTANORGlobal.CloseProgress()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Sends a list request built from the district, then the user ID trimmed and made 8 characters
    ''' wide with spaces, then 50 spaces. It blocks in DoEvents loops until ProcessGetEmployeeList
    ''' or HandleTimeout releases it.
    ''' </summary>
    Protected Friend Shared Function GetEmployeeList(ByRef SearchSocket As TELTANORSocketProxy, ByVal theDistrict As String, ByVal theUserID As String) As EMPLOYEE_LIST()

        Dim sb As New System.Text.StringBuilder(60)
        sb.Append(theDistrict)
        sb.Append(CoreRoutines.GetFixedLengthString(Trim(theUserID), 8, CChar(Space(1)), True))
        sb.Append(Space(50))
        Dim strCommand As String = sb.ToString

        ' Record caching plus ResetRecords makes _SCB.Records hold only this reply's records when
        ' the handler reads it.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False

        ' Both handlers are attached before the send, so a fast reply or timeout is not missed.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True
        _GetEmployeeListResult = Nothing

        SearchSocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(New TELTANORDataStructures.ServerCommandInfo(SearchSocket.TaskInfo, "03", "01", "00", "N", strCommand))

        'wait for the reply
        Do While _IsSearching
            ' Pumping the message queue lets the receive or timeout callback run; the loop has no
            ' limit of its own and ends only when one of them clears _IsSearching.
            Application.DoEvents()
        Loop

        ' The handler clears _IsSearching before it parses, so this second loop is what holds the
        ' return back until the array is complete.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetEmployeeListResult

    End Function


    ''' <summary>
    ''' Detaching both handlers first means later notifications on _SCB are not routed here and
    ''' HandleTimeout cannot reset the flags after this reply.
    ''' </summary>
    Private Shared Sub ProcessGetEmployeeList(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' _IsProcessing is raised before _IsSearching is cleared, so the waiting caller never sees
        ' both False while parsing is still to come.
        _IsProcessing = True
        _IsSearching = False

        Dim aryRecords As String() = _SCB.Records

        ' An empty reply leaves the first cached record as Nothing; the result stays Nothing and
        ' the caller is released.
        If aryRecords(LBound(aryRecords, 1)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If

        ' Cached records are split into pieces of EMPLOYEE_LIST.BUFFERSIZE characters, one entry
        ' each.
        Dim arySplit As String() = modGlobal.SplitRecords(aryRecords, EMPLOYEE_LIST.BUFFERSIZE)
        Application.DoEvents()

        ReDim _GetEmployeeListResult(0)

        For i As Integer = LBound(arySplit, 1) To UBound(arySplit, 1)
            ' The array grows by one slot per entry, so with 3 split records it ends holding
            ' indices 0 to 2.
            ReDim Preserve _GetEmployeeListResult(i)
            Application.DoEvents()
            _GetEmployeeListResult(i) = EMPLOYEE_LIST.FromString(arySplit(i))
        Next

        _IsProcessing = False

    End Sub


    ''' <summary>
    ''' Works like GetEmployeeList, but the 8-character field carries the list data file name, the
    ''' command uses a different code, and replies are parsed as EMP_DATA.
    ''' </summary>
    Protected Friend Shared Function GetEmployeesInList(ByRef SearchSocket As TELTANORSocketProxy, ByVal theDistrict As String, ByVal theListDataFile As String) As EMP_DATA()

        Dim sb As New System.Text.StringBuilder(60)
        sb.Append(theDistrict)
        sb.Append(CoreRoutines.GetFixedLengthString(Trim(theListDataFile), 8, CChar(Space(1)), True))
        sb.Append(Space(50))
        Dim strCommand As String = sb.ToString

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True
        _GetEmployeesInListResults = Nothing

        SearchSocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(New TELTANORDataStructures.ServerCommandInfo(SearchSocket.TaskInfo, "03", "05", "00", "N", strCommand))

        'wait for the reply
        Do While _IsSearching
            Application.DoEvents()
        Loop

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetEmployeesInListResults

    End Function


    Private Shared Sub ProcessGetEmployeesInList(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True
        _IsSearching = False

        Dim aryRecords As String() = _SCB.Records

        If aryRecords(LBound(aryRecords, 1)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If

        ' Each record in this reply is exactly EMP_BUFFER_LENGTH characters; no additional fields
        ' are read.
        Dim arySplit As String() = modGlobal.SplitRecords(aryRecords, EMP_BUFFER_LENGTH)
        Application.DoEvents()

        ReDim _GetEmployeesInListResults(0)

        For i As Integer = LBound(arySplit, 1) To UBound(arySplit, 1)
            ReDim Preserve _GetEmployeesInListResults(i)
            Application.DoEvents()
            _GetEmployeesInListResults(i) = EMP_DATA.FromString(arySplit(i))
        Next

        ' EMP_DATA's own default ordering is applied, so callers get sorted records rather than
        ' server order.
        Array.Sort(_GetEmployeesInListResults)

        _IsProcessing = False

    End Sub


    ''' <summary>
    ''' Parses a plain search reply into _SearchResults, with status and progress reporting; each
    ''' record is a fixed EMP_BUFFER_LENGTH wide, with no additional fields.
    ''' </summary>
    Private Shared Sub ProcessEmployeeSearch(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch

        _IsProcessing = True
        _IsSearching = False

        Dim aryRecords As String() = _SCB.Records

        ' With no records, "No records found" is shown at progress 56, and _SearchResults keeps
        ' the Nothing that SearchEx set.
        If aryRecords(LBound(aryRecords, 1)) Is Nothing Then
            _mainForm.DisplayStatus("No records found")
            If Not _SuppressProgressForEmpSearch Then
                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "No records found", 56, True, False, 0)
            End If
            _IsProcessing = False
            Exit Sub
        End If

        Dim arySplit As String() = modGlobal.SplitRecords(aryRecords, EMP_BUFFER_LENGTH)
        Application.DoEvents()

        _mainForm.DisplayStatus((UBound(arySplit, 1) + 1).ToString & " records received. Starting processing..")
        If Not _SuppressProgressForEmpSearch Then
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, (UBound(arySplit, 1) + 1).ToString & " records received. Processing records..", 56, True, False, 0)
        End If

        ReDim _SearchResults(0)

        For i As Integer = LBound(arySplit, 1) To UBound(arySplit, 1)
            ReDim Preserve _SearchResults(i)
            Application.DoEvents()
            _mainForm.DisplayStatus("Processing " & CStr(i + 1) & " of " & CStr(UBound(arySplit, 1) + 1) & " records")
            If Not _SuppressProgressForEmpSearch Then
                ' Percent is (i+1)/count*100 rounded by CInt; with 3 records the bar shows 33, 67
                ' and 100.
                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing " & CStr(i + 1) & " of " & CStr(UBound(arySplit, 1) + 1) & " records", CInt((i + 1) / (UBound(arySplit, 1) + 1) * 100), True, False, 0)
            End If
            _SearchResults(i) = EMP_DATA.FromString(arySplit(i))
        Next

        Array.Sort(_SearchResults)

        _mainForm.DisplayStatus("Completed processing. Returning to caller")
        If Not _SuppressProgressForEmpSearch Then
            ' After the per-record bar reaches 100, the completion step sets it back to 76.
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing complete. Returning to caller..", 76, True, False, 0)
        End If

        _IsProcessing = False

    End Sub


    ''' <summary>
    ''' Reply handler for SearchEx; unlike ProcessEmployeeSearch, it reads the record width from the
    ''' message header and unpacks the configured additional fields that follow the EMP_DATA part of
    ''' each record.
    ''' </summary>
    Private Shared Sub ProcessEmployeeSearchEx(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearchEx
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True
        _IsSearching = False

        Dim aryRecords As String() = _SCB.Records

        If aryRecords(LBound(aryRecords, 1)) Is Nothing Then
            _mainForm.DisplayStatus("No records found")
            If Not _SuppressProgressForEmpSearch Then
                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "No records found", 56, True, False, 0)
            End If
            _IsProcessing = False
            Exit Sub
        End If

        'the record size may include additional configured fields
        Dim recordSize As Integer = EMP_BUFFER_LENGTH
        If Not Integer.TryParse(MH.strRec_Size, recordSize) Then
            ' A failed TryParse sets recordSize to 0, so the fallback must be reassigned
            ' explicitly.
            recordSize = EMP_BUFFER_LENGTH
        End If

        Dim additionalFieldDefs As EmployeeSearchManager.EmployeeSearchFieldDef() = Nothing
        ' Field definitions are fetched only when records are wider than the base part; otherwise
        ' additionalFieldDefs stays Nothing and is never used.
        If recordSize > EMP_BUFFER_LENGTH Then
            additionalFieldDefs = EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EnabledAdditionalFieldDefs
        End If

        Dim arySplit As String() = modGlobal.SplitRecords(aryRecords, recordSize)
        Dim recordCount As Integer = arySplit.Length
        Application.DoEvents()

        _mainForm.DisplayStatus((UBound(arySplit, 1) + 1).ToString & " records received. Starting processing..")
        If Not _SuppressProgressForEmpSearch Then
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, (UBound(arySplit, 1) + 1).ToString & " records received. Processing records..", 56, True, False, 0)
        End If

        ' The array is sized once to the record count, so each index is filled directly without
        ' ReDim Preserve.
        ReDim _SearchResults(recordCount - 1)

        For i As Integer = 0 To recordCount - 1
            Application.DoEvents()
            _mainForm.DisplayStatus("Processing " & CStr(i + 1) & " of " & CStr(recordCount) & " records")
            If Not _SuppressProgressForEmpSearch Then
                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing " & CStr(i + 1) & " of " & CStr(recordCount) & " records", CInt((i + 1) / recordCount * 100), True, False, 0)
            End If

            Dim strRecord As String = arySplit(i)
            ' Each record must be at least EMP_BUFFER_LENGTH characters, or Substring throws out
            ' of this handler.
            Dim empData As EMP_DATA = EMP_DATA.FromString(strRecord.Substring(0, EMP_BUFFER_LENGTH))

            If recordSize > EMP_BUFFER_LENGTH Then
                ' The tail is cut into fields in the order of additionalFieldDefs, with pos
                ' advancing by each FieldLength; with lengths 8 and 14 the fields are characters
                ' 0–7 and 8–21. The tail must cover the sum of the lengths, or Substring throws.
                Dim strAdditional As String = strRecord.Substring(EMP_BUFFER_LENGTH)
                empData.AdditionalFieldsDictionary = New Dictionary(Of String, String)
                Dim pos As Integer = 0

                For Each fieldDef As EmployeeSearchManager.EmployeeSearchFieldDef In additionalFieldDefs
                    Dim fieldLength As Integer = fieldDef.FieldLength
                    Dim fieldValue As String = Trim(strAdditional.Substring(pos, fieldLength))

                    If fieldDef.FieldType = EmployeeSearchManager.FieldDataType.DateCCYYMMDD Then
                        ' Date fields are reformatted by FormatValue; all other non-text types
                        ' keep their trimmed raw text.
                        fieldValue = EmployeeSearchManager.EmployeeSearchFieldDef.FormatValue(fieldValue, fieldDef, False)
                    ElseIf fieldDef.FieldType = EmployeeSearchManager.FieldDataType.Text Then
                        Try
                            ' Phone text is padded to 14 characters and cut with 1-based Mid into
                            ' characters 1–3, 4–10 and 11–14; if any step throws, the value is
                            ' kept as it stood at that point.
                            If fieldDef.FieldName.Contains("Phone") Then
                                fieldValue = fieldValue.PadRight(14)
                                Dim phone As TELTANORDataStructures.PHONEINFO = modGlobal.StringToPhoneInfo(Mid(fieldValue, 1, 3), Mid(fieldValue, 4, 7), Mid(fieldValue, 11, 4))
                                fieldValue = _mainForm.GetTrimmedPhoneNumber(phone.Number.ToString)
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    ' Values are keyed by FieldID; a definition list with a repeated FieldID would
                    ' make Dictionary.Add throw.
                    empData.AdditionalFieldsDictionary.Add(fieldDef.FieldID, fieldValue)
                    ' pos advances by the full field width, not by the trimmed value's length, so
                    ' later fields stay aligned.
                    pos += fieldDef.FieldLength
                Next
            End If

            _SearchResults(i) = empData
        Next

        Array.Sort(_SearchResults)

        _mainForm.DisplayStatus("Completed processing. Returning to caller")
        If Not _SuppressProgressForEmpSearch Then
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing complete. Returning to caller..", 76, True, False, 0)
        End If

        _IsProcessing = False

    End Sub


    ''' <summary>
    ''' Converts the older search spec and delegates, so both entry points send the same extended
    ''' request and are parsed by ProcessEmployeeSearchEx.
    ''' </summary>
    Protected Friend Shared Function Search(ByRef SearchSocket As TELTANORSocketProxy, ByVal Spec As EMPLOYEE_SEARCH_SPEC) As EMP_DATA()

        Dim specEx As EMPLOYEE_SEARCH_SPEC_EX = EmployeeSearchSpecToEmployeeSearchSpecEx(Spec)
        Return SearchEx(SearchSocket, specEx)

    End Function


    ''' <summary>
    ''' Adds the enabled additional field IDs to the spec and logs the search with a masked SSN. It
    ''' then sends the command and blocks until ProcessEmployeeSearchEx or HandleTimeout releases
    ''' the wait loops.
    ''' </summary>
    Protected Friend Shared Function SearchEx(ByRef SearchSocket As TELTANORSocketProxy, ByVal Spec As EMPLOYEE_SEARCH_SPEC_EX) As EMP_DATA()

        Dim strCommand As String

        'request the enabled additional fields
        If EmployeeSearchManager.IsAdditionalFieldsConfigurationEnabled Then
            ' ProcessEmployeeSearchEx reads this same EnabledAdditionalFieldDefs list to slice the
            ' reply, so the ID order sent here is the order the tail is decoded in.
            Dim fieldDefs As EmployeeSearchManager.EmployeeSearchFieldDef() = EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EnabledAdditionalFieldDefs
            If fieldDefs IsNot Nothing Then
                With Spec
                    .NoOfAdditionalFieldsRequested = fieldDefs.Length
                    ' With zero definitions this declares an empty array, and zero additional
                    ' fields are requested.
                    Dim fieldIDs(.NoOfAdditionalFieldsRequested - 1) As String
                    Dim idx As Integer = 0
                    For Each fieldDef As EmployeeSearchManager.EmployeeSearchFieldDef In fieldDefs
                        fieldIDs(idx) = fieldDef.FieldID
                        idx += 1
                    Next
                    .AdditionalFieldIDArray = fieldIDs
                End With
            End If
        End If

        'log the feature usage
        Try
            Dim featureEvent As ApplicationLogManager.FeatureUsedEvent = Nothing
            Dim strSearchType As String = CStr(IIf(Spec.OriginalSearchType = EMP_SEARCH_TYPE.Advanced, "Advanced", "Simple"))
            Dim strCoverage As String = CStr(IIf(Spec.SearchCoverage = EMP_SEARCH_COVERAGE.Applicants, "AP", "EE"))
            Dim strFeatureName As String = strSearchType & Space(1) & strCoverage & " Search"

            If Spec.OriginalSearchType = EMP_SEARCH_TYPE.Advanced Then
                featureEvent = New ApplicationLogManager.FeatureUsedEvent(ApplicationLogManager.LoggableEvents.AdvancedSearch, strFeatureName)
            Else
                featureEvent = New ApplicationLogManager.FeatureUsedEvent(ApplicationLogManager.LoggableEvents.SimpleSearch, strFeatureName)
            End If

            Dim strAdditionalInfo As String = String.Empty
            Dim strValue As String = Trim(Spec.Value)

            'only the last digits of an SSN are logged
            If Spec.SearchCategory = EMP_SEARCH_CATEGORY.SearchBySSN Then
                Try
                    strValue = modGlobal.FormatSSN(Spec.Value)
                    ' Substring(7) keeps the formatted value from its eighth character on; a
                    ' result shorter than seven characters makes it throw, and the fully masked
                    ' form is logged instead.
                    strValue = "***-**-" & strValue.Substring(7)
                Catch ex As Exception
                    strValue = "***-**-****"
                End Try
            End If

            Dim strCategory As String = String.Empty
            ' Categories not matched here leave strCategory empty in the log text.
            If Spec.SearchCategory = EMP_SEARCH_CATEGORY.SearchBySSN Then
                strCategory = "BySSN"
            ElseIf Spec.SearchCategory = EMP_SEARCH_CATEGORY.SearchByLastName OrElse Spec.SearchCategory = EMP_SEARCH_CATEGORY.SearchByFirstName Then
                strCategory = "ByName"
            ElseIf Spec.SearchCategory = EMP_SEARCH_CATEGORY.SearchByExternalReference Then
                strCategory = "ByExtRef"
            ElseIf Spec.SearchCategory = EMP_SEARCH_CATEGORY.SearchByAlternateID Then
                strCategory = "ByEmpID"
            End If

            ' IT is "Y" only when both active and terminated records are requested.
            Dim strIncludeTerm As String = CStr(IIf(Spec.TermFlag = EMP_TERM_FLAG.Both, "Y", "N"))
            Dim strAddToGrid As String = CStr(IIf(_mainForm.chkAddToGrid.Checked, "Y", "N"))

            Dim strGender As String = String.Empty
            If Spec.OriginalSearchType = EMP_SEARCH_TYPE.Advanced AndAlso Spec.Gender <> TELTANOREnumerations.GENDERINFO.Unknown Then
                ' Only the first letter of the Gender enum name is logged, and only for advanced
                ' searches with a known gender.
                strGender = " Gender = " & Spec.Gender.ToString.Substring(0, 1)
            End If

            ' The result reads like "DI = <district> FY = <year> ByName = <value>; IT = N, AG =
            ' Y".
            strAdditionalInfo = strAdditionalInfo & "DI = " & Spec.District & " FY = " & modGlobal.getFullYear(Spec.FiscalYear) & Space(1) & strCategory & " = " & strValue & strGender & "; IT = " & strIncludeTerm & ", AG = " & strAddToGrid

            featureEvent.AdditionalInfo = strAdditionalInfo
            ApplicationLogManager.ApplicationLog.AddLog(featureEvent)

        Catch ex As Exception

        End Try

        ' The command is built only after the additional field count and IDs are set on Spec, so
        ' they are included in it.
        strCommand = Spec.ToString(True)

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        ' Status output from the callback follows the same suppression setting as the progress
        ' dialog.
        _SCB.SuppressStatus = _SuppressProgressForEmpSearch

        If Not _SuppressProgressForEmpSearch Then
            _mainForm.DisplayStatus("Registering Callback Delegate..")
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
        End If

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearchEx
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True

        If Not _SuppressProgressForEmpSearch Then
            _mainForm.DisplayStatus("Sending query to server..")
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Sending Query to server", 46, True, False, 0)
        End If

        ' Cleared before sending, so a timeout or an empty reply makes the function return
        ' Nothing.
        _SearchResults = Nothing

        SearchSocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(New TELTANORDataStructures.ServerCommandInfo(SearchSocket.TaskInfo, "02", "04", "00", "N", strCommand))

        If Not _SuppressProgressForEmpSearch Then
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
            _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        End If

        'wait for the reply
        Do While _IsSearching
            Application.DoEvents()
        Loop

        ' ProcessEmployeeSearchEx clears _IsSearching before parsing; this loop waits until
        ' _SearchResults is fully built and sorted.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _SearchResults

    End Function


    ''' <summary>
    ''' Only District and SSN from the record are passed to the Employee constructor.
    ''' </summary>
    Protected Friend Shared Function Parse(ByVal data As EMP_DATA) As Employee

        Return New Employee(data.District, data.SSN)

    End Function


    ''' <summary>
    ''' Maps the flag to its one-character code: ActiveOnly is a space, TerminatedOnly is "O", Both
    ''' is "I", and Unspecified or any other value is "-".
    ''' </summary>
    Protected Friend Shared Function TermFlagToString(ByVal TF As EMP_TERM_FLAG) As String

        Dim strTF As String

        If TF = EMP_TERM_FLAG.ActiveOnly Then
            strTF = Space(1)
        ElseIf TF = EMP_TERM_FLAG.TerminatedOnly Then
            strTF = "O"
        ElseIf TF = EMP_TERM_FLAG.Both Then
            strTF = "I"
        Else
            strTF = "-"
        End If

        Return strTF

    End Function


    ''' <summary>
    ''' Reverses TermFlagToString; any string that matches none of the four codes, including an
    ''' empty one, returns the enum's zero value.
    ''' </summary>
    Protected Friend Shared Function StringToTermFlag(ByVal TFS As String) As EMP_TERM_FLAG

        Dim tf As EMP_TERM_FLAG

        If TFS = Space(1) Then
            tf = EMP_TERM_FLAG.ActiveOnly
        ElseIf TFS = "-" Then
            tf = EMP_TERM_FLAG.Unspecified
        ElseIf TFS = "O" Then
            tf = EMP_TERM_FLAG.TerminatedOnly
        ElseIf TFS = "I" Then
            tf = EMP_TERM_FLAG.Both
        End If

        Return tf

    End Function


End Class 'Employee
