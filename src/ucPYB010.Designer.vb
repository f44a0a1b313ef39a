Imports QSSNETBase
Imports QSSNETSHARED
Imports QSSSYSTEM.GUI.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPYB010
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.qtxtBxRepTitle3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qlblRepTitle3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlblYr = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtBxYr = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbMode = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBatchTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBatchFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.qgrdSites = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.qcmbOption = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.qgrdSites, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'qtxtBxRepTitle3
        '
        Me.qtxtBxRepTitle3.AllowNegativeNumbers = False
        Me.qtxtBxRepTitle3.AssociateLabel = Nothing
        Me.qtxtBxRepTitle3.AssociateLabelAutoSize = False
        Me.qtxtBxRepTitle3.AssociateLabelHighlightOnFocus = False
        Me.qtxtBxRepTitle3.AssociateLabelPadding = 0
        Me.qtxtBxRepTitle3.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtBxRepTitle3.AssociateLabelText = Nothing
        Me.qtxtBxRepTitle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxRepTitle3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxRepTitle3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBxRepTitle3.ChangeBackColorOnFocus = True
        Me.qtxtBxRepTitle3.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtBxRepTitle3.Editable = True
        Me.qtxtBxRepTitle3.EnforceLowerCase = False
        Me.qtxtBxRepTitle3.EnforceNormalCase = False
        Me.qtxtBxRepTitle3.EnforceUpperCase = False
        Me.qtxtBxRepTitle3.HasAssociateLabel = False
        Me.qtxtBxRepTitle3.Location = New System.Drawing.Point(169, 46)
        Me.qtxtBxRepTitle3.MaxLength = 30
        Me.qtxtBxRepTitle3.MoneyPrecision = 2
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
        Me.qlblRepTitle3.BorderWidth = 1.3!
        Me.qlblRepTitle3.Location = New System.Drawing.Point(101, 49)
        Me.qlblRepTitle3.Name = "qlblRepTitle3"
        Me.qlblRepTitle3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblRepTitle3.Size = New System.Drawing.Size(62, 13)
        Me.qlblRepTitle3.TabIndex = 9
        Me.qlblRepTitle3.Text = "Report Title"
        Me.qlblRepTitle3.WillDrawBorder = True
        '
        'qlblYr
        '
        Me.qlblYr.AutoSize = True
        Me.qlblYr.BorderColor = System.Drawing.Color.Blue
        Me.qlblYr.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblYr.BorderWidth = 1.3!
        Me.qlblYr.Location = New System.Drawing.Point(101, 75)
        Me.qlblYr.Name = "qlblYr"
        Me.qlblYr.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblYr.Size = New System.Drawing.Size(62, 13)
        Me.qlblYr.TabIndex = 8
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
        Me.qtxtBxYr.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtBxYr.AssociateLabelText = Nothing
        Me.qtxtBxYr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxYr.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxYr.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBxYr.ChangeBackColorOnFocus = True
        Me.qtxtBxYr.ContentSpec = CType(1, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtBxYr.Editable = True
        Me.qtxtBxYr.EnforceLowerCase = False
        Me.qtxtBxYr.EnforceNormalCase = False
        Me.qtxtBxYr.EnforceUpperCase = False
        Me.qtxtBxYr.HasAssociateLabel = False
        Me.qtxtBxYr.Location = New System.Drawing.Point(169, 72)
        Me.qtxtBxYr.MaxLength = 2
        Me.qtxtBxYr.MoneyPrecision = 2
        Me.qtxtBxYr.Name = "qtxtBxYr"
        Me.qtxtBxYr.Size = New System.Drawing.Size(34, 20)
        Me.qtxtBxYr.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBxYr.StripTabsFromClipboardText = True
        Me.qtxtBxYr.TabIndex = 1
        '
        'qcmbMode
        '
        Me.qcmbMode.AssociateLabel = Nothing
        Me.qcmbMode.AssociateLabelAutoSize = False
        Me.qcmbMode.AssociateLabelHighlightOnFocus = False
        Me.qcmbMode.AssociateLabelPadding = 0
        Me.qcmbMode.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qcmbMode.AssociateLabelText = Nothing
        Me.qcmbMode.BackColor = System.Drawing.Color.White
        Me.qcmbMode.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbMode.Editable = True
        Me.qcmbMode.FormattingEnabled = True
        Me.qcmbMode.GrowOnGotFocus = False
        Me.qcmbMode.GrowToFit = CType(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.LeftAndRight, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs)
        Me.qcmbMode.HasAssociateLabel = False
        Me.qcmbMode.IsMasterFile = False
        Me.qcmbMode.Location = New System.Drawing.Point(169, 98)
        Me.qcmbMode.Name = "qcmbMode"
        Me.qcmbMode.Size = New System.Drawing.Size(193, 21)
        Me.qcmbMode.TabIndex = 2
        '
        'TeltanorLabel34
        '
        Me.TeltanorLabel34.AutoSize = True
        Me.TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel34.BorderWidth = 1.3!
        Me.TeltanorLabel34.Location = New System.Drawing.Point(123, 101)
        Me.TeltanorLabel34.Name = "TeltanorLabel34"
        Me.TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.Size = New System.Drawing.Size(40, 13)
        Me.TeltanorLabel34.TabIndex = 198
        Me.TeltanorLabel34.Text = "Select:"
        Me.TeltanorLabel34.WillDrawBorder = True
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(140, 154)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(23, 13)
        Me.TeltanorLabel1.TabIndex = 200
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
        Me.txtBatchTo.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.txtBatchTo.AssociateLabelText = Nothing
        Me.txtBatchTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBatchTo.ChangeBackColorOnFocus = True
        Me.txtBatchTo.ContentSpec = CType(1, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.txtBatchTo.Editable = True
        Me.txtBatchTo.EnforceLowerCase = False
        Me.txtBatchTo.EnforceNormalCase = False
        Me.txtBatchTo.EnforceUpperCase = False
        Me.txtBatchTo.HasAssociateLabel = False
        Me.txtBatchTo.Location = New System.Drawing.Point(169, 151)
        Me.txtBatchTo.MaxLength = 4
        Me.txtBatchTo.MoneyPrecision = 2
        Me.txtBatchTo.Name = "txtBatchTo"
        Me.txtBatchTo.Size = New System.Drawing.Size(45, 20)
        Me.txtBatchTo.StripTabsAndNewlinesFromClipboardText = False
        Me.txtBatchTo.StripTabsFromClipboardText = True
        Me.txtBatchTo.TabIndex = 4
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(59, 128)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(104, 13)
        Me.TeltanorLabel2.TabIndex = 202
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
        Me.txtBatchFrom.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.txtBatchFrom.AssociateLabelText = Nothing
        Me.txtBatchFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBatchFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBatchFrom.ChangeBackColorOnFocus = True
        Me.txtBatchFrom.ContentSpec = CType(1, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.txtBatchFrom.Editable = True
        Me.txtBatchFrom.EnforceLowerCase = False
        Me.txtBatchFrom.EnforceNormalCase = False
        Me.txtBatchFrom.EnforceUpperCase = False
        Me.txtBatchFrom.HasAssociateLabel = False
        Me.txtBatchFrom.Location = New System.Drawing.Point(169, 125)
        Me.txtBatchFrom.MaxLength = 4
        Me.txtBatchFrom.MoneyPrecision = 2
        Me.txtBatchFrom.Name = "txtBatchFrom"
        Me.txtBatchFrom.Size = New System.Drawing.Size(45, 20)
        Me.txtBatchFrom.StripTabsAndNewlinesFromClipboardText = False
        Me.txtBatchFrom.StripTabsFromClipboardText = True
        Me.txtBatchFrom.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.qgrdSites)
        Me.GroupBox1.Location = New System.Drawing.Point(62, 220)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(506, 171)
        Me.GroupBox1.TabIndex = 203
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Site Selection"
        '
        'qgrdSites
        '
        Me.qgrdSites.AllowAddNew = False
        Me.qgrdSites.AllowUserToAddRows = False
        Me.qgrdSites.AllowUserToDeleteRows = False
        Me.qgrdSites.AllowUserToResizeColumns = False
        Me.qgrdSites.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdSites.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.qgrdSites.AutoTabInReadOnlyCell = False
        Me.qgrdSites.BackgroundColor = System.Drawing.SystemColors.Control
        Me.qgrdSites.ChangeCellOnRightClick = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdSites.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.qgrdSites.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdSites.ColumnHeadersVisible = False
        Me.qgrdSites.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.AllDataEntry
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdSites.DefaultCellStyle = DataGridViewCellStyle7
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
        Me.qgrdSites.Location = New System.Drawing.Point(6, 19)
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
        'qcmbOption
        '
        Me.qcmbOption.AssociateLabel = Nothing
        Me.qcmbOption.AssociateLabelAutoSize = False
        Me.qcmbOption.AssociateLabelHighlightOnFocus = False
        Me.qcmbOption.AssociateLabelPadding = 0
        Me.qcmbOption.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qcmbOption.AssociateLabelText = Nothing
        Me.qcmbOption.BackColor = System.Drawing.Color.White
        Me.qcmbOption.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbOption.Editable = True
        Me.qcmbOption.FormattingEnabled = True
        Me.qcmbOption.GrowOnGotFocus = False
        Me.qcmbOption.GrowToFit = CType(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.LeftAndRight, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs)
        Me.qcmbOption.HasAssociateLabel = False
        Me.qcmbOption.IsMasterFile = False
        Me.qcmbOption.Location = New System.Drawing.Point(169, 177)
        Me.qcmbOption.Name = "qcmbOption"
        Me.qcmbOption.Size = New System.Drawing.Size(193, 21)
        Me.qcmbOption.TabIndex = 204
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(123, 180)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(41, 13)
        Me.TeltanorLabel3.TabIndex = 205
        Me.TeltanorLabel3.Text = "Option:"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'ucPYB010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.qcmbOption)
        Me.Controls.Add(Me.TeltanorLabel3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.txtBatchFrom)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.txtBatchTo)
        Me.Controls.Add(Me.qcmbMode)
        Me.Controls.Add(Me.TeltanorLabel34)
        Me.Controls.Add(Me.qtxtBxRepTitle3)
        Me.Controls.Add(Me.qlblRepTitle3)
        Me.Controls.Add(Me.qlblYr)
        Me.Controls.Add(Me.qtxtBxYr)
        Me.Name = "ucPYB010"
        Me.Size = New System.Drawing.Size(662, 408)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.qgrdSites, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents qtxtBxRepTitle3 As TELTANORTextBox
    Friend WithEvents qlblRepTitle3 As TELTANORLabel
    Friend WithEvents qlblYr As TELTANORLabel
    Friend WithEvents qtxtBxYr As TELTANORTextBox
    Friend WithEvents qcmbMode As TELTANORComboBox
    Friend WithEvents TeltanorLabel34 As TELTANORLabel
    Friend WithEvents TeltanorLabel1 As TELTANORLabel
    Friend WithEvents txtBatchTo As TELTANORTextBox
    Friend WithEvents TeltanorLabel2 As TELTANORLabel
    Friend WithEvents txtBatchFrom As TELTANORTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents qgrdSites As TELTANORGridNET
    Friend WithEvents qcmbOption As TELTANORComboBox
    Friend WithEvents TeltanorLabel3 As TELTANORLabel
End Class
