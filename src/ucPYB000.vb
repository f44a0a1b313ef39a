Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines


Public Class ucPYB000
    Dim source As String   'indicates the source of calling event
    Dim holdLDistrictName As String   'variable is used in case focus needs to move to district 

    Dim _IsSearching As Boolean = False
    Dim _IsProcessing As Boolean = False
    Friend retrieve As String = ""
    Private intDistDef As Integer

    Private Sub ucBM0220_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        qtxtBxYr.Text = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear
    End Sub
    ' Create the string containing the data
    ' Return string containing the data to be used
    ' when transmitting to the host computer.
    Private Function GetData() As String


        Dim sb As New StringBuilder(4000)

        ' Year takes 2 characters and title 30, matching each box's MaxLength.
        sb.Append(GetFixedLengthString(frmReport.PYB000.qtxtBxYr.Text.ToString, 2, "0"c, False))
        sb.Append(GetFixedLengthString(frmReport.PYB000.qtxtBxRepTitle3.Text, 30, " "c, True))
        Return sb.ToString

    End Function


    ''' <summary>
    ''' Send is Shared and reads the screen through frmReport.PYB000. The header is 80 characters,
    ''' as in PTA910, followed by 32 data characters: 2 for the year and 30 for the title.
    ''' </summary>
    Public Shared Sub Send(ByRef msgSend As String)

        Dim strMsgType As String = "00"
        ' PadLeft never truncates, so a longer value moves every later field.
        Dim struserno As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim struserYr As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
        Dim strSite As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim strAppInfo As String = "pyb005st.!pjsch.!pact         "

        msgSend = strMsgType & struserno & struserYr & strSite & Space(37) & strAppInfo & frmReport.PYB000.GetData()
    End Sub
    Public Sub ClearField()

        qtxtBxRepTitle3.Text = ""
        ' The year is put back to the user's year rather than blanked.
        qtxtBxYr.Text = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear


    End Sub

End Class
