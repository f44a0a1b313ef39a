<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPYB010Copy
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
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(12, 15)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(110, 18)
        Me.lblFrom.Text = "First batch number:"
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(128, 12)
        Me.txtFrom.MaxLength = 4
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(60, 20)
        Me.txtFrom.TabIndex = 0
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(12, 43)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(110, 18)
        Me.lblTo.Text = "Last batch number:"
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(128, 40)
        Me.txtTo.MaxLength = 4
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(60, 20)
        Me.txtTo.TabIndex = 1
        '
        'lblMsg
        '
        Me.lblMsg.ForeColor = System.Drawing.Color.Maroon
        Me.lblMsg.Location = New System.Drawing.Point(12, 68)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(270, 30)
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(130, 104)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(72, 26)
        Me.btnCopy.TabIndex = 2
        Me.btnCopy.Text = "Copy"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(210, 104)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 26)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'frmPYB010Copy
        '
        Me.AcceptButton = Me.btnCopy
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(294, 140)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPYB010Copy"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Batch Copy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
