''' <summary>
''' Hosts a grid, grdPhinspDED, whose row heights, background colors and fonts arrive through the
''' setters as dictionaries keyed by row index and are applied only when the control loads, so the
''' setters must run before Load. Users can reorder and resize columns but cannot add, delete or
''' resize rows. The column positions of change date, AP indicator, change code, AP code, AP date
''' and sequence default to 0 through 5, and the second constructor can replace them from an array.
''' ToString renders the grid as fixed-width text. It labels the known columns with short headings,
''' sizes each column to its longest heading or trimmed cell, right-aligns every value and ends with
''' a dashed rule.
''' </summary>
Public Class uctlPhinspCA
    Private _Heights As New Dictionary(Of Integer, Integer)
    Private _RowColors As New Dictionary(Of Integer, Color)
    Private _RowFonts As New Dictionary(Of Integer, Font)
    ''' <summary>
    ''' Column positions that ToString compares against to choose headings; these defaults hold
    ''' unless the array constructor replaces them.
    ''' </summary>
    Private _FLDI_CHANGE_DATE As Integer = 0
    Private _FLDI_AP_INDICATOR As Integer = 1
    Private _FLDI_CHANGE_CODE As Integer = 2
    Private _FLDI_AP_CODE As Integer = 3
    Private _FLDI_AP_DATE As Integer = 4
    Private _FLDI_SEQUENCE As Integer = 5

    ''' <summary>
    ''' Sets the colors of the rows in the LGID items grid
    ''' </summary>
    Public Sub SetRowColors(ByVal Colors As Dictionary(Of Integer, Color))
        ' The dictionary is kept by reference and read only in the Load handler, so setting it
        ' after the control has loaded has no effect on the grid.
        _RowColors = Colors
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' iFLDI needs at least six elements in the order change date, AP indicator, change code, AP
    ''' code, AP date, sequence; a shorter array throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub New(ByVal iFLDI As Integer())

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _FLDI_CHANGE_DATE = iFLDI(0)
        _FLDI_AP_INDICATOR = iFLDI(1)
        _FLDI_CHANGE_CODE = iFLDI(2)
        _FLDI_AP_CODE = iFLDI(3)
        _FLDI_AP_DATE = iFLDI(4)
        _FLDI_SEQUENCE = iFLDI(5)

    End Sub

    ''' <summary>
    ''' Sets the height of certain rows in the LGID Grid
    ''' </summary>
    ''' <param name="Heights">Collection of row heights to be applied to specified rows</param>
    Public Sub SetRowHeights(ByVal Heights As Dictionary(Of Integer, Integer))
        _Heights = Heights
    End Sub

    Public Sub SetRowFonts(ByVal Fonts As Dictionary(Of Integer, Font))
        ' Fonts are applied only when both the heights and colors dictionaries are non-Nothing,
        ' because of how the checks in the Load handler nest.
        _RowFonts = Fonts
    End Sub

    Private Sub uctlPhinspDED_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.grdPhinspDED.AllowAddNew = False
        Me.grdPhinspDED.AllowUserToOrderColumns = True
        Me.grdPhinspDED.AllowUserToResizeColumns = True
        Me.grdPhinspDED.AllowUserToResizeRows = False
        Me.grdPhinspDED.AllowUserToAddRows = False
        Me.grdPhinspDED.AllowUserToDeleteRows = False

        ' Each key is a row index; keys at or beyond the row count are skipped, but a negative key
        ' passes the test and throws. A Nothing heights dictionary skips colors and fonts too.
        If Not _Heights Is Nothing Then
            For Each iRow As KeyValuePair(Of Integer, Integer) In _Heights
                If iRow.Key < Me.grdPhinspDED.Rows.Count Then Me.grdPhinspDED.Rows(iRow.Key).Height = iRow.Value
            Next
            If Not _RowColors Is Nothing Then
                For Each iRow As KeyValuePair(Of Integer, Color) In _RowColors
                    If iRow.Key < Me.grdPhinspDED.Rows.Count Then Me.grdPhinspDED.Rows(iRow.Key).DefaultCellStyle.BackColor = iRow.Value
                Next
                If Not _RowFonts Is Nothing Then
                    For Each iRow As KeyValuePair(Of Integer, Font) In _RowFonts
                        If iRow.Key < Me.grdPhinspDED.Rows.Count Then Me.grdPhinspDED.Rows(iRow.Key).DefaultCellStyle.Font = iRow.Value
                    Next
                End If
            End If
        End If

    End Sub

    Public Overrides Function ToString() As String
        Dim sText As New System.Text.StringBuilder
        Dim sHeadings As New System.Text.StringBuilder
        Dim Sizes As New SortedList(Of Integer, Integer)

        For iColumnToCheck As Integer = 0 To Me.grdPhinspDED.Columns.Count - 1
            'set up width dictionary
            Sizes(iColumnToCheck) = 0
            'Does not handle invisible columns
            Select Case Me.grdPhinspDED.Columns(iColumnToCheck).Index
                Case _FLDI_CHANGE_DATE
                    Me.grdPhinspDED.Columns(iColumnToCheck).Tag = "Ch Date"
                    If "Ch Date".Length > Sizes(iColumnToCheck) Then Sizes(iColumnToCheck) = "Ch Date".Length
                Case _FLDI_CHANGE_CODE
                    Me.grdPhinspDED.Columns(iColumnToCheck).Tag = "Code"
                    If "Code".Length > Sizes(iColumnToCheck) Then Sizes(iColumnToCheck) = "Code".Length
                Case _FLDI_AP_INDICATOR
                    Me.grdPhinspDED.Columns(iColumnToCheck).Tag = "Type"
                    If "Type".Length > Sizes(iColumnToCheck) Then Sizes(iColumnToCheck) = "Type".Length
                Case _FLDI_AP_CODE
                    Me.grdPhinspDED.Columns(iColumnToCheck).Tag = "App Code"
                    If "App Code".Length > Sizes(iColumnToCheck) Then Sizes(iColumnToCheck) = "App Code".Length
                Case _FLDI_AP_DATE
                    Me.grdPhinspDED.Columns(iColumnToCheck).Tag = "App Date"
                    If "App Date".Length > Sizes(iColumnToCheck) Then Sizes(iColumnToCheck) = "App Date".Length
                Case Else
                    If Me.grdPhinspDED.Columns(iColumnToCheck).Name.Length > Sizes(iColumnToCheck) Then Sizes(iColumnToCheck) = Me.grdPhinspDED.Columns(iColumnToCheck).Name.Length
                    Me.grdPhinspDED.Columns(iColumnToCheck).Tag = Me.grdPhinspDED.Columns(iColumnToCheck).Name.Trim
            End Select
            ' For example, the heading "App Date" gives a width of 8; cells "A1" and "B" are
            ' shorter, so the width stays 8.
            For iRowToCheck As Integer = 0 To Me.grdPhinspDED.Rows.Count - 1
                'check the data also
                If Me.grdPhinspDED.Rows(iRowToCheck).Cells(iColumnToCheck).FormattedValue.ToString.Trim.Length > Sizes(iColumnToCheck) Then Sizes(iColumnToCheck) = Me.grdPhinspDED.Rows(iRowToCheck).Cells(iColumnToCheck).FormattedValue.ToString.Trim.Length
            Next
        Next

        ' Columns are written in index order, not the order the user sees after reordering. Each
        ' cell takes its width plus one space on each side, so "B" at width 8 becomes 10
        ' characters.
        For iColumn As Integer = 0 To Me.grdPhinspDED.Columns.Count - 1
            'set up the header columns
            sHeadings.Append(" " + Me.grdPhinspDED.Columns(iColumn).Tag.ToString.PadLeft(Sizes(iColumn), " "c) + " ")
        Next

        Dim iLineLength As Integer = sHeadings.ToString.Length

        sHeadings.AppendLine()
        For iRowToWrite As Integer = 0 To Me.grdPhinspDED.Rows.Count - 1
            For iColumn As Integer = 0 To Me.grdPhinspDED.Columns.Count - 1
                'append the data
                sHeadings.Append(" " + Me.grdPhinspDED.Rows(iRowToWrite).Cells(iColumn).FormattedValue.ToString.Trim.PadLeft(Sizes(iColumn), " "c) + " ")
            Next
            sHeadings.AppendLine()
        Next

        sHeadings.AppendLine()
        sHeadings.AppendLine()
        sText.Append(sHeadings.ToString)
        ' The rule is always 93 dashes, whatever widths were computed above.
        sText.AppendLine("".PadRight(93, "-"c))
        Return sText.ToString
    End Function

End Class
