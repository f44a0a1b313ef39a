' Stand-in for the maker's TELTANORSystem framework: the form helpers (status strips, form printing,
' caption/sizing routines and fixed-length strings).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>Puts an upper (session) strip and a lower (message) strip on a form.</summary>
    Public Class TELTANORStatusStripManager
        Private ReadOnly _form As Form
        Public ReadOnly Property UpperStatusStrip As New StatusStrip With {.Name = "ssUpper", .Dock = DockStyle.Top, .SizingGrip = False}
        Public ReadOnly Property LowerStatusStrip As New StatusStrip With {.Name = "ssLower", .Dock = DockStyle.Bottom}
        ''' <summary>The lower strip's message panel.</summary>
        Public ReadOnly Property MessagePanel As New ToolStripStatusLabel With {.Name = "tslMessage", .Spring = True, .TextAlign = ContentAlignment.MiddleLeft}

        ' The manager of each open form, for the shared setStatusMessage(form, message).
        Private Shared ReadOnly _managers As New Dictionary(Of Form, TELTANORStatusStripManager)

        Public Sub New(ByVal form As Form)
            _form = form
            _managers(form) = Me
            AddHandler form.FormClosed, Sub() _managers.Remove(form)
        End Sub

        ''' <summary>
        ''' Adds the strips to the form. The flags choose the upper strip's panels (user, district, year, site,
        ''' form mode) and the lower strip's (message, date, time, server).
        ''' </summary>
        Public Sub SetUpStatusStrips(ByVal showUser As Boolean, ByVal showDistrict As Boolean, ByVal showYear As Boolean, ByVal showSite As Boolean,
                                     ByVal showMode As Boolean, ByVal showMessage As Boolean, ByVal showDate As Boolean, ByVal showTime As Boolean,
                                     ByVal showServer As Boolean, ByVal stripMode As TELTANORStatusStripMode, ByVal formMode As Object)
            Dim back As Color = If(stripMode = TELTANORStatusStripMode.QSSSS_BLUE, Color.LightSteelBlue, SystemColors.Control)
            UpperStatusStrip.Items.Clear() : LowerStatusStrip.Items.Clear()
            UpperStatusStrip.BackColor = back : LowerStatusStrip.BackColor = back
            If showUser Then AddPanel(UpperStatusStrip, "User: " & TELTANORClass.UserName)
            If showDistrict Then AddPanel(UpperStatusStrip, "District: " & TELTANORClass.UserDiNo)
            If showYear Then AddPanel(UpperStatusStrip, "Year: " & TELTANORClass.UserYear)
            If showSite Then AddPanel(UpperStatusStrip, "Site: " & TELTANORClass.UserSite)
            If showMode AndAlso formMode IsNot Nothing Then AddPanel(UpperStatusStrip, "Mode: " & formMode.ToString)
            MessagePanel.Visible = showMessage
            LowerStatusStrip.Items.Add(MessagePanel)
            If showDate Then AddPanel(LowerStatusStrip, Date.Today.ToString("MM/dd/yyyy"))
            If showTime Then AddPanel(LowerStatusStrip, Now.ToString("hh:mm tt"))
            If showServer Then AddPanel(LowerStatusStrip, "Server: " & TELTANORClass.Server)
            If Not _form.Controls.Contains(UpperStatusStrip) Then _form.Controls.Add(UpperStatusStrip)
            If Not _form.Controls.Contains(LowerStatusStrip) Then _form.Controls.Add(LowerStatusStrip)
        End Sub

        Private Shared Sub AddPanel(ByVal strip As StatusStrip, ByVal text As String)
            strip.Items.Add(New ToolStripStatusLabel(text) With {.BorderSides = ToolStripStatusLabelBorderSides.Left})
        End Sub

        Public Sub setStatusMessage(ByVal message As String)
            MessagePanel.Text = message
        End Sub

        ''' <summary>Shows a message in a form's status strip: its manager's message panel, else the first label of its first status strip.</summary>
        Public Shared Sub setStatusMessage(ByVal form As Form, ByVal message As String)
            If form Is Nothing Then Exit Sub
            Dim m As TELTANORStatusStripManager = Nothing
            If _managers.TryGetValue(form, m) Then
                m.setStatusMessage(message)
                Exit Sub
            End If
            For Each c As Control In form.Controls
                Dim ss As StatusStrip = TryCast(c, StatusStrip)
                If ss Is Nothing Then Continue For
                For Each item As ToolStripItem In ss.Items
                    If TypeOf item Is ToolStripStatusLabel Then item.Text = message : Exit Sub
                Next
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Prints a form. A printer is a device, so the stand-in draws the form into a PNG file in the temp
    ''' folder, writes its path to the trace output and returns it.
    ''' </summary>
    Public Class TELTANORFormPrinter
        Public Shared Function PrintForm(ByVal form As Form, ByVal landscape As Boolean, ByVal fitToPage As Boolean) As String
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, If(String.IsNullOrEmpty(form.Name), "Form", form.Name) & "_" & Now.ToString("yyyyMMddHHmmss") & ".png")
            Using bmp As New Bitmap(Math.Max(1, form.Width), Math.Max(1, form.Height))
                form.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                bmp.Save(path, Imaging.ImageFormat.Png)
            End Using
            Trace.WriteLine("Form printed to " & path)
            Return path
        End Function
    End Class

    Public Module CoreRoutines

        ''' <summary>value as exactly length characters: cut if longer, else padded with padChar on the right (padRight) or the left.</summary>
        Public Function GetFixedLengthString(ByVal value As String, ByVal length As Integer, Optional ByVal padChar As Char = " "c, Optional ByVal padRight As Boolean = True) As String
            Dim s As String = If(value, "")
            If s.Length > length Then Return s.Substring(0, length)
            Return If(padRight, s.PadRight(length, padChar), s.PadLeft(length, padChar))
        End Function

        ''' <summary>Sets the form's caption: title, district text and (if given) the application name.</summary>
        Public Sub SetupFormCaption(ByVal form As Form, ByVal title As String, ByVal districtText As String, Optional ByVal appName As String = Nothing)
            Dim parts As New List(Of String)
            For Each p As String In {title, districtText, appName}
                If Not String.IsNullOrEmpty(p) Then parts.Add(p.Trim)
            Next
            form.Text = String.Join(" - ", parts)
        End Sub

        ''' <summary>
        ''' Keeps a form usable on the desktop: a size of zero takes the default size, the min/max sizes
        ''' (when positive) are enforced, and the form is kept inside the screen's working area. A left/top of
        ''' -1 keeps the form's position.
        ''' </summary>
        Public Sub ValidateFormSizing(ByVal form As Form, ByVal defaultWidth As Integer, ByVal defaultHeight As Integer,
                                      Optional ByVal minWidth As Integer = 0, Optional ByVal minHeight As Integer = 0, Optional ByVal maxWidth As Integer = -1, Optional ByVal maxHeight As Integer = -1,
                                      Optional ByVal left As Integer = -1, Optional ByVal top As Integer = -1)
            Dim w As Integer = If(form.Width <= 0, defaultWidth, form.Width)
            Dim h As Integer = If(form.Height <= 0, defaultHeight, form.Height)
            If minWidth > 0 Then w = Math.Max(w, minWidth)
            If minHeight > 0 Then h = Math.Max(h, minHeight)
            If maxWidth > 0 Then w = Math.Min(w, maxWidth)
            If maxHeight > 0 Then h = Math.Min(h, maxHeight)
            Dim area As Rectangle = Screen.FromControl(form).WorkingArea
            w = Math.Min(w, area.Width) : h = Math.Min(h, area.Height)
            Dim x As Integer = If(left >= 0, left, form.Left), y As Integer = If(top >= 0, top, form.Top)
            x = Math.Max(area.Left, Math.Min(x, area.Right - w))
            y = Math.Max(area.Top, Math.Min(y, area.Bottom - h))
            form.Bounds = New Rectangle(x, y, w, h)
        End Sub

        ''' <summary>The size a control needs to show minChars characters on each of lines lines in its font.</summary>
        Public Function GetRequiredMinSizeForControl(ByVal ctrl As Control, ByVal minChars As Integer, ByVal lines As Integer) As Size
            Dim sz As Size = TextRenderer.MeasureText(New String("W"c, Math.Max(1, minChars)), ctrl.Font)
            Return New Size(sz.Width + SystemInformation.VerticalScrollBarWidth + 4, sz.Height * Math.Max(1, lines) + 4)
        End Function

    End Module

End Namespace

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>The older name of the status-strip manager.</summary>
    Public Class QSSSTatusStripManager
        Inherits TELTANORStatusStripManager
        Public Sub New(ByVal form As Form)
            MyBase.New(form)
        End Sub
    End Class

End Namespace

Namespace TELTANORSystem.QSSNETBase

    ''' <summary>CoreRoutines under the framework's older namespace name; the same routines.</summary>
    Public Module CoreRoutines
        Public Function GetFixedLengthString(ByVal value As String, ByVal length As Integer, Optional ByVal padChar As Char = " "c, Optional ByVal padRight As Boolean = True) As String
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(value, length, padChar, padRight)
        End Function
    End Module

End Namespace
