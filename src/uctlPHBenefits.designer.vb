<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlPHBenefits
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BenDetailGroup = New System.Windows.Forms.GroupBox()
        Me.qcmdPin = New TELTANORSystem.GUI.Controls.TELTANORCommandButton()
        Me.qgrdDetail = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.qgrdSummary = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.BenDetailGroup.SuspendLayout()
        CType(Me.qgrdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qgrdSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Benefit Summary:"
        '
        'BenDetailGroup
        '
        Me.BenDetailGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BenDetailGroup.Controls.Add(Me.qcmdPin)
        Me.BenDetailGroup.Controls.Add(Me.qgrdDetail)
        Me.BenDetailGroup.Location = New System.Drawing.Point(31, 149)
        Me.BenDetailGroup.Name = "BenDetailGroup"
        Me.BenDetailGroup.Size = New System.Drawing.Size(837, 169)
        Me.BenDetailGroup.TabIndex = 3
        Me.BenDetailGroup.TabStop = False
        Me.BenDetailGroup.Text = "Benefit Detail"
        '
        'qcmdPin
        '
        Me.qcmdPin.DisabledImage = Nothing
        Me.qcmdPin.DisabledImageFileName = Nothing
        Me.qcmdPin.EnabledImage = Nothing
        Me.qcmdPin.EnabledImageFileName = Nothing
        Me.qcmdPin.FlatAppearance.BorderSize = 0
        Me.qcmdPin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.qcmdPin.HighlightColor = System.Drawing.Color.Blue
        Me.qcmdPin.HighlightOnMouseHover = True
        Me.qcmdPin.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.qcmdPin.HighlightRectOffset = 5
        Me.qcmdPin.HighlightWidth = 1.0!
        Me.qcmdPin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qcmdPin.Location = New System.Drawing.Point(11, 19)
        Me.qcmdPin.Name = "qcmdPin"
        Me.qcmdPin.Size = New System.Drawing.Size(47, 40)
        Me.qcmdPin.TabIndex = 1
        Me.qcmdPin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qcmdPin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.qcmdPin.UseVisualStyleBackColor = True
        '
        'qgrdDetail
        '
        Me.qgrdDetail.AllowAddNew = True
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.qgrdDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.qgrdDetail.ChangeCellOnRightClick = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.qgrdDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdDetail.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.OnlySpecifiedColumns
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdDetail.DefaultCellStyle = DataGridViewCellStyle9
        Me.qgrdDetail.Editable = False
        Me.qgrdDetail.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgrdDetail.FileSaveLocation = Nothing
        Me.qgrdDetail.GlobalGLDSYSDistrict = Nothing
        Me.qgrdDetail.GridBold = False
        Me.qgrdDetail.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdDetail.GrowingCombo = False
        Me.qgrdDetail.HeaderBold = False
        Me.qgrdDetail.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdDetail.ImportBypassRowsWithDuplicateData = False
        Me.qgrdDetail.ImportColumns = CType(0, Short)
        Me.qgrdDetail.ImportMaximumRows = CType(10000, Long)
        Me.qgrdDetail.InterceptTabs = True
        Me.qgrdDetail.JustCalculateNoOfPages = False
        Me.qgrdDetail.Location = New System.Drawing.Point(6, 65)
        Me.qgrdDetail.Name = "qgrdDetail"
        Me.qgrdDetail.Persistence = False
        Me.qgrdDetail.RowHeight = 22
        Me.qgrdDetail.Size = New System.Drawing.Size(825, 100)
        Me.qgrdDetail.SmartCombo = False
        Me.qgrdDetail.TabIndex = 0
        Me.qgrdDetail.WordWrap = True
        '
        'qgrdSummary
        '
        Me.qgrdSummary.AllowAddNew = True
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdSummary.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.qgrdSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdSummary.ChangeCellOnRightClick = False
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdSummary.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.qgrdSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdSummary.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.OnlySpecifiedColumns
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdSummary.DefaultCellStyle = DataGridViewCellStyle12
        Me.qgrdSummary.Editable = False
        Me.qgrdSummary.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgrdSummary.FileSaveLocation = Nothing
        Me.qgrdSummary.GlobalGLDSYSDistrict = Nothing
        Me.qgrdSummary.GridBold = False
        Me.qgrdSummary.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdSummary.GrowingCombo = False
        Me.qgrdSummary.HeaderBold = False
        Me.qgrdSummary.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdSummary.ImportBypassRowsWithDuplicateData = False
        Me.qgrdSummary.ImportColumns = CType(0, Short)
        Me.qgrdSummary.ImportMaximumRows = CType(10000, Long)
        Me.qgrdSummary.InterceptTabs = True
        Me.qgrdSummary.JustCalculateNoOfPages = False
        Me.qgrdSummary.Location = New System.Drawing.Point(31, 40)
        Me.qgrdSummary.Name = "qgrdSummary"
        Me.qgrdSummary.Persistence = False
        Me.qgrdSummary.RowHeight = 22
        Me.qgrdSummary.Size = New System.Drawing.Size(825, 90)
        Me.qgrdSummary.SmartCombo = False
        Me.qgrdSummary.TabIndex = 0
        Me.qgrdSummary.WordWrap = True
        '
        'uctlPHBenefits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BenDetailGroup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.qgrdSummary)
        Me.Name = "uctlPHBenefits"
        Me.Size = New System.Drawing.Size(879, 398)
        Me.BenDetailGroup.ResumeLayout(False)
        CType(Me.qgrdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.qgrdSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents qgrdSummary As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BenDetailGroup As System.Windows.Forms.GroupBox
    Friend WithEvents qgrdDetail As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qcmdPin As TELTANORSystem.GUI.Controls.TELTANORCommandButton
End Class
