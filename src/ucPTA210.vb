' Collects report parameters for PTA210 (batch, site, report title and transaction type) and packs
' them into a fixed-layout request string. On load the site combo is filled according to the
' user's PTA210 site access level, and the type combo gets three fixed choices; then the fields
' are reset. Send builds a header from the user's identity values and a fixed message code, then
' appends the body from GetData, which reads the controls through frmReport.PTA210.
' holdSelectedValue is set while sites load, and ClearField and the Validating handler restore the
' site combo to it.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Public Class ucPTA210
    Dim source As String
    Dim holdLDistrictName As String
    Private _IsSearching As Boolean = False
    Private _IsProcessing As Boolean = False
    Friend retrieve As String = ""
    Dim intDistDef As Integer
    Private dtSite As New DataTable("dtSite")
    Private dtType As New DataTable("dtType")

    ''' <summary>
    ''' Starts as four spaces, the same Value as the "All sites" row, so under AllSites access
    ''' (which never assigns it) that row becomes the default.
    ''' </summary>
    Dim holdSelectedValue As String = Space(4)

    ''' <summary>
    ''' Dropdowns must be bound before ClearField runs, since ClearField selects holdSelectedValue
    ''' and "B" in the bound combos.
    ''' </summary>
    Private Sub ucBM0220_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        LoadHardCodedDropDowns()

        ClearField()

        qtxtBatch.Focus()

    End Sub

    Private Sub LoadHardCodedDropDowns()
        'Set up the hard coded dropdown control for site
        With dtSite
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Value", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))

            Dim mRow As DataRow

            With Me.dtSite
                ' Every branch reads EntryPoint._PayLocationDataTable row by row; the empty Catch
                ' blocks mean a row that throws is skipped rather than stopping the load.
                Select Case UserSecurityManager.USERSEC_PTA210.AccessLevel
                    Case UserSecurityManager.USERSEC_PTA210.SiteAccess.Logon
                        qcmbSite.Enabled = False
                        Dim matchFound As Boolean = False
                        For i = 0 To EntryPoint._PayLocationDataTable.Rows.Count - 1
                            Try
                                Dim currSite As String = EntryPoint._PayLocationDataTable.Rows(i).Item("KeyCol").ToString
                                ' UserSite is zero-padded before comparing, so a site of "12"
                                ' matches a KeyCol of "0012".
                                If currSite = UserSite.PadLeft(4, "0"c) Then
                                    matchFound = True
                                    mRow = .NewRow
                                    mRow("Value") = Trim(currSite)
                                    ' The description is the key padded to four, " - ", then the
                                    ' location description padded to 30 characters.
                                    mRow("Description") = currSite.PadRight(4, " "c) & " - " & _
                                                                                             EntryPoint._PayLocationDataTable.Rows(i).Item("Description").ToString.PadRight(30, " "c)
                                    .Rows.Add(mRow)
                                    holdSelectedValue = currSite
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                        ' matchFound becomes True once a matching row is added. If it stays False,
                        ' the user's padded site code is added alone so the disabled combo still
                        ' has a value to show.
                        If matchFound = False Then
                            mRow = .NewRow
                            mRow("Value") = UserSite.PadLeft(4, "0"c)
                            mRow("Description") = UserSite.PadLeft(4, "0"c)
                            .Rows.Add(mRow)
                            holdSelectedValue = UserSite.PadLeft(4, "0"c)
                        End If
                    ' Adds a blank-valued "All sites" row, then every location unfiltered, and
                    ' leaves the combo enabled.
                    Case UserSecurityManager.USERSEC_PTA210.SiteAccess.AllSites
                        mRow = .NewRow
                        mRow("Value") = Space(4)
                        mRow("Description") = "All sites"
                        .Rows.Add(mRow)

                        For i = 0 To EntryPoint._PayLocationDataTable.Rows.Count - 1
                            Try
                                Dim currSite As String = EntryPoint._PayLocationDataTable.Rows(i).Item("KeyCol").ToString
                                mRow = .NewRow
                                mRow("Value") = Trim(currSite)
                                mRow("Description") = currSite.PadRight(4, " "c) & " - " & _
                                                                                         EntryPoint._PayLocationDataTable.Rows(i).Item("Description").ToString.PadRight(30, " "c)
                                .Rows.Add(mRow)

                            Catch ex As Exception

                            End Try
                        Next
                    Case UserSecurityManager.USERSEC_PTA210.SiteAccess.Limited
                        For i = 0 To EntryPoint._PayLocationDataTable.Rows.Count - 1
                            Try
                                Dim currSite As String = EntryPoint._PayLocationDataTable.Rows(i).Item("KeyCol").ToString
                                ' CType throws on a key that is not numeric, so the Catch drops
                                ' that location.
                                If UserSecurityManager.USERSEC_PTA210SX.IsValidSite(CType(currSite, Integer)) = True Then
                                    mRow = .NewRow
                                    mRow("Value") = Trim(currSite)
                                    mRow("Description") = currSite.PadRight(4, " "c) & " - " & _
                                                                                             EntryPoint._PayLocationDataTable.Rows(i).Item("Description").ToString.PadRight(30, " "c)
                                    .Rows.Add(mRow)
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                        ' Under Limited access the default is the user's own padded site, set
                        ' after the filtered rows are added.
                        holdSelectedValue = UserSite.PadLeft(4, "0"c)
                End Select
                ' The combo binds to the table's DefaultView, so rows appear in ascending Value
                ' order rather than insertion order.
                .DefaultView.Sort = "Value ASC"
            End With
        End With
        With qcmbSite
            .DataSource = dtSite
            .ValueMember = "Value"
            .DisplayMember = "Description"
            .SelectedValue = holdSelectedValue

        End With

        With dtType
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Value", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))

            Dim mRow As System.Data.DataRow

            mRow = .NewRow
            mRow("Value") = "T"
            mRow("Description") = "Time Cards Only"
            .Rows.Add(mRow)

            mRow = .NewRow
            mRow("Value") = "A"
            mRow("Description") = "Attendance Only"
            .Rows.Add(mRow)

            mRow = .NewRow
            mRow("Value") = "B"
            mRow("Description") = "Both"
            .Rows.Add(mRow)
        End With

        With qcmbTransactionType
            .DataSource = dtType
            .ValueMember = "Value"
            .DisplayMember = "Description"
            ' "Both" is the default, and ClearField restores it.
            .SelectedValue = "B"
        End With
    End Sub

#Region "Send / Get(ByVal ErrCode As String)"

    ''' <summary>
    ''' Builds the 300-character body. It holds batch (length 4, '0' fill), site (4), title (length
    ''' 30), type (1), then spaces up to 299, then a one-digit flag. If the helper returns exactly 4
    ''' and 30 characters, the fields take 39 characters and 260 spaces follow.
    ''' </summary>
    Private Function GetData() As String

        Dim sbData As New System.Text.StringBuilder(4000)
        With frmReport.PTA210

            sbData.Append(GetFixedLengthString(.qtxtBatch.Text, 4, "0"c, False))
            ' Four spaces for "All sites", otherwise the trimmed key padded to four characters.
            ' SelectedValue must not be Nothing here, which the Validating handler guards.
            sbData.Append(.qcmbSite.SelectedValue.ToString.PadRight(4, " "c))
            sbData.Append(GetFixedLengthString(.txtReportTitle.Text, 30, " "c, True))
            sbData.Append(.qcmbTransactionType.SelectedValue.ToString)

            ' Space raises an ArgumentException when its count is negative, so the fields must
            ' stay within 299 characters.
            sbData.Append(Space(299 - sbData.ToString.Length))
            ' Takes the second character of the PTA010 security response. "D" sends flag 2, and
            ' any other value sends 1.
            Dim userSecLevel As String = Mid(TELTANORClass.ProcessRequestForUSERSEC("PTA010", 1, 70), 2, 1)
            If userSecLevel = "D" Then
                sbData.Append("2")
            Else
                sbData.Append("1")
            End If

        End With

        Return sbData.ToString
    End Function

    ''' <summary>
    ''' The result comes back through the ByRef parameter. With inputs no longer than their pad
    ''' widths, the header is 2+3+4+4+37+30 = 80 characters before the body.
    ''' </summary>
    Public Shared Sub Send(ByRef msgSend As String)
        Dim msgType As String = "00"
        Dim userTIN As String = UserDiNo.PadLeft(3, "0"c)
        Dim userSFY As String = UserYear.PadLeft(4, "0"c)
        Dim userSite As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim msgCode As String = "PTA210st.!pjsch.!pact         "
        Dim fnBody As String = frmReport.PTA210.GetData
        msgSend = msgType & userTIN & userSFY & userSite & Space(37) & msgCode & fnBody

    End Sub
#End Region

    Public Sub ClearField()

        qtxtBatch.Clear()
        txtReportTitle.Clear()
        ' Restores the site default found during load, which under Logon access is the only entry.
        qcmbSite.SelectedValue = holdSelectedValue
        qcmbTransactionType.SelectedValue = "B"


    End Sub

    ''' <summary>
    ''' Text that matches no item leaves SelectedValue as Nothing. Resetting it here keeps GetData's
    ''' SelectedValue.ToString from failing.
    ''' </summary>
    Private Sub qcmbSite_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles qcmbSite.Validating

        If qcmbSite.SelectedValue Is Nothing Then

            qcmbSite.SelectedValue = holdSelectedValue

        End If

    End Sub

End Class
