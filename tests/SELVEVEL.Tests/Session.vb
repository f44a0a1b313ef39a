Imports System.Threading
Imports StandInServer

''' <summary>
''' One run of the program for all tests: the stand-in server in this process on a free loopback
''' port, over a fresh copy of its data, and EntryPoint.main on a UI thread of its own, as the
''' README's start command runs them. Tests run their steps on that thread through Ui.
''' </summary>
Public Class Session
    Implements IDisposable

    Public Shared ReadOnly Property Port As Integer
    Private Shared _ui As Thread
    Private Shared _failure As Exception

    Public Sub New()
        If _ui IsNot Nothing Then Return
        Dim data As String = IO.Path.Combine(IO.Path.GetTempPath(), "selvevel-data-" & Guid.NewGuid().ToString("N"))
        CopyFolder(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"), data)
        DataStore.Folder = data
        ' The program's local copies of master files from an earlier run would not match this data.
        Dim local As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TELTANOR", "JSMITH")
        If IO.Directory.Exists(local) Then IO.Directory.Delete(local, True)
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        _Port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Call New CommandServer(Net.IPAddress.Loopback, _Port).Start()

        Dim shown As New ManualResetEvent(False)
        _ui = New Thread(Sub()
                             ' The test runner's context must not flow in: WinForms installs its own on this thread.
                             SynchronizationContext.SetSynchronizationContext(Nothing)
                             Try
                                 ' EntryPoint's module init (it creates the main window) must run on this thread,
                                 ' so no other thread touches EntryPoint before this.
                                 Dim main As Form = SELVEVEL.EntryPoint._mainForm
                                 AddHandler main.Shown, Sub() shown.Set()
                                 SELVEVEL.EntryPoint.main(New String() {"PORT=" & _Port, "USER=JSMITH"})
                             Catch ex As Exception
                                 _failure = ex
                                 shown.Set()
                             End Try
                         End Sub) With {.IsBackground = True, .Name = "UI"}
        _ui.SetApartmentState(ApartmentState.STA)
        _ui.Start()
        ' Nothing touches the UI thread's windows until the main window has shown.
        Dim done As Boolean = shown.WaitOne(TimeSpan.FromSeconds(90))
        If _failure IsNot Nothing Then Throw New Exception("The start failed", _failure)
        If Not done Then Throw New TimeoutException("The main window did not show")
    End Sub

    Private Shared Sub CopyFolder(ByVal source As String, ByVal target As String)
        IO.Directory.CreateDirectory(target)
        For Each f As String In IO.Directory.GetFiles(source)
            IO.File.Copy(f, IO.Path.Combine(target, IO.Path.GetFileName(f)))
        Next
        For Each d As String In IO.Directory.GetDirectories(source)
            CopyFolder(d, IO.Path.Combine(target, IO.Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>Runs a test's steps on the program's UI thread, where the socket's replies arrive.</summary>
    Public Shared Sub Ui(ByVal steps As Action)
        Dim err As Exception = Nothing
        Dim call_ As IAsyncResult = SELVEVEL.EntryPoint._mainForm.BeginInvoke(New Action(Sub()
                                                                                       Try
                                                                                           steps()
                                                                                       Catch ex As Exception
                                                                                           err = ex
                                                                                       End Try
                                                                                   End Sub))
        ' A step that never returns (a dialog left open, a reply that never comes) fails its test.
        If Not call_.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(120)) Then Throw New TimeoutException("The steps did not end on the UI thread")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Runs steps on the UI thread while every message box or dialog that they open is answered with
    ''' the given result (the first button when Nothing); returns the texts of what was shown.
    ''' </summary>
    Public Shared Function Answering(ByVal steps As Action, Optional ByVal answer As DialogResult = DialogResult.None) As List(Of String)
        Dim seen As New List(Of String)
        Ui(Sub()
               Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
               Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
               AddHandler t.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                          If f.Modal AndAlso Not before.Contains(f) Then
                                              seen.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                              f.DialogResult = If(answer = DialogResult.None, DialogResult.OK, answer)
                                              f.Close()
                                          End If
                                      Next
                                  End Sub
               t.Start()
               Try
                   steps()
               Finally
                   t.Stop()
               End Try
           End Sub)
        Return seen
    End Function

    ''' <summary>Ends the program's message loop, so that its thread ends before the test process does.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SELVEVEL.EntryPoint._mainForm.BeginInvoke(New Action(Sub()
                                                                TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.CloseAll()
                                                                Application.ExitThread()
                                                            End Sub))
        _ui.Join(TimeSpan.FromSeconds(10))
    End Sub
End Class

<CollectionDefinition("app")>
Public Class AppCollection
    Implements ICollectionFixture(Of Session)
End Class
