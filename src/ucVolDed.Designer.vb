Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVolDed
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
        Me.qtbCode20 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode19 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode18 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode17 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode16 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode15 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode14 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode13 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode12 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode11 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.qtbCode10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode9 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCode1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.btnPayCodeSelections = New System.Windows.Forms.Button()
        Me.lblEmployer = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'qtbCode20
        '
        Me.qtbCode20.AllowNegativeNumbers = False
        Me.qtbCode20.AssociateLabel = Nothing
        Me.qtbCode20.AssociateLabelAutoSize = False
        Me.qtbCode20.AssociateLabelHighlightOnFocus = False
        Me.qtbCode20.AssociateLabelPadding = 0
        Me.qtbCode20.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode20.AssociateLabelText = Nothing
        Me.qtbCode20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode20.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode20.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode20.ChangeBackColorOnFocus = True
        Me.qtbCode20.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode20.Editable = True
        Me.qtbCode20.EnforceLowerCase = False
        Me.qtbCode20.EnforceNormalCase = False
        Me.qtbCode20.EnforceUpperCase = False
        Me.qtbCode20.HasAssociateLabel = False
        Me.qtbCode20.Location = New System.Drawing.Point(468, 29)
        Me.qtbCode20.MaxLength = 4
        Me.qtbCode20.MoneyPrecision = 2
        Me.qtbCode20.Name = "qtbCode20"
        Me.qtbCode20.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode20.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode20.StripTabsFromClipboardText = True
        Me.qtbCode20.TabIndex = 175
        '
        'qtbCode19
        '
        Me.qtbCode19.AllowNegativeNumbers = False
        Me.qtbCode19.AssociateLabel = Nothing
        Me.qtbCode19.AssociateLabelAutoSize = False
        Me.qtbCode19.AssociateLabelHighlightOnFocus = False
        Me.qtbCode19.AssociateLabelPadding = 0
        Me.qtbCode19.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode19.AssociateLabelText = Nothing
        Me.qtbCode19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode19.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode19.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode19.ChangeBackColorOnFocus = True
        Me.qtbCode19.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode19.Editable = True
        Me.qtbCode19.EnforceLowerCase = False
        Me.qtbCode19.EnforceNormalCase = False
        Me.qtbCode19.EnforceUpperCase = False
        Me.qtbCode19.HasAssociateLabel = False
        Me.qtbCode19.Location = New System.Drawing.Point(429, 29)
        Me.qtbCode19.MaxLength = 4
        Me.qtbCode19.MoneyPrecision = 2
        Me.qtbCode19.Name = "qtbCode19"
        Me.qtbCode19.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode19.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode19.StripTabsFromClipboardText = True
        Me.qtbCode19.TabIndex = 174
        '
        'qtbCode18
        '
        Me.qtbCode18.AllowNegativeNumbers = False
        Me.qtbCode18.AssociateLabel = Nothing
        Me.qtbCode18.AssociateLabelAutoSize = False
        Me.qtbCode18.AssociateLabelHighlightOnFocus = False
        Me.qtbCode18.AssociateLabelPadding = 0
        Me.qtbCode18.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode18.AssociateLabelText = Nothing
        Me.qtbCode18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode18.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode18.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode18.ChangeBackColorOnFocus = True
        Me.qtbCode18.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode18.Editable = True
        Me.qtbCode18.EnforceLowerCase = False
        Me.qtbCode18.EnforceNormalCase = False
        Me.qtbCode18.EnforceUpperCase = False
        Me.qtbCode18.HasAssociateLabel = False
        Me.qtbCode18.Location = New System.Drawing.Point(390, 29)
        Me.qtbCode18.MaxLength = 4
        Me.qtbCode18.MoneyPrecision = 2
        Me.qtbCode18.Name = "qtbCode18"
        Me.qtbCode18.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode18.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode18.StripTabsFromClipboardText = True
        Me.qtbCode18.TabIndex = 173
        '
        'qtbCode17
        '
        Me.qtbCode17.AllowNegativeNumbers = False
        Me.qtbCode17.AssociateLabel = Nothing
        Me.qtbCode17.AssociateLabelAutoSize = False
        Me.qtbCode17.AssociateLabelHighlightOnFocus = False
        Me.qtbCode17.AssociateLabelPadding = 0
        Me.qtbCode17.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode17.AssociateLabelText = Nothing
        Me.qtbCode17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode17.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode17.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode17.ChangeBackColorOnFocus = True
        Me.qtbCode17.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode17.Editable = True
        Me.qtbCode17.EnforceLowerCase = False
        Me.qtbCode17.EnforceNormalCase = False
        Me.qtbCode17.EnforceUpperCase = False
        Me.qtbCode17.HasAssociateLabel = False
        Me.qtbCode17.Location = New System.Drawing.Point(351, 29)
        Me.qtbCode17.MaxLength = 4
        Me.qtbCode17.MoneyPrecision = 2
        Me.qtbCode17.Name = "qtbCode17"
        Me.qtbCode17.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode17.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode17.StripTabsFromClipboardText = True
        Me.qtbCode17.TabIndex = 172
        '
        'qtbCode16
        '
        Me.qtbCode16.AllowNegativeNumbers = False
        Me.qtbCode16.AssociateLabel = Nothing
        Me.qtbCode16.AssociateLabelAutoSize = False
        Me.qtbCode16.AssociateLabelHighlightOnFocus = False
        Me.qtbCode16.AssociateLabelPadding = 0
        Me.qtbCode16.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode16.AssociateLabelText = Nothing
        Me.qtbCode16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode16.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode16.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode16.ChangeBackColorOnFocus = True
        Me.qtbCode16.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode16.Editable = True
        Me.qtbCode16.EnforceLowerCase = False
        Me.qtbCode16.EnforceNormalCase = False
        Me.qtbCode16.EnforceUpperCase = False
        Me.qtbCode16.HasAssociateLabel = False
        Me.qtbCode16.Location = New System.Drawing.Point(312, 29)
        Me.qtbCode16.MaxLength = 4
        Me.qtbCode16.MoneyPrecision = 2
        Me.qtbCode16.Name = "qtbCode16"
        Me.qtbCode16.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode16.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode16.StripTabsFromClipboardText = True
        Me.qtbCode16.TabIndex = 171
        '
        'qtbCode15
        '
        Me.qtbCode15.AllowNegativeNumbers = False
        Me.qtbCode15.AssociateLabel = Nothing
        Me.qtbCode15.AssociateLabelAutoSize = False
        Me.qtbCode15.AssociateLabelHighlightOnFocus = False
        Me.qtbCode15.AssociateLabelPadding = 0
        Me.qtbCode15.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode15.AssociateLabelText = Nothing
        Me.qtbCode15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode15.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode15.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode15.ChangeBackColorOnFocus = True
        Me.qtbCode15.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode15.Editable = True
        Me.qtbCode15.EnforceLowerCase = False
        Me.qtbCode15.EnforceNormalCase = False
        Me.qtbCode15.EnforceUpperCase = False
        Me.qtbCode15.HasAssociateLabel = False
        Me.qtbCode15.Location = New System.Drawing.Point(273, 29)
        Me.qtbCode15.MaxLength = 4
        Me.qtbCode15.MoneyPrecision = 2
        Me.qtbCode15.Name = "qtbCode15"
        Me.qtbCode15.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode15.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode15.StripTabsFromClipboardText = True
        Me.qtbCode15.TabIndex = 170
        '
        'qtbCode14
        '
        Me.qtbCode14.AllowNegativeNumbers = False
        Me.qtbCode14.AssociateLabel = Nothing
        Me.qtbCode14.AssociateLabelAutoSize = False
        Me.qtbCode14.AssociateLabelHighlightOnFocus = False
        Me.qtbCode14.AssociateLabelPadding = 0
        Me.qtbCode14.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode14.AssociateLabelText = Nothing
        Me.qtbCode14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode14.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode14.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode14.ChangeBackColorOnFocus = True
        Me.qtbCode14.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode14.Editable = True
        Me.qtbCode14.EnforceLowerCase = False
        Me.qtbCode14.EnforceNormalCase = False
        Me.qtbCode14.EnforceUpperCase = False
        Me.qtbCode14.HasAssociateLabel = False
        Me.qtbCode14.Location = New System.Drawing.Point(234, 29)
        Me.qtbCode14.MaxLength = 4
        Me.qtbCode14.MoneyPrecision = 2
        Me.qtbCode14.Name = "qtbCode14"
        Me.qtbCode14.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode14.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode14.StripTabsFromClipboardText = True
        Me.qtbCode14.TabIndex = 169
        '
        'qtbCode13
        '
        Me.qtbCode13.AllowNegativeNumbers = False
        Me.qtbCode13.AssociateLabel = Nothing
        Me.qtbCode13.AssociateLabelAutoSize = False
        Me.qtbCode13.AssociateLabelHighlightOnFocus = False
        Me.qtbCode13.AssociateLabelPadding = 0
        Me.qtbCode13.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode13.AssociateLabelText = Nothing
        Me.qtbCode13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode13.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode13.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode13.ChangeBackColorOnFocus = True
        Me.qtbCode13.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode13.Editable = True
        Me.qtbCode13.EnforceLowerCase = False
        Me.qtbCode13.EnforceNormalCase = False
        Me.qtbCode13.EnforceUpperCase = False
        Me.qtbCode13.HasAssociateLabel = False
        Me.qtbCode13.Location = New System.Drawing.Point(195, 29)
        Me.qtbCode13.MaxLength = 4
        Me.qtbCode13.MoneyPrecision = 2
        Me.qtbCode13.Name = "qtbCode13"
        Me.qtbCode13.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode13.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode13.StripTabsFromClipboardText = True
        Me.qtbCode13.TabIndex = 168
        '
        'qtbCode12
        '
        Me.qtbCode12.AllowNegativeNumbers = False
        Me.qtbCode12.AssociateLabel = Nothing
        Me.qtbCode12.AssociateLabelAutoSize = False
        Me.qtbCode12.AssociateLabelHighlightOnFocus = False
        Me.qtbCode12.AssociateLabelPadding = 0
        Me.qtbCode12.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode12.AssociateLabelText = Nothing
        Me.qtbCode12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode12.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode12.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode12.ChangeBackColorOnFocus = True
        Me.qtbCode12.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode12.Editable = True
        Me.qtbCode12.EnforceLowerCase = False
        Me.qtbCode12.EnforceNormalCase = False
        Me.qtbCode12.EnforceUpperCase = False
        Me.qtbCode12.HasAssociateLabel = False
        Me.qtbCode12.Location = New System.Drawing.Point(156, 29)
        Me.qtbCode12.MaxLength = 4
        Me.qtbCode12.MoneyPrecision = 2
        Me.qtbCode12.Name = "qtbCode12"
        Me.qtbCode12.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode12.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode12.StripTabsFromClipboardText = True
        Me.qtbCode12.TabIndex = 167
        '
        'qtbCode11
        '
        Me.qtbCode11.AllowNegativeNumbers = False
        Me.qtbCode11.AssociateLabel = Nothing
        Me.qtbCode11.AssociateLabelAutoSize = False
        Me.qtbCode11.AssociateLabelHighlightOnFocus = False
        Me.qtbCode11.AssociateLabelPadding = 0
        Me.qtbCode11.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode11.AssociateLabelText = Nothing
        Me.qtbCode11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode11.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode11.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode11.ChangeBackColorOnFocus = True
        Me.qtbCode11.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode11.Editable = True
        Me.qtbCode11.EnforceLowerCase = False
        Me.qtbCode11.EnforceNormalCase = False
        Me.qtbCode11.EnforceUpperCase = False
        Me.qtbCode11.HasAssociateLabel = False
        Me.qtbCode11.Location = New System.Drawing.Point(117, 29)
        Me.qtbCode11.MaxLength = 4
        Me.qtbCode11.MoneyPrecision = 2
        Me.qtbCode11.Name = "qtbCode11"
        Me.qtbCode11.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode11.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode11.StripTabsFromClipboardText = True
        Me.qtbCode11.TabIndex = 166
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRange.Location = New System.Drawing.Point(16, 6)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(11, 13)
        Me.lblRange.TabIndex = 177
        Me.lblRange.Text = "-"
        Me.lblRange.Visible = False
        '
        'qtbCode10
        '
        Me.qtbCode10.AllowNegativeNumbers = False
        Me.qtbCode10.AssociateLabel = Nothing
        Me.qtbCode10.AssociateLabelAutoSize = False
        Me.qtbCode10.AssociateLabelHighlightOnFocus = False
        Me.qtbCode10.AssociateLabelPadding = 0
        Me.qtbCode10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode10.AssociateLabelText = Nothing
        Me.qtbCode10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode10.ChangeBackColorOnFocus = True
        Me.qtbCode10.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode10.Editable = True
        Me.qtbCode10.EnforceLowerCase = False
        Me.qtbCode10.EnforceNormalCase = False
        Me.qtbCode10.EnforceUpperCase = False
        Me.qtbCode10.HasAssociateLabel = False
        Me.qtbCode10.Location = New System.Drawing.Point(468, 3)
        Me.qtbCode10.MaxLength = 4
        Me.qtbCode10.MoneyPrecision = 2
        Me.qtbCode10.Name = "qtbCode10"
        Me.qtbCode10.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode10.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode10.StripTabsFromClipboardText = True
        Me.qtbCode10.TabIndex = 165
        '
        'qtbCode9
        '
        Me.qtbCode9.AllowNegativeNumbers = False
        Me.qtbCode9.AssociateLabel = Nothing
        Me.qtbCode9.AssociateLabelAutoSize = False
        Me.qtbCode9.AssociateLabelHighlightOnFocus = False
        Me.qtbCode9.AssociateLabelPadding = 0
        Me.qtbCode9.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode9.AssociateLabelText = Nothing
        Me.qtbCode9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode9.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode9.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode9.ChangeBackColorOnFocus = True
        Me.qtbCode9.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode9.Editable = True
        Me.qtbCode9.EnforceLowerCase = False
        Me.qtbCode9.EnforceNormalCase = False
        Me.qtbCode9.EnforceUpperCase = False
        Me.qtbCode9.HasAssociateLabel = False
        Me.qtbCode9.Location = New System.Drawing.Point(429, 3)
        Me.qtbCode9.MaxLength = 4
        Me.qtbCode9.MoneyPrecision = 2
        Me.qtbCode9.Name = "qtbCode9"
        Me.qtbCode9.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode9.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode9.StripTabsFromClipboardText = True
        Me.qtbCode9.TabIndex = 164
        '
        'qtbCode8
        '
        Me.qtbCode8.AllowNegativeNumbers = False
        Me.qtbCode8.AssociateLabel = Nothing
        Me.qtbCode8.AssociateLabelAutoSize = False
        Me.qtbCode8.AssociateLabelHighlightOnFocus = False
        Me.qtbCode8.AssociateLabelPadding = 0
        Me.qtbCode8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode8.AssociateLabelText = Nothing
        Me.qtbCode8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode8.ChangeBackColorOnFocus = True
        Me.qtbCode8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode8.Editable = True
        Me.qtbCode8.EnforceLowerCase = False
        Me.qtbCode8.EnforceNormalCase = False
        Me.qtbCode8.EnforceUpperCase = False
        Me.qtbCode8.HasAssociateLabel = False
        Me.qtbCode8.Location = New System.Drawing.Point(390, 3)
        Me.qtbCode8.MaxLength = 4
        Me.qtbCode8.MoneyPrecision = 2
        Me.qtbCode8.Name = "qtbCode8"
        Me.qtbCode8.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode8.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode8.StripTabsFromClipboardText = True
        Me.qtbCode8.TabIndex = 163
        '
        'qtbCode7
        '
        Me.qtbCode7.AllowNegativeNumbers = False
        Me.qtbCode7.AssociateLabel = Nothing
        Me.qtbCode7.AssociateLabelAutoSize = False
        Me.qtbCode7.AssociateLabelHighlightOnFocus = False
        Me.qtbCode7.AssociateLabelPadding = 0
        Me.qtbCode7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode7.AssociateLabelText = Nothing
        Me.qtbCode7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode7.ChangeBackColorOnFocus = True
        Me.qtbCode7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode7.Editable = True
        Me.qtbCode7.EnforceLowerCase = False
        Me.qtbCode7.EnforceNormalCase = False
        Me.qtbCode7.EnforceUpperCase = False
        Me.qtbCode7.HasAssociateLabel = False
        Me.qtbCode7.Location = New System.Drawing.Point(351, 3)
        Me.qtbCode7.MaxLength = 4
        Me.qtbCode7.MoneyPrecision = 2
        Me.qtbCode7.Name = "qtbCode7"
        Me.qtbCode7.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode7.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode7.StripTabsFromClipboardText = True
        Me.qtbCode7.TabIndex = 162
        '
        'qtbCode6
        '
        Me.qtbCode6.AllowNegativeNumbers = False
        Me.qtbCode6.AssociateLabel = Nothing
        Me.qtbCode6.AssociateLabelAutoSize = False
        Me.qtbCode6.AssociateLabelHighlightOnFocus = False
        Me.qtbCode6.AssociateLabelPadding = 0
        Me.qtbCode6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode6.AssociateLabelText = Nothing
        Me.qtbCode6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode6.ChangeBackColorOnFocus = True
        Me.qtbCode6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode6.Editable = True
        Me.qtbCode6.EnforceLowerCase = False
        Me.qtbCode6.EnforceNormalCase = False
        Me.qtbCode6.EnforceUpperCase = False
        Me.qtbCode6.HasAssociateLabel = False
        Me.qtbCode6.Location = New System.Drawing.Point(312, 3)
        Me.qtbCode6.MaxLength = 4
        Me.qtbCode6.MoneyPrecision = 2
        Me.qtbCode6.Name = "qtbCode6"
        Me.qtbCode6.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode6.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode6.StripTabsFromClipboardText = True
        Me.qtbCode6.TabIndex = 161
        '
        'qtbCode5
        '
        Me.qtbCode5.AllowNegativeNumbers = False
        Me.qtbCode5.AssociateLabel = Nothing
        Me.qtbCode5.AssociateLabelAutoSize = False
        Me.qtbCode5.AssociateLabelHighlightOnFocus = False
        Me.qtbCode5.AssociateLabelPadding = 0
        Me.qtbCode5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode5.AssociateLabelText = Nothing
        Me.qtbCode5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode5.ChangeBackColorOnFocus = True
        Me.qtbCode5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode5.Editable = True
        Me.qtbCode5.EnforceLowerCase = False
        Me.qtbCode5.EnforceNormalCase = False
        Me.qtbCode5.EnforceUpperCase = False
        Me.qtbCode5.HasAssociateLabel = False
        Me.qtbCode5.Location = New System.Drawing.Point(273, 3)
        Me.qtbCode5.MaxLength = 4
        Me.qtbCode5.MoneyPrecision = 2
        Me.qtbCode5.Name = "qtbCode5"
        Me.qtbCode5.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode5.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode5.StripTabsFromClipboardText = True
        Me.qtbCode5.TabIndex = 160
        '
        'qtbCode4
        '
        Me.qtbCode4.AllowNegativeNumbers = False
        Me.qtbCode4.AssociateLabel = Nothing
        Me.qtbCode4.AssociateLabelAutoSize = False
        Me.qtbCode4.AssociateLabelHighlightOnFocus = False
        Me.qtbCode4.AssociateLabelPadding = 0
        Me.qtbCode4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode4.AssociateLabelText = Nothing
        Me.qtbCode4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode4.ChangeBackColorOnFocus = True
        Me.qtbCode4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode4.Editable = True
        Me.qtbCode4.EnforceLowerCase = False
        Me.qtbCode4.EnforceNormalCase = False
        Me.qtbCode4.EnforceUpperCase = False
        Me.qtbCode4.HasAssociateLabel = False
        Me.qtbCode4.Location = New System.Drawing.Point(234, 3)
        Me.qtbCode4.MaxLength = 4
        Me.qtbCode4.MoneyPrecision = 2
        Me.qtbCode4.Name = "qtbCode4"
        Me.qtbCode4.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode4.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode4.StripTabsFromClipboardText = True
        Me.qtbCode4.TabIndex = 159
        '
        'qtbCode3
        '
        Me.qtbCode3.AllowNegativeNumbers = False
        Me.qtbCode3.AssociateLabel = Nothing
        Me.qtbCode3.AssociateLabelAutoSize = False
        Me.qtbCode3.AssociateLabelHighlightOnFocus = False
        Me.qtbCode3.AssociateLabelPadding = 0
        Me.qtbCode3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode3.AssociateLabelText = Nothing
        Me.qtbCode3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode3.ChangeBackColorOnFocus = True
        Me.qtbCode3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode3.Editable = True
        Me.qtbCode3.EnforceLowerCase = False
        Me.qtbCode3.EnforceNormalCase = False
        Me.qtbCode3.EnforceUpperCase = False
        Me.qtbCode3.HasAssociateLabel = False
        Me.qtbCode3.Location = New System.Drawing.Point(195, 3)
        Me.qtbCode3.MaxLength = 4
        Me.qtbCode3.MoneyPrecision = 2
        Me.qtbCode3.Name = "qtbCode3"
        Me.qtbCode3.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode3.StripTabsFromClipboardText = True
        Me.qtbCode3.TabIndex = 158
        '
        'qtbCode2
        '
        Me.qtbCode2.AllowNegativeNumbers = False
        Me.qtbCode2.AssociateLabel = Nothing
        Me.qtbCode2.AssociateLabelAutoSize = False
        Me.qtbCode2.AssociateLabelHighlightOnFocus = False
        Me.qtbCode2.AssociateLabelPadding = 0
        Me.qtbCode2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode2.AssociateLabelText = Nothing
        Me.qtbCode2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode2.ChangeBackColorOnFocus = True
        Me.qtbCode2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode2.Editable = True
        Me.qtbCode2.EnforceLowerCase = False
        Me.qtbCode2.EnforceNormalCase = False
        Me.qtbCode2.EnforceUpperCase = False
        Me.qtbCode2.HasAssociateLabel = False
        Me.qtbCode2.Location = New System.Drawing.Point(156, 3)
        Me.qtbCode2.MaxLength = 4
        Me.qtbCode2.MoneyPrecision = 2
        Me.qtbCode2.Name = "qtbCode2"
        Me.qtbCode2.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode2.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode2.StripTabsFromClipboardText = True
        Me.qtbCode2.TabIndex = 157
        '
        'qtbCode1
        '
        Me.qtbCode1.AllowNegativeNumbers = False
        Me.qtbCode1.AssociateLabel = Nothing
        Me.qtbCode1.AssociateLabelAutoSize = False
        Me.qtbCode1.AssociateLabelHighlightOnFocus = False
        Me.qtbCode1.AssociateLabelPadding = 0
        Me.qtbCode1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
        Me.qtbCode1.AssociateLabelText = Nothing
        Me.qtbCode1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCode1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCode1.ChangeBackColorOnFocus = True
        Me.qtbCode1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.csptStandard
        Me.qtbCode1.Editable = True
        Me.qtbCode1.EnforceLowerCase = False
        Me.qtbCode1.EnforceNormalCase = False
        Me.qtbCode1.EnforceUpperCase = False
        Me.qtbCode1.HasAssociateLabel = False
        Me.qtbCode1.Location = New System.Drawing.Point(117, 3)
        Me.qtbCode1.MaxLength = 4
        Me.qtbCode1.MoneyPrecision = 2
        Me.qtbCode1.Name = "qtbCode1"
        Me.qtbCode1.Size = New System.Drawing.Size(30, 20)
        Me.qtbCode1.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCode1.StripTabsFromClipboardText = True
        Me.qtbCode1.TabIndex = 156
        '
        'btnPayCodeSelections
        '
        Me.btnPayCodeSelections.Location = New System.Drawing.Point(0, 0)
        Me.btnPayCodeSelections.Name = "btnPayCodeSelections"
        Me.btnPayCodeSelections.Size = New System.Drawing.Size(26, 26)
        Me.btnPayCodeSelections.TabIndex = 155
        Me.btnPayCodeSelections.UseVisualStyleBackColor = True
        '
        'lblEmployer
        '
        Me.lblEmployer.Location = New System.Drawing.Point(22, 6)
        Me.lblEmployer.Name = "lblEmployer"
        Me.lblEmployer.Size = New System.Drawing.Size(91, 13)
        Me.lblEmployer.TabIndex = 176
        Me.lblEmployer.Text = "        Vol Ded :"
        Me.lblEmployer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ucVolDed
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.qtbCode20)
        Me.Controls.Add(Me.qtbCode19)
        Me.Controls.Add(Me.qtbCode18)
        Me.Controls.Add(Me.qtbCode17)
        Me.Controls.Add(Me.qtbCode16)
        Me.Controls.Add(Me.qtbCode15)
        Me.Controls.Add(Me.qtbCode14)
        Me.Controls.Add(Me.qtbCode13)
        Me.Controls.Add(Me.qtbCode12)
        Me.Controls.Add(Me.qtbCode11)
        Me.Controls.Add(Me.lblRange)
        Me.Controls.Add(Me.qtbCode10)
        Me.Controls.Add(Me.qtbCode9)
        Me.Controls.Add(Me.qtbCode8)
        Me.Controls.Add(Me.qtbCode7)
        Me.Controls.Add(Me.qtbCode6)
        Me.Controls.Add(Me.qtbCode5)
        Me.Controls.Add(Me.qtbCode4)
        Me.Controls.Add(Me.qtbCode3)
        Me.Controls.Add(Me.qtbCode2)
        Me.Controls.Add(Me.qtbCode1)
        Me.Controls.Add(Me.btnPayCodeSelections)
        Me.Controls.Add(Me.lblEmployer)
        Me.Name = "ucVolDed"
        Me.Size = New System.Drawing.Size(500, 52)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents qtbCode20 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode19 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode18 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode17 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode16 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode15 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode14 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode13 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode12 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode11 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents qtbCode10 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode9 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbCode1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents btnPayCodeSelections As System.Windows.Forms.Button
    Friend WithEvents lblEmployer As System.Windows.Forms.Label

End Class
