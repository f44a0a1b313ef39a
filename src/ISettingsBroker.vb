''' <summary>
''' Declares a contract for loading, saving and clearing three groups of persisted settings: form
''' size and location, grid settings and other settings. Every member takes an event-handler style
''' sender and EventArgs pair, so implementations can be wired to form events, and returns a
''' Boolean.
''' </summary>
Public Interface ISettingsBroker
    Function LoadFormSizeAndLocation(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function LoadGridSettings(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function LoadOtherSettings(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function SaveFormSizeAndLocation(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function SaveGridSettings(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function SaveOtherSettings(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function ClearFormSizeAndLocation(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function ClearGridSettings(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    Function ClearOtherSettings(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
End Interface
