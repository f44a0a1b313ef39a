<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlWarrantDetailsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Me.grpMain = New System.Windows.Forms.GroupBox()
        Me.txtContract = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblContract = New System.Windows.Forms.Label()
        Me.txtUserDef = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEndDate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStartDate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtB = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.grpSUB = New System.Windows.Forms.GroupBox()
        Me.grdPLAccounts = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.lblS = New System.Windows.Forms.Label()
        Me.txtS = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtACPCb = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblAC = New System.Windows.Forms.Label()
        Me.txtRetBase = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblRetBase = New System.Windows.Forms.Label()
        Me.txtEP = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtSP = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblStarting = New System.Windows.Forms.Label()
        Me.txtPaySched = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblPaySched = New System.Windows.Forms.Label()
        Me.txtStDed = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblStDed = New System.Windows.Forms.Label()
        Me.txtType = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.txtRateType = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblRateType = New System.Windows.Forms.Label()
        Me.txtExGross = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblExGross = New System.Windows.Forms.Label()
        Me.txtUnits = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.txtRate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.txtPOS = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblPOS = New System.Windows.Forms.Label()
        Me.lblPL = New System.Windows.Forms.Label()
        Me.txtPL = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.grpMain.SuspendLayout()
        Me.grpSUB.SuspendLayout()
        CType(Me.grdPLAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpMain.Controls.Add(Me.txtContract)
        Me.grpMain.Controls.Add(Me.lblContract)
        Me.grpMain.Controls.Add(Me.txtUserDef)
        Me.grpMain.Controls.Add(Me.Label6)
        Me.grpMain.Controls.Add(Me.txtEndDate)
        Me.grpMain.Controls.Add(Me.Label5)
        Me.grpMain.Controls.Add(Me.txtStartDate)
        Me.grpMain.Controls.Add(Me.Label4)
        Me.grpMain.Controls.Add(Me.Label3)
        Me.grpMain.Controls.Add(Me.txtB)
        Me.grpMain.Controls.Add(Me.grpSUB)
        Me.grpMain.Controls.Add(Me.lblS)
        Me.grpMain.Controls.Add(Me.txtS)
        Me.grpMain.Controls.Add(Me.txtACPCb)
        Me.grpMain.Controls.Add(Me.lblAC)
        Me.grpMain.Controls.Add(Me.txtRetBase)
        Me.grpMain.Controls.Add(Me.lblRetBase)
        Me.grpMain.Controls.Add(Me.txtEP)
        Me.grpMain.Controls.Add(Me.txtSP)
        Me.grpMain.Controls.Add(Me.lblStarting)
        Me.grpMain.Controls.Add(Me.txtPaySched)
        Me.grpMain.Controls.Add(Me.lblPaySched)
        Me.grpMain.Controls.Add(Me.txtStDed)
        Me.grpMain.Controls.Add(Me.lblStDed)
        Me.grpMain.Controls.Add(Me.txtType)
        Me.grpMain.Controls.Add(Me.lblType)
        Me.grpMain.Controls.Add(Me.txtRateType)
        Me.grpMain.Controls.Add(Me.lblRateType)
        Me.grpMain.Controls.Add(Me.txtExGross)
        Me.grpMain.Controls.Add(Me.lblExGross)
        Me.grpMain.Controls.Add(Me.txtUnits)
        Me.grpMain.Controls.Add(Me.lblUnits)
        Me.grpMain.Controls.Add(Me.txtRate)
        Me.grpMain.Controls.Add(Me.lblRate)
        Me.grpMain.Controls.Add(Me.txtPOS)
        Me.grpMain.Controls.Add(Me.lblPOS)
        Me.grpMain.Controls.Add(Me.lblPL)
        Me.grpMain.Controls.Add(Me.txtPL)
        Me.grpMain.Location = New System.Drawing.Point(7, 3)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(881, 236)
        Me.grpMain.TabIndex = 35
        Me.grpMain.TabStop = False
        '
        'txtContract
        '
        Me.txtContract.AllowNegativeNumbers = False
        Me.txtContract.AssociateLabel = Nothing
        Me.txtContract.AssociateLabelAutoSize = False
        Me.txtContract.AssociateLabelHighlightOnFocus = False
        Me.txtContract.AssociateLabelPadding = 0
        Me.txtContract.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtContract.AssociateLabelText = Nothing
        Me.txtContract.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtContract.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtContract.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtContract.ChangeBackColorOnFocus = True
        Me.txtContract.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtContract.Editable = True
        Me.txtContract.EnforceLowerCase = False
        Me.txtContract.EnforceNormalCase = False
        Me.txtContract.EnforceUpperCase = False
        Me.txtContract.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContract.HasAssociateLabel = False
        Me.txtContract.Location = New System.Drawing.Point(536, 75)
        Me.txtContract.MoneyPrecision = 2
        Me.txtContract.Name = "txtContract"
        Me.txtContract.Size = New System.Drawing.Size(106, 20)
        Me.txtContract.TabIndex = 77
        Me.txtContract.Text = "M11REG"
        Me.txtContract.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblContract
        '
        Me.lblContract.BackColor = System.Drawing.Color.Gainsboro
        Me.lblContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblContract.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContract.Location = New System.Drawing.Point(536, 56)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(106, 16)
        Me.lblContract.TabIndex = 76
        Me.lblContract.Text = "Contract"
        Me.lblContract.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtUserDef
        '
        Me.txtUserDef.AllowNegativeNumbers = False
        Me.txtUserDef.AssociateLabel = Nothing
        Me.txtUserDef.AssociateLabelAutoSize = False
        Me.txtUserDef.AssociateLabelHighlightOnFocus = False
        Me.txtUserDef.AssociateLabelPadding = 0
        Me.txtUserDef.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtUserDef.AssociateLabelText = Nothing
        Me.txtUserDef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUserDef.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUserDef.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtUserDef.ChangeBackColorOnFocus = True
        Me.txtUserDef.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtUserDef.Editable = True
        Me.txtUserDef.EnforceLowerCase = False
        Me.txtUserDef.EnforceNormalCase = False
        Me.txtUserDef.EnforceUpperCase = False
        Me.txtUserDef.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserDef.HasAssociateLabel = False
        Me.txtUserDef.Location = New System.Drawing.Point(452, 75)
        Me.txtUserDef.MoneyPrecision = 2
        Me.txtUserDef.Name = "txtUserDef"
        Me.txtUserDef.Size = New System.Drawing.Size(78, 20)
        Me.txtUserDef.TabIndex = 75
        Me.txtUserDef.Text = "M11REG"
        Me.txtUserDef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Gainsboro
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(452, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 16)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "User"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtEndDate
        '
        Me.txtEndDate.AllowNegativeNumbers = False
        Me.txtEndDate.AssociateLabel = Nothing
        Me.txtEndDate.AssociateLabelAutoSize = False
        Me.txtEndDate.AssociateLabelHighlightOnFocus = False
        Me.txtEndDate.AssociateLabelPadding = 0
        Me.txtEndDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtEndDate.AssociateLabelText = Nothing
        Me.txtEndDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEndDate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEndDate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtEndDate.ChangeBackColorOnFocus = True
        Me.txtEndDate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtEndDate.Editable = True
        Me.txtEndDate.EnforceLowerCase = False
        Me.txtEndDate.EnforceNormalCase = False
        Me.txtEndDate.EnforceUpperCase = False
        Me.txtEndDate.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.HasAssociateLabel = False
        Me.txtEndDate.Location = New System.Drawing.Point(361, 75)
        Me.txtEndDate.MoneyPrecision = 2
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(84, 20)
        Me.txtEndDate.TabIndex = 73
        Me.txtEndDate.Text = "10/22/2001"
        Me.txtEndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Gainsboro
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(361, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 16)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "End Date"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtStartDate
        '
        Me.txtStartDate.AllowNegativeNumbers = False
        Me.txtStartDate.AssociateLabel = Nothing
        Me.txtStartDate.AssociateLabelAutoSize = False
        Me.txtStartDate.AssociateLabelHighlightOnFocus = False
        Me.txtStartDate.AssociateLabelPadding = 0
        Me.txtStartDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtStartDate.AssociateLabelText = Nothing
        Me.txtStartDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStartDate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStartDate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtStartDate.ChangeBackColorOnFocus = True
        Me.txtStartDate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtStartDate.Editable = True
        Me.txtStartDate.EnforceLowerCase = False
        Me.txtStartDate.EnforceNormalCase = False
        Me.txtStartDate.EnforceUpperCase = False
        Me.txtStartDate.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.HasAssociateLabel = False
        Me.txtStartDate.Location = New System.Drawing.Point(271, 75)
        Me.txtStartDate.MoneyPrecision = 2
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(84, 20)
        Me.txtStartDate.TabIndex = 71
        Me.txtStartDate.Text = "10/22/2001"
        Me.txtStartDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gainsboro
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(271, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Start Date"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(249, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "B"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtB
        '
        Me.txtB.AllowNegativeNumbers = False
        Me.txtB.AssociateLabel = Nothing
        Me.txtB.AssociateLabelAutoSize = False
        Me.txtB.AssociateLabelHighlightOnFocus = False
        Me.txtB.AssociateLabelPadding = 0
        Me.txtB.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtB.AssociateLabelText = Nothing
        Me.txtB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtB.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtB.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtB.ChangeBackColorOnFocus = True
        Me.txtB.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtB.Editable = True
        Me.txtB.EnforceLowerCase = False
        Me.txtB.EnforceNormalCase = False
        Me.txtB.EnforceUpperCase = False
        Me.txtB.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtB.HasAssociateLabel = False
        Me.txtB.Location = New System.Drawing.Point(249, 75)
        Me.txtB.MoneyPrecision = 2
        Me.txtB.Name = "txtB"
        Me.txtB.Size = New System.Drawing.Size(16, 20)
        Me.txtB.TabIndex = 68
        Me.txtB.Text = "1"
        Me.txtB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpSUB
        '
        Me.grpSUB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpSUB.Controls.Add(Me.grdPLAccounts)
        Me.grpSUB.Location = New System.Drawing.Point(15, 100)
        Me.grpSUB.Name = "grpSUB"
        Me.grpSUB.Size = New System.Drawing.Size(854, 130)
        Me.grpSUB.TabIndex = 67
        Me.grpSUB.TabStop = False
        Me.grpSUB.Text = "Financial Accounts"
        '
        'grdPLAccounts
        '
        Me.grdPLAccounts.AllowAddNew = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdPLAccounts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPLAccounts.AutoTabInReadOnlyCell = False
        Me.grdPLAccounts.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPLAccounts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdPLAccounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPLAccounts.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.Generic
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPLAccounts.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdPLAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPLAccounts.Editable = False
        Me.grdPLAccounts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdPLAccounts.FileSaveLocation = ""
        Me.grdPLAccounts.GlobalGLDSYSDistrict = Nothing
        Me.grdPLAccounts.GridBold = False
        Me.grdPLAccounts.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPLAccounts.GrowingCombo = False
        Me.grdPLAccounts.HeaderBold = False
        Me.grdPLAccounts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPLAccounts.ImportBypassRowsWithDuplicateData = False
        Me.grdPLAccounts.ImportColumns = 0
        Me.grdPLAccounts.ImportMaximumRows = 10000
        Me.grdPLAccounts.InterceptTabs = True
        Me.grdPLAccounts.JustCalculateNoOfPages = False
        Me.grdPLAccounts.Location = New System.Drawing.Point(3, 16)
        Me.grdPLAccounts.Name = "grdPLAccounts"
        Me.grdPLAccounts.Persistence = False
        Me.grdPLAccounts.PresetNewAccountClassColumnWithWildCards = False
        Me.grdPLAccounts.ProcessBackTabKeyPressed = False
        Me.grdPLAccounts.RowHeight = 22
        Me.grdPLAccounts.Size = New System.Drawing.Size(848, 111)
        Me.grdPLAccounts.SmartCombo = False
        Me.grdPLAccounts.TabIndex = 0
        Me.grdPLAccounts.WordWrap = True
        '
        'lblS
        '
        Me.lblS.BackColor = System.Drawing.Color.Gainsboro
        Me.lblS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblS.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS.Location = New System.Drawing.Point(227, 56)
        Me.lblS.Name = "lblS"
        Me.lblS.Size = New System.Drawing.Size(16, 16)
        Me.lblS.TabIndex = 66
        Me.lblS.Text = "S"
        Me.lblS.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtS
        '
        Me.txtS.AllowNegativeNumbers = False
        Me.txtS.AssociateLabel = Nothing
        Me.txtS.AssociateLabelAutoSize = False
        Me.txtS.AssociateLabelHighlightOnFocus = False
        Me.txtS.AssociateLabelPadding = 0
        Me.txtS.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtS.AssociateLabelText = Nothing
        Me.txtS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtS.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtS.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtS.ChangeBackColorOnFocus = True
        Me.txtS.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtS.Editable = True
        Me.txtS.EnforceLowerCase = False
        Me.txtS.EnforceNormalCase = False
        Me.txtS.EnforceUpperCase = False
        Me.txtS.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtS.HasAssociateLabel = False
        Me.txtS.Location = New System.Drawing.Point(227, 75)
        Me.txtS.MoneyPrecision = 2
        Me.txtS.Name = "txtS"
        Me.txtS.Size = New System.Drawing.Size(16, 20)
        Me.txtS.TabIndex = 62
        Me.txtS.Text = "1"
        Me.txtS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtACPCb
        '
        Me.txtACPCb.AllowNegativeNumbers = False
        Me.txtACPCb.AssociateLabel = Nothing
        Me.txtACPCb.AssociateLabelAutoSize = False
        Me.txtACPCb.AssociateLabelHighlightOnFocus = False
        Me.txtACPCb.AssociateLabelPadding = 0
        Me.txtACPCb.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtACPCb.AssociateLabelText = Nothing
        Me.txtACPCb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACPCb.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACPCb.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtACPCb.ChangeBackColorOnFocus = True
        Me.txtACPCb.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtACPCb.Editable = True
        Me.txtACPCb.EnforceLowerCase = False
        Me.txtACPCb.EnforceNormalCase = False
        Me.txtACPCb.EnforceUpperCase = False
        Me.txtACPCb.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACPCb.HasAssociateLabel = False
        Me.txtACPCb.Location = New System.Drawing.Point(142, 75)
        Me.txtACPCb.MoneyPrecision = 2
        Me.txtACPCb.Name = "txtACPCb"
        Me.txtACPCb.Size = New System.Drawing.Size(79, 20)
        Me.txtACPCb.TabIndex = 58
        Me.txtACPCb.Text = "57"
        Me.txtACPCb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAC
        '
        Me.lblAC.BackColor = System.Drawing.Color.Gainsboro
        Me.lblAC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAC.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAC.Location = New System.Drawing.Point(142, 56)
        Me.lblAC.Name = "lblAC"
        Me.lblAC.Size = New System.Drawing.Size(79, 16)
        Me.lblAC.TabIndex = 57
        Me.lblAC.Text = "AC-P-C"
        Me.lblAC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRetBase
        '
        Me.txtRetBase.AllowNegativeNumbers = False
        Me.txtRetBase.AssociateLabel = Nothing
        Me.txtRetBase.AssociateLabelAutoSize = False
        Me.txtRetBase.AssociateLabelHighlightOnFocus = False
        Me.txtRetBase.AssociateLabelPadding = 0
        Me.txtRetBase.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtRetBase.AssociateLabelText = Nothing
        Me.txtRetBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRetBase.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRetBase.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtRetBase.ChangeBackColorOnFocus = True
        Me.txtRetBase.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtRetBase.Editable = True
        Me.txtRetBase.EnforceLowerCase = False
        Me.txtRetBase.EnforceNormalCase = False
        Me.txtRetBase.EnforceUpperCase = False
        Me.txtRetBase.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetBase.HasAssociateLabel = False
        Me.txtRetBase.Location = New System.Drawing.Point(52, 75)
        Me.txtRetBase.MoneyPrecision = 2
        Me.txtRetBase.Name = "txtRetBase"
        Me.txtRetBase.Size = New System.Drawing.Size(84, 20)
        Me.txtRetBase.TabIndex = 56
        Me.txtRetBase.Text = "4318.10"
        Me.txtRetBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRetBase
        '
        Me.lblRetBase.BackColor = System.Drawing.Color.Gainsboro
        Me.lblRetBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRetBase.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetBase.Location = New System.Drawing.Point(52, 56)
        Me.lblRetBase.Name = "lblRetBase"
        Me.lblRetBase.Size = New System.Drawing.Size(84, 16)
        Me.lblRetBase.TabIndex = 55
        Me.lblRetBase.Text = "Ret Base"
        Me.lblRetBase.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtEP
        '
        Me.txtEP.AllowNegativeNumbers = False
        Me.txtEP.AssociateLabel = Nothing
        Me.txtEP.AssociateLabelAutoSize = False
        Me.txtEP.AssociateLabelHighlightOnFocus = False
        Me.txtEP.AssociateLabelPadding = 0
        Me.txtEP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtEP.AssociateLabelText = Nothing
        Me.txtEP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEP.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEP.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtEP.ChangeBackColorOnFocus = True
        Me.txtEP.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtEP.Editable = True
        Me.txtEP.EnforceLowerCase = False
        Me.txtEP.EnforceNormalCase = False
        Me.txtEP.EnforceUpperCase = False
        Me.txtEP.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEP.HasAssociateLabel = False
        Me.txtEP.Location = New System.Drawing.Point(643, 33)
        Me.txtEP.MoneyPrecision = 2
        Me.txtEP.Name = "txtEP"
        Me.txtEP.Size = New System.Drawing.Size(26, 20)
        Me.txtEP.TabIndex = 54
        Me.txtEP.Text = "**"
        Me.txtEP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSP
        '
        Me.txtSP.AllowNegativeNumbers = False
        Me.txtSP.AssociateLabel = Nothing
        Me.txtSP.AssociateLabelAutoSize = False
        Me.txtSP.AssociateLabelHighlightOnFocus = False
        Me.txtSP.AssociateLabelPadding = 0
        Me.txtSP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtSP.AssociateLabelText = Nothing
        Me.txtSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSP.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSP.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtSP.ChangeBackColorOnFocus = True
        Me.txtSP.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtSP.Editable = True
        Me.txtSP.EnforceLowerCase = False
        Me.txtSP.EnforceNormalCase = False
        Me.txtSP.EnforceUpperCase = False
        Me.txtSP.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSP.HasAssociateLabel = False
        Me.txtSP.Location = New System.Drawing.Point(611, 33)
        Me.txtSP.MoneyPrecision = 2
        Me.txtSP.Name = "txtSP"
        Me.txtSP.Size = New System.Drawing.Size(26, 20)
        Me.txtSP.TabIndex = 53
        Me.txtSP.Text = "**"
        Me.txtSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStarting
        '
        Me.lblStarting.BackColor = System.Drawing.Color.Gainsboro
        Me.lblStarting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStarting.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStarting.Location = New System.Drawing.Point(611, 14)
        Me.lblStarting.Name = "lblStarting"
        Me.lblStarting.Size = New System.Drawing.Size(58, 16)
        Me.lblStarting.TabIndex = 52
        Me.lblStarting.Text = "SP - EP"
        Me.lblStarting.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPaySched
        '
        Me.txtPaySched.AllowNegativeNumbers = False
        Me.txtPaySched.AssociateLabel = Nothing
        Me.txtPaySched.AssociateLabelAutoSize = False
        Me.txtPaySched.AssociateLabelHighlightOnFocus = False
        Me.txtPaySched.AssociateLabelPadding = 0
        Me.txtPaySched.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtPaySched.AssociateLabelText = Nothing
        Me.txtPaySched.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPaySched.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPaySched.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtPaySched.ChangeBackColorOnFocus = True
        Me.txtPaySched.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtPaySched.Editable = True
        Me.txtPaySched.EnforceLowerCase = False
        Me.txtPaySched.EnforceNormalCase = False
        Me.txtPaySched.EnforceUpperCase = False
        Me.txtPaySched.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaySched.HasAssociateLabel = False
        Me.txtPaySched.Location = New System.Drawing.Point(527, 33)
        Me.txtPaySched.MoneyPrecision = 2
        Me.txtPaySched.Name = "txtPaySched"
        Me.txtPaySched.Size = New System.Drawing.Size(78, 20)
        Me.txtPaySched.TabIndex = 51
        Me.txtPaySched.Text = "M11REG"
        Me.txtPaySched.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPaySched
        '
        Me.lblPaySched.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPaySched.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaySched.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaySched.Location = New System.Drawing.Point(527, 14)
        Me.lblPaySched.Name = "lblPaySched"
        Me.lblPaySched.Size = New System.Drawing.Size(78, 16)
        Me.lblPaySched.TabIndex = 50
        Me.lblPaySched.Text = "Pay Sched"
        Me.lblPaySched.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtStDed
        '
        Me.txtStDed.AllowNegativeNumbers = False
        Me.txtStDed.AssociateLabel = Nothing
        Me.txtStDed.AssociateLabelAutoSize = False
        Me.txtStDed.AssociateLabelHighlightOnFocus = False
        Me.txtStDed.AssociateLabelPadding = 0
        Me.txtStDed.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtStDed.AssociateLabelText = Nothing
        Me.txtStDed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStDed.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStDed.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtStDed.ChangeBackColorOnFocus = True
        Me.txtStDed.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtStDed.Editable = True
        Me.txtStDed.EnforceLowerCase = False
        Me.txtStDed.EnforceNormalCase = False
        Me.txtStDed.EnforceUpperCase = False
        Me.txtStDed.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStDed.HasAssociateLabel = False
        Me.txtStDed.Location = New System.Drawing.Point(473, 33)
        Me.txtStDed.MoneyPrecision = 2
        Me.txtStDed.Name = "txtStDed"
        Me.txtStDed.Size = New System.Drawing.Size(48, 20)
        Me.txtStDed.TabIndex = 49
        Me.txtStDed.Text = "OASDI"
        Me.txtStDed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStDed
        '
        Me.lblStDed.BackColor = System.Drawing.Color.Gainsboro
        Me.lblStDed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStDed.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStDed.Location = New System.Drawing.Point(473, 14)
        Me.lblStDed.Name = "lblStDed"
        Me.lblStDed.Size = New System.Drawing.Size(48, 16)
        Me.lblStDed.TabIndex = 48
        Me.lblStDed.Text = "St-Ded"
        Me.lblStDed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtType
        '
        Me.txtType.AllowNegativeNumbers = False
        Me.txtType.AssociateLabel = Nothing
        Me.txtType.AssociateLabelAutoSize = False
        Me.txtType.AssociateLabelHighlightOnFocus = False
        Me.txtType.AssociateLabelPadding = 0
        Me.txtType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtType.AssociateLabelText = Nothing
        Me.txtType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtType.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtType.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtType.ChangeBackColorOnFocus = True
        Me.txtType.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtType.Editable = True
        Me.txtType.EnforceLowerCase = False
        Me.txtType.EnforceNormalCase = False
        Me.txtType.EnforceUpperCase = False
        Me.txtType.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.HasAssociateLabel = False
        Me.txtType.Location = New System.Drawing.Point(425, 33)
        Me.txtType.MoneyPrecision = 2
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(42, 20)
        Me.txtType.TabIndex = 47
        Me.txtType.Text = "COA"
        Me.txtType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.Color.Gainsboro
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(425, 14)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(42, 16)
        Me.lblType.TabIndex = 46
        Me.lblType.Text = "Type"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRateType
        '
        Me.txtRateType.AllowNegativeNumbers = False
        Me.txtRateType.AssociateLabel = Nothing
        Me.txtRateType.AssociateLabelAutoSize = False
        Me.txtRateType.AssociateLabelHighlightOnFocus = False
        Me.txtRateType.AssociateLabelPadding = 0
        Me.txtRateType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtRateType.AssociateLabelText = Nothing
        Me.txtRateType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRateType.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRateType.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtRateType.ChangeBackColorOnFocus = True
        Me.txtRateType.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtRateType.Editable = True
        Me.txtRateType.EnforceLowerCase = False
        Me.txtRateType.EnforceNormalCase = False
        Me.txtRateType.EnforceUpperCase = False
        Me.txtRateType.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateType.HasAssociateLabel = False
        Me.txtRateType.Location = New System.Drawing.Point(290, 33)
        Me.txtRateType.MoneyPrecision = 2
        Me.txtRateType.Name = "txtRateType"
        Me.txtRateType.Size = New System.Drawing.Size(39, 20)
        Me.txtRateType.TabIndex = 45
        Me.txtRateType.Text = "L"
        '
        'lblRateType
        '
        Me.lblRateType.BackColor = System.Drawing.Color.Gainsboro
        Me.lblRateType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRateType.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateType.Location = New System.Drawing.Point(290, 14)
        Me.lblRateType.Name = "lblRateType"
        Me.lblRateType.Size = New System.Drawing.Size(39, 16)
        Me.lblRateType.TabIndex = 44
        Me.lblRateType.Text = "RTS"
        '
        'txtExGross
        '
        Me.txtExGross.AllowNegativeNumbers = False
        Me.txtExGross.AssociateLabel = Nothing
        Me.txtExGross.AssociateLabelAutoSize = False
        Me.txtExGross.AssociateLabelHighlightOnFocus = False
        Me.txtExGross.AssociateLabelPadding = 0
        Me.txtExGross.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtExGross.AssociateLabelText = Nothing
        Me.txtExGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtExGross.ChangeBackColorOnFocus = True
        Me.txtExGross.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtExGross.Editable = True
        Me.txtExGross.EnforceLowerCase = False
        Me.txtExGross.EnforceNormalCase = False
        Me.txtExGross.EnforceUpperCase = False
        Me.txtExGross.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExGross.HasAssociateLabel = False
        Me.txtExGross.Location = New System.Drawing.Point(335, 33)
        Me.txtExGross.MoneyPrecision = 2
        Me.txtExGross.Name = "txtExGross"
        Me.txtExGross.Size = New System.Drawing.Size(84, 20)
        Me.txtExGross.TabIndex = 43
        Me.txtExGross.Text = "4318.10"
        Me.txtExGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblExGross
        '
        Me.lblExGross.BackColor = System.Drawing.Color.Gainsboro
        Me.lblExGross.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExGross.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExGross.Location = New System.Drawing.Point(335, 14)
        Me.lblExGross.Name = "lblExGross"
        Me.lblExGross.Size = New System.Drawing.Size(84, 16)
        Me.lblExGross.TabIndex = 42
        Me.lblExGross.Text = "Ex-Gross"
        Me.lblExGross.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtUnits
        '
        Me.txtUnits.AllowNegativeNumbers = False
        Me.txtUnits.AssociateLabel = Nothing
        Me.txtUnits.AssociateLabelAutoSize = False
        Me.txtUnits.AssociateLabelHighlightOnFocus = False
        Me.txtUnits.AssociateLabelPadding = 0
        Me.txtUnits.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtUnits.AssociateLabelText = Nothing
        Me.txtUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUnits.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUnits.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtUnits.ChangeBackColorOnFocus = True
        Me.txtUnits.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtUnits.Editable = True
        Me.txtUnits.EnforceLowerCase = False
        Me.txtUnits.EnforceNormalCase = False
        Me.txtUnits.EnforceUpperCase = False
        Me.txtUnits.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnits.HasAssociateLabel = False
        Me.txtUnits.Location = New System.Drawing.Point(215, 33)
        Me.txtUnits.MoneyPrecision = 2
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.Size = New System.Drawing.Size(69, 20)
        Me.txtUnits.TabIndex = 41
        Me.txtUnits.Text = "1.00"
        Me.txtUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnits
        '
        Me.lblUnits.BackColor = System.Drawing.Color.Gainsboro
        Me.lblUnits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUnits.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnits.Location = New System.Drawing.Point(215, 14)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(69, 16)
        Me.lblUnits.TabIndex = 40
        Me.lblUnits.Text = "Units"
        Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRate
        '
        Me.txtRate.AllowNegativeNumbers = False
        Me.txtRate.AssociateLabel = Nothing
        Me.txtRate.AssociateLabelAutoSize = False
        Me.txtRate.AssociateLabelHighlightOnFocus = False
        Me.txtRate.AssociateLabelPadding = 0
        Me.txtRate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtRate.AssociateLabelText = Nothing
        Me.txtRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtRate.ChangeBackColorOnFocus = True
        Me.txtRate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtRate.Editable = True
        Me.txtRate.EnforceLowerCase = False
        Me.txtRate.EnforceNormalCase = False
        Me.txtRate.EnforceUpperCase = False
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.HasAssociateLabel = False
        Me.txtRate.Location = New System.Drawing.Point(125, 33)
        Me.txtRate.MoneyPrecision = 2
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(84, 20)
        Me.txtRate.TabIndex = 39
        Me.txtRate.Text = "4318.10"
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Gainsboro
        Me.lblRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.Location = New System.Drawing.Point(125, 14)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(84, 16)
        Me.lblRate.TabIndex = 38
        Me.lblRate.Text = "Rate"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPOS
        '
        Me.txtPOS.AllowNegativeNumbers = False
        Me.txtPOS.AssociateLabel = Nothing
        Me.txtPOS.AssociateLabelAutoSize = False
        Me.txtPOS.AssociateLabelHighlightOnFocus = False
        Me.txtPOS.AssociateLabelPadding = 0
        Me.txtPOS.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtPOS.AssociateLabelText = Nothing
        Me.txtPOS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPOS.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPOS.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtPOS.ChangeBackColorOnFocus = True
        Me.txtPOS.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtPOS.Editable = True
        Me.txtPOS.EnforceLowerCase = False
        Me.txtPOS.EnforceNormalCase = False
        Me.txtPOS.EnforceUpperCase = False
        Me.txtPOS.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOS.HasAssociateLabel = False
        Me.txtPOS.Location = New System.Drawing.Point(52, 33)
        Me.txtPOS.MoneyPrecision = 2
        Me.txtPOS.Name = "txtPOS"
        Me.txtPOS.Size = New System.Drawing.Size(69, 20)
        Me.txtPOS.TabIndex = 37
        Me.txtPOS.Text = "000000"
        Me.txtPOS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPOS
        '
        Me.lblPOS.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPOS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPOS.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOS.Location = New System.Drawing.Point(52, 14)
        Me.lblPOS.Name = "lblPOS"
        Me.lblPOS.Size = New System.Drawing.Size(69, 16)
        Me.lblPOS.TabIndex = 36
        Me.lblPOS.Text = "Position"
        Me.lblPOS.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPL
        '
        Me.lblPL.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPL.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPL.Location = New System.Drawing.Point(15, 14)
        Me.lblPL.Name = "lblPL"
        Me.lblPL.Size = New System.Drawing.Size(31, 16)
        Me.lblPL.TabIndex = 35
        Me.lblPL.Text = "PL"
        Me.lblPL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPL
        '
        Me.txtPL.AllowNegativeNumbers = False
        Me.txtPL.AssociateLabel = Nothing
        Me.txtPL.AssociateLabelAutoSize = False
        Me.txtPL.AssociateLabelHighlightOnFocus = False
        Me.txtPL.AssociateLabelPadding = 0
        Me.txtPL.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtPL.AssociateLabelText = Nothing
        Me.txtPL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPL.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPL.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtPL.ChangeBackColorOnFocus = True
        Me.txtPL.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Char
        Me.txtPL.Editable = True
        Me.txtPL.EnforceLowerCase = False
        Me.txtPL.EnforceNormalCase = False
        Me.txtPL.EnforceUpperCase = False
        Me.txtPL.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPL.HasAssociateLabel = False
        Me.txtPL.Location = New System.Drawing.Point(15, 33)
        Me.txtPL.MoneyPrecision = 2
        Me.txtPL.Name = "txtPL"
        Me.txtPL.Size = New System.Drawing.Size(31, 20)
        Me.txtPL.TabIndex = 34
        Me.txtPL.Text = "01"
        Me.txtPL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'uctlWarrantDetailsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpMain)
        Me.Name = "uctlWarrantDetailsControl"
        Me.Size = New System.Drawing.Size(891, 246)
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        Me.grpSUB.ResumeLayout(False)
        CType(Me.grdPLAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblS As System.Windows.Forms.Label
    Friend WithEvents txtS As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtACPCb As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents txtRetBase As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblRetBase As System.Windows.Forms.Label
    Friend WithEvents txtEP As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtSP As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblStarting As System.Windows.Forms.Label
    Friend WithEvents txtPaySched As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblPaySched As System.Windows.Forms.Label
    Friend WithEvents txtStDed As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblStDed As System.Windows.Forms.Label
    Friend WithEvents txtType As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtRateType As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblRateType As System.Windows.Forms.Label
    Friend WithEvents txtExGross As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblExGross As System.Windows.Forms.Label
    Friend WithEvents txtUnits As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents txtRate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents txtPOS As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblPOS As System.Windows.Forms.Label
    Friend WithEvents lblPL As System.Windows.Forms.Label
    Friend WithEvents txtPL As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents grpSUB As System.Windows.Forms.GroupBox
    Friend WithEvents grdPLAccounts As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtB As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtContract As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblContract As System.Windows.Forms.Label
    Friend WithEvents txtUserDef As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEndDate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
