' Stand-in for the maker's back-end server: the payroll look-ups of GlobalServerCalls (HRE/HRPPMN 12/24
' software date, 12/25 freeze records; HRE/HRPXMN 12/07 positions).
'
' Data (data/payroll/):
'   softwaredate.txt  DISTRICT(2) YEAR(2) SOFTWAREDATE(8) FYBEGIN(8) FYEND(8), dates CCYYMMDD: the
'                     payroll software's date and the fiscal year's first and last day.
'   freeze.txt        the employees' frozen warrants: DISTRICT(2) SSN(9) WARRANT(8) REASON(2)
'                     DATE(10, MM/DD/YYYY) DESCRIPTION(30).
'   positions.txt     DISTRICT(2) YEAR(2) POSITION(8) TITLE(30) JOBCODE(6) LOCATION(4) FTE(6).
Namespace StandInServer

    Partial Public Class CommandHandlers

        ''' <summary>The lines of a data/payroll file whose key (the first keyLength characters) is key.</summary>
        Private Shared Function PayrollLines(ByVal file As String, ByVal keyLength As Integer, ByVal key As String) As List(Of String)
            Return DataStore.ReadLines("payroll/" & file).Where(Function(l) l.PadRight(keyLength).Substring(0, keyLength) = key).ToList()
        End Function

        ''' <summary>Records in one status 02 reply, then 03; 04 with message when there are none.</summary>
        Private Shared Function PayrollReply(ByVal request As ServerRequest, ByVal recSize As Integer, ByVal recs As List(Of String), ByVal message As String) As ServerReply
            If recs.Count = 0 Then Return ServerReply.Message(request, "04", message)
            Return New ServerReply(request).Add("02", recSize, recs.Count, String.Concat(recs.Select(Function(r) TELTANORSystem.TELTANORNetBase.TELTANORWire.Fixed(r, recSize)))).Add("03", 0, 0, "")
        End Function

        ''' <summary>
        ''' The software date: data = the fiscal year (its last two digits count). Reply: YEAR(2) and the
        ''' three dates of the user's district (users.txt) and that year (02), then 03.
        ''' </summary>
        <ServerCommand("HRE", "HRPPMN", "12", "24")>
        Public Function SoftwareDate(ByVal request As ServerRequest) As ServerReply
            Dim year As String = request.Data.Trim().PadLeft(2, "0"c)
            year = year.Substring(year.Length - 2)
            Dim line As String = DataStore.UserLine(request.User)
            If line Is Nothing Then Return ServerReply.Message(request, "04", "USER NOT KNOWN: " & request.User)
            Dim recs As List(Of String) = PayrollLines("softwaredate.txt", 4, line.Substring(20, 2) & year).Select(Function(l) l.Substring(2)).ToList()
            Return PayrollReply(request, 26, recs, "NO SOFTWARE DATE FOR YEAR " & year)
        End Function

        ''' <summary>An employee's freeze records: data = district(3) SSN(9). Reply: the 50-character records (02), then 03.</summary>
        <ServerCommand("HRE", "HRPPMN", "12", "25")>
        Public Function FreezeRecords(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(12)
            Dim recs As List(Of String) = PayrollLines("freeze.txt", 11, d.Substring(1, 11)).Select(Function(l) l.Substring(11)).ToList()
            Return PayrollReply(request, 50, recs, "NO FREEZE RECORDS FOUND")
        End Function

        ''' <summary>
        ''' Positions: data = district(3) full year(4) position(8, blank = all). Reply: the 54-character
        ''' records (02), then 03.
        ''' </summary>
        <ServerCommand("HRE", "HRPXMN", "12", "07")>
        Public Function Positions(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(15)
            Dim position As String = d.Substring(7, 8).Trim()
            Dim recs As List(Of String) = PayrollLines("positions.txt", 4, d.Substring(1, 2) & d.Substring(5, 2)).Select(Function(l) l.Substring(4)).
                Where(Function(r) position = "" OrElse r.PadRight(8).Substring(0, 8).Trim() = position).ToList()
            Return PayrollReply(request, 54, recs, "NO POSITIONS FOUND")
        End Function

    End Class

End Namespace
