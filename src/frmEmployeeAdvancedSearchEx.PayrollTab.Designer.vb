Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Partial Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmployeeAdvancedSearchEx))
        Me.dtpRehireDateStart.AssociateLabelPadding = 0
        Me.dtpRehireDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.dtpRehireDateStart.AssociateLabelText = Nothing
        Me.dtpRehireDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpRehireDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpRehireDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.GotoToday
        Me.dtpRehireDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpRehireDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MonthDayYear_Date
        Me.dtpRehireDateStart.Editable = True
        Me.dtpRehireDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRehireDateStart.HasAssociateLabel = False
        Me.dtpRehireDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpRehireDateStart.Name = "dtpRehireDateStart"
        Me.dtpRehireDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpRehireDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CalendarOnly
        Me.dtpRehireDateStart.TabIndex = 0
        Me.dtpRehireDateStart.TabStop = False
        Me.dtpRehireDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpRehireDateEnd
        '
        Me.dtpRehireDateEnd.AssociateLabel = Nothing
        Me.dtpRehireDateEnd.AssociateLabelAutoSize = False
        Me.dtpRehireDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpRehireDateEnd.AssociateLabelPadding = 0
        Me.dtpRehireDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.dtpRehireDateEnd.AssociateLabelText = Nothing
        Me.dtpRehireDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpRehireDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpRehireDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.GotoToday
        Me.dtpRehireDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpRehireDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MonthDayYear_Date
        Me.dtpRehireDateEnd.Editable = True
        Me.dtpRehireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRehireDateEnd.HasAssociateLabel = False
        Me.dtpRehireDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpRehireDateEnd.Name = "dtpRehireDateEnd"
        Me.dtpRehireDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpRehireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CalendarOnly
        Me.dtpRehireDateEnd.TabIndex = 1
        Me.dtpRehireDateEnd.TabStop = False
        Me.dtpRehireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel27
        '
        Me.TeltanorLabel27.AutoSize = True
        Me.TeltanorLabel27.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel27.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel27.BorderWidth = 1.3!
        Me.TeltanorLabel27.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel27.Name = "TeltanorLabel27"
        Me.TeltanorLabel27.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel27.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel27.TabIndex = 5
        Me.TeltanorLabel27.Text = "End :"
        Me.TeltanorLabel27.WillDrawBorder = True
        '
        'TeltanorLabel28
        '
        Me.TeltanorLabel28.AutoSize = True
        Me.TeltanorLabel28.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel28.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel28.BorderWidth = 1.3!
        Me.TeltanorLabel28.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel28.Name = "TeltanorLabel28"
        Me.TeltanorLabel28.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel28.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel28.TabIndex = 2
        Me.TeltanorLabel28.Text = "Start :"
        Me.TeltanorLabel28.WillDrawBorder = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpOriginalHireDateStart)
        Me.GroupBox2.Controls.Add(Me.dtpOriginalHireDateEnd)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel23)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel24)
        Me.GroupBox2.Location = New System.Drawing.Point(217, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Original Hire Date"
        '
        'dtpOriginalHireDateStart
        '
        Me.dtpOriginalHireDateStart.AssociateLabel = Nothing
        Me.dtpOriginalHireDateStart.AssociateLabelAutoSize = False
        Me.dtpOriginalHireDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpOriginalHireDateStart.AssociateLabelPadding = 0
        Me.dtpOriginalHireDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.dtpOriginalHireDateStart.AssociateLabelText = Nothing
        Me.dtpOriginalHireDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpOriginalHireDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpOriginalHireDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.GotoToday
        Me.dtpOriginalHireDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpOriginalHireDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MonthDayYear_Date
        Me.dtpOriginalHireDateStart.Editable = True
        Me.dtpOriginalHireDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOriginalHireDateStart.HasAssociateLabel = False
        Me.dtpOriginalHireDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpOriginalHireDateStart.Name = "dtpOriginalHireDateStart"
        Me.dtpOriginalHireDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpOriginalHireDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CalendarOnly
        Me.dtpOriginalHireDateStart.TabIndex = 0
        Me.dtpOriginalHireDateStart.TabStop = False
        Me.dtpOriginalHireDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpOriginalHireDateEnd
        '
        Me.dtpOriginalHireDateEnd.AssociateLabel = Nothing
        Me.dtpOriginalHireDateEnd.AssociateLabelAutoSize = False
        Me.dtpOriginalHireDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpOriginalHireDateEnd.AssociateLabelPadding = 0
        Me.dtpOriginalHireDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.dtpOriginalHireDateEnd.AssociateLabelText = Nothing
        Me.dtpOriginalHireDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpOriginalHireDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpOriginalHireDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.GotoToday
        Me.dtpOriginalHireDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpOriginalHireDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MonthDayYear_Date
        Me.dtpOriginalHireDateEnd.Editable = True
        Me.dtpOriginalHireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOriginalHireDateEnd.HasAssociateLabel = False
        Me.dtpOriginalHireDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpOriginalHireDateEnd.Name = "dtpOriginalHireDateEnd"
        Me.dtpOriginalHireDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpOriginalHireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CalendarOnly
        Me.dtpOriginalHireDateEnd.TabIndex = 1
        Me.dtpOriginalHireDateEnd.TabStop = False
        Me.dtpOriginalHireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel23
        '
        Me.TeltanorLabel23.AutoSize = True
        Me.TeltanorLabel23.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel23.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel23.BorderWidth = 1.3!
        Me.TeltanorLabel23.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel23.Name = "TeltanorLabel23"
        Me.TeltanorLabel23.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel23.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel23.TabIndex = 5
        Me.TeltanorLabel23.Text = "End :"
        Me.TeltanorLabel23.WillDrawBorder = True
        '
        'TeltanorLabel24
        '
        Me.TeltanorLabel24.AutoSize = True
        Me.TeltanorLabel24.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel24.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel24.BorderWidth = 1.3!
        Me.TeltanorLabel24.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel24.Name = "TeltanorLabel24"
        Me.TeltanorLabel24.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel24.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel24.TabIndex = 2
        Me.TeltanorLabel24.Text = "Start :"
        Me.TeltanorLabel24.WillDrawBorder = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel22)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel21)
        Me.GroupBox1.Controls.Add(Me.dtpHireDateStart)
        Me.GroupBox1.Controls.Add(Me.dtpHireDateEnd)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hire Date"
        '
        'TeltanorLabel22
        '
        Me.TeltanorLabel22.AutoSize = True
        Me.TeltanorLabel22.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel22.BorderWidth = 1.3!
        Me.TeltanorLabel22.Location = New System.Drawing.Point(10, 48)
        Me.TeltanorLabel22.Name = "TeltanorLabel22"
        Me.TeltanorLabel22.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel22.TabIndex = 5
        Me.TeltanorLabel22.Text = "End :"
        Me.TeltanorLabel22.WillDrawBorder = True
        '
        'TeltanorLabel21
        '
        Me.TeltanorLabel21.AutoSize = True
        Me.TeltanorLabel21.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel21.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel21.BorderWidth = 1.3!
        Me.TeltanorLabel21.Location = New System.Drawing.Point(6, 22)
        Me.TeltanorLabel21.Name = "TeltanorLabel21"
        Me.TeltanorLabel21.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel21.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel21.TabIndex = 2
        Me.TeltanorLabel21.Text = "Start :"
        Me.TeltanorLabel21.WillDrawBorder = True
        '
        'dtpHireDateStart
        '
        Me.dtpHireDateStart.AssociateLabel = Nothing
        Me.dtpHireDateStart.AssociateLabelAutoSize = False
        Me.dtpHireDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpHireDateStart.AssociateLabelPadding = 0
        Me.dtpHireDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.dtpHireDateStart.AssociateLabelText = Nothing
        Me.dtpHireDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpHireDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpHireDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.GotoToday
        Me.dtpHireDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpHireDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MonthDayYear_Date
        Me.dtpHireDateStart.Editable = True
        Me.dtpHireDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHireDateStart.HasAssociateLabel = False
        Me.dtpHireDateStart.Location = New System.Drawing.Point(50, 18)
        Me.dtpHireDateStart.Name = "dtpHireDateStart"
        Me.dtpHireDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpHireDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CalendarOnly
        Me.dtpHireDateStart.TabIndex = 0
        Me.dtpHireDateStart.TabStop = False
        Me.dtpHireDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpHireDateEnd
        '
        Me.dtpHireDateEnd.AssociateLabel = Nothing
        Me.dtpHireDateEnd.AssociateLabelAutoSize = False
        Me.dtpHireDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpHireDateEnd.AssociateLabelPadding = 0
        Me.dtpHireDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.dtpHireDateEnd.AssociateLabelText = Nothing
        Me.dtpHireDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpHireDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpHireDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.GotoToday
        Me.dtpHireDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpHireDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MonthDayYear_Date
        Me.dtpHireDateEnd.Editable = True
        Me.dtpHireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHireDateEnd.HasAssociateLabel = False
        Me.dtpHireDateEnd.Location = New System.Drawing.Point(50, 44)
        Me.dtpHireDateEnd.Name = "dtpHireDateEnd"
        Me.dtpHireDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpHireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CalendarOnly
        Me.dtpHireDateEnd.TabIndex = 1
        Me.dtpHireDateEnd.TabStop = False
        Me.dtpHireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'tpPayroll
        '
        Me.tpPayroll.BackColor = System.Drawing.SystemColors.Control
        Me.tpPayroll.Controls.Add(Me.cmbVolDedOP)
        Me.tpPayroll.Controls.Add(Me.ucVolDed)
        Me.tpPayroll.Controls.Add(Me.grpACAClassSelection)
        Me.tpPayroll.Controls.Add(Me.cmbPayLocOP)
        Me.tpPayroll.Controls.Add(Me.grpPayrollSelect)
        Me.tpPayroll.Controls.Add(Me.cmbDPOOP)
        Me.tpPayroll.Controls.Add(Me.cmbStatDedProfileOP)
        Me.tpPayroll.Controls.Add(Me.cmbBankTRTypeOP)
        Me.tpPayroll.Controls.Add(Me.cmbPayScheduleOP)
        Me.tpPayroll.Controls.Add(Me.cmbControlGrpOP)
        Me.tpPayroll.Controls.Add(Me.TeltanorLabel73)
        Me.tpPayroll.Controls.Add(Me.cmbRetSysOP)
        Me.tpPayroll.Controls.Add(Me.cmbPayCodeOP)
        Me.tpPayroll.Controls.Add(Me.txtBankABANumber)
        Me.tpPayroll.Controls.Add(Me.grpTaxInformation)
        Me.tpPayroll.Controls.Add(Me.ucDPO)
        Me.tpPayroll.Controls.Add(Me.ucStatDedProfile)
        Me.tpPayroll.Controls.Add(Me.ucPaySchedule)
        Me.tpPayroll.Controls.Add(Me.ucBankTRType)
        Me.tpPayroll.Controls.Add(Me.ucControlGroup)
        Me.tpPayroll.Controls.Add(Me.ucPayLocation)
        Me.tpPayroll.Controls.Add(Me.ucRetSys)
        Me.tpPayroll.Controls.Add(Me.ucPayCode)
        Me.tpPayroll.Location = New System.Drawing.Point(4, 22)
        Me.tpPayroll.Name = "tpPayroll"
        Me.tpPayroll.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPayroll.Size = New System.Drawing.Size(1090, 532)
        Me.tpPayroll.TabIndex = 2
        Me.tpPayroll.Text = "Payroll"
        '
        'cmbVolDedOP
        '
        Me.cmbVolDedOP.AssociateLabel = Nothing
        Me.cmbVolDedOP.AssociateLabelAutoSize = False
        Me.cmbVolDedOP.AssociateLabelHighlightOnFocus = False
        Me.cmbVolDedOP.AssociateLabelPadding = 0
        Me.cmbVolDedOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbVolDedOP.AssociateLabelText = Nothing
        Me.cmbVolDedOP.BackColor = System.Drawing.Color.White
        Me.cmbVolDedOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbVolDedOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVolDedOP.Editable = True
        Me.cmbVolDedOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVolDedOP.FormattingEnabled = True
        Me.cmbVolDedOP.GrowOnGotFocus = False
        Me.cmbVolDedOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbVolDedOP.HasAssociateLabel = False
        Me.cmbVolDedOP.IsMasterFile = False
        Me.cmbVolDedOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbVolDedOP.Location = New System.Drawing.Point(6, 252)
        Me.cmbVolDedOP.Name = "cmbVolDedOP"
        Me.cmbVolDedOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbVolDedOP.TabIndex = 17
        '
        'ucVolDed
        '
        Me.ucVolDed.CurrDataTable = Nothing
        Me.ucVolDed.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucVolDed.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucVolDed.lblEmp = "        Vol Ded :"
        Me.ucVolDed.Location = New System.Drawing.Point(70, 252)
        Me.ucVolDed.Name = "ucVolDed"
        Me.ucVolDed.Range = False
        Me.ucVolDed.Size = New System.Drawing.Size(499, 26)
        Me.ucVolDed.TabIndex = 18
        '
        'grpACAClassSelection
        '
        Me.grpACAClassSelection.Controls.Add(Me.TeltanorLabel9)
        Me.grpACAClassSelection.Controls.Add(Me.cmbACAClassAssignment)
        Me.grpACAClassSelection.Controls.Add(Me.txtACAClassTo)
        Me.grpACAClassSelection.Controls.Add(Me.TeltanorLabel8)
        Me.grpACAClassSelection.Controls.Add(Me.txtACAClassFrom)
        Me.grpACAClassSelection.Controls.Add(Me.TeltanorLabel7)
        Me.grpACAClassSelection.Location = New System.Drawing.Point(758, 326)
        Me.grpACAClassSelection.Name = "grpACAClassSelection"
        Me.grpACAClassSelection.Size = New System.Drawing.Size(326, 175)
        Me.grpACAClassSelection.TabIndex = 21
        Me.grpACAClassSelection.TabStop = False
        Me.grpACAClassSelection.Text = "ACA Class Selection"
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(60, 66)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel9.TabIndex = 2
        Me.TeltanorLabel9.Text = "-"
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'cmbACAClassAssignment
        '
        Me.cmbACAClassAssignment.AssociateLabel = Nothing
        Me.cmbACAClassAssignment.AssociateLabelAutoSize = False
        Me.cmbACAClassAssignment.AssociateLabelHighlightOnFocus = False
        Me.cmbACAClassAssignment.AssociateLabelPadding = 0
        Me.cmbACAClassAssignment.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbACAClassAssignment.AssociateLabelText = Nothing
        Me.cmbACAClassAssignment.BackColor = System.Drawing.Color.White
        Me.cmbACAClassAssignment.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbACAClassAssignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACAClassAssignment.Editable = True
        Me.cmbACAClassAssignment.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbACAClassAssignment.FormattingEnabled = True
        Me.cmbACAClassAssignment.GrowOnGotFocus = False
        Me.cmbACAClassAssignment.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbACAClassAssignment.HasAssociateLabel = False
        Me.cmbACAClassAssignment.IsMasterFile = False
        Me.cmbACAClassAssignment.Location = New System.Drawing.Point(7, 118)
        Me.cmbACAClassAssignment.Name = "cmbACAClassAssignment"
        Me.cmbACAClassAssignment.Size = New System.Drawing.Size(183, 23)
        Me.cmbACAClassAssignment.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbACAClassAssignment, "* When an ACA Class range is specified, a Class Assigment must be selected.")
        '
        'txtACAClassTo
        '
        Me.txtACAClassTo.AllowNegativeNumbers = False
        Me.txtACAClassTo.AssociateLabel = Nothing
        Me.txtACAClassTo.AssociateLabelAutoSize = False
        Me.txtACAClassTo.AssociateLabelHighlightOnFocus = False
        Me.txtACAClassTo.AssociateLabelPadding = 0
        Me.txtACAClassTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.txtACAClassTo.AssociateLabelText = Nothing
        Me.txtACAClassTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtACAClassTo.ChangeBackColorOnFocus = True
        Me.txtACAClassTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.txtACAClassTo.Editable = True
        Me.txtACAClassTo.EnforceLowerCase = False
        Me.txtACAClassTo.EnforceNormalCase = False
        Me.txtACAClassTo.EnforceUpperCase = False
        Me.txtACAClassTo.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACAClassTo.HasAssociateLabel = False
        Me.txtACAClassTo.Location = New System.Drawing.Point(77, 62)
        Me.txtACAClassTo.MaxLength = 4
        Me.txtACAClassTo.MoneyPrecision = 2
        Me.txtACAClassTo.Name = "txtACAClassTo"
        Me.txtACAClassTo.ShortcutsEnabled = False
        Me.txtACAClassTo.Size = New System.Drawing.Size(JOBCODE_BUFFER_LENGTH, 21)
        Me.txtACAClassTo.StripTabsAndNewlinesFromClipboardText = False
        Me.txtACAClassTo.StripTabsFromClipboardText = True
        Me.txtACAClassTo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtACAClassTo, resources.GetString("txtACAClassTo.ToolTip"))
        '
        'TeltanorLabel8
        '
        Me.TeltanorLabel8.AutoSize = True
        Me.TeltanorLabel8.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel8.BorderWidth = 1.3!
        Me.TeltanorLabel8.Location = New System.Drawing.Point(32, 98)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.Size = New System.Drawing.Size(89, 13)
        Me.TeltanorLabel8.TabIndex = 92
        Me.TeltanorLabel8.Text = "Class Assignment"
        Me.TeltanorLabel8.WillDrawBorder = True
        '
        'txtACAClassFrom
        '
        Me.txtACAClassFrom.AllowNegativeNumbers = False
        Me.txtACAClassFrom.AssociateLabel = Nothing
        Me.txtACAClassFrom.AssociateLabelAutoSize = False
        Me.txtACAClassFrom.AssociateLabelHighlightOnFocus = False
        Me.txtACAClassFrom.AssociateLabelPadding = 0
        Me.txtACAClassFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.txtACAClassFrom.AssociateLabelText = Nothing
        Me.txtACAClassFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtACAClassFrom.ChangeBackColorOnFocus = True
        Me.txtACAClassFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.txtACAClassFrom.Editable = True
        Me.txtACAClassFrom.EnforceLowerCase = False
        Me.txtACAClassFrom.EnforceNormalCase = False
        Me.txtACAClassFrom.EnforceUpperCase = False
        Me.txtACAClassFrom.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACAClassFrom.HasAssociateLabel = False
        Me.txtACAClassFrom.Location = New System.Drawing.Point(7, 62)
        Me.txtACAClassFrom.MaxLength = 4
        Me.txtACAClassFrom.MoneyPrecision = 2
        Me.txtACAClassFrom.Name = "txtACAClassFrom"
        Me.txtACAClassFrom.ShortcutsEnabled = False
        Me.txtACAClassFrom.Size = New System.Drawing.Size(JOBCODE_BUFFER_LENGTH, 21)
        Me.txtACAClassFrom.StripTabsAndNewlinesFromClipboardText = False
        Me.txtACAClassFrom.StripTabsFromClipboardText = True
        Me.txtACAClassFrom.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtACAClassFrom, resources.GetString("txtACAClassFrom.ToolTip"))
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(32, 38)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(56, 13)
        Me.TeltanorLabel7.TabIndex = 85
        Me.TeltanorLabel7.Text = "ACA Class"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'cmbPayLocOP
        '
        Me.cmbPayLocOP.AssociateLabel = Nothing
        Me.cmbPayLocOP.AssociateLabelAutoSize = False
        Me.cmbPayLocOP.AssociateLabelHighlightOnFocus = False
        Me.cmbPayLocOP.AssociateLabelPadding = 0
        Me.cmbPayLocOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbPayLocOP.AssociateLabelText = Nothing
        Me.cmbPayLocOP.BackColor = System.Drawing.Color.White
        Me.cmbPayLocOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbPayLocOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayLocOP.Editable = True
        Me.cmbPayLocOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPayLocOP.FormattingEnabled = True
        Me.cmbPayLocOP.GrowOnGotFocus = False
        Me.cmbPayLocOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbPayLocOP.HasAssociateLabel = False
        Me.cmbPayLocOP.IsMasterFile = False
        Me.cmbPayLocOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbPayLocOP.Location = New System.Drawing.Point(6, 18)
        Me.cmbPayLocOP.Name = "cmbPayLocOP"
        Me.cmbPayLocOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbPayLocOP.TabIndex = 0
        '
        'grpPayrollSelect
        '
        Me.grpPayrollSelect.Controls.Add(Me.TeltanorLabel6)
        Me.grpPayrollSelect.Controls.Add(Me.qdtDatePaid)
        Me.grpPayrollSelect.Controls.Add(Me.ucPayName)
        Me.grpPayrollSelect.Controls.Add(Me.TeltanorLabel82)
        Me.grpPayrollSelect.Location = New System.Drawing.Point(6, 326)
        Me.grpPayrollSelect.Name = "grpPayrollSelect"
        Me.grpPayrollSelect.Size = New System.Drawing.Size(286, 176)
        Me.grpPayrollSelect.TabIndex = 19
        Me.grpPayrollSelect.TabStop = False
        Me.grpPayrollSelect.Text = "Payroll Select"
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TeltanorLabel6.Location = New System.Drawing.Point(26, 104)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(247, 60)
        Me.TeltanorLabel6.TabIndex = 112
        Me.TeltanorLabel6.Text = "Payroll Select constraints are not supported yet, and will be ignored in evaluati" & _
    "ng the search results. We shall advise when we phase in support for these paramet" & _
    "ers."
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'qdtDatePaid
        '
        Me.qdtDatePaid.AssociateLabel = Nothing
        Me.qdtDatePaid.AssociateLabelAutoSize = False
        Me.qdtDatePaid.AssociateLabelHighlightOnFocus = False
        Me.qdtDatePaid.AssociateLabelPadding = 0
        Me.qdtDatePaid.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.qdtDatePaid.AssociateLabelText = Nothing
        Me.qdtDatePaid.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtDatePaid.CustomFormat = "MM/dd/yyyy"
        Me.qdtDatePaid.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.GotoToday
        Me.qdtDatePaid.DateOnScreen = New Date(2010, 11, 10, 0, 0, 0, 0)
        Me.qdtDatePaid.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MonthDayYear_Date
        Me.qdtDatePaid.Editable = True
        Me.qdtDatePaid.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtDatePaid.HasAssociateLabel = False
        Me.qdtDatePaid.Location = New System.Drawing.Point(179, 69)
        Me.qdtDatePaid.Name = "qdtDatePaid"
        Me.qdtDatePaid.Size = New System.Drawing.Size(94, 20)
        Me.qdtDatePaid.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CalendarOnly
        Me.qdtDatePaid.TabIndex = 1
        Me.qdtDatePaid.TabStop = False
        Me.qdtDatePaid.Value = New Date(2010, 11, 10, 0, 0, 0, 0)
        '
        'ucPayName
        '
        Me.ucPayName.Count = 1
        Me.ucPayName.CurrDataTable = Nothing
        Me.ucPayName.CurrDist = Nothing
        Me.ucPayName.CurrFY = Nothing
        Me.ucPayName.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucPayName.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucPayName.Location = New System.Drawing.Point(54, 38)
        Me.ucPayName.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPayName.Name = "ucPayName"
        Me.ucPayName.Size = New System.Drawing.Size(209, 26)
        Me.ucPayName.TabIndex = 0
        '
        'TeltanorLabel82
        '
        Me.TeltanorLabel82.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel82.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel82.BorderWidth = 1.3!
        Me.TeltanorLabel82.Location = New System.Drawing.Point(26, 73)
        Me.TeltanorLabel82.Name = "TeltanorLabel82"
        Me.TeltanorLabel82.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel82.Size = New System.Drawing.Size(147, 13)
        Me.TeltanorLabel82.TabIndex = 111
        Me.TeltanorLabel82.Text = "Date paid for payroll select :"
        Me.TeltanorLabel82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel82.WillDrawBorder = True
        '
        'cmbDPOOP
        '
        Me.cmbDPOOP.AssociateLabel = Nothing
        Me.cmbDPOOP.AssociateLabelAutoSize = False
        Me.cmbDPOOP.AssociateLabelHighlightOnFocus = False
        Me.cmbDPOOP.AssociateLabelPadding = 0
        Me.cmbDPOOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbDPOOP.AssociateLabelText = Nothing
        Me.cmbDPOOP.BackColor = System.Drawing.Color.White
        Me.cmbDPOOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbDPOOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDPOOP.Editable = True
        Me.cmbDPOOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDPOOP.FormattingEnabled = True
        Me.cmbDPOOP.GrowOnGotFocus = False
        Me.cmbDPOOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbDPOOP.HasAssociateLabel = False
        Me.cmbDPOOP.IsMasterFile = False
        Me.cmbDPOOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbDPOOP.Location = New System.Drawing.Point(6, 222)
        Me.cmbDPOOP.Name = "cmbDPOOP"
        Me.cmbDPOOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbDPOOP.TabIndex = 15
        '
        'cmbStatDedProfileOP
        '
        Me.cmbStatDedProfileOP.AssociateLabel = Nothing
        Me.cmbStatDedProfileOP.AssociateLabelAutoSize = False
        Me.cmbStatDedProfileOP.AssociateLabelHighlightOnFocus = False
        Me.cmbStatDedProfileOP.AssociateLabelPadding = 0
        Me.cmbStatDedProfileOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbStatDedProfileOP.AssociateLabelText = Nothing
        Me.cmbStatDedProfileOP.BackColor = System.Drawing.Color.White
        Me.cmbStatDedProfileOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbStatDedProfileOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatDedProfileOP.Editable = True
        Me.cmbStatDedProfileOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStatDedProfileOP.FormattingEnabled = True
        Me.cmbStatDedProfileOP.GrowOnGotFocus = False
        Me.cmbStatDedProfileOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbStatDedProfileOP.HasAssociateLabel = False
        Me.cmbStatDedProfileOP.IsMasterFile = False
        Me.cmbStatDedProfileOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbStatDedProfileOP.Location = New System.Drawing.Point(6, 193)
        Me.cmbStatDedProfileOP.Name = "cmbStatDedProfileOP"
        Me.cmbStatDedProfileOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbStatDedProfileOP.TabIndex = 13
        '
        'cmbBankTRTypeOP
        '
        Me.cmbBankTRTypeOP.AssociateLabel = Nothing
        Me.cmbBankTRTypeOP.AssociateLabelAutoSize = False
        Me.cmbBankTRTypeOP.AssociateLabelHighlightOnFocus = False
        Me.cmbBankTRTypeOP.AssociateLabelPadding = 0
        Me.cmbBankTRTypeOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbBankTRTypeOP.AssociateLabelText = Nothing
        Me.cmbBankTRTypeOP.BackColor = System.Drawing.Color.White
        Me.cmbBankTRTypeOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbBankTRTypeOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBankTRTypeOP.Editable = True
        Me.cmbBankTRTypeOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBankTRTypeOP.FormattingEnabled = True
        Me.cmbBankTRTypeOP.GrowOnGotFocus = False
        Me.cmbBankTRTypeOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbBankTRTypeOP.HasAssociateLabel = False
        Me.cmbBankTRTypeOP.IsMasterFile = False
        Me.cmbBankTRTypeOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbBankTRTypeOP.Location = New System.Drawing.Point(6, 133)
        Me.cmbBankTRTypeOP.Name = "cmbBankTRTypeOP"
        Me.cmbBankTRTypeOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbBankTRTypeOP.TabIndex = 8
        '
        'cmbPayScheduleOP
        '
        Me.cmbPayScheduleOP.AssociateLabel = Nothing
        Me.cmbPayScheduleOP.AssociateLabelAutoSize = False
        Me.cmbPayScheduleOP.AssociateLabelHighlightOnFocus = False
        Me.cmbPayScheduleOP.AssociateLabelPadding = 0
        Me.cmbPayScheduleOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbPayScheduleOP.AssociateLabelText = Nothing
        Me.cmbPayScheduleOP.BackColor = System.Drawing.Color.White
        Me.cmbPayScheduleOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbPayScheduleOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayScheduleOP.Editable = True
        Me.cmbPayScheduleOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPayScheduleOP.FormattingEnabled = True
        Me.cmbPayScheduleOP.GrowOnGotFocus = False
        Me.cmbPayScheduleOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbPayScheduleOP.HasAssociateLabel = False
        Me.cmbPayScheduleOP.IsMasterFile = False
        Me.cmbPayScheduleOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbPayScheduleOP.Location = New System.Drawing.Point(6, 165)
        Me.cmbPayScheduleOP.Name = "cmbPayScheduleOP"
        Me.cmbPayScheduleOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbPayScheduleOP.TabIndex = 11
        '
        'cmbControlGrpOP
        '
        Me.cmbControlGrpOP.AssociateLabel = Nothing
        Me.cmbControlGrpOP.AssociateLabelAutoSize = False
        Me.cmbControlGrpOP.AssociateLabelHighlightOnFocus = False
        Me.cmbControlGrpOP.AssociateLabelPadding = 0
        Me.cmbControlGrpOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbControlGrpOP.AssociateLabelText = Nothing
        Me.cmbControlGrpOP.BackColor = System.Drawing.Color.White
        Me.cmbControlGrpOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbControlGrpOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbControlGrpOP.Editable = True
        Me.cmbControlGrpOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbControlGrpOP.FormattingEnabled = True
        Me.cmbControlGrpOP.GrowOnGotFocus = False
        Me.cmbControlGrpOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbControlGrpOP.HasAssociateLabel = False
        Me.cmbControlGrpOP.IsMasterFile = False
        Me.cmbControlGrpOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbControlGrpOP.Location = New System.Drawing.Point(6, 76)
        Me.cmbControlGrpOP.Name = "cmbControlGrpOP"
        Me.cmbControlGrpOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbControlGrpOP.TabIndex = 4
        '
        'TeltanorLabel73
        '
        Me.TeltanorLabel73.AutoSize = True
        Me.TeltanorLabel73.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel73.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel73.BorderWidth = 1.3!
        Me.TeltanorLabel73.Location = New System.Drawing.Point(604, 137)
        Me.TeltanorLabel73.Name = "TeltanorLabel73"
        Me.TeltanorLabel73.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel73.Size = New System.Drawing.Size(102, 13)
        Me.TeltanorLabel73.TabIndex = 91
        Me.TeltanorLabel73.Text = "Bank ABA Number :"
        Me.TeltanorLabel73.WillDrawBorder = True
        '
        'cmbRetSysOP
        '
        Me.cmbRetSysOP.AssociateLabel = Nothing
        Me.cmbRetSysOP.AssociateLabelAutoSize = False
        Me.cmbRetSysOP.AssociateLabelHighlightOnFocus = False
        Me.cmbRetSysOP.AssociateLabelPadding = 0
        Me.cmbRetSysOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbRetSysOP.AssociateLabelText = Nothing
        Me.cmbRetSysOP.BackColor = System.Drawing.Color.White
        Me.cmbRetSysOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbRetSysOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRetSysOP.Editable = True
        Me.cmbRetSysOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRetSysOP.FormattingEnabled = True
        Me.cmbRetSysOP.GrowOnGotFocus = False
        Me.cmbRetSysOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbRetSysOP.HasAssociateLabel = False
        Me.cmbRetSysOP.IsMasterFile = False
        Me.cmbRetSysOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbRetSysOP.Location = New System.Drawing.Point(6, 104)
        Me.cmbRetSysOP.Name = "cmbRetSysOP"
        Me.cmbRetSysOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbRetSysOP.TabIndex = 6
        '
        'cmbPayCodeOP
        '
        Me.cmbPayCodeOP.AssociateLabel = Nothing
        Me.cmbPayCodeOP.AssociateLabelAutoSize = False
        Me.cmbPayCodeOP.AssociateLabelHighlightOnFocus = False
        Me.cmbPayCodeOP.AssociateLabelPadding = 0
        Me.cmbPayCodeOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.cmbPayCodeOP.AssociateLabelText = Nothing
        Me.cmbPayCodeOP.BackColor = System.Drawing.Color.White
        Me.cmbPayCodeOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbPayCodeOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayCodeOP.Editable = True
        Me.cmbPayCodeOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPayCodeOP.FormattingEnabled = True
        Me.cmbPayCodeOP.GrowOnGotFocus = False
        Me.cmbPayCodeOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.cmbPayCodeOP.HasAssociateLabel = False
        Me.cmbPayCodeOP.IsMasterFile = False
        Me.cmbPayCodeOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbPayCodeOP.Location = New System.Drawing.Point(6, 47)
        Me.cmbPayCodeOP.Name = "cmbPayCodeOP"
        Me.cmbPayCodeOP.Size = New System.Drawing.Size(56, 23)
        Me.cmbPayCodeOP.TabIndex = 2
        '
        'txtBankABANumber
        '
        Me.txtBankABANumber.AllowNegativeNumbers = False
        Me.txtBankABANumber.AssociateLabel = Nothing
        Me.txtBankABANumber.AssociateLabelAutoSize = False
        Me.txtBankABANumber.AssociateLabelHighlightOnFocus = False
        Me.txtBankABANumber.AssociateLabelPadding = 0
        Me.txtBankABANumber.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CenterLeft
        Me.txtBankABANumber.AssociateLabelText = Nothing
        Me.txtBankABANumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBankABANumber.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBankABANumber.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBankABANumber.ChangeBackColorOnFocus = True
        Me.txtBankABANumber.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.txtBankABANumber.Editable = True
        Me.txtBankABANumber.EnforceLowerCase = False
        Me.txtBankABANumber.EnforceNormalCase = False
        Me.txtBankABANumber.EnforceUpperCase = False
        Me.txtBankABANumber.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankABANumber.HasAssociateLabel = False
        Me.txtBankABANumber.Location = New System.Drawing.Point(719, 133)
        Me.txtBankABANumber.MaxLength = 10
        Me.txtBankABANumber.MoneyPrecision = 2
        Me.txtBankABANumber.Name = "txtBankABANumber"
        Me.txtBankABANumber.Size = New System.Drawing.Size(81, 21)
        Me.txtBankABANumber.StripTabsAndNewlinesFromClipboardText = False
        Me.txtBankABANumber.StripTabsFromClipboardText = True
        Me.txtBankABANumber.TabIndex = 10
        '
        'grpTaxInformation
        '
        Me.grpTaxInformation.Controls.Add(Me.mskLocalExemptionRangeTo)
        Me.grpTaxInformation.Controls.Add(Me.mskLocalExemptionRangeFrom)
        Me.grpTaxInformation.Controls.Add(Me.mskCityExemptionRangeTo)
        Me.grpTaxInformation.Controls.Add(Me.mskCityExemptionRangeFrom)
        Me.grpTaxInformation.Controls.Add(Me.mskCountyExemptionRangeTo)
        Me.grpTaxInformation.Controls.Add(Me.mskCountyExemptionRangeFrom)
        Me.grpTaxInformation.Controls.Add(Me.mskStateExemptionRangeTo)
        Me.grpTaxInformation.Controls.Add(Me.mskStateExemptionRangeFrom)
        Me.grpTaxInformation.Controls.Add(Me.mskFederalExemptionRangeTo)
        Me.grpTaxInformation.Controls.Add(Me.mskFederalExemptionRangeFrom)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel71)
        Me.grpTaxInformation.Controls.Add(Me.cmbLocalExempt)
        Me.grpTaxInformation.Controls.Add(Me.txtLocalStatus)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel72)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel69)
        Me.grpTaxInformation.Controls.Add(Me.cmbCityExempt)
        Me.grpTaxInformation.Controls.Add(Me.txtCityStatus)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel70)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel67)
        Me.grpTaxInformation.Controls.Add(Me.cmbCountyExempt)
        Me.grpTaxInformation.Controls.Add(Me.txtCountyStatus)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel68)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel65)
        Me.grpTaxInformation.Controls.Add(Me.cmbStateExempt)
        Me.grpTaxInformation.Controls.Add(Me.txtStateStatus)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel66)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel64)
        Me.grpTaxInformation.Controls.Add(Me.cmbFederalExempt)
        Me.grpTaxInformation.Controls.Add(Me.txtFederalStatus)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel63)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel62)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel61)
        Me.grpTaxInformation.Controls.Add(Me.TeltanorLabel60)
        Me.grpTaxInformation.Location = New System.Drawing.Point(298, 326)
        Me.grpTaxInformation.Name = "grpTaxInformation"
        Me.grpTaxInformation.Size = New System.Drawing.Size(452, 176)
        Me.grpTaxInformation.TabIndex = 20
        Me.grpTaxInformation.TabStop = False
        Me.grpTaxInformation.Text = "Tax Information"
        '
        'mskLocalExemptionRangeTo
        '
        Me.mskLocalExemptionRangeTo.Location = New System.Drawing.Point(180, 149)
        Me.mskLocalExemptionRangeTo.Mask = "99"
        Me.mskLocalExemptionRangeTo.Name = "mskLocalExemptionRangeTo"
        Me.mskLocalExemptionRangeTo.Size = New System.Drawing.Size(22, 20)
        Me.mskLocalExemptionRangeTo.TabIndex = 18
        '
        'mskLocalExemptionRangeFrom
        '
        Me.mskLocalExemptionRangeFrom.Location = New System.Drawing.Point(134, 149)
        Me.mskLocalExemptionRangeFrom.Mask = "99"
        Me.mskLocalExemptionRangeFrom.Name = "mskLocalExemptionRangeFrom"
        Me.mskLocalExemptionRangeFrom.Size = New System.Drawing.Size(22, 20)
        Me.mskLocalExemptionRangeFrom.TabIndex = 17
        '
        'mskCityExemptionRangeTo
        '
        Me.mskCityExemptionRangeTo.Location = New System.Drawing.Point(180, 120)
        Me.mskCityExemptionRangeTo.Mask = "99"
        Me.mskCityExemptionRangeTo.Name = "mskCityExemptionRangeTo"
        Me.mskCityExemptionRangeTo.Size = New System.Drawing.Size(22, 20)
        Me.mskCityExemptionRangeTo.TabIndex = 14
    End Sub

End Class
