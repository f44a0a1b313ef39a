''' <summary>
''' The Get Employee dialog: the user types one employee ID (or, when several are allowed, a
''' list separated by commas, spaces or new lines): a nine-digit SSN or an external reference.
''' OK looks each one up on the server through Employee.GetEmployeeFromID and keeps the found
''' employees in CurrEmployees; an ID that finds nobody is named and the dialog stays open.
''' </summary>
Public Class dlgGetNextEmployee

    Private _AllowMultiple As Boolean

    Public Property CurrEmployees As Employee()

    ''' <summary>
    ''' Shows the dialog modally, owned by sender when it is a window. allowMultiple lets the user
    ''' give several IDs at once.
    ''' </summary>
    Public Sub DisplayDialog(sender As Object, e As EventArgs, allowMultiple As Boolean)
        _AllowMultiple = allowMultiple
        CurrEmployees = Nothing
        txtID.Text = String.Empty
        txtID.Multiline = allowMultiple
        lblMsg.Text = String.Empty
        lblPrompt.Text = IIf(allowMultiple, "Employee IDs (SSN or external reference), separated by commas:", "Employee ID (SSN or external reference):")
        Dim owner As IWin32Window = TryCast(sender, IWin32Window)
        If owner IsNot Nothing Then
            Me.ShowDialog(owner)
        Else
            Me.ShowDialog()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim ids() As String = txtID.Text.Split(New Char() {","c, " "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        If ids.Length = 0 Then
            lblMsg.Text = "Please enter an employee ID."
            Exit Sub
        End If
        If Not _AllowMultiple AndAlso ids.Length > 1 Then
            lblMsg.Text = "Please enter one employee ID."
            Exit Sub
        End If

        Dim found As New List(Of Employee)
        Me.Cursor = Cursors.WaitCursor
        Try
            For Each id As String In ids
                Dim emp As Employee = Employee.GetEmployeeFromID(id)
                If emp Is Nothing Then
                    lblMsg.Text = "Employee " & id & " not found."
                    txtID.Focus()
                    Exit Sub
                End If
                If Not found.Contains(emp) Then found.Add(emp)
            Next
        Finally
            Me.Cursor = Cursors.Default
        End Try

        CurrEmployees = found.ToArray
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        CurrEmployees = Nothing
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
