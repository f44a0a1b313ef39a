''' <summary>
''' Batch Copy of frmPYB010: the user gives a first and a last batch number, and each number in
''' that range is added to the calling form as a new batch (callingform.AddCopiedRow), zero-filled
''' to four digits as the form saves batch numbers.
''' </summary>
Public Class frmPYB010Copy

    Public callingform As frmPYB010

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Dim firstNo, lastNo As Integer
        If Not Integer.TryParse(Trim(txtFrom.Text), firstNo) OrElse firstNo <= 0 OrElse firstNo > 9999 Then
            lblMsg.Text = "Please enter a first batch number from 1 to 9999."
            txtFrom.Focus()
            Exit Sub
        End If
        If Trim(txtTo.Text) = "" Then
            lastNo = firstNo
        ElseIf Not Integer.TryParse(Trim(txtTo.Text), lastNo) OrElse lastNo < firstNo OrElse lastNo > 9999 Then
            lblMsg.Text = "The last batch number must be from the first one to 9999."
            txtTo.Focus()
            Exit Sub
        End If
        If callingform Is Nothing Then Exit Sub

        For batchNo As Integer = firstNo To lastNo
            callingform.AddCopiedRow(batchNo.ToString.PadLeft(4, "0"c))
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
