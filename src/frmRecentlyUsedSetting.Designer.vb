<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecentlyUsedSetting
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
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.chkSaveHistoryList = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNoOfEntries = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblIgnoreMsg = New System.Windows.Forms.Label()
        Me.grpCustom = New System.Windows.Forms.GroupBox()
        Me.rbEraseAsk = New System.Windows.Forms.RadioButton()
        Me.rbEraseSelected = New System.Windows.Forms.RadioButton()
        Me.rbEraseAll = New System.Windows.Forms.RadioButton()
        Me.grpDefault = New System.Windows.Forms.GroupBox()
        Me.rbDefEraseAsk = New System.Windows.Forms.RadioButton()
        Me.rbDefEraseSelected = New System.Windows.Forms.RadioButton()
        Me.rbDefEraseAll = New System.Windows.Forms.RadioButton()
        Me.rbDefNotSet = New System.Windows.Forms.RadioButton()
        Me.chkUseDefault = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.grp1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpCustom.SuspendLayout()
        Me.grpDefault.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.chkSaveHistoryList)
        Me.grp1.Controls.Add(Me.Label1)
        Me.grp1.Controls.Add(Me.txtNoOfEntries)
        Me.grp1.Location = New System.Drawing.Point(15, 24)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(670, 108)
        Me.grp1.TabIndex = 0
        Me.grp1.TabStop = False
        '
        'chkSaveHistoryList
        '
        Me.chkSaveHistoryList.AutoSize = True
        Me.chkSaveHistoryList.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaveHistoryList.Editable = True
        Me.chkSaveHistoryList.Location = New System.Drawing.Point(25, 64)
        Me.chkSaveHistoryList.Name = "chkSaveHistoryList"
        Me.chkSaveHistoryList.Size = New System.Drawing.Size(111, 17)
        Me.chkSaveHistoryList.TabIndex = 1
        Me.chkSaveHistoryList.Text = "Save History List :"
        Me.chkSaveHistoryList.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Number of entries :"
        '
        'txtNoOfEntries
        '
        Me.txtNoOfEntries.AllowNegativeNumbers = False
        Me.txtNoOfEntries.AssociateLabel = Nothing
        Me.txtNoOfEntries.AssociateLabelAutoSize = False
        Me.txtNoOfEntries.AssociateLabelHighlightOnFocus = False
        Me.txtNoOfEntries.AssociateLabelPadding = 0
        Me.txtNoOfEntries.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopOfCtrl
        Me.txtNoOfEntries.AssociateLabelText = Nothing
        Me.txtNoOfEntries.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNoOfEntries.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNoOfEntries.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtNoOfEntries.ChangeBackColorOnFocus = True
        Me.txtNoOfEntries.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ValidateNumericOnly
        Me.txtNoOfEntries.Editable = True
        Me.txtNoOfEntries.EnforceLowerCase = False
        Me.txtNoOfEntries.EnforceNormalCase = False
        Me.txtNoOfEntries.EnforceUpperCase = False
        Me.txtNoOfEntries.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoOfEntries.HasAssociateLabel = False
        Me.txtNoOfEntries.Location = New System.Drawing.Point(124, 26)
        Me.txtNoOfEntries.MaxLength = 3
        Me.txtNoOfEntries.MoneyPrecision = 2
        Me.txtNoOfEntries.Name = "txtNoOfEntries"
        Me.txtNoOfEntries.Size = New System.Drawing.Size(31, 21)
        Me.txtNoOfEntries.StripTabsAndNewlinesFromClipboardText = False
        Me.txtNoOfEntries.StripTabsFromClipboardText = True
        Me.txtNoOfEntries.TabIndex = 0
        Me.txtNoOfEntries.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(546, 434)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(68, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(617, 434)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblIgnoreMsg)
        Me.GroupBox1.Controls.Add(Me.grpCustom)
        Me.GroupBox1.Controls.Add(Me.grpDefault)
        Me.GroupBox1.Controls.Add(Me.chkUseDefault)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 151)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(670, 264)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Recently Viewed Employees List Eraser Behavior"
        '
        'lblIgnoreMsg
        '
        Me.lblIgnoreMsg.ForeColor = System.Drawing.Color.Red
        Me.lblIgnoreMsg.Location = New System.Drawing.Point(365, 30)
        Me.lblIgnoreMsg.Name = "lblIgnoreMsg"
        Me.lblIgnoreMsg.Size = New System.Drawing.Size(275, 48)
        Me.lblIgnoreMsg.TabIndex = 7
        Me.lblIgnoreMsg.Text = "You can't change these settings because your PP2ERASE Usersec is set to always us" & _
    "e default settings."
        '
        'grpCustom
        '
        Me.grpCustom.Controls.Add(Me.rbEraseAsk)
        Me.grpCustom.Controls.Add(Me.rbEraseSelected)
        Me.grpCustom.Controls.Add(Me.rbEraseAll)
        Me.grpCustom.Location = New System.Drawing.Point(368, 81)
        Me.grpCustom.Name = "grpCustom"
        Me.grpCustom.Size = New System.Drawing.Size(272, 162)
        Me.grpCustom.TabIndex = 2
        Me.grpCustom.TabStop = False
        Me.grpCustom.Text = "My Eraser Style"
        '
        'rbEraseAsk
        '
        Me.rbEraseAsk.AutoSize = True
        Me.rbEraseAsk.Location = New System.Drawing.Point(35, 123)
        Me.rbEraseAsk.Name = "rbEraseAsk"
        Me.rbEraseAsk.Size = New System.Drawing.Size(197, 17)
        Me.rbEraseAsk.TabIndex = 6
        Me.rbEraseAsk.TabStop = True
        Me.rbEraseAsk.Text = "Let me choose when I want to erase"
        Me.rbEraseAsk.UseVisualStyleBackColor = True
        '
        'rbEraseSelected
        '
        Me.rbEraseSelected.AutoSize = True
        Me.rbEraseSelected.Location = New System.Drawing.Point(35, 95)
        Me.rbEraseSelected.Name = "rbEraseSelected"
        Me.rbEraseSelected.Size = New System.Drawing.Size(97, 17)
        Me.rbEraseSelected.TabIndex = 5
        Me.rbEraseSelected.TabStop = True
        Me.rbEraseSelected.Text = "Erase Selected"
        Me.rbEraseSelected.UseVisualStyleBackColor = True
        '
        'rbEraseAll
        '
        Me.rbEraseAll.AutoSize = True
        Me.rbEraseAll.Location = New System.Drawing.Point(35, 67)
        Me.rbEraseAll.Name = "rbEraseAll"
        Me.rbEraseAll.Size = New System.Drawing.Size(66, 17)
        Me.rbEraseAll.TabIndex = 4
        Me.rbEraseAll.TabStop = True
        Me.rbEraseAll.Text = "Erase All"
        Me.rbEraseAll.UseVisualStyleBackColor = True
        '
        'grpDefault
        '
        Me.grpDefault.Controls.Add(Me.rbDefEraseAsk)
        Me.grpDefault.Controls.Add(Me.rbDefEraseSelected)
        Me.grpDefault.Controls.Add(Me.rbDefEraseAll)
        Me.grpDefault.Controls.Add(Me.rbDefNotSet)
        Me.grpDefault.Enabled = False
        Me.grpDefault.Location = New System.Drawing.Point(31, 81)
        Me.grpDefault.Name = "grpDefault"
        Me.grpDefault.Size = New System.Drawing.Size(272, 162)
        Me.grpDefault.TabIndex = 1
        Me.grpDefault.TabStop = False
        Me.grpDefault.Text = "Default Eraser Style"
        '
        'rbDefEraseAsk
        '
        Me.rbDefEraseAsk.AutoSize = True
        Me.rbDefEraseAsk.Location = New System.Drawing.Point(34, 123)
        Me.rbDefEraseAsk.Name = "rbDefEraseAsk"
        Me.rbDefEraseAsk.Size = New System.Drawing.Size(197, 17)
        Me.rbDefEraseAsk.TabIndex = 3
        Me.rbDefEraseAsk.TabStop = True
        Me.rbDefEraseAsk.Text = "Let me choose when I want to erase"
        Me.rbDefEraseAsk.UseVisualStyleBackColor = True
        '
        'rbDefEraseSelected
        '
        Me.rbDefEraseSelected.AutoSize = True
        Me.rbDefEraseSelected.Location = New System.Drawing.Point(34, 95)
        Me.rbDefEraseSelected.Name = "rbDefEraseSelected"
        Me.rbDefEraseSelected.Size = New System.Drawing.Size(97, 17)
        Me.rbDefEraseSelected.TabIndex = 2
        Me.rbDefEraseSelected.TabStop = True
        Me.rbDefEraseSelected.Text = "Erase Selected"
        Me.rbDefEraseSelected.UseVisualStyleBackColor = True
        '
        'rbDefEraseAll
        '
        Me.rbDefEraseAll.AutoSize = True
        Me.rbDefEraseAll.Location = New System.Drawing.Point(34, 67)
        Me.rbDefEraseAll.Name = "rbDefEraseAll"
        Me.rbDefEraseAll.Size = New System.Drawing.Size(66, 17)
        Me.rbDefEraseAll.TabIndex = 1
        Me.rbDefEraseAll.TabStop = True
        Me.rbDefEraseAll.Text = "Erase All"
        Me.rbDefEraseAll.UseVisualStyleBackColor = True
        '
        'rbDefNotSet
        '
        Me.rbDefNotSet.AutoSize = True
        Me.rbDefNotSet.Location = New System.Drawing.Point(34, 39)
        Me.rbDefNotSet.Name = "rbDefNotSet"
        Me.rbDefNotSet.Size = New System.Drawing.Size(61, 17)
        Me.rbDefNotSet.TabIndex = 0
        Me.rbDefNotSet.TabStop = True
        Me.rbDefNotSet.Text = "Not Set"
        Me.rbDefNotSet.UseVisualStyleBackColor = True
        '
        'chkUseDefault
        '
        Me.chkUseDefault.AutoSize = True
        Me.chkUseDefault.Editable = True
        Me.chkUseDefault.Location = New System.Drawing.Point(31, 42)
        Me.chkUseDefault.Name = "chkUseDefault"
        Me.chkUseDefault.Size = New System.Drawing.Size(141, 17)
        Me.chkUseDefault.TabIndex = 0
        Me.chkUseDefault.Text = "Use Default Eraser Style"
        Me.chkUseDefault.UseVisualStyleBackColor = True
        '
        'frmRecentlyUsedSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(710, 482)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grp1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRecentlyUsedSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recently Viewed Employees Configuration"
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpCustom.ResumeLayout(False)
        Me.grpCustom.PerformLayout()
        Me.grpDefault.ResumeLayout(False)
        Me.grpDefault.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtNoOfEntries As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSaveHistoryList As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblIgnoreMsg As System.Windows.Forms.Label
    Friend WithEvents grpCustom As System.Windows.Forms.GroupBox
    Friend WithEvents rbEraseAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rbEraseSelected As System.Windows.Forms.RadioButton
    Friend WithEvents rbEraseAll As System.Windows.Forms.RadioButton
    Friend WithEvents grpDefault As System.Windows.Forms.GroupBox
    Friend WithEvents rbDefEraseAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rbDefEraseSelected As System.Windows.Forms.RadioButton
    Friend WithEvents rbDefEraseAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbDefNotSet As System.Windows.Forms.RadioButton
    Friend WithEvents chkUseDefault As TELTANORSystem.GUI.Controls.TELTANORCheckBox
End Class
