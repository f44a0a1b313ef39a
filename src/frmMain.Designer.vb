<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.imgOther = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefreshMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.tsbExpandAll = New System.Windows.Forms.ToolStripButton
        Me.tsbCollapseAll = New System.Windows.Forms.ToolStripButton
        Me.tsbAbout = New System.Windows.Forms.ToolStripButton
        Me.ssMain = New System.Windows.Forms.StatusStrip
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.splMain = New System.Windows.Forms.SplitContainer
        Me.treeEmp = New System.Windows.Forms.TreeView
        Me.grdResults = New System.Windows.Forms.DataGridView
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHistoryName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDistrict = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colGender = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEmpType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWorkLocation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBargainingUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colReportCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLeaveGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTermDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWorkPhone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.lblDistrict = New System.Windows.Forms.Label
        Me.cboDistricts = New System.Windows.Forms.ComboBox
        Me.lblExtRefCaption = New System.Windows.Forms.Label
        Me.chkTerminated = New System.Windows.Forms.CheckBox
        Me.chkAddToGrid = New System.Windows.Forms.CheckBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.btnByName = New System.Windows.Forms.Button
        Me.btnBySSN = New System.Windows.Forms.Button
        Me.btnByExtRef = New System.Windows.Forms.Button
        Me.btnAdvancedSearch = New System.Windows.Forms.Button
        Me.tipSearch = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.ssMain.SuspendLayout()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgTree
        '
        Me.imgTree.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgOther
        '
        Me.imgOther.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgOther.ImageSize = New System.Drawing.Size(24, 24)
        Me.imgOther.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(984, 24)
        Me.mnuMain.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.mnuRefreshMenu, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(180, 22)
        Me.mnuOpen.Text = "&Open"
        '
        'mnuRefreshMenu
        '
        Me.mnuRefreshMenu.Name = "mnuRefreshMenu"
        Me.mnuRefreshMenu.Size = New System.Drawing.Size(180, 22)
        Me.mnuRefreshMenu.Text = "&Refresh Menu"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(180, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(180, 22)
        Me.mnuAbout.Text = "&About"
        '
        'tsMain
        '
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExpandAll, Me.tsbCollapseAll, Me.tsbAbout})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(984, 25)
        Me.tsMain.TabIndex = 1
        '
        'tsbExpandAll
        '
        Me.tsbExpandAll.Name = "tsbExpandAll"
        Me.tsbExpandAll.Size = New System.Drawing.Size(70, 22)
        Me.tsbExpandAll.Text = "Expand All"
        Me.tsbExpandAll.ToolTipText = "Expand all branches"
        '
        'tsbCollapseAll
        '
        Me.tsbCollapseAll.Name = "tsbCollapseAll"
        Me.tsbCollapseAll.Size = New System.Drawing.Size(75, 22)
        Me.tsbCollapseAll.Text = "Collapse All"
        Me.tsbCollapseAll.ToolTipText = "Collapse all branches"
        '
        'tsbAbout
        '
        Me.tsbAbout.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbAbout.Name = "tsbAbout"
        Me.tsbAbout.Size = New System.Drawing.Size(44, 22)
        Me.tsbAbout.Text = "About"
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus})
        Me.ssMain.Location = New System.Drawing.Point(0, 640)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(984, 22)
        Me.ssMain.TabIndex = 3
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(969, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.Location = New System.Drawing.Point(0, 49)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.treeEmp)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdResults)
        Me.splMain.Panel2.Controls.Add(Me.pnlSearch)
        Me.splMain.Size = New System.Drawing.Size(984, 591)
        Me.splMain.SplitterDistance = 300
        Me.splMain.TabIndex = 2
        '
        'treeEmp
        '
        Me.treeEmp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeEmp.HideSelection = False
        Me.treeEmp.ImageList = Me.imgTree
        Me.treeEmp.Location = New System.Drawing.Point(0, 0)
        Me.treeEmp.Name = "treeEmp"
        Me.treeEmp.ShowNodeToolTips = True
        Me.treeEmp.Size = New System.Drawing.Size(300, 591)
        Me.treeEmp.TabIndex = 0
        '
        'grdResults
        '
        Me.grdResults.AllowUserToAddRows = False
        Me.grdResults.AllowUserToDeleteRows = False
        Me.grdResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colHistoryName, Me.colPName, Me.colDistrict, Me.colID, Me.colGender, Me.colEmpType, Me.colWorkLocation, Me.colBargainingUnit, Me.colReportCode, Me.colLeaveGroup, Me.colTermDate, Me.colWorkPhone})
        Me.grdResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResults.Location = New System.Drawing.Point(0, 60)
        Me.grdResults.MultiSelect = True
        Me.grdResults.Name = "grdResults"
        Me.grdResults.ReadOnly = True
        Me.grdResults.RowHeadersVisible = False
        Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResults.Size = New System.Drawing.Size(680, 531)
        Me.grdResults.TabIndex = 1
        '
        'colName
        '
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        '
        'colHistoryName
        '
        Me.colHistoryName.HeaderText = "Previous Name"
        Me.colHistoryName.Name = "colHistoryName"
        Me.colHistoryName.ReadOnly = True
        '
        'colPName
        '
        Me.colPName.HeaderText = "Preferred Name"
        Me.colPName.Name = "colPName"
        Me.colPName.ReadOnly = True
        '
        'colDistrict
        '
        Me.colDistrict.HeaderText = "District"
        Me.colDistrict.Name = "colDistrict"
        Me.colDistrict.ReadOnly = True
        '
        'colID
        '
        Me.colID.HeaderText = "SSN"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        '
        'colGender
        '
        Me.colGender.HeaderText = "Gender"
        Me.colGender.Name = "colGender"
        Me.colGender.ReadOnly = True
        '
        'colEmpType
        '
        Me.colEmpType.HeaderText = "Emp Type"
        Me.colEmpType.Name = "colEmpType"
        Me.colEmpType.ReadOnly = True
        '
        'colWorkLocation
        '
        Me.colWorkLocation.HeaderText = "Work Location"
        Me.colWorkLocation.Name = "colWorkLocation"
        Me.colWorkLocation.ReadOnly = True
        '
        'colBargainingUnit
        '
        Me.colBargainingUnit.HeaderText = "Barg. Unit"
        Me.colBargainingUnit.Name = "colBargainingUnit"
        Me.colBargainingUnit.ReadOnly = True
        '
        'colReportCode
        '
        Me.colReportCode.HeaderText = "Report Code"
        Me.colReportCode.Name = "colReportCode"
        Me.colReportCode.ReadOnly = True
        '
        'colLeaveGroup
        '
        Me.colLeaveGroup.HeaderText = "Leave Group"
        Me.colLeaveGroup.Name = "colLeaveGroup"
        Me.colLeaveGroup.ReadOnly = True
        '
        'colTermDate
        '
        Me.colTermDate.HeaderText = "Term Date"
        Me.colTermDate.Name = "colTermDate"
        Me.colTermDate.ReadOnly = True
        '
        'colWorkPhone
        '
        Me.colWorkPhone.HeaderText = "Work Phone"
        Me.colWorkPhone.Name = "colWorkPhone"
        Me.colWorkPhone.ReadOnly = True
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lblDistrict)
        Me.pnlSearch.Controls.Add(Me.cboDistricts)
        Me.pnlSearch.Controls.Add(Me.lblExtRefCaption)
        Me.pnlSearch.Controls.Add(Me.chkTerminated)
        Me.pnlSearch.Controls.Add(Me.chkAddToGrid)
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Controls.Add(Me.btnByName)
        Me.pnlSearch.Controls.Add(Me.btnBySSN)
        Me.pnlSearch.Controls.Add(Me.btnByExtRef)
        Me.pnlSearch.Controls.Add(Me.btnAdvancedSearch)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(680, 60)
        Me.pnlSearch.TabIndex = 0
        '
        'lblDistrict
        '
        Me.lblDistrict.AutoSize = True
        Me.lblDistrict.Location = New System.Drawing.Point(8, 10)
        Me.lblDistrict.Name = "lblDistrict"
        Me.lblDistrict.Size = New System.Drawing.Size(42, 13)
        Me.lblDistrict.TabIndex = 0
        Me.lblDistrict.Text = "District:"
        '
        'cboDistricts
        '
        Me.cboDistricts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistricts.Location = New System.Drawing.Point(56, 6)
        Me.cboDistricts.Name = "cboDistricts"
        Me.cboDistricts.Size = New System.Drawing.Size(80, 21)
        Me.cboDistricts.TabIndex = 1
        '
        'lblExtRefCaption
        '
        Me.lblExtRefCaption.AutoSize = True
        Me.lblExtRefCaption.Location = New System.Drawing.Point(150, 10)
        Me.lblExtRefCaption.Name = "lblExtRefCaption"
        Me.lblExtRefCaption.Size = New System.Drawing.Size(70, 13)
        Me.lblExtRefCaption.TabIndex = 2
        Me.lblExtRefCaption.Text = "External Ref:"
        Me.lblExtRefCaption.Visible = False
        '
        'chkTerminated
        '
        Me.chkTerminated.AutoSize = True
        Me.chkTerminated.Location = New System.Drawing.Point(8, 36)
        Me.chkTerminated.Name = "chkTerminated"
        Me.chkTerminated.Size = New System.Drawing.Size(120, 17)
        Me.chkTerminated.TabIndex = 3
        Me.chkTerminated.Text = "Include Terminated"
        '
        'chkAddToGrid
        '
        Me.chkAddToGrid.AutoSize = True
        Me.chkAddToGrid.Location = New System.Drawing.Point(150, 36)
        Me.chkAddToGrid.Name = "chkAddToGrid"
        Me.chkAddToGrid.Size = New System.Drawing.Size(82, 17)
        Me.chkAddToGrid.TabIndex = 4
        Me.chkAddToGrid.Text = "Add to Grid"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(226, 6)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(200, 20)
        Me.txtSearch.TabIndex = 5
        Me.tipSearch.SetToolTip(Me.txtSearch, "Last name [, first name], SSN or external reference; Enter searches")
        '
        'btnByName
        '
        Me.btnByName.ImageKey = "BYNAME"
        Me.btnByName.ImageList = Me.imgOther
        Me.btnByName.Location = New System.Drawing.Point(250, 31)
        Me.btnByName.Name = "btnByName"
        Me.btnByName.Size = New System.Drawing.Size(62, 26)
        Me.btnByName.Text = "Name"
        Me.btnByName.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnByName.TabIndex = 6
        Me.tipSearch.SetToolTip(Me.btnByName, "Search by name")
        '
        'btnBySSN
        '
        Me.btnBySSN.ImageKey = "BYSSN"
        Me.btnBySSN.ImageList = Me.imgOther
        Me.btnBySSN.Location = New System.Drawing.Point(314, 31)
        Me.btnBySSN.Name = "btnBySSN"
        Me.btnBySSN.Size = New System.Drawing.Size(56, 26)
        Me.btnBySSN.Text = "SSN"
        Me.btnBySSN.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBySSN.TabIndex = 7
        Me.tipSearch.SetToolTip(Me.btnBySSN, "Search by SSN")
        '
        'btnByExtRef
        '
        Me.btnByExtRef.ImageKey = "BYEXTREF"
        Me.btnByExtRef.ImageList = Me.imgOther
        Me.btnByExtRef.Location = New System.Drawing.Point(372, 31)
        Me.btnByExtRef.Name = "btnByExtRef"
        Me.btnByExtRef.Size = New System.Drawing.Size(70, 26)
        Me.btnByExtRef.Text = "Ext Ref"
        Me.btnByExtRef.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnByExtRef.TabIndex = 8
        Me.tipSearch.SetToolTip(Me.btnByExtRef, "Search by external reference")
        '
        'btnAdvancedSearch
        '
        Me.btnAdvancedSearch.ImageKey = "SEARCH4PEOPLE"
        Me.btnAdvancedSearch.ImageList = Me.imgOther
        Me.btnAdvancedSearch.Location = New System.Drawing.Point(446, 31)
        Me.btnAdvancedSearch.Name = "btnAdvancedSearch"
        Me.btnAdvancedSearch.Size = New System.Drawing.Size(84, 26)
        Me.btnAdvancedSearch.Text = "Advanced"
        Me.btnAdvancedSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdvancedSearch.TabIndex = 9
        Me.tipSearch.SetToolTip(Me.btnAdvancedSearch, "Advanced search")
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 662)
        Me.Controls.Add(Me.splMain)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.mnuMain)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payroll Batching / Time and Attendance"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.ResumeLayout(False)
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents imgOther As System.Windows.Forms.ImageList
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefreshMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbExpandAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCollapseAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents splMain As System.Windows.Forms.SplitContainer
    Friend WithEvents treeEmp As System.Windows.Forms.TreeView
    Friend WithEvents grdResults As System.Windows.Forms.DataGridView
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHistoryName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDistrict As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGender As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmpType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWorkLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBargainingUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReportCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLeaveGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTermDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWorkPhone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lblDistrict As System.Windows.Forms.Label
    Friend WithEvents cboDistricts As System.Windows.Forms.ComboBox
    Friend WithEvents lblExtRefCaption As System.Windows.Forms.Label
    Friend WithEvents chkTerminated As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddToGrid As System.Windows.Forms.CheckBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnByName As System.Windows.Forms.Button
    Friend WithEvents btnBySSN As System.Windows.Forms.Button
    Friend WithEvents btnByExtRef As System.Windows.Forms.Button
    Friend WithEvents btnAdvancedSearch As System.Windows.Forms.Button
    Friend WithEvents tipSearch As System.Windows.Forms.ToolTip
End Class
