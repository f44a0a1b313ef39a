<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm16ColorPicker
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
        Me.pnlColors = New System.Windows.Forms.Panel()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'pnlColors
        '
        Me.pnlColors.Location = New System.Drawing.Point(4, 4)
        Me.pnlColors.Name = "pnlColors"
        Me.pnlColors.Size = New System.Drawing.Size(300, 84)
        '
        'lblSelected
        '
        Me.lblSelected.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelected.Location = New System.Drawing.Point(12, 96)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(68, 26)
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(148, 96)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(72, 26)
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(228, 96)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(72, 26)
        Me.Cancel_Button.Text = "Cancel"
        '
        'frm16ColorPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(310, 132)
        Me.Controls.Add(Me.pnlColors)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm16ColorPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Basic Colors"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlColors As System.Windows.Forms.Panel
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
