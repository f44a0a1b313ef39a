' Stand-in for the maker's TELTANORSystem framework: the text box with content rules (numeric, alphanumeric,
' money), case enforcement, an editable/read-only look, focus colour and a caption label.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>The content rules shared by the text box and the grid's editing controls.</summary>
    Public Module TextRules
        ''' <summary>True if ch may be typed into text (with the given selection) under spec.</summary>
        Public Function Accepts(ByVal ch As Char, ByVal spec As TELTANORTextSpec, ByVal allowNegative As Boolean,
                                ByVal precision As Integer, ByVal text As String, ByVal selStart As Integer, ByVal selLength As Integer) As Boolean
            If Char.IsControl(ch) Then Return True
            Select Case spec
                Case TELTANORTextSpec.Numeric
                    Return Char.IsDigit(ch)
                Case TELTANORTextSpec.AlphaNumeric
                    Return Char.IsLetterOrDigit(ch) OrElse ch = " "c
                Case TELTANORTextSpec.Money
                    Dim rest As String = If(text, "").Remove(selStart, selLength)
                    If ch = "-"c Then Return allowNegative AndAlso selStart = 0 AndAlso Not rest.Contains("-")
                    If ch = "."c Then Return precision > 0 AndAlso Not rest.Contains(".")
                    If Not Char.IsDigit(ch) Then Return False
                    Dim dot As Integer = rest.IndexOf("."c)
                    ' No more than MoneyPrecision digits after the point.
                    Return dot < 0 OrElse selStart <= dot OrElse rest.Length - dot - 1 < precision
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>Keeps only the characters of s that spec allows (pasted text).</summary>
        Public Function FilterText(ByVal s As String, ByVal spec As TELTANORTextSpec, ByVal allowNegative As Boolean, ByVal precision As Integer) As String
            Dim sb As New System.Text.StringBuilder
            For Each ch As Char In If(s, "")
                If Accepts(ch, spec, allowNegative, precision, sb.ToString, sb.Length, 0) Then sb.Append(ch)
            Next
            Return sb.ToString
        End Function

        ''' <summary>An amount shown with precision decimals, optionally with thousands commas and a dollar sign.</summary>
        Public Function FormatMoney(ByVal s As String, ByVal precision As Integer, ByVal commas As Boolean, ByVal dollar As Boolean, ByVal zeroWhenEmpty As Boolean) As String
            Dim raw As String = If(s, "").Replace("$", "").Replace(",", "").Trim
            Dim d As Decimal
            If raw = "" Then
                If Not zeroWhenEmpty Then Return ""
            ElseIf Not Decimal.TryParse(raw, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d) Then
                Return s
            End If
            Dim result As String = d.ToString(If(commas, "N", "F") & precision, Globalization.CultureInfo.InvariantCulture)
            If dollar Then result = If(d < 0, "-$" & result.Substring(1), "$" & result)
            Return result
        End Function
    End Module

    Public Class TELTANORTextBox
        Inherits TextBox

        Private Const WM_PASTE As Integer = &H302
        Private ReadOnly _caption As CaptionLabelHelper
        Private _editable As Boolean = True
        Private _normalBackColor As Color = SystemColors.Window
        Private _focused As Boolean

        Public Property ContentSpec As TELTANORTextSpec
        Public Property AllowNegativeNumbers As Boolean
        Public Property MoneyPrecision As Short = 2
        Public Property EnforceUpperCase As Boolean
        Public Property EnforceLowerCase As Boolean
        ' Normal case: text is kept as typed.
        Public Property EnforceNormalCase As Boolean
        Public Property BackColorOnFocus As Color = Color.FromArgb(240, 248, 255)
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon
        Public Property StripTabsFromClipboardText As Boolean
        Public Property StripTabsAndNewlinesFromClipboardText As Boolean

        Public Sub New()
            _caption = New CaptionLabelHelper(Me)
        End Sub

#Region "Caption label"
        Public Property AssociateLabel As Label
            Get
                Return _caption.Label
            End Get
            Set(ByVal value As Label)
                _caption.Label = value
            End Set
        End Property
        Public Property HasAssociateLabel As Boolean
            Get
                Return _caption.HasLabel
            End Get
            Set(ByVal value As Boolean)
                _caption.HasLabel = value
            End Set
        End Property
        Public Property AssociateLabelText As String
            Get
                Return _caption.Text
            End Get
            Set(ByVal value As String)
                _caption.Text = value
            End Set
        End Property
        Public Property AssociateLabelAutoSize As Boolean
            Get
                Return _caption.AutoSize
            End Get
            Set(ByVal value As Boolean)
                _caption.AutoSize = value
            End Set
        End Property
        Public Property AssociateLabelHighlightOnFocus As Boolean
            Get
                Return _caption.HighlightOnFocus
            End Get
            Set(ByVal value As Boolean)
                _caption.HighlightOnFocus = value
            End Set
        End Property
        Public Property AssociateLabelPadding As Integer
            Get
                Return _caption.Padding
            End Get
            Set(ByVal value As Integer)
                _caption.Padding = value
            End Set
        End Property
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
            Get
                Return _caption.Position
            End Get
            Set(ByVal value As TELTANORCaptionlabelPosition)
                _caption.Position = value
            End Set
        End Property
#End Region

        ''' <summary>False makes the box read-only and shows it in BackColorOnUnEditable.</summary>
        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(ByVal value As Boolean)
                If value = _editable Then Exit Property
                If _editable Then _normalBackColor = MyBase.BackColor
                _editable = value
                MyBase.ReadOnly = Not value
                MyBase.BackColor = If(value, _normalBackColor, BackColorOnUnEditable)
            End Set
        End Property

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If ChangeBackColorOnFocus AndAlso _editable AndAlso Not _focused Then
                _normalBackColor = MyBase.BackColor
                MyBase.BackColor = BackColorOnFocus
                _focused = True
            End If
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If _focused Then
                MyBase.BackColor = If(_editable, _normalBackColor, BackColorOnUnEditable)
                _focused = False
            End If
            If ContentSpec = TELTANORTextSpec.Money AndAlso Text.Trim <> "" Then Text = FormatAmount(Text)
            MyBase.OnLeave(e)
        End Sub

        ''' <summary>How a money box shows an amount when focus leaves it.</summary>
        Protected Overridable Function FormatAmount(ByVal s As String) As String
            Return TextRules.FormatMoney(s, MoneyPrecision, False, False, False)
        End Function

        Private Function ApplyCase(ByVal s As String) As String
            If EnforceUpperCase Then Return s.ToUpper
            If EnforceLowerCase Then Return s.ToLower
            Return s
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse MyBase.ReadOnly Then Exit Sub
            If Not TextRules.Accepts(e.KeyChar, ContentSpec, AllowNegativeNumbers, MoneyPrecision, Text, SelectionStart, SelectionLength) Then
                e.Handled = True
            Else
                e.KeyChar = ApplyCase(e.KeyChar.ToString)(0)
            End If
        End Sub

        ' Pasted text is stripped of tabs/newlines as asked, filtered by ContentSpec and cased.
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_PASTE AndAlso Not MyBase.ReadOnly AndAlso Clipboard.ContainsText Then
                Dim s As String = Clipboard.GetText
                If StripTabsFromClipboardText OrElse StripTabsAndNewlinesFromClipboardText Then s = s.Replace(vbTab, "")
                If StripTabsAndNewlinesFromClipboardText Then s = s.Replace(vbCr, "").Replace(vbLf, "")
                s = ApplyCase(TextRules.FilterText(s, ContentSpec, AllowNegativeNumbers, MoneyPrecision))
                If MaxLength > 0 Then s = s.Substring(0, Math.Max(0, Math.Min(s.Length, MaxLength - TextLength + SelectionLength)))
                SelectedText = s
                Exit Sub
            End If
            MyBase.WndProc(m)
        End Sub
    End Class

End Namespace

Namespace QSSSystem.GUI.Controls

    ''' <summary>The older name of the framework's text box.</summary>
    Public Class QSSTextBox
        Inherits TELTANORSystem.GUI.Controls.TELTANORTextBox
    End Class

End Namespace
