Public Class frmJobScript

    ''' <summary>
    ''' RichTextBox1 stays Nothing until InitializeComponent runs, so use it afterwards.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
