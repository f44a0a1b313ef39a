''' <summary>
''' Numbers grid rows: uctlTELTANORNetGridNumbered draws each 1-based row number into the row header
''' after the row paints, zero-padded to the digit count of RowCount.
''' </summary>
Friend Class utclQSSNETGridNumbered
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
Friend Class uctlTELTANORNetGridNumbered
    Inherits TELTANORSystem.GUI.Controls.TELTANORGridNET

    Public Sub New()
        MyBase.New()
    End Sub
    Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
        Dim rowNumberText As String = (e.RowIndex + 1).ToString()

        ' With 120 rows, row index 4 is shown as "005".
        While rowNumberText.Length < MyBase.RowCount.ToString().Length
            rowNumberText = "0" & rowNumberText
        End While

        Dim oSize As SizeF = e.Graphics.MeasureString(rowNumberText, Me.Font)

        ' The header is widened to the text width plus 20 pixels when needed; this code never
        ' narrows it.
        If MyBase.RowHeadersWidth < CInt((oSize.Width + 20)) Then
            MyBase.RowHeadersWidth = CInt((oSize.Width + 20))
        End If

        Dim b As Brush = SystemBrushes.ControlText

        e.Graphics.DrawString(rowNumberText, Me.Font, b, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - oSize.Height) / 2))

        MyBase.OnRowPostPaint(e)
    End Sub
End Class
