<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPTA910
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
        Me.qtbCaption = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel15 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.SuspendLayout()
        '
        'qtbCaption
        '
        Me.qtbCaption.AllowNegativeNumbers = False
        Me.qtbCaption.AssociateLabel = Nothing
        Me.qtbCaption.AssociateLabelAutoSize = False
        Me.qtbCaption.AssociateLabelHighlightOnFocus = False
        Me.qtbCaption.AssociateLabelPadding = 0
        Me.qtbCaption.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.RightMiddle
        Me.qtbCaption.AssociateLabelText = Nothing
        Me.qtbCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCaption.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCaption.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCaption.ChangeBackColorOnFocus = True
        Me.qtbCaption.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.qtbCaption.Editable = False
        Me.qtbCaption.Enabled = False
        Me.qtbCaption.EnforceLowerCase = False
        Me.qtbCaption.EnforceNormalCase = False
        Me.qtbCaption.EnforceUpperCase = False
        Me.qtbCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtbCaption.HasAssociateLabel = False
        Me.qtbCaption.Location = New System.Drawing.Point(36, 45)
        Me.qtbCaption.MaxLength = 6
        Me.qtbCaption.MoneyPrecision = 2
        Me.qtbCaption.Multiline = True
        Me.qtbCaption.Name = "qtbCaption"
        Me.qtbCaption.ReadOnly = True
        Me.qtbCaption.Size = New System.Drawing.Size(486, 55)
        Me.qtbCaption.StripTabsAndNewlinesFromClipboardText = False
        Me.qtbCaption.StripTabsFromClipboardText = True
        Me.qtbCaption.TabIndex = 317
        Me.qtbCaption.TabStop = False
        '
        'qtxtTo
        '
        Me.qtxtTo.AllowNegativeNumbers = False
        Me.qtxtTo.AssociateLabel = Nothing
        Me.qtxtTo.AssociateLabelAutoSize = False
        Me.qtxtTo.AssociateLabelHighlightOnFocus = False
        Me.qtxtTo.AssociateLabelPadding = 0
        Me.qtxtTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.RightMiddle
        Me.qtxtTo.AssociateLabelText = Nothing
        Me.qtxtTo.BackColor = System.Drawing.Color.White
        Me.qtxtTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTo.ChangeBackColorOnFocus = True
        Me.qtxtTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtTo.Editable = True
        Me.qtxtTo.EnforceLowerCase = False
        Me.qtxtTo.EnforceNormalCase = False
        Me.qtxtTo.EnforceUpperCase = False
        Me.qtxtTo.HasAssociateLabel = False
        Me.qtxtTo.Location = New System.Drawing.Point(228, 172)
        Me.qtxtTo.MaxLength = 6
        Me.qtxtTo.MoneyPrecision = 2
        Me.qtxtTo.Name = "qtxtTo"
        Me.qtxtTo.Size = New System.Drawing.Size(66, 20)
        Me.qtxtTo.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtTo.StripTabsFromClipboardText = True
        Me.qtxtTo.TabIndex = 430
        '
        'qtxtFrom
        '
        Me.qtxtFrom.AllowNegativeNumbers = False
        Me.qtxtFrom.AssociateLabel = Nothing
        Me.qtxtFrom.AssociateLabelAutoSize = False
        Me.qtxtFrom.AssociateLabelHighlightOnFocus = False
        Me.qtxtFrom.AssociateLabelPadding = 0
        Me.qtxtFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.RightMiddle
        Me.qtxtFrom.AssociateLabelText = Nothing
        Me.qtxtFrom.BackColor = System.Drawing.Color.White
        Me.qtxtFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtFrom.ChangeBackColorOnFocus = True
        Me.qtxtFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtFrom.Editable = True
        Me.qtxtFrom.EnforceLowerCase = False
        Me.qtxtFrom.EnforceNormalCase = False
        Me.qtxtFrom.EnforceUpperCase = False
        Me.qtxtFrom.HasAssociateLabel = False
        Me.qtxtFrom.Location = New System.Drawing.Point(228, 146)
        Me.qtxtFrom.MaxLength = 6
        Me.qtxtFrom.MoneyPrecision = 2
        Me.qtxtFrom.Name = "qtxtFrom"
        Me.qtxtFrom.Size = New System.Drawing.Size(66, 20)
        Me.qtxtFrom.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtFrom.StripTabsFromClipboardText = True
        Me.qtxtFrom.TabIndex = 429
        '
        'TeltanorLabel15
        '
        Me.TeltanorLabel15.AutoSize = True
        Me.TeltanorLabel15.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel15.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel15.BorderWidth = 1.3!
        Me.TeltanorLabel15.Location = New System.Drawing.Point(189, 149)
        Me.TeltanorLabel15.Name = "TeltanorLabel15"
        Me.TeltanorLabel15.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel15.Size = New System.Drawing.Size(33, 13)
        Me.TeltanorLabel15.TabIndex = 431
        Me.TeltanorLabel15.Text = "From:"
        Me.TeltanorLabel15.WillDrawBorder = True
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(199, 175)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(23, 13)
        Me.TeltanorLabel1.TabIndex = 432
        Me.TeltanorLabel1.Text = "To:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(182, 121)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(149, 13)
        Me.TeltanorLabel2.TabIndex = 433
        Me.TeltanorLabel2.Text = "Enter Form Numbers to Purge:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'ucPTA910
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.qtxtTo)
        Me.Controls.Add(Me.qtxtFrom)
        Me.Controls.Add(Me.TeltanorLabel15)
        Me.Controls.Add(Me.qtbCaption)
        Me.Name = "ucPTA910"
        Me.Size = New System.Drawing.Size(558, 219)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents qtbCaption As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel15 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel

End Class
