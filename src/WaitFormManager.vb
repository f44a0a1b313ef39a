''' <summary>
''' The waitform class is used to control the timing of calling the form from the user interface.
''' </summary>
''' <remarks></remarks>
Public Class WaitFormManager
    ''' <summary>
    ''' Declare the global backgroundworker to make means of adding and removing routines at will
    ''' </summary>
    Private Shared WithEvents BW As New System.ComponentModel.BackgroundWorker

    Private Shared T As System.Threading.Thread
    ''' <summary>
    ''' Instance of the wait form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _waitForm As New frmWait
    ''' <summary>
    ''' Show the wait form message before the form is called.
    ''' The string is a must give the user some idea what is happeneing.
    ''' </summary>
    ''' <param name="theMessage"></param>
    ''' <remarks></remarks>
    Friend Shared Sub ShowWaitForm(ByVal theMessage As String)
        'sets the text for notify window
        frmWait.WaitMessage = theMessage
        ' Shown at once: the caller's work that follows holds the UI thread, and the worker's
        ' completion would only run after it, once CloseWaitForm has already hidden the form.
        ShowtheForm()
    End Sub
    ''' <summary>
    ''' kills (closes) the wait form. 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub CloseWaitForm()
        ' Hide rather than Close, because closing a form opened with Show disposes it. The
        ' single shared instance could then not be shown again.
        _waitForm.Hide()
    End Sub
    ''' <summary>
    ''' Displays the wait form, this is the only place where the form is called.
    ''' SHOW FORM: Shows wait form
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub ShowtheForm()
        _waitForm.Show()
        ' Painted now, before the UI thread is busy.
        _waitForm.Refresh()
    End Sub
    ''' <summary>
    ''' If the background worker returns then the form will show
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Shared Sub BW_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW.RunWorkerCompleted
        ' RunWorkerCompleted is raised through the context captured by RunWorkerAsync. Calling
        ' ShowWaitForm from the UI thread keeps Show on that thread.
        ShowtheForm()
    End Sub

End Class
