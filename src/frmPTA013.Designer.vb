<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPTA013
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPTA013))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelCloseF12ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpAc = New System.Windows.Forms.ToolStrip()
        Me.tlStrpBttnSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbGridoutput = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnPrtScreen = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnClose = New System.Windows.Forms.ToolStripButton()
        Me.qgrdHours = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.qcmbFormat = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblDateLiterals = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblBatch = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblSite = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnLookupEmp = New System.Windows.Forms.Button()
        Me.lblEmployeeName = New System.Windows.Forms.Label()
        Me.txtID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDed = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.qcmbPayLine = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.MenuStrip1.SuspendLayout()
        Me.tlStrpAc.SuspendLayout()
        CType(Me.qgrdHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1045, 24)
        Me.MenuStrip1.TabIndex = 14
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CancelCloseF12ToolStripMenuItem, Me.mnuClearSettings})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'CancelCloseF12ToolStripMenuItem
        '
        Me.CancelCloseF12ToolStripMenuItem.Name = "CancelCloseF12ToolStripMenuItem"
        Me.CancelCloseF12ToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.CancelCloseF12ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.CancelCloseF12ToolStripMenuItem.Text = "Cancel/Close"
        '
        'mnuClearSettings
        '
        Me.mnuClearSettings.Name = "mnuClearSettings"
        Me.mnuClearSettings.Size = New System.Drawing.Size(184, 22)
        Me.mnuClearSettings.Text = "Clear Settings on Exit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSave, Me.tsmPrintScreen, Me.tsmPrintGrid})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSave.Size = New System.Drawing.Size(194, 22)
        Me.tsmSave.Text = "Save"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(194, 22)
        Me.tsmPrintScreen.Text = "Print Screen"
        '
        'tsmPrintGrid
        '
        Me.tsmPrintGrid.Name = "tsmPrintGrid"
        Me.tsmPrintGrid.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmPrintGrid.Size = New System.Drawing.Size(194, 22)
        Me.tsmPrintGrid.Text = "Grid Output"
        '
        'tlStrpAc
        '
        Me.tlStrpAc.AutoSize = False
        Me.tlStrpAc.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tlStrpAc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStrpBttnSave, Me.tsbGridoutput, Me.tlStrpBttnPrtScreen, Me.tlStrpBttnClose})
        Me.tlStrpAc.Location = New System.Drawing.Point(0, 24)
        Me.tlStrpAc.Name = "tlStrpAc"
        Me.tlStrpAc.Size = New System.Drawing.Size(1045, 31)
        Me.tlStrpAc.Stretch = True
        Me.tlStrpAc.TabIndex = 15
        '
        'tlStrpBttnSave
        '
        Me.tlStrpBttnSave.AutoSize = False
        Me.tlStrpBttnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnSave.Image = CType(resources.GetObject("tlStrpBttnSave.Image"), System.Drawing.Image)
        Me.tlStrpBttnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnSave.Name = "tlStrpBttnSave"
        Me.tlStrpBttnSave.Size = New System.Drawing.Size(31, 31)
        Me.tlStrpBttnSave.Text = "Save"
        '
        'tsbGridoutput
        '
        Me.tsbGridoutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridoutput.Image = CType(resources.GetObject("tsbGridoutput.Image"), System.Drawing.Image)
        Me.tsbGridoutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridoutput.Name = "tsbGridoutput"
        Me.tsbGridoutput.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridoutput.Text = "ToolStripButton1"
        '
        'tlStrpBttnPrtScreen
        '
        Me.tlStrpBttnPrtScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnPrtScreen.Image = CType(resources.GetObject("tlStrpBttnPrtScreen.Image"), System.Drawing.Image)
        Me.tlStrpBttnPrtScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnPrtScreen.Name = "tlStrpBttnPrtScreen"
        Me.tlStrpBttnPrtScreen.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnPrtScreen.Text = "ToolStripButton1"
        '
        'tlStrpBttnClose
        '
        Me.tlStrpBttnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnClose.Image = CType(resources.GetObject("tlStrpBttnClose.Image"), System.Drawing.Image)
        Me.tlStrpBttnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnClose.Name = "tlStrpBttnClose"
        Me.tlStrpBttnClose.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnClose.Text = "ToolStripButton1"
        '
        'qgrdHours
        '
        Me.qgrdHours.AllowAddNew = False
        Me.qgrdHours.AllowUserToAddRows = False
        Me.qgrdHours.AllowUserToDeleteRows = False
        Me.qgrdHours.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdHours.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.qgrdHours.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.qgrdHours.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.qgrdHours.AutoTabInReadOnlyCell = False
        Me.qgrdHours.BackgroundColor = System.Drawing.SystemColors.Control
        Me.qgrdHours.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdHours.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.qgrdHours.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdHours.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.MoneyTextBoxColumn
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdHours.DefaultCellStyle = DataGridViewCellStyle3
        Me.qgrdHours.Editable = True
        Me.qgrdHours.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.qgrdHours.FileSaveLocation = ""
        Me.qgrdHours.GlobalGLDSYSDistrict = Nothing
        Me.qgrdHours.GridBold = False
        Me.qgrdHours.GridColor = System.Drawing.SystemColors.Control
        Me.qgrdHours.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdHours.GrowingCombo = False
        Me.qgrdHours.HeaderBold = False
        Me.qgrdHours.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdHours.ImportAllowFixedLengthFile = False
        Me.qgrdHours.ImportAppendData = True
        Me.qgrdHours.ImportBypassRowsWithDuplicateData = False
        Me.qgrdHours.ImportColumns = Nothing
        Me.qgrdHours.ImportFileLocation = Nothing
        Me.qgrdHours.ImportFixedLengthFileFilter = ""
        Me.qgrdHours.ImportFixedLengthFileFilterCol = -1
        Me.qgrdHours.ImportMaximumRows = 10000
        Me.qgrdHours.ImportProcessEveryAcctLine = False
        Me.qgrdHours.ImportRemoveHeader = True
        Me.qgrdHours.ImportReturnFixedLengthFileRow = False
        Me.qgrdHours.InterceptTabs = True
        Me.qgrdHours.JustCalculateNoOfPages = False
        Me.qgrdHours.Location = New System.Drawing.Point(12, 182)
        Me.qgrdHours.MultiSelect = False
        Me.qgrdHours.Name = "qgrdHours"
        Me.qgrdHours.Persistence = False
        Me.qgrdHours.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdHours.ProcessBackTabKeyPressed = False
        Me.qgrdHours.RowHeadersVisible = False
        Me.qgrdHours.RowHeadersWidth = 25
        Me.qgrdHours.RowHeight = 22
        Me.qgrdHours.Size = New System.Drawing.Size(1021, 256)
        Me.qgrdHours.SmartCombo = False
        Me.qgrdHours.TabIndex = 16
        Me.qgrdHours.WordWrap = True
        '
        'qcmbFormat
        '
        Me.qcmbFormat.AssociateLabel = Nothing
        Me.qcmbFormat.AssociateLabelAutoSize = False
        Me.qcmbFormat.AssociateLabelHighlightOnFocus = False
        Me.qcmbFormat.AssociateLabelPadding = 0
        Me.qcmbFormat.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qcmbFormat.AssociateLabelText = Nothing
        Me.qcmbFormat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbFormat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbFormat.BackColor = System.Drawing.Color.White
        Me.qcmbFormat.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbFormat.Editable = True
        Me.qcmbFormat.FormattingEnabled = True
        Me.qcmbFormat.GrowOnGotFocus = False
        Me.qcmbFormat.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbFormat.HasAssociateLabel = False
        Me.qcmbFormat.IsMasterFile = False
        Me.qcmbFormat.Location = New System.Drawing.Point(62, 85)
        Me.qcmbFormat.Name = "qcmbFormat"
        Me.qcmbFormat.Size = New System.Drawing.Size(110, 21)
        Me.qcmbFormat.TabIndex = 242
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(24, 88)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(33, 13)
        Me.TeltanorLabel6.TabIndex = 243
        Me.TeltanorLabel6.Text = "Form:"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'lblDateLiterals
        '
        Me.lblDateLiterals.AutoSize = True
        Me.lblDateLiterals.BorderColor = System.Drawing.Color.Blue
        Me.lblDateLiterals.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblDateLiterals.BorderWidth = 1.3!
        Me.lblDateLiterals.Location = New System.Drawing.Point(187, 88)
        Me.lblDateLiterals.Name = "lblDateLiterals"
        Me.lblDateLiterals.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblDateLiterals.Size = New System.Drawing.Size(33, 13)
        Me.lblDateLiterals.TabIndex = 244
        Me.lblDateLiterals.Text = "Date:"
        Me.lblDateLiterals.WillDrawBorder = True
        '
        'lblBatch
        '
        Me.lblBatch.AutoSize = True
        Me.lblBatch.BorderColor = System.Drawing.Color.Blue
        Me.lblBatch.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblBatch.BorderWidth = 1.3!
        Me.lblBatch.Location = New System.Drawing.Point(19, 113)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblBatch.Size = New System.Drawing.Size(38, 13)
        Me.lblBatch.TabIndex = 245
        Me.lblBatch.Text = "Batch:"
        Me.lblBatch.WillDrawBorder = True
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.BorderColor = System.Drawing.Color.Blue
        Me.lblSite.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblSite.BorderWidth = 1.3!
        Me.lblSite.Location = New System.Drawing.Point(187, 113)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblSite.Size = New System.Drawing.Size(28, 13)
        Me.lblSite.TabIndex = 246
        Me.lblSite.Text = "Site:"
        Me.lblSite.WillDrawBorder = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnLookupEmp)
        Me.GroupBox1.Controls.Add(Me.lblEmployeeName)
        Me.GroupBox1.Controls.Add(Me.txtID)
        Me.GroupBox1.Controls.Add(Me.lblMsg)
        Me.GroupBox1.Controls.Add(Me.lblAccount)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblDed)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblType)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblRate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblPosition)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.qcmbPayLine)
        Me.GroupBox1.Location = New System.Drawing.Point(435, 85)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(598, 79)
        Me.GroupBox1.TabIndex = 270
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Add Employee"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(506, 17)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 285
        Me.btnAdd.Text = "Add Row"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnLookupEmp
        '
        Me.btnLookupEmp.Location = New System.Drawing.Point(6, 13)
        Me.btnLookupEmp.Name = "btnLookupEmp"
        Me.btnLookupEmp.Size = New System.Drawing.Size(26, 26)
        Me.btnLookupEmp.TabIndex = 284
        Me.btnLookupEmp.UseVisualStyleBackColor = True
        '
        'lblEmployeeName
        '
        Me.lblEmployeeName.AutoSize = True
        Me.lblEmployeeName.Location = New System.Drawing.Point(196, 20)
        Me.lblEmployeeName.Name = "lblEmployeeName"
        Me.lblEmployeeName.Size = New System.Drawing.Size(51, 13)
        Me.lblEmployeeName.TabIndex = 283
        Me.lblEmployeeName.Text = "Pay Line:"
        Me.lblEmployeeName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtID
        '
        Me.txtID.AllowNegativeNumbers = False
        Me.txtID.AssociateLabel = Nothing
        Me.txtID.AssociateLabelAutoSize = False
        Me.txtID.AssociateLabelHighlightOnFocus = False
        Me.txtID.AssociateLabelPadding = 0
        Me.txtID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtID.AssociateLabelText = Nothing
        Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtID.ChangeBackColorOnFocus = True
        Me.txtID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Default
        Me.txtID.Editable = True
        Me.txtID.EnforceLowerCase = False
        Me.txtID.EnforceNormalCase = False
        Me.txtID.EnforceUpperCase = False
        Me.txtID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.HasAssociateLabel = False
        Me.txtID.Location = New System.Drawing.Point(98, 18)
        Me.txtID.MaxLength = 20
        Me.txtID.MoneyPrecision = 2
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(92, 21)
        Me.txtID.StripTabsAndNewlinesFromClipboardText = False
        Me.txtID.StripTabsFromClipboardText = True
        Me.txtID.TabIndex = 281
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Location = New System.Drawing.Point(30, 22)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(73, 13)
        Me.lblMsg.TabIndex = 282
        Me.lblMsg.Text = "Employee ID :"
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(245, 63)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(47, 13)
        Me.lblAccount.TabIndex = 280
        Me.lblAccount.Text = "Account"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(245, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 279
        Me.Label9.Text = "Account"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDed
        '
        Me.lblDed.AutoSize = True
        Me.lblDed.Location = New System.Drawing.Point(187, 63)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(27, 13)
        Me.lblDed.TabIndex = 278
        Me.lblDed.Text = "Ded"
        Me.lblDed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(187, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 275
        Me.Label7.Text = "St Ded"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(140, 63)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(31, 13)
        Me.lblType.TabIndex = 274
        Me.lblType.Text = "Type"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(140, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 273
        Me.Label6.Text = "Type"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRate
        '
        Me.lblRate.AutoSize = True
        Me.lblRate.Location = New System.Drawing.Point(95, 63)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(30, 13)
        Me.lblRate.TabIndex = 272
        Me.lblRate.Text = "Rate"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(95, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 271
        Me.Label5.Text = "Rate"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPosition
        '
        Me.lblPosition.AutoSize = True
        Me.lblPosition.Location = New System.Drawing.Point(34, 63)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(44, 13)
        Me.lblPosition.TabIndex = 270
        Me.lblPosition.Text = "Position"
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 269
        Me.Label3.Text = "Position"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(392, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 268
        Me.Label2.Text = "Pay Line:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'qcmbPayLine
        '
        Me.qcmbPayLine.AssociateLabel = Nothing
        Me.qcmbPayLine.AssociateLabelAutoSize = False
        Me.qcmbPayLine.AssociateLabelHighlightOnFocus = False
        Me.qcmbPayLine.AssociateLabelPadding = 0
        Me.qcmbPayLine.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.qcmbPayLine.AssociateLabelText = Nothing
        Me.qcmbPayLine.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbPayLine.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbPayLine.BackColor = System.Drawing.Color.White
        Me.qcmbPayLine.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbPayLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbPayLine.Editable = True
        Me.qcmbPayLine.FormattingEnabled = True
        Me.qcmbPayLine.GrowOnGotFocus = False
        Me.qcmbPayLine.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbPayLine.HasAssociateLabel = False
        Me.qcmbPayLine.IsMasterFile = False
        Me.qcmbPayLine.Location = New System.Drawing.Point(449, 18)
        Me.qcmbPayLine.Name = "qcmbPayLine"
        Me.qcmbPayLine.Size = New System.Drawing.Size(51, 21)
        Me.qcmbPayLine.TabIndex = 263
        '
        'frmPTA013
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1045, 481)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSite)
        Me.Controls.Add(Me.lblBatch)
        Me.Controls.Add(Me.lblDateLiterals)
        Me.Controls.Add(Me.qcmbFormat)
        Me.Controls.Add(Me.TeltanorLabel6)
        Me.Controls.Add(Me.qgrdHours)
        Me.Controls.Add(Me.tlStrpAc)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.Name = "frmPTA013"
        Me.Text = "Time Card Entry"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlStrpAc.ResumeLayout(False)
        Me.tlStrpAc.PerformLayout()
        CType(Me.qgrdHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelCloseF12ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrpAc As System.Windows.Forms.ToolStrip
    Friend WithEvents tlStrpBttnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbGridoutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnPrtScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents qgrdHours As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qcmbFormat As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblDateLiterals As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblBatch As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblSite As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents qcmbPayLine As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents lblEmployeeName As System.Windows.Forms.Label
    Friend WithEvents txtID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnLookupEmp As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
End Class
