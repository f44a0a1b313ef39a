''' <summary>
''' Saves and retrieves a screen's preset (a set of named values, the bulk tags) in the user's XDS
''' settings: application HRE, module pSystem, section pSection. The entries of one preset are keyed
''' by pKey1 + pKey2: that key holds the number of tags, and pKey1 + pKey2 + tag holds each value.
''' Afterwards the program's own settings (module SELVEVEL, as EntryPoint gets them) are current
''' again, so the screens' later settings updates go there.
''' </summary>
Public Class ProcessPreset
    Private Const PROGRAM_SETTINGS_MODULE As String = "SELVEVEL"
    Private _BulkTags As New List(Of KeyValuePair(Of String, String))
    Private _RetrievedSection As String
    Private _RetrievedKey As String
    Private _WaitingForSettings As Boolean

    ''' <summary>
    ''' Queues a tag for the next SaveBulkTags; pClearPrevious drops the tags queued so far.
    ''' </summary>
    Public Sub AddBulkTagValue(ByVal pTag As String, ByVal pValue As String, ByVal pClearPrevious As Boolean)
        If pClearPrevious Then _BulkTags.Clear()
        _BulkTags.Add(New KeyValuePair(Of String, String)(pTag, pValue))
    End Sub

    Public Function SaveBulkTags(ByVal pSystem As String, ByVal pSection As String, ByVal pKey1 As String, ByVal pKey2 As String) As Boolean
        ' The settings of the preset's module are loaded first, so the update goes to that module.
        LoadSettings(pSystem, pSection)
        Dim presetKey As String = pKey1 & pKey2
        QSSXDSProxy.AddSettingsUpdate(pSection, presetKey, _BulkTags.Count.ToString, "Preset", True)
        For Each tag As KeyValuePair(Of String, String) In _BulkTags
            QSSXDSProxy.AddSettingsUpdate(pSection, presetKey & tag.Key, tag.Value, tag.Key, False)
        Next
        QSSXDSProxy.UpdateSettings()
        _BulkTags.Clear()
        LoadSettings(PROGRAM_SETTINGS_MODULE, "GENERAL")
        Return True
    End Function

    ''' <summary>
    ''' Loads the preset; False when none was saved. The values are then read with BulkTagsValue.
    ''' </summary>
    Public Function GetBulkTags(ByVal pSystem As String, ByVal pSection As String, ByVal pKey1 As String, ByVal pKey2 As String) As Boolean
        LoadSettings(pSystem, pSection)
        _RetrievedSection = pSection
        _RetrievedKey = pKey1 & pKey2
        Dim count As String = QSSXDSProxy.SettingValue(_RetrievedSection, _RetrievedKey, Nothing)
        LoadSettings(PROGRAM_SETTINGS_MODULE, "GENERAL")
        Return Not String.IsNullOrEmpty(count) AndAlso Val(count) > 0
    End Function

    Public Function BulkTagsValue(ByVal pTag As String, ByVal pDefault As String) As String
        Return QSSXDSProxy.SettingValue(_RetrievedSection, _RetrievedKey & pTag, pDefault)
    End Function

    Private Sub LoadSettings(ByVal pSystem As String, ByVal pSection As String)
        _WaitingForSettings = True
        AddHandler EntryPoint._XDSCB.DoneGettingSettings, AddressOf HandleDoneGettingSettings
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "HRE", pSystem, pSection, Nothing, False, False)
        While _WaitingForSettings
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

    Private Sub HandleDoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
        RemoveHandler EntryPoint._XDSCB.DoneGettingSettings, AddressOf HandleDoneGettingSettings
        _WaitingForSettings = False
    End Sub
End Class
