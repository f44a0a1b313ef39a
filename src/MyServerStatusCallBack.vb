''' <summary>
''' The client/server status callback object registered with
''' TELTANORGlobal.RegisterClientServerStatusCallBack. Each change of a connection's status is
''' raised again as an event and shown in the main window's status strip.
''' </summary>
Public Class MyServerStatusCallBack
    Implements IClientServerStatusCallBack

    Public Event ServerStatusChanged(ByVal sender As Object, ByVal statusText As String)

    Public Sub SSCB_ServerStatusChanged(ByVal sender As Object, ByVal statusText As String) Implements IClientServerStatusCallBack.SSCB_ServerStatusChanged
        Try
            EntryPoint._mainForm.DisplayStatus(statusText)
        Catch ex As Exception
        End Try
        RaiseEvent ServerStatusChanged(sender, statusText)
    End Sub
End Class
