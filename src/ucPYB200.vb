' Builds a report-request panel whose inputs are packed into one fixed-width request string. On
' load it fills the action, option, sort and site combos, taking the sites from a sorted copy of
' the pay location table, and it builds a grid of 16 columns by 6 rows of 4-character site cells.
' The action and site combos edit that grid together: Include or Exclude applies to the chosen
' site whichever of the two combos is set last, and each edit resets both combos. GetData reads
' the panel held in frmReport.PYB200, and Send puts a header before that text and returns the
' message through its ByRef argument.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.DB
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Public Class ucPYB200
#Region " Global Declaration "
    ''' <summary>
    ''' Backing table for qcmbSort; its Key is the single sort character that GetData writes into
    ''' the request.
    ''' </summary>
    Dim dtSort As New DataTable("dtSort")
    ''' <summary>
    ''' Backing table for qcmbOption; key "1" makes GetData send the grid sites, and any other key
    ''' sends only UserSite.
    ''' </summary>
    Dim dtOption As New DataTable("dtOption")
    ''' <summary>
    ''' Backing table for qcmbAction; key "S" is the resting value that every action handler sets
    ''' again when it finishes.
    ''' </summary>
    Dim dtAction As New DataTable("dtAction")
    ''' <summary>
    ''' Because DataTable.Copy makes a separate table, the blank row and the sort added below affect
    ''' only this panel's site list.
    ''' </summary>
    Dim dvLoc As New DataView(_PayLocationDataTable.Copy())
    ''' <summary>
    ''' Sixteen column objects are kept as fields so that FormatGrid can remove and add the same
    ''' instances again each time it rebuilds the grid.
    ''' </summary>
    Dim _textCol1 As New DataGridViewTextBoxColumn
    Dim _textCol2 As New DataGridViewTextBoxColumn
    Dim _textCol3 As New DataGridViewTextBoxColumn
    Dim _textCol4 As New DataGridViewTextBoxColumn
    Dim _textCol5 As New DataGridViewTextBoxColumn
    Dim _textCol6 As New DataGridViewTextBoxColumn
    Dim _textCol7 As New DataGridViewTextBoxColumn
    Dim _textCol8 As New DataGridViewTextBoxColumn
    Dim _textCol9 As New DataGridViewTextBoxColumn
    Dim _textCol10 As New DataGridViewTextBoxColumn
    Dim _textCol11 As New DataGridViewTextBoxColumn
    Dim _textCol12 As New DataGridViewTextBoxColumn
    Dim _textCol13 As New DataGridViewTextBoxColumn
    Dim _textCol14 As New DataGridViewTextBoxColumn
    Dim _textCol15 As New DataGridViewTextBoxColumn
    Dim _textCol16 As New DataGridViewTextBoxColumn


    ''' <summary>
    ''' The grid is built last, after the combos are bound and the year is filled in.
    ''' </summary>
    Private Sub ucBM0220_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        qdateTransactionFrom.ClearDate()
        qdateTransactionTo.ClearDate()
        LoadHardCodedDropDowns()
        qtxtBxYr.Text = UserYear
        FormatGrid()
    End Sub
    ''' <summary>
    ''' Clearing the columns and rows first means the tables are rebuilt rather than appended to if
    ''' this runs again.
    ''' </summary>
    Private Sub LoadHardCodedDropDowns()
        Dim newRow As DataRow
        With Me.dtAction
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Key", System.Type.GetType("System.String"))
            .Columns.Add("Description", System.Type.GetType("System.String"))
            newRow = .NewRow
            newRow.Item("Key") = "S"
            newRow.Item("Description") = "Select Action"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "A"
            newRow.Item("Description") = "All"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "I"
            newRow.Item("Description") = "Include"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "X"
            newRow.Item("Description") = "Exclude"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "C"
            newRow.Item("Description") = "Exclude All"
            .Rows.Add(newRow)
        End With
        ' The action is set to "S" when it is bound; that value matches no case in
        ' qcmbAction_SelectedIndexChanged, so binding changes no grid cells.
        With qcmbAction
            .DataSource = Me.dtAction
            .ValueMember = "Key"
            .DisplayMember = "Description"
            .SelectedValue = "S"
        End With
        With Me.dtOption
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Key", System.Type.GetType("System.String"))
            .Columns.Add("Description", System.Type.GetType("System.String"))
            newRow = .NewRow
            newRow.Item("Key") = "0"
            newRow.Item("Description") = "0 - Site User"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "1"
            newRow.Item("Description") = "1 - Multiple Site User"
            .Rows.Add(newRow)
        End With
        With qcmbOption
            .DataSource = Me.dtOption
            .ValueMember = "Key"
            .DisplayMember = "Description"
            ' Key "0" hides GroupBox1 through qcmbOption_SelectedIndexChanged, so the site grid
            ' starts out hidden.
            .SelectedValue = "0"
        End With
        With Me.dtSort
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Key", System.Type.GetType("System.String"))
            .Columns.Add("Description", System.Type.GetType("System.String"))
            newRow = .NewRow
            newRow.Item("Key") = "1"
            newRow.Item("Description") = "1 - Loc/Name"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "2"
            newRow.Item("Description") = "2 - Loc/Tran/Name"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "3"
            newRow.Item("Description") = "3 - Name"
            .Rows.Add(newRow)
            newRow = .NewRow
            newRow.Item("Key") = "4"
            newRow.Item("Description") = "4 - Sub Name/Date"
            .Rows.Add(newRow)
        End With
        With qcmbSort
            .DataSource = Me.dtSort
            .ValueMember = "Key"
            .DisplayMember = "Description"
            .SelectedValue = "1"
        End With

        Try
            ' Adds a blank entry so the site combo can show no selection. It goes into this
            ' panel's copy of _PayLocationDataTable, not the shared table, and a failure is ignored.
            newRow = dvLoc.Table.NewRow
            newRow.Item("KeyCol") = ""
            newRow.Item("Description") = ""
            newRow.Item("ComboBoxDescription") = ""

            dvLoc.Table.Rows.Add(newRow)
        Catch ex As Exception

        End Try

        ' An ascending string sort puts the blank row added above first, because an empty string
        ' sorts before any non-empty one.
        dvLoc.Sort = "ComboBoxDescription asc"

        With qcmbSite
            .DataSource = dvLoc
            .ValueMember = "KeyCol"
            .DisplayMember = "ComboBoxDescription"
            ' An empty selection is ignored by qcmbSite_SelectedIndexChanged, so this binding does
            ' not add or remove any site.
            .SelectedValue = ""
        End With

    End Sub
    ''' <summary>
    ''' Builds the data part of the request as fixed-width fields in a set order. Any change to a
    ''' width or to the order shifts every field after it in the string that Send builds.
    ''' </summary>
    Private Function GetData() As String
        Dim TransactionString As New StringBuilder(4000)

        ' All values are read from the panel instance held in frmReport.PYB200, not from Me.
        With frmReport.PYB200

            ' Each GetFixedLengthString call is given a field width (30, 2, 4, 4 here) and a pad
            ' character; the year and the batch numbers are padded with "0".
            TransactionString.Append(GetFixedLengthString(.qtxtBxRepTitle3.Text, 30, " "c, True))
            TransactionString.Append(GetFixedLengthString(.qtxtBxYr.Text, 2, "0"c, False))
            TransactionString.Append(GetFixedLengthString(.txtBatchFrom.Text, 4, "0"c, False))
            TransactionString.Append(GetFixedLengthString(.txtBatchTo.Text, 4, "0"c, False))

            ' A date that is Nothing or 1/1/1900 counts as empty and becomes 10 spaces; otherwise
            ' the date text is followed by 2 spaces.
            If .qdateTransactionFrom.DateOnScreen = Nothing OrElse .qdateTransactionFrom.DateOnScreen = #1/1/1900# Then
                TransactionString.Append(Space(10))
            Else
                TransactionString.Append(getMMDDCCYYStringFromDate(.qdateTransactionFrom.DateOnScreen))
                TransactionString.Append(Space(2))
            End If
            If .qdateTransactionTo.DateOnScreen = Nothing OrElse .qdateTransactionTo.DateOnScreen = #1/1/1900# Then
                TransactionString.Append(Space(10))
            Else
                TransactionString.Append(getMMDDCCYYStringFromDate(.qdateTransactionTo.DateOnScreen))
                TransactionString.Append(Space(2))
            End If

            ' Looks up controls qtxtCode1 to qtxtCode10 by name, and each one found adds a 4-wide
            ' field; a missing name adds nothing, so the later fields move left by 4 characters.
            For i = 1 To 10
                Dim tempstring As String = "qtxtCode" + i.ToString
                If .Controls.ContainsKey(tempstring) Then
                    Dim qtxt_TransactionCode As TELTANORTextBox = CType(.Controls.Item(tempstring), TELTANORTextBox)
                    TransactionString.Append(GetFixedLengthString(qtxt_TransactionCode.Text, 4, " "c, True))
                End If

            Next
            ' The sort key is written as it is, one character from "1" to "4", with no padding.
            TransactionString.Append(.qcmbSort.SelectedValue.ToString)

            ' Both branches write 384 characters. The grid branch writes 6 rows × 16 cells × 4 =
            ' 384, and the other branch writes 4 + (23 × 4 + 3) × 4 = 4 + 380 = 384.
            If .qcmbOption.SelectedValue.ToString = "1" Then
                'selection
                For j = 0 To 5
                    ' Item(i, j) takes the column first and the row second, so this reads row by
                    ' row from left to right, the same order the action handlers fill the cells
                    ' in.
                    For i = 0 To 15
                        ' An empty cell, or a hidden grid, is sent as "0000".
                        If .qgrdSites.Item(i, j).Value Is Nothing OrElse .qgrdSites.Visible = False Then
                            TransactionString.Append("0000")
                        Else
                            TransactionString.Append(GetFixedLengthString(.qgrdSites.Item(i, j).Value.ToString, 4, "0"c, False))
                        End If
                    Next
                Next
            Else
                ' PadLeft does not cut, so a site longer than 4 characters makes this field wider
                ' than 4 and moves everything after it.
                TransactionString.Append(UserSite.PadLeft(4, "0"c))
                For i = 1 To (23 * 4) + 3
                    TransactionString.Append(Space(4))
                Next i
            End If
        End With

        Return TransactionString.ToString
    End Function
    ''' <summary>
    ''' Shared and ByRef: the caller gets the message back in msgSend. The header fields are
    ''' concatenated with no separators, and after the header come the program literal and then the
    ''' data from GetData.
    ''' </summary>
    Public Shared Sub Send(ByRef msgSend As String)
        Dim strFC As String = "00"
        ' These header fields are padded to 3, 4 and 4 characters, for example UserYear "25"
        ' becomes "0025"; PadLeft never shortens a value that is already longer.
        Dim strDINO As String = UserDiNo.PadLeft(3, "0"c)
        Dim strYear As String = UserYear.PadLeft(4, "0"c)
        Dim strSite As String = UserSite.PadLeft(4, "0"c)
        Dim strPgmFormat As String = "pyb200st.!pjsch.!pact         "
        Dim strData As String = frmReport.PYB200.GetData
        ' The 37 spaces sit between the site field and the program literal as fixed filler.
        msgSend = strFC & strDINO & strYear & strSite & Space(37) & strPgmFormat & strData
    End Sub
    ''' <summary>
    ''' After the general control clearing, the sort is set back to "1" and the grid is rebuilt
    ''' empty, because the grid and the sort combo are not left in their start state by that call
    ''' alone.
    ''' </summary>
    Public Sub ClearField()
        ClearControls2(Me.Controls)
        qcmbSort.SelectedValue = "1"


        FormatGrid()
    End Sub
    ''' <summary>
    ''' Rebuilds the site grid from scratch and always returns an empty string. The action handlers
    ''' call it to wipe all cells before they refill the grid.
    ''' </summary>
    Private Function FormatGrid() As String
        With qgrdSites
            .Columns.Clear()
            .Rows.Clear()
            .ClearGrid()


            ' Four characters per cell matches the 4-wide site field that GetData writes for each
            ' cell.
            _textCol1.MaxInputLength = 4
            _textCol2.MaxInputLength = 4
            _textCol3.MaxInputLength = 4
            _textCol4.MaxInputLength = 4
            _textCol5.MaxInputLength = 4
            _textCol6.MaxInputLength = 4
            _textCol7.MaxInputLength = 4
            _textCol8.MaxInputLength = 4
            _textCol9.MaxInputLength = 4
            _textCol10.MaxInputLength = 4
            _textCol11.MaxInputLength = 4
            _textCol12.MaxInputLength = 4
            _textCol13.MaxInputLength = 4
            _textCol14.MaxInputLength = 4
            _textCol15.MaxInputLength = 4
            _textCol16.MaxInputLength = 4

            ' Every column is 30 wide, has a blank header and is editable, so users can also type
            ' sites directly into the cells.
            Dim columnWidth As Integer = 30
            .Columns.Add(_textCol1)
            .Columns.Item(0).Name = "ColOne"
            .Columns.Item(0).HeaderText = ""
            .Columns("ColOne").Width = (columnWidth)
            .Columns("ColOne").ReadOnly = False
            .Columns("ColOne").Visible = True
            .Columns("ColOne").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns.Add(_textCol2)
            .Columns.Item(1).Name = "ColTwo"
            .Columns.Item(1).HeaderText = ""
            .Columns("ColTwo").Width = (columnWidth)
            .Columns("ColTwo").ReadOnly = False
            .Columns("ColTwo").Visible = True
            .Columns("ColTwo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol3)
            .Columns.Item(2).Name = "ColThree"
            .Columns.Item(2).HeaderText = ""
            .Columns("ColThree").Width = (columnWidth)
            .Columns("ColThree").ReadOnly = False
            .Columns("ColThree").Visible = True
            .Columns("ColThree").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol4)
            .Columns.Item(3).Name = "ColFour"
            .Columns.Item(3).HeaderText = ""
            .Columns("ColFour").Width = (columnWidth)
            .Columns("ColFour").ReadOnly = False
            .Columns("ColFour").Visible = True
            .Columns("ColFour").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol5)
            .Columns.Item(4).Name = "ColFive"
            .Columns.Item(4).HeaderText = ""
            .Columns("ColFive").Width = (columnWidth)
            .Columns("ColFive").ReadOnly = False
            .Columns("ColFive").Visible = True
            .Columns("ColFive").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol6)
            .Columns.Item(5).Name = "ColSix"
            .Columns.Item(5).HeaderText = ""
            .Columns("ColSix").Width = (columnWidth)
            .Columns("ColSix").ReadOnly = False
            .Columns("ColSix").Visible = True
            .Columns("ColSix").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol7)
            .Columns.Item(6).Name = "ColSeven"
            .Columns.Item(6).HeaderText = ""
            .Columns("ColSeven").Width = (columnWidth)
            .Columns("ColSeven").ReadOnly = False
            .Columns("ColSeven").Visible = True
            .Columns("ColSeven").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol8)
            .Columns.Item(7).Name = "ColEight"
            .Columns.Item(7).HeaderText = ""
            .Columns("ColEight").Width = (columnWidth)
            .Columns("ColEight").ReadOnly = False
            .Columns("ColEight").Visible = True
            .Columns("ColEight").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol9)
            .Columns.Item(8).Name = "ColNine"
            .Columns.Item(8).HeaderText = ""
            .Columns("ColNine").Width = (columnWidth)
            .Columns("ColNine").ReadOnly = False
            .Columns("ColNine").Visible = True
            .Columns("ColNine").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns.Add(_textCol10)
            .Columns.Item(9).Name = "ColTen"
            .Columns.Item(9).HeaderText = ""
            .Columns("ColTen").Width = (columnWidth)
            .Columns("ColTen").ReadOnly = False
            .Columns("ColTen").Visible = True
            .Columns("ColTen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns.Add(_textCol11)
            .Columns.Item(10).Name = "ColEleven"
            .Columns.Item(10).HeaderText = ""
            .Columns("ColEleven").Width = (columnWidth)
            .Columns("ColEleven").ReadOnly = False
            .Columns("ColEleven").Visible = True
            .Columns("ColEleven").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol12)
            .Columns.Item(11).Name = "ColTwelve"
            .Columns.Item(11).HeaderText = ""
            .Columns("ColTwelve").Width = (columnWidth)
            .Columns("ColTwelve").ReadOnly = False
            .Columns("ColTwelve").Visible = True
            .Columns("ColTwelve").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns.Add(_textCol13)
            .Columns.Item(12).Name = "ColThirteen"
            .Columns.Item(12).HeaderText = ""
            .Columns("ColThirteen").Width = (columnWidth)
            .Columns("ColThirteen").ReadOnly = False
            .Columns("ColThirteen").Visible = True
            .Columns("ColThirteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns.Add(_textCol14)
            .Columns.Item(13).Name = "ColFourteen"
            .Columns.Item(13).HeaderText = ""
            .Columns("ColFourteen").Width = (columnWidth)
            .Columns("ColFourteen").ReadOnly = False
            .Columns("ColFourteen").Visible = True
            .Columns("ColFourteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns.Add(_textCol15)
            .Columns.Item(14).Name = "ColFifteen"
            .Columns.Item(14).HeaderText = ""
            .Columns("ColFifteen").Width = (columnWidth)
            .Columns("ColFifteen").ReadOnly = False
            .Columns("ColFifteen").Visible = True
            .Columns("ColFifteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns.Add(_textCol16)
            .Columns.Item(15).Name = "ColSixteen"
            .Columns.Item(15).HeaderText = ""
            .Columns("ColSixteen").Width = (columnWidth)
            .Columns("ColSixteen").ReadOnly = False
            .Columns("ColSixteen").Visible = True
            .Columns("ColSixteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Six rows of 16 columns give the 96 cells that GetData and the action handlers scan
            ' with the ranges 0 to 5 and 0 to 15.
            For i = 0 To 5
                .AddRow()
            Next

        End With
        Return ""
    End Function

    ''' <summary>
    ''' Shows GroupBox1 only for option "1", the option under which GetData sends the grid contents;
    ''' any other value leaves the box as it is.
    ''' </summary>
    Private Sub qcmbOption_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbOption.SelectedIndexChanged
        If Not qcmbOption.SelectedValue Is Nothing Then
            Select Case qcmbOption.SelectedValue.ToString
                Case "0"
                    GroupBox1.Visible = False
                Case "1"
                    GroupBox1.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Applies the chosen action to the grid. Each branch ends by setting the action back to "S",
    ''' which runs this handler again, but "S" matches no case, so nothing more happens.
    ''' </summary>
    Private Sub qcmbAction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbAction.SelectedIndexChanged
        If Not qcmbAction.SelectedValue Is Nothing Then

            Select Case qcmbAction.SelectedValue.ToString
                ' Fills the grid with every non-blank site in dvLoc, in sort order, going across
                ' each row. For example, 20 sites put 16 in row 0 and 4 in row 1; a 97th site
                ' would make RowCount 6, and the loop stops.
                Case "A"
                    FormatGrid()
                    Dim ColumnCount As Integer = 0
                    Dim RowCount As Integer = 0
                    For Each li As DataRowView In dvLoc
                        If li.Item("KeyCol").ToString <> "" Then
                            If ColumnCount = 16 Then
                                RowCount += 1
                                If RowCount > 5 Then Exit For
                                ColumnCount = 0
                            End If
                            qgrdSites.Item(ColumnCount, RowCount).Value = li.Item("KeyCol").ToString
                            ColumnCount += 1
                        End If
                    Next
                    ' The site is cleared after the action so that qcmbSite_SelectedIndexChanged,
                    ' which ignores "", does not apply anything again.
                    qcmbAction.SelectedValue = "S"
                    qcmbSite.SelectedValue = ""

                ' Exclude All just rebuilds an empty grid.
                Case "C"
                    FormatGrid()
                    qcmbAction.SelectedValue = "S"
                    qcmbSite.SelectedValue = ""

                ' Include needs a site to be chosen; if none is chosen, the action stays at "I",
                ' so picking a site later runs the insert from qcmbSite_SelectedIndexChanged.
                Case "I"
                    If qcmbSite.SelectedValue.ToString = "" Then Exit Select
                    Dim rowCount As Integer = 0
                    Dim ColCount As Integer = 0
                    Dim fillNextRow As Boolean = False
                    ' Puts the site into the first cell that is Nothing or "", scanning rows in
                    ' order; fillNextRow ends the outer loop after one write. The same site can go
                    ' in more than once, and a full grid takes nothing.
                    For rowCount = 0 To 5
                        For ColCount = 0 To 15
                            If qgrdSites.Item(ColCount, rowCount).Value Is Nothing OrElse qgrdSites.Item(ColCount, rowCount).Value.ToString = "" Then
                                qgrdSites.Item(ColCount, rowCount).Value = qcmbSite.SelectedValue.ToString
                                fillNextRow = True
                                Exit For
                            End If
                        Next
                        If fillNextRow Then Exit For
                    Next
                    qcmbAction.SelectedValue = "S"
                    qcmbSite.SelectedValue = ""

                ' Exclude removes every cell holding the chosen site and then packs the remaining
                ' values back from cell (0,0). For example, a row of A,B,C with B excluded becomes
                ' A,C.
                Case "X"

                    If qcmbSite.SelectedValue.ToString <> "" Then
                        Dim rowCount As Integer = 0
                        Dim ColCount As Integer = 0
                        ' The array has slots 0 to 96, which is room for all 96 grid cells.
                        Dim otherArray(96) As String
                        Dim ValueArrayCount As Integer = 0
                        For rowCount = 0 To 5
                            For ColCount = 0 To 15
                                ' Only cells that were never set are skipped; a cell holding "" is
                                ' collected like any other value and keeps its place in the
                                ' repacked order.
                                If qgrdSites.Item(ColCount, rowCount).Value Is Nothing Then Continue For
                                If qgrdSites.Item(ColCount, rowCount).Value.ToString = qcmbSite.SelectedValue.ToString Then
                                    qgrdSites.Item(ColCount, rowCount).Value = ""
                                Else
                                    otherArray(ValueArrayCount) = qgrdSites.Item(ColCount, rowCount).Value.ToString
                                    ValueArrayCount += 1
                                End If
                            Next
                        Next
                        ' The grid is rebuilt empty before the saved values are written back, so
                        ' no old values remain after the repacked ones.
                        FormatGrid()

                        rowCount = 0
                        ColCount = 0
                        ' The wrap works as in the "A" case, with 16 cells per row, and stops
                        ' after row 5.
                        For i = 0 To ValueArrayCount - 1
                            If ColCount = 16 Then
                                rowCount += 1
                                If rowCount > 5 Then Exit For
                                ColCount = 0
                            End If
                            qgrdSites.Item(ColCount, rowCount).Value = otherArray(i)
                            ColCount += 1
                        Next
                        qcmbAction.SelectedValue = "S"
                        qcmbSite.SelectedValue = ""
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Handles the case where the site is picked after the action: with the action set to "I" or
    ''' "X", the same insert or remove as in qcmbAction_SelectedIndexChanged runs at once. An empty
    ''' site, or an action of "S", "A" or "C", does nothing.
    ''' </summary>
    Private Sub qcmbSite_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbSite.SelectedIndexChanged
        If Not qcmbSite.SelectedValue Is Nothing AndAlso qcmbSite.SelectedValue.ToString <> "" Then
            If Not qcmbAction.SelectedValue Is Nothing AndAlso qcmbAction.SelectedValue.ToString <> "" Then
                Select Case qcmbAction.SelectedValue.ToString
                    Case "I"

                        If qcmbSite.SelectedValue.ToString = "" Then Exit Select

                        Dim rowCount As Integer = 0
                        Dim ColCount As Integer = 0
                        Dim fillNextRow As Boolean = False
                        For rowCount = 0 To 5
                            For ColCount = 0 To 15
                                If qgrdSites.Item(ColCount, rowCount).Value Is Nothing OrElse qgrdSites.Item(ColCount, rowCount).Value.ToString = "" Then
                                    qgrdSites.Item(ColCount, rowCount).Value = qcmbSite.SelectedValue.ToString
                                    fillNextRow = True
                                    Exit For
                                End If
                            Next
                            If fillNextRow Then Exit For
                        Next
                        ' Resetting both combos here runs both change handlers again; the site
                        ' handler returns at once on "", and the action handler finds no case for
                        ' "S".
                        qcmbAction.SelectedValue = "S"
                        qcmbSite.SelectedValue = ""


                    Case "X"

                        ' As with Exclude chosen from the action combo, matching cells are dropped
                        ' and the rest are packed back from the first cell, so the two ways of
                        ' excluding leave the grid the same.
                        If qcmbSite.SelectedValue.ToString <> "" Then
                            Dim rowCount As Integer = 0
                            Dim ColCount As Integer = 0
                            Dim otherArray(96) As String
                            Dim ValueArrayCount As Integer = 0
                            For rowCount = 0 To 5
                                For ColCount = 0 To 15
                                    If qgrdSites.Item(ColCount, rowCount).Value Is Nothing Then Continue For
                                    If qgrdSites.Item(ColCount, rowCount).Value.ToString = qcmbSite.SelectedValue.ToString Then
                                        qgrdSites.Item(ColCount, rowCount).Value = ""
                                    Else
                                        otherArray(ValueArrayCount) = qgrdSites.Item(ColCount, rowCount).Value.ToString
                                        ValueArrayCount += 1
                                    End If
                                Next
                            Next
                            FormatGrid()

                            rowCount = 0
                            ColCount = 0
                            ' Refilling stops after 16 values per row and after row 5, the same
                            ' bounds the grid has.
                            For i = 0 To ValueArrayCount - 1
                                If ColCount = 16 Then
                                    rowCount += 1
                                    If rowCount > 5 Then Exit For
                                    ColCount = 0
                                End If
                                qgrdSites.Item(ColCount, rowCount).Value = otherArray(i)
                                ColCount += 1
                            Next
                            qcmbAction.SelectedValue = "S"
                            qcmbSite.SelectedValue = ""
                        End If
                End Select
            End If
        End If
    End Sub
#End Region

End Class
