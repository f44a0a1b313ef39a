' A user control that edits one name-history row: last name, first name, middle initial, type,
' last-used date and comment, plus read-only source and audit labels. Each Emp_ setter writes the
' on-screen control and also keeps a baseline copy, which IsDirty compares against and
' RestoreOldValues writes back. Mode and EditableMode both decide editability through
' SetEditableFields, and a source of "MA" forces no-edit in either setter whatever value is
' passed. Hilight and RestoreBackColor share _BackcolorOrig, where Transparent means nothing is
' saved. Clicks and key presses in the text boxes are re-raised as TextClick and TextKeyPress.
Option Strict On

Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures


Public Class uctlNameHistory

    Public WriteOnly Property CommentFlag() As String
        Set(ByVal value As String)
            ' The comment is required only when the value is exactly "C", so "c" or "C " turn it
            ' off. Until this is set, the field keeps its default of True.
            _CommentRequired = value = "C"
        End Set
    End Property

    Private _ErrorMessage As String = ""
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _ErrorMessage
        End Get
    End Property

    Public ReadOnly Property IsValid() As Boolean
        Get
            ' Reading this property moves focus as a side effect. Only the first blank among last
            ' name, first name and type is reported. The comment check then runs on its own and
            ' can overwrite that message. Example: last name and comment both blank, with a
            ' comment required, gives "Description can not be blank." and focus in txtComment.
            _ErrorMessage = ""
            If txtLastName.Text.Trim = "" Then
                _ErrorMessage = lblLastName.Text + " can not be blank."
                Me.txtLastName.Focus()
            ElseIf txtFirstName.Text.Trim = "" Then
                _ErrorMessage = lblFirstName.Text + " can not be blank."
                Me.txtFirstName.Focus()
            ElseIf cmbType.Text.Trim = "" Then
                _ErrorMessage = lblType.Text + " can not be blank."
                Me.cmbType.Focus()
            End If
            If _CommentRequired Then
                If txtComment.Text.Trim = "" Then
                    _ErrorMessage = "Description can not be blank."
                    Me.txtComment.Focus()
                End If
            End If
            ' The control is valid exactly when no check set a message.
            Return CBool(IIf(_ErrorMessage = "", True, False))
        End Get
    End Property

    Private _IsDirty As Boolean
    Public ReadOnly Property IsDirty() As Boolean
        Get
            ' Each field is compared with the baseline its setter recorded, and the ElseIf chain
            ' stops at the first difference. Source and audit labels are never compared.
            ' Emp_LastUsed must have been set before this is read, because its baseline starts
            ' empty and is parsed as a date.
            _IsDirty = False
            If txtLastName.Text <> _initialLastName Then
                _IsDirty = True
            ElseIf txtFirstName.Text <> _initialFirstName Then
                _IsDirty = True
            ElseIf txtMiddleInitial.Text <> _initialMiddleInitial Then
                _IsDirty = True
            ElseIf cmbType.Text <> _initialType Then
                _IsDirty = True
            ElseIf dtpLastUsed.Value <> Date.Parse(_initialLastUsed) Then
                _IsDirty = True
            ElseIf txtComment.Text <> _initialComment Then
                _IsDirty = True
            End If
            Return _IsDirty
        End Get
    End Property

    Public Property RecordNumber() As String
        Get
            ' This is shown on screen and is separate from Emp_RecordNumber, which is held only in
            ' a field.
            Return lblRecNo.Text
        End Get
        Set(ByVal value As String)
            lblRecNo.Text = value
        End Set
    End Property
    Private _IsSaved As Boolean

    ''' <summary>
    ''' Mode and EditableMode share this value. While it is TELTANOR_NO_EDIT, setting EditableMode
    ''' stores the flag but leaves the fields untouched.
    ''' </summary>
    Private _MyMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE

    Public Property HiColor() As System.Drawing.Color
        Get
            Return _HiColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _HiColor = value
        End Set
    End Property

    Public Property BackColorHeader() As System.Drawing.Color
        Get
            Return pnlColumnHeader.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            pnlColumnHeader.BackColor = value
        End Set
    End Property

    Public Property ForeColorHeader() As System.Drawing.Color
        Get
            Return Me.lblLastName.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Dim ctrl As Control
            ' Only the direct children of the header panel are visited.
            For Each ctrl In pnlColumnHeader.Controls
                ' Only controls whose type is exactly TELTANORLabel are recoloured. Derived types
                ' are skipped.
                If ctrl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORLabel) Then
                    CType(ctrl, TELTANORSystem.GUI.Controls.TELTANORLabel).ForeColor = value
                End If
            Next

        End Set
    End Property

    Public Property ShowHeader() As Boolean
        Get
            Return pnlColumnHeader.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlColumnHeader.Visible = value
            If pnlColumnHeader.Visible Then
                ' The height is 79 plus or minus the header height. With a 20-pixel header,
                ' showing gives 99 and hiding gives 59.
                Me.Height = 79 + pnlColumnHeader.Height
            Else
                Me.Height = 79 - pnlColumnHeader.Height
            End If
            Me.PerformAutoScale()
        End Set
    End Property

    Public Property EditableMode() As Boolean
        Get
            Return _EditableMode
        End Get
        Set(ByVal value As Boolean)
            ' When the source is "MA" the fields are locked, and the passed value is discarded
            ' without updating _EditableMode.
            If lblSource.Text.Trim = "MA" Then
                _MyMode = TELTANOREnumerations.DATA_FORM_MODE.TELTANOR_NO_EDIT
                SetEditableFields(False, Me.txtLastName.BackColorOnUnEditable)
                Exit Property
            End If
            _EditableMode = value
            If _EditableMode Then
                ' In no-edit mode the flag is only remembered. A later Mode change to another
                ' value applies it.
                If _MyMode <> TELTANOREnumerations.DATA_FORM_MODE.TELTANOR_NO_EDIT Then
                    SetEditableFields(True, Color.White)
                End If
            Else
                If _MyMode <> TELTANOREnumerations.DATA_FORM_MODE.TELTANOR_NO_EDIT Then
                    SetEditableFields(False, Me.txtLastName.BackColorOnFocus)
                End If
            End If
        End Set
    End Property

    Private _EditableMode As Boolean = False

    Public Property Mode() As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _MyMode
        End Get
        Set(ByVal value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
            If lblSource.Text.Trim = "MA" Then
                _MyMode = TELTANOREnumerations.DATA_FORM_MODE.TELTANOR_NO_EDIT
                SetEditableFields(False, Me.txtLastName.BackColorOnUnEditable)
                Exit Property
            End If
            ' The mode is stored before the fields are restyled. White means editable, the
            ' BackColorOnFocus colour means read-only in an editable mode, and
            ' BackColorOnUnEditable means no-edit.
            _MyMode = value
            If value = TELTANOREnumerations.DATA_FORM_MODE.TELTANOR_NO_EDIT Then
                SetEditableFields(False, Me.txtLastName.BackColorOnUnEditable)
            ElseIf _EditableMode = True Then
                SetEditableFields(True, Color.White)
            Else
                SetEditableFields(False, Me.txtLastName.BackColorOnFocus)
            End If
        End Set
    End Property
    Private _CurrentEmployee As Employee
    Public WriteOnly Property CurrentEmployee() As Employee
        Set(ByVal value As Employee)
            _CurrentEmployee = value
        End Set
    End Property
    Private _RecordNumberInternal As String

    Public Property Emp_RecordNumber() As String
        Get
            Return _RecordNumberInternal
        End Get
        Set(ByVal value As String)
            _RecordNumberInternal = value
        End Set
    End Property

    Public Property Emp_LastName() As String
        Get
            Return txtLastName.Text
        End Get
        Set(ByVal value As String)
            txtLastName.Text = value
            _initialLastName = value
        End Set
    End Property

    Public ReadOnly Property Emp_OldLastName() As String
        Get
            Return _initialLastName
        End Get
    End Property

    Public Property Emp_FirstName() As String
        Get
            Return txtFirstName.Text
        End Get
        Set(ByVal value As String)
            txtFirstName.Text = value
            _initialFirstName = value
        End Set
    End Property
    Public ReadOnly Property Emp_OldFirstName() As String
        Get
            Return _initialFirstName
        End Get
    End Property

    Public Property Emp_MiddleInitial() As String
        Get
            Return txtMiddleInitial.Text
        End Get
        Set(ByVal value As String)
            txtMiddleInitial.Text = value
            _initialMiddleInitial = value
        End Set
    End Property
    Public ReadOnly Property Emp_OldMiddleInitial() As String
        Get
            Return _initialMiddleInitial
        End Get
    End Property

    Public Property Emp_Type() As String
        Get
            Return cmbType.Text
        End Get
        Set(ByVal value As String)
            cmbType.Text = value
            _initialType = value
        End Set
    End Property

    Public Property Emp_LastUsed() As String
        Get
            Return dtpLastUsed.Value.ToString
        End Get
        Set(ByVal value As String)
            ' When isZeroDate accepts the value, the picker is cleared and the baseline becomes
            ' the picker's ZERO_DATE text instead of the original string. IsDirty and
            ' RestoreOldValues then parse that date.
            If isZeroDate(value) Then
                value = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE.ToString
                dtpLastUsed.Text = ""
                dtpLastUsed.ClearDate()
            Else
                dtpLastUsed.Value = Date.Parse(value)
            End If
            _initialLastUsed = value
        End Set
    End Property

    ''' <summary>
    ''' These baselines change only through the matching Emp_ setters. RestoreOldValues and
    ''' ClearFields leave them as they are.
    ''' </summary>
    Private _initialLastName As String = ""
    Private _initialFirstName As String = ""
    Private _initialMiddleInitial As String = ""
    Private _initialType As String = ""
    Private _initialLastUsed As String = ""
    Private _initialSource As String = ""
    Private _initialAuditID As String = ""
    Private _initialAuditDate As String = ""
    Private _initialAuditTime As String = ""
    Private _initialComment As String = ""

    Public Property Emp_Source() As String
        Get
            Return lblSource.Text
        End Get
        Set(ByVal value As String)
            ' The label is written before Mode is set, because the Mode setter reads lblSource to
            ' detect "MA".
            lblSource.Text = value
            _initialSource = value
            ' Any source other than "MA" switches the mode to TELTANOR_EXISTING, which re-applies
            ' editability from the stored EditableMode flag.
            If value = "MA" Then
                Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.TELTANOR_NO_EDIT
            Else
                Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.TELTANOR_EXISTING
            End If
        End Set
    End Property

    Public Property Emp_AuditID() As String
        Get
            Return lblAuditID.Text
        End Get
        Set(ByVal value As String)
            lblAuditID.Text = value
            _initialAuditID = value
        End Set
    End Property

    Public Property Emp_AuditDate() As String
        Get
            Return lblAuditDate.Text
        End Get
        Set(ByVal value As String)
            lblAuditDate.Text = value
            _initialAuditDate = value
        End Set
    End Property

    Public Property Emp_AuditTime() As String
        Get
            Return lblAuditTime.Text
        End Get
        Set(ByVal value As String)
            lblAuditTime.Text = value
            _initialAuditTime = value
        End Set
    End Property

    Public Property Emp_Comment() As String
        Get
            Return txtComment.Text
        End Get
        Set(ByVal value As String)
            txtComment.Text = value
            _initialComment = value
        End Set
    End Property

    '****************************************
    'set the editable fields in the control
    'then it sets the background colors to
    'the appropriate colors.
    '
    'cmbType is readonly or editable

    Private Sub SetEditableFields(ByVal editable As Boolean, ByVal backcolor As Color)
        ' Every editable input gets the same editability and, at the end, the same back colour.
        ' The combo is also refilled.
        txtLastName.Editable = editable
        txtFirstName.Editable = editable
        txtMiddleInitial.Editable = editable
        txtComment.Editable = editable
        cmbType.Editable = editable

        ' Clearing before adding keeps the list at exactly "C" and "A" across repeated calls. The
        ' current text is saved first and put back afterwards.
        If cmbType.Editable Then
            Dim s As String = cmbType.Text
            cmbType.Clear()
            cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            cmbType.AddItem("C")
            cmbType.AddItem("A")
            cmbType.Text = s
        End If

        dtpLastUsed.Editable = editable
        ' An editable picker gets the bordered style, and a read-only one gets the other style.
        If dtpLastUsed.Editable Then
            dtpLastUsed.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANOR_BORDER
        Else
            dtpLastUsed.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANOR_CHILESS
        End If
        txtLastName.BackColor = backcolor
        txtFirstName.BackColor = backcolor
        txtMiddleInitial.BackColor = backcolor
        txtComment.BackColor = backcolor
        cmbType.BackColor = backcolor
        dtpLastUsed.BackColor = backcolor
    End Sub

    Public Sub RestoreOldValues()
        ' This writes every baseline, including the source and audit labels, back to the screen.
        ' lblSource is set directly, so Mode is not re-evaluated here.
        txtLastName.Text = _initialLastName
        txtFirstName.Text = _initialFirstName
        txtMiddleInitial.Text = _initialMiddleInitial
        cmbType.Text = _initialType
        dtpLastUsed.Value = Date.Parse(_initialLastUsed)
        lblSource.Text = _initialSource
        lblAuditID.Text = _initialAuditID
        lblAuditDate.Text = _initialAuditDate
        lblAuditTime.Text = _initialAuditTime
        txtComment.Text = _initialComment
    End Sub
    Public Sub ClearFields()
        ' Only the displayed values are blanked. The baselines remain, so IsDirty reports a change
        ' afterwards whenever a baseline was non-empty.
        txtLastName.Text = ""
        txtFirstName.Text = ""
        txtMiddleInitial.Text = ""
        cmbType.Text = ""
        dtpLastUsed.Text = ""
        lblSource.Text = ""
        lblAuditID.Text = ""
        lblAuditDate.Text = ""
        lblAuditTime.Text = ""
        txtComment.Text = ""
    End Sub
    ''' <summary>
    ''' Transparent acts as the marker for "no colour saved". RestoreBackColor resets it to that
    ''' marker after restoring.
    ''' </summary>
    Private _BackcolorOrig As Color = Color.Transparent
    Public Sub RestoreBackColor()
        If _BackcolorOrig <> Color.Transparent Then
            Me.BackColor = _BackcolorOrig
            _BackcolorOrig = Color.Transparent
        End If
    End Sub

    Private _HiColor As Color = Color.YellowGreen
    Public Sub Hilight()
        ' The original colour is saved only by the first Hilight after a restore, so repeated
        ' calls never store the highlight colour as the original.
        If _BackcolorOrig = Color.Transparent Then
            _BackcolorOrig = Me.BackColor
        End If
        Me.BackColor = _HiColor
        ' When editable with nothing focused, focus starts at the last name. Otherwise the focused
        ' control is refocused, and its text is selected if it is a TELTANORTextBox.
        If _EditableMode And Me.ActiveControl Is Nothing Then
            txtLastName.Focus()
            txtLastName.SelectAll()
        ElseIf Me.ActiveControl IsNot Nothing Then
            Me.ActiveControl.Focus()
            If Me.ActiveControl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORTextBox) Then
                CType(Me.ActiveControl, System.Windows.Forms.TextBox).SelectAll()
            End If
        End If
    End Sub

    Private _CommentRequired As Boolean = True

#Region "Events for Text Fields"
    Public Event TextClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event TextKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
#End Region

    ' Function-Event pairs

    Private Sub uctlNameHistory_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' With no active child, entry goes to the last name with its text selected. Otherwise any
        ' TextBox that is already active has its text selected.
        If Me.ActiveControl Is Nothing Then
            Me.txtLastName.Focus()
            Me.txtLastName.SelectAll()
        ElseIf TypeOf Me.ActiveControl Is TextBox Then
            CType(Me.ActiveControl, TextBox).SelectAll()
        End If
    End Sub

   
    Private _Backcolor As Color
    Private Sub uctlNameHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _Backcolor = Me.BackColor
    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.Click, txtFirstName.Click, txtLastName.Click, txtMiddleInitial.Click
        ' The user control itself is passed as sender, so handlers cannot tell which text box was
        ' clicked. TextKeyPress, in contrast, passes the inner text box.
        RaiseEvent TextClick(Me, e)
    End Sub

    Private Sub cmbType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.Click

    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComment.KeyPress, txtFirstName.KeyPress, txtLastName.KeyPress, txtMiddleInitial.KeyPress
        RaiseEvent TextKeyPress(sender, e)
    End Sub

End Class
