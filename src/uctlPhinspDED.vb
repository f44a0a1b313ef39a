''' <summary>
''' Displays deduction rows in the grid grdPhinspDED and can render them as a fixed-width text
''' table. Callers pass row heights, back colors and fonts through the SetRow methods as
''' dictionaries keyed by row index. These are applied only when the Load event runs, so they must
''' be set before the control loads. The optional constructor array remaps which column indexes
''' count as the name and balance columns, and ToString uses those indexes to pick header labels and
''' alignment.
''' </summary>
Public Class uctlPhinspDED

    Dim _Heights As New Dictionary(Of Integer, Integer)
    Dim _RowColors As New Dictionary(Of Integer, Color)
    Dim _RowFonts As New Dictionary(Of Integer, Font)
    Public Sub SetRowColors(ByVal Colors As Dictionary(Of Integer, Color))
        _RowColors = Colors
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Reads the first ten entries in the order of the _FLDI_ fields below, so an array with fewer
    ''' than ten entries throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub New(ByVal iFLDI As Integer())
        InitializeComponent()

        _FLDI_DS = iFLDI(0)
        _FLDI_DED_CODE = iFLDI(1)
        _FLDI_DED_NAME = iFLDI(2)
        _FLDI_EMPLOYEE = iFLDI(3)
        _FLDI_EMPLOYER = iFLDI(4)
        _FLDI_TYPE = iFLDI(5)
        _FLDI_FLAG = iFLDI(6)
        _FLDI_SUBJ = iFLDI(7)
        _FLDI_BALANCE = iFLDI(8)
        _FLDI_LIMIT = iFLDI(9)
    End Sub
    ''' <summary>Sets the row height.</summary>
    Public Sub SetRowHeights(ByVal Heights As Dictionary(Of Integer, Integer))
        _Heights = Heights
    End Sub
    Public Sub SetRowFonts(ByVal Fonts As Dictionary(Of Integer, Font))
        _RowFonts = Fonts
    End Sub
    ''' <summary>
    ''' These are the defaults used by the parameterless constructor; of these fields, ToString
    ''' reads only _FLDI_DED_NAME and _FLDI_BALANCE.
    ''' </summary>
    Private _FLDI_DS As Integer = 0
    Private _FLDI_DED_CODE As Integer = 1
    Private _FLDI_DED_NAME As Integer = 2
    Private _FLDI_EMPLOYEE As Integer = 3
    Private _FLDI_EMPLOYER As Integer = 4
    Private _FLDI_TYPE As Integer = 5
    Private _FLDI_FLAG As Integer = 6
    Private _FLDI_SUBJ As Integer = 7
    Private _FLDI_BALANCE As Integer = 8
    Private _FLDI_LIMIT As Integer = 9
    Private Sub uctlPhinspDED_Load(sender As Object, e As EventArgs) Handles Me.Load
        grdPhinspDED.AllowAddNew = False
        grdPhinspDED.AllowUserToOrderColumns = True
        grdPhinspDED.AllowUserToResizeColumns = True
        grdPhinspDED.AllowUserToResizeRows = False
        grdPhinspDED.AllowUserToAddRows = False
        grdPhinspDED.AllowUserToDeleteRows = False


        ' Each block is nested inside the previous one, so colors are applied only when _Heights
        ' is not Nothing, and fonts only when _RowColors is also not Nothing.
        If _Heights IsNot Nothing Then
            For Each kvp In _Heights
                ' Keys at or beyond the row count are skipped, so a dictionary built for more rows
                ' than the grid holds does not throw.
                If kvp.Key < grdPhinspDED.Rows.Count() Then
                    grdPhinspDED.Rows(kvp.Key).Height = kvp.Value
                End If
            Next

            If _RowColors IsNot Nothing Then
                For Each kvp In _RowColors
                    If kvp.Key < grdPhinspDED.Rows.Count() Then
                        grdPhinspDED.Rows(kvp.Key).DefaultCellStyle.BackColor = kvp.Value
                    End If
                Next

                If _RowFonts IsNot Nothing Then
                    For Each kvp In _RowFonts
                        If kvp.Key < grdPhinspDED.Rows.Count() Then
                            grdPhinspDED.Rows(kvp.Key).DefaultCellStyle.Font = kvp.Value
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A column's width is the longest of its header label and its formatted cell texts, and every
    ''' cell is padded to that width with one space on each side.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim pts As New System.Text.StringBuilder
        Dim ptsR As New System.Text.StringBuilder
        Dim oColSizes As New System.Collections.Generic.SortedList(Of Integer, Integer)
        For iCellIndex As Integer = 0 To grdPhinspDED.Columns.Count - 1
            oColSizes(iCellIndex) = 0

            ' The label is stored in the column's Tag because the header pass below reads it from
            ' there; any Tag set elsewhere is overwritten.
            Select Case grdPhinspDED.Columns(iCellIndex).Index
                Case _FLDI_DED_NAME
                    If "Ded Name".Length > oColSizes(iCellIndex) Then
                        oColSizes(iCellIndex) = "Ded Name".Length
                    End If
                    grdPhinspDED.Columns(iCellIndex).Tag = "Ded Name"
                Case _FLDI_BALANCE
                    If "Bal".Length > oColSizes(iCellIndex) Then
                        oColSizes(iCellIndex) = "Bal".Length
                    End If
                    grdPhinspDED.Columns(iCellIndex).Tag = "Bal"
                Case Else
                    If grdPhinspDED.Columns(iCellIndex).Name.Length > oColSizes(iCellIndex) Then
                        oColSizes(iCellIndex) = grdPhinspDED.Columns(iCellIndex).Name.Length
                    End If
                    grdPhinspDED.Columns(iCellIndex).Tag = grdPhinspDED.Columns(iCellIndex).Name
            End Select


            For iRowIndex As Integer = 0 To grdPhinspDED.Rows.Count() - 1
                Dim sTest As String = grdPhinspDED.Rows(iRowIndex).Cells(iCellIndex).FormattedValue.ToString()
                If sTest.Length > oColSizes(iCellIndex) Then
                    oColSizes(iCellIndex) = sTest.Length
                End If
            Next


        Next iCellIndex

        ' The name column is left-aligned with PadRight and all other columns are right-aligned;
        ' with a width of 8, "401K" becomes " 401K     " in the name column and "     401K "
        ' elsewhere.
        For iCellIndex As Integer = 0 To grdPhinspDED.Columns.Count - 1
            If iCellIndex = _FLDI_DED_NAME Then
                ptsR.Append(" " & grdPhinspDED.Columns(iCellIndex).Tag.ToString().PadRight(oColSizes(iCellIndex), " "c) & " ")
            Else
                ptsR.Append(" " & grdPhinspDED.Columns(iCellIndex).Tag.ToString().PadLeft(oColSizes(iCellIndex), " "c) & " ")
            End If
        Next

        Dim headerLength As Integer = ptsR.ToString().Length

        ptsR.AppendLine()

        For iRowIndex As Integer = 0 To grdPhinspDED.Rows.Count() - 1
            For iCellIndex As Integer = 0 To grdPhinspDED.Columns.Count - 1
                Dim sTest As String = grdPhinspDED.Rows(iRowIndex).Cells(iCellIndex).FormattedValue.ToString()
                If iCellIndex = _FLDI_DED_NAME Then
                    ptsR.Append(" " & sTest.PadRight(oColSizes(iCellIndex), " "c) & " ")
                Else
                    ptsR.Append(" " & sTest.PadLeft(oColSizes(iCellIndex), " "c) & " ")
                End If

            Next
            ptsR.AppendLine()
        Next iRowIndex
        ptsR.AppendLine()
        ptsR.AppendLine()

        pts.Append(ptsR.ToString())
        ' The closing rule is always 93 dashes, whatever the table's computed width.
        pts.AppendLine("".PadRight(93, "-"c))
        Return pts.ToString()
    End Function
End Class
