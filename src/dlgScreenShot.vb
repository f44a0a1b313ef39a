' Captures an image of a given form and shows it in this dialog's picture box. DisplayScreenshot
' stores the caller, the target form and a description in public fields, then shows the dialog
' modally. The Load handler calls DisplayData, which reads those fields, so they must be set
' before the dialog loads. DisplayData briefly makes the caller transparent if it is one of two
' chooser dialog types, removes the target's border, captures it with CreateBitmap, then restores
' the border and opacity. Exceptions are caught and ignored throughout.
Imports System.Drawing.Bitmap
Imports TELTANORSystem.GUI.Dialogs

Public Class dlgScreenShot
    ''' <summary>
    ''' Raster-operation code passed to BitBlt as dwRop; it copies source pixels straight to the
    ''' destination.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020
    ''' <summary>
    ''' Shared by all instances and prepended to the description to build the window title.
    ''' </summary>
    Private Shared titlePrefix As String = "Screenshot of "
    ''' <summary>
    ''' Set by DisplayScreenshot before ShowDialog and read by DisplayData during Load.
    ''' </summary>
    Public CallerForm As Form
    Public CurrDataForm As Form
    Public CurrDataFormDescription As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is captured when no target form was given.
    ''' </summary>
    Private Sub DisplayData(sender As Object, e As EventArgs)
        Try
            If CurrDataForm Is Nothing Then
                Return
            End If
            Dim dlgTransparent As dlgChooseCustomHomeField = Nothing
            Dim dlgGoTo As dlgChooseGoToFields = Nothing
            ' TryCast yields Nothing for other form types, so at most one of the two dialog types
            ' is switched to transparent.
            dlgTransparent = TryCast(CallerForm, dlgChooseCustomHomeField)
            If dlgTransparent IsNot Nothing Then
                dlgTransparent.MakeTransparent()
            Else
                dlgGoTo = TryCast(CallerForm, dlgChooseGoToFields)
                If dlgGoTo IsNot Nothing Then
                    dlgGoTo.MakeTransparent()
                End If
            End If
            ' The border style is kept so it can be put back once the capture is done.
            Dim formBorderStyleBackup As FormBorderStyle = CurrDataForm.FormBorderStyle
            CurrDataForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            ' The capture runs while the border is None, so the bitmap reflects the form's size
            ' and look in that state.
            Me.PictureBox1.Image = CreateBitmap(CurrDataForm)
            Me.Text = titlePrefix & Me.CurrDataFormDescription
            CurrDataForm.FormBorderStyle = formBorderStyleBackup
            ' Opacity is restored on whichever caller was made transparent above.
            If dlgTransparent IsNot Nothing Then
                dlgTransparent.MakeOpaque()
            Else
                If dlgGoTo IsNot Nothing Then
                    dlgGoTo.MakeOpaque()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The sender becomes the owner only when it is a Form; otherwise the dialog is shown without
    ''' an owner. ShowDialog blocks until the dialog closes.
    ''' </summary>
    Public Sub DisplayScreenshot(ByVal sender As Object, ByVal e As System.EventArgs, ByVal df As Form, ByVal desc As String)
        Try
            Me.CallerForm = TryCast(sender, Form)
            Me.CurrDataForm = df
            Me.CurrDataFormDescription = desc

            If CallerForm IsNot Nothing Then
                Me.ShowDialog(CallerForm)
            Else
                Me.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Int32, ByVal x As Int32, ByVal y As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal hSrcDC As Int32, ByVal xSrc As Int32, ByVal ySrc As Int32, ByVal dwRop As Int32) As Int32
    Public Declare Function GetWindowDC Lib "user32" (ByVal hwnd As Int32) As Int32
    Public Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Int32, ByVal hdc As Int32) As Int32

    ''' <summary>
    ''' Returns Nothing for a missing form. The bitmap has the form's outer size, so an 800 by 600
    ''' form gives an 800 by 600 bitmap copied from origin 0,0. If creating the bitmap itself
    ''' throws, b stays Nothing and Nothing is returned.
    ''' </summary>
    Public Shared Function CreateBitmap(ByVal frm As Form) As Bitmap
        If frm Is Nothing Then
            Return Nothing
        End If
        Dim h As Int32 = frm.Handle
        Dim bitmapDC As IntPtr
        Dim windowDC As Int32
        Dim b As Bitmap = Nothing
        Dim w As Int32
        w = frm.Width
        Dim formHeight As Int32
        formHeight = frm.Height
        ' Form width/formHeight will be used.

        Try
            b = New Bitmap(w, formHeight)
            Using g As Graphics = Graphics.FromImage(b)

                ' The window DC covers the whole window, title bar included, so its size matches Width
                ' and formHeight.
                windowDC = GetWindowDC(h)
                bitmapDC = g.GetHdc
                Try
                    BitBlt(bitmapDC.ToInt32, 0, 0, w, formHeight, windowDC, 0, 0, SRCCOPY)
                Finally
                    ' Each DC is released by the side that obtained it: Graphics for its own bitmapDC,
                    ' ReleaseDC for the window DC.
                    g.ReleaseHdc(bitmapDC)

                    ReleaseDC(h, windowDC)
                End Try
            End Using
        Catch ex As Exception
            ' Where the Windows DC calls are missing (not Windows), the form's area of the screen is copied.
            If b IsNot Nothing Then
                Using fallback As Graphics = Graphics.FromImage(b)
                    ' The screen area starting at the form's Location, with the bitmap's size, is
                    ' copied into the same bitmap.
                    fallback.CopyFromScreen(frm.Location, Point.Empty, b.Size)
                End Using
            End If

        End Try

        Return b
    End Function

    ''' <summary>
    ''' The capture happens while the dialog is loading, after ShowDialog has started.
    ''' </summary>
    Private Sub dlgScreenShot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.DisplayData(sender, e)
        Catch ex As Exception

        End Try

    End Sub

End Class
