' Stores strings that are too long for one settings entry by splitting them into pieces, writing a
' count entry plus numbered sub-entries, and joining the pieces again on retrieval.
' LargeStringSaver keeps every entry in one fixed section, wraps each piece in marker characters,
' and reads asynchronously: it swaps in a relay callback, asks for a settings load, and pumps the
' message loop until the relay's DoneGettingSettings handler fills in the result.
' LargeStringSaverEx is a shared-only variant that writes into the caller's own section without
' markers and reads loaded values directly. Both queue writes with AddSettingsUpdate and commit
' them with a single UpdateSettings call.
Imports QSSSystem.QSSNetBase
Imports System.Text

Public Class LargeStringSaver
    ''' <summary>
    ''' The split size passed to SplitStringIntoFixedSizeStringArray is MAXSIZE - 2 = 124, so a
    ''' piece is at most 126 characters once both markers are added.
    ''' </summary>
    Private Const MAXSIZE As Integer = 126 'size including 2 of the marker characters
    Private Const MARKER_CHAR As String = "@"
    ''' <summary>
    ''' The caller's section becomes part of the key inside this section, e.g. section "Grid" and
    ''' key "Cols" give the count entry "Grid.Cols" and the sub-entries "Grid.Cols.1",
    ''' "Grid.Cols.2", and so on.
    ''' </summary>
    Private Const LARGESECTION As String = "#LARGESTRINGSAVER#"
    Private _appID As String
    Private _modID As String

    Private _value As String
    Private _userDefinedKey As String
    Private _userDefinedSection As String
    ''' <summary>
    ''' Set by RetrieveLargeStringSetting before the load request, and read later by
    ''' HandleDoneGettingSettings, which takes no key argument of its own.
    ''' </summary>
    Private _theCompositeKey As String
    Private _description As String
    ''' <summary>
    ''' Nothing in this class assigns this field, so it keeps its default False wherever it is
    ''' passed as the last argument of AddSettingsUpdate.
    ''' </summary>
    Private _clearPrevious As Boolean
    Private _theArrayofValues() As String
    Private _noOfSubStrings As Integer
    Private _defaultReturnValue As String
    ''' <summary>
    ''' Together with _waitingForSettings, this hands the result from the callback handler to the
    ''' wait loop in RetrieveLargeStringSetting.
    ''' </summary>
    Private _returnString As String = Nothing
    ''' <summary>
    ''' Registered as the XDS callback only while a retrieval is in progress; at all other times
    ''' EntryPoint._XDSCB is registered.
    ''' </summary>
    Private WithEvents _MyXDSProxy As New LargeStringXDSCB
    Private _waitingForSettings As Boolean

''' <summary>
''' The application and module ids are kept for the GetSettings call made on every retrieval.
''' </summary>
Public Sub New(ByVal pAppID As String, ByVal pModID As String)
    _appID = pAppID
    _modID = pModID
    ' Reload the settings so that we are sure that they are loaded (when QSSNetMFG is run without ASL file)
    QSSStartup.GetSettings(QSSClass.UserName, _appID, _modID, LARGESECTION, "", False, True)
End Sub

Private Sub CapEntries(ByVal theArray() As String)
    Dim i As Integer = 0
    If Not theArray Is Nothing Then
        For Each theEntry As String In theArray
            theArray(i) = MARKER_CHAR + theEntry + MARKER_CHAR
            i += 1
        Next theEntry
    End If
End Sub

Private Function UnCapEntry(ByVal theEntry As String) As String
        'Returns nothing to signal error
        If theEntry Is Nothing Then
            Return Nothing
        ElseIf theEntry.Length <= 2 Then
            Return Nothing
        Else
            Return theEntry.Substring(1, theEntry.Length - 2)
        End If
    End Function

''' <summary>
''' Runs when the relay raises DoneGettingSettings. It unsubscribes first, so a later settings load
''' cannot run it again. It then reads the count entry and joins sub-entries 1 to n.
''' </summary>
Private Sub HandleDoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
    ' Remove the handler
    RemoveHandler _MyXDSProxy.DoneGettingSettings, AddressOf HandleDoneGettingSettings

    Dim theno As String = QSSXDSProxy.SettingValue(LARGESECTION, _theCompositeKey, "0")
    Dim noOfSubstrings As Integer = 0
    Dim retBuffer As New StringBuilder

    ' If the count is not numeric, CType throws and the catch clears the flags. Execution still
    ' continues with a count of 0, so the end of the method sets the result to the default value.
    Try
        noOfSubstrings = CType(theno, Integer)
    Catch ex As Exception
        _returnString = Nothing
        _waitingForSettings = False
    End Try

    Dim theValue As String = Nothing
    Dim compositeKey As String = Nothing
    For i As Integer = 1 To noOfSubstrings
        compositeKey = _theCompositeKey + "." + i.ToString
        ' A missing sub-entry returns Nothing, which UnCapEntry passes through and
        ' StringBuilder.Append adds as nothing, so that piece is simply skipped.
        theValue = UnCapEntry(QSSXDSProxy.SettingValue(LARGESECTION, compositeKey, Nothing))
        retBuffer.Append(theValue)
    Next i

    ' A count of "3" returns pieces 1+2+3 joined; a count of "0", or a missing count entry,
    ' returns the caller's default.
    If noOfSubstrings > 0 Then
        _returnString = retBuffer.ToString
    Else
        _returnString = _defaultReturnValue
    End If
    ' Clearing the flag releases the DoEvents loop in RetrieveLargeStringSetting.
    _waitingForSettings = False
End Sub

''' <summary>
''' Validation allows keys and sections of up to 14 characters and descriptions of up to 30. The
''' method writes the count entry first and the numbered pieces after it, then commits them all with
''' one UpdateSettings call.
''' </summary>
Public Function SaveLargeStringSetting(ByVal theSection As String, ByVal theKey As String, ByVal theValue As String, ByVal theDescription As String) As Boolean
    Dim theNextLine As String = Nothing
    _userDefinedSection = theSection
    _userDefinedKey = theKey
    _value = theValue
    _description = theDescription

    If _userDefinedKey Is Nothing Then
        Throw New ApplicationException("Settings can't be saved without a Key")
    ElseIf _userDefinedSection Is Nothing Then
        Throw New ApplicationException("Settings can't be saved without a Section")
    ElseIf _userDefinedSection.Length > 14 Then
        Throw New ApplicationException("Section length can't be more than 14 characters")
    ElseIf _userDefinedKey.Length > 14 Then
        Throw New ApplicationException("Key length can't be more than 14 characters")
    ElseIf _description IsNot Nothing AndAlso _description.Length > 30 Then
        Throw New ApplicationException("Description length can't be more than 30 characters")
    End If

    _theCompositeKey = _userDefinedSection + "." + _userDefinedKey

    _theArrayofValues = SplitStringIntoFixedSizeStringArray(_value, MAXSIZE - 2)
    ' When the splitter returns Nothing, the whole value is stored as one wrapped entry with a
    ' count of "1", so the retrieval loop still finds exactly one sub-entry.
    If _theArrayofValues Is Nothing Then
        _noOfSubStrings = 1
        QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(LARGESECTION, _theCompositeKey, _noOfSubStrings.ToString, theDescription, True)
        QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(LARGESECTION, _theCompositeKey + "." + _noOfSubStrings.ToString, MARKER_CHAR + theValue + MARKER_CHAR, theDescription + "_" + "1", False)
        QSSSystem.QSSNetBase.QSSXDSProxy.UpdateSettings()
        Return True
    Else
        ' E.g. if the splitter returns three pieces, the count entry gets "3" and entries .1, .2
        ' and .3 get the wrapped pieces with descriptions desc_1, desc_2 and desc_3.
        _noOfSubStrings = _theArrayofValues.Length
        CapEntries(_theArrayofValues)
        QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(LARGESECTION, _theCompositeKey, _noOfSubStrings.ToString, theDescription, _clearPrevious)
        Dim i As Integer = 0
        For Each theLine As String In _theArrayofValues
            i += 1
            ' Numbering starts at 1 to match the 1-to-n read loop in HandleDoneGettingSettings.
            theNextLine = _theCompositeKey + "." + i.ToString
            QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(LARGESECTION, theNextLine, theLine, theDescription + "_" + i.ToString, _clearPrevious)
        Next theLine
        QSSSystem.QSSNetBase.QSSXDSProxy.UpdateSettings()
        Return True
    End If
End Function

    ''' <summary>
    ''' Blocks the caller until the settings load finishes. The composite key and the flag must be
    ''' set before the callback is registered and the load requested, because the handler reads
    ''' them.
    ''' </summary>
    Public Function RetrieveLargeStringSetting(ByVal theSection As String, ByVal theKey As String, ByVal theDefaultValue As String) As String
        Dim retStringBuider As New StringBuilder
        _userDefinedSection = theSection
        _userDefinedKey = theKey
        _defaultReturnValue = theDefaultValue

        If _userDefinedKey Is Nothing Then
            Throw New ApplicationException("Settings can't be retrieved without a Key")
        ElseIf _userDefinedSection Is Nothing Then
            Throw New ApplicationException("Settings can't be retrieved without a Section")
        ElseIf _userDefinedSection.Length > 14 Then
            Throw New ApplicationException("Section length can't be more than 14 characters")
        ElseIf _userDefinedKey.Length > 14 Then
            Throw New ApplicationException("Key length can't be more than 14 characters")
        End If

        _theCompositeKey = _userDefinedSection + "." + _userDefinedKey
        _returnString = Nothing
        ' This must be True before GetSettings is called; otherwise the wait loop below would exit
        ' at once with a Nothing result.
        _waitingForSettings = True

        QSSGlobal.RegisterXDSCallBack(_MyXDSProxy)
        ' Attached after registration so the relay's event reaches the handler, which detaches
        ' itself when it runs.
        AddHandler _MyXDSProxy.DoneGettingSettings, AddressOf HandleDoneGettingSettings

        QSSStartup.GetSettings(QSSClass.UserName, _appID, _modID, LARGESECTION, "", False, False)
        ' DoEvents lets the pending callback be delivered on this thread. The loop has no timeout
        ' and ends only when the handler clears the flag.
        While _waitingForSettings
            System.Windows.Forms.Application.DoEvents()
        End While

        ' Puts the application's normal callback back once the result has been captured.
        QSSGlobal.RegisterXDSCallBack(EntryPoint._XDSCB)
        Return _returnString
    End Function

    ''' <summary>
    ''' Reads the current count, resets the count entry to "0", blanks sub-entries 1 to n, and
    ''' commits. A non-numeric count leaves TryParse at 0, so only the count entry is reset.
    ''' </summary>
    Public Function ClearLargeStringSetting(ByVal theSection As String, ByVal theKey As String) As Boolean
        _userDefinedSection = theSection
        _userDefinedKey = theKey
        _value = Nothing

        If _userDefinedKey Is Nothing Then
            Throw New ApplicationException("Settings can't be saved without a Key")
        ElseIf _userDefinedSection Is Nothing Then
            Throw New ApplicationException("Settings can't be saved without a Section")
        ElseIf _userDefinedSection.Length > 14 Then
            Throw New ApplicationException("Section length can't be more than 14 characters")
        ElseIf _userDefinedKey.Length > 14 Then
            Throw New ApplicationException("Key length can't be more than 14 characters")
        End If

        _theCompositeKey = _userDefinedSection + "." + _userDefinedKey
        Dim noOfSubKeys As Integer = 0
        Int32.TryParse(QSSSystem.QSSNetBase.QSSXDSProxy.SettingValue(LARGESECTION, _theCompositeKey, "0"), noOfSubKeys)
        QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(LARGESECTION, _theCompositeKey, "0", String.Empty, _clearPrevious)
        For i As Integer = 1 To noOfSubKeys
            QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(LARGESECTION, _theCompositeKey + "." + i.ToString, String.Empty, String.Empty, _clearPrevious)
        Next i
        QSSSystem.QSSNetBase.QSSXDSProxy.UpdateSettings()
        Return True
    End Function

    ''' <summary>
    ''' Forwards every IXDSCallBack call as an event of the same name so the outer class can attach
    ''' handlers; only DoneGettingSettings is subscribed here.
    ''' </summary>
    Private Class LargeStringXDSCB
        Implements IXDSCallBack

        Public Event BadSessionID(ByVal sender As Object)
        Public Event DoneGettingMF(ByVal sender As Object)
        Public Event DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
        Public Event DoneUpdatingSettings(ByVal sender As Object)
        Public Event MFStatus(ByVal sender As Object, ByVal currFileName As String)
        Public Event RequestSettingsStatus(ByVal sender As Object)

        Public Sub XDS_CB_BadSessionID(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_BadSessionID
            RaiseEvent BadSessionID(sender)
        End Sub

        Public Sub XDS_CB_DoneGettingMF(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_DoneGettingMF
            RaiseEvent DoneGettingMF(sender)
        End Sub

        Public Sub XDS_CB_DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET) Implements IXDSCallBack.XDS_CB_DoneGettingSettings
            RaiseEvent DoneGettingSettings(sender, settingsEntry)
        End Sub

        Public Sub XDS_CB_DoneUpdatingSettings(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_DoneUpdatingSettings
            RaiseEvent DoneUpdatingSettings(sender)
        End Sub

        Public Sub XDS_CB_MFStatus(ByVal sender As Object, ByVal currFileName As String) Implements IXDSCallBack.XDS_CB_MFStatus
            RaiseEvent MFStatus(sender, currFileName)
        End Sub

        Public Sub XDS_CB_RequestSettingsStatus(ByVal sender As Object) Implements IXDSCallBack.XDS_CB_RequestSettingsStatus
            RaiseEvent RequestSettingsStatus(sender)
        End Sub
    End Class

End Class

''' <summary>
''' The private constructor means this class is used only through its shared methods.
''' </summary>
Public Class LargeStringSaverEx
        ''' <summary>
        ''' Passed to the splitter unchanged, since this variant adds no marker characters.
        ''' </summary>
        Private Const MAXSIZE As Integer = 127
        Private Sub New()
        End Sub

        Public Shared Function SaveLargeStringSetting(ByVal theSection As String, ByVal theKey As String, ByVal theValue As String, ByVal theDescription As String) As Boolean
            Dim result As Boolean = False
            Dim CompKey As String = Nothing

            If String.IsNullOrEmpty(theSection) Then
                Throw New ApplicationException("Settings can't be saved without a Section")
            ElseIf String.IsNullOrEmpty(theKey) Then
                Throw New ApplicationException("Settings can't be saved without a Key")
            ElseIf theSection.Length > 14 Then
                Throw New ApplicationException("Section length can't be more than 14 characters")
            ElseIf theKey.Length > 14 Then
                Throw New ApplicationException("Key length can't be more than 14 characters")
            ElseIf theDescription IsNot Nothing AndAlso theDescription.Length > 30 Then
                Throw New ApplicationException("Description length can't be more than 30 characters")
            End If

            ' Null and empty values are both stored as an empty string.
            If String.IsNullOrEmpty(theValue) Then
                theValue = String.Empty   'Ensure that no nulls are sent down
            End If
            CompKey = theSection + "." + theKey

            ' The count lives in the caller's section under the key plus "0", e.g. key "Cols"
            ' gives "Cols0", with the pieces under "Cols.1", "Cols.2", and so on.
            Dim NoOfSubKeyName As String = theKey + "0"
            Dim alArrayofValues As String() = SplitStringIntoFixedSizeStringArray(theValue, MAXSIZE)
            Dim NoOfSubstrings As Integer = 0
            ' The count stays 0 when the splitter returns Nothing.
            If Not alArrayofValues Is Nothing Then
                NoOfSubstrings = alArrayofValues.Length
            End If
            'Save the number of Substrings
            QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(theSection, NoOfSubKeyName, NoOfSubstrings.ToString, theDescription, True)
            'Save each substring under the key = Key + "." + "1", "2" ... upto NoofSubstrings
            Dim i As Integer = 0
            ' Pieces are written in order under keys 1 to n, matching the retrieval loop.
            For Each subString As String In alArrayofValues
                i = i + 1
                Dim subStringKey As String = theKey + "." + i.ToString
                QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(theSection, subStringKey, subString, String.Empty, False)
            Next
            QSSSystem.QSSNetBase.QSSXDSProxy.UpdateSettings()
            result = True
            Return result
        End Function

        ''' <summary>
        ''' Reads from already loaded settings without waiting. The validation exceptions are thrown
        ''' inside the Try, so the empty Catch turns invalid arguments into a Nothing result. A
        ''' count of 0 or less returns the default.
        ''' </summary>
        Public Shared Function RetrieveLargeStringSetting(ByVal theSection As String, ByVal theKey As String, ByVal theDefaultValue As String) As String
            Dim retStringBuider As New Text.StringBuilder
            Dim theReturnString As String = Nothing

            Try

                If theSection Is Nothing Then
                    Throw New ApplicationException("Settings can't be retrieved without a Section")
                ElseIf theKey Is Nothing Then
                    Throw New ApplicationException("Settings can't be retrieved without a Key")
                ElseIf theSection.Length > 14 Then
                    Throw New ApplicationException("Section length can't be more than 14 characters")
                ElseIf theKey.Length > 14 Then
                    Throw New ApplicationException("Key length can't be more than 14 characters")
                End If

                Dim NoOfSubKeyName As String = theKey + "0"
                Dim retstr As String = QSSSystem.QSSNetBase.QSSXDSProxy.SettingValue(theSection, NoOfSubKeyName, "0")
                Dim NoOfSubKeys As Integer = 0
                Int32.TryParse(retstr, NoOfSubKeys)

                If NoOfSubKeys <= 0 Then
                    Return theDefaultValue
                Else
                    For i As Integer = 1 To NoOfSubKeys
                        Dim theSubKey As String = theKey + "." + i.ToString
                        ' A missing piece is replaced by the default, e.g. with default "x" and
                        ' piece 2 missing, the result is piece1 + "x" + piece3.
                        Dim theSubValue As String = QSSSystem.QSSNetBase.QSSXDSProxy.SettingValue(theSection, theSubKey, theDefaultValue)
                        retStringBuider.Append(theSubValue)
                    Next
                    theReturnString = retStringBuider.ToString
                End If
            Catch e As Exception
            End Try
            ' Still Nothing here if any exception was caught above.
            Return theReturnString
        End Function

        ''' <summary>
        ''' Returns False if validation or any settings call throws, because the exception is caught
        ''' and result keeps its initial value.
        ''' </summary>
        Public Shared Function ClearLargeStringSetting(ByVal theSection As String, ByVal theKey As String) As Boolean
            Dim result As Boolean = False

            Try
                If theSection Is Nothing Then
                    Throw New ApplicationException("Settings can't be saved without a Section")
                ElseIf theKey Is Nothing Then
                    Throw New ApplicationException("Settings can't be saved without a Key")
                ElseIf theSection.Length > 14 Then
                    Throw New ApplicationException("Section length can't be more than 14 characters")
                ElseIf theKey.Length > 14 Then
                    Throw New ApplicationException("Key length can't be more than 14 characters")
                End If

                Dim NoOfSubKeyName As String = theKey + "0"
                Dim retstr As String = QSSSystem.QSSNetBase.QSSXDSProxy.SettingValue(theSection, NoOfSubKeyName, "0")
                Dim NoOfSubKeys As Integer = 0
                Int32.TryParse(retstr, NoOfSubKeys)
                ' Emptying the count entry makes a later TryParse yield 0, so
                ' RetrieveLargeStringSetting then returns the caller's default.
                QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(theSection, NoOfSubKeyName, String.Empty, String.Empty, True)
                If NoOfSubKeys > 0 Then
                    For i As Integer = 1 To NoOfSubKeys
                        Dim theSubKey As String = theKey + "." + i.ToString
                        QSSSystem.QSSNetBase.QSSXDSProxy.AddSettingsUpdate(theSection, theSubKey, String.Empty, String.Empty, False)
                    Next
                End If
                QSSSystem.QSSNetBase.QSSXDSProxy.UpdateSettings()
                result = True
            Catch e As Exception
            End Try
            Return result
        End Function
    End Class
