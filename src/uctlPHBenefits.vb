Imports TELTANORSystem.TELTANORNetBase

Public Class uctlPHBenefits

    ''' <summary>
    ''' One formatted cell. RowIndex and ColumnIndex locate it in the source grid, and the Display
    ''' indexes give its wrapped output line and position on that line. Value may begin with a line
    ''' break when the cell opens a line.
    ''' </summary>
    Private Structure TextCell
        Dim RowIndex As Integer
        Dim ColumnIndex As Integer
        Dim DisplayRowIndex As Integer
        Dim DisplayColumnIndex As Integer
        Dim Position As Integer
        Dim AcctValue As String
        Dim Value As String
    End Structure

    Private Class TextCellRow

        ''' <summary>
        ''' Starts with one default slot, so Count is never below 1 and includes unfilled slots.
        ''' </summary>
        Private _ColTextCell() As TextCell = {Nothing}
        Private _RowIndex As Integer = 0

        Public Sub Add(ByVal TCell As TextCell)
            ' Grows to ColumnIndex + 1 so cells can arrive with gaps. Skipped slots keep a default
            ' TextCell whose Value is Nothing.
            If _ColTextCell.Length < TCell.ColumnIndex + 1 Then
                ReDim Preserve _ColTextCell(TCell.ColumnIndex)
            End If
            _ColTextCell(TCell.ColumnIndex) = TCell
            _RowIndex = TCell.RowIndex
        End Sub

        Default Public ReadOnly Property ColTextCell(ByVal index As Integer) As TextCell
            Get
                If index <= _ColTextCell.Length - 1 Then
                    Return _ColTextCell(index)
                Else
                    ' For a Structure, Nothing is the default value, so an out-of-range index
                    ' yields an empty TextCell rather than a null reference.
                    Return Nothing
                End If
            End Get
        End Property

        Public ReadOnly Property RowIndex() As Integer
            Get
                Return _RowIndex
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return _ColTextCell.Length
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Starts as OnTheEdge, so a leave with no prior move still contracts.
    ''' </summary>
    Private Enum Locale
        OnTheEdge = 1
        OffTheEdge = 2
    End Enum

    ''' <summary>
    ''' Rows of formatted cells, with slot 0 holding the header. Add stores a row at the RowIndex of
    ''' its last added cell, so that index must match the slot NewRow created. ColCount reads row 0,
    ''' so the header decides how many columns every row prints.
    ''' </summary>
    Private Class TextCellGrid
        Private _TextCellRows() As TextCellRow = {Nothing}

        Public Sub Add(ByVal TCellRow As TextCellRow)
            If _TextCellRows.Length < TCellRow.RowIndex + 1 Then
                ReDim Preserve _TextCellRows(TCellRow.RowIndex)
            End If
            _TextCellRows(TCellRow.RowIndex) = TCellRow
        End Sub
        Public ReadOnly Property RowCount() As Integer
            Get
                Return _TextCellRows.Length
            End Get
        End Property
        Public ReadOnly Property ColCount() As Integer
            Get
                Return _TextCellRows(0).Count
            End Get
        End Property
        Default Public ReadOnly Property ColTextRows(ByVal index As Integer) As TextCellRow
            Get
                If index <= _TextCellRows.Length - 1 Then
                    Return _TextCellRows(index)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Function NewRow() As TextCellRow
            ' The array starts with one empty slot. The first NewRow fills that slot, and later
            ' calls append a new one.
            If _TextCellRows(0) Is Nothing AndAlso _TextCellRows.Length <= 1 Then
                _TextCellRows(0) = New TextCellRow
            Else
                ReDim Preserve _TextCellRows(_TextCellRows.Length)
                _TextCellRows(_TextCellRows.Length - 1) = New TextCellRow
            End If
            Return _TextCellRows(_TextCellRows.Length - 1)
        End Function
    End Class

    Private Const SHRUNK_HEIGHT As Integer = 265
    Private _Expanded As Boolean = True
    Private _Height As Integer
    Private _MouseRelPos As Point
    Private _Locale As Locale = Locale.OnTheEdge
    Private _Tacked As Boolean = False

    Private Sub cmdExCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _Expanded Then
            Contract()
        Else
            Expand()
        End If
    End Sub
    ''' <summary>
    ''' Renders the summary as fixed-width text, 93 characters wide, with a header, one block per
    ''' grid row and a totals row. Columns that do not fit wrap onto following lines.
    ''' </summary>
    Private Function GetBenefitSummaryString() As String
        Dim MaxLineWidth As Integer = 93
        Dim ColWidthLimit As Integer = 3
        Dim MaxColLength As Integer
        Dim Col As Integer
        For Col = 0 To Me.qgrdSummary.Columns.Count - 1
            ' Every column width comes from the Tag of the grid's last row, so this fixes each
            ' summary column at 11 plus ColWidthLimit 3, which is 14 characters. The grid needs at
            ' least one row; with none, Rows(-1) throws ArgumentOutOfRangeException.
            Me.qgrdSummary.Rows(Me.qgrdSummary.Rows.Count - 1).Cells(Col).Tag = 11
        Next



        Dim TheText As New TextCellGrid
        Dim Text As TextCell = New TextCell
        Dim TotalLineWidth As Integer = 0, ColumnOnLine As Integer = 0, LineCount As Integer = 0
        Dim Row As TextCellRow = TheText.NewRow

        '***********************************************************************************************
        '                                       THE HEADER ROW
        '***********************************************************************************************
        For Col = 0 To Me.qgrdSummary.Columns.Count - 1
            ' each header column uses the same col limit as all number/string data in each row below it...so the header spacing matches the columnar data below
            MaxColLength = Me.qgrdSummary.Rows(Me.qgrdSummary.Rows.Count - 1).Cells(Col).Tag
            Text.ColumnIndex = Col
            Text.RowIndex = 0
            Text.Value = Me.qgrdSummary.Columns(Col).HeaderText.PadLeft(MaxColLength + ColWidthLimit, " ") 'We will limit the width of each col to Maxlength plus the leading spaces from the ColWidthLimitset above
            ' Since the header exists on one line and one line only, we know the header alone cannot exceed MaxLineWidth. So, no need to account for its size or count lines resulting from header placement
            If TotalLineWidth + Text.Value.Length > MaxLineWidth Then
                ' We are going to exceed sideways, so go to the next line and reset col count
                TotalLineWidth = 0
                ColumnOnLine = 0
                LineCount += 1
            End If
            If ColumnOnLine = 0 Then
                ' A summary header is already 14 wide, so PadLeft(12) changes nothing here. The CR
                ' LF starts each wrapped header line afresh.
                Text.Value = ControlChars.NewLine & Text.Value.PadLeft(12, " ")
            End If
            Text.DisplayColumnIndex = ColumnOnLine
            Text.DisplayRowIndex = LineCount
            Row.Add(Text)
            TotalLineWidth += Text.Value.Length
            ColumnOnLine += 1
        Next
        TheText.Add(Row)
        TotalLineWidth = 0


        '***********************************************************************************************
        '                                THE ACTUAL DATA ROWS
        '***********************************************************************************************
        Dim TotalCols(Me.qgrdSummary.Columns.Count - 1) As Double
        For Row2 As Integer = 0 To Me.qgrdSummary.Rows.Count - 1
            Row = TheText.NewRow

            For Col = 0 To Me.qgrdSummary.Columns.Count - 1
                MaxColLength = Me.qgrdSummary.Rows(Me.qgrdSummary.Rows.Count - 1).Cells(Col).Tag
                Text = New TextCell
                Text.ColumnIndex = Col
                Text.RowIndex = Row2 + 1
                ' "#,###.00" turns 1234.5 into "1,234.50", which is padded to "      1,234.50".
                ' PadLeft never truncates, so a value wider than 14 characters widens its column
                ' and falls out of line with the header.
                Text.Value = Format(Me.qgrdSummary.Rows(Row2).Cells(Col).Value, "#,###.00").PadLeft(MaxColLength + ColWidthLimit, " ")
                ' Note that the MaxColLength num must be accurate because the Padding used in the creation of Text.Value above and the display of all headers above
                'are dependent upon it to keep the summary columns from being squished together.

                TotalCols(Col) += Me.qgrdSummary.Rows(Row2).Cells(Col).Value
                If TotalLineWidth + Text.Value.Length > MaxLineWidth Then
                    ' We are going to exceed sideways, so go to the next line and reset col count
                    TotalLineWidth = 0
                    ColumnOnLine = 0
                    LineCount += 1
                End If
                If ColumnOnLine = 0 Then
                    Text.Value = ControlChars.NewLine & Text.Value
                End If
                Text.DisplayColumnIndex = ColumnOnLine
                Text.DisplayRowIndex = LineCount

                Row.Add(Text)

                TotalLineWidth += Text.Value.Length
                ColumnOnLine += 1

            Next
            'start a new line (double space after each row)
            TotalLineWidth = 0
            ColumnOnLine = 0
            LineCount += 1

            TheText.Add(Row)
        Next

        '***********************************************************************************************
        '                                THE TOTAL ROW
        '***********************************************************************************************
        Row = TheText.NewRow
        For Col = 0 To Me.qgrdSummary.Columns.Count - 1
            MaxColLength = Me.qgrdSummary.Rows(Me.qgrdSummary.Rows.Count - 1).Cells(Col).Tag
            Text = New TextCell
            Text.ColumnIndex = Col
            ' Data rows occupy slots 1 to Rows.Count, so the totals take Rows.Count + 1, the slot
            ' NewRow just created.
            Text.RowIndex = Me.qgrdSummary.Rows.Count + 1
            Text.Value = Format(TotalCols(Col), "#,###.00").PadLeft(MaxColLength + ColWidthLimit, " ")
            ' Note that the MaxColLength num must be accurate because the Padding used in the creation of Text.Value above and the display of all headers above
            'are dependent upon it to keep the summary columns from being squished together.

            If TotalLineWidth + Text.Value.Length > MaxLineWidth Then
                ' We are going to exceed sideways, so go to the next line and reset col count
                TotalLineWidth = 0
                ColumnOnLine = 0
                LineCount += 1
            End If
            If ColumnOnLine = 0 Then
                Text.Value = ControlChars.NewLine & Text.Value
            End If
            Text.DisplayColumnIndex = ColumnOnLine
            Text.DisplayRowIndex = LineCount

            Row.Add(Text)

            TotalLineWidth += Text.Value.Length
            ColumnOnLine += 1

        Next
        TheText.Add(Row)

        '***********************************************************************************************
        '                                       PRINT BENEFIT SUMMARY
        '***********************************************************************************************
        Dim TotalDoc As New System.Text.StringBuilder
        Dim BenefitSummary As New System.Text.StringBuilder
        Dim Title As String = "BENEFIT SUMMARY"
        TotalDoc.AppendLine()
        ' (93 - 15) / 2 = 39 spaces to centre the title.
        TotalDoc.AppendLine("".PadLeft((MaxLineWidth - Title.Length) / 2, " ") & Title)
        TotalDoc.AppendLine()

        ' Header
        For Col = 0 To TheText.ColCount - 1
            BenefitSummary.Append(TheText.ColTextRows(0).ColTextCell(Col).Value)
        Next
        TotalDoc.AppendLine(BenefitSummary.ToString)
        ' Two spaces, 89 underscores and two spaces make 93 characters, matching MaxLineWidth.
        TotalDoc.AppendLine("  " & "".PadRight(89, "_") & "  ")
        TotalDoc.AppendLine()

        ' Rows
        BenefitSummary = New System.Text.StringBuilder
        For Row2 As Integer = 1 To TheText.RowCount - 1
            For Col = 0 To TheText.ColCount - 1
                BenefitSummary.Append(TheText.ColTextRows(Row2).ColTextCell(Col).Value)
            Next
            TotalDoc.AppendLine(BenefitSummary.ToString)
            If Row2 <> TheText.RowCount - 1 Then
                ' If we are on the final TOTAL Row, then don't put an extra line break before the _______________________ That segments the totals from the rest of document.
                TotalDoc.AppendLine()
            End If
            BenefitSummary = New System.Text.StringBuilder
        Next


        TotalDoc.AppendLine()
        TotalDoc.AppendLine("".PadLeft(MaxLineWidth, "-"))

        Return TotalDoc.ToString

    End Function
    ''' <summary>
    ''' Column 0 is the account and is printed above each row. Other columns are 11 wide with no
    ''' extra gap.
    ''' </summary>
    Private Function GetBenefitDetailString() As String
        Dim MaxLineWidth As Integer = 93
        Dim MaxColLength As Integer


        ' Fixes every detail column at 11 characters through the last row's Tag, so the grid needs
        ' at least one row.
        For Col As Integer = 1 To Me.qgrdDetail.Columns.Count - 1
            Me.qgrdDetail.Rows(Me.qgrdDetail.Rows.Count - 1).Cells(Col).Tag = 11
        Next


        Dim TheText As New TextCellGrid
        Dim Text As TextCell = New TextCell
        Dim TotalLineWidth As Integer = 0, ColumnOnLine As Integer = 0, LineCount As Integer = 0
        Dim Row As TextCellRow = TheText.NewRow

        '***********************************************************************************************
        '                                       THE HEADER ROW
        '***********************************************************************************************
        For Col As Integer = 1 To Me.qgrdDetail.Columns.Count - 1
            MaxColLength = Me.qgrdDetail.Rows(Me.qgrdDetail.Rows.Count - 1).Cells(Col).Tag
            Text.ColumnIndex = Col
            Text.RowIndex = 0
            Text.Value = Me.qgrdDetail.Columns(Col).HeaderText.PadLeft(MaxColLength, " ")
            ' Since the header exists on one line and one line only, we know the header alone cannot exceed MaxLineWidth. So, no need to account for its size or count lines resulting from header placement
            If TotalLineWidth + Text.Value.Length > MaxLineWidth Then
                ' We are going to exceed sideways, so go to the next line and reset col count
                TotalLineWidth = 0
                ColumnOnLine = 0
                LineCount += 1
            End If
            If ColumnOnLine = 0 Then
                ' Detail headers are 11 wide, so PadLeft(12) adds one space. Data cells get the
                ' same padding at each line start so they stay under their headers.
                Text.Value = ControlChars.NewLine & Text.Value.PadLeft(12, " ")
            End If
            Text.DisplayColumnIndex = ColumnOnLine
            Text.DisplayRowIndex = LineCount
            Row.Add(Text)
            TotalLineWidth += Text.Value.Length
            ColumnOnLine += 1
        Next
        TheText.Add(Row)
        TotalLineWidth = 0
        ColumnOnLine = 0


        '***********************************************************************************************
        '                                THE ACTUAL DATA ROWS
        '***********************************************************************************************
        For Row2 As Integer = 0 To Me.qgrdDetail.Rows.Count - 1
            Row = TheText.NewRow

            For Col As Integer = 1 To Me.qgrdDetail.Columns.Count - 1
                MaxColLength = Me.qgrdDetail.Rows(Me.qgrdDetail.Rows.Count - 1).Cells(Col).Tag
                Text = New TextCell
                Text.ColumnIndex = Col
                Text.RowIndex = Row2 + 1
                Text.Value = Format(Me.qgrdDetail.Rows(Row2).Cells(Col).Value, "#,###.00").PadLeft(MaxColLength, " ")
                ' Column 0 is carried on every cell as the account rather than printed as a
                ' column. A Nothing value there throws NullReferenceException.
                Text.AcctValue = Me.qgrdDetail.Rows(Row2).Cells(0).Value.ToString
                ' Detail cells are 11 wide, and the first on a line grows to 14 after PadLeft(12)
                ' and CR LF. A line therefore holds 14 + 7 × 11 = 91 characters, eight columns,
                ' and the ninth (102 > 93) wraps.
                If TotalLineWidth + Text.Value.Length > MaxLineWidth Then
                    ' We are going to exceed sideways, so go to the next line and reset col count
                    TotalLineWidth = 0
                    ColumnOnLine = 0
                    LineCount += 1
                End If
                If ColumnOnLine = 0 Then
                    Text.Value = Text.Value.PadLeft(12, " ")
                    Text.Value = ControlChars.NewLine & Text.Value
                End If
                Text.DisplayColumnIndex = ColumnOnLine
                Text.DisplayRowIndex = LineCount

                Row.Add(Text)

                TotalLineWidth += Text.Value.Length
                ColumnOnLine += 1

            Next
            'start a new line (double space after each row)
            TotalLineWidth = 0
            ColumnOnLine = 0
            LineCount += 1

            TheText.Add(Row)
        Next

        '***********************************************************************************************
        '                                       PRINT BENEFIT DETAIL
        '***********************************************************************************************
        Dim TotalDoc As New System.Text.StringBuilder
        Dim BenefitDetails As New System.Text.StringBuilder
        Dim Title As String = "BENEFIT DETAIL"

        TotalDoc.AppendLine()
        ' VB "/" yields a Double that is converted with banker's rounding: (93 - 14) / 2 = 39.5
        ' becomes 40 spaces.
        TotalDoc.AppendLine("".PadLeft((MaxLineWidth - Title.Length) / 2, " ") & Title)
        TotalDoc.AppendLine()

        ' Starts at 1 because slot 0 of each detail row is an empty default cell.
        For Col As Integer = 1 To TheText.ColCount - 1
            BenefitDetails.Append(TheText.ColTextRows(0).ColTextCell(Col).Value)
        Next
        TotalDoc.AppendLine(BenefitDetails.ToString)
        TotalDoc.AppendLine("  " & "".PadRight(89, "_") & "  ")

        BenefitDetails = New System.Text.StringBuilder
        For Row2 As Integer = 1 To TheText.RowCount - 1
            ' The test holds for every row this loop reaches, so each detail row is preceded by a
            ' blank line and its account value.
            If Row2 < TheText.RowCount And TheText.RowCount > 1 Or ((TheText.RowCount - 1) = 1) Then
                TotalDoc.AppendLine()
                ' Column 1 is read because column 0 is never added to detail rows. Its slot holds
                ' a default TextCell with no AcctValue.
                TotalDoc.AppendLine(TheText.ColTextRows(Row2).ColTextCell(1).AcctValue)
            End If
            For Col As Integer = 1 To TheText.ColCount - 1
                BenefitDetails.Append(TheText.ColTextRows(Row2).ColTextCell(Col).Value)
            Next

            TotalDoc.AppendLine(BenefitDetails.ToString)
            TotalDoc.AppendLine()
            BenefitDetails = New System.Text.StringBuilder
        Next

        TotalDoc.AppendLine()
        TotalDoc.AppendLine("".PadLeft(MaxLineWidth, "-"))

        Return TotalDoc.ToString

    End Function
    ''' <summary>
    ''' Both grids need at least one row, and each call rewrites the Tags on their last rows.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim Document As New System.Text.StringBuilder
        Document.AppendLine(Me.GetBenefitSummaryString)
        Document.AppendLine(Me.GetBenefitDetailString)
        Return Document.ToString
    End Function
    ''' <summary>
    ''' Saves the height before shrinking so Expand can restore it, and does nothing while pinned or
    ''' already contracted. The group and detail grid are anchored to the bottom and shrink with the
    ''' control, while the summary grid keeps its size.
    ''' </summary>
    Public Sub Contract()
        If _Expanded And Not _Tacked Then
            _Height = Me.Height
            Me.Height = SHRUNK_HEIGHT
            ' Hidden while contracted, so the pin can only be toggled when the panel is expanded.
            qcmdPin.Visible = False
            _Expanded = False
        End If
    End Sub
    ''' <summary>
    ''' _Height is read only after Contract has set it, because _Expanded starts True and only
    ''' Contract clears it.
    ''' </summary>
    Public Sub Expand()
        If Not _Expanded Then
            Me.Height = _Height
            qcmdPin.Visible = True
        End If
        _Expanded = True
    End Sub
    Private Sub BenDetailGroup_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BenDetailGroup.MouseEnter
        Expand()
    End Sub
    ''' <summary>
    ''' Moving from the group onto its grid or pin also raises MouseLeave on the group. The edge
    ''' test keeps that from collapsing the panel, so only leaving across the border contracts it.
    ''' </summary>
    Private Sub BenDetailGroup_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BenDetailGroup.MouseLeave
        If _Locale = Locale.OnTheEdge Then
            Contract()
        End If
    End Sub
    Private Sub BenDetailGroup_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BenDetailGroup.MouseMove
        Dim MousePos As Point = e.Location
        'Only determine locale if mouse is still in the benefit control
        If (MousePos.X >= 0 Or MousePos.X <= Me.BenDetailGroup.Width) And _
                    (MousePos.Y >= 0 Or MousePos.Y <= Me.BenDetailGroup.Height) Then
            'If on the edge of the benefit detail group box (within 2 pixels of edge)...
            If MousePos.X <= 2 Or _
                MousePos.X >= Me.BenDetailGroup.Width - 2 Or _
                MousePos.Y <= 2 Or _
                MousePos.Y >= Me.BenDetailGroup.Height - 2 Then
                ' Within 2 pixels of the border; for the 837-wide group that is X ≤ 2 or X ≥ 835.
                _Locale = Locale.OnTheEdge
                'Otherwise we are not in the edge of it (i.e. possibly in the summary)...
            Else
                _Locale = Locale.OffTheEdge
            End If
            'Not ON the benefit grid
        Else
            _Locale = Locale.OffTheEdge
        End If
    End Sub

    Private Sub uctlPHBenefits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The unpinned icon matches _Tacked starting False.
        qcmdPin.Image = TELTANORGlobal.GetTELTANORIcon("icoTACK24").ToBitmap

    End Sub
    ''' <summary>
    ''' This fires only over the bare control surface, not over the group, label or summary grid. So
    ''' the panel collapses once the pointer leaves all of them, unless it is pinned.
    ''' </summary>
    Private Sub uctlPHBenefits_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Contract()
    End Sub

    ''' <summary>
    ''' While pinned, Contract does nothing, though Expand still works.
    ''' </summary>
    Private Sub qcmdPin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qcmdPin.Click
        If Not _Tacked Then
            qcmdPin.Image = TELTANORGlobal.GetTELTANORIcon("icoTACKED24").ToBitmap
            _Tacked = True
        Else
            qcmdPin.Image = TELTANORGlobal.GetTELTANORIcon("icoTACK24").ToBitmap
            _Tacked = False
        End If
    End Sub
End Class
