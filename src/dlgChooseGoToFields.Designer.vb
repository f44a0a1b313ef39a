<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgChooseGoToFields
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnViewForm = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblGoTo_0 .. lblGoTo_9 and cboGoTo_0 .. cboGoTo_9: one row per QuikTab slot
        '
        For i As Integer = 0 To 9
            Dim lbl As New System.Windows.Forms.Label()
            lbl.Location = New System.Drawing.Point(12, 15 + i * 28)
            lbl.Name = "lblGoTo_" & i.ToString
            lbl.Size = New System.Drawing.Size(90, 18)
            lbl.Text = "Ctrl+Alt+" & i.ToString
            Me._Combos(i) = New System.Windows.Forms.ComboBox()
            Me._Combos(i).DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me._Combos(i).Location = New System.Drawing.Point(104, 12 + i * 28)
            Me._Combos(i).Name = "cboGoTo_" & i.ToString
            Me._Combos(i).Size = New System.Drawing.Size(220, 21)
            Me._Combos(i).TabIndex = i
            Me.Controls.Add(lbl)
            Me.Controls.Add(Me._Combos(i))
        Next
        '
        'btnViewForm
        '
        Me.btnViewForm.Location = New System.Drawing.Point(12, 296)
        Me.btnViewForm.Name = "btnViewForm"
        Me.btnViewForm.Size = New System.Drawing.Size(80, 26)
        Me.btnViewForm.TabIndex = 12
        Me.btnViewForm.Text = "View form"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(172, 296)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(72, 26)
        Me.OK_Button.TabIndex = 10
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(252, 296)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(72, 26)
        Me.Cancel_Button.TabIndex = 11
        Me.Cancel_Button.Text = "Cancel"
        '
        'dlgChooseGoToFields
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(336, 332)
        Me.Controls.Add(Me.btnViewForm)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgChooseGoToFields"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose QuikTab Fields"
        Me.ResumeLayout(False)

    End Sub
    Private _Combos(9) As System.Windows.Forms.ComboBox
    Friend WithEvents btnViewForm As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
