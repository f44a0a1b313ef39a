<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPYB400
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
        Me.qtxtBxRpTitle = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel22 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFiscalYear = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.labelyear = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qcmbLoadOption = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.lblSort = New System.Windows.Forms.Label()
        Me.qcmbPaySchedule = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.qchkUseW4 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'qtxtBxRpTitle
        '
        Me.qtxtBxRpTitle.AllowNegativeNumbers = False
        Me.qtxtBxRpTitle.AssociateLabel = Nothing
        Me.qtxtBxRpTitle.AssociateLabelAutoSize = False
        Me.qtxtBxRpTitle.AssociateLabelHighlightOnFocus = False
        Me.qtxtBxRpTitle.AssociateLabelPadding = 0
        Me.qtxtBxRpTitle.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csUndefined
        Me.qtxtBxRpTitle.AssociateLabelText = Nothing
        Me.qtxtBxRpTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxRpTitle.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxRpTitle.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBxRpTitle.ChangeBackColorOnFocus = True
        Me.qtxtBxRpTitle.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csNone
        Me.qtxtBxRpTitle.Editable = True
        Me.qtxtBxRpTitle.EnforceLowerCase = False
        Me.qtxtBxRpTitle.EnforceNormalCase = False
        Me.qtxtBxRpTitle.EnforceUpperCase = False
        Me.qtxtBxRpTitle.HasAssociateLabel = False
        Me.qtxtBxRpTitle.Location = New System.Drawing.Point(242, 30)
        Me.qtxtBxRpTitle.MaxLength = 30
        Me.qtxtBxRpTitle.MoneyPrecision = 2
        Me.qtxtBxRpTitle.Name = "qtxtBxRpTitle"
        Me.qtxtBxRpTitle.Size = New System.Drawing.Size(460, 20)
        Me.qtxtBxRpTitle.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBxRpTitle.StripTabsFromClipboardText = True
        Me.qtxtBxRpTitle.TabIndex = 188
        '
        'TeltanorLabel22
        '
        Me.TeltanorLabel22.AutoSize = True
        Me.TeltanorLabel22.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel22.BorderWidth = 1.3!
        Me.TeltanorLabel22.Location = New System.Drawing.Point(173, 33)
        Me.TeltanorLabel22.Name = "TeltanorLabel22"
        Me.TeltanorLabel22.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.Size = New System.Drawing.Size(62, 13)
        Me.TeltanorLabel22.TabIndex = 189
        Me.TeltanorLabel22.Text = "Report Title"
        Me.TeltanorLabel22.WillDrawBorder = True
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.AcceptsTab = True
        Me.txtFiscalYear.AllowNegativeNumbers = False
        Me.txtFiscalYear.AssociateLabel = Nothing
        Me.txtFiscalYear.AssociateLabelAutoSize = False
        Me.txtFiscalYear.AssociateLabelHighlightOnFocus = False
        Me.txtFiscalYear.AssociateLabelPadding = 0
        Me.txtFiscalYear.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csUndefined
        Me.txtFiscalYear.AssociateLabelText = Nothing
        Me.txtFiscalYear.BackColor = System.Drawing.Color.White
        Me.txtFiscalYear.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFiscalYear.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFiscalYear.ChangeBackColorOnFocus = True
        Me.txtFiscalYear.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csNumeric
        Me.txtFiscalYear.Editable = True
        Me.txtFiscalYear.EnforceLowerCase = False
        Me.txtFiscalYear.EnforceNormalCase = False
        Me.txtFiscalYear.EnforceUpperCase = False
        Me.txtFiscalYear.HasAssociateLabel = False
        Me.txtFiscalYear.Location = New System.Drawing.Point(242, 56)
        Me.txtFiscalYear.MaxLength = 2
        Me.txtFiscalYear.MoneyPrecision = 2
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.Size = New System.Drawing.Size(32, 20)
        Me.txtFiscalYear.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFiscalYear.StripTabsFromClipboardText = True
        Me.txtFiscalYear.TabIndex = 445
        '
        'labelyear
        '
        Me.labelyear.AutoSize = True
        Me.labelyear.BorderColor = System.Drawing.Color.Blue
        Me.labelyear.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.labelyear.BorderWidth = 1.3!
        Me.labelyear.Location = New System.Drawing.Point(203, 59)
        Me.labelyear.Name = "labelyear"
        Me.labelyear.OnFocusForeColor = System.Drawing.Color.Blue
        Me.labelyear.Size = New System.Drawing.Size(32, 13)
        Me.labelyear.TabIndex = 446
        Me.labelyear.Text = "Year:"
        Me.labelyear.WillDrawBorder = True
        '
        'qcmbLoadOption
        '
        Me.qcmbLoadOption.AssociateLabel = Nothing
        Me.qcmbLoadOption.AssociateLabelAutoSize = False
        Me.qcmbLoadOption.AssociateLabelHighlightOnFocus = False
        Me.qcmbLoadOption.AssociateLabelPadding = 0
        Me.qcmbLoadOption.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csUndefined
        Me.qcmbLoadOption.AssociateLabelText = Nothing
        Me.qcmbLoadOption.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbLoadOption.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbLoadOption.BackColor = System.Drawing.Color.White
        Me.qcmbLoadOption.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbLoadOption.Editable = True
        Me.qcmbLoadOption.FormattingEnabled = True
        Me.qcmbLoadOption.GrowOnGotFocus = False
        Me.qcmbLoadOption.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.csDefault
        Me.qcmbLoadOption.HasAssociateLabel = False
        Me.qcmbLoadOption.IsMasterFile = False
        Me.qcmbLoadOption.Location = New System.Drawing.Point(242, 82)
        Me.qcmbLoadOption.Name = "qcmbLoadOption"
        Me.qcmbLoadOption.Size = New System.Drawing.Size(187, 21)
        Me.qcmbLoadOption.TabIndex = 447
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.Location = New System.Drawing.Point(167, 85)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(68, 13)
        Me.lblSort.TabIndex = 448
        Me.lblSort.Text = "Load Option:"
        Me.lblSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qcmbPaySchedule
        '
        Me.qcmbPaySchedule.AssociateLabel = Nothing
        Me.qcmbPaySchedule.AssociateLabelAutoSize = False
        Me.qcmbPaySchedule.AssociateLabelHighlightOnFocus = False
        Me.qcmbPaySchedule.AssociateLabelPadding = 0
        Me.qcmbPaySchedule.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csUndefined
        Me.qcmbPaySchedule.AssociateLabelText = Nothing
        Me.qcmbPaySchedule.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbPaySchedule.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbPaySchedule.BackColor = System.Drawing.Color.White
        Me.qcmbPaySchedule.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbPaySchedule.Editable = True
        Me.qcmbPaySchedule.FormattingEnabled = True
        Me.qcmbPaySchedule.GrowOnGotFocus = False
        Me.qcmbPaySchedule.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.csDefault
        Me.qcmbPaySchedule.HasAssociateLabel = False
        Me.qcmbPaySchedule.IsMasterFile = False
        Me.qcmbPaySchedule.Location = New System.Drawing.Point(242, 109)
        Me.qcmbPaySchedule.Name = "qcmbPaySchedule"
        Me.qcmbPaySchedule.Size = New System.Drawing.Size(297, 21)
        Me.qcmbPaySchedule.TabIndex = 449
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(159, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 450
        Me.Label1.Text = "Pay Schedule:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qchkUseW4
        '
        Me.qchkUseW4.AutoSize = True
        Me.qchkUseW4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qchkUseW4.Location = New System.Drawing.Point(52, 136)
        Me.qchkUseW4.Name = "qchkUseW4"
        Me.qchkUseW4.Size = New System.Drawing.Size(195, 17)
        Me.qchkUseW4.TabIndex = 451
        Me.qchkUseW4.Text = "Use employee's W4 stat-ded-profile:"
        Me.qchkUseW4.UseVisualStyleBackColor = True
        '
        'ucPYB400
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.qchkUseW4)
        Me.Controls.Add(Me.qcmbPaySchedule)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.qcmbLoadOption)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.txtFiscalYear)
        Me.Controls.Add(Me.labelyear)
        Me.Controls.Add(Me.qtxtBxRpTitle)
        Me.Controls.Add(Me.TeltanorLabel22)
        Me.Name = "ucPYB400"
        Me.Size = New System.Drawing.Size(785, 220)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents qtxtBxRpTitle As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel22 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFiscalYear As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents labelyear As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qcmbLoadOption As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents lblSort As Label
    Friend WithEvents qcmbPaySchedule As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents qchkUseW4 As CheckBox
End Class
