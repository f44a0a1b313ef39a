<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPYB200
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBatchFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBatchTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtBxRepTitle3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qlblRepTitle3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlblYr = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtBxYr = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qlblPayDate = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdateTransactionFrom = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdateTransactionTo = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtCode10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode9 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCode1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbSort = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qcmbOption = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.qcmbSite = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qcmbAction = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qgrdSites = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.GroupBox1.SuspendLayout()
        CType(Me.qgrdSites, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel2.Location = New System.Drawing.Point(49, 112)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(104, 13)
        Me.TeltanorLabel2.TabIndex = 215
        Me.TeltanorLabel2.Text = "Batch numbers from:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'txtBatchFrom
        '
        Me.txtBatchFrom.AllowNegativeNumbers = False
        Me.txtBatchFrom.AssociateLabel = Nothing
        Me.txtBatchFrom.AssociateLabelAutoSize = False
        Me.txtBatchFrom.AssociateLabelHighlightOnFocus = False
        Me.txtBatchFrom.AssociateLabelPadding = 0
        Me.txtBatchFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtBatchFrom.AssociateLabelText = Nothing
        Me.txtBatchFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBatchFrom.ChangeBackColorOnFocus = True
        Me.txtBatchFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.txtBatchFrom.Editable = True
        Me.txtBatchFrom.EnforceLowerCase = False
        Me.txtBatchFrom.EnforceNormalCase = False
        Me.txtBatchFrom.EnforceUpperCase = False
        Me.txtBatchFrom.HasAssociateLabel = False
        Me.txtBatchFrom.Location = New System.Drawing.Point(159, 109)
        Me.txtBatchFrom.MaxLength = 4
        Me.txtBatchFrom.MoneyPrecision = CType(2, Short)
        Me.txtBatchFrom.Name = "txtBatchFrom"
        Me.txtBatchFrom.Size = New System.Drawing.Size(45, 20)
        Me.txtBatchFrom.StripTabsAndNewlinesFromClipboardText = False
        Me.txtBatchFrom.StripTabsFromClipboardText = True
        Me.txtBatchFrom.TabIndex = 2
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel1.Location = New System.Drawing.Point(210, 112)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(23, 13)
        Me.TeltanorLabel1.TabIndex = 214
        Me.TeltanorLabel1.Text = "To:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'txtBatchTo
        '
        Me.txtBatchTo.AllowNegativeNumbers = False
        Me.txtBatchTo.AssociateLabel = Nothing
        Me.txtBatchTo.AssociateLabelAutoSize = False
        Me.txtBatchTo.AssociateLabelHighlightOnFocus = False
        Me.txtBatchTo.AssociateLabelPadding = 0
        Me.txtBatchTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtBatchTo.AssociateLabelText = Nothing
        Me.txtBatchTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBatchTo.ChangeBackColorOnFocus = True
        Me.txtBatchTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.txtBatchTo.Editable = True
        Me.txtBatchTo.EnforceLowerCase = False
        Me.txtBatchTo.EnforceNormalCase = False
        Me.txtBatchTo.EnforceUpperCase = False
        Me.txtBatchTo.HasAssociateLabel = False
        Me.txtBatchTo.Location = New System.Drawing.Point(239, 109)
        Me.txtBatchTo.MaxLength = 4
        Me.txtBatchTo.MoneyPrecision = CType(2, Short)
        Me.txtBatchTo.Name = "txtBatchTo"
        Me.txtBatchTo.Size = New System.Drawing.Size(45, 20)
        Me.txtBatchTo.StripTabsAndNewlinesFromClipboardText = False
        Me.txtBatchTo.StripTabsFromClipboardText = True
        Me.txtBatchTo.TabIndex = 3
        '
        'qtxtBxRepTitle3
        '
        Me.qtxtBxRepTitle3.AllowNegativeNumbers = False
        Me.qtxtBxRepTitle3.AssociateLabel = Nothing
        Me.qtxtBxRepTitle3.AssociateLabelAutoSize = False
        Me.qtxtBxRepTitle3.AssociateLabelHighlightOnFocus = False
        Me.qtxtBxRepTitle3.AssociateLabelPadding = 0
        Me.qtxtBxRepTitle3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtBxRepTitle3.AssociateLabelText = Nothing
        Me.qtxtBxRepTitle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxRepTitle3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxRepTitle3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBxRepTitle3.ChangeBackColorOnFocus = True
        Me.qtxtBxRepTitle3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Text
        Me.qtxtBxRepTitle3.Editable = True
        Me.qtxtBxRepTitle3.EnforceLowerCase = False
        Me.qtxtBxRepTitle3.EnforceNormalCase = False
        Me.qtxtBxRepTitle3.EnforceUpperCase = False
        Me.qtxtBxRepTitle3.HasAssociateLabel = False
        Me.qtxtBxRepTitle3.Location = New System.Drawing.Point(159, 57)
        Me.qtxtBxRepTitle3.MaxLength = 30
        Me.qtxtBxRepTitle3.MoneyPrecision = CType(2, Short)
        Me.qtxtBxRepTitle3.Name = "qtxtBxRepTitle3"
        Me.qtxtBxRepTitle3.Size = New System.Drawing.Size(332, 20)
        Me.qtxtBxRepTitle3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBxRepTitle3.StripTabsFromClipboardText = True
        Me.qtxtBxRepTitle3.TabIndex = 0
        '
        'qlblRepTitle3
        '
        Me.qlblRepTitle3.AutoSize = True
        Me.qlblRepTitle3.BorderColor = System.Drawing.Color.Blue
        Me.qlblRepTitle3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblRepTitle3.BorderWidth = CType(1.3!, Single)
        Me.qlblRepTitle3.Location = New System.Drawing.Point(91, 60)
        Me.qlblRepTitle3.Name = "qlblRepTitle3"
        Me.qlblRepTitle3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblRepTitle3.Size = New System.Drawing.Size(62, 13)
        Me.qlblRepTitle3.TabIndex = 212
        Me.qlblRepTitle3.Text = "Report Title"
        Me.qlblRepTitle3.WillDrawBorder = True
        '
        'qlblYr
        '
        Me.qlblYr.AutoSize = True
        Me.qlblYr.BorderColor = System.Drawing.Color.Blue
        Me.qlblYr.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblYr.BorderWidth = CType(1.3!, Single)
        Me.qlblYr.Location = New System.Drawing.Point(91, 86)
        Me.qlblYr.Name = "qlblYr"
        Me.qlblYr.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblYr.Size = New System.Drawing.Size(62, 13)
        Me.qlblYr.TabIndex = 211
        Me.qlblYr.Text = "Fiscal Year:"
        Me.qlblYr.WillDrawBorder = True
        '
        'qtxtBxYr
        '
        Me.qtxtBxYr.AllowNegativeNumbers = False
        Me.qtxtBxYr.AssociateLabel = Nothing
        Me.qtxtBxYr.AssociateLabelAutoSize = False
        Me.qtxtBxYr.AssociateLabelHighlightOnFocus = False
        Me.qtxtBxYr.AssociateLabelPadding = 0
        Me.qtxtBxYr.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtBxYr.AssociateLabelText = Nothing
        Me.qtxtBxYr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxYr.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxYr.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBxYr.ChangeBackColorOnFocus = True
        Me.qtxtBxYr.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtBxYr.Editable = True
        Me.qtxtBxYr.EnforceLowerCase = False
        Me.qtxtBxYr.EnforceNormalCase = False
        Me.qtxtBxYr.EnforceUpperCase = False
        Me.qtxtBxYr.HasAssociateLabel = False
        Me.qtxtBxYr.Location = New System.Drawing.Point(159, 83)
        Me.qtxtBxYr.MaxLength = 2
        Me.qtxtBxYr.MoneyPrecision = CType(2, Short)
        Me.qtxtBxYr.Name = "qtxtBxYr"
        Me.qtxtBxYr.Size = New System.Drawing.Size(34, 20)
        Me.qtxtBxYr.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBxYr.StripTabsFromClipboardText = True
        Me.qtxtBxYr.TabIndex = 1
        '
        'qlblPayDate
        '
        Me.qlblPayDate.AutoSize = True
        Me.qlblPayDate.BorderColor = System.Drawing.Color.Blue
        Me.qlblPayDate.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblPayDate.BorderWidth = CType(1.3!, Single)
        Me.qlblPayDate.Location = New System.Drawing.Point(305, 112)
        Me.qlblPayDate.Name = "qlblPayDate"
        Me.qlblPayDate.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblPayDate.Size = New System.Drawing.Size(97, 13)
        Me.qlblPayDate.TabIndex = 219
        Me.qlblPayDate.Text = "Transaction Dates:"
        Me.qlblPayDate.WillDrawBorder = True
        '
        'qdateTransactionFrom
        '
        Me.qdateTransactionFrom.AssociateLabel = Nothing
        Me.qdateTransactionFrom.AssociateLabelAutoSize = False
        Me.qdateTransactionFrom.AssociateLabelHighlightOnFocus = False
        Me.qdateTransactionFrom.AssociateLabelPadding = 0
        Me.qdateTransactionFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qdateTransactionFrom.AssociateLabelText = Nothing
        Me.qdateTransactionFrom.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdateTransactionFrom.ChangeBackColorOnFocus = True
        Me.qdateTransactionFrom.CustomFormat = "MM/dd/yyyy"
        Me.qdateTransactionFrom.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.options_as_programmed
        Me.qdateTransactionFrom.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdateTransactionFrom.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Full_MMddCCyy
        Me.qdateTransactionFrom.Editable = True
        Me.qdateTransactionFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdateTransactionFrom.HasAssociateLabel = False
        Me.qdateTransactionFrom.Location = New System.Drawing.Point(408, 109)
        Me.qdateTransactionFrom.Name = "qdateTransactionFrom"
        Me.qdateTransactionFrom.Size = New System.Drawing.Size(105, 20)
        Me.qdateTransactionFrom.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdateTransactionFrom.TabIndex = 4
        Me.qdateTransactionFrom.TabStop = False
        Me.qdateTransactionFrom.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel4.Location = New System.Drawing.Point(519, 112)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(23, 13)
        Me.TeltanorLabel4.TabIndex = 220
        Me.TeltanorLabel4.Text = "To:"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'qdateTransactionTo
        '
        Me.qdateTransactionTo.AssociateLabel = Nothing
        Me.qdateTransactionTo.AssociateLabelAutoSize = False
        Me.qdateTransactionTo.AssociateLabelHighlightOnFocus = False
        Me.qdateTransactionTo.AssociateLabelPadding = 0
        Me.qdateTransactionTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qdateTransactionTo.AssociateLabelText = Nothing
        Me.qdateTransactionTo.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdateTransactionTo.ChangeBackColorOnFocus = True
        Me.qdateTransactionTo.CustomFormat = "MM/dd/yyyy"
        Me.qdateTransactionTo.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.options_as_programmed
        Me.qdateTransactionTo.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdateTransactionTo.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Full_MMddCCyy
        Me.qdateTransactionTo.Editable = True
        Me.qdateTransactionTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdateTransactionTo.HasAssociateLabel = False
        Me.qdateTransactionTo.Location = New System.Drawing.Point(548, 109)
        Me.qdateTransactionTo.Name = "qdateTransactionTo"
        Me.qdateTransactionTo.Size = New System.Drawing.Size(105, 20)
        Me.qdateTransactionTo.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdateTransactionTo.TabIndex = 5
        Me.qdateTransactionTo.TabStop = False
        Me.qdateTransactionTo.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel5.Location = New System.Drawing.Point(59, 141)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(94, 13)
        Me.TeltanorLabel5.TabIndex = 222
        Me.TeltanorLabel5.Text = "Transaction Code:"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'qtxtCode10
        '
        Me.qtxtCode10.AllowNegativeNumbers = False
        Me.qtxtCode10.AssociateLabel = Nothing
        Me.qtxtCode10.AssociateLabelAutoSize = False
        Me.qtxtCode10.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode10.AssociateLabelPadding = 0
        Me.qtxtCode10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode10.AssociateLabelText = Nothing
        Me.qtxtCode10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode10.ChangeBackColorOnFocus = True
        Me.qtxtCode10.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode10.Editable = True
        Me.qtxtCode10.EnforceLowerCase = False
        Me.qtxtCode10.EnforceNormalCase = False
        Me.qtxtCode10.EnforceUpperCase = False
        Me.qtxtCode10.HasAssociateLabel = False
        Me.qtxtCode10.Location = New System.Drawing.Point(618, 138)
        Me.qtxtCode10.MaxLength = 4
        Me.qtxtCode10.MoneyPrecision = CType(2, Short)
        Me.qtxtCode10.Name = "qtxtCode10"
        Me.qtxtCode10.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode10.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode10.StripTabsFromClipboardText = True
        Me.qtxtCode10.TabIndex = 15
        '
        'qtxtCode9
        '
        Me.qtxtCode9.AllowNegativeNumbers = False
        Me.qtxtCode9.AssociateLabel = Nothing
        Me.qtxtCode9.AssociateLabelAutoSize = False
        Me.qtxtCode9.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode9.AssociateLabelPadding = 0
        Me.qtxtCode9.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode9.AssociateLabelText = Nothing
        Me.qtxtCode9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode9.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode9.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode9.ChangeBackColorOnFocus = True
        Me.qtxtCode9.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode9.Editable = True
        Me.qtxtCode9.EnforceLowerCase = False
        Me.qtxtCode9.EnforceNormalCase = False
        Me.qtxtCode9.EnforceUpperCase = False
        Me.qtxtCode9.HasAssociateLabel = False
        Me.qtxtCode9.Location = New System.Drawing.Point(567, 138)
        Me.qtxtCode9.MaxLength = 4
        Me.qtxtCode9.MoneyPrecision = CType(2, Short)
        Me.qtxtCode9.Name = "qtxtCode9"
        Me.qtxtCode9.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode9.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode9.StripTabsFromClipboardText = True
        Me.qtxtCode9.TabIndex = 14
        '
        'qtxtCode8
        '
        Me.qtxtCode8.AllowNegativeNumbers = False
        Me.qtxtCode8.AssociateLabel = Nothing
        Me.qtxtCode8.AssociateLabelAutoSize = False
        Me.qtxtCode8.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode8.AssociateLabelPadding = 0
        Me.qtxtCode8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode8.AssociateLabelText = Nothing
        Me.qtxtCode8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode8.ChangeBackColorOnFocus = True
        Me.qtxtCode8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode8.Editable = True
        Me.qtxtCode8.EnforceLowerCase = False
        Me.qtxtCode8.EnforceNormalCase = False
        Me.qtxtCode8.EnforceUpperCase = False
        Me.qtxtCode8.HasAssociateLabel = False
        Me.qtxtCode8.Location = New System.Drawing.Point(516, 138)
        Me.qtxtCode8.MaxLength = 4
        Me.qtxtCode8.MoneyPrecision = CType(2, Short)
        Me.qtxtCode8.Name = "qtxtCode8"
        Me.qtxtCode8.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode8.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode8.StripTabsFromClipboardText = True
        Me.qtxtCode8.TabIndex = 13
        '
        'qtxtCode7
        '
        Me.qtxtCode7.AllowNegativeNumbers = False
        Me.qtxtCode7.AssociateLabel = Nothing
        Me.qtxtCode7.AssociateLabelAutoSize = False
        Me.qtxtCode7.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode7.AssociateLabelPadding = 0
        Me.qtxtCode7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode7.AssociateLabelText = Nothing
        Me.qtxtCode7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode7.ChangeBackColorOnFocus = True
        Me.qtxtCode7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode7.Editable = True
        Me.qtxtCode7.EnforceLowerCase = False
        Me.qtxtCode7.EnforceNormalCase = False
        Me.qtxtCode7.EnforceUpperCase = False
        Me.qtxtCode7.HasAssociateLabel = False
        Me.qtxtCode7.Location = New System.Drawing.Point(465, 138)
        Me.qtxtCode7.MaxLength = 4
        Me.qtxtCode7.MoneyPrecision = CType(2, Short)
        Me.qtxtCode7.Name = "qtxtCode7"
        Me.qtxtCode7.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode7.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode7.StripTabsFromClipboardText = True
        Me.qtxtCode7.TabIndex = 12
        '
        'qtxtCode6
        '
        Me.qtxtCode6.AllowNegativeNumbers = False
        Me.qtxtCode6.AssociateLabel = Nothing
        Me.qtxtCode6.AssociateLabelAutoSize = False
        Me.qtxtCode6.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode6.AssociateLabelPadding = 0
        Me.qtxtCode6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode6.AssociateLabelText = Nothing
        Me.qtxtCode6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode6.ChangeBackColorOnFocus = True
        Me.qtxtCode6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode6.Editable = True
        Me.qtxtCode6.EnforceLowerCase = False
        Me.qtxtCode6.EnforceNormalCase = False
        Me.qtxtCode6.EnforceUpperCase = False
        Me.qtxtCode6.HasAssociateLabel = False
        Me.qtxtCode6.Location = New System.Drawing.Point(414, 138)
        Me.qtxtCode6.MaxLength = 4
        Me.qtxtCode6.MoneyPrecision = CType(2, Short)
        Me.qtxtCode6.Name = "qtxtCode6"
        Me.qtxtCode6.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode6.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode6.StripTabsFromClipboardText = True
        Me.qtxtCode6.TabIndex = 11
        '
        'qtxtCode5
        '
        Me.qtxtCode5.AllowNegativeNumbers = False
        Me.qtxtCode5.AssociateLabel = Nothing
        Me.qtxtCode5.AssociateLabelAutoSize = False
        Me.qtxtCode5.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode5.AssociateLabelPadding = 0
        Me.qtxtCode5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode5.AssociateLabelText = Nothing
        Me.qtxtCode5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode5.ChangeBackColorOnFocus = True
        Me.qtxtCode5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode5.Editable = True
        Me.qtxtCode5.EnforceLowerCase = False
        Me.qtxtCode5.EnforceNormalCase = False
        Me.qtxtCode5.EnforceUpperCase = False
        Me.qtxtCode5.HasAssociateLabel = False
        Me.qtxtCode5.Location = New System.Drawing.Point(363, 138)
        Me.qtxtCode5.MaxLength = 4
        Me.qtxtCode5.MoneyPrecision = CType(2, Short)
        Me.qtxtCode5.Name = "qtxtCode5"
        Me.qtxtCode5.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode5.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode5.StripTabsFromClipboardText = True
        Me.qtxtCode5.TabIndex = 10
        '
        'qtxtCode4
        '
        Me.qtxtCode4.AllowNegativeNumbers = False
        Me.qtxtCode4.AssociateLabel = Nothing
        Me.qtxtCode4.AssociateLabelAutoSize = False
        Me.qtxtCode4.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode4.AssociateLabelPadding = 0
        Me.qtxtCode4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode4.AssociateLabelText = Nothing
        Me.qtxtCode4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode4.ChangeBackColorOnFocus = True
        Me.qtxtCode4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode4.Editable = True
        Me.qtxtCode4.EnforceLowerCase = False
        Me.qtxtCode4.EnforceNormalCase = False
        Me.qtxtCode4.EnforceUpperCase = False
        Me.qtxtCode4.HasAssociateLabel = False
        Me.qtxtCode4.Location = New System.Drawing.Point(312, 138)
        Me.qtxtCode4.MaxLength = 4
        Me.qtxtCode4.MoneyPrecision = CType(2, Short)
        Me.qtxtCode4.Name = "qtxtCode4"
        Me.qtxtCode4.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode4.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode4.StripTabsFromClipboardText = True
        Me.qtxtCode4.TabIndex = 9
        '
        'qtxtCode3
        '
        Me.qtxtCode3.AllowNegativeNumbers = False
        Me.qtxtCode3.AssociateLabel = Nothing
        Me.qtxtCode3.AssociateLabelAutoSize = False
        Me.qtxtCode3.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode3.AssociateLabelPadding = 0
        Me.qtxtCode3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode3.AssociateLabelText = Nothing
        Me.qtxtCode3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode3.ChangeBackColorOnFocus = True
        Me.qtxtCode3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode3.Editable = True
        Me.qtxtCode3.EnforceLowerCase = False
        Me.qtxtCode3.EnforceNormalCase = False
        Me.qtxtCode3.EnforceUpperCase = False
        Me.qtxtCode3.HasAssociateLabel = False
        Me.qtxtCode3.Location = New System.Drawing.Point(261, 138)
        Me.qtxtCode3.MaxLength = 4
        Me.qtxtCode3.MoneyPrecision = CType(2, Short)
        Me.qtxtCode3.Name = "qtxtCode3"
        Me.qtxtCode3.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode3.StripTabsFromClipboardText = True
        Me.qtxtCode3.TabIndex = 8
        '
        'qtxtCode2
        '
        Me.qtxtCode2.AllowNegativeNumbers = False
        Me.qtxtCode2.AssociateLabel = Nothing
        Me.qtxtCode2.AssociateLabelAutoSize = False
        Me.qtxtCode2.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode2.AssociateLabelPadding = 0
        Me.qtxtCode2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode2.AssociateLabelText = Nothing
        Me.qtxtCode2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode2.ChangeBackColorOnFocus = True
        Me.qtxtCode2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode2.Editable = True
        Me.qtxtCode2.EnforceLowerCase = False
        Me.qtxtCode2.EnforceNormalCase = False
        Me.qtxtCode2.EnforceUpperCase = False
        Me.qtxtCode2.HasAssociateLabel = False
        Me.qtxtCode2.Location = New System.Drawing.Point(210, 138)
        Me.qtxtCode2.MaxLength = 4
        Me.qtxtCode2.MoneyPrecision = CType(2, Short)
        Me.qtxtCode2.Name = "qtxtCode2"
        Me.qtxtCode2.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode2.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode2.StripTabsFromClipboardText = True
        Me.qtxtCode2.TabIndex = 7
        '
        'qtxtCode1
        '
        Me.qtxtCode1.AllowNegativeNumbers = False
        Me.qtxtCode1.AssociateLabel = Nothing
        Me.qtxtCode1.AssociateLabelAutoSize = False
        Me.qtxtCode1.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode1.AssociateLabelPadding = 0
        Me.qtxtCode1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qtxtCode1.AssociateLabelText = Nothing
        Me.qtxtCode1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode1.ChangeBackColorOnFocus = True
        Me.qtxtCode1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.qtxtCode1.Editable = True
        Me.qtxtCode1.EnforceLowerCase = False
        Me.qtxtCode1.EnforceNormalCase = False
        Me.qtxtCode1.EnforceUpperCase = False
        Me.qtxtCode1.HasAssociateLabel = False
        Me.qtxtCode1.Location = New System.Drawing.Point(159, 138)
        Me.qtxtCode1.MaxLength = 4
        Me.qtxtCode1.MoneyPrecision = CType(2, Short)
        Me.qtxtCode1.Name = "qtxtCode1"
        Me.qtxtCode1.Size = New System.Drawing.Size(45, 20)
        Me.qtxtCode1.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtCode1.StripTabsFromClipboardText = True
        Me.qtxtCode1.TabIndex = 6
        '
        'qcmbSort
        '
        Me.qcmbSort.AssociateLabel = Nothing
        Me.qcmbSort.AssociateLabelAutoSize = False
        Me.qcmbSort.AssociateLabelHighlightOnFocus = False
        Me.qcmbSort.AssociateLabelPadding = 0
        Me.qcmbSort.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qcmbSort.AssociateLabelText = Nothing
        Me.qcmbSort.BackColor = System.Drawing.Color.White
        Me.qcmbSort.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbSort.Editable = True
        Me.qcmbSort.FormattingEnabled = True
        Me.qcmbSort.GrowOnGotFocus = False
        Me.qcmbSort.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.GrowOnGotFocus_ShrinkOnLostFocus
        Me.qcmbSort.HasAssociateLabel = False
        Me.qcmbSort.IsMasterFile = False
        Me.qcmbSort.Location = New System.Drawing.Point(159, 164)
        Me.qcmbSort.Name = "qcmbSort"
        Me.qcmbSort.Size = New System.Drawing.Size(193, 21)
        Me.qcmbSort.TabIndex = 16
        '
        'TeltanorLabel34
        '
        Me.TeltanorLabel34.AutoSize = True
        Me.TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel34.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel34.Location = New System.Drawing.Point(90, 167)
        Me.TeltanorLabel34.Name = "TeltanorLabel34"
        Me.TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.Size = New System.Drawing.Size(63, 13)
        Me.TeltanorLabel34.TabIndex = 234
        Me.TeltanorLabel34.Text = "Sort Option:"
        Me.TeltanorLabel34.WillDrawBorder = True
        '
        'qcmbOption
        '
        Me.qcmbOption.AssociateLabel = Nothing
        Me.qcmbOption.AssociateLabelAutoSize = False
        Me.qcmbOption.AssociateLabelHighlightOnFocus = False
        Me.qcmbOption.AssociateLabelPadding = 0
        Me.qcmbOption.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qcmbOption.AssociateLabelText = Nothing
        Me.qcmbOption.BackColor = System.Drawing.Color.White
        Me.qcmbOption.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbOption.Editable = True
        Me.qcmbOption.FormattingEnabled = True
        Me.qcmbOption.GrowOnGotFocus = False
        Me.qcmbOption.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.GrowOnGotFocus_ShrinkOnLostFocus
        Me.qcmbOption.HasAssociateLabel = False
        Me.qcmbOption.IsMasterFile = False
        Me.qcmbOption.Location = New System.Drawing.Point(159, 202)
        Me.qcmbOption.Name = "qcmbOption"
        Me.qcmbOption.Size = New System.Drawing.Size(193, 21)
        Me.qcmbOption.TabIndex = 236
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel3.Location = New System.Drawing.Point(113, 205)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(41, 13)
        Me.TeltanorLabel3.TabIndex = 237
        Me.TeltanorLabel3.Text = "Option:"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.qcmbSite)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel7)
        Me.GroupBox1.Controls.Add(Me.qcmbAction)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel6)
        Me.GroupBox1.Controls.Add(Me.qgrdSites)
        Me.GroupBox1.Location = New System.Drawing.Point(36, 229)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(506, 219)
        Me.GroupBox1.TabIndex = 235
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Site Selection"
        '
        'qcmbSite
        '
        Me.qcmbSite.AssociateLabel = Nothing
        Me.qcmbSite.AssociateLabelAutoSize = False
        Me.qcmbSite.AssociateLabelHighlightOnFocus = False
        Me.qcmbSite.AssociateLabelPadding = 0
        Me.qcmbSite.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qcmbSite.AssociateLabelText = Nothing
        Me.qcmbSite.BackColor = System.Drawing.Color.White
        Me.qcmbSite.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbSite.Editable = True
        Me.qcmbSite.FormattingEnabled = True
        Me.qcmbSite.GrowOnGotFocus = False
        Me.qcmbSite.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.GrowOnGotFocus_ShrinkOnLostFocus
        Me.qcmbSite.HasAssociateLabel = False
        Me.qcmbSite.IsMasterFile = False
        Me.qcmbSite.Location = New System.Drawing.Point(123, 46)
        Me.qcmbSite.Name = "qcmbSite"
        Me.qcmbSite.Size = New System.Drawing.Size(332, 21)
        Me.qcmbSite.TabIndex = 242
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel7.Location = New System.Drawing.Point(90, 49)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(28, 13)
        Me.TeltanorLabel7.TabIndex = 243
        Me.TeltanorLabel7.Text = "Site:"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'qcmbAction
        '
        Me.qcmbAction.AssociateLabel = Nothing
        Me.qcmbAction.AssociateLabelAutoSize = False
        Me.qcmbAction.AssociateLabelHighlightOnFocus = False
        Me.qcmbAction.AssociateLabelPadding = 0
        Me.qcmbAction.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qcmbAction.AssociateLabelText = Nothing
        Me.qcmbAction.BackColor = System.Drawing.Color.White
        Me.qcmbAction.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbAction.Editable = True
        Me.qcmbAction.FormattingEnabled = True
        Me.qcmbAction.GrowOnGotFocus = False
        Me.qcmbAction.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbAction.HasAssociateLabel = False
        Me.qcmbAction.IsMasterFile = False
        Me.qcmbAction.Location = New System.Drawing.Point(123, 19)
        Me.qcmbAction.Name = "qcmbAction"
        Me.qcmbAction.Size = New System.Drawing.Size(110, 21)
        Me.qcmbAction.TabIndex = 240
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel6.Location = New System.Drawing.Point(78, 22)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(40, 13)
        Me.TeltanorLabel6.TabIndex = 241
        Me.TeltanorLabel6.Text = "Action:"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'qgrdSites
        '
        Me.qgrdSites.AllowAddNew = False
        Me.qgrdSites.AllowUserToAddRows = False
        Me.qgrdSites.AllowUserToDeleteRows = False
        Me.qgrdSites.AllowUserToResizeColumns = False
        Me.qgrdSites.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdSites.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.qgrdSites.AutoTabInReadOnlyCell = False
        Me.qgrdSites.BackgroundColor = System.Drawing.SystemColors.Control
        Me.qgrdSites.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdSites.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.qgrdSites.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdSites.ColumnHeadersVisible = False
        Me.qgrdSites.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.DataGridViewTextBoxColumn
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdSites.DefaultCellStyle = DataGridViewCellStyle3
        Me.qgrdSites.Editable = True
        Me.qgrdSites.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.qgrdSites.FileSaveLocation = Nothing
        Me.qgrdSites.GlobalGLDSYSDistrict = Nothing
        Me.qgrdSites.GridBold = False
        Me.qgrdSites.GridColor = System.Drawing.SystemColors.Control
        Me.qgrdSites.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdSites.GrowingCombo = False
        Me.qgrdSites.HeaderBold = False
        Me.qgrdSites.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdSites.ImportAllowFixedLengthFile = False
        Me.qgrdSites.ImportAppendData = True
        Me.qgrdSites.ImportBypassRowsWithDuplicateData = False
        Me.qgrdSites.ImportColumns = 0
        Me.qgrdSites.ImportFileLocation = Nothing
        Me.qgrdSites.ImportFixedLengthFileFilter = ""
        Me.qgrdSites.ImportFixedLengthFileFilterCol = -1
        Me.qgrdSites.ImportMaximumRows = 10000
        Me.qgrdSites.ImportProcessEveryAcctLine = False
        Me.qgrdSites.ImportRemoveHeader = True
        Me.qgrdSites.ImportReturnFixedLengthFileRow = False
        Me.qgrdSites.InterceptTabs = True
        Me.qgrdSites.JustCalculateNoOfPages = False
        Me.qgrdSites.Location = New System.Drawing.Point(6, 73)
        Me.qgrdSites.Name = "qgrdSites"
        Me.qgrdSites.Persistence = False
        Me.qgrdSites.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdSites.ProcessBackTabKeyPressed = False
        Me.qgrdSites.RowHeadersVisible = False
        Me.qgrdSites.RowHeadersWidth = 25
        Me.qgrdSites.RowHeight = 22
        Me.qgrdSites.Size = New System.Drawing.Size(484, 135)
        Me.qgrdSites.SmartCombo = False
        Me.qgrdSites.TabIndex = 12
        Me.qgrdSites.WordWrap = True
        '
        'ucPYB200
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.qcmbOption)
        Me.Controls.Add(Me.TeltanorLabel3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.qcmbSort)
        Me.Controls.Add(Me.TeltanorLabel34)
        Me.Controls.Add(Me.qtxtCode1)
        Me.Controls.Add(Me.qtxtCode2)
        Me.Controls.Add(Me.qtxtCode3)
        Me.Controls.Add(Me.qtxtCode4)
        Me.Controls.Add(Me.qtxtCode5)
        Me.Controls.Add(Me.qtxtCode6)
        Me.Controls.Add(Me.qtxtCode7)
        Me.Controls.Add(Me.qtxtCode8)
        Me.Controls.Add(Me.qtxtCode9)
        Me.Controls.Add(Me.qtxtCode10)
        Me.Controls.Add(Me.TeltanorLabel5)
        Me.Controls.Add(Me.qdateTransactionTo)
        Me.Controls.Add(Me.TeltanorLabel4)
        Me.Controls.Add(Me.qlblPayDate)
        Me.Controls.Add(Me.qdateTransactionFrom)
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.txtBatchFrom)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.txtBatchTo)
        Me.Controls.Add(Me.qtxtBxRepTitle3)
        Me.Controls.Add(Me.qlblRepTitle3)
        Me.Controls.Add(Me.qlblYr)
        Me.Controls.Add(Me.qtxtBxYr)
        Me.Name = "ucPYB200"
        Me.Size = New System.Drawing.Size(712, 467)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.qgrdSites, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBatchFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBatchTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtBxRepTitle3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qlblRepTitle3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlblYr As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBxYr As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qlblPayDate As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qdateTransactionFrom As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qdateTransactionTo As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtCode10 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode9 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCode1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbSort As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel34 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qcmbOption As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents qgrdSites As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qcmbSite As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qcmbAction As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel

End Class
