<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgChooseCustomHomeField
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
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.lstFields = New System.Windows.Forms.ListBox()
        Me.btnViewForm = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPrompt
        '
        Me.lblPrompt.Location = New System.Drawing.Point(12, 9)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(300, 18)
        Me.lblPrompt.Text = "Choose the field the form starts at:"
        '
        'lstFields
        '
        Me.lstFields.IntegralHeight = False
        Me.lstFields.Location = New System.Drawing.Point(12, 30)
        Me.lstFields.Name = "lstFields"
        Me.lstFields.Size = New System.Drawing.Size(300, 220)
        Me.lstFields.TabIndex = 0
        '
        'btnViewForm
        '
        Me.btnViewForm.Location = New System.Drawing.Point(12, 258)
        Me.btnViewForm.Name = "btnViewForm"
        Me.btnViewForm.Size = New System.Drawing.Size(80, 26)
        Me.btnViewForm.TabIndex = 3
        Me.btnViewForm.Text = "View form"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(160, 258)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(72, 26)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(240, 258)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(72, 26)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'dlgChooseCustomHomeField
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(324, 294)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.lstFields)
        Me.Controls.Add(Me.btnViewForm)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgChooseCustomHomeField"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Custom Home Field"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents lstFields As System.Windows.Forms.ListBox
    Friend WithEvents btnViewForm As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
