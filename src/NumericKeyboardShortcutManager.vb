''' <summary>
''' The user's numeric-keypad shortcuts for data entry screens (frmPTA013, frmPTA014): keypad
''' plus acts as Tab, star jumps to the next row, Enter acts as Tab, divide acts as Shift+Tab,
''' and a full hours box tabs on by itself. Read once from the user's settings (GENERAL /
''' NUMKBSHORTCUTS, one Y/N flag per shortcut in that order); a setting not received turns them
''' all on.
''' </summary>
Public NotInheritable Class NumericKeyboardShortcutManager

    Private Sub New()
    End Sub

    Public Class NumericKeyboardShortcutDef
        Public Property IsPlusKeyActive As Boolean
        Public Property IsStarKeyActive As Boolean
        Public Property IsEnterKeyActive As Boolean
        Public Property IsBackSlashActive As Boolean
        Public Property IsAutoTabActive As Boolean

        ''' <summary>Reads five Y/N flags: plus, star, Enter, divide, auto-tab.</summary>
        Public Sub New(ByVal flags As String)
            flags = (flags & String.Empty).PadRight(5, "N"c)
            IsPlusKeyActive = HPYesNoToBoolean(flags.Substring(0, 1))
            IsStarKeyActive = HPYesNoToBoolean(flags.Substring(1, 1))
            IsEnterKeyActive = HPYesNoToBoolean(flags.Substring(2, 1))
            IsBackSlashActive = HPYesNoToBoolean(flags.Substring(3, 1))
            IsAutoTabActive = HPYesNoToBoolean(flags.Substring(4, 1))
        End Sub
    End Class

    Public Class NumericKeyboardShortcutInfo
        Public Property GlobalNumKeyboardShortcutDef As NumericKeyboardShortcutDef
    End Class

    Private Shared _GlobalInfo As NumericKeyboardShortcutInfo

    Public Shared ReadOnly Property GlobalNumericKeyboardShortcutInfo As NumericKeyboardShortcutInfo
        Get
            If _GlobalInfo Is Nothing Then
                _GlobalInfo = New NumericKeyboardShortcutInfo
                _GlobalInfo.GlobalNumKeyboardShortcutDef = New NumericKeyboardShortcutDef(SettingsDataCache.SettingValue("GENERAL", "NUMKBSHORTCUTS", "YYYYY"))
            End If
            Return _GlobalInfo
        End Get
    End Property

End Class
