' Sends applicant requests to the server over a TELTANORSocketProxy and turns each reply into a
' typed result: odometer lookup or reservation, adding a PERPAY record, adding a new hire and
' deleting an applicant. Request classes render their fields as fixed-width strings, and result
' classes slice fixed-width replies back into properties. Each public Shared method waits on the
' shared _IsProcessing flag, attaches its reply handler and HandleTimeout to EntryPoint._SCB,
' sends the command, then pumps Application.DoEvents until a handler clears the flag. The handler
' leaves its outcome in a Shared field, which the method returns, so these methods issue one
' request at a time.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports System.Text
Imports TELTANORSystem
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY

Public Class ApplicantManager

    'Whenever IsProcessing is true
    '  It means that it is currently processing a given method
    'Whenever a given method is finished it will set _IsProcessing to false
    'A method will not reissue a socket command
    '  If the current value of the _IsProcessing flag is true, the method will wait to finish
    Private Shared _IsProcessing As Boolean

#Region "GetApplicantOdometerInfo Handling"

    'Temporary objects to store the results of any GetApplicantOdometerInfo call
    Private Shared _GetApplicantOdometerInfoResult As ApplicantOdometerRequestResult

    'Defines constant for fixed size of the GetApplicantOdometerInfo Request Parms
    Public Class ApplicantOdometerRequestParms
        ''' <summary>
        ''' Rendered length: 3 characters of DiNo, 1 reserve flag character and the 20-space RFU, so
        ''' 3 + 1 + 20 = 24 when the yes/no conversion yields one character.
        ''' </summary>
        Public Const SIZE As Integer = 24
        Public Property DiNo As String
        Public Property ReserveNumber As Boolean
        ''' <summary>
        ''' Trailing filler that pads the request out to SIZE; private so callers can't change it.
        ''' </summary>
        Private Property RFU As String = Space(20)

        Public Sub New(dist As String, reserveNumber As Boolean)
            Me.DiNo = dist
            Me.ReserveNumber = reserveNumber
        End Sub

        Public Overrides Function ToString() As String
            ' SIZE is only the initial capacity; the builder grows if any piece comes back longer.
            Dim sb As New StringBuilder(ApplicantOdometerRequestParms.SIZE)
            Dim retval As String = String.Empty

            ' Any exception while rendering is swallowed and an empty string is returned, which
            ' GetApplicantOdometerInfo sends as it is.
            Try
                With sb
                    ' DiNo is requested at width 3 with '0' as the pad character, so it fills the
                    ' first three columns.
                    .Append(GetFixedLengthString(Me.DiNo, 3, "0"c, False))
                    .Append(BooleanToHPYesNo(Me.ReserveNumber))
                    .Append(Me.RFU)
                    retval = .ToString
                End With 'sb

            Catch ex As Exception
            End Try

            Return retval
        End Function
    End Class

    'Defines constant for fixed size of the GetApplicantOdometerInfo Request Info
    Public Class ApplicantOdometerRequestResult
        ''' <summary>
        ''' Reply layout: column 0 is the found flag, columns 1-6 the number and column 7 the
        ''' reserved flag, with 20 columns left unparsed: 1 + 6 + 1 + 20 = 28.
        ''' </summary>
        Public Const SIZE As Integer = 28
        Public Property OdometerFound As Boolean
        Public Property OdometerNumber As String
        Public Property OdometerReservedFlag As Boolean
        Private Property RFU As String = Space(20)

        ''' <summary>
        ''' Parses at once; GetApplicantOdometerInfo passes Nothing here to build the placeholder it
        ''' returns when no usable reply arrives.
        ''' </summary>
        Public Sub New(str As String)
            Me.Parse(str)
        End Sub

        Public Sub Parse(str As String)
            Try
                ' The reply is first brought to SIZE with ' ' as the pad character, so the fixed
                ' offsets below stay in range for a short reply. If anything throws, the
                ' properties keep their defaults, False and Nothing.
                str = GetFixedLengthString(str, SIZE, " "c, True)
                Me.OdometerFound = HPYesNoToBoolean(str.Substring(0, 1))
                ' Kept as six characters of text, including any padding.
                Me.OdometerNumber = str.Substring(1, 6)
                Me.OdometerReservedFlag = HPYesNoToBoolean(str.Substring(7, 1))
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' To reserve a GetApplicantOdometerInfo number. 
    ''' </summary>
    Public Shared Function GetApplicantOdometerInfo(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, parms As ApplicantOdometerRequestParms) As ApplicantOdometerRequestResult
        ' Waits out any other request from this class, since they all share _IsProcessing, the
        ' result fields and EntryPoint._SCB.
        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        'Save a reference to the parms as a string.
        Dim parmsString As String = parms.ToString

        ' Records are cached and reset, so _SCB.Records holds only this reply when
        ' ProcessGetApplicantOdometerInfo reads it. Status display is suppressed for this call.
        With EntryPoint._SCB
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            .SuppressStatus = True
            AddHandler .NotifyReceiveComplete, AddressOf ProcessGetApplicantOdometerInfo
            AddHandler .NotifyServerTimeout, AddressOf HandleTimeout
        End With

        ' Set after the handlers are attached and before the send, so the loop below runs until
        ' the handler's Finally block or HandleTimeout clears it.
        ApplicantManager._IsProcessing = True
        ApplicantManager._GetApplicantOdometerInfoResult = New ApplicantOdometerRequestResult(Nothing)
        Dim taskInfo As New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' Command "17" with option "03"; the reply handler reads records only when the reply
        ' status is "03".
        Dim cmdInfo As New ServerCommandInfo(taskInfo, "17", "03", "00", "Y", parmsString)
        SearchSocket.SendCommand(taskInfo, cmdInfo)

        ' Blocks the caller while still pumping UI messages, and returns once the reply handler or
        ' HandleTimeout clears the flag.
        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        Return ApplicantManager._GetApplicantOdometerInfoResult
    End Function

    ''' <summary>
    ''' Detaches itself and HandleTimeout before doing anything else, so only the first reply is
    ''' handled. A status "03" reply with records has its first record parsed into the result. Any
    ''' other status, a missing record or an exception leaves the placeholder in place. The Finally
    ''' block clears _IsProcessing in every case, so any reply ends the caller's wait.
    ''' </summary>
    Private Shared Sub ProcessGetApplicantOdometerInfo(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetApplicantOdometerInfo
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Select Case MH.strStatus
                Case "03"
                    Dim buffer() As String = EntryPoint._SCB.Records
                    ' Exit Sub still runs the Finally block, so the flag is cleared and the caller
                    ' receives the placeholder.
                    If buffer Is Nothing Then Exit Sub
                    If buffer(LBound(buffer)) Is Nothing Then Exit Sub

                    ApplicantManager._GetApplicantOdometerInfoResult = New ApplicantOdometerRequestResult(buffer(0))
                    ApplicantManager._IsProcessing = False
            End Select

        Catch ex As Exception
        Finally
            ' Repeats the removal so the handlers are detached even if the Try body failed before
            ' reaching its own RemoveHandler lines.
            Try
                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetApplicantOdometerInfo
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try
            ApplicantManager._IsProcessing = False
        End Try
    End Sub

#End Region

#Region "Add Applicant Handling"

    'Temporary objects to store the results of any AddApplicantRequest call
    Private Shared _AddApplicantPERPAYRecordResult As AddApplicantResult

    ''' <summary>
    ''' Defines constant for fixed size of the AddApplicantRequest Request Parms
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AddApplicantRequestParms

        Public Property DiNo As String
        Public Property ApplicantID As String
        Public Property PerPayRecord As PER_PAY

        ''' <summary>
        ''' Default constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Concatenates DiNo at width 3 and ApplicantID at width 9, both padded with '0', then the
        ''' PERPAY record rendered for the shared proxy's server data type. Any exception is
        ''' swallowed and an empty string is returned.
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim sb As New StringBuilder
            Dim retval As String = String.Empty

            Try
                With sb
                    .Append(GetFixedLengthString(DiNo, 3, "0"c, False))
                    .Append(GetFixedLengthString(ApplicantID, 9, "0"c, False))
                    .Append(PerPayRecord.AsString(EntryPoint._MySocketProxy.ServerDataType))
                    retval = .ToString
                End With 'sb

            Catch ex As Exception
            End Try

            Return retval

        End Function

    End Class

    ''' <summary>
    ''' Defines constant for fixed size of the AddApplicantRequest Request Info
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AddApplicantResult
        ''' <summary>
        ''' Set only from the flag passed to the constructor; the parameterless constructor leaves
        ''' it False.
        ''' </summary>
        Public Property Succeeded As Boolean
        Public Property ServerMessage As String
        Public Property NewApplicantID As String

        Public Sub New()
            Me.Succeeded = False
            Me.ServerMessage = String.Empty
            Me.NewApplicantID = String.Empty
        End Sub

        ''' <summary>
        ''' On success, NewApplicantID is the nine characters at offsets 37-45 of the server
        ''' message. A message shorter than 46 characters throws inside the Try and leaves the ID
        ''' empty. A failure result never extracts an ID, but it still keeps the full message in
        ''' ServerMessage.
        ''' </summary>
        Public Sub New(success As Boolean, str As String)
            Me.Succeeded = False
            Me.ServerMessage = String.Empty
            Me.NewApplicantID = String.Empty
            Me.Succeeded = success
            Me.ServerMessage = str
            If Me.Succeeded = True Then
                Try
                    Me.NewApplicantID = str.Substring(37, 9)
                Catch ex As Exception
                End Try
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Adds a PERPAY record for an applicant
    ''' </summary>
    ''' <returns>True if success, False if failure.</returns>
    Public Shared Function AddApplicantPERPAYRecord(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, theDI0SSNKey As String, parms As PER_PAY) As AddApplicantResult
        ' Waits out any other request from this class before touching the shared callback object.
        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        ApplicantManager._IsProcessing = True
        ApplicantManager._AddApplicantPERPAYRecordResult = New AddApplicantResult

        ' The request body is the caller's key text followed directly by the rendered PERPAY
        ' record, with no separator or padding added.
        Dim theData As String = theDI0SSNKey & parms.AsString(EntryPoint._MySocketProxy.ServerDataType)

        With EntryPoint._SCB
            ' No caching: this reply arrives through NotifyProcessCommand, and its data is read
            ' from strInfo, not from Records.
            .Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            .ResetRecords()
            .SuppressStatus = False
            AddHandler .NotifyProcessCommand, AddressOf ProcessAddApplicantPERPAYRecordProcessCommand
            AddHandler .NotifyServerTimeout, AddressOf HandleTimeout
        End With

        ' The command is built from the same TaskInfo object that is assigned to the socket here.
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "17", "01", "00", "N", theData))

        ' Ends when the process-command handler sees status "02", "03" or "04" for command "17"
        ' option "01", or when HandleTimeout runs; other messages leave the caller waiting.
        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        ' Each removal has its own Try, so a failure detaching one handler still lets the next one
        ' be removed.
        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessAddApplicantPERPAYRecordProcessCommand
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        Return ApplicantManager._AddApplicantPERPAYRecordResult
    End Function

    ''' <summary>
    ''' The ProcessCommand handler for the AddApplicant processing.
    ''' </summary>
    ''' <param name="sender">Not Used.</param>
    ''' <param name="MH">Message Header for the command being processed.</param>
    ''' <param name="strInfo">Data passed back from command.</param>
    ''' <param name="ServerReqStatus">Not Used.</param>
    Private Shared Sub ProcessAddApplicantPERPAYRecordProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Acts only on command "17" option "01". Status "02" stores a success result that carries
        ' the server text, and "04" stores a failure that carries it. Status "03" ends the wait
        ' but keeps the default failure result set before the send.
        Select Case MH.strCmd
            Case "17"
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "02"
                                ApplicantManager._AddApplicantPERPAYRecordResult = New AddApplicantResult(True, strInfo)
                                ApplicantManager._IsProcessing = False
                            Case "03"
                                ApplicantManager._IsProcessing = False
                            Case "04"
                                ApplicantManager._AddApplicantPERPAYRecordResult = New AddApplicantResult(False, strInfo)
                                ApplicantManager._IsProcessing = False
                            ' Any other status leaves _IsProcessing set, so the caller keeps
                            ' waiting for a later message or a timeout.
                            Case Else
                        End Select
                End Select
        End Select
    End Sub

#End Region

#Region "AddNewHire Handling"

    ''' <summary>
    ''' Defines constant for fixed size of the AddNewHire Request MOD3OFF Parms.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NewHireRequestParms
        ''' <summary>
        ''' Rendered layout: Dist 3, ApplicantID 6, SSN 9, sex 1, then hire and birth dates in
        ''' MMDDYYYY form, type code 2, group code 1, two yes/no flags and 20 spaces of RFU.
        ''' </summary>
        Public Const BUFFERSIZE As Integer = 64
        Public Enum SexCode
            M
            F
        End Enum

        Public Property Dist As String
        Public Property ApplicantID As String
        Public Property NewHireSSN As String
        Public Property AppSexCode As SexCode
        Public Property HireDate As Date
        Public Property BirthDate As Date
        Public Property EmpTypeCode As String
        Public Property EmpGroupCode As String
        Public Property CommitData As Boolean
        Public Property DeleteApplicant As Boolean
        ''' <summary>
        ''' Shared, so every instance appends the same 20-space filler.
        ''' </summary>
        Private Shared Property RFU As String = Space(20)

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(dist As String, applicantID As String)
            ' Only Dist and ApplicantID are set here. The other properties must be assigned before
            ' ToString is called, or they are formatted from their default values.
            Me.Dist = dist
            Me.ApplicantID = applicantID
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder
            Dim retval As String = String.Empty
            Try
                With sb
                    .Append(GetFixedLengthString(Me.Dist, 3, "0"c, False))
                    .Append(GetFixedLengthString(Me.ApplicantID, 6, "0"c, False))
                    .Append(GetFixedLengthString(Me.NewHireSSN, 9, "0"c, False))
                    ' Any value other than F is written as "M", including the enum's default
                    ' value, which is M.
                    If Me.AppSexCode = SexCode.F Then
                        .Append("F")
                    Else
                        .Append("M")
                    End If
                    .Append(getMMDDYYYYDateFromDate(Me.HireDate))
                    .Append(getMMDDYYYYDateFromDate(Me.BirthDate))
                    ' The codes are padded with ' ' and use the opposite flag from the numeric
                    ' fields above.
                    .Append(GetFixedLengthString(Me.EmpTypeCode, 2, " "c, True))
                    .Append(GetFixedLengthString(Me.EmpGroupCode, 1, " "c, True))
                    .Append(BooleanToHPYesNo(Me.CommitData))
                    .Append(BooleanToHPYesNo(Me.DeleteApplicant))
                    .Append(RFU)
                    retval = .ToString
                End With 'sb
            Catch ex As Exception
            Finally
            End Try

            Return retval
        End Function

    End Class

    ''' <summary>
    ''' Defines constant for fixed size of the AddNewHire Request MOD3OFF Info.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NewHireRequestResult
        ''' <summary>
        ''' On success, ErrorInfo is empty and UpdateInfo holds one parsed entry per reply record.
        ''' On failure, ErrorInfo holds the trimmed reply text and UpdateInfo is Nothing.
        ''' </summary>
        Public Property Succeeded As Boolean
        Public Property ErrorInfo As String
        Public Property UpdateInfo As NewHireRequestInfo()

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(sucess As Boolean, errorInfo As String, updateInfo As NewHireRequestInfo())
            Me.Succeeded = sucess
            Me.ErrorInfo = errorInfo
            Me.UpdateInfo = updateInfo
        End Sub
    End Class

    ''' <summary>
    ''' Defines the NewHire processing result.
    ''' </summary>
    Public Class NewHireRequestInfo
        ''' <summary>
        ''' Field text is stored exactly as sliced from the reply, padding included; the Int
        ''' properties convert it on each read.
        ''' </summary>
        Private _buffer As String
        Private _datasetName As String
        Private _currCapacityOfFile As String
        Private _noOfFromSSNRecsToTouch As String
        Private _didCapacityErrorOccur As Boolean
        Private _ErrorInfo As String

        ''' <summary>
        ''' A record must be at least this long to be parsed. Only its first 35 characters are split
        ''' into fields; the whole record stays in Buffer.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 135 'Mod3Off
        Private Shared ReadOnly _RFU As String = Space(100)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Gets or sets ResultInfo.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ErrorInfo As String
            Get
                Return _ErrorInfo
            End Get
            Set(value As String)
                _ErrorInfo = value

            End Set

        End Property

        ''' <summary>
        ''' Gets or sets CurrCapacityOfFile as Integer.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property CurrCapacityOfFileInt As Integer
            Get
                ' Converts the 8-character capacity field through SafeString2Integer on every
                ' read.
                Return SafeString2Integer(_currCapacityOfFile)
            End Get
        End Property

        ''' <summary>
        ''' Reads the same field as NoOfFromSSNRecsToTouch, converted through SafeString2Integer.
        ''' </summary>
        Public ReadOnly Property NoOfSSNRecsToTouchInt As Integer
            Get
                Return SafeString2Integer(_noOfFromSSNRecsToTouch)
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets CurrCapacityOfFile as String.
        ''' </summary>
        Public Property CurrCapacityOfFile As String
            Get
                Return _currCapacityOfFile
            End Get
            Set(value As String)
                _currCapacityOfFile = value
            End Set
        End Property

        Public Property DatasetName As String
            Get
                Return _datasetName

            End Get
            Set(value As String)
                _datasetName = value
            End Set
        End Property

        Public Property DidCapacityErrorOccur As Boolean
            Get
                Return _didCapacityErrorOccur

            End Get
            Set(value As Boolean)
                _didCapacityErrorOccur = value

            End Set

        End Property

        Public Property NoOfFromSSNRecsToTouch As String
            Get
                Return _noOfFromSSNRecsToTouch

            End Get
            Set(value As String)
                _noOfFromSSNRecsToTouch = value

            End Set

        End Property

        ''' <summary>
        ''' Gets or sets Buffer.
        ''' The string is sized to store all of the information
        ''' in the class.  It is advised not to use the
        ''' Buffer Property to modify any of the constituent values.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Buffer As String
            Get
                ' Stays Nothing unless FromString accepted a record of full length.
                Return _buffer

            End Get

        End Property

        ''' <summary>
        ''' Instantiates an NewHireRequestInfo object from a string
        ''' </summary>
        ''' <param name="theBuffer">A string buffer from which to extract object data.</param>
        ''' <returns>An NewHireRequestInfo object containing the data from theBuffer.</returns>
        ''' <remarks></remarks>
        Public Shared Function FromString(theBuffer As String) As NewHireRequestInfo
            ' Blank or short input returns an instance with every field unset rather than
            ' throwing. Callers can recognise such an entry only by Buffer being Nothing.
            Dim theInfo As New NewHireRequestInfo

            If String.IsNullOrEmpty(Trim(theBuffer)) Then Return theInfo
            If theBuffer.Length < NewHireRequestInfo.BUFFERSIZE Then Return theInfo

            theInfo._buffer = theBuffer

            ' Offsets: 0-17 dataset name, 18-25 capacity, 26-33 record count, 34 capacity-error
            ' flag. A 135-character record therefore yields an 18-character name and two
            ' 8-character numeric fields.
            theInfo._datasetName = theBuffer.Substring(0, 18)
            theInfo._currCapacityOfFile = theBuffer.Substring(18, 8)
            theInfo._noOfFromSSNRecsToTouch = theBuffer.Substring(26, 8)
            theInfo._didCapacityErrorOccur = HPYesNoToBoolean(theBuffer.Substring(34, 1))
            Return theInfo
        End Function

        ''' <summary>
        ''' Instantiates an NewHire object from a string array.
        ''' </summary>
        ''' <param name="theBuffers">An array of string buffers from which to extract object data.</param>
        ''' <returns>An array of NewHire objects containing the data from theBuffers.</returns>
        ''' <remarks></remarks>
        Public Shared Function FromStringArray(theBuffers As String()) As NewHireRequestInfo()
            ' Nothing in gives Nothing out. An empty array gives an empty result, because the
            ' upper bound Length - 1 is -1.
            If theBuffers Is Nothing Then Return Nothing
            Dim theInfos(theBuffers.Length - 1) As NewHireRequestInfo
            Dim i As Integer = 0
            For Each theBuffer In theBuffers
                ' Each buffer maps to one entry at the same index, even when FromString returns a
                ' blank instance.
                theInfos(i) = NewHireRequestInfo.FromString(theBuffer)
                i += 1
            Next
            Return theInfos
        End Function

    End Class

    ''' <summary>
    ''' Temporary objects to store the results of any AddNewHire call
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _AddNewHireResult As NewHireRequestResult

    ''' <summary>
    ''' Adds a new hire to the personnel database.
    ''' </summary>
    ''' <param name="SearchSocket">Server Pipe.</param>
    ''' <param name="parms">Required parameters to issue the AddNewHire request.</param>
    ''' <returns>Results of the AddNewHire request.</returns>
    ''' <remarks></remarks>
    Public Shared Function AddNewHire(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, parms As NewHireRequestParms) As NewHireRequestResult

        ' Waits out any other request from this class before raising the shared flag.
        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        ' The flag is raised before rendering, so the early return below must clear it again.
        ApplicantManager._IsProcessing = True
        Dim aParm As String = parms.ToString

        ' An empty or whitespace-only rendering means ToString failed. No handlers are attached
        ' and no command is sent.
        If String.IsNullOrEmpty(Trim(aParm)) Then
            ApplicantManager._IsProcessing = False
            Return New NewHireRequestResult(False, "The new hire couldn't be added.", Nothing)
        End If

        With EntryPoint._SCB
            ' Records are reset and cached so ProcessAddNewHire can split only this reply's
            ' records.
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            .SuppressStatus = False
            AddHandler .NotifyReceiveComplete, AddressOf ProcessAddNewHire
            AddHandler .NotifyServerTimeout, AddressOf HandleTimeout
        End With

        ' Cleared so a timeout, or a status "03" reply without records, returns Nothing instead of
        ' an earlier call's result.
        ApplicantManager._AddNewHireResult = Nothing

        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "17", "02", "00", "N", aParm))

        ' Cleared by ProcessAddNewHire on any reply for command "17" option "02", or by
        ' HandleTimeout.
        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        ' The reply handler may already have detached itself; this removal covers the timeout
        ' path.
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddNewHire
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        EntryPoint._mainForm.DisplayStatus(Nothing)
        ' Only a successful result records the hire. The employee is fetched again by Dist and
        ' NewHireSSN and added to the recently-added list with the main form as sender. A Nothing
        ' result skips this, so callers must check for Nothing too.
        If ApplicantManager._AddNewHireResult IsNot Nothing AndAlso ApplicantManager._AddNewHireResult.Succeeded Then _RecentlyAddedEmployees.AddEmployee(EntryPoint._mainForm, EventArgs.Empty, Employee.ToStructure(Employee.GetEmployeeFromDiSSN(parms.Dist, parms.NewHireSSN)))
        Return ApplicantManager._AddNewHireResult

    End Function

    ''' <summary>
    ''' A status "03" reply with records is split into 135-character units through
    ''' modGlobal.SplitRecords and parsed into UpdateInfo. Any other status becomes a failure that
    ''' carries the trimmed reply text. In every case for option "02", the handlers are detached and
    ''' the flag is cleared, which ends AddNewHire's wait.
    ''' </summary>
    Private Shared Sub ProcessAddNewHire(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim buffer() As String = Nothing
        Select Case MH.strCmd
            Case "17"
                Select Case MH.strOption
                    Case "02"
                        Select Case MH.strStatus
                            Case "03"
                                buffer = EntryPoint._SCB.Records
                                ' Exit Select leaves only the status Select, so the handler
                                ' removal and flag reset below still run, and the result stays
                                ' Nothing.
                                If buffer Is Nothing OrElse buffer(LBound(buffer)) Is Nothing Then Exit Select

                                Dim theInfos As NewHireRequestInfo() =
                                    NewHireRequestInfo.FromStringArray(modGlobal.SplitRecords(buffer, NewHireRequestInfo.BUFFERSIZE))
                                ApplicantManager._AddNewHireResult = New NewHireRequestResult(True, String.Empty, theInfos)
                            Case Else
                                ApplicantManager._AddNewHireResult = New NewHireRequestResult(False, Trim(strInfo), Nothing)
                        End Select
                        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddNewHire
                        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                        '
                        ' Processing is complete.
                        '
                        ApplicantManager._IsProcessing = False
                End Select
        End Select
    End Sub

#End Region

#Region "DeleteApplicant Handling"

    ''' <summary>
    ''' Defines constant for fixed size of the DeleteApplicant Request MOD4DEL Parms.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DeleteApplicantRequestParms
        ''' <summary>
        ''' 3 for DiNo, 6 for ApplicantID, 1 commit flag and 20 filler: 3 + 6 + 1 + 20 = 30, also
        ''' used as the builder's initial capacity.
        ''' </summary>
        Public Const BUFFERSIZE As Integer = 30
        Public Property DiNo As String
        Public Property ApplicantID As String
        Public Property CommitDelete As Boolean
        Private Property RFU As String = Space(20)

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(dist As String, appID As String, commitDelete As Boolean)
            Me.DiNo = dist
            Me.ApplicantID = appID

            Me.CommitDelete = commitDelete
        End Sub

        ''' <summary>
        ''' Converts the DeleteApplicantRequestParms object to a string buffer.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder(BUFFERSIZE)
            Dim retval As String = String.Empty
            ' An exception while rendering yields an empty string, which DeleteApplicant sends
            ' without a blank check.
            Try
                With sb
                    .Append(GetFixedLengthString(Me.DiNo, 3, "0"c, False))
                    .Append(GetFixedLengthString(Me.ApplicantID, 6, "0"c, False))
                    .Append(BooleanToHPYesNo(Me.CommitDelete))
                    .Append(Me.RFU)
                    retval = .ToString
                End With 'sb
            Catch ex As Exception
            Finally
            End Try

            Return retval
        End Function

    End Class

    ''' <summary>
    ''' Defines constant for fixed size of the DeleteApplicant Request MOD4DEL Info.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DeleteApplicantRequestResult
        ''' <summary>
        ''' On success, ErrorInfo is empty and UpdateInfo holds the parsed records. On failure,
        ''' ErrorInfo holds the trimmed reply text and UpdateInfo is Nothing.
        ''' </summary>
        Public Property Succeeded As Boolean
        Public Property ErrorInfo As String
        Public Property UpdateInfo As DeleteApplicantRequestInfo()

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(sucess As Boolean, errorInfo As String, updateInfo As DeleteApplicantRequestInfo())
            Me.Succeeded = sucess
            Me.ErrorInfo = errorInfo
            Me.UpdateInfo = updateInfo
        End Sub
    End Class

    ''' <summary>
    ''' Defines the DeleteApplicant processing result.
    ''' </summary>
    Public Class DeleteApplicantRequestInfo
        Private _buffer As String
        Private _datasetName As String
        Private _currCapacityOfFile As String
        Private _noOfFromSSNRecsToTouch As String
        Private _didCapacityErrorOccur As Boolean
        Private _ErrorInfo As String

        ''' <summary>
        ''' Same minimum length and field offsets as NewHireRequestInfo; FromString below slices the
        ''' reply the same way.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 135 'Mod4Del
        Private Shared ReadOnly _RFU As String = Space(100)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Gets or sets ResultInfo.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ErrorInfo As String
            Get
                Return _ErrorInfo
            End Get
            Set(value As String)
                _ErrorInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets CurrCapacityOfFile as Integer.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property CurrCapacityOfFileInt As Integer
            Get
                Return SafeString2Integer(_currCapacityOfFile)
            End Get
        End Property

        Public ReadOnly Property NoOfSSNRecsToTouchInt As Integer
            Get
                Return SafeString2Integer(_noOfFromSSNRecsToTouch)
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets CurrCapacityOfFile as String.
        ''' </summary>
        Public Property CurrCapacityOfFile As String
            Get
                Return _currCapacityOfFile
            End Get
            Set(value As String)
                _currCapacityOfFile = value
            End Set
        End Property

        Public Property DatasetName As String
            Get
                Return _datasetName
            End Get
            Set(value As String)
                _datasetName = value
            End Set
        End Property

        Public Property DidCapacityErrorOccur As Boolean
            Get
                Return _didCapacityErrorOccur
            End Get
            Set(value As Boolean)
                _didCapacityErrorOccur = value
            End Set
        End Property

        Public Property NoOfFromSSNRecsToTouch As String
            Get
                Return _noOfFromSSNRecsToTouch
            End Get
            Set(value As String)
                _noOfFromSSNRecsToTouch = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets Buffer.
        ''' The string is sized to store all of the information
        ''' in the class.  It is advised not to use the
        ''' Buffer Property to modify any of the constituent values.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Buffer As String
            Get

                Return _buffer
            End Get
        End Property

        ''' <summary>
        ''' Instantiates an DeleteApplicantRequestInfo object from a string
        ''' </summary>
        ''' <param name="theBuffer">A string buffer from which to extract object data.</param>
        ''' <returns>An DeleteApplicantRequestInfo object containing the data from theBuffer.</returns>
        ''' <remarks></remarks>
        Public Shared Function FromString(theBuffer As String) As DeleteApplicantRequestInfo
            Dim theInfo As New DeleteApplicantRequestInfo

            ' Blank input, or input shorter than 135 characters, gives an empty instance whose
            ' Buffer is Nothing.
            If String.IsNullOrEmpty(Trim(theBuffer)) Then Return theInfo
            If theBuffer.Length < DeleteApplicantRequestInfo.BUFFERSIZE Then Return theInfo

            theInfo._buffer = theBuffer

            theInfo._datasetName = theBuffer.Substring(0, 18)
            theInfo._currCapacityOfFile = theBuffer.Substring(18, 8)
            theInfo._noOfFromSSNRecsToTouch = theBuffer.Substring(26, 8)
            theInfo._didCapacityErrorOccur = HPYesNoToBoolean(theBuffer.Substring(34, 1))
            Return theInfo
        End Function

        ''' <summary>
        ''' Instantiates an array of DeleteApplicantRequestInfo from a string array.
        ''' </summary>
        ''' <param name="theBuffers">An array of string buffers from which to extract object data.</param>
        ''' <returns>An array of DeleteApplicantRequestInfo objects containing the data from theBuffers.</returns>
        ''' <remarks></remarks>
        Public Shared Function FromStringArray(theBuffers As String()) As DeleteApplicantRequestInfo()


            If theBuffers Is Nothing Then Return Nothing
            ' One entry per input buffer at the same index; an empty input array gives a
            ' zero-length result.
            Dim theInfos(theBuffers.Length - 1) As DeleteApplicantRequestInfo
            Dim i As Integer = 0
            For Each theBuffer In theBuffers
                theInfos(i) = DeleteApplicantRequestInfo.FromString(theBuffer)
                i += 1
            Next
            Return theInfos
        End Function

    End Class

    ''' <summary>
    ''' Temporary objects to store the results of any DeleteApplicantRequest call
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _DeleteApplicantResult As DeleteApplicantRequestResult

    ''' <summary>
    ''' Same request cycle as AddNewHire, but with option "04", no result-list update and no blank
    ''' check before sending. Returns Nothing on a timeout or when a status "03" reply has no
    ''' records.
    ''' </summary>
    Public Shared Function DeleteApplicant(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy, parms As DeleteApplicantRequestParms) As DeleteApplicantRequestResult

        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        Dim aParm As String = parms.ToString

        With EntryPoint._SCB
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            .SuppressStatus = False
            AddHandler .NotifyReceiveComplete, AddressOf ProcessDeleteApplicant
            AddHandler .NotifyServerTimeout, AddressOf HandleTimeout
        End With

        ' The flag is raised only after the handlers are attached; the result is cleared so a
        ' timeout returns Nothing rather than an earlier call's result.
        ApplicantManager._IsProcessing = True
        ApplicantManager._DeleteApplicantResult = Nothing

        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "17", "04", "00", "N", aParm))

        ' Cleared by ProcessDeleteApplicant on any reply for command "17" option "04", or by
        ' HandleTimeout.
        While ApplicantManager._IsProcessing = True
            Application.DoEvents()
        End While

        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessDeleteApplicant
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        EntryPoint._mainForm.DisplayStatus(Nothing)
        Return ApplicantManager._DeleteApplicantResult
    End Function

    ''' <summary>
    ''' Mirrors ProcessAddNewHire for option "04": records are parsed on status "03", any other
    ''' status becomes a failure with the trimmed reply text, and the flag is cleared either way.
    ''' </summary>
    Private Shared Sub ProcessDeleteApplicant(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim buffer() As String = Nothing
        Select Case MH.strCmd
            Case "17"
                Select Case MH.strOption
                    Case "04"
                        Select Case MH.strStatus
                            Case "03"
                                buffer = EntryPoint._SCB.Records
                                ' Exits only the status Select, so the handlers are still removed
                                ' and the flag is still cleared.
                                If buffer Is Nothing OrElse buffer(LBound(buffer)) Is Nothing Then Exit Select

                                Dim theInfos As DeleteApplicantRequestInfo() =
                                    DeleteApplicantRequestInfo.FromStringArray(modGlobal.SplitRecords(buffer, DeleteApplicantRequestInfo.BUFFERSIZE))
                                ApplicantManager._DeleteApplicantResult = New DeleteApplicantRequestResult(True, String.Empty, theInfos)
                            Case Else
                                ApplicantManager._DeleteApplicantResult = New DeleteApplicantRequestResult(False, Trim(strInfo), Nothing)
                        End Select
                        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessDeleteApplicant
                        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
                        ApplicantManager._IsProcessing = False
                End Select
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Handles any timeouts that may occur during processing.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        ' Detaches the odometer receive handler, the PERPAY process-command handler and itself,
        ' each in its own Try so one failure doesn't skip the rest. It then clears the flag so the
        ' running wait loop returns its result field as it stands. The new-hire and delete receive
        ' handlers are removed by their callers after the wait loop ends.
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetApplicantOdometerInfo
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessAddApplicantPERPAYRecordProcessCommand
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        ApplicantManager._IsProcessing = False
    End Sub

End Class
