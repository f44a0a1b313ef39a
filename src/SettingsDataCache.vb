''' <summary>
''' Reads the user's settings that the XDS settings request (TELTANORStartup.GetSettings) brought
''' in. A setting that was not received gives the default.
''' </summary>
Public NotInheritable Class SettingsDataCache
    Private Sub New()
    End Sub

    Public Shared Function SettingValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return QSSXDSProxy.SettingValue(section, key, defaultValue)
    End Function
End Class
