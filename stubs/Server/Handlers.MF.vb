' Stand-in for the maker's back-end server: the master-file list (SYSCTL.M_MASTERFILES) and the master-file socket's 05/01 request.
'
' SYSCTL.M_MASTERFILES is not a data file: it is made from data/mf/, one record per master file the
' server holds, Mfkey(30) the file's name and DateTime(16) the time its file last changed
' (CCYYMMDD HHMMSScc), so a change to a master file's data shows as a new time stamp.
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase

Namespace StandInServer

    Partial Public Class CommandHandlers

        ''' <summary>A master file's records: data/mf/NAME.txt, or for SYSCTL.M_MASTERFILES the list above.</summary>
        Private Shared Function MasterFileLines(ByVal name As String) As List(Of String)
            If Not String.Equals(name, "SYSCTL.M_MASTERFILES", StringComparison.OrdinalIgnoreCase) Then Return DataStore.ReadLines("mf/" & name & ".txt")
            Dim recs As New List(Of String)
            SyncLock DataStore.Gate
                For Each file As String In MasterFileNames()
                    Dim changed As Date = IO.File.GetLastWriteTime(DataStore.PathOf("mf/" & file & ".txt"))
                    recs.Add(New SYSCTL.M_MASTERFILES With {.Mfkey = file, .DateTime = changed.ToString("yyyyMMddHHmmssff")}.AsString(DataStore.ServerDataType))
                Next
            End SyncLock
            Return recs
        End Function

        ''' <summary>
        ''' The master-file socket's read of a whole file: Database and DataSet name it (SYSCTL and
        ''' M_MASTERFILES for the list). Reply: the records in a status 02 reply, then 03 to end.
        ''' </summary>
        <ServerCommand("QSYSTEM", "QCC", "05", "01", Task:="XDS")>
        Public Function MasterFileRead(ByVal request As ServerRequest) As ServerReply
            Dim name As String = request.Database & "." & request.DataSetName
            Dim lines As List(Of String) = MasterFileLines(name)
            If lines.Count = 0 Then Return ServerReply.Message(request, "04", "NO RECORDS IN " & name)
            Dim size As Integer = DataStore.RecordSize(name, lines)
            Return New ServerReply(request).Add("02", size, lines.Count, String.Concat(lines.Select(Function(l) TELTANORWire.Fixed(l, size)))).Add("03", size, 0, "")
        End Function

    End Class

End Namespace
