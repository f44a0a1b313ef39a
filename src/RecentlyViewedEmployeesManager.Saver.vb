''' <summary>
''' Keeps the recently viewed employees for the user on the server, as Heuristics keeps its usage
''' counts: the file Serialize writes goes to the server (SERIALIZED/RECENTLYVIEWED), its byte count
''' to GENERAL/RECENTLYVIEWEDLENGTH, and the file is deleted.
''' </summary>
Partial Public Class RecentlyViewedEmployeesManager

    Private Shared ReadOnly Property SaveFile() As String
        Get
            Return SerializationFolder & _SaveName & ".rve"
        End Get
    End Property

    Public Shared Sub Save(ByVal theRVEM As RecentlyViewedEmployeesManager)
        If Not Serialize(theRVEM) Then Exit Sub
        Dim bytes() As Byte = System.IO.File.ReadAllBytes(SaveFile)
        System.IO.File.Delete(SaveFile)
        SettingsRecentlyViewedEmployeesManagerSavedBytesCount = bytes.Length.ToString
        Call New SerializedObjectSaver(EntryPoint._MySocketProxy).SaveSerializedObject("RECENTLYVIEWED", ByteArrayToString(bytes))
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "RECENTLYVIEWEDLENGTH", SettingsRecentlyViewedEmployeesManagerSavedBytesCount, "RECENTLYVIEWEDLENGTH", False)
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' The list Save kept (an empty one when there is none), sized by the number of entries set;
    ''' setting the size rebuilds the stack, which is not serialized, from the kept queue.
    ''' </summary>
    Public Shared Function Load() As RecentlyViewedEmployeesManager
        Dim saved As String = New SerializedObjectSaver(EntryPoint._MySocketProxy).RetrieveSerializedObject("RECENTLYVIEWED", CInt(Val(SettingsRecentlyViewedEmployeesManagerSavedBytesCount)))
        Dim rvem As RecentlyViewedEmployeesManager = Nothing
        If saved IsNot Nothing Then
            ' The bytes ByteArrayToString turned into text (Chr uses the ANSI code page).
            System.IO.File.WriteAllBytes(SaveFile, System.Text.Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage).GetBytes(saved))
            rvem = Deserialize()
            System.IO.File.Delete(SaveFile)
        End If
        If rvem Is Nothing Then rvem = New RecentlyViewedEmployeesManager
        rvem.SubQueueSize = CInt(Val(SettingsNumberOfRecentlyViewedEmployees))
        Return rvem
    End Function

End Class
