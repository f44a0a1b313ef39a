' Stand-in for the maker's back-end server: the job queue that takes the program's job requests (frmReport's Submit, HRE/HRXSUB 04/01).
'
' data/jobs/jobs.txt   the jobs the queue takes, one a line: JOB(8) (the job file the request names,
'                      e.g. PYB005ST) DESCRIPTION(50), then the job's parameters as blank-separated
'                      NAME:START:WIDTH[:CODE] fields, positions counted from 0 after the request's
'                      80-character header; with CODE the field is a list of CODE-wide codes, of
'                      which the blank and all-zero ones are left out.
' data/jobs/queue.txt  the jobs taken, written by the server, one a line: JOBNO(8) SUBMITTED(14,
'                      yyyyMMddHHmmss) USER(20) JOB(8) DISTRICT(3) YEAR(4) SITE(4) PARAMETERS (the
'                      request's data after its header, as received).
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase

Namespace StandInServer

    Partial Public Class CommandHandlers

#Region "HRE/HRXSUB: job requests; HRE/HRMFMN2: the pay schedules of the payroll update request"
        ''' <summary>
        ''' A job request: data = "00" district(3) year(4) site(4) 37 blanks, the job string(30) (job
        ''' file, e.g. "pyb005st.!pjsch.!pact"), then the job's parameters. The job is numbered and
        ''' queued; the reply is the job script (status 02: lines of 72 characters for an MPE server,
        ''' 128 otherwise) naming the job and its parameters, then 03 with the job number(8). A
        ''' request the queue can't take is answered 04 with the reason.
        ''' </summary>
        <ServerCommand("HRE", "HRXSUB", "04", "01")>
        Public Function SubmitJob(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data
            If d.Length < 80 Then Return ServerReply.Message(request, "04", "JOB REQUEST HEADER INCOMPLETE")
            Dim district As String = d.Substring(2, 3), year As String = d.Substring(5, 4), site As String = d.Substring(9, 4)
            Dim jobFile As String = d.Substring(50, 30).Trim().Split("."c)(0).ToUpperInvariant()
            If Not IsNumeric(district) OrElse Not KnownDistrict(CInt(district)) Then Return ServerReply.Message(request, "04", "DISTRICT " & district & " NOT KNOWN")
            If Not IsNumeric(year) OrElse CInt(year) = 0 Then Return ServerReply.Message(request, "04", "FISCAL YEAR " & year & " NOT VALID")
            Dim job As String = DataStore.ReadLines("jobs/jobs.txt").FirstOrDefault(Function(l) l.PadRight(8).Substring(0, 8).Trim() = jobFile)
            If jobFile = "" OrElse job Is Nothing Then Return ServerReply.Message(request, "04", "JOB " & jobFile & " NOT KNOWN")

            Dim parms As String = d.Substring(80)
            Dim jobNo As String
            SyncLock DataStore.Gate
                Dim queue As List(Of String) = DataStore.ReadLines("jobs/queue.txt")
                Dim last As Integer = If(queue.Count = 0, 0, queue.Max(Function(l) CInt(Val(l.Substring(2, 6)))))
                jobNo = "#J" & (last + 1).ToString("000000")
                queue.Add(jobNo & Date.Now.ToString("yyyyMMddHHmmss") & TELTANORWire.Fixed(request.User, 20) & TELTANORWire.Fixed(jobFile, 8) & district & year & site & parms)
                DataStore.WriteLines("jobs/queue.txt", queue)
            End SyncLock

            Dim script As New List(Of String) From {
                "JOB " & jobNo & " " & jobFile & " " & job.PadRight(58).Substring(8, 50).Trim(),
                "SUBMITTED BY " & request.User & " " & Date.Now.ToString("MM/dd/yyyy HH:mm"),
                "DISTRICT " & district & " YEAR " & year & " SITE " & site}
            For Each spec As String In job.PadRight(58).Substring(58).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim f As String() = spec.Split(":"c)
                Dim value As String = parms.PadRight(CInt(f(1)) + CInt(f(2))).Substring(CInt(f(1)), CInt(f(2)))
                If f.Length > 3 Then
                    Dim w As Integer = CInt(f(3))
                    value = String.Join(" ", Enumerable.Range(0, value.Length \ w).Select(Function(i) value.Substring(i * w, w).Trim()).Where(Function(c) c.Trim("0"c) <> ""))
                End If
                script.Add(f(0) & "=" & value.Trim())
            Next
            script.Add("END OF JOB " & jobNo)

            Dim width As Integer = If(DataStore.ServerDataType = "MPE", 72, 128)
            Return New ServerReply(request).Add("02", width, script.Count, String.Concat(script.Select(Function(l) TELTANORWire.Fixed(l, width)))).Add("03", 0, 0, jobNo)
        End Function

        ''' <summary>
        ''' The pay schedules the payroll update request (PYB400) picks from: data = full year(4) then
        ''' blanks. Reply: the PERPAY.M_PAY_SCHEDULE records of the user's district (users.txt) and that
        ''' year, or 04 when there are none.
        ''' </summary>
        <ServerCommand("HRE", "HRMFMN2", "12", "21")>
        Public Function PaySchedules(ByVal request As ServerRequest) As ServerReply
            Dim line As String = DataStore.UserLine(request.User)
            If line Is Nothing Then Return ServerReply.Message(request, "04", "USER NOT KNOWN: " & request.User)
            Dim year As String = request.Data.PadRight(4).Substring(2, 2)
            Dim t As Type = DataStore.RecordClass("PERPAY.M_PAY_SCHEDULE")
            Dim lines As List(Of String) = DataStore.ReadLines("mf/PERPAY.M_PAY_SCHEDULE.txt")
            Dim found As List(Of String) = lines.Where(Function(l)
                                                           Dim rec As Object = RecordCodec.FromString(t, l, DataStore.ServerDataType)
                                                           Return Val(CStr(RecordCodec.GetField(rec, "MpsDistrict"))) = Val(line.Substring(20, 2)) AndAlso CStr(RecordCodec.GetField(rec, "MpsYear")).Trim() = year
                                                       End Function).ToList()
            Return ServerReply.Records(request, DataStore.RecordSize("PERPAY.M_PAY_SCHEDULE", lines), found)
        End Function

        ''' <summary>True when PERPAY.DISTRICT holds the district.</summary>
        Private Shared Function KnownDistrict(ByVal district As Integer) As Boolean
            For Each line As String In DataStore.ReadLines("mf/PERPAY.DISTRICT.txt")
                Dim rec As Object = RecordCodec.FromString(DataStore.RecordClass("PERPAY.DISTRICT"), line, DataStore.ServerDataType)
                If Val(CStr(RecordCodec.GetField(rec, "No"))) = district Then Return True
            Next
            Return False
        End Function
#End Region

    End Class

End Namespace
