' Stand-in for the maker's TELTANORSystem framework: the general-ledger account lookup window.
Imports System.Linq
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Set the session and district/year, call InitLookup (0 = ready, 1 = a lookup window is already
    ''' open), then ShowLookUp; the window lists the district's accounts (from the server, task
    ''' QSYSTEM/QCC/GLLOOKUP 01/01, data = district(2) year(2): records of account(20) description(30))
    ''' and AccountReturned holds the one the user picks (blank until then), as the bare number that
    ''' the account entry's ClipText takes (the listed account without its field delimiters).
    ''' </summary>
    Public Class GLLookupWrapper
        Public Shared Property DontReturnAcct As Boolean
        Public Shared Property SessionID As String
        Public Shared Property UserDI As String
        Public Shared Property UserYR As String
        Public Shared Property UserSite As String
        Public Shared Property DATAName As String

        Private Shared _account As String = ""
        Private Shared _window As Form

        Public Shared ReadOnly Property AccountReturned As String
            Get
                Return _account
            End Get
        End Property

        Public Shared Function InitLookup() As Integer
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then Return 1
            _account = ""
            Return 0
        End Function

        ''' <summary>Opens the lookup window, with the account starting with startText selected.</summary>
        Public Shared Sub ShowLookUp(ByVal startText As String)
            Dim task As New ServerTaskInfo("QSYSTEM", "QCC", "GLLOOKUP")
            Dim replies As List(Of String) = TELTANORWire.Exchange(TELTANORClass.ServerAddress(), TELTANORClass.ServerPort(), task, New ServerCommandInfo(task, "01", "01", "00", "N", TELTANORWire.Fixed(UserDI, 2) & TELTANORWire.Fixed(UserYR, 2)))
            Dim info As String = ""
            Dim mh As TELTANORSocketProxy.MessageHeaderNET = Nothing
            If replies.Count > 0 Then mh = TELTANORWire.ParseReply(replies(replies.Count - 1), info)
            Dim list As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
            list.Columns.Add("Account", 140)
            list.Columns.Add("Description", 240)
            If mh.strStatus = "03" Then
                Dim size As Integer = CInt(mh.strRec_Size)
                For k As Integer = 0 To CInt(mh.strNum_Recs) - 1
                    Dim rec As String = info.Substring(k * size, size)
                    Dim item As ListViewItem = list.Items.Add(rec.Substring(0, 20).Trim())
                    item.SubItems.Add(rec.Substring(20).Trim())
                    If Not String.IsNullOrEmpty(startText) AndAlso item.Text.StartsWith(startText.Trim()) AndAlso list.SelectedItems.Count = 0 Then item.Selected = True
                Next
            End If
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
            _window = New Form With {.Text = "Account Lookup " & UserDI & "/" & UserYR, .Size = New Size(420, 400), .StartPosition = FormStartPosition.CenterScreen, .TopMost = True}
            _window.Controls.Add(list)
            _window.Controls.Add(ok)
            Dim pick As Action = Sub()
                                     If list.SelectedItems.Count = 0 Then Exit Sub
                                     If Not DontReturnAcct Then _account = New String(list.SelectedItems(0).Text.Where(Function(c) Char.IsLetterOrDigit(c)).ToArray())
                                     _window.Close()
                                 End Sub
            AddHandler ok.Click, Sub(s As Object, e As EventArgs) pick()
            AddHandler list.DoubleClick, Sub(s As Object, e As EventArgs) pick()
            _window.Show()
        End Sub
    End Class

End Namespace
