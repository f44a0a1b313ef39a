' LinkNode is a tree node whose fields come from one fixed-width, 160-character server record.
' FromString slices a record into its fields, and each setter passes its value through
' GetFixedLengthString with the same width as its slice. RetrieveAll sends one request through a
' socket proxy and then pumps window messages. It keeps doing so until the receive-complete
' callback or the timeout callback clears the shared flags _IsSearching and _IsProcessing. The
' receive callback cuts the cached buffers into records with SplitRecords and parses each one. The
' flags and results are shared, so a second retrieval started before the first returns would
' overwrite them.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSnetBase.TELTANORSocketProxy
Imports TELTANORSystem.QSSnetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

<Serializable()> Public Class LinkNode
    Inherits System.Windows.Forms.TreeNode
    ''' <summary>
    ''' _IsSearching is True from the request until either callback fires, and _IsProcessing is True
    ''' while the reply is parsed. RetrieveAll waits on both of them, one after the other.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    Private Shared _IsProcessing As Boolean
    ''' <summary>
    ''' Reset to Nothing before each request, and it stays Nothing when the reply has no records or
    ''' the server times out.
    ''' </summary>
    Private Shared _SearchResults As LinkNode()

    Private _RecordType As String
    Private _MasterFileID As String
    Private _Description As String
    Private _Version As String
    Private _Category_1 As String
    Private _Category_2 As String
    Private _Category_3 As String
    Private _Category_RFU As String
    Private _ModuleOrTaskFlag As String
    Private _ModuleOrTaskName As String
    Private _SecurityFlag As String
    Private _TitleBarDescription As String
    ''' <summary>
    ''' Both (0) is the default until a caller assigns another mode.
    ''' </summary>
    Private _EmployeeApplicantMode As EmployeeApplicantDataFormAccess = EmployeeApplicantDataFormAccess.Both
    Private _AdditionalRFU As String
    Private _enabled As Boolean = True
    Private _writable As Boolean = True
    Private _HotKey As KeyCombination = Nothing
    Private _RequiresLogging As Boolean = True
    Public Property Writable() As Boolean
        Get
            Return _writable
        End Get
        Set(ByVal Value As Boolean)
            _writable = Value
        End Set
    End Property
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal Value As Boolean)
            _enabled = Value
        End Set
    End Property
    Public Property EmployeeApplicantMode() As EmployeeApplicantDataFormAccess
        Get
            Return _EmployeeApplicantMode
        End Get
        Set(ByVal Value As EmployeeApplicantDataFormAccess)
            _EmployeeApplicantMode = Value
        End Set
    End Property
    Public Property ModuleOrTaskFlag() As String
        Get
            Return _ModuleOrTaskFlag
        End Get
        Set(ByVal Value As String)
            _ModuleOrTaskFlag = Value
        End Set
    End Property
    Public Property ModuleOrTaskName() As String
        Get
            Return _ModuleOrTaskName
        End Get
        Set(ByVal Value As String)
            _ModuleOrTaskName = Value
        End Set
    End Property
    Public Property TitleBarDescription() As String
        Get
            Return _TitleBarDescription
        End Get
        Set(ByVal Value As String)
            _TitleBarDescription = Value
        End Set
    End Property
    Public Property HotKey() As KeyCombination
        Get
            Return _HotKey
        End Get
        Set(ByVal Value As KeyCombination)
            _HotKey = Value
        End Set
    End Property
    Public Property AdditionalRFU() As String
        Get
            Return _AdditionalRFU
        End Get
        Set(ByVal Value As String)
            _AdditionalRFU = GetFixedLengthString(Value, 22)
        End Set
    End Property
    Public Property SecurityFlag() As String
        Get
            Return _SecurityFlag
        End Get
        Set(ByVal Value As String)
            _SecurityFlag = GetFixedLengthString(Value, 1)
        End Set
    End Property
    Public ReadOnly Property IsWritable() As Boolean
        Get
            ' The flag is trimmed and compared without regard to case, so " w" and "W" give True.
            ' A blank flag or any other value gives False.
            Dim strFlag As String = Trim(Me.SecurityFlag)
            If String.IsNullOrEmpty(strFlag) Then Return False
            Return strFlag.ToUpper = "W"
        End Get
    End Property
    Public Property Category_RFU() As String
        Get
            Return _Category_RFU
        End Get
        Set(ByVal Value As String)
            _Category_RFU = GetFixedLengthString(Value, 8)
        End Set
    End Property
    Public Property Category_3() As String
        Get
            Return _Category_3
        End Get
        Set(ByVal Value As String)
            _Category_3 = GetFixedLengthString(Value, 4)
        End Set
    End Property
    Public Property Category_2() As String
        Get
            Return _Category_2
        End Get
        Set(ByVal Value As String)
            _Category_2 = GetFixedLengthString(Value, 4)
        End Set
    End Property
    Public Property Category_1() As String
        Get
            Return _Category_1
        End Get
        Set(ByVal Value As String)
            _Category_1 = GetFixedLengthString(Value, 4)
        End Set
    End Property
    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(ByVal Value As String)
            _Version = GetFixedLengthString(Value, 2)
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' The width of 50 matches the Description slice in FromString.
            _Description = GetFixedLengthString(Value, 50)
            'Although you're suppose to be able to serialize the tree node through the Text property,
            'we are unable to de-serialize the text. Therefore, we must use the Description property.
            Me.Text = Trim(_Description)
            Me.Name = Trim(_Description)
        End Set
    End Property
    Public Property MasterFileID() As String
        Get
            Return _MasterFileID
        End Get
        Set(ByVal Value As String)
            _MasterFileID = GetFixedLengthString(Value, 4)
        End Set
    End Property
    Public Property RecordType() As String
        Get
            Return _RecordType
        End Get
        Set(ByVal Value As String)
            _RecordType = GetFixedLengthString(Value, 1)
        End Set
    End Property
    Public Shared Function ShouldLinkNodeBeDisplayed(ByVal theLN As LinkNode) As Boolean
        ' A node is hidden when its trimmed security flag is exactly "X" (case-sensitive, unlike
        ' IsWritable) or its MasterFileID trims to nothing. Passing Nothing throws a
        ' NullReferenceException.
        Return Trim(theLN.SecurityFlag) <> "X" AndAlso Trim(theLN.MasterFileID).Length > 0
    End Function
    Public Shared Function FromString(ByVal buffer As String) As LinkNode
        Dim ln As LinkNode = Nothing
        ' Any length other than exactly BUFFER_LENGTH is rejected before slicing, so every
        ' Substring below stays in range; the furthest one reads up to index 139.
        If buffer.Length <> BUFFER_LENGTH Then Throw New InvalidCastException(String.Format("The buffer length should be exactly {0}", BUFFER_LENGTH))
        ln = New LinkNode
        ' Offsets are zero-based. For example, MasterFileID is characters 1–4 and Description is
        ' characters 5–54. Character 88 and characters 140–159 are not read.
        ln.RecordType = buffer.Substring(0, 1)
        ln.MasterFileID = buffer.Substring(1, 4)
        ln.Description = buffer.Substring(5, 50)
        ln.Version = buffer.Substring(55, 2)
        ln.Category_1 = buffer.Substring(57, 4)
        ln.Category_2 = buffer.Substring(61, 4)
        ln.Category_3 = buffer.Substring(65, 4)
        ln.Category_RFU = buffer.Substring(69, 8)
        ln.ModuleOrTaskFlag = buffer.Substring(77, 1)
        ln.ModuleOrTaskName = buffer.Substring(78, 10)
        ln.TitleBarDescription = buffer.Substring(89, 50)
        ln.AdditionalRFU = buffer.Substring(139, 1)
        ' The security flag is not part of the record, so it is set from an empty string here
        ' rather than from the buffer.
        ln.SecurityFlag = ""

        Return ln
    End Function
    ''' <summary>
    ''' The length of one record, also used by ProcessLinkNodeRetrieval as the slice width passed to
    ''' SplitRecords.
    ''' </summary>
    Friend Shared ReadOnly BUFFER_LENGTH As Integer = 160
    ''' <summary>
    ''' Blocks the caller while DoEvents keeps the UI responding, until the server replies or times
    ''' out. It returns the parsed nodes, or Nothing when there are no records or on timeout. As a
    ''' side effect, it replaces SearchSocket's TaskInfo.
    ''' </summary>
    Protected Friend Shared Function RetrieveAll(ByRef SearchSocket As TELTANORSocketProxy) As LinkNode()
        Dim strBuffer As String = " "

        ' Caching must be on before sending, because ProcessLinkNodeRetrieval reads the reply from
        ' _SCB.Records and not from its strInfo argument.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        ' ProcessLinkNodeRetrieval detaches the receive handler, and HandleTimeout detaches both
        ' handlers.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessLinkNodeRetrieval
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' The flags and results are reset before SendCommand, so a callback raised during the send
        ' still ends the wait and its results are not wiped afterwards.
        _IsSearching = True
        _SearchResults = Nothing
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPTA", "GENERAL")
        ' The request payload is a single space.
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "10", "01", "00", "N", strBuffer))

        ' The first wait ends when either callback clears _IsSearching.
        Do While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        Loop

        ' The second wait covers parsing, which also calls DoEvents, so the array is not returned
        ' half-built.
        Do While _IsProcessing
            'Wait until done processing
            System.Windows.Forms.Application.DoEvents()
        Loop


        Return _SearchResults
    End Function
    ''' <summary>
    ''' Ends both waits in RetrieveAll; since nothing was stored in _SearchResults, the caller gets
    ''' Nothing. Each RemoveHandler has its own Try, so a failure on the first does not skip the
    ''' second.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessLinkNodeRetrieval
        Catch ex As Exception
            'just ignore it if it didn't remove it
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
            'just ignore it if it didn't remove it
        End Try
        _IsSearching = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Server timed out")
    End Sub
    Private Shared Sub ProcessLinkNodeRetrieval(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim Precord() As String
        Dim rm() As String

        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessLinkNodeRetrieval
        ' _IsProcessing is raised before _IsSearching is lowered. In the other order, RetrieveAll
        ' could leave its first loop, find both flags False and return before parsing starts.
        _IsProcessing = True
        _IsSearching = False
        Precord = _SCB.Records
        ' An empty first buffer slot means the server sent nothing, so _SearchResults stays
        ' Nothing.
        If Precord(LBound(Precord)) Is Nothing Then
            'No records found in the database
            _IsProcessing = False
            Exit Sub
        End If
        rm = LinkNode.SplitRecords(Precord, LinkNode.BUFFER_LENGTH)
        ' No slot kept is no records, as above.
        If rm Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        Application.DoEvents()
        ' Starts with one slot and grows by one per record through ReDim Preserve, so it ends with
        ' as many entries as rm. The indices line up because rm is zero-based.
        _SearchResults = New LinkNode(0) {}
        For i As Integer = LBound(rm) To UBound(rm)
            ReDim Preserve _SearchResults(i)
            Application.DoEvents()
            _SearchResults(i) = LinkNode.FromString(rm(i))
        Next
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Cuts each buffer into RecordLen-wide slices and keeps those whose first character is neither
    ''' a space nor "0". It returns Nothing when no slice is kept. Mid$ is 1-based, hence k starts
    ''' at 1. Example with RecordLen 160: a 480-character buffer gives J = 0..2 and slices at k = 1,
    ''' 161 and 321. If the slice at 161 begins with a space, two records are returned.
    ''' </summary>
    Private Shared Function SplitRecords(ByVal RecordBuffers() As String, ByVal RecordLen As Integer) As String()
        Dim I As Integer, J As Integer
        Dim k As Integer
        Dim RecCount As Integer
        Dim Results As String()

        RecCount = 0
        Results = Nothing

        For I = LBound(RecordBuffers) To UBound(RecordBuffers)
            k = 1
            ' CInt rounds the quotient, with halves going to even. A 240-character buffer gives
            ' 1.5, which becomes 2 slices, the second only 80 characters long. A 400-character
            ' buffer gives 2.5, which also becomes 2.
            For J = 0 To CInt(RecordBuffers(I).Length / RecordLen) - 1
                If Mid$(RecordBuffers(I), k, 1) <> " " AndAlso Mid$(RecordBuffers(I), k, 1) <> "0" Then
                    'Must differentiate between chr$(0) and 0
                    RecCount += 1
                    ReDim Preserve Results(RecCount - 1)
                    Results(RecCount - 1) = Mid$(RecordBuffers(I), k, RecordLen)
                End If
                k = k + RecordLen
            Next
        Next I
        Return Results
    End Function


    ''' <summary>
    ''' Extends TreeNode.Clone, which knows nothing of these fields. Each value goes back through
    ''' its setter, so the Description assignment replaces the Text copied just above with the
    ''' trimmed description and also resets Name.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim cln As LinkNode = DirectCast(MyBase.Clone(), LinkNode)
        cln.Text = Me.Text
        cln.EmployeeApplicantMode = Me.EmployeeApplicantMode
        cln.RecordType = Me.RecordType
        cln.MasterFileID = Me.MasterFileID
        cln.Description = Me.Description
        cln.Version = Me.Version
        cln.Category_1 = Me.Category_1
        cln.Category_2 = Me.Category_2
        cln.Category_3 = Me.Category_3
        cln.Category_RFU = Me.Category_RFU
        cln.SecurityFlag = Me.SecurityFlag
        cln.ToolTipText = Me.ToolTipText
        cln.TitleBarDescription = Me.TitleBarDescription
        cln.ModuleOrTaskFlag = Me.ModuleOrTaskFlag
        cln.ModuleOrTaskName = Me.ModuleOrTaskName
        cln.AdditionalRFU = Me.AdditionalRFU
        cln.HotKey = Me.HotKey
        cln.Enabled = Me.Enabled
        cln.Writable = Me.Writable
        Return cln

    End Function
    ''' <summary>
    ''' Returns Description as stored, untrimmed, whereas Text holds the trimmed form.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Description
    End Function
    ''' <summary>
    ''' The shared forms return False for Nothing. The flag must match exactly, with no trimming or
    ''' case folding.
    ''' </summary>
    Public Shared Function IsModule(ByVal LN As LinkNode) As Boolean
        If LN Is Nothing Then Return False
        Return LN.ModuleOrTaskFlag = "M"
    End Function
    Public Shared Function IsTask(ByVal LN As LinkNode) As Boolean
        If LN Is Nothing Then Return False
        Return LN.ModuleOrTaskFlag = "T"
    End Function
    Public Shared Function IsModuleOrTask(ByVal LN As LinkNode) As Boolean
        Return LN.IsModule Or LN.IsTask
    End Function
    Public Function IsModule() As Boolean
        Return Me.ModuleOrTaskFlag = "M"
    End Function
    Public Function IsTask() As Boolean
        Return Me.ModuleOrTaskFlag = "T"
    End Function
    Public Function IsModuleOrTask() As Boolean
        Return Me.IsModule Or Me.IsTask
    End Function
    ''' <summary>
    ''' Both = 0 is the field's initial value.
    ''' </summary>
    Public Enum EmployeeApplicantDataFormAccess
        Both = 0
        EmployeeOnly = 1
        ApplicantOnly = 2
    End Enum
End Class
