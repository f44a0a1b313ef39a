Imports TELTANORSystem.BaseApp.Database
Imports TELTANORSystem.Common.Data
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI
Imports TELTANORSystem.Tables
Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.dtpLongBaseDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.GroupBox9.Controls.Add(Me.mskBirthDateMDEnd)
        Me.GroupBox9.Controls.Add(Me.TeltanorLabel45)
        Me.GroupBox9.Controls.Add(Me.TeltanorLabel46)
        Me.GroupBox9.Controls.Add(Me.mskBirthDateMDStart)
        Me.GroupBox9.Controls.Add(Me.TeltanorLabel37)
        Me.GroupBox9.Controls.Add(Me.TeltanorLabel38)
        Me.GroupBox9.Controls.Add(Me.dtpBirthDateStart)
        Me.GroupBox9.Controls.Add(Me.dtpBirthDateEnd)
        Me.GroupBox9.Location = New System.Drawing.Point(14, 242)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(381, 78)
        Me.GroupBox9.TabIndex = 11
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Birth Date"
        '
        'mskBirthDateMDEnd
        '
        Me.mskBirthDateMDEnd.AllowPromptAsInput = False
        Me.mskBirthDateMDEnd.Location = New System.Drawing.Point(269, JOBCODE_BUFFER_LENGTH)
        Me.mskBirthDateMDEnd.Mask = "00/00"
        Me.mskBirthDateMDEnd.Name = "mskBirthDateMDEnd"
        Me.mskBirthDateMDEnd.Size = New System.Drawing.Size(101, 20)
        Me.mskBirthDateMDEnd.TabIndex = 3
        '
        'TeltanorLabel45
        '
        Me.TeltanorLabel45.AutoSize = True
        Me.TeltanorLabel45.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel45.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel45.BorderWidth = 1.3!
        Me.TeltanorLabel45.Location = New System.Drawing.Point(173, 48)
        Me.TeltanorLabel45.Name = "TeltanorLabel45"
        Me.TeltanorLabel45.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel45.Size = New System.Drawing.Size(89, 13)
        Me.TeltanorLabel45.TabIndex = 13
        Me.TeltanorLabel45.Text = "End Month/Day :"
        Me.TeltanorLabel45.WillDrawBorder = True
        '
        'TeltanorLabel46
        '
        Me.TeltanorLabel46.AutoSize = True
        Me.TeltanorLabel46.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel46.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel46.BorderWidth = 1.3!
        Me.TeltanorLabel46.Location = New System.Drawing.Point(170, 26)
        Me.TeltanorLabel46.Name = "TeltanorLabel46"
        Me.TeltanorLabel46.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel46.Size = New System.Drawing.Size(92, 13)
        Me.TeltanorLabel46.TabIndex = 12
        Me.TeltanorLabel46.Text = "Start Month/Day :"
        Me.TeltanorLabel46.WillDrawBorder = True
        '
        'mskBirthDateMDStart
        '
        Me.mskBirthDateMDStart.AllowPromptAsInput = False
        Me.mskBirthDateMDStart.Location = New System.Drawing.Point(269, 18)
        Me.mskBirthDateMDStart.Mask = "00/00"
        Me.mskBirthDateMDStart.Name = "mskBirthDateMDStart"
        Me.mskBirthDateMDStart.Size = New System.Drawing.Size(101, 20)
        Me.mskBirthDateMDStart.TabIndex = 2
        '
        'TeltanorLabel37
        '
        Me.TeltanorLabel37.AutoSize = True
        Me.TeltanorLabel37.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel37.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel37.BorderWidth = 1.3!
        Me.TeltanorLabel37.Location = New System.Drawing.Point(6, 51)
        Me.TeltanorLabel37.Name = "TeltanorLabel37"
        Me.TeltanorLabel37.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel37.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel37.TabIndex = 7
        Me.TeltanorLabel37.Text = "End :"
        Me.TeltanorLabel37.WillDrawBorder = True
        '
        'TeltanorLabel38
        '
        Me.TeltanorLabel38.AutoSize = True
        Me.TeltanorLabel38.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel38.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel38.BorderWidth = 1.3!
        Me.TeltanorLabel38.Location = New System.Drawing.Point(6, 26)
        Me.TeltanorLabel38.Name = "TeltanorLabel38"
        Me.TeltanorLabel38.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel38.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel38.TabIndex = 6
        Me.TeltanorLabel38.Text = "Start :"
        Me.TeltanorLabel38.WillDrawBorder = True
        '
        'dtpBirthDateStart
        '
        Me.dtpBirthDateStart.AssociateLabel = Nothing
        Me.dtpBirthDateStart.AssociateLabelAutoSize = False
        Me.dtpBirthDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpBirthDateStart.AssociateLabelPadding = 0
        Me.dtpBirthDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpBirthDateStart.AssociateLabelText = Nothing
        Me.dtpBirthDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpBirthDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpBirthDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpBirthDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpBirthDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpBirthDateStart.Editable = True
        Me.dtpBirthDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBirthDateStart.HasAssociateLabel = False
        Me.dtpBirthDateStart.Location = New System.Drawing.Point(50, 22)
        Me.dtpBirthDateStart.Name = "dtpBirthDateStart"
        Me.dtpBirthDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpBirthDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpBirthDateStart.TabIndex = 0
        Me.dtpBirthDateStart.TabStop = False
        Me.dtpBirthDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpBirthDateEnd
        '
        Me.dtpBirthDateEnd.AssociateLabel = Nothing
        Me.dtpBirthDateEnd.AssociateLabelAutoSize = False
        Me.dtpBirthDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpBirthDateEnd.AssociateLabelPadding = 0
        Me.dtpBirthDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpBirthDateEnd.AssociateLabelText = Nothing
        Me.dtpBirthDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpBirthDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpBirthDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpBirthDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpBirthDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpBirthDateEnd.Editable = True
        Me.dtpBirthDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBirthDateEnd.HasAssociateLabel = False
        Me.dtpBirthDateEnd.Location = New System.Drawing.Point(50, 47)
        Me.dtpBirthDateEnd.Name = "dtpBirthDateEnd"
        Me.dtpBirthDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpBirthDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpBirthDateEnd.TabIndex = 1
        Me.dtpBirthDateEnd.TabStop = False
        Me.dtpBirthDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.dtpMiscDateStart)
        Me.GroupBox10.Controls.Add(Me.dtpMiscDateEnd)
        Me.GroupBox10.Controls.Add(Me.TeltanorLabel39)
        Me.GroupBox10.Controls.Add(Me.TeltanorLabel40)
        Me.GroupBox10.Location = New System.Drawing.Point(412, 167)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Miscellaneous Date"
        '
        'dtpMiscDateStart
        '
        Me.dtpMiscDateStart.AssociateLabel = Nothing
        Me.dtpMiscDateStart.AssociateLabelAutoSize = False
        Me.dtpMiscDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpMiscDateStart.AssociateLabelPadding = 0
        Me.dtpMiscDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpMiscDateStart.AssociateLabelText = Nothing
        Me.dtpMiscDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpMiscDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpMiscDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpMiscDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpMiscDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpMiscDateStart.Editable = True
        Me.dtpMiscDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMiscDateStart.HasAssociateLabel = False
        Me.dtpMiscDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpMiscDateStart.Name = "dtpMiscDateStart"
        Me.dtpMiscDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpMiscDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpMiscDateStart.TabIndex = 0
        Me.dtpMiscDateStart.TabStop = False
        Me.dtpMiscDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpMiscDateEnd
        '
        Me.dtpMiscDateEnd.AssociateLabel = Nothing
        Me.dtpMiscDateEnd.AssociateLabelAutoSize = False
        Me.dtpMiscDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpMiscDateEnd.AssociateLabelPadding = 0
        Me.dtpMiscDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpMiscDateEnd.AssociateLabelText = Nothing
        Me.dtpMiscDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpMiscDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpMiscDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpMiscDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpMiscDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpMiscDateEnd.Editable = True
        Me.dtpMiscDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMiscDateEnd.HasAssociateLabel = False
        Me.dtpMiscDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpMiscDateEnd.Name = "dtpMiscDateEnd"
        Me.dtpMiscDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpMiscDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpMiscDateEnd.TabIndex = 1
        Me.dtpMiscDateEnd.TabStop = False
        Me.dtpMiscDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel39
        '
        Me.TeltanorLabel39.AutoSize = True
        Me.TeltanorLabel39.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel39.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel39.BorderWidth = 1.3!
        Me.TeltanorLabel39.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel39.Name = "TeltanorLabel39"
        Me.TeltanorLabel39.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel39.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel39.TabIndex = 5
        Me.TeltanorLabel39.Text = "End :"
        Me.TeltanorLabel39.WillDrawBorder = True
        '
        'TeltanorLabel40
        '
        Me.TeltanorLabel40.AutoSize = True
        Me.TeltanorLabel40.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel40.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel40.BorderWidth = 1.3!
        Me.TeltanorLabel40.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel40.Name = "TeltanorLabel40"
        Me.TeltanorLabel40.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel40.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel40.TabIndex = 2
        Me.TeltanorLabel40.Text = "Start :"
        Me.TeltanorLabel40.WillDrawBorder = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.dtpPSeniorityDateStart)
        Me.GroupBox11.Controls.Add(Me.dtpPSeniorityDateEnd)
        Me.GroupBox11.Controls.Add(Me.TeltanorLabel41)
        Me.GroupBox11.Controls.Add(Me.TeltanorLabel42)
        Me.GroupBox11.Location = New System.Drawing.Point(217, 167)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox11.TabIndex = 9
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Previous Seniority Date"
        '
        'dtpPSeniorityDateStart
        '
        Me.dtpPSeniorityDateStart.AssociateLabel = Nothing
        Me.dtpPSeniorityDateStart.AssociateLabelAutoSize = False
        Me.dtpPSeniorityDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpPSeniorityDateStart.AssociateLabelPadding = 0
        Me.dtpPSeniorityDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpPSeniorityDateStart.AssociateLabelText = Nothing
        Me.dtpPSeniorityDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpPSeniorityDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpPSeniorityDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpPSeniorityDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpPSeniorityDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpPSeniorityDateStart.Editable = True
        Me.dtpPSeniorityDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPSeniorityDateStart.HasAssociateLabel = False
        Me.dtpPSeniorityDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpPSeniorityDateStart.Name = "dtpPSeniorityDateStart"
        Me.dtpPSeniorityDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpPSeniorityDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpPSeniorityDateStart.TabIndex = 0
        Me.dtpPSeniorityDateStart.TabStop = False
        Me.dtpPSeniorityDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpPSeniorityDateEnd
        '
        Me.dtpPSeniorityDateEnd.AssociateLabel = Nothing
        Me.dtpPSeniorityDateEnd.AssociateLabelAutoSize = False
        Me.dtpPSeniorityDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpPSeniorityDateEnd.AssociateLabelPadding = 0
        Me.dtpPSeniorityDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpPSeniorityDateEnd.AssociateLabelText = Nothing
        Me.dtpPSeniorityDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpPSeniorityDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpPSeniorityDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpPSeniorityDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpPSeniorityDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpPSeniorityDateEnd.Editable = True
        Me.dtpPSeniorityDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPSeniorityDateEnd.HasAssociateLabel = False
        Me.dtpPSeniorityDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpPSeniorityDateEnd.Name = "dtpPSeniorityDateEnd"
        Me.dtpPSeniorityDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpPSeniorityDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpPSeniorityDateEnd.TabIndex = 1
        Me.dtpPSeniorityDateEnd.TabStop = False
        Me.dtpPSeniorityDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel41
        '
        Me.TeltanorLabel41.AutoSize = True
        Me.TeltanorLabel41.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel41.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel41.BorderWidth = 1.3!
        Me.TeltanorLabel41.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel41.Name = "TeltanorLabel41"
        Me.TeltanorLabel41.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel41.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel41.TabIndex = 5
        Me.TeltanorLabel41.Text = "End :"
        Me.TeltanorLabel41.WillDrawBorder = True
        '
        'TeltanorLabel42
        '
        Me.TeltanorLabel42.AutoSize = True
        Me.TeltanorLabel42.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel42.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel42.BorderWidth = 1.3!
        Me.TeltanorLabel42.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel42.Name = "TeltanorLabel42"
        Me.TeltanorLabel42.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel42.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel42.TabIndex = 2
        Me.TeltanorLabel42.Text = "Start :"
        Me.TeltanorLabel42.WillDrawBorder = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.TeltanorLabel43)
        Me.GroupBox12.Controls.Add(Me.TeltanorLabel44)
        Me.GroupBox12.Controls.Add(Me.dtpSeniorityDateStart)
        Me.GroupBox12.Controls.Add(Me.dtpSeniorityDateEnd)
        Me.GroupBox12.Location = New System.Drawing.Point(14, 167)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox12.TabIndex = 8
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Seniority Date"
        '
        'TeltanorLabel43
        '
        Me.TeltanorLabel43.AutoSize = True
        Me.TeltanorLabel43.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel43.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel43.BorderWidth = 1.3!
        Me.TeltanorLabel43.Location = New System.Drawing.Point(10, 48)
        Me.TeltanorLabel43.Name = "TeltanorLabel43"
        Me.TeltanorLabel43.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel43.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel43.TabIndex = 5
        Me.TeltanorLabel43.Text = "End :"
        Me.TeltanorLabel43.WillDrawBorder = True
        '
        'TeltanorLabel44
        '
        Me.TeltanorLabel44.AutoSize = True
        Me.TeltanorLabel44.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel44.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel44.BorderWidth = 1.3!
        Me.TeltanorLabel44.Location = New System.Drawing.Point(6, 22)
        Me.TeltanorLabel44.Name = "TeltanorLabel44"
        Me.TeltanorLabel44.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel44.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel44.TabIndex = 2
        Me.TeltanorLabel44.Text = "Start :"
        Me.TeltanorLabel44.WillDrawBorder = True
        '
        'dtpSeniorityDateStart
        '
        Me.dtpSeniorityDateStart.AssociateLabel = Nothing
        Me.dtpSeniorityDateStart.AssociateLabelAutoSize = False
        Me.dtpSeniorityDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpSeniorityDateStart.AssociateLabelPadding = 0
        Me.dtpSeniorityDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpSeniorityDateStart.AssociateLabelText = Nothing
        Me.dtpSeniorityDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpSeniorityDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpSeniorityDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpSeniorityDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpSeniorityDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpSeniorityDateStart.Editable = True
        Me.dtpSeniorityDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSeniorityDateStart.HasAssociateLabel = False
        Me.dtpSeniorityDateStart.Location = New System.Drawing.Point(50, 18)
        Me.dtpSeniorityDateStart.Name = "dtpSeniorityDateStart"
        Me.dtpSeniorityDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpSeniorityDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpSeniorityDateStart.TabIndex = 0
        Me.dtpSeniorityDateStart.TabStop = False
        Me.dtpSeniorityDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpSeniorityDateEnd
        '
        Me.dtpSeniorityDateEnd.AssociateLabel = Nothing
        Me.dtpSeniorityDateEnd.AssociateLabelAutoSize = False
        Me.dtpSeniorityDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpSeniorityDateEnd.AssociateLabelPadding = 0
        Me.dtpSeniorityDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpSeniorityDateEnd.AssociateLabelText = Nothing
        Me.dtpSeniorityDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpSeniorityDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpSeniorityDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpSeniorityDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpSeniorityDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpSeniorityDateEnd.Editable = True
        Me.dtpSeniorityDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSeniorityDateEnd.HasAssociateLabel = False
        Me.dtpSeniorityDateEnd.Location = New System.Drawing.Point(50, 44)
        Me.dtpSeniorityDateEnd.Name = "dtpSeniorityDateEnd"
        Me.dtpSeniorityDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpSeniorityDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpSeniorityDateEnd.TabIndex = 1
        Me.dtpSeniorityDateEnd.TabStop = False
        Me.dtpSeniorityDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.dtpLastCheckDateStart)
        Me.GroupBox5.Controls.Add(Me.dtpLastCheckDateEnd)
        Me.GroupBox5.Controls.Add(Me.TeltanorLabel29)
        Me.GroupBox5.Controls.Add(Me.TeltanorLabel30)
        Me.GroupBox5.Location = New System.Drawing.Point(614, 93)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Last Check Date"
        '
        'dtpLastCheckDateStart
        '
        Me.dtpLastCheckDateStart.AssociateLabel = Nothing
        Me.dtpLastCheckDateStart.AssociateLabelAutoSize = False
        Me.dtpLastCheckDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpLastCheckDateStart.AssociateLabelPadding = 0
        Me.dtpLastCheckDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpLastCheckDateStart.AssociateLabelText = Nothing
        Me.dtpLastCheckDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpLastCheckDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpLastCheckDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpLastCheckDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpLastCheckDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpLastCheckDateStart.Editable = True
        Me.dtpLastCheckDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLastCheckDateStart.HasAssociateLabel = False
        Me.dtpLastCheckDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpLastCheckDateStart.Name = "dtpLastCheckDateStart"
        Me.dtpLastCheckDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpLastCheckDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpLastCheckDateStart.TabIndex = 0
        Me.dtpLastCheckDateStart.TabStop = False
        Me.dtpLastCheckDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpLastCheckDateEnd
        '
        Me.dtpLastCheckDateEnd.AssociateLabel = Nothing
        Me.dtpLastCheckDateEnd.AssociateLabelAutoSize = False
        Me.dtpLastCheckDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpLastCheckDateEnd.AssociateLabelPadding = 0
        Me.dtpLastCheckDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpLastCheckDateEnd.AssociateLabelText = Nothing
        Me.dtpLastCheckDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpLastCheckDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpLastCheckDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpLastCheckDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpLastCheckDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpLastCheckDateEnd.Editable = True
        Me.dtpLastCheckDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLastCheckDateEnd.HasAssociateLabel = False
        Me.dtpLastCheckDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpLastCheckDateEnd.Name = "dtpLastCheckDateEnd"
        Me.dtpLastCheckDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpLastCheckDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpLastCheckDateEnd.TabIndex = 1
        Me.dtpLastCheckDateEnd.TabStop = False
        Me.dtpLastCheckDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel29
        '
        Me.TeltanorLabel29.AutoSize = True
        Me.TeltanorLabel29.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel29.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel29.BorderWidth = 1.3!
        Me.TeltanorLabel29.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel29.Name = "TeltanorLabel29"
        Me.TeltanorLabel29.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel29.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel29.TabIndex = 5
        Me.TeltanorLabel29.Text = "End :"
        Me.TeltanorLabel29.WillDrawBorder = True
        '
        'TeltanorLabel30
        '
        Me.TeltanorLabel30.AutoSize = True
        Me.TeltanorLabel30.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel30.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel30.BorderWidth = 1.3!
        Me.TeltanorLabel30.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel30.Name = "TeltanorLabel30"
        Me.TeltanorLabel30.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel30.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel30.TabIndex = 2
        Me.TeltanorLabel30.Text = "Start :"
        Me.TeltanorLabel30.WillDrawBorder = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.dtpEvaluationDueDateStart)
        Me.GroupBox6.Controls.Add(Me.dtpEvaluationDueDateEnd)
        Me.GroupBox6.Controls.Add(Me.TeltanorLabel31)
        Me.GroupBox6.Controls.Add(Me.TeltanorLabel32)
        Me.GroupBox6.Location = New System.Drawing.Point(412, 93)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Evaluation Due Date"
        '
        'dtpEvaluationDueDateStart
        '
        Me.dtpEvaluationDueDateStart.AssociateLabel = Nothing
        Me.dtpEvaluationDueDateStart.AssociateLabelAutoSize = False
        Me.dtpEvaluationDueDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpEvaluationDueDateStart.AssociateLabelPadding = 0
        Me.dtpEvaluationDueDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpEvaluationDueDateStart.AssociateLabelText = Nothing
        Me.dtpEvaluationDueDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpEvaluationDueDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpEvaluationDueDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpEvaluationDueDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpEvaluationDueDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpEvaluationDueDateStart.Editable = True
        Me.dtpEvaluationDueDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEvaluationDueDateStart.HasAssociateLabel = False
        Me.dtpEvaluationDueDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpEvaluationDueDateStart.Name = "dtpEvaluationDueDateStart"
        Me.dtpEvaluationDueDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpEvaluationDueDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpEvaluationDueDateStart.TabIndex = 0
        Me.dtpEvaluationDueDateStart.TabStop = False
        Me.dtpEvaluationDueDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpEvaluationDueDateEnd
        '
        Me.dtpEvaluationDueDateEnd.AssociateLabel = Nothing
        Me.dtpEvaluationDueDateEnd.AssociateLabelAutoSize = False
        Me.dtpEvaluationDueDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpEvaluationDueDateEnd.AssociateLabelPadding = 0
        Me.dtpEvaluationDueDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpEvaluationDueDateEnd.AssociateLabelText = Nothing
        Me.dtpEvaluationDueDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpEvaluationDueDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpEvaluationDueDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpEvaluationDueDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpEvaluationDueDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpEvaluationDueDateEnd.Editable = True
        Me.dtpEvaluationDueDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEvaluationDueDateEnd.HasAssociateLabel = False
        Me.dtpEvaluationDueDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpEvaluationDueDateEnd.Name = "dtpEvaluationDueDateEnd"
        Me.dtpEvaluationDueDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpEvaluationDueDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpEvaluationDueDateEnd.TabIndex = 1
        Me.dtpEvaluationDueDateEnd.TabStop = False
        Me.dtpEvaluationDueDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel31
        '
        Me.TeltanorLabel31.AutoSize = True
        Me.TeltanorLabel31.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel31.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel31.BorderWidth = 1.3!
        Me.TeltanorLabel31.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel31.Name = "TeltanorLabel31"
        Me.TeltanorLabel31.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel31.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel31.TabIndex = 5
        Me.TeltanorLabel31.Text = "End :"
        Me.TeltanorLabel31.WillDrawBorder = True
        '
        'TeltanorLabel32
        '
        Me.TeltanorLabel32.AutoSize = True
        Me.TeltanorLabel32.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel32.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel32.BorderWidth = 1.3!
        Me.TeltanorLabel32.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel32.Name = "TeltanorLabel32"
        Me.TeltanorLabel32.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel32.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel32.TabIndex = 2
        Me.TeltanorLabel32.Text = "Start :"
        Me.TeltanorLabel32.WillDrawBorder = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.dtpFingerprintDateStart)
        Me.GroupBox7.Controls.Add(Me.dtpFingerprintDateEnd)
        Me.GroupBox7.Controls.Add(Me.TeltanorLabel33)
        Me.GroupBox7.Controls.Add(Me.TeltanorLabel34)
        Me.GroupBox7.Location = New System.Drawing.Point(217, 93)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Fingerprint Date"
        '
        'dtpFingerprintDateStart
        '
        Me.dtpFingerprintDateStart.AssociateLabel = Nothing
        Me.dtpFingerprintDateStart.AssociateLabelAutoSize = False
        Me.dtpFingerprintDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpFingerprintDateStart.AssociateLabelPadding = 0
        Me.dtpFingerprintDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpFingerprintDateStart.AssociateLabelText = Nothing
        Me.dtpFingerprintDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpFingerprintDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpFingerprintDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpFingerprintDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpFingerprintDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpFingerprintDateStart.Editable = True
        Me.dtpFingerprintDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFingerprintDateStart.HasAssociateLabel = False
        Me.dtpFingerprintDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpFingerprintDateStart.Name = "dtpFingerprintDateStart"
        Me.dtpFingerprintDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpFingerprintDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpFingerprintDateStart.TabIndex = 0
        Me.dtpFingerprintDateStart.TabStop = False
        Me.dtpFingerprintDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpFingerprintDateEnd
        '
        Me.dtpFingerprintDateEnd.AssociateLabel = Nothing
        Me.dtpFingerprintDateEnd.AssociateLabelAutoSize = False
        Me.dtpFingerprintDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpFingerprintDateEnd.AssociateLabelPadding = 0
        Me.dtpFingerprintDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpFingerprintDateEnd.AssociateLabelText = Nothing
        Me.dtpFingerprintDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpFingerprintDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpFingerprintDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpFingerprintDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpFingerprintDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpFingerprintDateEnd.Editable = True
        Me.dtpFingerprintDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFingerprintDateEnd.HasAssociateLabel = False
        Me.dtpFingerprintDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpFingerprintDateEnd.Name = "dtpFingerprintDateEnd"
        Me.dtpFingerprintDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpFingerprintDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpFingerprintDateEnd.TabIndex = 1
        Me.dtpFingerprintDateEnd.TabStop = False
        Me.dtpFingerprintDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel33
        '
        Me.TeltanorLabel33.AutoSize = True
        Me.TeltanorLabel33.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel33.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel33.BorderWidth = 1.3!
        Me.TeltanorLabel33.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel33.Name = "TeltanorLabel33"
        Me.TeltanorLabel33.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel33.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel33.TabIndex = 5
        Me.TeltanorLabel33.Text = "End :"
        Me.TeltanorLabel33.WillDrawBorder = True
        '
        'TeltanorLabel34
        '
        Me.TeltanorLabel34.AutoSize = True
        Me.TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel34.BorderWidth = 1.3!
        Me.TeltanorLabel34.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel34.Name = "TeltanorLabel34"
        Me.TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel34.TabIndex = 2
        Me.TeltanorLabel34.Text = "Start :"
        Me.TeltanorLabel34.WillDrawBorder = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TeltanorLabel35)
        Me.GroupBox8.Controls.Add(Me.TeltanorLabel36)
        Me.GroupBox8.Controls.Add(Me.dtpTBExpirationDateStart)
        Me.GroupBox8.Controls.Add(Me.dtpTBExpirationDateEnd)
        Me.GroupBox8.Location = New System.Drawing.Point(14, 93)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "TB Expiration Date"
        '
        'TeltanorLabel35
        '
        Me.TeltanorLabel35.AutoSize = True
        Me.TeltanorLabel35.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel35.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel35.BorderWidth = 1.3!
        Me.TeltanorLabel35.Location = New System.Drawing.Point(10, 48)
        Me.TeltanorLabel35.Name = "TeltanorLabel35"
        Me.TeltanorLabel35.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel35.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel35.TabIndex = 5
        Me.TeltanorLabel35.Text = "End :"
        Me.TeltanorLabel35.WillDrawBorder = True
        '
        'TeltanorLabel36
        '
        Me.TeltanorLabel36.AutoSize = True
        Me.TeltanorLabel36.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel36.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel36.BorderWidth = 1.3!
        Me.TeltanorLabel36.Location = New System.Drawing.Point(6, 22)
        Me.TeltanorLabel36.Name = "TeltanorLabel36"
        Me.TeltanorLabel36.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel36.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel36.TabIndex = 2
        Me.TeltanorLabel36.Text = "Start :"
        Me.TeltanorLabel36.WillDrawBorder = True
        '
        'dtpTBExpirationDateStart
        '
        Me.dtpTBExpirationDateStart.AssociateLabel = Nothing
        Me.dtpTBExpirationDateStart.AssociateLabelAutoSize = False
        Me.dtpTBExpirationDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpTBExpirationDateStart.AssociateLabelPadding = 0
        Me.dtpTBExpirationDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpTBExpirationDateStart.AssociateLabelText = Nothing
        Me.dtpTBExpirationDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpTBExpirationDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpTBExpirationDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpTBExpirationDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpTBExpirationDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpTBExpirationDateStart.Editable = True
        Me.dtpTBExpirationDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTBExpirationDateStart.HasAssociateLabel = False
        Me.dtpTBExpirationDateStart.Location = New System.Drawing.Point(50, 18)
        Me.dtpTBExpirationDateStart.Name = "dtpTBExpirationDateStart"
        Me.dtpTBExpirationDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpTBExpirationDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpTBExpirationDateStart.TabIndex = 0
        Me.dtpTBExpirationDateStart.TabStop = False
        Me.dtpTBExpirationDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpTBExpirationDateEnd
        '
        Me.dtpTBExpirationDateEnd.AssociateLabel = Nothing
        Me.dtpTBExpirationDateEnd.AssociateLabelAutoSize = False
        Me.dtpTBExpirationDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpTBExpirationDateEnd.AssociateLabelPadding = 0
        Me.dtpTBExpirationDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpTBExpirationDateEnd.AssociateLabelText = Nothing
        Me.dtpTBExpirationDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpTBExpirationDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpTBExpirationDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpTBExpirationDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpTBExpirationDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpTBExpirationDateEnd.Editable = True
        Me.dtpTBExpirationDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTBExpirationDateEnd.HasAssociateLabel = False
        Me.dtpTBExpirationDateEnd.Location = New System.Drawing.Point(50, 44)
        Me.dtpTBExpirationDateEnd.Name = "dtpTBExpirationDateEnd"
        Me.dtpTBExpirationDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpTBExpirationDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpTBExpirationDateEnd.TabIndex = 1
        Me.dtpTBExpirationDateEnd.TabStop = False
        Me.dtpTBExpirationDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtpTerminationDateStart)
        Me.GroupBox3.Controls.Add(Me.dtpTerminationDateEnd)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel25)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel26)
        Me.GroupBox3.Location = New System.Drawing.Point(614, 18)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Termination Date"
        '
        'dtpTerminationDateStart
        '
        Me.dtpTerminationDateStart.AssociateLabel = Nothing
        Me.dtpTerminationDateStart.AssociateLabelAutoSize = False
        Me.dtpTerminationDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpTerminationDateStart.AssociateLabelPadding = 0
        Me.dtpTerminationDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpTerminationDateStart.AssociateLabelText = Nothing
        Me.dtpTerminationDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpTerminationDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpTerminationDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpTerminationDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpTerminationDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpTerminationDateStart.Editable = True
        Me.dtpTerminationDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTerminationDateStart.HasAssociateLabel = False
        Me.dtpTerminationDateStart.Location = New System.Drawing.Point(50, 16)
        Me.dtpTerminationDateStart.Name = "dtpTerminationDateStart"
        Me.dtpTerminationDateStart.Size = New System.Drawing.Size(113, 20)
        Me.dtpTerminationDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpTerminationDateStart.TabIndex = 0
        Me.dtpTerminationDateStart.TabStop = False
        Me.dtpTerminationDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpTerminationDateEnd
        '
        Me.dtpTerminationDateEnd.AssociateLabel = Nothing
        Me.dtpTerminationDateEnd.AssociateLabelAutoSize = False
        Me.dtpTerminationDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpTerminationDateEnd.AssociateLabelPadding = 0
        Me.dtpTerminationDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.dtpTerminationDateEnd.AssociateLabelText = Nothing
        Me.dtpTerminationDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpTerminationDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpTerminationDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ZeroDate
        Me.dtpTerminationDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpTerminationDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.User
        Me.dtpTerminationDateEnd.Editable = True
        Me.dtpTerminationDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTerminationDateEnd.HasAssociateLabel = False
        Me.dtpTerminationDateEnd.Location = New System.Drawing.Point(50, 42)
        Me.dtpTerminationDateEnd.Name = "dtpTerminationDateEnd"
        Me.dtpTerminationDateEnd.Size = New System.Drawing.Size(113, 20)
        Me.dtpTerminationDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.PopupCalendar
        Me.dtpTerminationDateEnd.TabIndex = 1
        Me.dtpTerminationDateEnd.TabStop = False
        Me.dtpTerminationDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel25
        '
        Me.TeltanorLabel25.AutoSize = True
        Me.TeltanorLabel25.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel25.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel25.BorderWidth = 1.3!
        Me.TeltanorLabel25.Location = New System.Drawing.Point(10, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel25.Name = "TeltanorLabel25"
        Me.TeltanorLabel25.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel25.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel25.TabIndex = 5
        Me.TeltanorLabel25.Text = "End :"
        Me.TeltanorLabel25.WillDrawBorder = True
        '
        'TeltanorLabel26
        '
        Me.TeltanorLabel26.AutoSize = True
        Me.TeltanorLabel26.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel26.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel26.BorderWidth = 1.3!
        Me.TeltanorLabel26.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel26.Name = "TeltanorLabel26"
        Me.TeltanorLabel26.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel26.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel26.TabIndex = 2
        Me.TeltanorLabel26.Text = "Start :"
        Me.TeltanorLabel26.WillDrawBorder = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dtpRehireDateStart)
        Me.GroupBox4.Controls.Add(Me.dtpRehireDateEnd)
        Me.GroupBox4.Controls.Add(Me.TeltanorLabel27)
        Me.GroupBox4.Controls.Add(Me.TeltanorLabel28)
        Me.GroupBox4.Location = New System.Drawing.Point(412, 18)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(178, 69)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rehire Date"
        '
        'dtpRehireDateStart
        '
        Me.dtpRehireDateStart.AssociateLabel = Nothing
        Me.dtpRehireDateStart.AssociateLabelAutoSize = False
        Me.dtpRehireDateStart.AssociateLabelHighlightOnFocus = False
    End Sub
End Class
