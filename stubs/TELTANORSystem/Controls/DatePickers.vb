' Stand-in for the maker's TELTANORSystem framework: date pickers that can show a blank ("zero") date,
' with the framework's display formats, an error rule for bad dates, a read-only look and a caption label.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    Public Class TELTANORDateTimePicker
        Inherits DateTimePicker

        ''' <summary>The date that stands for "no date"; the picker shows it blank.</summary>
        Public Shared ReadOnly ZERO_DATE As Date = #1/1/1900#

        Private ReadOnly _caption As CaptionLabelHelper
        Private _editable As Boolean = True
        Private _isZero As Boolean
        Private _clearing As Boolean
        Private _format As TELTANORDateTimeFormat = TELTANORDateTimeFormat.MonthDayYear_Date
        Private _normalBackColor As Color = SystemColors.Window
        Public Property Style As TELTANORDatePickerStyle = TELTANORDatePickerStyle.PopupCalendar
        Public Property DateOnError As TELTANORDateOnErrorSpecs
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon
        Public Property ChangeBackColorOnFocus As Boolean

        Public Sub New()
            _caption = New CaptionLabelHelper(Me)
            ApplyFormat()
            CalendarFont = FittingFont(Font)
        End Sub

        ' Mono's drop-down calendar makes each day cell as high as its font's Height and draws a
        ' day or weekday name only when its whole line fits the cell; with some fonts (DejaVu Sans
        ' 8.25pt, put for "Microsoft Sans Serif") the line is a pixel higher and the calendar shows
        ' no days. The calendar takes the picker's font at the nearest size whose line fits.
        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            CalendarFont = FittingFont(Font)
        End Sub

        Private Shared Function FittingFont(ByVal f As Font) As Font
            Using b As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(b)
                Do While f.Size > 1 AndAlso g.MeasureString("30", f, PointF.Empty, StringFormat.GenericTypographic).Height > f.Height
                    f = New Font(f.FontFamily, f.Size - 0.25F, f.Style, f.Unit)
                Loop
            End Using
            Return f
        End Function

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

        Public Property DateTimeFormat As TELTANORDateTimeFormat
            Get
                Return _format
            End Get
            Set(ByVal value As TELTANORDateTimeFormat)
                _format = value
                ApplyFormat()
            End Set
        End Property

        Private Sub ApplyFormat()
            If _isZero Then
                Format = DateTimePickerFormat.Custom
                CustomFormat = " "
                Exit Sub
            End If
            Select Case _format
                Case TELTANORDateTimeFormat.MonthDayYear_Date
                    Format = DateTimePickerFormat.Custom : CustomFormat = "MM/dd/yyyy"
                Case TELTANORDateTimeFormat.TELTANOR_FORMAT_MON_DD_CCYY
                    Format = DateTimePickerFormat.Custom : CustomFormat = "MMM dd, yyyy"
                Case Else
                    ' User: the Format/CustomFormat set on the picker stay as they are.
                    If CustomFormat = " " Then CustomFormat = Nothing
            End Select
        End Sub

        ''' <summary>The date shown, or ZERO_DATE when the picker is blank. Setting ZERO_DATE (or earlier) blanks it.</summary>
        Public Property DateOnScreen As Date
            Get
                Return If(_isZero, ZERO_DATE, Value.Date)
            End Get
            Set(ByVal value As Date)
                If value <= ZERO_DATE Then
                    ClearDate()
                ElseIf value < MinDate OrElse value > MaxDate Then
                    Select Case DateOnError
                        Case TELTANORDateOnErrorSpecs.ZeroDate : ClearDate()
                        Case TELTANORDateOnErrorSpecs.GotoToday : Me.Value = Date.Today
                    End Select
                Else
                    Me.Value = value
                End If
            End Set
        End Property

        ''' <summary>Blanks the picker: DateOnScreen and Value become ZERO_DATE.</summary>
        Public Sub ClearDate()
            _isZero = True
            ApplyFormat()
            Value = ZERO_DATE
        End Sub

        ' The picker is blank while Value is ZERO_DATE (or earlier); any other date, set or picked, shows.
        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            If Not _clearing AndAlso _isZero <> (Value.Date <= ZERO_DATE) Then
                _isZero = Not _isZero
                ApplyFormat()
            End If
            MyBase.OnValueChanged(e)
        End Sub

        ' A blank picker's calendar opens on today.
        Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
            If _isZero Then
                _clearing = True
                Try
                    Value = Date.Today
                Finally
                    _clearing = False
                End Try
            End If
            MyBase.OnDropDown(e)
        End Sub

        ' Mono drops the calendar from its own mouse and key handlers (the arrow, F4), after these
        ' overrides and without OnDropDown or OnCloseUp: a blank picker takes today just before.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If _isZero AndAlso e.Button = MouseButtons.Left AndAlso e.X >= ClientSize.Width - SystemInformation.VerticalScrollBarWidth - 2 Then Value = Date.Today
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnCloseUp(ByVal e As EventArgs)
            If _isZero Then
                _isZero = False
                ApplyFormat()
            End If
            MyBase.OnCloseUp(e)
        End Sub

        ''' <summary>The picker's text-entry part (the picker itself here), e.g. to put the focus in it.</summary>
        Public ReadOnly Property MaskedTB As Control
            Get
                Return Me
            End Get
        End Property

        ''' <summary>False stops the user changing the date and shows the picker in BackColorOnUnEditable.</summary>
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

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If Not _editable OrElse Style = TELTANORDatePickerStyle.CalendarOnly Then
                If e.KeyCode <> Keys.Tab Then e.SuppressKeyPress = True : e.Handled = True
            ElseIf e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                ClearDate()
                e.Handled = True
            End If
            If e.KeyCode = Keys.F4 AndAlso Not e.Alt AndAlso _isZero AndAlso _editable Then Value = Date.Today
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' Mouse clicks and the wheel do nothing while read-only.
            If Not _editable AndAlso (m.Msg = &H201 OrElse m.Msg = &H203 OrElse m.Msg = &H20A) Then
                Focus()
                Exit Sub
            End If
            MyBase.WndProc(m)
        End Sub
    End Class

    ''' <summary>The framework's second date picker; the same behaviour.</summary>
    Public Class TELTANORDateTimePicker2
        Inherits TELTANORDateTimePicker

        ''' <summary>The picker's text-entry part (the picker itself here).</summary>
        Public ReadOnly Property DateTextBox As Control
            Get
                Return Me
            End Get
        End Property
    End Class

End Namespace
