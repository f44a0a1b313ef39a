''' <summary>
''' Keeps a serialized object (its bytes as a string) in the user's XDS settings, in chunks, through
''' LargeStringSaver. The application is the one of the socket's task; the module is the program's
''' (EntryPoint.PresetSystem).
''' </summary>
Public Class SerializedObjectSaver
    Private Const SECTION As String = "SERIALIZED"
    Private _Socket As TELTANORSocketProxy
    ' Settings travel one byte per character (Latin-1), so the value's ANSI bytes (the code page Chr
    ' uses in ByteArrayToString) are kept one per character.
    Private Shared ReadOnly Ansi As System.Text.Encoding = System.Text.Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage)
    Private Shared ReadOnly Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

    Public Sub New(ByVal socket As TELTANORSocketProxy)
        _Socket = socket
    End Sub

    Private Function GetSaver() As LargeStringSaver
        Return New LargeStringSaver(_Socket.TaskInfo.Task_App, EntryPoint.PresetSystem)
    End Function

    ''' <summary>
    ''' Returns the string saved under the key, cut to the byte count recorded when it was saved.
    ''' A count of 0 means nothing was saved, and Nothing is returned.
    ''' </summary>
    Public Function RetrieveSerializedObject(ByVal key As String, ByVal byteCount As Integer) As String
        If byteCount <= 0 Then Return Nothing
        Dim value As String = GetSaver().RetrieveLargeStringSetting(SECTION, key, Nothing)
        If value Is Nothing Then Return Nothing
        value = Ansi.GetString(Latin1.GetBytes(value))
        If value.Length > byteCount Then value = value.Substring(0, byteCount)
        Return value
    End Function

    Public Sub SaveSerializedObject(ByVal key As String, ByVal value As String)
        GetSaver().SaveLargeStringSetting(SECTION, key, Latin1.GetString(Ansi.GetBytes(value)), key)
    End Sub
End Class
