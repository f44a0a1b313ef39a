''' <summary>
''' The server timer callback object registered with TELTANORGlobal.RegisterServerTimerCallBack.
''' While a socket waits for a reply the framework reports how long it has waited; each report is
''' raised again as an event and shown in the main window's status strip.
''' </summary>
Public Class MyServerTimerCallBack
    Implements IServerTimerCallBack

    Public Event ServerTimerTick(ByVal sender As Object, ByVal secondsElapsed As Integer)

    Public Sub STCB_ServerTimerTick(ByVal sender As Object, ByVal secondsElapsed As Integer) Implements IServerTimerCallBack.STCB_ServerTimerTick
        Try
            EntryPoint._mainForm.DisplayStatus("Waiting for the server: " & secondsElapsed.ToString & " s")
        Catch ex As Exception
        End Try
        RaiseEvent ServerTimerTick(sender, secondsElapsed)
    End Sub
End Class
