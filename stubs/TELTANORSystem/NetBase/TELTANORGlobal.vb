' Stand-in for the maker's TELTANORSystem framework: application-wide state (command line, registered forms and callbacks, icons, progress window).
Imports System.IO
Imports System.Linq

Namespace TELTANORSystem.TELTANORNetBase

    Public Module TELTANORGlobal

        ''' <summary>The command line's KEY=VALUE pairs (keys in any case).</summary>
        Public Property CmdLineDictionary As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Property ApplicationFriendlyName As String = ""
        Public Property MainForm As Form

        Friend ReadOnly SocketCallBacks As New List(Of ISocketCallBack)
        Friend ReadOnly XDSCallBacks As New List(Of IXDSCallBack)
        Friend ReadOnly ServerTimerCallBacks As New List(Of IServerTimerCallBack)
        Friend ReadOnly ClientServerStatusCallBacks As New List(Of IClientServerStatusCallBack)

        Private ReadOnly _icons As New Dictionary(Of String, Icon)(StringComparer.OrdinalIgnoreCase)
        Private _progressIcon As Icon
        Private _progress As TELTANORProgressForm

        ''' <summary>The framework's string resources: the default PORT of the server and the default SID.</summary>
        Public Function GetTELTANORStringRes(ByVal name As String) As String
            Select Case name.ToUpper()
                Case "PORT"
                    Return "47400"
                Case "SID"
                    Return "TELTANOR"
            End Select
            Return ""
        End Function

        ''' <summary>The user's local data folder (created when missing).</summary>
        Public ReadOnly Property TELTANORPathDataQCCUser As String
            Get
                Dim p As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TELTANOR", If(TELTANORClass.UserName, Environment.UserName))
                Directory.CreateDirectory(Path.Combine(p, "Data"))
                Return p
            End Get
        End Property

        Public Sub RegisterMainForm(ByVal theForm As Form)
            MainForm = theForm
        End Sub

        ''' <summary>
        ''' Closing theForm first closes the open data forms through their CloseForm (each may ask to
        ''' save its changes; one whose close is cancelled keeps theForm open), then closes the server
        ''' connections and ends the application. (Application.Exit alone would not ask them: it stops
        ''' at the first form that cancels its closing, such as the hidden wait form.)
        ''' </summary>
        Public Sub RegisterTerminator(ByVal theForm As Form)
            AddHandler theForm.FormClosing, Sub(sender As Object, e As FormClosingEventArgs)
                                                For Each df As IDataForm In Application.OpenForms.OfType(Of IDataForm)().ToList()
                                                    df.CloseForm(theForm)
                                                    If df.CloseCancelled Then
                                                        e.Cancel = True
                                                        Exit For
                                                    End If
                                                Next
                                            End Sub
            AddHandler theForm.FormClosed, Sub(sender As Object, e As FormClosedEventArgs)
                                               TELTANORSocketProxy.CloseAll()
                                               Application.Exit()
                                           End Sub
        End Sub

        Public Sub RegisterSocketCallBack(ByVal callBack As ISocketCallBack)
            If Not SocketCallBacks.Contains(callBack) Then SocketCallBacks.Add(callBack)
        End Sub

        Public Sub RegisterXDSCallBack(ByVal callBack As IXDSCallBack)
            If Not XDSCallBacks.Contains(callBack) Then XDSCallBacks.Add(callBack)
        End Sub

        Public Sub RegisterServerTimerCallBack(ByVal callBack As IServerTimerCallBack)
            If Not ServerTimerCallBacks.Contains(callBack) Then ServerTimerCallBacks.Add(callBack)
        End Sub

        Public Sub RegisterClientServerStatusCallBack(ByVal callBack As IClientServerStatusCallBack)
            If Not ClientServerStatusCallBacks.Contains(callBack) Then ClientServerStatusCallBacks.Add(callBack)
        End Sub

        ''' <summary>The framework's icon of that name; the icons are not to be had, so each is a blank placeholder of the size its name ends with (16, 24, 32, 48; else 16).</summary>
        Public Function GetTELTANORIcon(ByVal name As String) As Icon
            Dim ico As Icon = Nothing
            If _icons.TryGetValue(name, ico) Then Return ico
            Dim size As Integer = 16
            For Each s As Integer In New Integer() {24, 32, 48}
                If name.Replace("_D", "").EndsWith(s.ToString) Then size = s
            Next
            ico = BlankIcon(size)
            _icons(name) = ico
            Return ico
        End Function

        ''' <summary>A transparent size x size icon (32-bit bitmap in an .ico container).</summary>
        Private Function BlankIcon(ByVal size As Integer) As Icon
            Dim ms As New MemoryStream()
            Dim w As New BinaryWriter(ms)
            Dim maskRow As Integer = ((size + 31) \ 32) * 4
            Dim dibSize As Integer = 40 + size * size * 4 + maskRow * size
            w.Write(CShort(0)) : w.Write(CShort(1)) : w.Write(CShort(1))
            w.Write(CByte(size)) : w.Write(CByte(size)) : w.Write(CByte(0)) : w.Write(CByte(0))
            w.Write(CShort(1)) : w.Write(CShort(32)) : w.Write(dibSize) : w.Write(22)
            w.Write(40) : w.Write(size) : w.Write(size * 2) : w.Write(CShort(1)) : w.Write(CShort(32))
            w.Write(0) : w.Write(size * size * 4 + maskRow * size) : w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0)
            w.Write(New Byte(size * size * 4 - 1) {})
            Dim mask(maskRow * size - 1) As Byte
            For i As Integer = 0 To mask.Length - 1
                mask(i) = &HFF
            Next
            w.Write(mask)
            w.Flush()
            ms.Position = 0
            Return New Icon(ms)
        End Function

        Public Sub UpdateProgressIcon(ByVal theIcon As Icon)
            _progressIcon = theIcon
            If _progress IsNot Nothing AndAlso theIcon IsNot Nothing Then _progress.Icon = theIcon
        End Sub

        ''' <summary>Shows text in the progress window when it is open; every status line goes to the trace.</summary>
        Public Sub AddStatus(ByVal level As Integer, ByVal text As String)
            Trace.WriteLine(text, "Status " & level.ToString)
            If _progress IsNot Nothing AndAlso Not _progress.IsDisposed Then _progress.SetStatus(text)
        End Sub

        ''' <summary>Shows (or updates) the progress window: title, text and percent done.</summary>
        Public Sub ShowProgress(ByVal title As String, ByVal text As String, ByVal percent As Integer, ByVal topMost As Boolean, ByVal modal As Boolean, ByVal delay As Integer)
            If _progress Is Nothing OrElse _progress.IsDisposed Then
                _progress = New TELTANORProgressForm()
                If _progressIcon IsNot Nothing Then _progress.Icon = _progressIcon
            End If
            _progress.TopMost = topMost
            _progress.Text = title
            _progress.SetStatus(text)
            _progress.SetPercent(percent)
            If Not _progress.Visible Then
                ' Mono gives a form it shows the keyboard focus: the control that had it (in a modal
                ' dialog too, which takes no keys from other windows) gets it back.
                Dim had As Control = Form.ActiveForm
                Do While TypeOf had Is ContainerControl AndAlso CType(had, ContainerControl).ActiveControl IsNot Nothing
                    had = CType(had, ContainerControl).ActiveControl
                Loop
                _progress.Show()
                If had IsNot Nothing Then had.Focus()
            End If
            _progress.Refresh()
        End Sub

        ''' <summary>Closes the progress window (disposed: Mono does not close a form while a modal form, such as a dialog it was shown over, is active).</summary>
        Public Sub CloseProgress()
            If _progress IsNot Nothing AndAlso Not _progress.IsDisposed Then _progress.Dispose()
            _progress = Nothing
        End Sub

    End Module

    ''' <summary>The progress window of ShowProgress.</summary>
    Friend Class TELTANORProgressForm
        Inherits Form
        Private ReadOnly _label As New Label With {.Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _bar As New ProgressBar With {.Dock = DockStyle.Bottom, .Minimum = 0, .Maximum = 100}

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            MinimizeBox = False
            MaximizeBox = False
            ClientSize = New Size(360, 70)
            Controls.Add(_label)
            Controls.Add(_bar)
        End Sub

        Public Sub SetStatus(ByVal text As String)
            _label.Text = text
        End Sub

        Public Sub SetPercent(ByVal percent As Integer)
            _bar.Value = Math.Max(0, Math.Min(100, percent))
        End Sub
    End Class

End Namespace
