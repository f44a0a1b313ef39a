' Collects payroll report parameters and turns them into a fixed-width request message. On load,
' the load-option and pay-schedule combos are bound with defaults of "1" and an empty schedule,
' and ClearField and the combo event handlers restore those defaults. The shared Send method reads
' the controls of frmReport.PYB400 through GetData and puts a header in front of them. Both combos
' need a SelectedValue that is not Nothing before Send runs, because GetData calls ToString on it.
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Public Class ucPYB400
    Private _IsSearching As Boolean = False ' This is for suspending CBD search during field change
    Private _IsProcessing As Boolean = False
    ''' <summary>
    ''' Two-row source for the load-option combo; its keys "1" and "2" are the single characters
    ''' later written into the message.
    ''' </summary>
    Dim dtLoadOption As New DataTable("dtLoadOption")
    Private Sub ucPYB400_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadHardCodedDropDowns()
    End Sub
    Private Function LoadHardCodedDropDowns() As String
        With dtLoadOption
            .Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))
            Dim dr As DataRow = .NewRow
            dr("Key") = "1"
            dr("Description") = "1 - Produce report only"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Key") = "2"
            dr("Description") = "2 - Load and produce report"
            .Rows.Add(dr)
        End With

        With qcmbLoadOption
            .Clear()
            .DataSource = dtLoadOption
            .ValueMember = "Key"
            .DisplayMember = "Description"
            ' Any error from setting the default selection is ignored, and the combo stays as
            ' bound.
            Try
                .SelectedValue = "1"
            Catch ex As Exception

            End Try
        End With

        With qcmbPaySchedule
            ' A bound DataTable is shown through its DefaultView, so this sort orders the schedule
            ' list by description.
            EntryPoint._PayScheduleDataTable.DefaultView.Sort = "ComboDescription ASC"
            .Clear()
            .DataSource = EntryPoint._PayScheduleDataTable
            .ValueMember = "KeyCol"
            .DisplayMember = "ComboDescription"
            Try
                .SelectedValue = ""
            Catch ex As Exception

            End Try
        End With

        Return ""
    End Function
    Private Function GetData() As String

        Dim rString As New StringBuilder(4000)
        ' Reads the frmReport.PYB400 instance rather than Me. It asks GetFixedLengthString for
        ' widths of 30, 2 and 6, then appends the one-character option key and a Y/N flag.
        With frmReport.PYB400

            rString.Append(CoreRoutines.GetFixedLengthString(.qtxtBxRpTitle.Text, 30, " "c, True))
            rString.Append(CoreRoutines.GetFixedLengthString(.txtFiscalYear.Text, 2, " "c, True))
            rString.Append(.qcmbLoadOption.SelectedValue.ToString)
            rString.Append(CoreRoutines.GetFixedLengthString(.qcmbPaySchedule.SelectedValue.ToString, 6, " "c, True))
            rString.Append(IIf(.qchkUseW4.Checked, "Y", "N"))

        End With
        Return rString.ToString
    End Function

    Public Shared Sub Send(ByRef msgSend As String)
        Dim cmdType As String = "00"
        ' PadLeft only lengthens, so "7" becomes "007". A longer value stays whole and shifts the
        ' later fields.
        Dim diNum As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim sessYr As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
        Dim siteCode As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim queue As String = "pyb400st.!pjsch.!pact         "

        Dim msgData As String = frmReport.PYB400.GetData

        msgSend = cmdType & diNum & sessYr & siteCode & Space(37) & queue & msgData
    End Sub
    Public Sub ClearField()

        With Me
            .qtxtBxRpTitle.Text = ""
            .txtFiscalYear.Text = ""
            .qcmbLoadOption.SelectedValue = "1"
            .qcmbPaySchedule.SelectedValue = ""
            .qchkUseW4.Checked = False


        End With
    End Sub


    Private Sub qcmbLoadOption_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles qcmbLoadOption.Validating
        ' Restores the default key so that GetData never calls ToString on a missing selection.
        If qcmbLoadOption.SelectedValue Is Nothing Then qcmbLoadOption.SelectedValue = "1"
    End Sub

    Private Sub qcmbPaySchedule_SelectedValueChanged(sender As Object, e As EventArgs) Handles qcmbPaySchedule.SelectedValueChanged
        If qcmbPaySchedule.SelectedValue Is Nothing Then qcmbPaySchedule.SelectedValue = ""
    End Sub
End Class
