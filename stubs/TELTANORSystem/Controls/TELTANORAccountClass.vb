' Stand-in for the maker's TELTANORSystem framework: the segmented account-class entry. A district's
' account number is made of FldCount fields, each FldLen(i) characters (digits only when FldNumeric(i)),
' shown with FldDelimiter(i) after each field but the last. ClipText is the bare (unformatted) number.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    Public Class TELTANORAccountClass
        Inherits TELTANORComboBox

        Private Const MaxFields As Integer = 32
        Private _fldCount As Integer
        Private ReadOnly _len(MaxFields) As Integer
        Private ReadOnly _delim(MaxFields) As Char
        Private ReadOnly _numeric(MaxFields) As Boolean
        Private ReadOnly _fill(MaxFields) As Char
        Private _pseudo As Boolean
        Private _lastClip As String = ""
        Private _normalBackColor As Color

        Public Property AcctTitle As String
        ' Lets the user ask for the account look-up (F2 raises RequestLookUp).
        Public Property AllowLookUp As Boolean
        ' Drop-down list of recent accounts.
        Public Property AllowDropList As Boolean
        ' Lets the user switch to a free-form (pseudo) account with ToggleAccountMode.
        Public Property AllowPseudo As Boolean
        ' "?" may be typed in numeric fields as a wildcard.
        Public Property AllowQuestionMark As Boolean
        Public Property AllowQuestionMarksHistory As Boolean
        ' Name of the list the look-up and history use.
        Public Property DataName As String
        ' Shown in empty positions of a field.
        Public Property PromptChar As Char = "_"c
        Public Property FldPresetAllFields As String
        Public Property HeaderToolTip As String
        Public Property BackColorOnFocus As Color = Color.FromArgb(240, 248, 255)
        Public Property ChangeBackColorOnFocus As Boolean

        Public Event RequestLookUp(ByVal sender As Object, ByVal e As EventArgs)
        Public Shadows Event ValueMemberChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Property FldCount As Integer
            Get
                Return _fldCount
            End Get
            Set(ByVal value As Integer)
                _fldCount = Math.Max(0, Math.Min(value, MaxFields))
            End Set
        End Property

        Public Property FldLen(ByVal i As Integer) As Integer
            Get
                Return _len(i)
            End Get
            Set(ByVal value As Integer)
                _len(i) = value
            End Set
        End Property

        Public Property FldDelimiter(ByVal i As Integer) As Char
            Get
                Return _delim(i)
            End Get
            Set(ByVal value As Char)
                _delim(i) = value
            End Set
        End Property

        Public Property FldNumeric(ByVal i As Integer) As Boolean
            Get
                Return _numeric(i)
            End Get
            Set(ByVal value As Boolean)
                _numeric(i) = value
            End Set
        End Property

        Public Property FldDefaultFillChar(ByVal i As Integer) As Char
            Get
                Return _fill(i)
            End Get
            Set(ByVal value As Char)
                _fill(i) = value
            End Set
        End Property

        ''' <summary>Forgets the field layout.</summary>
        Public Sub ClearAcctInfo()
            _fldCount = 0
            Array.Clear(_len, 0, _len.Length) : Array.Clear(_delim, 0, _delim.Length)
            Array.Clear(_numeric, 0, _numeric.Length) : Array.Clear(_fill, 0, _fill.Length)
            FldPresetAllFields = ""
        End Sub

        ''' <summary>The total length of the bare number.</summary>
        Public ReadOnly Property AccountLength As Integer
            Get
                Dim n As Integer = 0
                For i As Integer = 0 To _fldCount - 1
                    n += _len(i)
                Next
                Return n
            End Get
        End Property

        Private Function HasDelimiter(ByVal i As Integer) As Boolean
            Return i < _fldCount - 1 AndAlso _delim(i) <> ChrW(0)
        End Function

        ''' <summary>Applies the layout: the text length limit, the drop-down style and the preset text.</summary>
        Public Sub Setup()
            Dim total As Integer = AccountLength
            For i As Integer = 0 To _fldCount - 1
                If HasDelimiter(i) Then total += 1
            Next
            If DropDownStyle = ComboBoxStyle.DropDownList Then DropDownStyle = ComboBoxStyle.DropDown
            If _fldCount > 0 AndAlso Not _pseudo Then MaxLength = total
            If Not String.IsNullOrEmpty(FldPresetAllFields) AndAlso FldPresetAllFields.Trim <> "" Then ClipText = FldPresetAllFields
        End Sub

        ''' <summary>A bare number shown with the field delimiters. Short numbers are padded with spaces.</summary>
        Public Function FormatAcct(ByVal raw As String) As String
            If _fldCount = 0 OrElse _pseudo Then Return raw
            raw = If(raw, "").PadRight(AccountLength)
            Dim sb As New System.Text.StringBuilder, pos As Integer = 0
            For i As Integer = 0 To _fldCount - 1
                sb.Append(raw.Substring(pos, _len(i)))
                pos += _len(i)
                If HasDelimiter(i) Then sb.Append(_delim(i))
            Next
            Return sb.ToString
        End Function

        ''' <summary>The bare number in text, which may be formatted (with delimiters) or bare already.</summary>
        Private Function Unformat(ByVal s As String) As String
            If _fldCount = 0 OrElse _pseudo Then Return If(s, "")
            s = If(s, "")
            Dim sb As New System.Text.StringBuilder, pos As Integer = 0
            For i As Integer = 0 To _fldCount - 1
                Dim fld As String = ""
                Do While pos < s.Length AndAlso fld.Length < _len(i) AndAlso Not (HasDelimiter(i) AndAlso s(pos) = _delim(i))
                    fld &= s(pos)
                    pos += 1
                Loop
                If HasDelimiter(i) AndAlso pos < s.Length AndAlso s(pos) = _delim(i) Then pos += 1
                sb.Append(fld.Replace(PromptChar, " "c).PadRight(_len(i)))
            Next
            Return sb.ToString.TrimEnd
        End Function

        ''' <summary>The bare account number (no delimiters). Setting it (bare or formatted, as the look-up returns it) shows it formatted.</summary>
        Public Property ClipText As String
            Get
                Return Unformat(Text)
            End Get
            Set(ByVal value As String)
                Text = If(String.IsNullOrEmpty(value), "", FormatAcct(Unformat(value)))
            End Set
        End Property

        ''' <summary>The account as shown, with delimiters.</summary>
        Public Property FormattedText As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        ''' <summary>Takes an account, formatted or bare, and shows it formatted.</summary>
        Public WriteOnly Property SetAccountText As String
            Set(ByVal value As String)
                ClipText = Unformat(value)
            End Set
        End Property

        Public Function GetAccountText() As String
            Return Text
        End Function

        ''' <summary>Fills the drop-down list with the given (formatted) accounts.</summary>
        Public Sub LoadList(ByVal accounts As String())
            Items.Clear()
            For Each a As String In accounts
                AddItem(a)
            Next
        End Sub

        Public Property PseudoMode As Boolean
            Get
                Return _pseudo
            End Get
            Set(ByVal value As Boolean)
                If value = _pseudo Then Exit Property
                ToggleAccountMode()
            End Set
        End Property

        ''' <summary>Switches between the segmented account and a free-form (pseudo) account; the bare number is kept.</summary>
        Public Sub ToggleAccountMode()
            Dim clip As String = ClipText
            _pseudo = Not _pseudo
            MaxLength = 0
            If Not _pseudo Then Setup()
            ClipText = clip
        End Sub

        Public Property SelStart As Integer
            Get
                Return SelectionStart
            End Get
            Set(ByVal value As Integer)
                SelectionStart = value
            End Set
        End Property

        Public Property SelLength As Integer
            Get
                Return SelectionLength
            End Get
            Set(ByVal value As Integer)
                SelectionLength = value
            End Set
        End Property

        ''' <summary>The field the caret is in (-1 in pseudo mode or without a layout).</summary>
        Private Function FieldAt(ByVal caret As Integer) As Integer
            If _pseudo OrElse _fldCount = 0 Then Return -1
            Dim pos As Integer = 0
            For i As Integer = 0 To _fldCount - 1
                pos += _len(i)
                If caret < pos Then Return i
                If HasDelimiter(i) Then
                    pos += 1
                    If caret < pos Then Return i + 1
                End If
            Next
            Return _fldCount - 1
        End Function

        ' Numeric fields take digits only ("?" too when AllowQuestionMark); other fields take letters and digits.
        ' Typing a field's delimiter or filling a field moves to the next one.
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Exit Sub
            Dim f As Integer = FieldAt(SelectionStart)
            If f < 0 Then Exit Sub
            If HasDelimiter(f) AndAlso e.KeyChar = _delim(f) Then Exit Sub
            Dim ok As Boolean = If(_numeric(f), Char.IsDigit(e.KeyChar), Char.IsLetterOrDigit(e.KeyChar) OrElse e.KeyChar = " "c)
            If e.KeyChar = "?"c AndAlso AllowQuestionMark Then ok = True
            If Not ok Then e.Handled = True : Exit Sub
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.F2 AndAlso AllowLookUp Then
                RaiseEvent RequestLookUp(Me, EventArgs.Empty)
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Dim clip As String = ClipText
            If clip <> _lastClip Then
                _lastClip = clip
                RaiseEvent ValueMemberChanged(Me, EventArgs.Empty)
            End If
        End Sub

        ' Leaving the box shows what was typed in the account format.
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If Not _pseudo AndAlso _fldCount > 0 AndAlso Text <> "" Then Text = FormatAcct(ClipText)
            If ChangeBackColorOnFocus AndAlso Not _normalBackColor.IsEmpty Then BackColor = _normalBackColor
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If ChangeBackColorOnFocus AndAlso Editable Then
                _normalBackColor = BackColor
                BackColor = BackColorOnFocus
            End If
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
            MyBase.OnDropDown(e)
            If Not AllowDropList AndAlso Items.Count = 0 Then DroppedDown = False
        End Sub
    End Class

    ''' <summary>The account-class entry as a grid editing control.</summary>
    Public Class TELTANORAccountClassEditingControl
        Inherits TELTANORAccountClass
        Implements IDataGridViewEditingControl

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                SetAccountText = Convert.ToString(value)
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.IBeam
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Text
        End Function

        Public Sub ApplyCellStyleToEditingControl(ByVal style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = style.Font
        End Sub

        Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.Delete, Keys.F2 : Return True
                Case Else : Return Not dataGridViewWantsInputKey
            End Select
        End Function

        Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If EditingControlDataGridView IsNot Nothing AndAlso Focused Then
                EditingControlValueChanged = True
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
            End If
        End Sub
    End Class

End Namespace
