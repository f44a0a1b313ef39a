' Shows and edits the user's recently viewed employee list settings, which are held as properties
' on modGlobal. On load, DisplayData copies those values into the controls and shows the
' administrator's default eraser style read-only. It also decides whether the user may choose
' their own style. OK validates the entry count, then SaveData writes the controls back to
' modGlobal and persists them before the form closes with OK. Cancel closes without writing
' anything.
#Region "Imports"
Imports TELTANORSystem.TELTANORNetBase
#End Region

Public Class frmRecentlyUsedSetting

#Region "Events"
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If String.IsNullOrEmpty(Trim(txtNoOfEntries.Text)) Then
            MsgBox("Please enter a valid number", MsgBoxStyle.Critical, "Invalid entry")
            Exit Sub
        End If

        Dim parsedEntries As Integer
        ' Text such as "12a" or "3.5" fails here, while "-5" parses and is accepted.
        If Not Integer.TryParse(Trim(txtNoOfEntries.Text), parsedEntries) Then
            MsgBox("Please enter a valid number", MsgBoxStyle.Critical, "Invalid entry")
            Exit Sub
        End If

        ' SaveData handles its own exceptions, so the dialog still returns OK even if saving
        ' failed.
        SaveData()

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmRecentlyUsedSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DisplayData()
    End Sub
#End Region

#Region "Methods"
    Private Sub DisplayData()
        Try
            Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
            txtNoOfEntries.Text = modGlobal.SettingsNumberOfRecentlyViewedEmployees
            ' Boolean.Parse reads the text that SaveData writes with Boolean.ToString; any other
            ' text throws, and the catch then skips every later step.
            chkSaveHistoryList.Checked = Boolean.Parse(modGlobal.SettingsSaveEmployeeHistoryList)
            chkUseDefault.Checked = modGlobal.SettingsUseDefaultHistoryListEraserStyle
            ' The use-default box is disabled when no administrator default exists or when the
            ' administrator forbids changing it.
            If (UserSecurityManager.USERSEC_PP2ERASE.DefaultHistoryListEraserStyle = UserSecurityManager.EraserStyle.NotSet) _
            OrElse (UserSecurityManager.USERSEC_PP2ERASE.HistoryListDefaultEraserSettings = UserSecurityManager.DefaultEraserSettings.UseDefaultChangeDisallowed) Then
                chkUseDefault.Enabled = False
            End If

            Select Case UserSecurityManager.USERSEC_PP2ERASE.DefaultHistoryListEraserStyle
                Case UserSecurityManager.EraserStyle.NotSet
                    rbDefNotSet.Checked = True
                Case UserSecurityManager.EraserStyle.EraseAll
                    rbDefEraseAll.Checked = True
                Case UserSecurityManager.EraserStyle.EraseSelected
                    rbDefEraseSelected.Checked = True
                Case Else
                    ' Covers EraseAsk and any unlisted value.
                    rbDefEraseAsk.Checked = True
            End Select

            Select Case modGlobal.SettingsHistoryListEraserStyle
                Case UserSecurityManager.EraserStyle.EraseAll
                    rbEraseAll.Checked = True
                Case UserSecurityManager.EraserStyle.EraseSelected
                    rbEraseSelected.Checked = True
                ' NotSet and unlisted values show as EraseAsk.
                Case Else
                    rbEraseAsk.Checked = True
            End Select

            ' Example: default NotSet disables the box, so a saved True locks the custom choices
            ' and shows the notice.
            Dim locked As Boolean = chkUseDefault.Checked AndAlso Not chkUseDefault.Enabled
            lblIgnoreMsg.Visible = locked
            grpCustom.Enabled = Not locked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SaveData()
        Try
            Dim no As Integer = 0

            ' btnOK_Click accepts only text that TryParse reads as a whole number.
            Integer.TryParse(txtNoOfEntries.Text, no)
            modGlobal.SettingsNumberOfRecentlyViewedEmployees = no.ToString()
            modGlobal.SettingsSaveEmployeeHistoryList = chkSaveHistoryList.Checked.ToString()
            modGlobal.SettingsUseDefaultHistoryListEraserStyle = chkUseDefault.Checked
            ' If no custom button is checked, EraseAsk is saved.
            If rbEraseAll.Checked Then
                modGlobal.SettingsHistoryListEraserStyle = UserSecurityManager.EraserStyle.EraseAll
            ElseIf rbEraseSelected.Checked Then
                modGlobal.SettingsHistoryListEraserStyle = UserSecurityManager.EraserStyle.EraseSelected
            Else
                modGlobal.SettingsHistoryListEraserStyle = UserSecurityManager.EraserStyle.EraseAsk
            End If
            ' Runs only after every modGlobal value above has been set.
            EntryPoint.NewSaveSettings()
        Catch ex As Exception

        End Try
    End Sub

#End Region

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
