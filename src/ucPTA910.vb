' Builds the host request for the PTA910 utility. Send joins padded user number, year and site
' from TELTANORClass with filler, an application tag and the From/To range that GetData reads.
' ClearField and the load handler reset the controls and caption.
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures

Public Class ucPTA910

    Private Sub ucBM0220_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClearField()
        qtbCaption.Text = "Use this utility to purge forms created by PTA200 (Print Time and Attendance Forms) in the event that PTA200 must be re-run.  Forms can only be purged if Time and Attendance transactions have not been entered."
        qtxtFrom.Focus()
    End Sub

    Private Function GetData() As String

        Dim sb As New Text.StringBuilder(4000)


        ' Reads the frmReport.PTA910 instance rather than Me, so the values come from that form's
        ' controls.
        With frmReport.PTA910
            sb.Append(GetFixedLengthString(.qtxtFrom.Text, 6, "0"c, False))
            sb.Append(GetFixedLengthString(.qtxtTo.Text, 6, "0"c, False))
        End With

        Return sb.ToString

    End Function

    Public Shared Sub Send(ByRef msgSend As String)

        Dim strMsgType As String = "00"
        Dim struserno As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim struserYr As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
        Dim strSite As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim strAppInfo As String = "pta910st.!pjsch.!pact         "
        Dim strAppData As String

        strAppData = frmReport.PTA910.GetData()
        ' When each field fits its pad width, the header is 2 + 3 + 4 + 4 + 37 + 30 = 80
        ' characters before the application data.
        msgSend = strMsgType & struserno & struserYr & strSite & Space(37) & strAppInfo & strAppData


    End Sub
    Public Sub ClearField()

        ' The caption is set again after clearing so it still shows once the controls are reset.
        ClearControls2(Me.Controls)
        qtbCaption.Text = "Use this utility to purge forms created by PTA200 (Print Time and Attendance Forms) in the event that PTA200 must be re-run.  Forms can only be purged if Time and Attendance transactions have not been entered."
    End Sub

End Class
