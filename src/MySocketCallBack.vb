''' <summary>
''' The socket callback object handed to the framework (TELTANORGlobal.RegisterSocketCallBack or
''' TELTANORSocketProxy.GetAdditionalSocket). Each framework notification is raised again as an
''' event, so the program's handlers can be attached with Handles or AddHandler. When Caching is
''' CACHE_RECORDS, the data of every reply is kept in Records until ResetRecords is called.
''' </summary>
Public Class MySocketCallBack
    Implements ISocketCallBack

    Public Enum CACHING_MODE
        CACHE_RECORDS = 0
        NO_CACHING = 1
    End Enum

    Public Event NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Public Event NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Public Event NotifyServerTimeout(ByVal sender As Object)
    Public Event NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String)

    Private _Caching As CACHING_MODE = CACHING_MODE.NO_CACHING
    Private _SuppressStatus As Boolean = False
    Private _Records As New List(Of String)

    Public Property Caching() As CACHING_MODE
        Get
            Return _Caching
        End Get
        Set(ByVal value As CACHING_MODE)
            _Caching = value
        End Set
    End Property

    ''' <summary>
    ''' When False, the progress of a request is shown in the main window's status strip.
    ''' </summary>
    Public Property SuppressStatus() As Boolean
        Get
            Return _SuppressStatus
        End Get
        Set(ByVal value As Boolean)
            _SuppressStatus = value
        End Set
    End Property

    ''' <summary>
    ''' One entry per reply that carried data, in the order received. With nothing cached it is an
    ''' array of one Nothing entry, which is what the callers test for "no records".
    ''' </summary>
    Public ReadOnly Property Records() As String()
        Get
            If _Records.Count = 0 Then Return New String(0) {}
            Return _Records.ToArray
        End Get
    End Property

    Public Sub ResetRecords()
        _Records.Clear()
    End Sub

    ''' <summary>
    ''' Status 04 and 05 replies carry a message, not records, so they are never cached.
    ''' </summary>
    Private Sub CacheRecord(ByVal MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String)
        If _Caching <> CACHING_MODE.CACHE_RECORDS Then Exit Sub
        If String.IsNullOrEmpty(strInfo) Then Exit Sub
        If MH.strStatus = "04" OrElse MH.strStatus = "05" Then Exit Sub
        _Records.Add(strInfo)
    End Sub

    Private Sub ShowStatus(ByVal text As String)
        If _SuppressStatus Then Exit Sub
        Try
            EntryPoint._mainForm.DisplayStatus(text)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SCB_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Implements ISocketCallBack.SCB_NotifyProcessCommand
        CacheRecord(MH, strInfo)
        If _Caching = CACHING_MODE.CACHE_RECORDS Then ShowStatus("Receiving data from server: " & _Records.Count.ToString & " block(s)")
        RaiseEvent NotifyProcessCommand(sender, MH, strInfo, ServerReqStatus)
    End Sub

    ''' <summary>
    ''' The final reply came to SCB_NotifyProcessCommand first, which cached its records.
    ''' </summary>
    Public Sub SCB_NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Implements ISocketCallBack.SCB_NotifyReceiveComplete
        If _Caching = CACHING_MODE.CACHE_RECORDS Then ShowStatus("Server request complete: " & _Records.Count.ToString & " block(s)")
        RaiseEvent NotifyReceiveComplete(sender, MH, strInfo, ServerReqStatus)
    End Sub

    Public Sub SCB_NotifyServerTimeout(ByVal sender As Object) Implements ISocketCallBack.SCB_NotifyServerTimeout
        ShowStatus("Server timed out")
        RaiseEvent NotifyServerTimeout(sender)
    End Sub

    Public Sub SCB_NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String) Implements ISocketCallBack.SCB_NotifyErrorInfo
        ShowStatus("Server error " & lngErrorNum.ToString & ": " & strErrorInformation)
        RaiseEvent NotifyErrorInfo(sender, lngErrorNum, strErrorInformation)
    End Sub

End Class
