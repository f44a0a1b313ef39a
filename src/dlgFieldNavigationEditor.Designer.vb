<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgFieldNavigationEditor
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
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblZone_9 = New System.Windows.Forms.Label()
        Me.lblZone_8 = New System.Windows.Forms.Label()
        Me.lblZone_7 = New System.Windows.Forms.Label()
        Me.lblZone_6 = New System.Windows.Forms.Label()
        Me.lblZone_5 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblZone_4 = New System.Windows.Forms.Label()
        Me.lblZone_3 = New System.Windows.Forms.Label()
        Me.lblZone_2 = New System.Windows.Forms.Label()
        Me.lblZone_1 = New System.Windows.Forms.Label()
        Me.lblZone_0 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDefaultHomeField = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblGoTo_9 = New System.Windows.Forms.Label()
        Me.lblGoTo_8 = New System.Windows.Forms.Label()
        Me.lblGoTo_7 = New System.Windows.Forms.Label()
        Me.lblGoTo_6 = New System.Windows.Forms.Label()
        Me.lblGoTo_5 = New System.Windows.Forms.Label()
        Me.lblGoTo_4 = New System.Windows.Forms.Label()
        Me.lblGoTo_3 = New System.Windows.Forms.Label()
        Me.lblGoTo_2 = New System.Windows.Forms.Label()
        Me.lblGoTo_1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lnkConfigureGoToFields = New System.Windows.Forms.LinkLabel()
        Me.lblGoTo_0 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lnkConfigureCustomHomeField = New System.Windows.Forms.LinkLabel()
        Me.chkUseCustomHomeField = New System.Windows.Forms.CheckBox()
        Me.lblCustomHomeField = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.mnuMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(837, 24)
        Me.mnuMain.TabIndex = 13
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrint})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmPrint
        '
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(130, 22)
        Me.tsmPrint.Text = "Print.."
        Me.tsmPrint.ToolTipText = "Print this Form"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(677, 429)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblZone_9)
        Me.GroupBox4.Controls.Add(Me.lblZone_8)
        Me.GroupBox4.Controls.Add(Me.lblZone_7)
        Me.GroupBox4.Controls.Add(Me.lblZone_6)
        Me.GroupBox4.Controls.Add(Me.lblZone_5)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.lblZone_4)
        Me.GroupBox4.Controls.Add(Me.lblZone_3)
        Me.GroupBox4.Controls.Add(Me.lblZone_2)
        Me.GroupBox4.Controls.Add(Me.lblZone_1)
        Me.GroupBox4.Controls.Add(Me.lblZone_0)
        Me.GroupBox4.Location = New System.Drawing.Point(551, 36)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 373)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Predefined Region Home Fields"
        '
        'lblZone_9
        '
        Me.lblZone_9.AutoSize = True
        Me.lblZone_9.Location = New System.Drawing.Point(15, 348)
        Me.lblZone_9.Name = "lblZone_9"
        Me.lblZone_9.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_9.TabIndex = 23
        Me.lblZone_9.Text = "9. <unassigned>"
        '
        'lblZone_8
        '
        Me.lblZone_8.AutoSize = True
        Me.lblZone_8.Location = New System.Drawing.Point(15, 320)
        Me.lblZone_8.Name = "lblZone_8"
        Me.lblZone_8.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_8.TabIndex = 22
        Me.lblZone_8.Text = "8. <unassigned>"
        '
        'lblZone_7
        '
        Me.lblZone_7.AutoSize = True
        Me.lblZone_7.Location = New System.Drawing.Point(15, 292)
        Me.lblZone_7.Name = "lblZone_7"
        Me.lblZone_7.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_7.TabIndex = 21
        Me.lblZone_7.Text = "7. <unassigned>"
        '
        'lblZone_6
        '
        Me.lblZone_6.AutoSize = True
        Me.lblZone_6.Location = New System.Drawing.Point(15, 264)
        Me.lblZone_6.Name = "lblZone_6"
        Me.lblZone_6.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_6.TabIndex = 20
        Me.lblZone_6.Text = "6. <unassigned>"
        '
        'lblZone_5
        '
        Me.lblZone_5.AutoSize = True
        Me.lblZone_5.Location = New System.Drawing.Point(15, 236)
        Me.lblZone_5.Name = "lblZone_5"
        Me.lblZone_5.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_5.TabIndex = 19
        Me.lblZone_5.Text = "5. <unassigned>"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(15, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(251, 71)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "The following represent home fields for pre-defined regions on this dataform. The" & _
    " cursor can be directed to these fields by pressing [Ctrl+<idx>] where idx is th" & _
    "e number of the defined region."
        '
        'lblZone_4
        '
        Me.lblZone_4.AutoSize = True
        Me.lblZone_4.Location = New System.Drawing.Point(15, 208)
        Me.lblZone_4.Name = "lblZone_4"
        Me.lblZone_4.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_4.TabIndex = 17
        Me.lblZone_4.Text = "4. <unassigned>"
        '
        'lblZone_3
        '
        Me.lblZone_3.AutoSize = True
        Me.lblZone_3.Location = New System.Drawing.Point(15, 180)
        Me.lblZone_3.Name = "lblZone_3"
        Me.lblZone_3.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_3.TabIndex = 16
        Me.lblZone_3.Text = "3. <unassigned>"
        '
        'lblZone_2
        '
        Me.lblZone_2.AutoSize = True
        Me.lblZone_2.Location = New System.Drawing.Point(15, 152)
        Me.lblZone_2.Name = "lblZone_2"
        Me.lblZone_2.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_2.TabIndex = 15
        Me.lblZone_2.Text = "2. <unassigned>"
        '
        'lblZone_1
        '
        Me.lblZone_1.AutoSize = True
        Me.lblZone_1.Location = New System.Drawing.Point(15, 124)
        Me.lblZone_1.Name = "lblZone_1"
        Me.lblZone_1.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_1.TabIndex = 14
        Me.lblZone_1.Text = "1. <unassigned>"
        '
        'lblZone_0
        '
        Me.lblZone_0.AutoSize = True
        Me.lblZone_0.Location = New System.Drawing.Point(15, 96)
        Me.lblZone_0.Name = "lblZone_0"
        Me.lblZone_0.Size = New System.Drawing.Size(85, 13)
        Me.lblZone_0.TabIndex = 13
        Me.lblZone_0.Text = "0. <unassigned>"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lblDefaultHomeField)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(260, 136)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Default Home Field"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(20, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(218, 51)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "The field on which the cursor is placed by default when this dataform is activate" & _
    "d."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Default Home field :"
        '
        'lblDefaultHomeField
        '
        Me.lblDefaultHomeField.AutoSize = True
        Me.lblDefaultHomeField.Location = New System.Drawing.Point(131, 96)
        Me.lblDefaultHomeField.Name = "lblDefaultHomeField"
        Me.lblDefaultHomeField.Size = New System.Drawing.Size(73, 13)
        Me.lblDefaultHomeField.TabIndex = 2
        Me.lblDefaultHomeField.Text = "<unassigned>"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblGoTo_9)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_8)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_7)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_6)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_5)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_4)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_3)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_2)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lnkConfigureGoToFields)
        Me.GroupBox2.Controls.Add(Me.lblGoTo_0)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 178)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(526, 231)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "QuikTab Fields"
        '
        'lblGoTo_9
        '
        Me.lblGoTo_9.AutoSize = True
        Me.lblGoTo_9.Location = New System.Drawing.Point(279, 206)
        Me.lblGoTo_9.Name = "lblGoTo_9"
        Me.lblGoTo_9.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_9.TabIndex = 17
        Me.lblGoTo_9.Text = "9. <unassigned>"
        '
        'lblGoTo_8
        '
        Me.lblGoTo_8.AutoSize = True
        Me.lblGoTo_8.Location = New System.Drawing.Point(279, 178)
        Me.lblGoTo_8.Name = "lblGoTo_8"
        Me.lblGoTo_8.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_8.TabIndex = 16
        Me.lblGoTo_8.Text = "8. <unassigned>"
        '
        'lblGoTo_7
        '
        Me.lblGoTo_7.AutoSize = True
        Me.lblGoTo_7.Location = New System.Drawing.Point(279, 150)
        Me.lblGoTo_7.Name = "lblGoTo_7"
        Me.lblGoTo_7.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_7.TabIndex = 15
        Me.lblGoTo_7.Text = "7. <unassigned>"
        '
        'lblGoTo_6
        '
        Me.lblGoTo_6.AutoSize = True
        Me.lblGoTo_6.Location = New System.Drawing.Point(279, 122)
        Me.lblGoTo_6.Name = "lblGoTo_6"
        Me.lblGoTo_6.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_6.TabIndex = 14
        Me.lblGoTo_6.Text = "6. <unassigned>"
        '
        'lblGoTo_5
        '
        Me.lblGoTo_5.AutoSize = True
        Me.lblGoTo_5.Location = New System.Drawing.Point(279, 94)
        Me.lblGoTo_5.Name = "lblGoTo_5"
        Me.lblGoTo_5.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_5.TabIndex = 13
        Me.lblGoTo_5.Text = "5. <unassigned>"
        '
        'lblGoTo_4
        '
        Me.lblGoTo_4.AutoSize = True
        Me.lblGoTo_4.Location = New System.Drawing.Point(38, 206)
        Me.lblGoTo_4.Name = "lblGoTo_4"
        Me.lblGoTo_4.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_4.TabIndex = 12
        Me.lblGoTo_4.Text = "4. <unassigned>"
        '
        'lblGoTo_3
        '
        Me.lblGoTo_3.AutoSize = True
        Me.lblGoTo_3.Location = New System.Drawing.Point(38, 178)
        Me.lblGoTo_3.Name = "lblGoTo_3"
        Me.lblGoTo_3.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_3.TabIndex = 11
        Me.lblGoTo_3.Text = "3. <unassigned>"
        '
        'lblGoTo_2
        '
        Me.lblGoTo_2.AutoSize = True
        Me.lblGoTo_2.Location = New System.Drawing.Point(38, 150)
        Me.lblGoTo_2.Name = "lblGoTo_2"
        Me.lblGoTo_2.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_2.TabIndex = 10
        Me.lblGoTo_2.Text = "2. <unassigned>"
        '
        'lblGoTo_1
        '
        Me.lblGoTo_1.AutoSize = True
        Me.lblGoTo_1.Location = New System.Drawing.Point(38, 122)
        Me.lblGoTo_1.Name = "lblGoTo_1"
        Me.lblGoTo_1.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_1.TabIndex = 9
        Me.lblGoTo_1.Text = "1. <unassigned>"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(18, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(445, 33)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Up to 10 fields on the screen can be defined so that the cursor can be directed t" & _
    "o those fields by pressing [Ctrl+Alt+<idx>], where idx can be 0 through 9."
        '
        'lnkConfigureGoToFields
        '
        Me.lnkConfigureGoToFields.AutoSize = True
        Me.lnkConfigureGoToFields.Location = New System.Drawing.Point(452, 60)
        Me.lnkConfigureGoToFields.Name = "lnkConfigureGoToFields"
        Me.lnkConfigureGoToFields.Size = New System.Drawing.Size(52, 13)
        Me.lnkConfigureGoToFields.TabIndex = 0
        Me.lnkConfigureGoToFields.TabStop = True
        Me.lnkConfigureGoToFields.Text = "Configure"
        '
        'lblGoTo_0
        '
        Me.lblGoTo_0.AutoSize = True
        Me.lblGoTo_0.Location = New System.Drawing.Point(38, 94)
        Me.lblGoTo_0.Name = "lblGoTo_0"
        Me.lblGoTo_0.Size = New System.Drawing.Size(85, 13)
        Me.lblGoTo_0.TabIndex = 3
        Me.lblGoTo_0.Text = "0. <unassigned>"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.lnkConfigureCustomHomeField)
        Me.GroupBox1.Controls.Add(Me.chkUseCustomHomeField)
        Me.GroupBox1.Controls.Add(Me.lblCustomHomeField)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(280, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 136)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Custom Home Field"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(6, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(232, 51)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "If 'Use Custom Home Field' is checked, the cursor is directed to the selected fie" & _
    "ld when this dataform is activated."
        '
        'lnkConfigureCustomHomeField
        '
        Me.lnkConfigureCustomHomeField.AutoSize = True
        Me.lnkConfigureCustomHomeField.Location = New System.Drawing.Point(186, 72)
        Me.lnkConfigureCustomHomeField.Name = "lnkConfigureCustomHomeField"
        Me.lnkConfigureCustomHomeField.Size = New System.Drawing.Size(52, 13)
        Me.lnkConfigureCustomHomeField.TabIndex = 1
        Me.lnkConfigureCustomHomeField.TabStop = True
        Me.lnkConfigureCustomHomeField.Text = "Configure"
        '
        'chkUseCustomHomeField
        '
        Me.chkUseCustomHomeField.AutoSize = True
        Me.chkUseCustomHomeField.Location = New System.Drawing.Point(25, 70)
        Me.chkUseCustomHomeField.Name = "chkUseCustomHomeField"
        Me.chkUseCustomHomeField.Size = New System.Drawing.Size(139, 17)
        Me.chkUseCustomHomeField.TabIndex = 0
        Me.chkUseCustomHomeField.Text = "Use Custom Home Field"
        Me.chkUseCustomHomeField.UseVisualStyleBackColor = True
        '
        'lblCustomHomeField
        '
        Me.lblCustomHomeField.AutoSize = True
        Me.lblCustomHomeField.Location = New System.Drawing.Point(129, 96)
        Me.lblCustomHomeField.Name = "lblCustomHomeField"
        Me.lblCustomHomeField.Size = New System.Drawing.Size(73, 13)
        Me.lblCustomHomeField.TabIndex = 4
        Me.lblCustomHomeField.Text = "<unassigned>"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Custom Home field :"
        '
        'dlgFieldNavigationEditor
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(837, 474)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.mnuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgFieldNavigationEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configure Field Navigation"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblZone_9 As System.Windows.Forms.Label
    Friend WithEvents lblZone_8 As System.Windows.Forms.Label
    Friend WithEvents lblZone_7 As System.Windows.Forms.Label
    Friend WithEvents lblZone_6 As System.Windows.Forms.Label
    Friend WithEvents lblZone_5 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblZone_4 As System.Windows.Forms.Label
    Friend WithEvents lblZone_3 As System.Windows.Forms.Label
    Friend WithEvents lblZone_2 As System.Windows.Forms.Label
    Friend WithEvents lblZone_1 As System.Windows.Forms.Label
    Friend WithEvents lblZone_0 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDefaultHomeField As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblGoTo_9 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_8 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_7 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_6 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_5 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_4 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_3 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_2 As System.Windows.Forms.Label
    Friend WithEvents lblGoTo_1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lnkConfigureGoToFields As System.Windows.Forms.LinkLabel
    Friend WithEvents lblGoTo_0 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lnkConfigureCustomHomeField As System.Windows.Forms.LinkLabel
    Friend WithEvents chkUseCustomHomeField As System.Windows.Forms.CheckBox
    Friend WithEvents lblCustomHomeField As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
