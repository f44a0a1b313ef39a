' Stand-in for the maker's TELTANORSystem framework: the callback interfaces that the program's callback objects implement.
Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Receives a socket's replies. The socket proxy calls these on the UI thread, after SendCommand has returned.
    ''' SCB_NotifyProcessCommand gets every reply (status "01" partial, "02" more to come, and the final one);
    ''' SCB_NotifyReceiveComplete then gets the reply that ends the request as well ("03" records/success, "04"
    ''' no data or failure with a message in strInfo, "05" and up: other endings with a message).
    ''' strInfo holds the reply's records (MH.strNum_Recs records of MH.strRec_Size characters each) or its message.
    ''' </summary>
    Public Interface ISocketCallBack
        Sub SCB_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Sub SCB_NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ''' <summary>No reply arrived within the socket's timeout after a SendCommand.</summary>
        Sub SCB_NotifyServerTimeout(ByVal sender As Object)
        ''' <summary>The connection failed or was lost; lngErrorNum is the socket error code (0 when none).</summary>
        Sub SCB_NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String)
    End Interface

    ''' <summary>
    ''' Called once a second, on the UI thread, while a socket waits for a reply.
    ''' </summary>
    Public Interface IServerTimerCallBack
        Sub STCB_ServerTimerTick(ByVal sender As Object, ByVal secondsElapsed As Integer)
    End Interface

    ''' <summary>
    ''' Called on the UI thread when a socket connects to or loses the server, with a text saying which.
    ''' </summary>
    Public Interface IClientServerStatusCallBack
        Sub SSCB_ServerStatusChanged(ByVal sender As Object, ByVal statusText As String)
    End Interface

    ''' <summary>
    ''' Receives the XDS (master files and settings) replies, on the UI thread.
    ''' </summary>
    Public Interface IXDSCallBack
        Sub XDS_CB_BadSessionID(ByVal sender As Object)
        Sub XDS_CB_DoneGettingMF(ByVal sender As Object)
        Sub XDS_CB_DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
        Sub XDS_CB_DoneUpdatingSettings(ByVal sender As Object)
        Sub XDS_CB_MFStatus(ByVal sender As Object, ByVal currFileName As String)
        Sub XDS_CB_RequestSettingsStatus(ByVal sender As Object)
    End Interface

    ''' <summary>
    ''' A master-file record class. QSSXDSProxy builds records from the server's fixed-width text with the
    ''' class's FromString(record, serverDataType) (Shared or instance, found by name) and reads key fields
    ''' by property or field name.
    ''' </summary>
    Public Interface IMasterfileRetriever
    End Interface

End Namespace
