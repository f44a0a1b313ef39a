' Fetches two fixed-width option records from a server through a socket proxy and exposes them as
' structures that read flags at fixed character offsets. Each fetch pre-fills a shared result with
' spaces, attaches its reply handler and HandleTimeout to the shared _SCB callback, sends a
' command, and pumps Windows messages until _IsSearching is cleared. It then detaches both
' handlers and returns the shared result. Both fetches share one busy flag and keep their results
' in shared fields, so one fetch must finish before the next starts.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Public NotInheritable Class ProgramOptionManager
    ''' <summary>
    ''' Cache per district, filled on first request and never cleared, so a blank record left by a
    ''' timeout or a failed reply is cached and returned like a real one.
    ''' </summary>
    Private Shared _PP0002MiscParmsDictionary As New Dictionary(Of String, PP0002_MISC_PARMS)
    ''' <summary>
    ''' Goes to the server only for a district not yet in the cache; later calls with the same key
    ''' return the stored structure. A Nothing district makes the dictionary lookup throw.
    ''' </summary>
    Public Shared Function GetCurrentPP0002MiscParms(ByVal theDistrict As String) As PP0002_MISC_PARMS
        If Not _PP0002MiscParmsDictionary.ContainsKey(theDistrict) Then
            Dim thePP0002MiscParms As PP0002_MISC_PARMS = GetPP0002_MISC_PARMS(_MySocketProxy, theDistrict)
            _PP0002MiscParmsDictionary.Add(theDistrict, thePP0002MiscParms)
        End If
        Return _PP0002MiscParmsDictionary.Item(theDistrict)
    End Function
    ''' <summary>
    ''' Set before each send and cleared by the reply handler or HandleTimeout; both fetch loops
    ''' spin on it, and IsBusy exposes it.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    Public Shared ReadOnly Property IsBusy As Boolean
        Get
            Return _IsSearching
        End Get
    End Property
    Private Shared _GetPP0002_MISC_PARMSResult As PP0002_MISC_PARMS

    Friend Shared Function GetPP0002_MISC_PARMS(ByRef SearchSocket As TELTANORSocketProxy, ByVal theDist As String) As PP0002_MISC_PARMS

        Dim strInfo As String = theDist
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP0002_MISC_PARMS
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' Command "03" with option "02" carries the district as its info string;
        ' ProcessGetPP0002_MISC_PARMS reacts only to replies with that same command and option.
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim ClientCmdInfo As New ServerCommandInfo(SearchSocket.TaskInfo, "03", "02", "00", "N", strInfo)

        _IsSearching = True
        'Start Search
        _GetPP0002_MISC_PARMSResult = Nothing
        ' Pre-filling with 57 spaces defines the result when no record arrives. AccountClassUnique
        ' then reads a space at offset 10, which is not in "XY", so it returns True, and
        ' MP_OLD_PAY_FLAG returns a space.
        _GetPP0002_MISC_PARMSResult.FromString(Space(PP0002_MISC_PARMS.BUFFERSIZE))
        With SearchSocket
            .CommandInfo = ClientCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Blocks the caller while the message loop delivers socket events; the loop ends only when
        ' a matching reply or a server timeout clears the flag.
        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While

        ' Replies with a status other than 03 or 04 end the wait without detaching anything, so
        ' the caller detaches here as well; the handler may already have done so.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP0002_MISC_PARMS
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Return _GetPP0002_MISC_PARMSResult
    End Function
    ''' <summary>
    ''' Status 03 copies the first record's first 57 characters into the result, and status 04
    ''' leaves the blank pre-filled result. Any status under command 03 option 02 ends the wait.
    ''' </summary>
    Private Shared Sub ProcessGetPP0002_MISC_PARMS(ByVal sender As Object, ByRef MH As MessageHeaderNET,
                                               strInfo As String, ServerReqStatus As ServerRequestStatus)

        Dim Records() As String = Nothing
        Select Case MH.strCmd
            Case "03"
                Select Case MH.strOption
                    Case "02"
                        Select Case MH.strStatus
                            Case "03"
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP0002_MISC_PARMS
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                Records = _SCB.Records
                                If Not Records(LBound(Records)) Is Nothing Then
                                    Try
                                        ' A record shorter than BUFFERSIZE makes Substring throw;
                                        ' the exception is swallowed and the result stays all
                                        ' spaces.
                                        _GetPP0002_MISC_PARMSResult.FromString(Records(0).Substring(0, PP0002_MISC_PARMS.BUFFERSIZE))
                                    Catch ex As Exception
                                    End Try
                                End If
                            Case "04"
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP0002_MISC_PARMS
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                        End Select
                        _IsSearching = False
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Wraps the raw fixed-width misc-parms text; each property slices one character on demand, so
    ''' Value can be replaced without re-parsing.
    ''' </summary>
    Public Structure PP0002_MISC_PARMS
        Private _value As String
        Public ReadOnly Property AccountClassUnique As Boolean
            Get
                Dim result As Boolean = False
                Try
                    ' Reads the flag at offset 10: "N" or a space gives True, "X" or "Y" gives
                    ' False, and a value that is too short or Nothing gives False through the
                    ' catch.
                    Dim theFlag As String = _value.Substring(10, 1)
                    result = Not ("XY".Contains(theFlag))
                Catch ex As Exception

                End Try
                Return result
            End Get
        End Property

        Public Shared ReadOnly BUFFERSIZE As Integer = 57
        Public ReadOnly Property MP_OLD_PAY_FLAG As String
            Get
                Dim result As String
                Try
                    result = _value.Substring(23, 1)
                Catch ex As Exception
                    result = Space(1)
                End Try
                Return result
            End Get
        End Property
        Public Property Value() As String
            Get
                Return _value
            End Get
            Set(ByVal value As String)
                _value = value
            End Set
        End Property

        Public Sub FromString(ByVal theString As String)
            _value = theString
        End Sub

        Public Overrides Function ToString() As String
            Return _value
        End Function
    End Structure
    Private Shared _GetPP02W4Result As PP02W4
    ''' <summary>
    ''' Seven single-character flags at positions 0 to 6, parsed into the public fields each time
    ''' FromString runs.
    ''' </summary>
    Public Structure PP02W4
        Private _value As String
        Public CheckSort1Required As Boolean
        Public PayCodeRequired As Boolean
        Public RetSystemRequired As Boolean
        Public PayScheduleRequired As Boolean
        Public StatDedProfileRequired As Boolean
        Public SUICodeREquired As Boolean
        Public ControlGroupRequired As Boolean
        Public Shared ReadOnly BUFFERSIZE As Integer = 7
        Public Sub New(ByVal theString As String)
            FromString(theString)
        End Sub
        Public ReadOnly Property Value As String
            Get
                Return _value
            End Get
        End Property
        Public Sub FromString(ByVal theString As String)
            _value = theString
            Try
                ' Flags are parsed in order, and the first Substring past the end stops parsing.
                ' For "YN", CheckSort1Required becomes True, PayCodeRequired False, and the other
                ' five keep whatever they held before.
                CheckSort1Required = StrToBoolean(theString.Substring(0, 1), False)
                PayCodeRequired = StrToBoolean(theString.Substring(1, 1), False)
                RetSystemRequired = StrToBoolean(theString.Substring(2, 1), False)
                PayScheduleRequired = StrToBoolean(theString.Substring(3, 1), False)
                StatDedProfileRequired = StrToBoolean(theString.Substring(4, 1), False)
                SUICodeREquired = StrToBoolean(theString.Substring(5, 1), False)
                ControlGroupRequired = StrToBoolean(theString.Substring(6, 1), False)
            Catch ex As Exception

            End Try
        End Sub
        Public Overrides Function ToString() As String
            Return _value
        End Function
        ''' <summary>
        ''' Every call passes False for interpretSpaceAsTrue, so empty or blank input gives False;
        ''' otherwise only "Y" in either case gives True, so "N" or "1" give False.
        ''' </summary>
        Private Shared Function StrToBoolean(ByVal theStr As String, ByVal interpretSpaceAsTrue As Boolean) As Boolean
            Dim result As Boolean = interpretSpaceAsTrue
            If String.IsNullOrEmpty(Trim(theStr)) Then Return result
            result = (theStr.ToUpper = "Y")
            Return result
        End Function
    End Structure
    Friend Shared Function GetPP02W4(ByRef SearchSocket As TELTANORSocketProxy) As PP02W4
        Dim strInfo As String = "00PP02W4"
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP02W4
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim ClientCmdInfo As New ServerCommandInfo(SearchSocket.TaskInfo, "03", "01", "00", "N", strInfo)

        _IsSearching = True
        'Start Search
        _GetPP02W4Result = Nothing
        ' Seven spaces parse to all flags False, which is what the caller gets if no record
        ' arrives; unlike the misc-parms fetch, this result is not cached.
        _GetPP02W4Result.FromString(Space(PP02W4.BUFFERSIZE))
        With SearchSocket
            .CommandInfo = ClientCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP02W4
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Return _GetPP02W4Result
    End Function
    Private Shared Sub ProcessGetPP02W4(ByVal sender As Object, ByRef MH As MessageHeaderNET,
                                               strInfo As String, ServerReqStatus As ServerRequestStatus)

        Dim Records() As String = Nothing
        Select Case MH.strCmd
            Case "03"
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP02W4
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                Records = _SCB.Records
                                If Not Records(LBound(Records)) Is Nothing Then
                                    Try
                                        ' The flags start at offset 9 when IsQDBI() returns True
                                        ' and at offset 8 otherwise. With offset 8, characters 8
                                        ' through 14 of the first record become the seven flags.
                                        Dim startPos As Integer = CInt(IIf(IsQDBI(), 9, 8))
                                        _GetPP02W4Result.FromString(Records(0).Substring(startPos, PP02W4.BUFFERSIZE))
                                    Catch ex As Exception
                                    End Try
                                End If
                            Case "04"
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPP02W4
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                        End Select
                        _IsSearching = False
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Detaches only itself; the reply handler stays attached until the fetch loop removes it after
    ''' the flag is cleared here.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        _IsSearching = False
    End Sub
End Class
