<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSearchRefreshOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtUpto = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.rbAsk = New System.Windows.Forms.RadioButton()
        Me.rbUpto = New System.Windows.Forms.RadioButton()
        Me.rbNever = New System.Windows.Forms.RadioButton()
        Me.rbAlways = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 234)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtUpto)
        Me.GroupBox1.Controls.Add(Me.rbAsk)
        Me.GroupBox1.Controls.Add(Me.rbUpto)
        Me.GroupBox1.Controls.Add(Me.rbNever)
        Me.GroupBox1.Controls.Add(Me.rbAlways)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 209)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtUpto
        '
        Me.txtUpto.AllowNegativeNumbers = False
        Me.txtUpto.AssociateLabel = Nothing
        Me.txtUpto.AssociateLabelAutoSize = False
        Me.txtUpto.AssociateLabelHighlightOnFocus = False
        Me.txtUpto.AssociateLabelPadding = 0
        Me.txtUpto.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtUpto.AssociateLabelText = Nothing
        Me.txtUpto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUpto.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUpto.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtUpto.ChangeBackColorOnFocus = True
        Me.txtUpto.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NormalText
        Me.txtUpto.Editable = True
        Me.txtUpto.EnforceLowerCase = False
        Me.txtUpto.EnforceNormalCase = False
        Me.txtUpto.EnforceUpperCase = False
        Me.txtUpto.HasAssociateLabel = False
        Me.txtUpto.Location = New System.Drawing.Point(213, 153)
        Me.txtUpto.MaxLength = 3
        Me.txtUpto.MoneyPrecision = CType(2, Short)
        Me.txtUpto.Name = "txtUpto"
        Me.txtUpto.Size = New System.Drawing.Size(46, 20)
        Me.txtUpto.TabIndex = 4
        Me.txtUpto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbAsk
        '
        Me.rbAsk.AutoSize = True
        Me.rbAsk.Location = New System.Drawing.Point(23, 115)
        Me.rbAsk.Name = "rbAsk"
        Me.rbAsk.Size = New System.Drawing.Size(43, 17)
        Me.rbAsk.TabIndex = 2
        Me.rbAsk.TabStop = True
        Me.rbAsk.Text = "Ask"
        Me.rbAsk.UseVisualStyleBackColor = True
        '
        'rbUpto
        '
        Me.rbUpto.AutoSize = True
        Me.rbUpto.Location = New System.Drawing.Point(23, 155)
        Me.rbUpto.Name = "rbUpto"
        Me.rbUpto.Size = New System.Drawing.Size(184, 17)
        Me.rbUpto.TabIndex = 3
        Me.rbUpto.TabStop = True
        Me.rbUpto.Text = "Refresh when RowCount is up to:"
        Me.rbUpto.UseVisualStyleBackColor = True
        '
        'rbNever
        '
        Me.rbNever.AutoSize = True
        Me.rbNever.Location = New System.Drawing.Point(23, 75)
        Me.rbNever.Name = "rbNever"
        Me.rbNever.Size = New System.Drawing.Size(94, 17)
        Me.rbNever.TabIndex = 1
        Me.rbNever.TabStop = True
        Me.rbNever.Text = "Never Refresh"
        Me.rbNever.UseVisualStyleBackColor = True
        '
        'rbAlways
        '
        Me.rbAlways.AutoSize = True
        Me.rbAlways.Location = New System.Drawing.Point(23, 35)
        Me.rbAlways.Name = "rbAlways"
        Me.rbAlways.Size = New System.Drawing.Size(98, 17)
        Me.rbAlways.TabIndex = 0
        Me.rbAlways.TabStop = True
        Me.rbAlways.Text = "Always Refresh"
        Me.rbAlways.UseVisualStyleBackColor = True
        '
        'dlgSearchRefreshOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 275)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSearchRefreshOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Refresh Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtUpto As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents rbAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rbUpto As System.Windows.Forms.RadioButton
    Friend WithEvents rbNever As System.Windows.Forms.RadioButton
    Friend WithEvents rbAlways As System.Windows.Forms.RadioButton

End Class
