<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlTime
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
        Me.cboHour = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboMin = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.cboAMPM = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.SuspendLayout()
        '
        'cboHour
        '
        Me.cboHour.AssociateLabel = Nothing
        Me.cboHour.AssociateLabelAutoSize = False
        Me.cboHour.AssociateLabelHighlightOnFocus = False
        Me.cboHour.AssociateLabelPadding = 0
        Me.cboHour.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CaptionLabelPositionAuto
        Me.cboHour.AssociateLabelText = Nothing
        Me.cboHour.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboHour.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHour.BackColor = System.Drawing.Color.White
        Me.cboHour.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHour.DropDownWidth = 40
        Me.cboHour.Editable = True
        Me.cboHour.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHour.FormattingEnabled = True
        Me.cboHour.GrowOnGotFocus = False
        Me.cboHour.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.GrowDown
        Me.cboHour.HasAssociateLabel = False
        Me.cboHour.IsMasterFile = False
        Me.cboHour.Location = New System.Drawing.Point(0, 0)
        Me.cboHour.Name = "cboHour"
        Me.cboHour.Size = New System.Drawing.Size(40, 23)
        Me.cboHour.TabIndex = 0
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(46, 4)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel6.TabIndex = 207
        Me.TeltanorLabel6.Tag = ""
        Me.TeltanorLabel6.Text = ":"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'cboMin
        '
        Me.cboMin.AssociateLabel = Nothing
        Me.cboMin.AssociateLabelAutoSize = False
        Me.cboMin.AssociateLabelHighlightOnFocus = False
        Me.cboMin.AssociateLabelPadding = 0
        Me.cboMin.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CaptionLabelPositionAuto
        Me.cboMin.AssociateLabelText = Nothing
        Me.cboMin.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboMin.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMin.BackColor = System.Drawing.Color.White
        Me.cboMin.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMin.DropDownWidth = 40
        Me.cboMin.Editable = True
        Me.cboMin.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMin.FormattingEnabled = True
        Me.cboMin.GrowOnGotFocus = False
        Me.cboMin.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.GrowDown
        Me.cboMin.HasAssociateLabel = False
        Me.cboMin.IsMasterFile = False
        Me.cboMin.Location = New System.Drawing.Point(62, 0)
        Me.cboMin.Name = "cboMin"
        Me.cboMin.Size = New System.Drawing.Size(40, 23)
        Me.cboMin.TabIndex = 1
        '
        'cboAMPM
        '
        Me.cboAMPM.AssociateLabel = Nothing
        Me.cboAMPM.AssociateLabelAutoSize = False
        Me.cboAMPM.AssociateLabelHighlightOnFocus = False
        Me.cboAMPM.AssociateLabelPadding = 0
        Me.cboAMPM.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.CaptionLabelPositionAuto
        Me.cboAMPM.AssociateLabelText = Nothing
        Me.cboAMPM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboAMPM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAMPM.BackColor = System.Drawing.Color.White
        Me.cboAMPM.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboAMPM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAMPM.DropDownWidth = 40
        Me.cboAMPM.Editable = True
        Me.cboAMPM.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAMPM.FormattingEnabled = True
        Me.cboAMPM.GrowOnGotFocus = False
        Me.cboAMPM.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.GrowDown
        Me.cboAMPM.HasAssociateLabel = False
        Me.cboAMPM.IsMasterFile = False
        Me.cboAMPM.Location = New System.Drawing.Point(108, 0)
        Me.cboAMPM.Name = "cboAMPM"
        Me.cboAMPM.Size = New System.Drawing.Size(40, 23)
        Me.cboAMPM.TabIndex = 2
        '
        'uctlTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboAMPM)
        Me.Controls.Add(Me.cboMin)
        Me.Controls.Add(Me.cboHour)
        Me.Controls.Add(Me.TeltanorLabel6)
        Me.Name = "uctlTime"
        Me.Size = New System.Drawing.Size(150, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboHour As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cboMin As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents cboAMPM As TELTANORSystem.GUI.Controls.TELTANORComboBox

End Class
