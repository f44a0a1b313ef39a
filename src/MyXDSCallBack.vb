''' <summary>
''' The XDS callback object registered with TELTANORGlobal.RegisterXDSCallBack. Each IXDSCallBack
''' method is raised again as an event of the same meaning.
''' </summary>
Public Class MyXDSCallBack
    Implements IXDSCallBack

    ''' <summary>
    ''' Each event passes on the framework's sender unchanged, and raising one with no handler
    ''' attached does nothing.
    ''' </summary>
    Public Event BadSessionID(ByVal sender As Object)
    Public Event DoneGettingMF(ByVal sender As Object)
    Public Event DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
    Public Event DoneUpdatingSettings(ByVal sender As Object)
    Public Event MFStatus(ByVal sender As Object, ByVal currFileName As String)
    Public Event RequestSettingsStatus(ByVal sender As Object)

    ''' <summary>
    ''' No Try block wraps these raises, so an exception thrown by a handler travels back to the
    ''' framework code that called this method.
    ''' </summary>
    Public Sub XDS_CB_BadSessionID(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_BadSessionID
        RaiseEvent BadSessionID(sender)
    End Sub

    Public Sub XDS_CB_DoneGettingMF(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_DoneGettingMF
        RaiseEvent DoneGettingMF(sender)
    End Sub

    ''' <summary>
    ''' The array reference itself is passed on, so any element a handler changes is changed for the
    ''' later handlers and the framework as well.
    ''' </summary>
    Public Sub XDS_CB_DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET) Implements IXDSCallBack.XDS_CB_DoneGettingSettings
        RaiseEvent DoneGettingSettings(sender, settingsEntry)
    End Sub

    Public Sub XDS_CB_DoneUpdatingSettings(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_DoneUpdatingSettings
        RaiseEvent DoneUpdatingSettings(sender)
    End Sub

    ''' <summary>
    ''' Handlers run synchronously on the calling thread, so a slow handler delays each file status
    ''' report's return.
    ''' </summary>
    Public Sub XDS_CB_MFStatus(ByVal sender As Object, ByVal currFileName As String) Implements IXDSCallBack.XDS_CB_MFStatus
        RaiseEvent MFStatus(sender, currFileName)
    End Sub

    Public Sub XDS_CB_RequestSettingsStatus(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_RequestSettingsStatus
        RaiseEvent RequestSettingsStatus(sender)
    End Sub
End Class
