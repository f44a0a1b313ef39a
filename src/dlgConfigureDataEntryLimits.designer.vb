<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgConfigureDataEntryLimits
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgConfigureDataEntryLimits))
        Me.grdSettings = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colFieldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEditType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValidationScope = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colEnforcementType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colDigitsLeftOfDecimal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDigitsRightOfDecimal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlphaNumericCodeLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLowValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHighValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValueList = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAllowZeroLowValue = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAllowZeroHighValue = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAllowNegativeLowValue = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAllowNegativeHighValue = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbReset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintForm = New System.Windows.Forms.ToolStripButton()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNavigation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.grdSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdSettings
        '
        Me.grdSettings.AllowAddNew = False
        Me.grdSettings.AllowUserToAddRows = False
        Me.grdSettings.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdSettings.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSettings.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdSettings.AutoTabInReadOnlyCell = False
        Me.grdSettings.ChangeCellOnRightClick = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSettings.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdSettings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSettings.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFieldName, Me.colEditType, Me.colValidationScope, Me.colEnforcementType, Me.colDigitsLeftOfDecimal, Me.colDigitsRightOfDecimal, Me.colAlphaNumericCodeLength, Me.colLowValue, Me.colHighValue, Me.colValueList, Me.colAllowZeroLowValue, Me.colAllowZeroHighValue, Me.colAllowNegativeLowValue, Me.colAllowNegativeHighValue})
        Me.grdSettings.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.Standard
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSettings.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdSettings.Editable = False
        Me.grdSettings.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdSettings.FileSaveLocation = Nothing
        Me.grdSettings.GlobalGLDSYSDistrict = Nothing
        Me.grdSettings.GridBold = False
        Me.grdSettings.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSettings.GrowingCombo = False
        Me.grdSettings.HeaderBold = False
        Me.grdSettings.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSettings.ImportAllowFixedLengthFile = False
        Me.grdSettings.ImportAppendData = True
        Me.grdSettings.ImportBypassRowsWithDuplicateData = False
        Me.grdSettings.ImportColumns = 0
        Me.grdSettings.ImportFileLocation = Nothing
        Me.grdSettings.ImportFixedLengthFileFilter = ""
        Me.grdSettings.ImportFixedLengthFileFilterCol = -1
        Me.grdSettings.ImportMaximumRows = 10000
        Me.grdSettings.ImportProcessEveryAcctLine = False
        Me.grdSettings.ImportRemoveHeader = True
        Me.grdSettings.ImportReturnFixedLengthFileRow = False
        Me.grdSettings.InterceptTabs = True
        Me.grdSettings.JustCalculateNoOfPages = False
        Me.grdSettings.Location = New System.Drawing.Point(11, 88)
        Me.grdSettings.Name = "grdSettings"
        Me.grdSettings.Persistence = False
        Me.grdSettings.PresetNewAccountClassColumnWithWildCards = False
        Me.grdSettings.ProcessBackTabKeyPressed = False
        Me.grdSettings.RowHeight = 22
        Me.grdSettings.Size = New System.Drawing.Size(1041, 413)
        Me.grdSettings.SmartCombo = False
        Me.grdSettings.TabIndex = 1
        Me.grdSettings.WordWrap = True
        '
        'colFieldName
        '
        Me.colFieldName.HeaderText = "Field Name"
        Me.colFieldName.Name = "colFieldName"
        Me.colFieldName.Width = 78
        '
        'colEditType
        '
        Me.colEditType.HeaderText = "Edit Type"
        Me.colEditType.Name = "colEditType"
        Me.colEditType.ReadOnly = True
        Me.colEditType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEditType.Width = 71
        '
        'colValidationScope
        '
        Me.colValidationScope.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colValidationScope.HeaderText = "Scope"
        Me.colValidationScope.Name = "colValidationScope"
        Me.colValidationScope.Width = 44
        '
        'colEnforcementType
        '
        Me.colEnforcementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colEnforcementType.HeaderText = "Enforcement"
        Me.colEnforcementType.Name = "colEnforcementType"
        Me.colEnforcementType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEnforcementType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colEnforcementType.Width = 92
        '
        'colDigitsLeftOfDecimal
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDigitsLeftOfDecimal.DefaultCellStyle = DataGridViewCellStyle2
        Me.colDigitsLeftOfDecimal.HeaderText = "Left of Decimal"
        Me.colDigitsLeftOfDecimal.Name = "colDigitsLeftOfDecimal"
        Me.colDigitsLeftOfDecimal.ReadOnly = True
        Me.colDigitsLeftOfDecimal.Width = 95
        '
        'colDigitsRightOfDecimal
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDigitsRightOfDecimal.DefaultCellStyle = DataGridViewCellStyle3
        Me.colDigitsRightOfDecimal.HeaderText = "Right of Decimal"
        Me.colDigitsRightOfDecimal.Name = "colDigitsRightOfDecimal"
        Me.colDigitsRightOfDecimal.ReadOnly = True
        Me.colDigitsRightOfDecimal.Width = 101
        '
        'colAlphaNumericCodeLength
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAlphaNumericCodeLength.DefaultCellStyle = DataGridViewCellStyle6
        Me.colAlphaNumericCodeLength.HeaderText = "Code Length"
        Me.colAlphaNumericCodeLength.Name = "colAlphaNumericCodeLength"
        Me.colAlphaNumericCodeLength.ReadOnly = True
        Me.colAlphaNumericCodeLength.Width = 86
        '
        'colLowValue
        '
        Me.colLowValue.HeaderText = "Low Value"
        Me.colLowValue.Name = "colLowValue"
        Me.colLowValue.Width = 76
        '
        'colHighValue
        '
        Me.colHighValue.HeaderText = "High Value"
        Me.colHighValue.Name = "colHighValue"
        Me.colHighValue.Width = 78
        '
        'colValueList
        '
        Me.colValueList.HeaderText = "Value List"
        Me.colValueList.Name = "colValueList"
        Me.colValueList.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colValueList.Width = 72
        '
        'colAllowZeroLowValue
        '
        Me.colAllowZeroLowValue.HeaderText = "Allow Zero Low Value"
        Me.colAllowZeroLowValue.Name = "colAllowZeroLowValue"
        Me.colAllowZeroLowValue.Width = 80
        '
        'colAllowZeroHighValue
        '
        Me.colAllowZeroHighValue.HeaderText = "Allow Zero High Value"
        Me.colAllowZeroHighValue.Name = "colAllowZeroHighValue"
        Me.colAllowZeroHighValue.Width = 82
        '
        'colAllowNegativeLowValue
        '
        Me.colAllowNegativeLowValue.HeaderText = "Allow Negative Low Value"
        Me.colAllowNegativeLowValue.Name = "colAllowNegativeLowValue"
        Me.colAllowNegativeLowValue.Width = 99
        '
        'colAllowNegativeHighValue
        '
        Me.colAllowNegativeHighValue.HeaderText = "Allow Negative High Value"
        Me.colAllowNegativeHighValue.Name = "colAllowNegativeHighValue"
        Me.colAllowNegativeHighValue.Width = 101
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbReset, Me.ToolStripSeparator4, Me.tsbSave, Me.tsbSaveClose, Me.tsbClose, Me.ToolStripSeparator1, Me.tsbGridOutput, Me.tsbPrintForm})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1067, 31)
        Me.ToolStrip1.TabIndex = 257
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbReset
        '
        Me.tsbReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReset.Image = CType(resources.GetObject("tsbReset.Image"), System.Drawing.Image)
        Me.tsbReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReset.Name = "tsbReset"
        Me.tsbReset.Size = New System.Drawing.Size(28, 28)
        Me.tsbReset.ToolTipText = "Clear search results - [Ctrl+F1]"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tsbSave
        '
        Me.tsbSave.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(28, 28)
        Me.tsbSave.Text = "Save"
        Me.tsbSave.ToolTipText = "Close this Form"
        '
        'tsbSaveClose
        '
        Me.tsbSaveClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveClose.Image = CType(resources.GetObject("tsbSaveClose.Image"), System.Drawing.Image)
        Me.tsbSaveClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveClose.Name = "tsbSaveClose"
        Me.tsbSaveClose.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveClose.Text = "Save and Close"
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(28, 28)
        Me.tsbClose.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbGridOutput
        '
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.tsbGridOutput.Size = New System.Drawing.Size(23, 28)
        Me.tsbGridOutput.Text = "Grid Output [Shift + F11]"
        '
        'tsbPrintForm
        '
        Me.tsbPrintForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintForm.Image = CType(resources.GetObject("tsbPrintForm.Image"), System.Drawing.Image)
        Me.tsbPrintForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintForm.Name = "tsbPrintForm"
        Me.tsbPrintForm.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintForm.Text = "Print this Form"
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmNavigation})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1067, 24)
        Me.mnuMain.TabIndex = 256
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(128, 22)
        Me.tsmClose.Text = "Close"
        Me.tsmClose.ToolTipText = "Close this Form"
        '
        'tsmNavigation
        '
        Me.tsmNavigation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmReset, Me.ToolStripSeparator5, Me.tsmSave, Me.tsmSaveClose, Me.ToolStripSeparator3, Me.tsmGridOutput, Me.tsmPrint})
        Me.tsmNavigation.Name = "tsmNavigation"
        Me.tsmNavigation.Size = New System.Drawing.Size(61, 20)
        Me.tsmNavigation.Text = "&Options"
        '
        'tsmReset
        '
        Me.tsmReset.Name = "tsmReset"
        Me.tsmReset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmReset.Size = New System.Drawing.Size(208, 22)
        Me.tsmReset.Text = "Reset to Defaults"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(205, 6)
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSave.Size = New System.Drawing.Size(208, 22)
        Me.tsmSave.Text = "Save"
        Me.tsmSave.ToolTipText = "Save this Form"
        '
        'tsmSaveClose
        '
        Me.tsmSaveClose.Name = "tsmSaveClose"
        Me.tsmSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmSaveClose.Size = New System.Drawing.Size(208, 22)
        Me.tsmSaveClose.Text = "Save and Close"
        Me.tsmSaveClose.ToolTipText = "Save and Close this Form"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(205, 6)
        Me.ToolStripSeparator3.Visible = False
        '
        'tsmGridOutput
        '
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Size = New System.Drawing.Size(208, 22)
        Me.tsmGridOutput.Text = "Grid Output"
        '
        'tsmPrint
        '
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(208, 22)
        Me.tsmPrint.Text = "Print.."
        Me.tsmPrint.ToolTipText = "Print this Form"
        '
        'dlgConfigureDataEntryLimits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1067, 547)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.grdSettings)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgConfigureDataEntryLimits"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Data Entry Limits"
        CType(Me.grdSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdSettings As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents colFieldName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEditType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValidationScope As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colEnforcementType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colDigitsLeftOfDecimal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDigitsRightOfDecimal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAlphaNumericCodeLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLowValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHighValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValueList As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAllowZeroLowValue As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAllowZeroHighValue As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAllowNegativeLowValue As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAllowNegativeHighValue As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbGridOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrintForm As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNavigation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmGridOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
End Class
