' Stand-in for the maker's TELTANORSystem framework: label, check box, panel, command button, combo box and
' the list item the combo boxes hold.
Imports System.Drawing.Drawing2D
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls.SharedClasses

    ''' <summary>A combo-box entry: the object shown and an optional tag carried with it.</summary>
    Public Class TELTANORListItem
        Public Property ListItemObject As Object
        Public Property ListItemTag As Object
        Public Property HasTag As Boolean

        Public Sub New(ByVal item As Object)
            ListItemObject = item
        End Sub

        Public Sub New(ByVal item As Object, ByVal tag As Object)
            ListItemObject = item
            ListItemTag = tag
            HasTag = True
        End Sub

        Public Overrides Function ToString() As String
            Return If(ListItemObject Is Nothing, "", ListItemObject.ToString)
        End Function
    End Class

End Namespace

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>A label that can draw a border around itself.</summary>
    Public Class TELTANORLabel
        Inherits Label

        Public Property BorderColor As Color = Color.Blue
        Public Property BorderDashStyle As DashStyle = DashStyle.Solid
        Public Property BorderWidth As Single = 1
        Public Property WillDrawBorder As Boolean
        ' The label's text colour while the control it captions (next in tab order) has focus.
        Public Property OnFocusForeColor As Color = Color.Blue
        Private _normalForeColor As Color

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If WillDrawBorder Then
                Using p As New Pen(BorderColor, BorderWidth) With {.DashStyle = BorderDashStyle}
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then
                RemoveHandler Parent.ControlAdded, AddressOf HookCaptioned
                AddHandler Parent.ControlAdded, AddressOf HookCaptioned
                For Each c As Control In Parent.Controls
                    Hook(c)
                Next
            End If
        End Sub

        Private Sub HookCaptioned(ByVal sender As Object, ByVal e As ControlEventArgs)
            Hook(e.Control)
        End Sub

        Private Sub Hook(ByVal c As Control)
            If c Is Me Then Exit Sub
            RemoveHandler c.Enter, AddressOf CaptionedEnter
            RemoveHandler c.Leave, AddressOf CaptionedLeave
            AddHandler c.Enter, AddressOf CaptionedEnter
            AddHandler c.Leave, AddressOf CaptionedLeave
        End Sub

        Private Sub CaptionedEnter(ByVal sender As Object, ByVal e As EventArgs)
            If CType(sender, Control).TabIndex <> TabIndex + 1 Then Exit Sub
            _normalForeColor = ForeColor
            ForeColor = OnFocusForeColor
        End Sub

        Private Sub CaptionedLeave(ByVal sender As Object, ByVal e As EventArgs)
            If CType(sender, Control).TabIndex = TabIndex + 1 AndAlso Not _normalForeColor.IsEmpty Then ForeColor = _normalForeColor
        End Sub
    End Class

    ''' <summary>A check box that can be made read-only.</summary>
    Public Class TELTANORCheckBox
        Inherits CheckBox

        Public Property Editable As Boolean
            Get
                Return AutoCheck
            End Get
            Set(ByVal value As Boolean)
                AutoCheck = value
            End Set
        End Property
    End Class

    ''' <summary>A panel with a rounded coloured border.</summary>
    Public Class TELTANORPanel
        Inherits Panel

        Public Property BorderColor As Color = Color.Black
        Public Property Curvature As Integer

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            Dim d As Integer = Math.Min(Curvature * 2, Math.Min(r.Width, r.Height))
            Using p As New Pen(BorderColor), path As New GraphicsPath
                If d > 0 Then
                    path.AddArc(r.Left, r.Top, d, d, 180, 90)
                    path.AddArc(r.Right - d, r.Top, d, d, 270, 90)
                    path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                    path.AddArc(r.Left, r.Bottom - d, d, d, 90, 90)
                    path.CloseFigure()
                Else
                    path.AddRectangle(r)
                End If
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                e.Graphics.DrawPath(p, path)
            End Using
        End Sub
    End Class

    ''' <summary>A button that shows one image when enabled and another when disabled, and outlines itself under the mouse.</summary>
    Public Class TELTANORCommandButton
        Inherits Button

        Private _enabledImage As Image
        Private _disabledImage As Image
        Private _hover As Boolean
        Public Property HighlightOnMouseHover As Boolean
        Public Property HighlightColor As Color = Color.Blue
        Public Property HighlightPattern As DashStyle = DashStyle.Solid
        Public Property HighlightRectOffset As Integer = 3
        Public Property HighlightWidth As Single = 1

        Public Property EnabledImage As Image
            Get
                Return _enabledImage
            End Get
            Set(ByVal value As Image)
                _enabledImage = value
                ShowStateImage()
            End Set
        End Property

        Public Property DisabledImage As Image
            Get
                Return _disabledImage
            End Get
            Set(ByVal value As Image)
                _disabledImage = value
                ShowStateImage()
            End Set
        End Property

        ' File names load the images from disk.
        Private _enabledFile, _disabledFile As String
        Public Property EnabledImageFileName As String
            Get
                Return _enabledFile
            End Get
            Set(ByVal value As String)
                _enabledFile = value
                If Not String.IsNullOrEmpty(value) AndAlso IO.File.Exists(value) Then EnabledImage = Image.FromFile(value)
            End Set
        End Property

        Public Property DisabledImageFileName As String
            Get
                Return _disabledFile
            End Get
            Set(ByVal value As String)
                _disabledFile = value
                If Not String.IsNullOrEmpty(value) AndAlso IO.File.Exists(value) Then DisabledImage = Image.FromFile(value)
            End Set
        End Property

        Private Sub ShowStateImage()
            Dim img As Image = If(Enabled, _enabledImage, _disabledImage)
            If img IsNot Nothing Then Image = img
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            ShowStateImage()
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            _hover = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            _hover = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _hover AndAlso HighlightOnMouseHover AndAlso Enabled Then
                Dim o As Integer = HighlightRectOffset
                Using p As New Pen(HighlightColor, HighlightWidth) With {.DashStyle = HighlightPattern}
                    e.Graphics.DrawRectangle(p, o, o, Width - 2 * o - 1, Height - 2 * o - 1)
                End Using
            End If
        End Sub
    End Class

    ''' <summary>A combo box of TELTANORListItem entries, with an editable/read-only look, growth to fit its items and a caption label.</summary>
    Public Class TELTANORComboBox
        Inherits ComboBox

        Private ReadOnly _caption As CaptionLabelHelper
        Private _editable As Boolean = True
        Private _normalBackColor As Color = SystemColors.Window
        Private _normalWidth As Integer
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon
        Public Property GrowToFit As TELTANORControlGrowToFitSpecs
        ' Widens the box to its widest item while it has focus.
        Public Property GrowOnGotFocus As Boolean
        ' Marks a list of master-file codes.
        Public Property IsMasterFile As Boolean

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

        ''' <summary>False stops the user changing the choice and shows the box in BackColorOnUnEditable.</summary>
        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(ByVal value As Boolean)
                If value = _editable Then Exit Property
                If _editable Then _normalBackColor = BackColor
                _editable = value
                BackColor = If(value, _normalBackColor, BackColorOnUnEditable)
            End Set
        End Property

        Public Sub AddItem(ByVal item As Object)
            Items.Add(New SharedClasses.TELTANORListItem(item))
        End Sub

        Public Sub AddItem(ByVal item As Object, ByVal tag As Object)
            Items.Add(New SharedClasses.TELTANORListItem(item, tag))
        End Sub

        ''' <summary>Empties the list; the text stays (a drop-down list's text goes with its items).</summary>
        Public Sub Clear()
            Dim s As String = Text
            Items.Clear()
            If DropDownStyle <> ComboBoxStyle.DropDownList Then Text = s
        End Sub

        Public Function ListItemHasTag(ByVal index As Integer) As Boolean
            Dim li As SharedClasses.TELTANORListItem = TryCast(Items(index), SharedClasses.TELTANORListItem)
            Return li IsNot Nothing AndAlso li.HasTag
        End Function

        Public Function ListItemTag(ByVal index As Integer) As Object
            Dim li As SharedClasses.TELTANORListItem = TryCast(Items(index), SharedClasses.TELTANORListItem)
            Return If(li Is Nothing, Nothing, li.ListItemTag)
        End Function

        Private Function WidestItem() As Integer
            Dim w As Integer = 0
            For Each o As Object In Items
                w = Math.Max(w, TextRenderer.MeasureText(GetItemText(o), Font).Width)
            Next
            Return w + SystemInformation.VerticalScrollBarWidth + 4
        End Function

        Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
            If GrowToFit <> TELTANORControlGrowToFitSpecs.None Then DropDownWidth = Math.Max(Width, WidestItem())
            MyBase.OnDropDown(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If GrowOnGotFocus OrElse GrowToFit = TELTANORControlGrowToFitSpecs.GrowOnGotFocus_ShrinkOnLostFocus Then
                _normalWidth = Width
                Width = Math.Max(Width, WidestItem())
            End If
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If _normalWidth > 0 Then Width = _normalWidth : _normalWidth = 0
            MyBase.OnLeave(e)
        End Sub

        ' A read-only box ignores typing, the wheel and the drop-down keys. Enter is kept from Mono's
        ' text part, which takes any key press for typing and drops the choice (the list's Enter too).
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not _editable OrElse e.KeyChar = ChrW(Keys.Return) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If Not _editable Then
                Select Case keyData And Keys.KeyCode
                    Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.F4, Keys.Delete, Keys.Back
                        Return True
                End Select
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' WM_LBUTTONDOWN, WM_LBUTTONDBLCLK, WM_MOUSEWHEEL are swallowed when read-only.
            If Not _editable AndAlso (m.Msg = &H201 OrElse m.Msg = &H203 OrElse m.Msg = &H20A) Then
                Focus()
                Exit Sub
            End If
            MyBase.WndProc(m)
        End Sub
    End Class

End Namespace
