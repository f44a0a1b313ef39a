<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlAccountClass
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.acctAccount = New TELTANORSystem.GUI.Controls.TELTANORAccountClass()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.btnLookup = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'acctAccount
        '
        Me.acctAccount.AcctTitle = ""
        Me.acctAccount.AllowDropList = False
        Me.acctAccount.AllowLookUp = False
        Me.acctAccount.AllowPseudo = True
        Me.acctAccount.AllowQuestionMark = True
        Me.acctAccount.AllowQuestionMarksHistory = False
        Me.acctAccount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.acctAccount.AssociateLabelAutoSize = False
        Me.acctAccount.AssociateLabelHighlightOnFocus = False
        Me.acctAccount.AssociateLabelPadding = 5
        Me.acctAccount.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfFit
        Me.acctAccount.AssociateLabelText = "Set Fields"
        Me.acctAccount.BackColor = System.Drawing.Color.White
        Me.acctAccount.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.acctAccount.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.acctAccount.ChangeBackColorOnFocus = True
        Me.acctAccount.ClipText = ""
        Me.acctAccount.DataName = "Account"
        Me.acctAccount.Editable = True
        Me.acctAccount.FldCount = 0
        Me.acctAccount.FldPresetAllFields = ""
        Me.acctAccount.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.acctAccount.FormattedText = ""
        Me.acctAccount.GrowOnGotFocus = False
        Me.acctAccount.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.False
        Me.acctAccount.HasAssociateLabel = True
        Me.acctAccount.IsMasterFile = False
        Me.acctAccount.Location = New System.Drawing.Point(17, 0)
        Me.acctAccount.Name = "acctAccount"
        Me.acctAccount.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.acctAccount.PseudoMode = False
        Me.acctAccount.SelLength = 0
        Me.acctAccount.SelStart = 0
        Me.acctAccount.Size = New System.Drawing.Size(320, 23)
        Me.acctAccount.TabIndex = 1
        '
        'BackgroundWorker1
        '
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(0, 0)
        Me.btnLookup.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(17, 19)
        Me.btnLookup.TabIndex = 0
        Me.btnLookup.Text = "L"
        Me.btnLookup.UseVisualStyleBackColor = True
        '
        'uctlAccountClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.acctAccount)
        Me.Name = "uctlAccountClass"
        Me.Size = New System.Drawing.Size(339, 23)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents acctAccount As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnLookup As Button
End Class
