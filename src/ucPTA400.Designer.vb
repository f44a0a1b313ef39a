<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucPTA400
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtReportTitle = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbReportOptions = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlblBatch = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtBatch = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qlblYr = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFY = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.SuspendLayout()
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(201, 172)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(65, 13)
        Me.TeltanorLabel2.TabIndex = 274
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
        Me.txtReportTitle.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.txtReportTitle.AssociateLabelText = Nothing
        Me.txtReportTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReportTitle.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReportTitle.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtReportTitle.ChangeBackColorOnFocus = True
        Me.txtReportTitle.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.txtReportTitle.Editable = True
        Me.txtReportTitle.EnforceLowerCase = False
        Me.txtReportTitle.EnforceNormalCase = False
        Me.txtReportTitle.EnforceUpperCase = False
        Me.txtReportTitle.HasAssociateLabel = False
        Me.txtReportTitle.Location = New System.Drawing.Point(272, 169)
        Me.txtReportTitle.MaxLength = 30
        Me.txtReportTitle.MoneyPrecision = 2
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(332, 20)
        Me.txtReportTitle.StripTabsAndNewlinesFromClipboardText = False
        Me.txtReportTitle.StripTabsFromClipboardText = True
        Me.txtReportTitle.TabIndex = 2
        '
        'qcmbReportOptions
        '
        Me.qcmbReportOptions.AssociateLabel = Nothing
        Me.qcmbReportOptions.AssociateLabelAutoSize = False
        Me.qcmbReportOptions.AssociateLabelHighlightOnFocus = False
        Me.qcmbReportOptions.AssociateLabelPadding = 0
        Me.qcmbReportOptions.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qcmbReportOptions.AssociateLabelText = Nothing
        Me.qcmbReportOptions.BackColor = System.Drawing.Color.White
        Me.qcmbReportOptions.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbReportOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbReportOptions.Editable = True
        Me.qcmbReportOptions.FormattingEnabled = True
        Me.qcmbReportOptions.GrowOnGotFocus = False
        Me.qcmbReportOptions.GrowToFit = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs)
        Me.qcmbReportOptions.HasAssociateLabel = False
        Me.qcmbReportOptions.IsMasterFile = False
        Me.qcmbReportOptions.Location = New System.Drawing.Point(272, 195)
        Me.qcmbReportOptions.Name = "qcmbReportOptions"
        Me.qcmbReportOptions.Size = New System.Drawing.Size(177, 21)
        Me.qcmbReportOptions.TabIndex = 3
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(190, 198)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(76, 13)
        Me.TeltanorLabel1.TabIndex = 273
        Me.TeltanorLabel1.Text = "Report Option:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qlblBatch
        '
        Me.qlblBatch.AutoSize = True
        Me.qlblBatch.BorderColor = System.Drawing.Color.Blue
        Me.qlblBatch.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblBatch.BorderWidth = 1.3!
        Me.qlblBatch.Location = New System.Drawing.Point(228, 119)
        Me.qlblBatch.Name = "qlblBatch"
        Me.qlblBatch.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblBatch.Size = New System.Drawing.Size(38, 13)
        Me.qlblBatch.TabIndex = 271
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
        Me.qtxtBatch.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtBatch.AssociateLabelText = Nothing
        Me.qtxtBatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatch.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatch.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBatch.ChangeBackColorOnFocus = True
        Me.qtxtBatch.ContentSpec = CType(1, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtBatch.Editable = True
        Me.qtxtBatch.EnforceLowerCase = False
        Me.qtxtBatch.EnforceNormalCase = False
        Me.qtxtBatch.EnforceUpperCase = False
        Me.qtxtBatch.HasAssociateLabel = False
        Me.qtxtBatch.Location = New System.Drawing.Point(272, 116)
        Me.qtxtBatch.MaxLength = 4
        Me.qtxtBatch.MoneyPrecision = 2
        Me.qtxtBatch.Name = "qtxtBatch"
        Me.qtxtBatch.Size = New System.Drawing.Size(62, 20)
        Me.qtxtBatch.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBatch.StripTabsFromClipboardText = True
        Me.qtxtBatch.TabIndex = 0
        '
        'qlblYr
        '
        Me.qlblYr.AutoSize = True
        Me.qlblYr.BorderColor = System.Drawing.Color.Blue
        Me.qlblYr.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblYr.BorderWidth = 1.3!
        Me.qlblYr.Location = New System.Drawing.Point(238, 146)
        Me.qlblYr.Name = "qlblYr"
        Me.qlblYr.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblYr.Size = New System.Drawing.Size(29, 13)
        Me.qlblYr.TabIndex = 276
        Me.qlblYr.Text = "Year"
        Me.qlblYr.WillDrawBorder = True
        '
        'txtFY
        '
        Me.txtFY.AllowNegativeNumbers = False
        Me.txtFY.AssociateLabel = Nothing
        Me.txtFY.AssociateLabelAutoSize = False
        Me.txtFY.AssociateLabelHighlightOnFocus = False
        Me.txtFY.AssociateLabelPadding = 0
        Me.txtFY.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.txtFY.AssociateLabelText = Nothing
        Me.txtFY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFY.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFY.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFY.ChangeBackColorOnFocus = True
        Me.txtFY.ContentSpec = CType(1, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.txtFY.Editable = True
        Me.txtFY.EnforceLowerCase = False
        Me.txtFY.EnforceNormalCase = False
        Me.txtFY.EnforceUpperCase = False
        Me.txtFY.HasAssociateLabel = False
        Me.txtFY.Location = New System.Drawing.Point(272, 143)
        Me.txtFY.MaxLength = 2
        Me.txtFY.MoneyPrecision = 2
        Me.txtFY.Name = "txtFY"
        Me.txtFY.Size = New System.Drawing.Size(34, 20)
        Me.txtFY.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFY.StripTabsFromClipboardText = True
        Me.txtFY.TabIndex = 1
        '
        'ucPTA400
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.qlblYr)
        Me.Controls.Add(Me.txtFY)
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.qcmbReportOptions)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.qlblBatch)
        Me.Controls.Add(Me.qtxtBatch)
        Me.Name = "ucPTA400"
        Me.Size = New System.Drawing.Size(778, 333)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtReportTitle As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbReportOptions As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlblBatch As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBatch As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qlblYr As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFY As TELTANORSystem.GUI.Controls.TELTANORTextBox
End Class
