<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPYB000
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code"

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPYB000))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelCloseF12ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAddRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpAc = New System.Windows.Forms.ToolStrip()
        Me.tlStrpBttnSave = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnDelete = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnAdd = New System.Windows.Forms.ToolStripButton()
        Me.tlsbReport = New System.Windows.Forms.ToolStripButton()
        Me.tsbGridoutput = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnPrtScreen = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnClose = New System.Windows.Forms.ToolStripButton()
        Me.tabctrlMaintenance = New System.Windows.Forms.TabControl()
        Me.tbTransactionCodes = New System.Windows.Forms.TabPage()
        Me.txtFiscalYear = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.labelyear = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qgrdTransactionCode = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.Code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SiteValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecordValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbPrograms = New System.Windows.Forms.TabPage()
        Me.cmbLocation = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.cmbPayType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.cmbStaDedProfile = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtTransactionCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qgrdFields = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkAllowOverride = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.TeltanorLabel13 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtHoursPerDay = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtCertifiedRate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtDegreedRate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel51 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtRegularRate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.qcmbRateType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qacAccount = New TELTANORSystem.GUI.Controls.TELTANORAccountClassEditingControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.qcmbSelectedCode = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1.SuspendLayout()
        Me.tlStrpAc.SuspendLayout()
        Me.tabctrlMaintenance.SuspendLayout()
        Me.tbTransactionCodes.SuspendLayout()
        CType(Me.qgrdTransactionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbPrograms.SuspendLayout()
        CType(Me.qgrdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(911, 24)
        Me.MenuStrip1.TabIndex = 13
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
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSave, Me.tsmDelete, Me.tsmAddRow, Me.tsmPrintScreen, Me.tsmPrintGrid})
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
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.tsmDelete.Size = New System.Drawing.Size(194, 22)
        Me.tsmDelete.Text = "Delete"
        '
        'tsmAddRow
        '
        Me.tsmAddRow.Name = "tsmAddRow"
        Me.tsmAddRow.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmAddRow.Size = New System.Drawing.Size(194, 22)
        Me.tsmAddRow.Text = "Add"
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
        Me.tlStrpAc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStrpBttnSave, Me.tlStrpBttnDelete, Me.tlStrpBttnAdd, Me.tlsbReport, Me.tsbGridoutput, Me.tlStrpBttnPrtScreen, Me.tlStrpBttnClose})
        Me.tlStrpAc.Location = New System.Drawing.Point(0, 24)
        Me.tlStrpAc.Name = "tlStrpAc"
        Me.tlStrpAc.Size = New System.Drawing.Size(911, 31)
        Me.tlStrpAc.Stretch = True
        Me.tlStrpAc.TabIndex = 14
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
        'tlStrpBttnDelete
        '
        Me.tlStrpBttnDelete.AutoSize = False
        Me.tlStrpBttnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnDelete.Image = CType(resources.GetObject("tlStrpBttnDelete.Image"), System.Drawing.Image)
        Me.tlStrpBttnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnDelete.Name = "tlStrpBttnDelete"
        Me.tlStrpBttnDelete.Size = New System.Drawing.Size(31, 31)
        Me.tlStrpBttnDelete.Text = "Save"
        '
        'tlStrpBttnAdd
        '
        Me.tlStrpBttnAdd.AutoSize = False
        Me.tlStrpBttnAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnAdd.Image = CType(resources.GetObject("tlStrpBttnAdd.Image"), System.Drawing.Image)
        Me.tlStrpBttnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnAdd.Name = "tlStrpBttnAdd"
        Me.tlStrpBttnAdd.Size = New System.Drawing.Size(31, 31)
        Me.tlStrpBttnAdd.Text = "Save [F6]"
        '
        'tlsbReport
        '
        Me.tlsbReport.AutoSize = False
        Me.tlsbReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsbReport.Image = CType(resources.GetObject("tlsbReport.Image"), System.Drawing.Image)
        Me.tlsbReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsbReport.Name = "tlsbReport"
        Me.tlsbReport.Size = New System.Drawing.Size(31, 31)
        Me.tlsbReport.Text = "Delete Row"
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
        'tabctrlMaintenance
        '
        Me.tabctrlMaintenance.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabctrlMaintenance.Controls.Add(Me.tbTransactionCodes)
        Me.tabctrlMaintenance.Controls.Add(Me.tbPrograms)
        Me.tabctrlMaintenance.Location = New System.Drawing.Point(12, 85)
        Me.tabctrlMaintenance.Name = "tabctrlMaintenance"
        Me.tabctrlMaintenance.SelectedIndex = 0
        Me.tabctrlMaintenance.Size = New System.Drawing.Size(887, 417)
        Me.tabctrlMaintenance.TabIndex = 15
        '
        'tbTransactionCodes
        '
        Me.tbTransactionCodes.Controls.Add(Me.txtFiscalYear)
        Me.tbTransactionCodes.Controls.Add(Me.labelyear)
        Me.tbTransactionCodes.Controls.Add(Me.qgrdTransactionCode)
        Me.tbTransactionCodes.Location = New System.Drawing.Point(4, 22)
        Me.tbTransactionCodes.Name = "tbTransactionCodes"
        Me.tbTransactionCodes.Padding = New System.Windows.Forms.Padding(3)
        Me.tbTransactionCodes.Size = New System.Drawing.Size(879, 391)
        Me.tbTransactionCodes.TabIndex = 1
        Me.tbTransactionCodes.Text = "Transaction Codes"
        Me.tbTransactionCodes.UseVisualStyleBackColor = True
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.AcceptsTab = True
        Me.txtFiscalYear.AllowNegativeNumbers = False
        Me.txtFiscalYear.AssociateLabel = Nothing
        Me.txtFiscalYear.AssociateLabelAutoSize = False
        Me.txtFiscalYear.AssociateLabelHighlightOnFocus = False
        Me.txtFiscalYear.AssociateLabelPadding = 0
        Me.txtFiscalYear.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtFiscalYear.AssociateLabelText = Nothing
        Me.txtFiscalYear.BackColor = System.Drawing.Color.White
        Me.txtFiscalYear.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFiscalYear.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFiscalYear.ChangeBackColorOnFocus = True
        Me.txtFiscalYear.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AnyTextNumbersAuthorized
        Me.txtFiscalYear.Editable = True
        Me.txtFiscalYear.EnforceLowerCase = False
        Me.txtFiscalYear.EnforceNormalCase = False
        Me.txtFiscalYear.EnforceUpperCase = False
        Me.txtFiscalYear.HasAssociateLabel = False
        Me.txtFiscalYear.Location = New System.Drawing.Point(86, 12)
        Me.txtFiscalYear.MaxLength = 4
        Me.txtFiscalYear.MoneyPrecision = 2
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.Size = New System.Drawing.Size(58, 20)
        Me.txtFiscalYear.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFiscalYear.StripTabsFromClipboardText = True
        Me.txtFiscalYear.TabIndex = 10
        '
        'labelyear
        '
        Me.labelyear.AutoSize = True
        Me.labelyear.BorderColor = System.Drawing.Color.Blue
        Me.labelyear.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.labelyear.BorderWidth = 1.3!
        Me.labelyear.Location = New System.Drawing.Point(18, 15)
        Me.labelyear.Name = "labelyear"
        Me.labelyear.OnFocusForeColor = System.Drawing.Color.Blue
        Me.labelyear.Size = New System.Drawing.Size(62, 13)
        Me.labelyear.TabIndex = 444
        Me.labelyear.Text = "Fiscal Year:"
        Me.labelyear.WillDrawBorder = True
        '
        'qgrdTransactionCode
        '
        Me.qgrdTransactionCode.AllowAddNew = False
        Me.qgrdTransactionCode.AllowUserToAddRows = False
        Me.qgrdTransactionCode.AllowUserToDeleteRows = False
        Me.qgrdTransactionCode.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdTransactionCode.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.qgrdTransactionCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdTransactionCode.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.qgrdTransactionCode.AutoTabInReadOnlyCell = False
        Me.qgrdTransactionCode.BackgroundColor = System.Drawing.SystemColors.Control
        Me.qgrdTransactionCode.ChangeCellOnRightClick = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdTransactionCode.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.qgrdTransactionCode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdTransactionCode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Code, Me.SiteValue, Me.RecordValue})
        Me.qgrdTransactionCode.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.DataGridViewTextBoxColumnType
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdTransactionCode.DefaultCellStyle = DataGridViewCellStyle9
        Me.qgrdTransactionCode.Editable = False
        Me.qgrdTransactionCode.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgrdTransactionCode.FileSaveLocation = ""
        Me.qgrdTransactionCode.GlobalGLDSYSDistrict = Nothing
        Me.qgrdTransactionCode.GridBold = False
        Me.qgrdTransactionCode.GridColor = System.Drawing.SystemColors.Control
        Me.qgrdTransactionCode.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdTransactionCode.GrowingCombo = False
        Me.qgrdTransactionCode.HeaderBold = False
        Me.qgrdTransactionCode.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdTransactionCode.ImportAllowFixedLengthFile = False
        Me.qgrdTransactionCode.ImportAppendData = True
        Me.qgrdTransactionCode.ImportBypassRowsWithDuplicateData = False
        Me.qgrdTransactionCode.ImportColumns = CType(0, Short)
        Me.qgrdTransactionCode.ImportFileLocation = Nothing
        Me.qgrdTransactionCode.ImportFixedLengthFileFilter = ""
        Me.qgrdTransactionCode.ImportFixedLengthFileFilterCol = -1
        Me.qgrdTransactionCode.ImportMaximumRows = 10000
        Me.qgrdTransactionCode.ImportProcessEveryAcctLine = False
        Me.qgrdTransactionCode.ImportRemoveHeader = True
        Me.qgrdTransactionCode.ImportReturnFixedLengthFileRow = False
        Me.qgrdTransactionCode.InterceptTabs = True
        Me.qgrdTransactionCode.JustCalculateNoOfPages = False
        Me.qgrdTransactionCode.Location = New System.Drawing.Point(6, 42)
        Me.qgrdTransactionCode.MultiSelect = False
        Me.qgrdTransactionCode.Name = "qgrdTransactionCode"
        Me.qgrdTransactionCode.Persistence = False
        Me.qgrdTransactionCode.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdTransactionCode.ProcessBackTabKeyPressed = False
        Me.qgrdTransactionCode.RowHeadersVisible = False
        Me.qgrdTransactionCode.RowHeadersWidth = 25
        Me.qgrdTransactionCode.RowHeight = 22
        Me.qgrdTransactionCode.Size = New System.Drawing.Size(867, 343)
        Me.qgrdTransactionCode.SmartCombo = False
        Me.qgrdTransactionCode.TabIndex = 9
        Me.qgrdTransactionCode.WordWrap = True
        '
        'Code
        '
        Me.Code.HeaderText = "Transaction Code"
        Me.Code.Name = "Code"
        '
        'SiteValue
        '
        Me.SiteValue.HeaderText = "Site"
        Me.SiteValue.Name = "SiteValue"
        '
        'RecordValue
        '
        Me.RecordValue.HeaderText = "Column1"
        Me.RecordValue.Name = "RecordValue"
        Me.RecordValue.Visible = False
        '
        'tbPrograms
        '
        Me.tbPrograms.Controls.Add(Me.cmbLocation)
        Me.tbPrograms.Controls.Add(Me.cmbPayType)
        Me.tbPrograms.Controls.Add(Me.cmbStaDedProfile)
        Me.tbPrograms.Controls.Add(Me.TeltanorLabel5)
        Me.tbPrograms.Controls.Add(Me.txtTransactionCode)
        Me.tbPrograms.Controls.Add(Me.TeltanorLabel4)
        Me.tbPrograms.Controls.Add(Me.qgrdFields)
        Me.tbPrograms.Controls.Add(Me.Label3)
        Me.tbPrograms.Controls.Add(Me.chkAllowOverride)
        Me.tbPrograms.Controls.Add(Me.TeltanorLabel13)
        Me.tbPrograms.Controls.Add(Me.TeltanorLabel3)
        Me.tbPrograms.Controls.Add(Me.txtHoursPerDay)
        Me.tbPrograms.Controls.Add(Me.TeltanorLabel2)
        Me.tbPrograms.Controls.Add(Me.txtCertifiedRate)
        Me.tbPrograms.Controls.Add(Me.TeltanorLabel1)
        Me.tbPrograms.Controls.Add(Me.txtDegreedRate)
        Me.tbPrograms.Controls.Add(Me.TeltanorLabel51)
        Me.tbPrograms.Controls.Add(Me.txtRegularRate)
        Me.tbPrograms.Controls.Add(Me.Label2)
        Me.tbPrograms.Controls.Add(Me.qcmbRateType)
        Me.tbPrograms.Controls.Add(Me.qacAccount)
        Me.tbPrograms.Controls.Add(Me.Label1)
        Me.tbPrograms.Controls.Add(Me.qcmbSelectedCode)
        Me.tbPrograms.Location = New System.Drawing.Point(4, 22)
        Me.tbPrograms.Name = "tbPrograms"
        Me.tbPrograms.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPrograms.Size = New System.Drawing.Size(879, 391)
        Me.tbPrograms.TabIndex = 3
        Me.tbPrograms.Text = "Maintain Codes"
        Me.tbPrograms.UseVisualStyleBackColor = True
        '
        'cmbLocation
        '
        Me.cmbLocation.AssociateLabel = Nothing
        Me.cmbLocation.AssociateLabelAutoSize = False
        Me.cmbLocation.AssociateLabelHighlightOnFocus = False
        Me.cmbLocation.AssociateLabelPadding = 0
        Me.cmbLocation.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cmbLocation.AssociateLabelText = Nothing
        Me.cmbLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbLocation.BackColor = System.Drawing.Color.White
        Me.cmbLocation.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbLocation.Editable = True
        Me.cmbLocation.Enabled = False
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.GrowOnGotFocus = False
        Me.cmbLocation.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbLocation.HasAssociateLabel = False
        Me.cmbLocation.IsMasterFile = False
        Me.cmbLocation.Location = New System.Drawing.Point(233, 33)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(253, 21)
        Me.cmbLocation.TabIndex = 1
        '
        'cmbPayType
        '
        Me.cmbPayType.AssociateLabel = Nothing
        Me.cmbPayType.AssociateLabelAutoSize = False
        Me.cmbPayType.AssociateLabelHighlightOnFocus = False
        Me.cmbPayType.AssociateLabelPadding = 0
        Me.cmbPayType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cmbPayType.AssociateLabelText = Nothing
        Me.cmbPayType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPayType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPayType.BackColor = System.Drawing.Color.White
        Me.cmbPayType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbPayType.Editable = True
        Me.cmbPayType.FormattingEnabled = True
        Me.cmbPayType.GrowOnGotFocus = False
        Me.cmbPayType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbPayType.HasAssociateLabel = False
        Me.cmbPayType.IsMasterFile = False
        Me.cmbPayType.Location = New System.Drawing.Point(315, 183)
        Me.cmbPayType.Name = "cmbPayType"
        Me.cmbPayType.Size = New System.Drawing.Size(269, 21)
        Me.cmbPayType.TabIndex = 10
        '
        'cmbStaDedProfile
        '
        Me.cmbStaDedProfile.AssociateLabel = Nothing
        Me.cmbStaDedProfile.AssociateLabelAutoSize = False
        Me.cmbStaDedProfile.AssociateLabelHighlightOnFocus = False
        Me.cmbStaDedProfile.AssociateLabelPadding = 0
        Me.cmbStaDedProfile.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cmbStaDedProfile.AssociateLabelText = Nothing
        Me.cmbStaDedProfile.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStaDedProfile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStaDedProfile.BackColor = System.Drawing.Color.White
        Me.cmbStaDedProfile.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbStaDedProfile.Editable = True
        Me.cmbStaDedProfile.FormattingEnabled = True
        Me.cmbStaDedProfile.GrowOnGotFocus = False
        Me.cmbStaDedProfile.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbStaDedProfile.HasAssociateLabel = False
        Me.cmbStaDedProfile.IsMasterFile = False
        Me.cmbStaDedProfile.Location = New System.Drawing.Point(12, 183)
        Me.cmbStaDedProfile.Name = "cmbStaDedProfile"
        Me.cmbStaDedProfile.Size = New System.Drawing.Size(286, 21)
        Me.cmbStaDedProfile.TabIndex = 9
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(199, 36)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(28, 13)
        Me.TeltanorLabel5.TabIndex = 444
        Me.TeltanorLabel5.Text = "Site:"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'txtTransactionCode
        '
        Me.txtTransactionCode.AllowNegativeNumbers = False
        Me.txtTransactionCode.AssociateLabel = Nothing
        Me.txtTransactionCode.AssociateLabelAutoSize = False
        Me.txtTransactionCode.AssociateLabelHighlightOnFocus = False
        Me.txtTransactionCode.AssociateLabelPadding = 0
        Me.txtTransactionCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtTransactionCode.AssociateLabelText = Nothing
        Me.txtTransactionCode.BackColor = System.Drawing.Color.White
        Me.txtTransactionCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTransactionCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtTransactionCode.ChangeBackColorOnFocus = True
        Me.txtTransactionCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AnyText
        Me.txtTransactionCode.Editable = True
        Me.txtTransactionCode.Enabled = False
        Me.txtTransactionCode.EnforceLowerCase = False
        Me.txtTransactionCode.EnforceNormalCase = False
        Me.txtTransactionCode.EnforceUpperCase = False
        Me.txtTransactionCode.HasAssociateLabel = False
        Me.txtTransactionCode.Location = New System.Drawing.Point(117, 33)
        Me.txtTransactionCode.MaxLength = 4
        Me.txtTransactionCode.MoneyPrecision = 2
        Me.txtTransactionCode.Name = "txtTransactionCode"
        Me.txtTransactionCode.Size = New System.Drawing.Size(58, 20)
        Me.txtTransactionCode.StripTabsAndNewlinesFromClipboardText = False
        Me.txtTransactionCode.StripTabsFromClipboardText = True
        Me.txtTransactionCode.TabIndex = 0
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(17, 36)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(94, 13)
        Me.TeltanorLabel4.TabIndex = 442
        Me.TeltanorLabel4.Text = "Transaction Code:"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'qgrdFields
        '
        Me.qgrdFields.AllowAddNew = False
        Me.qgrdFields.AllowUserToAddRows = False
        Me.qgrdFields.AllowUserToDeleteRows = False
        Me.qgrdFields.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdFields.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.qgrdFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdFields.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.qgrdFields.AutoTabInReadOnlyCell = False
        Me.qgrdFields.BackgroundColor = System.Drawing.SystemColors.Control
        Me.qgrdFields.ChangeCellOnRightClick = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdFields.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.qgrdFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdFields.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.DataGridViewTextBoxColumnType
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdFields.DefaultCellStyle = DataGridViewCellStyle6
        Me.qgrdFields.Editable = True
        Me.qgrdFields.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.qgrdFields.FileSaveLocation = ""
        Me.qgrdFields.GlobalGLDSYSDistrict = Nothing
        Me.qgrdFields.GridBold = False
        Me.qgrdFields.GridColor = System.Drawing.SystemColors.Control
        Me.qgrdFields.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdFields.GrowingCombo = False
        Me.qgrdFields.HeaderBold = False
        Me.qgrdFields.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdFields.ImportAllowFixedLengthFile = False
        Me.qgrdFields.ImportAppendData = True
        Me.qgrdFields.ImportBypassRowsWithDuplicateData = False
        Me.qgrdFields.ImportColumns = CType(0, Short)
        Me.qgrdFields.ImportFileLocation = Nothing
        Me.qgrdFields.ImportFixedLengthFileFilter = ""
        Me.qgrdFields.ImportFixedLengthFileFilterCol = -1
        Me.qgrdFields.ImportMaximumRows = 10000
        Me.qgrdFields.ImportProcessEveryAcctLine = False
        Me.qgrdFields.ImportRemoveHeader = True
        Me.qgrdFields.ImportReturnFixedLengthFileRow = False
        Me.qgrdFields.InterceptTabs = True
        Me.qgrdFields.JustCalculateNoOfPages = False
        Me.qgrdFields.Location = New System.Drawing.Point(10, 220)
        Me.qgrdFields.Name = "qgrdFields"
        Me.qgrdFields.Persistence = False
        Me.qgrdFields.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdFields.ProcessBackTabKeyPressed = False
        Me.qgrdFields.RowHeadersVisible = False
        Me.qgrdFields.RowHeadersWidth = 25
        Me.qgrdFields.RowHeight = 22
        Me.qgrdFields.Size = New System.Drawing.Size(863, 165)
        Me.qgrdFields.SmartCombo = False
        Me.qgrdFields.TabIndex = 11
        Me.qgrdFields.WordWrap = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(312, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 433
        Me.Label3.Text = "Pay type"
        '
        'chkAllowOverride
        '
        Me.chkAllowOverride.AutoSize = True
        Me.chkAllowOverride.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkAllowOverride.Editable = True
        Me.chkAllowOverride.Location = New System.Drawing.Point(505, 109)
        Me.chkAllowOverride.Name = "chkAllowOverride"
        Me.chkAllowOverride.Size = New System.Drawing.Size(79, 31)
        Me.chkAllowOverride.TabIndex = 8
        Me.chkAllowOverride.Text = "Allow Override"
        Me.chkAllowOverride.UseVisualStyleBackColor = True
        '
        'TeltanorLabel13
        '
        Me.TeltanorLabel13.AutoSize = True
        Me.TeltanorLabel13.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel13.BorderWidth = 1.3!
        Me.TeltanorLabel13.Location = New System.Drawing.Point(12, 163)
        Me.TeltanorLabel13.Name = "TeltanorLabel13"
        Me.TeltanorLabel13.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.Size = New System.Drawing.Size(86, 13)
        Me.TeltanorLabel13.TabIndex = 429
        Me.TeltanorLabel13.Text = "Sta Ded Profiles:"
        Me.TeltanorLabel13.WillDrawBorder = True
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(405, 109)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(59, 13)
        Me.TeltanorLabel3.TabIndex = 202
        Me.TeltanorLabel3.Text = "Hours/Day"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'txtHoursPerDay
        '
        Me.txtHoursPerDay.AllowNegativeNumbers = False
        Me.txtHoursPerDay.AssociateLabel = Nothing
        Me.txtHoursPerDay.AssociateLabelAutoSize = False
        Me.txtHoursPerDay.AssociateLabelHighlightOnFocus = False
        Me.txtHoursPerDay.AssociateLabelPadding = 0
        Me.txtHoursPerDay.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtHoursPerDay.AssociateLabelText = Nothing
        Me.txtHoursPerDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtHoursPerDay.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtHoursPerDay.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtHoursPerDay.ChangeBackColorOnFocus = True
        Me.txtHoursPerDay.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NumbersOnly
        Me.txtHoursPerDay.Editable = True
        Me.txtHoursPerDay.EnforceLowerCase = False
        Me.txtHoursPerDay.EnforceNormalCase = False
        Me.txtHoursPerDay.EnforceUpperCase = False
        Me.txtHoursPerDay.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoursPerDay.HasAssociateLabel = False
        Me.txtHoursPerDay.Location = New System.Drawing.Point(408, 128)
        Me.txtHoursPerDay.MaxLength = 10
        Me.txtHoursPerDay.MoneyPrecision = 2
        Me.txtHoursPerDay.Name = "txtHoursPerDay"
        Me.txtHoursPerDay.Size = New System.Drawing.Size(78, 21)
        Me.txtHoursPerDay.StripTabsAndNewlinesFromClipboardText = False
        Me.txtHoursPerDay.StripTabsFromClipboardText = True
        Me.txtHoursPerDay.TabIndex = 7
        Me.txtHoursPerDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(312, 109)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(71, 13)
        Me.TeltanorLabel2.TabIndex = 200
        Me.TeltanorLabel2.Text = "Certified Rate"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'txtCertifiedRate
        '
        Me.txtCertifiedRate.AllowNegativeNumbers = False
        Me.txtCertifiedRate.AssociateLabel = Nothing
        Me.txtCertifiedRate.AssociateLabelAutoSize = False
        Me.txtCertifiedRate.AssociateLabelHighlightOnFocus = False
        Me.txtCertifiedRate.AssociateLabelPadding = 0
        Me.txtCertifiedRate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtCertifiedRate.AssociateLabelText = Nothing
        Me.txtCertifiedRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCertifiedRate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCertifiedRate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtCertifiedRate.ChangeBackColorOnFocus = True
        Me.txtCertifiedRate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NumbersOnly
        Me.txtCertifiedRate.Editable = True
        Me.txtCertifiedRate.EnforceLowerCase = False
        Me.txtCertifiedRate.EnforceNormalCase = False
        Me.txtCertifiedRate.EnforceUpperCase = False
        Me.txtCertifiedRate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertifiedRate.HasAssociateLabel = False
        Me.txtCertifiedRate.Location = New System.Drawing.Point(315, 128)
        Me.txtCertifiedRate.MaxLength = 10
        Me.txtCertifiedRate.MoneyPrecision = 2
        Me.txtCertifiedRate.Name = "txtCertifiedRate"
        Me.txtCertifiedRate.Size = New System.Drawing.Size(78, 21)
        Me.txtCertifiedRate.StripTabsAndNewlinesFromClipboardText = False
        Me.txtCertifiedRate.StripTabsFromClipboardText = True
        Me.txtCertifiedRate.TabIndex = 6
        Me.txtCertifiedRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(217, 109)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(74, 13)
        Me.TeltanorLabel1.TabIndex = 198
        Me.TeltanorLabel1.Text = "Degreed Rate"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'txtDegreedRate
        '
        Me.txtDegreedRate.AllowNegativeNumbers = False
        Me.txtDegreedRate.AssociateLabel = Nothing
        Me.txtDegreedRate.AssociateLabelAutoSize = False
        Me.txtDegreedRate.AssociateLabelHighlightOnFocus = False
        Me.txtDegreedRate.AssociateLabelPadding = 0
        Me.txtDegreedRate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtDegreedRate.AssociateLabelText = Nothing
        Me.txtDegreedRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDegreedRate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDegreedRate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtDegreedRate.ChangeBackColorOnFocus = True
        Me.txtDegreedRate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NumbersOnly
        Me.txtDegreedRate.Editable = True
        Me.txtDegreedRate.EnforceLowerCase = False
        Me.txtDegreedRate.EnforceNormalCase = False
        Me.txtDegreedRate.EnforceUpperCase = False
        Me.txtDegreedRate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDegreedRate.HasAssociateLabel = False
        Me.txtDegreedRate.Location = New System.Drawing.Point(220, 129)
        Me.txtDegreedRate.MaxLength = 10
        Me.txtDegreedRate.MoneyPrecision = 2
        Me.txtDegreedRate.Name = "txtDegreedRate"
        Me.txtDegreedRate.Size = New System.Drawing.Size(78, 21)
        Me.txtDegreedRate.StripTabsAndNewlinesFromClipboardText = False
        Me.txtDegreedRate.StripTabsFromClipboardText = True
        Me.txtDegreedRate.TabIndex = 5
        Me.txtDegreedRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TeltanorLabel51
        '
        Me.TeltanorLabel51.AutoSize = True
        Me.TeltanorLabel51.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel51.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel51.BorderWidth = 1.3!
        Me.TeltanorLabel51.Location = New System.Drawing.Point(123, 109)
        Me.TeltanorLabel51.Name = "TeltanorLabel51"
        Me.TeltanorLabel51.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel51.Size = New System.Drawing.Size(70, 13)
        Me.TeltanorLabel51.TabIndex = 196
        Me.TeltanorLabel51.Text = "Regular Rate"
        Me.TeltanorLabel51.WillDrawBorder = True
        '
        'txtRegularRate
        '
        Me.txtRegularRate.AllowNegativeNumbers = False
        Me.txtRegularRate.AssociateLabel = Nothing
        Me.txtRegularRate.AssociateLabelAutoSize = False
        Me.txtRegularRate.AssociateLabelHighlightOnFocus = False
        Me.txtRegularRate.AssociateLabelPadding = 0
        Me.txtRegularRate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtRegularRate.AssociateLabelText = Nothing
        Me.txtRegularRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRegularRate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRegularRate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtRegularRate.ChangeBackColorOnFocus = True
        Me.txtRegularRate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NumbersOnly
        Me.txtRegularRate.Editable = True
        Me.txtRegularRate.EnforceLowerCase = False
        Me.txtRegularRate.EnforceNormalCase = False
        Me.txtRegularRate.EnforceUpperCase = False
        Me.txtRegularRate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegularRate.HasAssociateLabel = False
        Me.txtRegularRate.Location = New System.Drawing.Point(126, 129)
        Me.txtRegularRate.MaxLength = 10
        Me.txtRegularRate.MoneyPrecision = 2
        Me.txtRegularRate.Name = "txtRegularRate"
        Me.txtRegularRate.Size = New System.Drawing.Size(78, 21)
        Me.txtRegularRate.StripTabsAndNewlinesFromClipboardText = False
        Me.txtRegularRate.StripTabsFromClipboardText = True
        Me.txtRegularRate.TabIndex = 4
        Me.txtRegularRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "Rate type"
        '
        'qcmbRateType
        '
        Me.qcmbRateType.AssociateLabel = Nothing
        Me.qcmbRateType.AssociateLabelAutoSize = False
        Me.qcmbRateType.AssociateLabelHighlightOnFocus = False
        Me.qcmbRateType.AssociateLabelPadding = 0
        Me.qcmbRateType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbRateType.AssociateLabelText = Nothing
        Me.qcmbRateType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbRateType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbRateType.BackColor = System.Drawing.Color.White
        Me.qcmbRateType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRateType.Editable = True
        Me.qcmbRateType.FormattingEnabled = True
        Me.qcmbRateType.GrowOnGotFocus = False
        Me.qcmbRateType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRateType.HasAssociateLabel = False
        Me.qcmbRateType.IsMasterFile = False
        Me.qcmbRateType.Location = New System.Drawing.Point(10, 129)
        Me.qcmbRateType.Name = "qcmbRateType"
        Me.qcmbRateType.Size = New System.Drawing.Size(99, 21)
        Me.qcmbRateType.TabIndex = 3
        '
        'qacAccount
        '
        Me.qacAccount.AcctTitle = "Set Fields"
        Me.qacAccount.AllowDropList = False
        Me.qacAccount.AllowLookUp = True
        Me.qacAccount.AllowPseudo = False
        Me.qacAccount.AllowQuestionMark = False
        Me.qacAccount.AllowQuestionMarksHistory = False
        Me.qacAccount.AssociateLabelAutoSize = False
        Me.qacAccount.AssociateLabelHighlightOnFocus = True
        Me.qacAccount.AssociateLabelPadding = 5
        Me.qacAccount.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qacAccount.AssociateLabelText = "Set Fields"
        Me.qacAccount.BackColor = System.Drawing.Color.White
        Me.qacAccount.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacAccount.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacAccount.ChangeBackColorOnFocus = True
        Me.qacAccount.ClipText = ""
        Me.qacAccount.DataName = "Account"
        Me.qacAccount.Editable = True
        Me.qacAccount.EditingControlDataGridView = Nothing
        Me.qacAccount.EditingControlFormattedValue = CType("", Object)
        Me.qacAccount.EditingControlRowIndex = 0
        Me.qacAccount.EditingControlValueChanged = True
        Me.qacAccount.FldCount = 0
        Me.qacAccount.FldPresetAllFields = ""
        Me.qacAccount.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacAccount.FormattedText = ""
        Me.qacAccount.FormattingEnabled = True
        Me.qacAccount.GrowOnGotFocus = False
        Me.qacAccount.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacAccount.HasAssociateLabel = True
        Me.qacAccount.HeaderToolTip = "([Shift]+F1 for Help)"
        Me.qacAccount.IsMasterFile = False
        Me.qacAccount.Location = New System.Drawing.Point(33, 73)
        Me.qacAccount.Name = "qacAccount"
        Me.qacAccount.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacAccount.PseudoMode = False
        Me.qacAccount.SelLength = 0
        Me.qacAccount.SelStart = 0
        Me.qacAccount.Size = New System.Drawing.Size(350, 22)
        Me.qacAccount.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 130
        Me.Label1.Text = "Selected Code:"
        '
        'qcmbSelectedCode
        '
        Me.qcmbSelectedCode.AssociateLabel = Nothing
        Me.qcmbSelectedCode.AssociateLabelAutoSize = False
        Me.qcmbSelectedCode.AssociateLabelHighlightOnFocus = False
        Me.qcmbSelectedCode.AssociateLabelPadding = 0
        Me.qcmbSelectedCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbSelectedCode.AssociateLabelText = Nothing
        Me.qcmbSelectedCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbSelectedCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbSelectedCode.BackColor = System.Drawing.Color.White
        Me.qcmbSelectedCode.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbSelectedCode.Editable = True
        Me.qcmbSelectedCode.FormattingEnabled = True
        Me.qcmbSelectedCode.GrowOnGotFocus = False
        Me.qcmbSelectedCode.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbSelectedCode.HasAssociateLabel = False
        Me.qcmbSelectedCode.IsMasterFile = False
        Me.qcmbSelectedCode.Location = New System.Drawing.Point(117, 6)
        Me.qcmbSelectedCode.Name = "qcmbSelectedCode"
        Me.qcmbSelectedCode.Size = New System.Drawing.Size(195, 21)
        Me.qcmbSelectedCode.TabIndex = 129
        '
        'BackgroundWorker2
        '
        '
        'frmPYB000
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(911, 534)
        Me.Controls.Add(Me.tabctrlMaintenance)
        Me.Controls.Add(Me.tlStrpAc)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.Name = "frmPYB000"
        Me.Text = "Update Payroll Batching Definition File"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlStrpAc.ResumeLayout(False)
        Me.tlStrpAc.PerformLayout()
        Me.tabctrlMaintenance.ResumeLayout(False)
        Me.tbTransactionCodes.ResumeLayout(False)
        Me.tbTransactionCodes.PerformLayout()
        CType(Me.qgrdTransactionCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbPrograms.ResumeLayout(False)
        Me.tbPrograms.PerformLayout()
        CType(Me.qgrdFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CancelCloseF12ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuClearSettings As ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsmSave As ToolStripMenuItem
    Friend WithEvents tsmDelete As ToolStripMenuItem
    Friend WithEvents tsmAddRow As ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As ToolStripMenuItem
    Friend WithEvents tsmPrintGrid As ToolStripMenuItem
    Friend WithEvents tlStrpAc As ToolStrip
    Friend WithEvents tlStrpBttnSave As ToolStripButton
    Friend WithEvents tlStrpBttnDelete As ToolStripButton
    Friend WithEvents tlStrpBttnAdd As ToolStripButton
    Friend WithEvents tlsbReport As ToolStripButton
    Friend WithEvents tsbGridoutput As ToolStripButton
    Friend WithEvents tlStrpBttnPrtScreen As ToolStripButton
    Friend WithEvents tlStrpBttnClose As ToolStripButton
    Friend WithEvents tabctrlMaintenance As TabControl
    Friend WithEvents tbTransactionCodes As TabPage
    Friend WithEvents qgrdTransactionCode As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents tbPrograms As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents qcmbSelectedCode As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents qcmbRateType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qacAccount As TELTANORSystem.GUI.Controls.TELTANORAccountClassEditingControl
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtDegreedRate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel51 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtRegularRate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtCertifiedRate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtHoursPerDay As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel13 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents Label3 As Label
    Friend WithEvents chkAllowOverride As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents qgrdFields As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtTransactionCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cmbPayType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents cmbStaDedProfile As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Code As DataGridViewTextBoxColumn
    Friend WithEvents SiteValue As DataGridViewTextBoxColumn
    Friend WithEvents RecordValue As DataGridViewTextBoxColumn
    Friend WithEvents cmbLocation As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtFiscalYear As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents labelyear As TELTANORSystem.GUI.Controls.TELTANORLabel
#End Region


End Class
