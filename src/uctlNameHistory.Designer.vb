<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlNameHistory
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
        Me.lblAuditTime = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.TeltanorLabel11 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblAuditID = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.TeltanorLabel10 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblAuditID1 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblAuditDate = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblSource = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.txtComment = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.cmbType = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.lblType = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblMiddleInitial = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblFirstName = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblLastName = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.lblSource1 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.txtMiddleInitial = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.txtFirstName = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.txtLastName = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.lblLastUsed = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.pnlColumnHeader = New System.Windows.Forms.Panel
        Me.dtpLastUsed = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
        Me.lblRecNo = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.pnlColumnHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAuditTime
        '
        Me.lblAuditTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAuditTime.BorderColor = System.Drawing.Color.Blue
        Me.lblAuditTime.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAuditTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAuditTime.BorderWidth = 1.3!
        Me.lblAuditTime.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuditTime.Location = New System.Drawing.Point(698, 40)
        Me.lblAuditTime.Name = "lblAuditTime"
        Me.lblAuditTime.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAuditTime.Size = New System.Drawing.Size(88, 21)
        Me.lblAuditTime.TabIndex = 64
        Me.lblAuditTime.Text = "12:23:44 PM"
        Me.lblAuditTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAuditTime.WillDrawBorder = True
        '
        'TeltanorLabel11
        '
        Me.TeltanorLabel11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeltanorLabel11.AutoSize = True
        Me.TeltanorLabel11.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel11.BorderWidth = 1.3!
        Me.TeltanorLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel11.Location = New System.Drawing.Point(701, 5)
        Me.TeltanorLabel11.Name = "TeltanorLabel11"
        Me.TeltanorLabel11.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.Size = New System.Drawing.Size(34, 13)
        Me.TeltanorLabel11.TabIndex = 62
        Me.TeltanorLabel11.Text = "Time"
        Me.TeltanorLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel11.WillDrawBorder = True
        '
        'lblAuditID
        '
        Me.lblAuditID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAuditID.BorderColor = System.Drawing.Color.Blue
        Me.lblAuditID.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAuditID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAuditID.BorderWidth = 1.3!
        Me.lblAuditID.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.lblAuditID.Location = New System.Drawing.Point(546, 40)
        Me.lblAuditID.Name = "lblAuditID"
        Me.lblAuditID.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAuditID.Size = New System.Drawing.Size(45, 21)
        Me.lblAuditID.TabIndex = 60
        Me.lblAuditID.Text = "DA02"
        Me.lblAuditID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAuditID.WillDrawBorder = True
        '
        'TeltanorLabel10
        '
        Me.TeltanorLabel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeltanorLabel10.AutoSize = True
        Me.TeltanorLabel10.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel10.BorderWidth = 1.3!
        Me.TeltanorLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel10.Location = New System.Drawing.Point(606, 5)
        Me.TeltanorLabel10.Name = "TeltanorLabel10"
        Me.TeltanorLabel10.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.Size = New System.Drawing.Size(34, 13)
        Me.TeltanorLabel10.TabIndex = 61
        Me.TeltanorLabel10.Text = "Date"
        Me.TeltanorLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel10.WillDrawBorder = True
        '
        'lblAuditID1
        '
        Me.lblAuditID1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAuditID1.AutoSize = True
        Me.lblAuditID1.BorderColor = System.Drawing.Color.Blue
        Me.lblAuditID1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAuditID1.BorderWidth = 1.3!
        Me.lblAuditID1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuditID1.Location = New System.Drawing.Point(549, 5)
        Me.lblAuditID1.Name = "lblAuditID1"
        Me.lblAuditID1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAuditID1.Size = New System.Drawing.Size(20, 13)
        Me.lblAuditID1.TabIndex = 59
        Me.lblAuditID1.Text = "ID"
        Me.lblAuditID1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAuditID1.WillDrawBorder = True
        '
        'lblAuditDate
        '
        Me.lblAuditDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAuditDate.BorderColor = System.Drawing.Color.Blue
        Me.lblAuditDate.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAuditDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAuditDate.BorderWidth = 1.3!
        Me.lblAuditDate.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuditDate.Location = New System.Drawing.Point(603, 40)
        Me.lblAuditDate.Name = "lblAuditDate"
        Me.lblAuditDate.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAuditDate.Size = New System.Drawing.Size(83, 21)
        Me.lblAuditDate.TabIndex = 63
        Me.lblAuditDate.Text = "12/31/1900"
        Me.lblAuditDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAuditDate.WillDrawBorder = True
        '
        'lblSource
        '
        Me.lblSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSource.BorderColor = System.Drawing.Color.Blue
        Me.lblSource.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource.BorderWidth = 1.3!
        Me.lblSource.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.lblSource.Location = New System.Drawing.Point(479, 40)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblSource.Size = New System.Drawing.Size(55, 21)
        Me.lblSource.TabIndex = 58
        Me.lblSource.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSource.WillDrawBorder = True
        '
        'txtComment
        '
        Me.txtComment.AllowNegativeNumbers = False
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.AssociateLabel = Nothing
        Me.txtComment.AssociateLabelAutoSize = False
        Me.txtComment.AssociateLabelHighlightOnFocus = False
        Me.txtComment.AssociateLabelPadding = 0
        Me.txtComment.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORAbove
        Me.txtComment.AssociateLabelText = Nothing
        Me.txtComment.BackColor = System.Drawing.Color.White
        Me.txtComment.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtComment.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtComment.ChangeBackColorOnFocus = True
        Me.txtComment.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtComment.Editable = True
        Me.txtComment.EnforceLowerCase = False
        Me.txtComment.EnforceNormalCase = False
        Me.txtComment.EnforceUpperCase = False
        Me.txtComment.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.txtComment.HasAssociateLabel = False
        Me.txtComment.Location = New System.Drawing.Point(31, 68)
        Me.txtComment.MaxLength = 60
        Me.txtComment.MoneyPrecision = CType(2, Short)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(758, 21)
        Me.txtComment.TabIndex = 6
        '
        'cmbType
        '
        Me.cmbType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbType.AssociateLabel = Nothing
        Me.cmbType.AssociateLabelAutoSize = False
        Me.cmbType.AssociateLabelHighlightOnFocus = False
        Me.cmbType.AssociateLabelPadding = 0
        Me.cmbType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORAbove
        Me.cmbType.AssociateLabelText = Nothing
        Me.cmbType.BackColor = System.Drawing.Color.White
        Me.cmbType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbType.Editable = True
        Me.cmbType.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.GrowOnGotFocus = False
        Me.cmbType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbType.HasAssociateLabel = False
        Me.cmbType.IsMasterFile = False
        Me.cmbType.Location = New System.Drawing.Point(321, 40)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(44, 23)
        Me.cmbType.TabIndex = 4
        '
        'lblType
        '
        Me.lblType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblType.AutoSize = True
        Me.lblType.BorderColor = System.Drawing.Color.Blue
        Me.lblType.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblType.BorderWidth = 1.3!
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(315, 5)
        Me.lblType.Name = "lblType"
        Me.lblType.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblType.Size = New System.Drawing.Size(35, 13)
        Me.lblType.TabIndex = 54
        Me.lblType.Text = "Type"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblType.WillDrawBorder = True
        '
        'lblMiddleInitial
        '
        Me.lblMiddleInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMiddleInitial.AutoSize = True
        Me.lblMiddleInitial.BorderColor = System.Drawing.Color.Blue
        Me.lblMiddleInitial.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblMiddleInitial.BorderWidth = 1.3!
        Me.lblMiddleInitial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMiddleInitial.Location = New System.Drawing.Point(285, 5)
        Me.lblMiddleInitial.Name = "lblMiddleInitial"
        Me.lblMiddleInitial.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblMiddleInitial.Size = New System.Drawing.Size(15, 13)
        Me.lblMiddleInitial.TabIndex = 53
        Me.lblMiddleInitial.Text = "I."
        Me.lblMiddleInitial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMiddleInitial.WillDrawBorder = True
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.BorderColor = System.Drawing.Color.Blue
        Me.lblFirstName.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblFirstName.BorderWidth = 1.3!
        Me.lblFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstName.Location = New System.Drawing.Point(209, 4)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblFirstName.Size = New System.Drawing.Size(67, 13)
        Me.lblFirstName.TabIndex = 52
        Me.lblFirstName.Text = "First Name"
        Me.lblFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFirstName.WillDrawBorder = True
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.BorderColor = System.Drawing.Color.Blue
        Me.lblLastName.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblLastName.BorderWidth = 1.3!
        Me.lblLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastName.Location = New System.Drawing.Point(31, 5)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblLastName.Size = New System.Drawing.Size(67, 13)
        Me.lblLastName.TabIndex = 51
        Me.lblLastName.Text = "Last Name"
        Me.lblLastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastName.WillDrawBorder = True
        '
        'lblSource1
        '
        Me.lblSource1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSource1.AutoSize = True
        Me.lblSource1.BorderColor = System.Drawing.Color.Blue
        Me.lblSource1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblSource1.BorderWidth = 1.3!
        Me.lblSource1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource1.Location = New System.Drawing.Point(482, 5)
        Me.lblSource1.Name = "lblSource1"
        Me.lblSource1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblSource1.Size = New System.Drawing.Size(47, 13)
        Me.lblSource1.TabIndex = 57
        Me.lblSource1.Text = "Source"
        Me.lblSource1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSource1.WillDrawBorder = True
        '
        'txtMiddleInitial
        '
        Me.txtMiddleInitial.AllowNegativeNumbers = False
        Me.txtMiddleInitial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMiddleInitial.AssociateLabel = Nothing
        Me.txtMiddleInitial.AssociateLabelAutoSize = False
        Me.txtMiddleInitial.AssociateLabelHighlightOnFocus = False
        Me.txtMiddleInitial.AssociateLabelPadding = 0
        Me.txtMiddleInitial.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORAbove
        Me.txtMiddleInitial.AssociateLabelText = Nothing
        Me.txtMiddleInitial.BackColor = System.Drawing.Color.White
        Me.txtMiddleInitial.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMiddleInitial.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtMiddleInitial.ChangeBackColorOnFocus = True
        Me.txtMiddleInitial.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtMiddleInitial.Editable = True
        Me.txtMiddleInitial.EnforceLowerCase = False
        Me.txtMiddleInitial.EnforceNormalCase = False
        Me.txtMiddleInitial.EnforceUpperCase = False
        Me.txtMiddleInitial.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMiddleInitial.HasAssociateLabel = False
        Me.txtMiddleInitial.Location = New System.Drawing.Point(285, 40)
        Me.txtMiddleInitial.MaxLength = 2
        Me.txtMiddleInitial.MoneyPrecision = CType(2, Short)
        Me.txtMiddleInitial.Name = "txtMiddleInitial"
        Me.txtMiddleInitial.Size = New System.Drawing.Size(24, 21)
        Me.txtMiddleInitial.TabIndex = 3
        '
        'txtFirstName
        '
        Me.txtFirstName.AllowNegativeNumbers = False
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.AssociateLabel = Nothing
        Me.txtFirstName.AssociateLabelAutoSize = False
        Me.txtFirstName.AssociateLabelHighlightOnFocus = False
        Me.txtFirstName.AssociateLabelPadding = 0
        Me.txtFirstName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORAbove
        Me.txtFirstName.AssociateLabelText = Nothing
        Me.txtFirstName.BackColor = System.Drawing.Color.White
        Me.txtFirstName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFirstName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFirstName.ChangeBackColorOnFocus = True
        Me.txtFirstName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtFirstName.Editable = True
        Me.txtFirstName.EnforceLowerCase = False
        Me.txtFirstName.EnforceNormalCase = False
        Me.txtFirstName.EnforceUpperCase = False
        Me.txtFirstName.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.HasAssociateLabel = False
        Me.txtFirstName.Location = New System.Drawing.Point(209, 40)
        Me.txtFirstName.MaxLength = 12
        Me.txtFirstName.MoneyPrecision = CType(2, Short)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(64, 21)
        Me.txtFirstName.TabIndex = 2
        '
        'txtLastName
        '
        Me.txtLastName.AllowNegativeNumbers = False
        Me.txtLastName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.AssociateLabel = Nothing
        Me.txtLastName.AssociateLabelAutoSize = False
        Me.txtLastName.AssociateLabelHighlightOnFocus = False
        Me.txtLastName.AssociateLabelPadding = 0
        Me.txtLastName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORAbove
        Me.txtLastName.AssociateLabelText = Nothing
        Me.txtLastName.BackColor = System.Drawing.Color.White
        Me.txtLastName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLastName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtLastName.ChangeBackColorOnFocus = True
        Me.txtLastName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtLastName.Editable = True
        Me.txtLastName.EnforceLowerCase = False
        Me.txtLastName.EnforceNormalCase = False
        Me.txtLastName.EnforceUpperCase = False
        Me.txtLastName.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.HasAssociateLabel = False
        Me.txtLastName.Location = New System.Drawing.Point(31, 40)
        Me.txtLastName.MaxLength = 20
        Me.txtLastName.MoneyPrecision = CType(2, Short)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(166, 21)
        Me.txtLastName.TabIndex = 1
        '
        'lblLastUsed
        '
        Me.lblLastUsed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLastUsed.AutoSize = True
        Me.lblLastUsed.BorderColor = System.Drawing.Color.Blue
        Me.lblLastUsed.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblLastUsed.BorderWidth = 1.3!
        Me.lblLastUsed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUsed.Location = New System.Drawing.Point(371, 5)
        Me.lblLastUsed.Name = "lblLastUsed"
        Me.lblLastUsed.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblLastUsed.Size = New System.Drawing.Size(64, 13)
        Me.lblLastUsed.TabIndex = 47
        Me.lblLastUsed.Text = "Last Used"
        Me.lblLastUsed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastUsed.WillDrawBorder = True
        '
        'pnlColumnHeader
        '
        Me.pnlColumnHeader.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.pnlColumnHeader.Controls.Add(Me.lblLastName)
        Me.pnlColumnHeader.Controls.Add(Me.lblFirstName)
        Me.pnlColumnHeader.Controls.Add(Me.TeltanorLabel11)
        Me.pnlColumnHeader.Controls.Add(Me.lblLastUsed)
        Me.pnlColumnHeader.Controls.Add(Me.lblSource1)
        Me.pnlColumnHeader.Controls.Add(Me.TeltanorLabel10)
        Me.pnlColumnHeader.Controls.Add(Me.lblMiddleInitial)
        Me.pnlColumnHeader.Controls.Add(Me.lblAuditID1)
        Me.pnlColumnHeader.Controls.Add(Me.lblType)
        Me.pnlColumnHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlColumnHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlColumnHeader.Name = "pnlColumnHeader"
        Me.pnlColumnHeader.Size = New System.Drawing.Size(801, 23)
        Me.pnlColumnHeader.TabIndex = 65
        '
        'dtpLastUsed
        '
        Me.dtpLastUsed.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dtpLastUsed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpLastUsed.AssociateLabel = Nothing
        Me.dtpLastUsed.AssociateLabelAutoSize = False
        Me.dtpLastUsed.AssociateLabelHighlightOnFocus = False
        Me.dtpLastUsed.AssociateLabelPadding = 0
        Me.dtpLastUsed.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORAbove
        Me.dtpLastUsed.AssociateLabelText = Nothing
        Me.dtpLastUsed.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpLastUsed.CustomFormat = "MM/dd/yyyy"
        Me.dtpLastUsed.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.None
        Me.dtpLastUsed.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.TELTANOR_FORMAT_MON_DD_CCYY
        Me.dtpLastUsed.Editable = True
        Me.dtpLastUsed.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.dtpLastUsed.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLastUsed.HasAssociateLabel = False
        Me.dtpLastUsed.Location = New System.Drawing.Point(377, 40)
        Me.dtpLastUsed.Name = "dtpLastUsed"
        Me.dtpLastUsed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dtpLastUsed.Size = New System.Drawing.Size(90, 21)
        Me.dtpLastUsed.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANOR_BORDER
        Me.dtpLastUsed.TabIndex = 5
        Me.dtpLastUsed.TabStop = False
        Me.dtpLastUsed.Value = New Date(2007, 7, 12, 0, 0, 0, 0)
        '
        'lblRecNo
        '
        Me.lblRecNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRecNo.AutoSize = True
        Me.lblRecNo.BorderColor = System.Drawing.Color.Blue
        Me.lblRecNo.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblRecNo.BorderWidth = 1.3!
        Me.lblRecNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecNo.Location = New System.Drawing.Point(4, 39)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblRecNo.Size = New System.Drawing.Size(18, 13)
        Me.lblRecNo.TabIndex = 67
        Me.lblRecNo.Text = "1."
        Me.lblRecNo.WillDrawBorder = True
        '
        'uctlNameHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblRecNo)
        Me.Controls.Add(Me.pnlColumnHeader)
        Me.Controls.Add(Me.lblAuditTime)
        Me.Controls.Add(Me.dtpLastUsed)
        Me.Controls.Add(Me.lblAuditID)
        Me.Controls.Add(Me.lblAuditDate)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.txtMiddleInitial)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.txtLastName)
        Me.Name = "uctlNameHistory"
        Me.Size = New System.Drawing.Size(801, 102)
        Me.pnlColumnHeader.ResumeLayout(False)
        Me.pnlColumnHeader.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAuditTime As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel11 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblAuditID As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel10 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblAuditID1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblAuditDate As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblSource As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtComment As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents cmbType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents lblType As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblMiddleInitial As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblFirstName As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblLastName As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblSource1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtMiddleInitial As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFirstName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtLastName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblLastUsed As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents pnlColumnHeader As System.Windows.Forms.Panel
    Friend WithEvents dtpLastUsed As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents lblRecNo As TELTANORSystem.GUI.Controls.TELTANORLabel

End Class
