<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPTA210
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
        Me.qcmbTransactionType = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.qcmbSite = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.qlblBatch = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.qtxtBatch = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.txtReportTitle = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.SuspendLayout()
        '
        'qcmbTransactionType
        '
        Me.qcmbTransactionType.AssociateLabel = Nothing
        Me.qcmbTransactionType.AssociateLabelAutoSize = False
        Me.qcmbTransactionType.AssociateLabelHighlightOnFocus = False
        Me.qcmbTransactionType.AssociateLabelPadding = 0
        Me.qcmbTransactionType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbTransactionType.AssociateLabelText = Nothing
        Me.qcmbTransactionType.BackColor = System.Drawing.Color.White
        Me.qcmbTransactionType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbTransactionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbTransactionType.Editable = True
        Me.qcmbTransactionType.FormattingEnabled = True
        Me.qcmbTransactionType.GrowOnGotFocus = False
        Me.qcmbTransactionType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbTransactionType.HasAssociateLabel = False
        Me.qcmbTransactionType.IsMasterFile = False
        Me.qcmbTransactionType.Location = New System.Drawing.Point(222, 195)
        Me.qcmbTransactionType.Name = "qcmbTransactionType"
        Me.qcmbTransactionType.Size = New System.Drawing.Size(105, 21)
        Me.qcmbTransactionType.TabIndex = 3
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(124, 198)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(93, 13)
        Me.TeltanorLabel1.TabIndex = 264
        Me.TeltanorLabel1.Text = "Transaction Type:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qcmbSite
        '
        Me.qcmbSite.AssociateLabel = Nothing
        Me.qcmbSite.AssociateLabelAutoSize = False
        Me.qcmbSite.AssociateLabelHighlightOnFocus = False
        Me.qcmbSite.AssociateLabelPadding = 0
        Me.qcmbSite.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbSite.AssociateLabelText = Nothing
        Me.qcmbSite.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbSite.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbSite.BackColor = System.Drawing.Color.White
        Me.qcmbSite.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbSite.Editable = True
        Me.qcmbSite.FormattingEnabled = True
        Me.qcmbSite.GrowOnGotFocus = False
        Me.qcmbSite.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.Top
        Me.qcmbSite.HasAssociateLabel = False
        Me.qcmbSite.IsMasterFile = False
        Me.qcmbSite.Location = New System.Drawing.Point(222, 142)
        Me.qcmbSite.Name = "qcmbSite"
        Me.qcmbSite.Size = New System.Drawing.Size(332, 21)
        Me.qcmbSite.TabIndex = 1
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(189, 145)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(28, 13)
        Me.TeltanorLabel7.TabIndex = 261
        Me.TeltanorLabel7.Text = "Site:"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'qlblBatch
        '
        Me.qlblBatch.AutoSize = True
        Me.qlblBatch.BorderColor = System.Drawing.Color.Blue
        Me.qlblBatch.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblBatch.BorderWidth = 1.3!
        Me.qlblBatch.Location = New System.Drawing.Point(178, 119)
        Me.qlblBatch.Name = "qlblBatch"
        Me.qlblBatch.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblBatch.Size = New System.Drawing.Size(38, 13)
        Me.qlblBatch.TabIndex = 260
        Me.qlblBatch.Text = "Batch:"
        Me.qlblBatch.WillDrawBorder = True
        '
        'qtxtBatch
        '
        Me.qtxtBatch.AllowNegativeNumbers = False
        Me.qtxtBatch.AssociateLabel = Nothing
        Me.qtxtBatch.AssociateLabelAutoSize = False
        Me.qtxtBatch.AssociateLabelHighlightOnFocus = False
        Me.qtxtBatch.AssociateLabelPadding = 0
        Me.qtxtBatch.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtBatch.AssociateLabelText = Nothing
        Me.qtxtBatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatch.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatch.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBatch.ChangeBackColorOnFocus = True
        Me.qtxtBatch.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.qtxtBatch.Editable = True
        Me.qtxtBatch.EnforceLowerCase = False
        Me.qtxtBatch.EnforceNormalCase = False
        Me.qtxtBatch.EnforceUpperCase = False
        Me.qtxtBatch.HasAssociateLabel = False
        Me.qtxtBatch.Location = New System.Drawing.Point(222, 116)
        Me.qtxtBatch.MaxLength = 4
        Me.qtxtBatch.MoneyPrecision = CType(2, Short)
        Me.qtxtBatch.Name = "qtxtBatch"
        Me.qtxtBatch.Size = New System.Drawing.Size(62, 20)
        Me.qtxtBatch.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBatch.StripTabsFromClipboardText = True
        Me.qtxtBatch.TabIndex = 0
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(151, 172)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(65, 13)
        Me.TeltanorLabel2.TabIndex = 266
        Me.TeltanorLabel2.Text = "Report Title:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'txtReportTitle
        '
        Me.txtReportTitle.AllowNegativeNumbers = False
        Me.txtReportTitle.AssociateLabel = Nothing
        Me.txtReportTitle.AssociateLabelAutoSize = False
        Me.txtReportTitle.AssociateLabelHighlightOnFocus = False
        Me.txtReportTitle.AssociateLabelPadding = 0
        Me.txtReportTitle.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtReportTitle.AssociateLabelText = Nothing
        Me.txtReportTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReportTitle.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReportTitle.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtReportTitle.ChangeBackColorOnFocus = True
        Me.txtReportTitle.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Standard
        Me.txtReportTitle.Editable = True
        Me.txtReportTitle.EnforceLowerCase = False
        Me.txtReportTitle.EnforceNormalCase = False
        Me.txtReportTitle.EnforceUpperCase = False
        Me.txtReportTitle.HasAssociateLabel = False
        Me.txtReportTitle.Location = New System.Drawing.Point(222, 169)
        Me.txtReportTitle.MaxLength = 30
        Me.txtReportTitle.MoneyPrecision = CType(2, Short)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(332, 20)
        Me.txtReportTitle.StripTabsAndNewlinesFromClipboardText = False
        Me.txtReportTitle.StripTabsFromClipboardText = True
        Me.txtReportTitle.TabIndex = 2
        '
        'ucPTA210
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.qcmbTransactionType)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.qcmbSite)
        Me.Controls.Add(Me.TeltanorLabel7)
        Me.Controls.Add(Me.qlblBatch)
        Me.Controls.Add(Me.qtxtBatch)
        Me.Name = "ucPTA210"
        Me.Size = New System.Drawing.Size(778, 333)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents qcmbTransactionType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qcmbSite As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlblBatch As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBatch As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtReportTitle As TELTANORSystem.GUI.Controls.TELTANORTextBox

End Class
