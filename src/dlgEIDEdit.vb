''' <summary>
''' Assigns or changes one employee ID code of frmEmpIDMaintenance's grid. The row's EditMode
''' says which (NEW_ONLY assigns, EDIT_ONLY changes). OK sends the new code to the server
''' through GlobalServerCalls.UpdateEIDCodeTable (HRE/HRPXMN 11/27) and closes only when the
''' server accepts it; CurrEmployee is the employee whose code was saved.
''' </summary>
Public Class dlgEIDEdit

    Private _CurrRow As frmEmpIDMaintenance.EIDRow

    Public Property CurrEmployee As Employee
    Public Property CurrEIDTable As frmEmpIDMaintenance.EIDTable

    Public Sub DisplayDialog(sender As Object, e As EventArgs, row As frmEmpIDMaintenance.EIDRow, emp As Employee, table As frmEmpIDMaintenance.EIDTable)
        _CurrRow = row
        CurrEmployee = emp
        CurrEIDTable = table
        lblMsg.Text = String.Empty
        lblEmployee.Text = Employee.getDisplayedName(emp)
        lblIDDesc.Text = row.Desc & " (" & row.ToString & ")"
        If row.IsValueAssigned Then
            Me.Text = "Change Employee ID"
            lblCurrent.Text = "Current: " & row.DisplayVal
            txtCode.Text = Trim(row.CurrEIDCodeValue.EIDCode)
        Else
            Me.Text = "Assign Employee ID"
            lblCurrent.Text = "Current: " & row.DisplayVal
            txtCode.Text = String.Empty
        End If
        If row.MaxLength > 0 Then txtCode.MaxLength = row.MaxLength
        Dim owner As IWin32Window = TryCast(sender, IWin32Window)
        If owner IsNot Nothing Then
            Me.ShowDialog(owner)
        Else
            Me.ShowDialog()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim newCode As String = Trim(txtCode.Text)
        ' The grid counts a code as assigned only when it is a number above zero
        ' (EIDRow.IsValueAssigned), so only such a code is sent.
        Dim numericCode As Double = 0
        If Not Double.TryParse(newCode, numericCode) OrElse numericCode <= 0 Then
            lblMsg.Text = "Please enter a numeric ID above zero."
            txtCode.Focus()
            Exit Sub
        End If
        If _CurrRow.IsValueAssigned AndAlso newCode = Trim(_CurrRow.CurrEIDCodeValue.EIDCode) Then
            lblMsg.Text = "The ID is unchanged."
            Exit Sub
        End If

        Dim newValue As GlobalServerCalls.EIDCodeValue = CType(_CurrRow.CurrEIDCodeValue.Clone, GlobalServerCalls.EIDCodeValue)
        newValue.EIDCode = newCode.PadLeft(_CurrRow.MaxLength, "0"c)

        Me.Cursor = Cursors.WaitCursor
        Dim result As GlobalServerCalls.EIDUpdateResult
        Try
            result = GlobalServerCalls.UpdateEIDCodeTable(_MySocketProxy, New GlobalServerCalls.UpdateEMPIDRequest(CurrEmployee.District, CurrEmployee.SSN, newValue))
        Finally
            Me.Cursor = Cursors.Default
        End Try

        If result Is Nothing OrElse Not result.Success Then
            Dim msg As String = "The ID could not be saved."
            If result IsNot Nothing AndAlso Not String.IsNullOrEmpty(Trim(result.ErrMsg)) Then msg &= " " & Trim(result.ErrMsg)
            lblMsg.Text = msg
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
