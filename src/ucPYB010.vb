' Collects the parameters for a batch report request and turns them into one fixed-width message
' string. On load it fills the mode and option dropdowns from in-memory tables, sets the default
' year and builds a 16-column, 6-row site grid. Send writes an 80-character header (message type,
' user, year, site, filler, job code) and then appends the variable part from GetData. Both Send
' and GetData read from the shared frmReport.PYB010 instance, not from Me. The option dropdown
' decides three things: the job code, how the site section is filled, and whether GroupBox1 is
' shown.
Imports QSSNETBase
Imports QSSNETSHARED
Imports TELTANORSystem.TELTANORNetBase
Imports QSSSYSTEM.TELTANORNetBase.CoreRoutines

Public Class ucPYB010

    Private source, holdLDistrictName As String

    ' flag indicates that menu popup is processing a query
    Private _IsSearching, _IsProcessing As Boolean

    ' toggles function of OK button on form 
    Friend retrieve As String = ""

    Dim intDistDef As Integer

    ' datatable used to hold the type codes and descriptions for each code
    Private dtSelect As New DataTable("dtSelect")
    ''' <summary>
    ''' Holds the site/district choices. Only key "0" is always present; keys "1" and "2" are added
    ''' only when the user's security string allows them.
    ''' </summary>
    Private dtOption As New DataTable("dtOption")

    ' Columns for main grid

    Private _textCol1 As New DataGridViewTextBoxColumn
    ''' <summary>
    ''' The column objects are kept as fields so that FormatGrid can clear the grid and add the same
    ''' sixteen columns again on every rebuild.
    ''' </summary>
    Private _textCol2 As New DataGridViewTextBoxColumn
    Private _textCol3 As New DataGridViewTextBoxColumn
    Private _textCol4 As New DataGridViewTextBoxColumn
    Private _textCol5 As New DataGridViewTextBoxColumn
    Private _textCol6 As New DataGridViewTextBoxColumn
    Private _textCol7 As New DataGridViewTextBoxColumn
    Private _textCol8 As New DataGridViewTextBoxColumn
    Private _textCol9 As New DataGridViewTextBoxColumn
    Private _textCol10 As New DataGridViewTextBoxColumn
    Private _textCol11 As New DataGridViewTextBoxColumn
    Private _textCol12 As New DataGridViewTextBoxColumn
    Private _textCol13 As New DataGridViewTextBoxColumn
    Private _textCol14 As New DataGridViewTextBoxColumn
    Private _textCol15 As New DataGridViewTextBoxColumn
    Private _textCol16 As New DataGridViewTextBoxColumn

    ''' <summary>
    ''' The dropdowns are loaded before the grid is built. Setting qcmbOption's data source and
    ''' selection there can raise qcmbOption_SelectedIndexChanged, which sets GroupBox1's
    ''' visibility.
    ''' </summary>
    Private Sub ucBM0220_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadHardCodedDropDowns()
        qtxtBxYr.Text = TELTANORClass.UserYear
        FormatGrid()

    End Sub

    Private Sub LoadHardCodedDropDowns()

        'Load the dtSelect table.
        With dtSelect
            ' Clearing the columns first lets this method run again without adding a second "Key"
            ' or "Description" column, which DataTable would reject as a duplicate name.
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))
            Dim row As DataRow
            row = .NewRow()
            row.Item("Key") = "A"
            row.Item("Description") = "All batches"
            dtSelect.Rows.Add(row)
            row = .NewRow()
            row.Item("Key") = "O"
            row.Item("Description") = "Open"
            dtSelect.Rows.Add(row)
            row = .NewRow()
            row.Item("Key") = "C"
            row.Item("Description") = "Closed"
            dtSelect.Rows.Add(row)
            row = .NewRow()
            row.Item("Key") = "R"
            row.Item("Description") = "Released"
            dtSelect.Rows.Add(row)
            row = .NewRow()
            row.Item("Key") = "P"
            row.Item("Description") = "Paid"
            dtSelect.Rows.Add(row)
            row = .NewRow()
            row.Item("Key") = "V"
            row.Item("Description") = "Void"
            dtSelect.Rows.Add(row)
        End With
        ' The selected key is the single mode character that GetData writes into the message. It
        ' defaults to "A" (all batches).
        With qcmbMode
            .DataSource = dtSelect
            .ValueMember = "Key"
            .DisplayMember = "Description"
            .SelectedValue = "A"
        End With
        ' Load the dtOption table
        With dtOption
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))
            Dim row As DataRow
            row = .NewRow()
            row.Item("Key") = "0"
            row.Item("Description") = "Site Batches - Logon Site Only"
            dtOption.Rows.Add(row)
            ' The second character (index 1) of the PYB010 security string must be "Y" to offer
            ' multiple sites, and the third character (index 2) must be "Y" to offer district
            ' batches. For example, "YYN" adds key "1" but not key "2". The string needs at least
            ' three characters or Substring throws.
            If Not EntryPoint._SecuritySettings("PYB010").ToString.Substring(1, 1) = "Y" Then
            Else
                row = .NewRow()
                row.Item("Key") = "1"
                row.Item("Description") = "Site Batches - Multiple Sites"
                dtOption.Rows.Add(row)
            End If
            If Not EntryPoint._SecuritySettings("PYB010").ToString.Substring(2, 1) = "Y" Then
            Else
                row = .NewRow()
                row.Item("Key") = "2"
                row.Item("Description") = "District Batches"
                dtOption.Rows.Add(row)
            End If
        End With
        With qcmbOption
            .DataSource = dtOption
            .ValueMember = "Key"
            .DisplayMember = "Description"
            ' The Try covers any failure while reading frmReport.selTree. If "2" is not in the
            ' table, or an exception occurs, SelectedValue can be left as Nothing, and the check
            ' below falls back to "0", the only row that is always present.
            Try
                If frmReport.selTree = "pyb100" Then
                    .SelectedValue = "2"
                Else
                    .SelectedValue = "0"
                End If
            Catch ex As Exception
            End Try
            If .SelectedValue Is Nothing Then
                .SelectedValue = "0"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the variable part of the message from fixed-width fields: a 30-character title, a
    ''' 2-character year, a 1-character mode and two 4-character batch numbers, 41 characters in
    ''' all. A site section follows, whose content depends on the option. Option "0" gives the logon
    ''' site followed by 95 blank slots. Option "1" gives the 96 grid cells. Any other option,
    ''' including "2", adds nothing, so the result stays at 41 characters.
    ''' </summary>
    Private Function GetData() As String
        Dim sbString As New System.Text.StringBuilder(4000)
        ' Values are read from frmReport.PYB010 rather than Me, so GetData reflects that shared
        ' instance's controls.
        With frmReport.PYB010
            sbString.Append(GetFixedLengthString(.qtxtBxRepTitle3.Text, 30, " "c, True))
            sbString.Append(GetFixedLengthString(.qtxtBxYr.Text, 2, "0"c, False))
            sbString.Append(.qcmbMode.SelectedValue.ToString())
            sbString.Append(GetFixedLengthString(.txtBatchFrom.Text, 4, "0"c, False))
            sbString.Append(GetFixedLengthString(.txtBatchTo.Text, 4, "0"c, False))
            Dim optionStr As String
            optionStr = .qcmbOption.SelectedValue.ToString
            Select Case optionStr
                Case "0"
                    ' PadLeft only widens, never truncates: site "12" becomes "0012", while a site
                    ' longer than four characters would shift every later slot. The logon site
                    ' plus 95 four-space slots makes 96 slots, the same count as the grid path.
                    sbString.Append(TELTANORClass.UserSite.PadLeft(4, "0"c))
                    For i As Integer = 1 To 95
                        sbString.Append(Space(4))
                    Next
                Case "1"
                    ' DataGridView's indexer takes (column, row), so i walks the 16 columns inside
                    ' each of the 6 rows, reading row by row. An empty cell, or a grid that isn't
                    ' visible, writes "0000". This keeps each of the 96 slots four characters
                    ' wide.
                    For j = 0 To 5
                        For i = 0 To 15
                            If .qgrdSites(i, j).Value Is Nothing OrElse Not .qgrdSites.Visible Then
                                sbString.Append("0000")
                            Else
                                sbString.Append(GetFixedLengthString(.qgrdSites(i, j).Value.ToString, 4, "0"c, False))
                            End If
                        Next
                    Next
                Case Else
            End Select
        End With
        Return sbString.ToString

    End Function

    ''' <summary>
    ''' Shared, and returns its result through the ByRef msgSend. The header is 2 + 3 + 4 + 4 + 37 +
    ''' 30 = 80 characters: both job-code literals are 30 characters long, so the variable data
    ''' always starts at the same offset. For example, user "7" is written as "007" and year "24" as
    ''' "0024". Note that the year here is the 4-wide UserYear, while GetData separately writes the
    ''' 2-wide year typed in qtxtBxYr.
    ''' </summary>
    Public Shared Sub Send(ByRef msgSend As String)
        Dim strMsgType As String = "00"
        Dim strUser As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim strYear As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
        Dim strOrg As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim strJobCode As String
        ' District batches (option "2") run the pyb100 job; every other option runs pyb110.
        If frmReport.PYB010.qcmbOption.SelectedValue.ToString = "2" Then
            strJobCode = "pyb100st.!pjsch.!pact         "
        Else
            strJobCode = "pyb110st.!pjsch.!pact         "
        End If
        Dim strVariableData As String = frmReport.PYB010.GetData
        msgSend = strMsgType & strUser & strYear & strOrg & Space(37) & strJobCode & strVariableData

    End Sub

    ''' <summary>
    ''' Resets the title, year, mode and batch range, and rebuilds the grid so that any site entries
    ''' are discarded. The option dropdown is left unchanged.
    ''' </summary>
    Public Sub ClearField()
        With Me
            .qtxtBxRepTitle3.Text = ""
            .qtxtBxYr.Text = TELTANORClass.UserYear
            .qcmbMode.SelectedValue = "A"
            .txtBatchFrom.Text = ""
            .txtBatchTo.Text = ""
            FormatGrid()
        End With
    End Sub

    ''' <summary>
    ''' Always returns an empty string, which callers ignore. The grid is emptied before the fields'
    ''' columns are added back, so repeated calls from Load and ClearField do not stack columns.
    ''' </summary>
    Private Function FormatGrid() As String
        With qgrdSites
            .Columns.Clear()
            .Rows.Clear()
            .ClearGrid()

            ' For text columns -we restrict the length of entry typed in

            _textCol1.MaxInputLength = 4
            ' Each cell is limited to four characters, matching the four-character site slots that
            ' GetData writes for option "1".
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

            ' DataGridViewColumn.Width is measured in pixels, so each column is 30 pixels wide.
            Dim lngTextWidth As Integer = 30
            .Columns.Add(_textCol1)
            .Columns(0).Name = "ColOne"
            .Columns(0).HeaderText = ""
            .Columns("ColOne").Width = lngTextWidth
            .Columns("ColOne").ReadOnly = False
            .Columns("ColOne").Visible = True
            .Columns("ColOne").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol2)
            .Columns(1).Name = "ColTwo"
            .Columns(1).HeaderText = ""
            .Columns("ColTwo").Width = lngTextWidth
            .Columns("ColTwo").ReadOnly = False
            .Columns("ColTwo").Visible = True
            .Columns("ColTwo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol3)
            .Columns(2).Name = "ColThree"
            .Columns(2).HeaderText = ""
            .Columns("ColThree").Width = lngTextWidth
            .Columns("ColThree").ReadOnly = False
            .Columns("ColThree").Visible = True
            .Columns("ColThree").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol4)
            .Columns(3).Name = "ColFour"
            .Columns(3).HeaderText = ""
            .Columns("ColFour").Width = lngTextWidth
            .Columns("ColFour").ReadOnly = False
            .Columns("ColFour").Visible = True
            .Columns("ColFour").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol5)
            .Columns(4).Name = "ColFive"
            .Columns(4).HeaderText = ""
            .Columns("ColFive").Width = lngTextWidth
            .Columns("ColFive").ReadOnly = False
            .Columns("ColFive").Visible = True
            .Columns("ColFive").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol6)
            .Columns(5).Name = "ColSix"
            .Columns(5).HeaderText = ""
            .Columns("ColSix").Width = lngTextWidth
            .Columns("ColSix").ReadOnly = False
            .Columns("ColSix").Visible = True
            .Columns("ColSix").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol7)
            .Columns(6).Name = "ColSeven"
            .Columns(6).HeaderText = ""
            .Columns("ColSeven").Width = lngTextWidth
            .Columns("ColSeven").ReadOnly = False
            .Columns("ColSeven").Visible = True
            .Columns("ColSeven").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol8)
            .Columns(7).Name = "ColEight"
            .Columns(7).HeaderText = ""
            .Columns("ColEight").Width = lngTextWidth
            .Columns("ColEight").ReadOnly = False
            .Columns("ColEight").Visible = True
            .Columns("ColEight").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol9)
            .Columns(8).Name = "ColNine"
            .Columns(8).HeaderText = ""
            .Columns("ColNine").Width = lngTextWidth
            .Columns("ColNine").ReadOnly = False
            .Columns("ColNine").Visible = True
            .Columns("ColNine").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol10)
            .Columns(9).Name = "ColTen"
            .Columns(9).HeaderText = ""
            .Columns("ColTen").Width = lngTextWidth
            .Columns("ColTen").ReadOnly = False
            .Columns("ColTen").Visible = True
            .Columns("ColTen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol11)
            .Columns(10).Name = "ColEleven"
            .Columns(10).HeaderText = ""
            .Columns("ColEleven").Width = lngTextWidth
            .Columns("ColEleven").ReadOnly = False
            .Columns("ColEleven").Visible = True
            .Columns("ColEleven").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol12)
            .Columns(11).Name = "ColTwelve"
            .Columns(11).HeaderText = ""
            .Columns("ColTwelve").Width = lngTextWidth
            .Columns("ColTwelve").ReadOnly = False
            .Columns("ColTwelve").Visible = True
            .Columns("ColTwelve").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol13)
            .Columns(12).Name = "ColThirteen"
            .Columns(12).HeaderText = ""
            .Columns("ColThirteen").Width = lngTextWidth
            .Columns("ColThirteen").ReadOnly = False
            .Columns("ColThirteen").Visible = True
            .Columns("ColThirteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol14)
            .Columns(13).Name = "ColFourteen"
            .Columns(13).HeaderText = ""
            .Columns("ColFourteen").Width = lngTextWidth
            .Columns("ColFourteen").ReadOnly = False
            .Columns("ColFourteen").Visible = True
            .Columns("ColFourteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol15)
            .Columns(14).Name = "ColFifteen"
            .Columns(14).HeaderText = ""
            .Columns("ColFifteen").Width = lngTextWidth
            .Columns("ColFifteen").ReadOnly = False
            .Columns("ColFifteen").Visible = True
            .Columns("ColFifteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add(_textCol16)
            .Columns(15).Name = "ColSixteen"
            .Columns(15).HeaderText = ""
            .Columns("ColSixteen").Width = lngTextWidth
            .Columns("ColSixteen").ReadOnly = False
            .Columns("ColSixteen").Visible = True
            .Columns("ColSixteen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Six AddRow calls give rows 0–5, which together with columns 0–15 are exactly the
            ' cells GetData's j and i loops index.
            For i = 0 To 5
                .AddRow()
            Next
        End With
        Return ""

    End Function
    ''' <summary>
    ''' SelectedValue can be Nothing while the data source is being bound, before any row is
    ''' selected, hence the check. Only the multiple-sites option shows GroupBox1; options "0" and
    ''' "2" hide it.
    ''' </summary>
    Private Sub qcmbOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles qcmbOption.SelectedIndexChanged
        If Not Me.qcmbOption.SelectedValue Is Nothing Then
            Select Case Me.qcmbOption.SelectedValue.ToString
                Case "0", "2"
                    GroupBox1.Visible = False
                Case "1"
                    GroupBox1.Visible = True
            End Select
        End If
    End Sub
End Class
