<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlWarrantHeader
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
    Me.lblWarrant = New System.Windows.Forms.Label()
    Me.lblEmployee = New System.Windows.Forms.Label()
    Me.Label85 = New System.Windows.Forms.Label()
    Me.Label86 = New System.Windows.Forms.Label()
    Me.txtGross = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label32 = New System.Windows.Forms.Label()
    Me.txtFit = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.txtSit = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.txtSdi = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.txtDed = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.txtSB = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.txtNet = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.txtTsa = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.txtEic = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.txtRet = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.txtMedi = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.txtOasdi = New QSSSystem.GUI.Controls.QSSTextBox()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.lblDatePaid = New System.Windows.Forms.Label()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.lblPeriodEndDate = New System.Windows.Forms.Label()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'lblWarrant
    '
    Me.lblWarrant.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWarrant.Location = New System.Drawing.Point(109, 26)
    Me.lblWarrant.Name = "lblWarrant"
    Me.lblWarrant.Size = New System.Drawing.Size(105, 17)
    Me.lblWarrant.TabIndex = 47
    Me.lblWarrant.Text = "XXX"
    Me.lblWarrant.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblEmployee
    '
    Me.lblEmployee.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblEmployee.Location = New System.Drawing.Point(109, 0)
    Me.lblEmployee.Name = "lblEmployee"
    Me.lblEmployee.Size = New System.Drawing.Size(726, 23)
    Me.lblEmployee.TabIndex = 46
    Me.lblEmployee.Text = "XXX"
    Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label85
    '
    Me.Label85.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label85.Location = New System.Drawing.Point(3, 26)
    Me.Label85.Name = "Label85"
    Me.Label85.Size = New System.Drawing.Size(100, 17)
    Me.Label85.TabIndex = 45
    Me.Label85.Text = "Warrant:"
    Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label86
    '
    Me.Label86.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label86.Location = New System.Drawing.Point(3, 0)
    Me.Label86.Name = "Label86"
    Me.Label86.Size = New System.Drawing.Size(100, 23)
    Me.Label86.TabIndex = 44
    Me.Label86.Text = "Employee:"
    Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtGross
    '
    Me.txtGross.AllowNegativeNumbers = False
    Me.txtGross.AssociateLabel = Nothing
    Me.txtGross.AssociateLabelAutoSize = False
    Me.txtGross.AssociateLabelHighlightOnFocus = False
    Me.txtGross.AssociateLabelPadding = 0
    Me.txtGross.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtGross.AssociateLabelText = Nothing
    Me.txtGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtGross.ChangeBackColorOnFocus = True
    Me.txtGross.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtGross.Editable = False
    Me.txtGross.Enabled = False
    Me.txtGross.EnforceLowerCase = False
    Me.txtGross.EnforceNormalCase = False
    Me.txtGross.EnforceUpperCase = False
    Me.txtGross.HasAssociateLabel = False
    Me.txtGross.Location = New System.Drawing.Point(65, 46)
    Me.txtGross.MoneyPrecision = 2
    Me.txtGross.Name = "txtGross"
    Me.txtGross.ReadOnly = True
    Me.txtGross.Size = New System.Drawing.Size(65, 20)
    Me.txtGross.TabIndex = 49
    Me.txtGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label32
    '
    Me.Label32.Location = New System.Drawing.Point(3, 50)
    Me.Label32.Name = "Label32"
    Me.Label32.Size = New System.Drawing.Size(58, 13)
    Me.Label32.TabIndex = 48
    Me.Label32.Text = "Gross:"
    Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtFit
    '
    Me.txtFit.AllowNegativeNumbers = False
    Me.txtFit.AssociateLabel = Nothing
    Me.txtFit.AssociateLabelAutoSize = False
    Me.txtFit.AssociateLabelHighlightOnFocus = False
    Me.txtFit.AssociateLabelPadding = 0
    Me.txtFit.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtFit.AssociateLabelText = Nothing
    Me.txtFit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtFit.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtFit.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtFit.ChangeBackColorOnFocus = True
    Me.txtFit.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtFit.Editable = False
    Me.txtFit.Enabled = False
    Me.txtFit.EnforceLowerCase = False
    Me.txtFit.EnforceNormalCase = False
    Me.txtFit.EnforceUpperCase = False
    Me.txtFit.HasAssociateLabel = False
    Me.txtFit.Location = New System.Drawing.Point(198, 46)
    Me.txtFit.MoneyPrecision = 2
    Me.txtFit.Name = "txtFit"
    Me.txtFit.ReadOnly = True
    Me.txtFit.Size = New System.Drawing.Size(65, 20)
    Me.txtFit.TabIndex = 51
    Me.txtFit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(136, 50)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(58, 13)
    Me.Label1.TabIndex = 50
    Me.Label1.Text = "Fit:"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtSit
    '
    Me.txtSit.AllowNegativeNumbers = False
    Me.txtSit.AssociateLabel = Nothing
    Me.txtSit.AssociateLabelAutoSize = False
    Me.txtSit.AssociateLabelHighlightOnFocus = False
    Me.txtSit.AssociateLabelPadding = 0
    Me.txtSit.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtSit.AssociateLabelText = Nothing
    Me.txtSit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtSit.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtSit.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtSit.ChangeBackColorOnFocus = True
    Me.txtSit.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtSit.Editable = False
    Me.txtSit.Enabled = False
    Me.txtSit.EnforceLowerCase = False
    Me.txtSit.EnforceNormalCase = False
    Me.txtSit.EnforceUpperCase = False
    Me.txtSit.HasAssociateLabel = False
    Me.txtSit.Location = New System.Drawing.Point(341, 46)
    Me.txtSit.MoneyPrecision = 2
    Me.txtSit.Name = "txtSit"
    Me.txtSit.ReadOnly = True
    Me.txtSit.Size = New System.Drawing.Size(65, 20)
    Me.txtSit.TabIndex = 53
    Me.txtSit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(279, 50)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(58, 13)
    Me.Label2.TabIndex = 52
    Me.Label2.Text = "Sit:"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtSdi
    '
    Me.txtSdi.AllowNegativeNumbers = False
    Me.txtSdi.AssociateLabel = Nothing
    Me.txtSdi.AssociateLabelAutoSize = False
    Me.txtSdi.AssociateLabelHighlightOnFocus = False
    Me.txtSdi.AssociateLabelPadding = 0
    Me.txtSdi.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtSdi.AssociateLabelText = Nothing
    Me.txtSdi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtSdi.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtSdi.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtSdi.ChangeBackColorOnFocus = True
    Me.txtSdi.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtSdi.Editable = False
    Me.txtSdi.Enabled = False
    Me.txtSdi.EnforceLowerCase = False
    Me.txtSdi.EnforceNormalCase = False
    Me.txtSdi.EnforceUpperCase = False
    Me.txtSdi.HasAssociateLabel = False
    Me.txtSdi.Location = New System.Drawing.Point(474, 46)
    Me.txtSdi.MoneyPrecision = 2
    Me.txtSdi.Name = "txtSdi"
    Me.txtSdi.ReadOnly = True
    Me.txtSdi.Size = New System.Drawing.Size(65, 20)
    Me.txtSdi.TabIndex = 55
    Me.txtSdi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label3
    '
    Me.Label3.Location = New System.Drawing.Point(412, 50)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(58, 13)
    Me.Label3.TabIndex = 54
    Me.Label3.Text = "Sdi:"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtDed
    '
    Me.txtDed.AllowNegativeNumbers = False
    Me.txtDed.AssociateLabel = Nothing
    Me.txtDed.AssociateLabelAutoSize = False
    Me.txtDed.AssociateLabelHighlightOnFocus = False
    Me.txtDed.AssociateLabelPadding = 0
    Me.txtDed.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtDed.AssociateLabelText = Nothing
    Me.txtDed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtDed.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtDed.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtDed.ChangeBackColorOnFocus = True
    Me.txtDed.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtDed.Editable = False
    Me.txtDed.Enabled = False
    Me.txtDed.EnforceLowerCase = False
    Me.txtDed.EnforceNormalCase = False
    Me.txtDed.EnforceUpperCase = False
    Me.txtDed.HasAssociateLabel = False
    Me.txtDed.Location = New System.Drawing.Point(607, 46)
    Me.txtDed.MoneyPrecision = 2
    Me.txtDed.Name = "txtDed"
    Me.txtDed.ReadOnly = True
    Me.txtDed.Size = New System.Drawing.Size(65, 20)
    Me.txtDed.TabIndex = 57
    Me.txtDed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label4
    '
    Me.Label4.Location = New System.Drawing.Point(545, 50)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(58, 13)
    Me.Label4.TabIndex = 56
    Me.Label4.Text = "Ded:"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtSB
    '
    Me.txtSB.AllowNegativeNumbers = False
    Me.txtSB.AssociateLabel = Nothing
    Me.txtSB.AssociateLabelAutoSize = False
    Me.txtSB.AssociateLabelHighlightOnFocus = False
    Me.txtSB.AssociateLabelPadding = 0
    Me.txtSB.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtSB.AssociateLabelText = Nothing
    Me.txtSB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtSB.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtSB.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtSB.ChangeBackColorOnFocus = True
    Me.txtSB.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtSB.Editable = False
    Me.txtSB.Enabled = False
    Me.txtSB.EnforceLowerCase = False
    Me.txtSB.EnforceNormalCase = False
    Me.txtSB.EnforceUpperCase = False
    Me.txtSB.HasAssociateLabel = False
    Me.txtSB.Location = New System.Drawing.Point(740, 46)
    Me.txtSB.MoneyPrecision = 2
    Me.txtSB.Name = "txtSB"
    Me.txtSB.ReadOnly = True
    Me.txtSB.Size = New System.Drawing.Size(65, 20)
    Me.txtSB.TabIndex = 59
    Me.txtSB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label5
    '
    Me.Label5.Location = New System.Drawing.Point(678, 50)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(58, 13)
    Me.Label5.TabIndex = 58
    Me.Label5.Text = "SB:"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtNet
    '
    Me.txtNet.AllowNegativeNumbers = False
    Me.txtNet.AssociateLabel = Nothing
    Me.txtNet.AssociateLabelAutoSize = False
    Me.txtNet.AssociateLabelHighlightOnFocus = False
    Me.txtNet.AssociateLabelPadding = 0
    Me.txtNet.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtNet.AssociateLabelText = Nothing
    Me.txtNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtNet.ChangeBackColorOnFocus = True
    Me.txtNet.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtNet.Editable = False
    Me.txtNet.Enabled = False
    Me.txtNet.EnforceLowerCase = False
    Me.txtNet.EnforceNormalCase = False
    Me.txtNet.EnforceUpperCase = False
    Me.txtNet.HasAssociateLabel = False
    Me.txtNet.Location = New System.Drawing.Point(740, 72)
    Me.txtNet.MoneyPrecision = 2
    Me.txtNet.Name = "txtNet"
    Me.txtNet.ReadOnly = True
    Me.txtNet.Size = New System.Drawing.Size(65, 20)
    Me.txtNet.TabIndex = 71
    Me.txtNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label6
    '
    Me.Label6.Location = New System.Drawing.Point(678, 76)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(58, 13)
    Me.Label6.TabIndex = 70
    Me.Label6.Text = "Net:"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtTsa
    '
    Me.txtTsa.AllowNegativeNumbers = False
    Me.txtTsa.AssociateLabel = Nothing
    Me.txtTsa.AssociateLabelAutoSize = False
    Me.txtTsa.AssociateLabelHighlightOnFocus = False
    Me.txtTsa.AssociateLabelPadding = 0
    Me.txtTsa.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtTsa.AssociateLabelText = Nothing
    Me.txtTsa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtTsa.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtTsa.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtTsa.ChangeBackColorOnFocus = True
    Me.txtTsa.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtTsa.Editable = False
    Me.txtTsa.Enabled = False
    Me.txtTsa.EnforceLowerCase = False
    Me.txtTsa.EnforceNormalCase = False
    Me.txtTsa.EnforceUpperCase = False
    Me.txtTsa.HasAssociateLabel = False
    Me.txtTsa.Location = New System.Drawing.Point(607, 72)
    Me.txtTsa.MoneyPrecision = 2
    Me.txtTsa.Name = "txtTsa"
    Me.txtTsa.ReadOnly = True
    Me.txtTsa.Size = New System.Drawing.Size(65, 20)
    Me.txtTsa.TabIndex = 69
    Me.txtTsa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label7
    '
    Me.Label7.Location = New System.Drawing.Point(545, 76)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(58, 13)
    Me.Label7.TabIndex = 68
    Me.Label7.Text = "Tsa:"
    Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtEic
    '
    Me.txtEic.AllowNegativeNumbers = False
    Me.txtEic.AssociateLabel = Nothing
    Me.txtEic.AssociateLabelAutoSize = False
    Me.txtEic.AssociateLabelHighlightOnFocus = False
    Me.txtEic.AssociateLabelPadding = 0
    Me.txtEic.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtEic.AssociateLabelText = Nothing
    Me.txtEic.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtEic.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtEic.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtEic.ChangeBackColorOnFocus = True
    Me.txtEic.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtEic.Editable = False
    Me.txtEic.Enabled = False
    Me.txtEic.EnforceLowerCase = False
    Me.txtEic.EnforceNormalCase = False
    Me.txtEic.EnforceUpperCase = False
    Me.txtEic.HasAssociateLabel = False
    Me.txtEic.Location = New System.Drawing.Point(474, 72)
    Me.txtEic.MoneyPrecision = 2
    Me.txtEic.Name = "txtEic"
    Me.txtEic.ReadOnly = True
    Me.txtEic.Size = New System.Drawing.Size(65, 20)
    Me.txtEic.TabIndex = 67
    Me.txtEic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label8
    '
    Me.Label8.Location = New System.Drawing.Point(412, 76)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(58, 13)
    Me.Label8.TabIndex = 66
    Me.Label8.Text = "Eic:"
    Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtRet
    '
    Me.txtRet.AllowNegativeNumbers = False
    Me.txtRet.AssociateLabel = Nothing
    Me.txtRet.AssociateLabelAutoSize = False
    Me.txtRet.AssociateLabelHighlightOnFocus = False
    Me.txtRet.AssociateLabelPadding = 0
    Me.txtRet.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtRet.AssociateLabelText = Nothing
    Me.txtRet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtRet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtRet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtRet.ChangeBackColorOnFocus = True
    Me.txtRet.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtRet.Editable = False
    Me.txtRet.Enabled = False
    Me.txtRet.EnforceLowerCase = False
    Me.txtRet.EnforceNormalCase = False
    Me.txtRet.EnforceUpperCase = False
    Me.txtRet.HasAssociateLabel = False
    Me.txtRet.Location = New System.Drawing.Point(341, 72)
    Me.txtRet.MoneyPrecision = 2
    Me.txtRet.Name = "txtRet"
    Me.txtRet.ReadOnly = True
    Me.txtRet.Size = New System.Drawing.Size(65, 20)
    Me.txtRet.TabIndex = 65
    Me.txtRet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label9
    '
    Me.Label9.Location = New System.Drawing.Point(279, 76)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(58, 13)
    Me.Label9.TabIndex = 64
    Me.Label9.Text = "Ret:"
    Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtMedi
    '
    Me.txtMedi.AllowNegativeNumbers = False
    Me.txtMedi.AssociateLabel = Nothing
    Me.txtMedi.AssociateLabelAutoSize = False
    Me.txtMedi.AssociateLabelHighlightOnFocus = False
    Me.txtMedi.AssociateLabelPadding = 0
    Me.txtMedi.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtMedi.AssociateLabelText = Nothing
    Me.txtMedi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtMedi.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtMedi.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtMedi.ChangeBackColorOnFocus = True
    Me.txtMedi.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtMedi.Editable = False
    Me.txtMedi.Enabled = False
    Me.txtMedi.EnforceLowerCase = False
    Me.txtMedi.EnforceNormalCase = False
    Me.txtMedi.EnforceUpperCase = False
    Me.txtMedi.HasAssociateLabel = False
    Me.txtMedi.Location = New System.Drawing.Point(198, 72)
    Me.txtMedi.MoneyPrecision = 2
    Me.txtMedi.Name = "txtMedi"
    Me.txtMedi.ReadOnly = True
    Me.txtMedi.Size = New System.Drawing.Size(65, 20)
    Me.txtMedi.TabIndex = 63
    Me.txtMedi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label10
    '
    Me.Label10.Location = New System.Drawing.Point(136, 76)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(58, 13)
    Me.Label10.TabIndex = 62
    Me.Label10.Text = "Medi:"
    Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtOasdi
    '
    Me.txtOasdi.AllowNegativeNumbers = False
    Me.txtOasdi.AssociateLabel = Nothing
    Me.txtOasdi.AssociateLabelAutoSize = False
    Me.txtOasdi.AssociateLabelHighlightOnFocus = False
    Me.txtOasdi.AssociateLabelPadding = 0
    Me.txtOasdi.AssociateLabelPosition = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSCaptionlabelPosition.Left
    Me.txtOasdi.AssociateLabelText = Nothing
    Me.txtOasdi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtOasdi.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.txtOasdi.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.txtOasdi.ChangeBackColorOnFocus = True
    Me.txtOasdi.ContentSpec = QSSSystem.ConstantsAndStructures.QSSEnumerations.QSSTextSpec.NA
    Me.txtOasdi.Editable = False
    Me.txtOasdi.Enabled = False
    Me.txtOasdi.EnforceLowerCase = False
    Me.txtOasdi.EnforceNormalCase = False
    Me.txtOasdi.EnforceUpperCase = False
    Me.txtOasdi.HasAssociateLabel = False
    Me.txtOasdi.Location = New System.Drawing.Point(65, 72)
    Me.txtOasdi.MoneyPrecision = 2
    Me.txtOasdi.Name = "txtOasdi"
    Me.txtOasdi.ReadOnly = True
    Me.txtOasdi.Size = New System.Drawing.Size(65, 20)
    Me.txtOasdi.TabIndex = 61
    Me.txtOasdi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label11
    '
    Me.Label11.Location = New System.Drawing.Point(3, 76)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(58, 13)
    Me.Label11.TabIndex = 60
    Me.Label11.Text = "Oasdi:"
    Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblDatePaid
    '
    Me.lblDatePaid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDatePaid.Location = New System.Drawing.Point(326, 26)
    Me.lblDatePaid.Name = "lblDatePaid"
    Me.lblDatePaid.Size = New System.Drawing.Size(105, 17)
    Me.lblDatePaid.TabIndex = 73
    Me.lblDatePaid.Text = "XXX"
    Me.lblDatePaid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label13
    '
    Me.Label13.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.Location = New System.Drawing.Point(220, 26)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(100, 17)
    Me.Label13.TabIndex = 72
    Me.Label13.Text = "Date Paid:"
    Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblPeriodEndDate
    '
    Me.lblPeriodEndDate.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPeriodEndDate.Location = New System.Drawing.Point(592, 26)
    Me.lblPeriodEndDate.Name = "lblPeriodEndDate"
    Me.lblPeriodEndDate.Size = New System.Drawing.Size(105, 17)
    Me.lblPeriodEndDate.TabIndex = 75
    Me.lblPeriodEndDate.Text = "XXX"
    Me.lblPeriodEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label15
    '
    Me.Label15.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label15.Location = New System.Drawing.Point(439, 26)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(147, 17)
    Me.Label15.TabIndex = 74
    Me.Label15.Text = "Period End Date:"
    Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'uctlWarrantHeader
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.lblPeriodEndDate)
    Me.Controls.Add(Me.Label15)
    Me.Controls.Add(Me.lblDatePaid)
    Me.Controls.Add(Me.Label13)
    Me.Controls.Add(Me.txtNet)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.txtTsa)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.txtEic)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.txtRet)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.txtMedi)
    Me.Controls.Add(Me.Label10)
    Me.Controls.Add(Me.txtOasdi)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.txtSB)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.txtDed)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.txtSdi)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.txtSit)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.txtFit)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.txtGross)
    Me.Controls.Add(Me.Label32)
    Me.Controls.Add(Me.lblWarrant)
    Me.Controls.Add(Me.lblEmployee)
    Me.Controls.Add(Me.Label85)
    Me.Controls.Add(Me.Label86)
    Me.Name = "uctlWarrantHeader"
    Me.Size = New System.Drawing.Size(857, 98)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblWarrant As System.Windows.Forms.Label
  Friend WithEvents lblEmployee As System.Windows.Forms.Label
  Friend WithEvents Label85 As System.Windows.Forms.Label
  Friend WithEvents Label86 As System.Windows.Forms.Label
  Friend WithEvents txtGross As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label32 As System.Windows.Forms.Label
  Friend WithEvents txtFit As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents txtSit As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtSdi As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents txtDed As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents txtSB As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents txtNet As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents txtTsa As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents txtEic As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents txtRet As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents txtMedi As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents txtOasdi As QSSSystem.GUI.Controls.QSSTextBox
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents lblDatePaid As System.Windows.Forms.Label
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents lblPeriodEndDate As System.Windows.Forms.Label
  Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
