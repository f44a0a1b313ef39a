' Stand-in for the maker's TELTANORSystem framework: the caption label ("associate label") that the
' framework's entry controls can place beside themselves. One helper, used by every control that has one.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    Public Class CaptionLabelHelper
        Private ReadOnly _owner As Control
        Private _label As Label
        Private _hasLabel As Boolean
        Private _text As String
        Private _autoSize As Boolean
        Private _padding As Integer
        Private _position As TELTANORCaptionlabelPosition = TELTANORCaptionlabelPosition.Left
        Public HighlightOnFocus As Boolean

        Public Sub New(ByVal owner As Control)
            _owner = owner
            AddHandler owner.ParentChanged, AddressOf Place
            AddHandler owner.LocationChanged, AddressOf Place
            AddHandler owner.SizeChanged, AddressOf Place
            AddHandler owner.VisibleChanged, AddressOf Place
            AddHandler owner.Enter, Sub() Highlight(True)
            AddHandler owner.Leave, Sub() Highlight(False)
        End Sub

        ' A label assigned from outside replaces the one the helper makes.
        Public Property Label As Label
            Get
                Return _label
            End Get
            Set(ByVal value As Label)
                _label = value
                Place()
            End Set
        End Property

        Public Property HasLabel As Boolean
            Get
                Return _hasLabel
            End Get
            Set(ByVal value As Boolean)
                _hasLabel = value
                Place()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
                If _label IsNot Nothing Then _label.Text = value
                Place()
            End Set
        End Property

        Public Property AutoSize As Boolean
            Get
                Return _autoSize
            End Get
            Set(ByVal value As Boolean)
                _autoSize = value
                Place()
            End Set
        End Property

        Public Property Padding As Integer
            Get
                Return _padding
            End Get
            Set(ByVal value As Integer)
                _padding = value
                Place()
            End Set
        End Property

        Public Property Position As TELTANORCaptionlabelPosition
            Get
                Return _position
            End Get
            Set(ByVal value As TELTANORCaptionlabelPosition)
                _position = value
                Place()
            End Set
        End Property

        Private Sub Highlight(ByVal focused As Boolean)
            If _label Is Nothing OrElse Not HighlightOnFocus Then Exit Sub
            _label.ForeColor = If(focused, Color.Blue, SystemColors.ControlText)
        End Sub

        ' Puts the label beside the owner, in the owner's parent, per Position and Padding.
        Private Sub Place()
            If Not _hasLabel OrElse _position = TELTANORCaptionlabelPosition.None Then
                If _label IsNot Nothing Then _label.Visible = False
                Exit Sub
            End If
            If _owner.Parent Is Nothing Then Exit Sub
            If _label Is Nothing Then _label = New Label With {.Name = _owner.Name & "_Caption", .TextAlign = ContentAlignment.MiddleLeft}
            If _label.Parent IsNot _owner.Parent Then _owner.Parent.Controls.Add(_label)
            _label.Text = _text
            _label.AutoSize = _autoSize
            If Not _autoSize Then _label.Size = New Size(TextRenderer.MeasureText(If(_text, ""), _label.Font).Width + 4, _owner.Height)
            Dim b As Rectangle = _owner.Bounds
            Select Case _position
                Case TELTANORCaptionlabelPosition.Left
                    _label.Location = New Point(b.Left - _padding - _label.Width, b.Top + (b.Height - _label.Height) \ 2)
                Case TELTANORCaptionlabelPosition.csplLeftOutsideTopLeftAlign
                    _label.Location = New Point(b.Left - _padding - _label.Width, b.Top)
                Case TELTANORCaptionlabelPosition.TopLeft
                    _label.Location = New Point(b.Left, b.Top - _padding - _label.Height)
                Case TELTANORCaptionlabelPosition.RightOfTextControl
                    _label.Location = New Point(b.Right + _padding, b.Top + (b.Height - _label.Height) \ 2)
            End Select
            _label.Visible = _owner.Visible
        End Sub
    End Class

End Namespace
