' Builds a fixed-width request for the PTA400 report from a batch number, fiscal year, title and a
' report option chosen from two entries. On load the option list is filled and the fields are
' reset. Send assembles the full message from user values and from GetData on the frmReport.PTA400
' instance, not on the instance it is called from.
Imports System.Text
Imports TELTANORSystem.GUI

Imports TELTANORSystem.TELTANORNetBase

Public Class ucPTA400

    Private dtReportOptions As New DataTable("dtOptions")

#Region "General Procedure"
    Private Sub ucPTA400_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadHardCodedDropDowns()
        ClearField()
    End Sub
    Private Sub LoadHardCodedDropDowns()
        ' Clearing columns and rows first lets the table be rebuilt without duplicate columns if
        ' this runs again.
        With dtReportOptions
            .Columns.Clear()
            .Rows.Clear()

            .Columns.Add("Value", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))

            Dim drow As DataRow
            drow = .NewRow
            drow.Item("Value") = "1"
            drow.Item("Description") = "1 - Report Only"
            .Rows.Add(drow)

            drow = .NewRow
            drow.Item("Value") = "2"
            drow.Item("Description") = "2 - Report and Update"
            .Rows.Add(drow)
        End With

        With qcmbReportOptions
            .DataSource = dtReportOptions
            .ValueMember = "Value"
            .DisplayMember = "Description"
            ' Load calls ClearField right after this, which selects "1".
            .SelectedValue = "T"
        End With
    End Sub
    Private Function GetData() As String

        Dim msg As New StringBuilder(4000)
        With frmReport.PTA400
            ' Fields are sent in the fixed widths 4, 2 and 30, followed by the option value.
            msg.Append(GetFixedLengthString(.qtxtBatch.Text, 4, "0"c, False))
            msg.Append(GetFixedLengthString(.txtFY.Text, 2, "0"c, False))
            msg.Append(GetFixedLengthString(.txtReportTitle.Text, 30, " "c, True))
            ' ToString needs a selection; ClearField supplies "1".
            msg.Append(.qcmbReportOptions.SelectedValue.ToString)
        End With

        Return msg.ToString

    End Function
#End Region

#Region "Send Message"
    Public Shared Sub Send(ByRef msgSend As String)

        Dim msgheader As String = "00"
        Dim msgDiNo As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim msgYear As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
        Dim msgSite As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim msgProgramCode As String = "PTA400st.!pjsch.!pact         "
        Dim msgData As String = frmReport.PTA400.GetData

        ' Layout: 2-char header, then DiNo, year and site padded to 3, 4 and 4 (PadLeft never
        ' truncates longer values), then 37 spaces and the 30-char program code.
        msgSend = msgheader & msgDiNo & msgYear & msgSite & Space(37) & _
                msgProgramCode & _
                msgData

    End Sub
#End Region

    Public Sub ClearField()
        qtxtBatch.Clear()
        txtFY.Clear()
        txtReportTitle.Clear()
        qcmbReportOptions.SelectedValue = "1"
    End Sub
End Class
