' Stand-in for the maker's back-end server: employee IDs (external references with the district's odometer, employee ID codes) and key comments.
'
' data/employees/PERPAY.PER_PAY.txt  the employees (J-emp's layout); the external reference is the
'                           record's EmpNo (6 digits, "000000" = none). 12/23 Update changes it there.
' data/eid/ODOMETER.txt     per district: DISTRICT(2) ODOMETERED(Y/N) LAST NUMBER(6); an odometered
'                           district numbers the external references itself (the next one is LAST+1).
' data/eid/EIDCODES.txt     the employee ID codes: DISTRICT(2) SSN(9) ID(4) CODE(20) AUDIT USER(8)
'                           AUDIT DATE(10, MM/dd/yyyy) AUDIT TIME(8, HH:mm:ss).
' data/eid/KEYCOMMENTS.txt  the employees' key comments: DI0SSN(12) then the comment text.
'
' Requests (GlobalServerCalls.Types.vb gives the client's side of each layout):
'   HRE/HRPPMN 12/23  district 3, SSN 9, ExtRef 6, mode O/V/U -> record: odometered Y/N, usable Y/N, ExtRef 6
'   HRE/HRPPMN 12/05  district 3, reserve Y/N                 -> record: the next ExtRef 6
'   HRE/HRPXMN 11/26  district 3, SSN 9, ID 4 (blank = all)   -> records of 50 (ID, code, audit)
'   HRE/HRPXMN 11/27  district 3, SSN 9, ID 4, code 20        -> 03, or 04 with the reason
'   HRE/HRPPMN 04/60  DI0SSN 12                                -> record: the key comments, or 04
Imports TELTANORSystem.Databases.PERPAY

Namespace StandInServer

    Partial Public Class CommandHandlers

        Private Const EMPLOYEES_FILE As String = "employees/PERPAY.PER_PAY.txt"
        Private Const ODOMETER_FILE As String = "eid/ODOMETER.txt"
        Private Const EIDCODES_FILE As String = "eid/EIDCODES.txt"

        ''' <summary>The district (2) of a 3-character district field.</summary>
        Private Shared Function Dist2(ByVal field As String) As String
            Return Right(field.Trim().PadLeft(2, "0"c), 2)
        End Function

        ''' <summary>The district's odometer line index in lines, -1 when the district has none (not odometered).</summary>
        Private Shared Function OdometerIndex(ByVal lines As List(Of String), ByVal dist As String) As Integer
            Return lines.FindIndex(Function(l) l.StartsWith(dist) AndAlso l.PadRight(3).Substring(2, 1) = "Y")
        End Function

        ''' <summary>The employee holding extRef in the district, Nothing when none does.</summary>
        Private Shared Function ExtRefHolder(ByVal employees As List(Of String), ByVal dist As String, ByVal extRef As String) As Nullable(Of PER_PAY)
            For Each line As String In employees
                Dim p As PER_PAY = PER_PAY.FromString(line, DataStore.ServerDataType)
                If Dist2(p.DiSsn) = dist AndAlso Trim(p.EmpType) <> "AP" AndAlso Val(p.EmpNo) > 0 AndAlso Val(p.EmpNo) = Val(extRef) Then Return p
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' External reference: O tells whether the district is odometered; V whether the ExtRef is
        ''' free for this employee; U assigns it (in an odometered district the next number) or is
        ''' refused (04) when another employee of the district holds it.
        ''' </summary>
        <ServerCommand("HRE", "HRPPMN", "12", "23")>
        Public Function CheckDuplicateExtRef(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(19)
            Dim dist As String = Dist2(d.Substring(0, 3))
            Dim ssn As Long = CLng(Val(d.Substring(3, 9)))
            Dim extRef As String = d.Substring(12, 6).Trim()
            SyncLock DataStore.Gate
                Dim odometer As List(Of String) = DataStore.ReadLines(ODOMETER_FILE)
                Dim odoIdx As Integer = OdometerIndex(odometer, dist)
                Dim odo As String = If(odoIdx >= 0, "Y", "N")
                Dim employees As List(Of String) = DataStore.ReadLines(EMPLOYEES_FILE)
                Select Case d.Substring(18, 1)
                    Case "O"
                        Return ServerReply.Records(request, 8, {odo & "Y" & "000000"})
                    Case "V"
                        Dim holder As Nullable(Of PER_PAY) = ExtRefHolder(employees, dist, extRef)
                        Dim usable As Boolean = Not holder.HasValue OrElse holder.Value.Ssn = ssn
                        Return ServerReply.Records(request, 8, {odo & If(usable, "Y", "N") & extRef.PadLeft(6, "0"c)})
                    Case "U"
                        Dim empIdx As Integer = employees.FindIndex(Function(l)
                                                                        Dim p As PER_PAY = PER_PAY.FromString(l, DataStore.ServerDataType)
                                                                        Return Dist2(p.DiSsn) = dist AndAlso p.Ssn = ssn
                                                                    End Function)
                        If empIdx < 0 Then Return ServerReply.Message(request, "04", "EMPLOYEE NOT FOUND")
                        If odoIdx >= 0 Then
                            ' The odometer gives the next number not held by anyone.
                            Dim last As Integer = CInt(Val(odometer(odoIdx).PadRight(9).Substring(3, 6)))
                            Do
                                last += 1
                            Loop While ExtRefHolder(employees, dist, last.ToString()).HasValue
                            extRef = last.ToString("000000")
                            odometer(odoIdx) = dist & "Y" & extRef
                        Else
                            Dim holder As Nullable(Of PER_PAY) = ExtRefHolder(employees, dist, extRef)
                            If holder.HasValue AndAlso holder.Value.Ssn <> ssn Then Return ServerReply.Message(request, "04", "EXTREF " & extRef & " IS ALREADY ASSIGNED TO ANOTHER EMPLOYEE")
                            extRef = CInt(Val(extRef)).ToString("000000")
                        End If
                        Dim emp As PER_PAY = PER_PAY.FromString(employees(empIdx), DataStore.ServerDataType)
                        emp.EmpNo = extRef
                        employees(empIdx) = emp.AsString(DataStore.ServerDataType)
                        DataStore.WriteLines(EMPLOYEES_FILE, employees)
                        If odoIdx >= 0 Then DataStore.WriteLines(ODOMETER_FILE, odometer)
                        Return ServerReply.Records(request, 8, {odo & "Y" & extRef})
                End Select
            End SyncLock
            Return ServerReply.Message(request, "05", "UNKNOWN MODE")
        End Function

        ''' <summary>The district's next external reference; reserve "Y" takes it (the odometer moves on).</summary>
        <ServerCommand("HRE", "HRPPMN", "12", "05")>
        Public Function GetOdometeredExtRef(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(4)
            Dim dist As String = Dist2(d.Substring(0, 3))
            SyncLock DataStore.Gate
                Dim odometer As List(Of String) = DataStore.ReadLines(ODOMETER_FILE)
                Dim odoIdx As Integer = OdometerIndex(odometer, dist)
                If odoIdx < 0 Then Return ServerReply.Message(request, "04", "DISTRICT " & dist & " IS NOT ODOMETERED")
                Dim nextRef As String = (CInt(Val(odometer(odoIdx).PadRight(9).Substring(3, 6))) + 1).ToString("000000")
                If d.Substring(3, 1) = "Y" Then
                    odometer(odoIdx) = dist & "Y" & nextRef
                    DataStore.WriteLines(ODOMETER_FILE, odometer)
                End If
                Return ServerReply.Records(request, 6, {nextRef})
            End SyncLock
        End Function

        ''' <summary>The employee's ID codes (one ID, or all when the ID is blank).</summary>
        <ServerCommand("HRE", "HRPXMN", "11", "26")>
        Public Function GetEIDCodes(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(16)
            Dim key As String = Dist2(d.Substring(0, 3)) & d.Substring(3, 9)
            Dim id As String = d.Substring(12, 4).Trim()
            Dim recs = DataStore.ReadLines(EIDCODES_FILE).Where(Function(l) l.StartsWith(key) AndAlso (id = "" OrElse l.PadRight(15).Substring(11, 4).Trim() = id)).Select(Function(l) l.Substring(11))
            Return ServerReply.Records(request, 50, recs)
        End Function

        ''' <summary>Assigns or changes one ID code of the employee, with the user, date and time of the change.</summary>
        <ServerCommand("HRE", "HRPXMN", "11", "27")>
        Public Function UpdateEIDCode(ByVal request As ServerRequest) As ServerReply
            Dim d As String = request.Data.PadRight(36)
            Dim key As String = Dist2(d.Substring(0, 3)) & d.Substring(3, 9)
            Dim id As String = d.Substring(12, 4)
            Dim code As String = d.Substring(16, 20)
            If id.Trim() = "" OrElse code.Trim() = "" Then Return ServerReply.Message(request, "04", "ID AND CODE ARE REQUIRED")
            SyncLock DataStore.Gate
                Dim employees As List(Of String) = DataStore.ReadLines(EMPLOYEES_FILE)
                If Not employees.Any(Function(l)
                                         Dim p As PER_PAY = PER_PAY.FromString(l, DataStore.ServerDataType)
                                         Return Dist2(p.DiSsn) & p.Ssn.ToString("000000000") = key
                                     End Function) Then Return ServerReply.Message(request, "04", "EMPLOYEE NOT FOUND")
                Dim lines As List(Of String) = DataStore.ReadLines(EIDCODES_FILE)
                lines.RemoveAll(Function(l) l.StartsWith(key & id))
                lines.Add(key & id & code & TELTANORSystem.TELTANORNetBase.TELTANORWire.Fixed(request.User, 8) & Date.Now.ToString("MM/dd/yyyy") & Date.Now.ToString("HH:mm:ss"))
                DataStore.WriteLines(EIDCODES_FILE, lines)
            End SyncLock
            Return New ServerReply(request).Add("03", 0, 0, "UPDATED ")
        End Function

        ''' <summary>The employee's key comments.</summary>
        <ServerCommand("HRE", "HRPPMN", "04", "60")>
        Public Function GetEmployeeKeyComments(ByVal request As ServerRequest) As ServerReply
            Dim key As String = request.Data.PadRight(12).Substring(0, 12)
            Dim comments As List(Of String) = DataStore.ReadLines("eid/KEYCOMMENTS.txt").Where(Function(l) l.StartsWith(key)).Select(Function(l) l.Substring(12)).ToList()
            Return ServerReply.Records(request, If(comments.Count = 0, 1, comments.Max(Function(c) c.Length)), comments)
        End Function

    End Class

End Namespace
