' Collects report criteria (batch, site, date range, transaction type, two pay-type lookups and a
' pay-schedule lookup) and turns them into one fixed-width request message. On load the lookup
' controls get the user's district, fiscal year and code format, the site and type lists are
' filled, and the fields are reset. GetData reads its values through frmReport.PTA200 rather than
' Me, and Send puts a routing header in front of that string. ClearField selects values that exist
' only after LoadHardCodedDropDowns has run.
#Region " Inherits Statements "

Imports System.Data.SqlClient
Imports PTAFacadeVB = TELTANORNetDatabases.ED.BusinessFacadeLayer.PayrollTimeAttendanceFacadeVB

#End Region

Public Class ucPTA200

#Region "Private Variables"
    Private source As String
    Private holdLDistrictName As String
    Private _IsSearching As Boolean
    Private _IsProcessing As Boolean
    Friend retrieve As String = ""
    Private intDistDef As Integer
    ''' <summary>
    ''' Backs qcmbSite; four spaces is the value for all sites, the same width as a site code in the
    ''' message.
    ''' </summary>
    Private dtSite As New DataTable("dtSite")
    Private dtType As New DataTable("dtType")

#End Region

    ''' <summary>
    ''' Order matters: the lookups are configured before ClearField clears them, and the tables are
    ''' filled before ClearField selects the default values in them.
    ''' </summary>
    Private Sub ucBM0220_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UcPaySchedule1.CurrDist = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
        UcPaySchedule1.CurrFY = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear
        UcPaySchedule1.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, 6)

        UcMFPayType1.CurrDist = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
        UcMFPayType1.CurrFY = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear
        UcMFPayType1.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, 4)

        UcMFPayType2.CurrDist = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
        UcMFPayType2.CurrFY = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear
        UcMFPayType2.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, 4)

        LoadHardCodedDropDowns()
        ClearField()
    End Sub

    Private Sub LoadHardCodedDropDowns()
        Dim dr As DataRow
        With dtSite
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Value", System.Type.GetType("System.String"))
            .Columns.Add("Description", System.Type.GetType("System.String"))
            dr = .NewRow
            dr.Item("Value") = "    "
            dr.Item("Description") = "All sites"
            .Rows.Add(dr)
            For i As Integer = 0 To EntryPoint._PayLocationDataTable.Rows.Count - 1
                ' A row that fails to read is skipped, so the remaining sites still load.
                Try
                    Dim siteCode As String = EntryPoint._PayLocationDataTable.Rows.Item(i).Item("KeyCol").ToString()
                    dr = .NewRow
                    dr.Item("Value") = Trim(siteCode)
                    ' For code "12" the value is "12" and the text is "12  " plus " - " plus the
                    ' description padded to 30, so descriptions line up.
                    dr.Item("Description") = siteCode.PadRight(4, " "c) & " - " & EntryPoint._PayLocationDataTable.Rows.Item(i).Item("Description").ToString.PadRight(30, " "c)
                    .Rows.Add(dr)
                Catch ex As Exception

                End Try
            Next

            ' The sort applies only to DefaultView, which is the view the combo shows when bound
            ' to the table.
            .DefaultView.Sort = "Value ASC"
        End With
        With Me.qcmbSite
            .DataSource = dtSite
            .ValueMember = "Value"
            .DisplayMember = "Description"
            .SelectedValue = "    "
        End With

        With dtType
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add("Value", System.Type.GetType("System.String"))
            .Columns.Add("Description", System.Type.GetType("System.String"))
            dr = .NewRow
            dr.Item("Value") = "T"
            dr.Item("Description") = "Time Cards Only"
            .Rows.Add(dr)
            dr = .NewRow
            dr.Item("Value") = "A"
            dr.Item("Description") = "Attendance Only"
            .Rows.Add(dr)
            dr = .NewRow
            dr.Item("Value") = "B"
            dr.Item("Description") = "Both"
            .Rows.Add(dr)
        End With
        With Me.qcmbTransactionType
            .DataSource = dtType
            .ValueMember = "Value"
            .DisplayMember = "Description"
            .SelectedValue = "B"
        End With
    End Sub

    ''' <summary>
    ''' Layout: batch as 4 zero-filled characters, site 4, start date 8 plus 2 spaces, end date 8
    ''' plus 2 spaces and type 1, which makes 29 characters, followed by the lookup strings.
    ''' </summary>
    Private Function GetData() As String
        Dim pstr As New System.Text.StringBuilder(4000)

        With frmReport.PTA200
            'Batch
            pstr.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.qtxtBatch.Text, 4, "0"c, False))

            'Site: a code shorter than four is padded so the fields after it keep their places.
            pstr.Append(.qcmbSite.SelectedValue.ToString().PadRight(4, " "c))

            'Start Date
            pstr.Append(getMMDDCCYYStringFromDate(.qdateStart.DateOnScreen))

            ' Keeps each date in a 10-character slot.
            pstr.Append(Space(2))

            'End Date
            pstr.Append(getMMDDCCYYStringFromDate(.qdateEnd.DateOnScreen))
            pstr.Append(Space(2))


            'Transaction Type
            pstr.Append(.qcmbTransactionType.SelectedValue.ToString())

            pstr.Append(.UcMFPayType2.GetValuesAsString(True))
            pstr.Append(.UcMFPayType1.GetValuesAsString(True))
            pstr.Append(.UcPaySchedule1.GetValuesAsString(True))

            ' Pads the text to 299 characters so the option flag that follows is character 300.
            pstr.Append(Space(299 - pstr.ToString.Length))

            ' Takes the second character of the PTA010 security answer; "D" sends "2", and any
            ' other value sends "1".
            Dim zstrOption As String = Mid(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("PTA010", 1, 70), 2, 1)
            If zstrOption = "D" Then
                pstr.Append("2")
            Else
                pstr.Append("1")
            End If
        End With

        Return pstr.ToString
    End Function

    ''' <summary>
    ''' Returns through msgSend "00" + district (3) + year (4) + site (4) + 37 spaces + a
    ''' 30-character queue name, an 80-character header, and then GetData's text.
    ''' </summary>
    Public Shared Sub Send(ByRef msgSend As String)

        Dim msgType As String
        Dim prefixDiNo As String
        Dim prefixFyYear As String
        Dim prefixSite As String
        Dim suffixQueueName As String
        Dim pstr As String

        msgType = "00"
        ' PadLeft only lengthens short values; a longer value passes unchanged and moves every
        ' later field.
        prefixDiNo = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        prefixFyYear = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear.PadLeft(4, "0"c)
        prefixSite = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserSite.PadLeft(4, "0"c)
        suffixQueueName = "pta200st.!pjsch.!pact         "
        pstr = frmReport.PTA200.GetData

        msgSend = msgType & prefixDiNo & prefixFyYear & prefixSite & Space(37) & suffixQueueName & pstr

    End Sub


    ''' <summary>
    ''' Restores the same defaults that LoadHardCodedDropDowns selects: all sites and "Both".
    ''' </summary>
    Public Sub ClearField()

        qtxtBatch.Clear()
        qcmbSite.SelectedValue = "    "
        qdateStart.ClearDate()
        qdateEnd.ClearDate()
        qcmbTransactionType.SelectedValue = "B"

        UcMFPayType1.ClearField()
        UcMFPayType2.ClearField()
        UcPaySchedule1.ClearField()

    End Sub

    ''' <summary>
    ''' A Nothing selection is reset to all sites, because GetData calls ToString on SelectedValue.
    ''' </summary>
    Private Sub qcmbSite_SelectedValueChanged(sender As Object, e As EventArgs) Handles qcmbSite.SelectedValueChanged
        If qcmbSite.SelectedValue Is Nothing Then
            qcmbSite.SelectedValue = "    "
        End If
    End Sub
End Class
