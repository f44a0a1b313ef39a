''' <summary>
''' Renders the warrant details as fixed-width plain text. It builds two header-and-value blocks
''' from the text boxes, then a table of the account grid, and ends with a dashed rule. The rule's
''' width is the sum of the first block's column widths. ToString reads the controls directly each
''' time it runs, and it also writes each account column's Tag as it goes. EmployeeName and
''' WarrantNumber only store values that other code sets; ToString does not read them.
''' </summary>
Public Class uctlWarrantDetailsControl
    Private _EmployeeName As String
    Private _WarrantNumber As String

    'Private constants
    Private Const FLDI_PERCENT As Integer = 0
    Private Const FLDI_ACCOUNT_HEADER As Integer = 1
    Private Const FLDI_SBT As Integer = 2
    Private Const FLDI_EX_GROSS As Integer = 3
    Private Const FLDI_ADJ_GROSS As Integer = 4
    Private Const FLDI_XFR_GROSS As Integer = 5

    Private Const FLDN_SBT As String = "SBT"
    ''' <summary>
    ''' Also used as the header text of column 5 in the first block.
    ''' </summary>
    Private Const FLDN_EX_GROSS As String = "Ex-Gross"
    Private Const FLDN_ADJ_GROSS As String = "Issued Gross"
    Private Const FLDN_XFR_GROSS As String = "Xfer Gross"

    ''' <summary>
    '''     Copies all of the Warrant's Details into one CRLF delimited string for us in the 
    '''     Comments form.
    ''' </summary>
    ''' <returns>String</returns>
    Public Overrides Function ToString() As String
        Dim sSB As New System.Text.StringBuilder
        ' Keyed by account grid column index; each entry ends up as the longer of the header Tag
        ' and the longest trimmed formatted cell in that column.
        Dim iaColumnWidths As New Generic.SortedList(Of Integer, Integer)
        ' Width of each column in the current block; the second block reuses this list for its own
        ' widths.
        Dim iaColumns As New Generic.SortedList(Of Integer, Integer)
        Dim saHeaders As New Generic.SortedList(Of Integer, String)
        Dim saDetails As New Generic.SortedList(Of Integer, String)
        ' iColumnTotal is summed only on the header pass of the first block:
        ' 3+7+11+9+4+11+5+7+10+3+3+11+7+2 = 93, so every closing rule is 93 dashes.
        Dim iColumnTotal, iRowPass As Integer

        iColumnTotal = 0

        ' PadLeft never truncates, so a header or value longer than its width pushes every later
        ' column in that row to the right.
        iaColumns(0) = 3
        iaColumns(1) = 7
        iaColumns(2) = 11
        iaColumns(3) = 9
        iaColumns(4) = 4
        iaColumns(5) = 11
        iaColumns(6) = 5
        iaColumns(7) = 7
        iaColumns(8) = 10
        iaColumns(9) = 3
        iaColumns(10) = 3
        iaColumns(11) = 11
        iaColumns(12) = 7
        iaColumns(13) = 2

        saHeaders(0) = "PL"
        saHeaders(1) = "Posit#"
        saHeaders(2) = "Rate"
        saHeaders(3) = "Units"
        saHeaders(4) = "RTS"
        saHeaders(5) = FLDN_EX_GROSS
        saHeaders(6) = "Type"
        saHeaders(7) = "St-Ded"
        saHeaders(8) = "Pay Sched"
        saHeaders(9) = "SP"
        saHeaders(10) = "EP"
        saHeaders(11) = "Ret Base"
        saHeaders(12) = "AC-P-C"
        saHeaders(13) = "S"

        saDetails(0) = txtPL.Text.Trim
        saDetails(1) = txtPOS.Text.Trim
        saDetails(2) = txtRate.Text.Trim
        saDetails(3) = txtUnits.Text.Trim
        saDetails(4) = txtRateType.Text.Trim
        saDetails(5) = txtExGross.Text.Trim
        saDetails(6) = txtType.Text.Trim
        saDetails(7) = txtStDed.Text.Trim
        saDetails(8) = txtPaySched.Text.Trim
        saDetails(9) = txtSP.Text.Trim
        saDetails(10) = txtEP.Text.Trim
        saDetails(11) = txtRetBase.Text.Trim
        saDetails(12) = txtACPCb.Text.Trim
        saDetails(13) = txtS.Text.Trim

        'Add the header and data rows to the string builder
        For iRowPass = 1 To 2
            For i As Integer = 0 To iaColumns.Count - 1
                Select Case iRowPass
                    Case Is = 1
                        sSB.Append(saHeaders(i).PadLeft(iaColumns(i), " "))
                        iColumnTotal = iColumnTotal + iaColumns(i)
                    Case Is = 2
                        ' The RTS value is left-aligned after one space, so width 4 and value "H"
                        ' give " H  " under the right-aligned header "RTS" padded to " RTS".
                        If i = 4 Then
                            sSB.Append(" ")
                            sSB.Append(saDetails(i).PadRight(iaColumns(i) - 1, " "))
                        Else
                            sSB.Append(saDetails(i).PadLeft(iaColumns(i), " "))
                        End If
                End Select
            Next
            sSB.AppendLine()
        Next

        ' Only keys 0 to 4 are overwritten; keys 5 to 13 keep their old widths, which is why the
        ' loop below stops at 4 instead of using Count.
        iaColumns(0) = 2
        iaColumns(1) = 11
        iaColumns(2) = 11
        iaColumns(3) = 7
        iaColumns(4) = 11

        saHeaders(0) = "B"
        saHeaders(1) = "Start Date"
        saHeaders(2) = "End Date"
        saHeaders(3) = "User"
        saHeaders(4) = "Contract"

        saDetails(0) = txtB.Text.Trim
        saDetails(1) = txtStartDate.Text.Trim
        saDetails(2) = txtEndDate.Text.Trim
        saDetails(3) = txtUserDef.Text.Trim
        saDetails(4) = txtContract.Text.Trim

        ' Blank line separating the two blocks.
        sSB.AppendLine()
        For iRowPass = 1 To 2
            For i As Integer = 0 To 4
                Select Case iRowPass
                    Case Is = 1
                        sSB.Append(saHeaders(i).PadLeft(iaColumns(i), " "))
                    Case Is = 2
                        sSB.Append(saDetails(i).PadLeft(iaColumns(i), " "))
                End Select
            Next
            sSB.AppendLine()
        Next

        'Add the Account grid
        If grdPLAccounts Is Nothing OrElse grdPLAccounts.Rows.Count = 0 Then
            sSB.AppendLine("".PadRight(iColumnTotal, "-"))
            ToString = sSB.ToString
        Else
            'Size each account column by the headers.
            For i As Integer = 0 To grdPLAccounts.Columns.Count - 2
                iaColumnWidths(i) = 0
                Select Case grdPLAccounts.Columns(i).Name.Trim
                    Case Is = "Adjusted Gross"
                        'We have to shorten the Adj Gross header in order to make it fit the account line
                        grdPLAccounts.Columns(i).Tag = "Adj Gross"
                    Case Is = "Account Sequence"
                        'We have to shorten the Acct Seq in order to make it fit the account line
                        grdPLAccounts.Columns(i).Tag = "Acct Seq"
                    Case Else
                        grdPLAccounts.Columns(i).Tag = grdPLAccounts.Columns(i).Name.Trim
                End Select
                If grdPLAccounts.Columns(i).Tag.ToString.Trim.Length > iaColumnWidths(i) Then
                    iaColumnWidths(i) = grdPLAccounts.Columns(i).Tag.ToString.Trim.Length
                End If

                'Size each account column by the details.
                For iRow As Integer = 0 To grdPLAccounts.Rows.Count - 1
                    ' Widths use the trimmed display text, e.g. header "Adj Gross" (9) and values
                    ' "1,234.50" (8) give a width of 9.
                    If grdPLAccounts.Rows(iRow).Cells(i).FormattedValue.ToString.Trim.Length > iaColumnWidths(i) Then
                        iaColumnWidths(i) = grdPLAccounts.Rows(iRow).Cells(i).FormattedValue.ToString.Trim.Length
                    End If
                Next
            Next

            'Column Headers
            sSB.AppendLine()
            ' Each column takes its width plus two characters, one space on each side.
            For i As Integer = 0 To grdPLAccounts.Columns.Count - 2
                Select Case i
                    ' The first two columns are left-aligned (PadRight); every other column is
                    ' right-aligned.
                    Case Is = 0
                        sSB.Append(" " & grdPLAccounts.Columns(i).Tag.ToString.Trim.PadRight(iaColumnWidths(i), " ") & " ")
                    Case Is = 1
                        sSB.Append(" " & grdPLAccounts.Columns(i).Tag.ToString.Trim.PadRight(iaColumnWidths(i), " ") & " ")
                    Case Else
                        sSB.Append(" " & grdPLAccounts.Columns(i).Tag.ToString.Trim.PadLeft(iaColumnWidths(i), " ") & " ")
                End Select
            Next
            sSB.AppendLine()

            'If we have account rows, load them.
            'Details
            For iRow As Integer = 0 To grdPLAccounts.Rows.Count - 1
                ' Same alignment rules as the header row, so values sit under their headers.
                For i As Integer = 0 To grdPLAccounts.Columns.Count - 2
                    Select Case i
                        Case Is = 0
                            sSB.Append(" " & grdPLAccounts.Rows(iRow).Cells(i).FormattedValue.ToString.Trim.PadRight(iaColumnWidths(i), " ") & " ")
                        Case Is = 1
                            sSB.Append(" " & grdPLAccounts.Rows(iRow).Cells(i).FormattedValue.ToString.Trim.PadRight(iaColumnWidths(i), " ") & " ")
                        Case Else
                            sSB.Append(" " & grdPLAccounts.Rows(iRow).Cells(i).FormattedValue.ToString.Trim.PadLeft(iaColumnWidths(i), " ") & " ")
                    End Select
                Next
                sSB.AppendLine()
            Next


            ' The rule keeps the first block's width and does not follow the account table's
            ' width.
            sSB.AppendLine("".PadRight(iColumnTotal, "-"))
            ToString = sSB.ToString
        End If
    End Function

    ''' <summary>
    ''' Plain stored value; nothing in this class reads it.
    ''' </summary>
    Public Property EmployeeName() As String
        Get
            EmployeeName = _EmployeeName
        End Get
        Set(ByVal value As String)
            _EmployeeName = value
        End Set
    End Property

    ''' <summary>
    ''' Plain stored value; nothing in this class reads it.
    ''' </summary>
    Public Property WarrantNumber() As String
        Get
            WarrantNumber = _WarrantNumber
        End Get
        Set(ByVal value As String)
            _WarrantNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Empty handler; loading the control does no extra work.
    ''' </summary>
    Private Sub uctlWarrantDetailsControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
