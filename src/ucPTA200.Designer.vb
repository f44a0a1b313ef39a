<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPTA200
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
        Me.qlblBatch = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.qtxtBatch = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qcmbSite = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.qdateEnd = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.qlblStartDate = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.qdateStart = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
        Me.qcmbTransactionType = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.UcPaySchedule1 = New SELVEVEL.ucPaySchedule
        Me.UcMFPayType2 = New SELVEVEL.ucMFPayType
        Me.UcMFPayType1 = New SELVEVEL.ucMFPayType
        Me.SuspendLayout()
        '
        'qlblBatch
        '
        Me.qlblBatch.AutoSize = True
        Me.qlblBatch.BorderColor = System.Drawing.Color.Blue
        Me.qlblBatch.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblBatch.BorderWidth = 1.3!
        Me.qlblBatch.Location = New System.Drawing.Point(213, 51)
        Me.qlblBatch.Name = "qlblBatch"
        Me.qlblBatch.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblBatch.Size = New System.Drawing.Size(38, 13)
        Me.qlblBatch.TabIndex = 10
        Me.qlblBatch.Text = "Batch:"
        Me.qlblBatch.WillDrawBorder = True
        '
        'qtxtBatch
        '
        Me.qtxtBatch.AllowNegativeNumbers = False
        Me.qtxtBatch.AssociateLabel = Nothing
        Me.qtxtBatch.AssociateLabelAutoSize = False
        Me.qtxtBatch.AssociateLabelHighlightOnFocus = False
        Me.qtxtBatch.AssociateLabelPadding = 0
        Me.qtxtBatch.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtBatch.AssociateLabelText = Nothing
        Me.qtxtBatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatch.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatch.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBatch.ChangeBackColorOnFocus = True
        Me.qtxtBatch.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.General
        Me.qtxtBatch.Editable = True
        Me.qtxtBatch.EnforceLowerCase = False
        Me.qtxtBatch.EnforceNormalCase = False
        Me.qtxtBatch.EnforceUpperCase = False
        Me.qtxtBatch.HasAssociateLabel = False
        Me.qtxtBatch.Location = New System.Drawing.Point(257, 48)
        Me.qtxtBatch.MaxLength = 4
        Me.qtxtBatch.MoneyPrecision = 2
        Me.qtxtBatch.Name = "qtxtBatch"
        Me.qtxtBatch.Size = New System.Drawing.Size(62, 20)
        Me.qtxtBatch.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBatch.StripTabsFromClipboardText = True
        Me.qtxtBatch.TabIndex = 0
        '
        'qcmbSite
        '
        Me.qcmbSite.AssociateLabel = Nothing
        Me.qcmbSite.AssociateLabelAutoSize = False
        Me.qcmbSite.AssociateLabelHighlightOnFocus = False
        Me.qcmbSite.AssociateLabelPadding = 0
        Me.qcmbSite.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbSite.AssociateLabelText = Nothing
        Me.qcmbSite.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbSite.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbSite.BackColor = System.Drawing.Color.White
        Me.qcmbSite.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbSite.Editable = True
        Me.qcmbSite.FormattingEnabled = True
        Me.qcmbSite.GrowOnGotFocus = False
        Me.qcmbSite.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.All
        Me.qcmbSite.HasAssociateLabel = False
        Me.qcmbSite.IsMasterFile = False
        Me.qcmbSite.Location = New System.Drawing.Point(257, 74)
        Me.qcmbSite.Name = "qcmbSite"
        Me.qcmbSite.Size = New System.Drawing.Size(332, 21)
        Me.qcmbSite.TabIndex = 1
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(224, 77)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(28, 13)
        Me.TeltanorLabel7.TabIndex = 245
        Me.TeltanorLabel7.Text = "Site:"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'qdateEnd
        '
        Me.qdateEnd.AssociateLabel = Nothing
        Me.qdateEnd.AssociateLabelAutoSize = False
        Me.qdateEnd.AssociateLabelHighlightOnFocus = False
        Me.qdateEnd.AssociateLabelPadding = 0
        Me.qdateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdateEnd.AssociateLabelText = Nothing
        Me.qdateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdateEnd.ChangeBackColorOnFocus = True
        Me.qdateEnd.CustomFormat = "MM/dd/yyyy"
        Me.qdateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.NoError
        Me.qdateEnd.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMddCCYY
        Me.qdateEnd.Editable = True
        Me.qdateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdateEnd.HasAssociateLabel = False
        Me.qdateEnd.Location = New System.Drawing.Point(257, 127)
        Me.qdateEnd.Name = "qdateEnd"
        Me.qdateEnd.Size = New System.Drawing.Size(105, 20)
        Me.qdateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.DateOnly
        Me.qdateEnd.TabIndex = 3
        Me.qdateEnd.TabStop = False
        Me.qdateEnd.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(206, 131)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(45, 13)
        Me.TeltanorLabel4.TabIndex = 249
        Me.TeltanorLabel4.Text = "End To:"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'qlblStartDate
        '
        Me.qlblStartDate.AutoSize = True
        Me.qlblStartDate.BorderColor = System.Drawing.Color.Blue
        Me.qlblStartDate.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblStartDate.BorderWidth = 1.3!
        Me.qlblStartDate.Location = New System.Drawing.Point(194, 105)
        Me.qlblStartDate.Name = "qlblStartDate"
        Me.qlblStartDate.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblStartDate.Size = New System.Drawing.Size(58, 13)
        Me.qlblStartDate.TabIndex = 248
        Me.qlblStartDate.Text = "Start Date:"
        Me.qlblStartDate.WillDrawBorder = True
        '
        'qdateStart
        '
        Me.qdateStart.AssociateLabel = Nothing
        Me.qdateStart.AssociateLabelAutoSize = False
        Me.qdateStart.AssociateLabelHighlightOnFocus = False
        Me.qdateStart.AssociateLabelPadding = 0
        Me.qdateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdateStart.AssociateLabelText = Nothing
        Me.qdateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdateStart.ChangeBackColorOnFocus = True
        Me.qdateStart.CustomFormat = "MM/dd/yyyy"
        Me.qdateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.NoError
        Me.qdateStart.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMddCCYY
        Me.qdateStart.Editable = True
        Me.qdateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdateStart.HasAssociateLabel = False
        Me.qdateStart.Location = New System.Drawing.Point(257, 101)
        Me.qdateStart.Name = "qdateStart"
        Me.qdateStart.Size = New System.Drawing.Size(105, 20)
        Me.qdateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.DateOnly
        Me.qdateStart.TabIndex = 2
        Me.qdateStart.TabStop = False
        Me.qdateStart.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'qcmbTransactionType
        '
        Me.qcmbTransactionType.AssociateLabel = Nothing
        Me.qcmbTransactionType.AssociateLabelAutoSize = False
        Me.qcmbTransactionType.AssociateLabelHighlightOnFocus = False
        Me.qcmbTransactionType.AssociateLabelPadding = 0
        Me.qcmbTransactionType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbTransactionType.AssociateLabelText = Nothing
        Me.qcmbTransactionType.BackColor = System.Drawing.Color.White
        Me.qcmbTransactionType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbTransactionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbTransactionType.Editable = True
        Me.qcmbTransactionType.FormattingEnabled = True
        Me.qcmbTransactionType.GrowOnGotFocus = False
        Me.qcmbTransactionType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.qcmbTransactionType.HasAssociateLabel = False
        Me.qcmbTransactionType.IsMasterFile = False
        Me.qcmbTransactionType.Location = New System.Drawing.Point(257, 153)
        Me.qcmbTransactionType.Name = "qcmbTransactionType"
        Me.qcmbTransactionType.Size = New System.Drawing.Size(105, 21)
        Me.qcmbTransactionType.TabIndex = 4
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(159, 156)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(93, 13)
        Me.TeltanorLabel1.TabIndex = 251
        Me.TeltanorLabel1.Text = "Transaction Type:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'UcPaySchedule1
        '
        Me.UcPaySchedule1.Count = 12
        Me.UcPaySchedule1.CurrDataTable = Nothing
        Me.UcPaySchedule1.CurrDist = Nothing
        Me.UcPaySchedule1.CurrFY = Nothing
        Me.UcPaySchedule1.CurrSelectionType = SELVEVEL.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.UcPaySchedule1.CurrSortMode = SELVEVEL.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.UcPaySchedule1.Location = New System.Drawing.Point(136, 244)
        Me.UcPaySchedule1.Name = "UcPaySchedule1"
        Me.UcPaySchedule1.Size = New System.Drawing.Size(600, 52)
        Me.UcPaySchedule1.TabIndex = 7
        '
        'UcMFPayType2
        '
        Me.UcMFPayType2.Count = 5
        Me.UcMFPayType2.CurrDataTable = Nothing
        Me.UcMFPayType2.CurrDist = Nothing
        Me.UcMFPayType2.CurrFY = Nothing
        Me.UcMFPayType2.CurrSelectionType = SELVEVEL.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.UcMFPayType2.CurrSortMode = SELVEVEL.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.UcMFPayType2.LabelText = " Time Card Pay Types :"
        Me.UcMFPayType2.Location = New System.Drawing.Point(112, 180)
        Me.UcMFPayType2.Name = "UcMFPayType2"
        Me.UcMFPayType2.Size = New System.Drawing.Size(388, 26)
        Me.UcMFPayType2.TabIndex = 5
        '
        'UcMFPayType1
        '
        Me.UcMFPayType1.Count = 5
        Me.UcMFPayType1.CurrDataTable = Nothing
        Me.UcMFPayType1.CurrDist = Nothing
        Me.UcMFPayType1.CurrFY = Nothing
        Me.UcMFPayType1.CurrSelectionType = SELVEVEL.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.UcMFPayType1.CurrSortMode = SELVEVEL.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.UcMFPayType1.LabelText = " Attendance Pay Types :"
        Me.UcMFPayType1.Location = New System.Drawing.Point(112, 212)
        Me.UcMFPayType1.Name = "UcMFPayType1"
        Me.UcMFPayType1.Size = New System.Drawing.Size(500, 26)
        Me.UcMFPayType1.TabIndex = 6
        '
        'ucPTA200
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcPaySchedule1)
        Me.Controls.Add(Me.UcMFPayType2)
        Me.Controls.Add(Me.UcMFPayType1)
        Me.Controls.Add(Me.qcmbTransactionType)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.qdateEnd)
        Me.Controls.Add(Me.TeltanorLabel4)
        Me.Controls.Add(Me.qlblStartDate)
        Me.Controls.Add(Me.qdateStart)
        Me.Controls.Add(Me.qcmbSite)
        Me.Controls.Add(Me.TeltanorLabel7)
        Me.Controls.Add(Me.qlblBatch)
        Me.Controls.Add(Me.qtxtBatch)
        Me.Name = "ucPTA200"
        Me.Size = New System.Drawing.Size(778, 333)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents qlblBatch As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBatch As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbSite As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qdateEnd As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlblStartDate As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qdateStart As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents qcmbTransactionType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents UcMFPayType1 As SELVEVEL.ucMFPayType
    Friend WithEvents UcMFPayType2 As SELVEVEL.ucMFPayType
    Friend WithEvents UcPaySchedule1 As SELVEVEL.ucPaySchedule

End Class
