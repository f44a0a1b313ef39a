<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeSettings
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sample Node")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sample Root", New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sample Node")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sample Root", New System.Windows.Forms.TreeNode() {TreeNode3})
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbMaxEmployees = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnEmpFC6 = New System.Windows.Forms.Button
        Me.btnEmpFC7 = New System.Windows.Forms.Button
        Me.btnEmpFC8 = New System.Windows.Forms.Button
        Me.btnEmpFC9 = New System.Windows.Forms.Button
        Me.btnEmpFC10 = New System.Windows.Forms.Button
        Me.btnEmpFC5 = New System.Windows.Forms.Button
        Me.btnEmpFC4 = New System.Windows.Forms.Button
        Me.btnEmpFC3 = New System.Windows.Forms.Button
        Me.btnEmpFC2 = New System.Windows.Forms.Button
        Me.btnEmpFC1 = New System.Windows.Forms.Button
        Me.btnEmp10 = New System.Windows.Forms.Button
        Me.btnEmp9 = New System.Windows.Forms.Button
        Me.btnEmp8 = New System.Windows.Forms.Button
        Me.btnEmp7 = New System.Windows.Forms.Button
        Me.btnEmp6 = New System.Windows.Forms.Button
        Me.btnEmp5 = New System.Windows.Forms.Button
        Me.btnEmp4 = New System.Windows.Forms.Button
        Me.btnEmp3 = New System.Windows.Forms.Button
        Me.btnEmp2 = New System.Windows.Forms.Button
        Me.btnEmp1 = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPreview = New System.Windows.Forms.Label
        Me.btnHighlightForeColor = New System.Windows.Forms.Button
        Me.btnHighlightBackColor = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.optWindows = New System.Windows.Forms.RadioButton
        Me.optBasic = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optMainTreeFontLarge = New System.Windows.Forms.RadioButton
        Me.optMainTreeFontMedium = New System.Windows.Forms.RadioButton
        Me.optMainTreeFontStandard = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkMainTreeBold = New System.Windows.Forms.CheckBox
        Me.treeMain = New System.Windows.Forms.TreeView
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnMainTreeForeColor = New System.Windows.Forms.Button
        Me.btnMainTreeBackColor = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.optEmpListTreeFontLarge = New System.Windows.Forms.RadioButton
        Me.optEmpListTreeFontMedium = New System.Windows.Forms.RadioButton
        Me.optEmpListTreeFontStandard = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkEmpListTreeBold = New System.Windows.Forms.CheckBox
        Me.treeEmpList = New System.Windows.Forms.TreeView
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnListTreeForeColor = New System.Windows.Forms.Button
        Me.btnListTreeBackColor = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lblBlinkPreview = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblBlinkFrequency = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.trkBlinkFrequency = New System.Windows.Forms.TrackBar
        Me.chkBlinkTerminated = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lblSampleEmployeeInfo = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblIndentation = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.trkIndentation = New System.Windows.Forms.TrackBar
        Me.chkIndentEmployeeInfo = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.trkBlinkFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.trkIndentation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbMaxEmployees)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(509, 77)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Configure Maximum number of Open employees/applicants"
        '
        'cmbMaxEmployees
        '
        Me.cmbMaxEmployees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaxEmployees.FormattingEnabled = True
        Me.cmbMaxEmployees.Location = New System.Drawing.Point(382, 34)
        Me.cmbMaxEmployees.Name = "cmbMaxEmployees"
        Me.cmbMaxEmployees.Size = New System.Drawing.Size(68, 21)
        Me.cmbMaxEmployees.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(365, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Choose the maximum number of employees/applicants that can be opened :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnEmpFC6)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC7)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC8)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC9)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC10)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC5)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC4)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC3)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC2)
        Me.GroupBox2.Controls.Add(Me.btnEmpFC1)
        Me.GroupBox2.Controls.Add(Me.btnEmp10)
        Me.GroupBox2.Controls.Add(Me.btnEmp9)
        Me.GroupBox2.Controls.Add(Me.btnEmp8)
        Me.GroupBox2.Controls.Add(Me.btnEmp7)
        Me.GroupBox2.Controls.Add(Me.btnEmp6)
        Me.GroupBox2.Controls.Add(Me.btnEmp5)
        Me.GroupBox2.Controls.Add(Me.btnEmp4)
        Me.GroupBox2.Controls.Add(Me.btnEmp3)
        Me.GroupBox2.Controls.Add(Me.btnEmp2)
        Me.GroupBox2.Controls.Add(Me.btnEmp1)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(509, 168)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Configure Employee/Applicant Color Identification"
        '
        'btnEmpFC6
        '
        Me.btnEmpFC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC6.Location = New System.Drawing.Point(14, 133)
        Me.btnEmpFC6.Name = "btnEmpFC6"
        Me.btnEmpFC6.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC6.TabIndex = 21
        Me.btnEmpFC6.Tag = "6"
        Me.btnEmpFC6.Text = "Font Color"
        Me.btnEmpFC6.UseVisualStyleBackColor = True
        '
        'btnEmpFC7
        '
        Me.btnEmpFC7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC7.Location = New System.Drawing.Point(114, 133)
        Me.btnEmpFC7.Name = "btnEmpFC7"
        Me.btnEmpFC7.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC7.TabIndex = 20
        Me.btnEmpFC7.Tag = "7"
        Me.btnEmpFC7.Text = "Font Color"
        Me.btnEmpFC7.UseVisualStyleBackColor = True
        '
        'btnEmpFC8
        '
        Me.btnEmpFC8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC8.Location = New System.Drawing.Point(214, 133)
        Me.btnEmpFC8.Name = "btnEmpFC8"
        Me.btnEmpFC8.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC8.TabIndex = 19
        Me.btnEmpFC8.Tag = "8"
        Me.btnEmpFC8.Text = "Font Color"
        Me.btnEmpFC8.UseVisualStyleBackColor = True
        '
        'btnEmpFC9
        '
        Me.btnEmpFC9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC9.Location = New System.Drawing.Point(314, 133)
        Me.btnEmpFC9.Name = "btnEmpFC9"
        Me.btnEmpFC9.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC9.TabIndex = 18
        Me.btnEmpFC9.Tag = "9"
        Me.btnEmpFC9.Text = "Font Color"
        Me.btnEmpFC9.UseVisualStyleBackColor = True
        '
        'btnEmpFC10
        '
        Me.btnEmpFC10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC10.Location = New System.Drawing.Point(414, 133)
        Me.btnEmpFC10.Name = "btnEmpFC10"
        Me.btnEmpFC10.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC10.TabIndex = 17
        Me.btnEmpFC10.Tag = "10"
        Me.btnEmpFC10.Text = "Font Color"
        Me.btnEmpFC10.UseVisualStyleBackColor = True
        '
        'btnEmpFC5
        '
        Me.btnEmpFC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC5.Location = New System.Drawing.Point(414, 61)
        Me.btnEmpFC5.Name = "btnEmpFC5"
        Me.btnEmpFC5.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC5.TabIndex = 16
        Me.btnEmpFC5.Tag = "5"
        Me.btnEmpFC5.Text = "Font Color"
        Me.btnEmpFC5.UseVisualStyleBackColor = True
        '
        'btnEmpFC4
        '
        Me.btnEmpFC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC4.Location = New System.Drawing.Point(314, 61)
        Me.btnEmpFC4.Name = "btnEmpFC4"
        Me.btnEmpFC4.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC4.TabIndex = 15
        Me.btnEmpFC4.Tag = "4"
        Me.btnEmpFC4.Text = "Font Color"
        Me.btnEmpFC4.UseVisualStyleBackColor = True
        '
        'btnEmpFC3
        '
        Me.btnEmpFC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC3.Location = New System.Drawing.Point(214, 61)
        Me.btnEmpFC3.Name = "btnEmpFC3"
        Me.btnEmpFC3.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC3.TabIndex = 14
        Me.btnEmpFC3.Tag = "3"
        Me.btnEmpFC3.Text = "Font Color"
        Me.btnEmpFC3.UseVisualStyleBackColor = True
        '
        'btnEmpFC2
        '
        Me.btnEmpFC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC2.Location = New System.Drawing.Point(114, 61)
        Me.btnEmpFC2.Name = "btnEmpFC2"
        Me.btnEmpFC2.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC2.TabIndex = 13
        Me.btnEmpFC2.Tag = "2"
        Me.btnEmpFC2.Text = "Font Color"
        Me.btnEmpFC2.UseVisualStyleBackColor = True
        '
        'btnEmpFC1
        '
        Me.btnEmpFC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpFC1.Location = New System.Drawing.Point(14, 61)
        Me.btnEmpFC1.Name = "btnEmpFC1"
        Me.btnEmpFC1.Size = New System.Drawing.Size(79, 25)
        Me.btnEmpFC1.TabIndex = 12
        Me.btnEmpFC1.Tag = "1"
        Me.btnEmpFC1.Text = "Font Color"
        Me.btnEmpFC1.UseVisualStyleBackColor = True
        '
        'btnEmp10
        '
        Me.btnEmp10.Location = New System.Drawing.Point(414, 102)
        Me.btnEmp10.Name = "btnEmp10"
        Me.btnEmp10.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp10.TabIndex = 11
        Me.btnEmp10.Tag = "10"
        Me.btnEmp10.Text = "Emp/App 10"
        Me.btnEmp10.UseVisualStyleBackColor = True
        '
        'btnEmp9
        '
        Me.btnEmp9.Location = New System.Drawing.Point(314, 102)
        Me.btnEmp9.Name = "btnEmp9"
        Me.btnEmp9.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp9.TabIndex = 10
        Me.btnEmp9.Tag = "9"
        Me.btnEmp9.Text = "Emp/App 9"
        Me.btnEmp9.UseVisualStyleBackColor = True
        '
        'btnEmp8
        '
        Me.btnEmp8.Location = New System.Drawing.Point(214, 102)
        Me.btnEmp8.Name = "btnEmp8"
        Me.btnEmp8.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp8.TabIndex = 9
        Me.btnEmp8.Tag = "8"
        Me.btnEmp8.Text = "Emp/App 8"
        Me.btnEmp8.UseVisualStyleBackColor = True
        '
        'btnEmp7
        '
        Me.btnEmp7.Location = New System.Drawing.Point(114, 102)
        Me.btnEmp7.Name = "btnEmp7"
        Me.btnEmp7.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp7.TabIndex = 8
        Me.btnEmp7.Tag = "7"
        Me.btnEmp7.Text = "Emp/App 7"
        Me.btnEmp7.UseVisualStyleBackColor = True
        '
        'btnEmp6
        '
        Me.btnEmp6.Location = New System.Drawing.Point(14, 102)
        Me.btnEmp6.Name = "btnEmp6"
        Me.btnEmp6.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp6.TabIndex = 7
        Me.btnEmp6.Tag = "6"
        Me.btnEmp6.Text = "Emp/App 6"
        Me.btnEmp6.UseVisualStyleBackColor = True
        '
        'btnEmp5
        '
        Me.btnEmp5.Location = New System.Drawing.Point(414, 30)
        Me.btnEmp5.Name = "btnEmp5"
        Me.btnEmp5.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp5.TabIndex = 6
        Me.btnEmp5.Tag = "5"
        Me.btnEmp5.Text = "Emp/App 5"
        Me.btnEmp5.UseVisualStyleBackColor = True
        '
        'btnEmp4
        '
        Me.btnEmp4.Location = New System.Drawing.Point(314, 30)
        Me.btnEmp4.Name = "btnEmp4"
        Me.btnEmp4.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp4.TabIndex = 5
        Me.btnEmp4.Tag = "4"
        Me.btnEmp4.Text = "Emp/App 4"
        Me.btnEmp4.UseVisualStyleBackColor = True
        '
        'btnEmp3
        '
        Me.btnEmp3.Location = New System.Drawing.Point(214, 30)
        Me.btnEmp3.Name = "btnEmp3"
        Me.btnEmp3.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp3.TabIndex = 4
        Me.btnEmp3.Tag = "3"
        Me.btnEmp3.Text = "Emp/App 3"
        Me.btnEmp3.UseVisualStyleBackColor = True
        '
        'btnEmp2
        '
        Me.btnEmp2.Location = New System.Drawing.Point(114, 30)
        Me.btnEmp2.Name = "btnEmp2"
        Me.btnEmp2.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp2.TabIndex = 3
        Me.btnEmp2.Tag = "2"
        Me.btnEmp2.Text = "Emp/App 2"
        Me.btnEmp2.UseVisualStyleBackColor = True
        '
        'btnEmp1
        '
        Me.btnEmp1.Location = New System.Drawing.Point(14, 30)
        Me.btnEmp1.Name = "btnEmp1"
        Me.btnEmp1.Size = New System.Drawing.Size(79, 25)
        Me.btnEmp1.TabIndex = 2
        Me.btnEmp1.Tag = "1"
        Me.btnEmp1.Text = "Emp/App 1"
        Me.btnEmp1.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(787, 540)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(95, 25)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(903, 540)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblPreview)
        Me.GroupBox3.Controls.Add(Me.btnHighlightForeColor)
        Me.GroupBox3.Controls.Add(Me.btnHighlightBackColor)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 303)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(509, 182)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Choose Employee/Applicant Grid Colors"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(114, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Font Color"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Row Color"
        '
        'lblPreview
        '
        Me.lblPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPreview.Location = New System.Drawing.Point(241, 34)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(245, 34)
        Me.lblPreview.TabIndex = 5
        Me.lblPreview.Text = "Sample Grid Row"
        Me.lblPreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHighlightForeColor
        '
        Me.btnHighlightForeColor.Location = New System.Drawing.Point(114, 43)
        Me.btnHighlightForeColor.Name = "btnHighlightForeColor"
        Me.btnHighlightForeColor.Size = New System.Drawing.Size(79, 25)
        Me.btnHighlightForeColor.TabIndex = 4
        Me.btnHighlightForeColor.Tag = "1"
        Me.btnHighlightForeColor.UseVisualStyleBackColor = True
        '
        'btnHighlightBackColor
        '
        Me.btnHighlightBackColor.Location = New System.Drawing.Point(14, 43)
        Me.btnHighlightBackColor.Name = "btnHighlightBackColor"
        Me.btnHighlightBackColor.Size = New System.Drawing.Size(79, 25)
        Me.btnHighlightBackColor.TabIndex = 3
        Me.btnHighlightBackColor.Tag = "1"
        Me.btnHighlightBackColor.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'optWindows
        '
        Me.optWindows.AutoSize = True
        Me.optWindows.Location = New System.Drawing.Point(310, 108)
        Me.optWindows.Name = "optWindows"
        Me.optWindows.Size = New System.Drawing.Size(101, 17)
        Me.optWindows.TabIndex = 6
        Me.optWindows.TabStop = True
        Me.optWindows.Text = "Windows Colors"
        Me.optWindows.UseVisualStyleBackColor = True
        '
        'optBasic
        '
        Me.optBasic.AutoSize = True
        Me.optBasic.Location = New System.Drawing.Point(421, 108)
        Me.optBasic.Name = "optBasic"
        Me.optBasic.Size = New System.Drawing.Size(83, 17)
        Me.optBasic.TabIndex = 7
        Me.optBasic.TabStop = True
        Me.optBasic.Text = "Basic Colors"
        Me.optBasic.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optMainTreeFontLarge)
        Me.GroupBox4.Controls.Add(Me.optMainTreeFontMedium)
        Me.GroupBox4.Controls.Add(Me.optMainTreeFontStandard)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.chkMainTreeBold)
        Me.GroupBox4.Controls.Add(Me.treeMain)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.btnMainTreeForeColor)
        Me.GroupBox4.Controls.Add(Me.btnMainTreeBackColor)
        Me.GroupBox4.Location = New System.Drawing.Point(533, 17)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(482, 126)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Choose Main Tree Colors"
        '
        'optMainTreeFontLarge
        '
        Me.optMainTreeFontLarge.AutoSize = True
        Me.optMainTreeFontLarge.Location = New System.Drawing.Point(245, 100)
        Me.optMainTreeFontLarge.Name = "optMainTreeFontLarge"
        Me.optMainTreeFontLarge.Size = New System.Drawing.Size(52, 17)
        Me.optMainTreeFontLarge.TabIndex = 18
        Me.optMainTreeFontLarge.TabStop = True
        Me.optMainTreeFontLarge.Text = "Large"
        Me.optMainTreeFontLarge.UseVisualStyleBackColor = True
        '
        'optMainTreeFontMedium
        '
        Me.optMainTreeFontMedium.AutoSize = True
        Me.optMainTreeFontMedium.Location = New System.Drawing.Point(166, 100)
        Me.optMainTreeFontMedium.Name = "optMainTreeFontMedium"
        Me.optMainTreeFontMedium.Size = New System.Drawing.Size(62, 17)
        Me.optMainTreeFontMedium.TabIndex = 17
        Me.optMainTreeFontMedium.TabStop = True
        Me.optMainTreeFontMedium.Text = "Medium"
        Me.optMainTreeFontMedium.UseVisualStyleBackColor = True
        '
        'optMainTreeFontStandard
        '
        Me.optMainTreeFontStandard.AutoSize = True
        Me.optMainTreeFontStandard.Location = New System.Drawing.Point(81, 100)
        Me.optMainTreeFontStandard.Name = "optMainTreeFontStandard"
        Me.optMainTreeFontStandard.Size = New System.Drawing.Size(68, 17)
        Me.optMainTreeFontStandard.TabIndex = 16
        Me.optMainTreeFontStandard.TabStop = True
        Me.optMainTreeFontStandard.Text = "Standard"
        Me.optMainTreeFontStandard.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Font Size:"
        '
        'chkMainTreeBold
        '
        Me.chkMainTreeBold.AutoSize = True
        Me.chkMainTreeBold.Location = New System.Drawing.Point(18, 77)
        Me.chkMainTreeBold.Name = "chkMainTreeBold"
        Me.chkMainTreeBold.Size = New System.Drawing.Size(71, 17)
        Me.chkMainTreeBold.TabIndex = 9
        Me.chkMainTreeBold.Text = "Bold Font"
        Me.chkMainTreeBold.UseVisualStyleBackColor = True
        '
        'treeMain
        '
        Me.treeMain.BackColor = System.Drawing.Color.White
        Me.treeMain.ForeColor = System.Drawing.Color.Black
        Me.treeMain.Location = New System.Drawing.Point(244, 22)
        Me.treeMain.Name = "treeMain"
        TreeNode1.Name = "Node1"
        TreeNode1.Text = "Sample Node"
        TreeNode2.Name = "Node0"
        TreeNode2.Text = "Sample Root"
        Me.treeMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.treeMain.Size = New System.Drawing.Size(216, 67)
        Me.treeMain.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(124, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Font Color"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Background"
        '
        'btnMainTreeForeColor
        '
        Me.btnMainTreeForeColor.Location = New System.Drawing.Point(124, 43)
        Me.btnMainTreeForeColor.Name = "btnMainTreeForeColor"
        Me.btnMainTreeForeColor.Size = New System.Drawing.Size(79, 25)
        Me.btnMainTreeForeColor.TabIndex = 4
        Me.btnMainTreeForeColor.Tag = "1"
        Me.btnMainTreeForeColor.UseVisualStyleBackColor = True
        '
        'btnMainTreeBackColor
        '
        Me.btnMainTreeBackColor.Location = New System.Drawing.Point(18, 43)
        Me.btnMainTreeBackColor.Name = "btnMainTreeBackColor"
        Me.btnMainTreeBackColor.Size = New System.Drawing.Size(79, 25)
        Me.btnMainTreeBackColor.TabIndex = 3
        Me.btnMainTreeBackColor.Tag = "1"
        Me.btnMainTreeBackColor.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optEmpListTreeFontLarge)
        Me.GroupBox5.Controls.Add(Me.optEmpListTreeFontMedium)
        Me.GroupBox5.Controls.Add(Me.optEmpListTreeFontStandard)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.chkEmpListTreeBold)
        Me.GroupBox5.Controls.Add(Me.treeEmpList)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.btnListTreeForeColor)
        Me.GroupBox5.Controls.Add(Me.btnListTreeBackColor)
        Me.GroupBox5.Location = New System.Drawing.Point(533, 149)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(482, 126)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Choose Employee List Editor Tree Colors (Employee Mode Only)"
        '
        'optEmpListTreeFontLarge
        '
        Me.optEmpListTreeFontLarge.AutoSize = True
        Me.optEmpListTreeFontLarge.Location = New System.Drawing.Point(245, 100)
        Me.optEmpListTreeFontLarge.Name = "optEmpListTreeFontLarge"
        Me.optEmpListTreeFontLarge.Size = New System.Drawing.Size(52, 17)
        Me.optEmpListTreeFontLarge.TabIndex = 14
        Me.optEmpListTreeFontLarge.TabStop = True
        Me.optEmpListTreeFontLarge.Text = "Large"
        Me.optEmpListTreeFontLarge.UseVisualStyleBackColor = True
        '
        'optEmpListTreeFontMedium
        '
        Me.optEmpListTreeFontMedium.AutoSize = True
        Me.optEmpListTreeFontMedium.Location = New System.Drawing.Point(166, 100)
        Me.optEmpListTreeFontMedium.Name = "optEmpListTreeFontMedium"
        Me.optEmpListTreeFontMedium.Size = New System.Drawing.Size(62, 17)
        Me.optEmpListTreeFontMedium.TabIndex = 13
        Me.optEmpListTreeFontMedium.TabStop = True
        Me.optEmpListTreeFontMedium.Text = "Medium"
        Me.optEmpListTreeFontMedium.UseVisualStyleBackColor = True
        '
        'optEmpListTreeFontStandard
        '
        Me.optEmpListTreeFontStandard.AutoSize = True
        Me.optEmpListTreeFontStandard.Location = New System.Drawing.Point(81, 100)
        Me.optEmpListTreeFontStandard.Name = "optEmpListTreeFontStandard"
        Me.optEmpListTreeFontStandard.Size = New System.Drawing.Size(68, 17)
        Me.optEmpListTreeFontStandard.TabIndex = 12
        Me.optEmpListTreeFontStandard.TabStop = True
        Me.optEmpListTreeFontStandard.Text = "Standard"
        Me.optEmpListTreeFontStandard.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Font Size:"
        '
        'chkEmpListTreeBold
        '
        Me.chkEmpListTreeBold.AutoSize = True
        Me.chkEmpListTreeBold.Location = New System.Drawing.Point(18, 77)
        Me.chkEmpListTreeBold.Name = "chkEmpListTreeBold"
        Me.chkEmpListTreeBold.Size = New System.Drawing.Size(71, 17)
        Me.chkEmpListTreeBold.TabIndex = 10
        Me.chkEmpListTreeBold.Text = "Bold Font"
        Me.chkEmpListTreeBold.UseVisualStyleBackColor = True
        '
        'treeEmpList
        '
        Me.treeEmpList.BackColor = System.Drawing.Color.White
        Me.treeEmpList.ForeColor = System.Drawing.Color.Black
        Me.treeEmpList.Location = New System.Drawing.Point(244, 22)
        Me.treeEmpList.Name = "treeEmpList"
        TreeNode3.Name = "Node1"
        TreeNode3.Text = "Sample Node"
        TreeNode4.Name = "Node0"
        TreeNode4.Text = "Sample Root"
        Me.treeEmpList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.treeEmpList.Size = New System.Drawing.Size(216, 67)
        Me.treeEmpList.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(124, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Font Color"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Background"
        '
        'btnListTreeForeColor
        '
        Me.btnListTreeForeColor.Location = New System.Drawing.Point(124, 43)
        Me.btnListTreeForeColor.Name = "btnListTreeForeColor"
        Me.btnListTreeForeColor.Size = New System.Drawing.Size(79, 25)
        Me.btnListTreeForeColor.TabIndex = 4
        Me.btnListTreeForeColor.Tag = "1"
        Me.btnListTreeForeColor.UseVisualStyleBackColor = True
        '
        'btnListTreeBackColor
        '
        Me.btnListTreeBackColor.Location = New System.Drawing.Point(18, 43)
        Me.btnListTreeBackColor.Name = "btnListTreeBackColor"
        Me.btnListTreeBackColor.Size = New System.Drawing.Size(79, 25)
        Me.btnListTreeBackColor.TabIndex = 3
        Me.btnListTreeBackColor.Tag = "1"
        Me.btnListTreeBackColor.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblBlinkPreview)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.lblBlinkFrequency)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.trkBlinkFrequency)
        Me.GroupBox6.Controls.Add(Me.chkBlinkTerminated)
        Me.GroupBox6.Location = New System.Drawing.Point(533, 281)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(477, 99)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Terminated Employee Blink Settings (Employee Mode Only)"
        '
        'lblBlinkPreview
        '
        Me.lblBlinkPreview.BackColor = System.Drawing.Color.White
        Me.lblBlinkPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlinkPreview.Location = New System.Drawing.Point(294, 53)
        Me.lblBlinkPreview.Name = "lblBlinkPreview"
        Me.lblBlinkPreview.Size = New System.Drawing.Size(166, 24)
        Me.lblBlinkPreview.TabIndex = 16
        Me.lblBlinkPreview.Text = "Sample Blinking Text"
        Me.lblBlinkPreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(291, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Preview :"
        '
        'lblBlinkFrequency
        '
        Me.lblBlinkFrequency.AutoSize = True
        Me.lblBlinkFrequency.Location = New System.Drawing.Point(246, 59)
        Me.lblBlinkFrequency.Name = "lblBlinkFrequency"
        Me.lblBlinkFrequency.Size = New System.Drawing.Size(13, 13)
        Me.lblBlinkFrequency.TabIndex = 14
        Me.lblBlinkFrequency.Text = "3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Blink Frequency :"
        '
        'trkBlinkFrequency
        '
        Me.trkBlinkFrequency.AutoSize = False
        Me.trkBlinkFrequency.LargeChange = 1
        Me.trkBlinkFrequency.Location = New System.Drawing.Point(104, 48)
        Me.trkBlinkFrequency.Maximum = 5
        Me.trkBlinkFrequency.Minimum = 1
        Me.trkBlinkFrequency.Name = "trkBlinkFrequency"
        Me.trkBlinkFrequency.Size = New System.Drawing.Size(134, 34)
        Me.trkBlinkFrequency.TabIndex = 12
        Me.trkBlinkFrequency.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.trkBlinkFrequency.Value = 1
        '
        'chkBlinkTerminated
        '
        Me.chkBlinkTerminated.AutoSize = True
        Me.chkBlinkTerminated.Location = New System.Drawing.Point(18, 26)
        Me.chkBlinkTerminated.Name = "chkBlinkTerminated"
        Me.chkBlinkTerminated.Size = New System.Drawing.Size(162, 17)
        Me.chkBlinkTerminated.TabIndex = 11
        Me.chkBlinkTerminated.Text = "Blink Termination Information"
        Me.chkBlinkTerminated.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblSampleEmployeeInfo)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.lblIndentation)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.trkIndentation)
        Me.GroupBox7.Controls.Add(Me.chkIndentEmployeeInfo)
        Me.GroupBox7.Location = New System.Drawing.Point(533, 386)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(477, 99)
        Me.GroupBox7.TabIndex = 11
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Employee/Applicant Info Indentation"
        '
        'lblSampleEmployeeInfo
        '
        Me.lblSampleEmployeeInfo.BackColor = System.Drawing.Color.White
        Me.lblSampleEmployeeInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSampleEmployeeInfo.Location = New System.Drawing.Point(18, 62)
        Me.lblSampleEmployeeInfo.Name = "lblSampleEmployeeInfo"
        Me.lblSampleEmployeeInfo.Size = New System.Drawing.Size(442, 24)
        Me.lblSampleEmployeeInfo.TabIndex = 16
        Me.lblSampleEmployeeInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Preview :"
        '
        'lblIndentation
        '
        Me.lblIndentation.AutoSize = True
        Me.lblIndentation.Location = New System.Drawing.Point(436, 28)
        Me.lblIndentation.Name = "lblIndentation"
        Me.lblIndentation.Size = New System.Drawing.Size(13, 13)
        Me.lblIndentation.TabIndex = 14
        Me.lblIndentation.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(231, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Indentation :"
        '
        'trkIndentation
        '
        Me.trkIndentation.AutoSize = False
        Me.trkIndentation.LargeChange = 1
        Me.trkIndentation.Location = New System.Drawing.Point(294, 17)
        Me.trkIndentation.Maximum = 9
        Me.trkIndentation.Minimum = 1
        Me.trkIndentation.Name = "trkIndentation"
        Me.trkIndentation.Size = New System.Drawing.Size(134, 34)
        Me.trkIndentation.TabIndex = 12
        Me.trkIndentation.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.trkIndentation.Value = 1
        '
        'chkIndentEmployeeInfo
        '
        Me.chkIndentEmployeeInfo.AutoSize = True
        Me.chkIndentEmployeeInfo.Location = New System.Drawing.Point(18, 26)
        Me.chkIndentEmployeeInfo.Name = "chkIndentEmployeeInfo"
        Me.chkIndentEmployeeInfo.Size = New System.Drawing.Size(126, 17)
        Me.chkIndentEmployeeInfo.TabIndex = 11
        Me.chkIndentEmployeeInfo.Text = "Indent Employee Info"
        Me.chkIndentEmployeeInfo.UseVisualStyleBackColor = True
        '
        'frmEmployeeSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1018, 577)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.optBasic)
        Me.Controls.Add(Me.optWindows)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployeeSettings"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.trkBlinkFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.trkIndentation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMaxEmployees As System.Windows.Forms.ComboBox
    Friend WithEvents btnEmp1 As System.Windows.Forms.Button
    Friend WithEvents btnEmp3 As System.Windows.Forms.Button
    Friend WithEvents btnEmp2 As System.Windows.Forms.Button
    Friend WithEvents btnEmp10 As System.Windows.Forms.Button
    Friend WithEvents btnEmp9 As System.Windows.Forms.Button
    Friend WithEvents btnEmp8 As System.Windows.Forms.Button
    Friend WithEvents btnEmp7 As System.Windows.Forms.Button
    Friend WithEvents btnEmp6 As System.Windows.Forms.Button
    Friend WithEvents btnEmp5 As System.Windows.Forms.Button
    Friend WithEvents btnEmp4 As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents btnHighlightForeColor As System.Windows.Forms.Button
    Friend WithEvents btnHighlightBackColor As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optBasic As System.Windows.Forms.RadioButton
    Friend WithEvents optWindows As System.Windows.Forms.RadioButton
    Friend WithEvents btnEmpFC5 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC4 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC3 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC2 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC1 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC6 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC7 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC8 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC9 As System.Windows.Forms.Button
    Friend WithEvents btnEmpFC10 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnMainTreeForeColor As System.Windows.Forms.Button
    Friend WithEvents btnMainTreeBackColor As System.Windows.Forms.Button
    Friend WithEvents treeMain As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents treeEmpList As System.Windows.Forms.TreeView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnListTreeForeColor As System.Windows.Forms.Button
    Friend WithEvents btnListTreeBackColor As System.Windows.Forms.Button
    Friend WithEvents chkEmpListTreeBold As System.Windows.Forms.CheckBox
    Friend WithEvents chkMainTreeBold As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBlinkFrequency As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents trkBlinkFrequency As System.Windows.Forms.TrackBar
    Friend WithEvents chkBlinkTerminated As System.Windows.Forms.CheckBox
    Friend WithEvents lblBlinkPreview As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents optEmpListTreeFontLarge As System.Windows.Forms.RadioButton
    Friend WithEvents optEmpListTreeFontMedium As System.Windows.Forms.RadioButton
    Friend WithEvents optEmpListTreeFontStandard As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents optMainTreeFontLarge As System.Windows.Forms.RadioButton
    Friend WithEvents optMainTreeFontMedium As System.Windows.Forms.RadioButton
    Friend WithEvents optMainTreeFontStandard As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSampleEmployeeInfo As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblIndentation As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents trkIndentation As System.Windows.Forms.TrackBar
    Friend WithEvents chkIndentEmployeeInfo As System.Windows.Forms.CheckBox
End Class
