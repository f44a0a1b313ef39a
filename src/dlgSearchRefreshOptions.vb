' Edits the global employee search refresh setting. Launch loads the stored settings, fills the
' controls from them and shows the dialog modally. OK writes the controls back into the shared
' settings object and saves it; Cancel only closes. Four radio buttons map to four RefreshSetting
' values, and the number box is enabled only when rbUpto is chosen.
Imports TELTANORSystem.GUI.Dialogs
Imports TELTANORSystem.GUI.Controls.TELTANORTextBox

Public Class dlgSearchRefreshOptions

    ''' <summary>
    ''' SaveData runs before Save so that the new values are the ones persisted. SaveData catches
    ''' its own errors, so Save still runs even if SaveData fails partway.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            SaveData()
            EmployeeSearchManager.Save()
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Load must come before DisplayData so the controls show the stored values.
    ''' </summary>
    Public Sub Launch()
        Try
            EmployeeSearchManager.Load()
            DisplayData()
            Me.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DisplayData()
        Try
            Me.txtUpto.Enabled = False
            ' A default settings object is created when none exists, so the reads below and
            ' SaveData's writes have an object to use.
            If EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings Is Nothing Then
                EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings = New EmployeeSearchManager.SearchRefreshSettings
            End If
            ' Any value other than the three named ones selects rbUpto and enables the number box.
            Select Case EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior
                Case EmployeeSearchManager.RefreshSetting.AlwaysRefresh
                    Me.rbAlways.Checked = True
                Case EmployeeSearchManager.RefreshSetting.NeverRefresh
                    Me.rbNever.Checked = True
                Case EmployeeSearchManager.RefreshSetting.Ask
                    Me.rbAsk.Checked = True
                Case Else
                    Me.rbUpto.Checked = True
                    Me.txtUpto.Enabled = True
            End Select
            ' The limit is shown whichever option is selected.
            Me.txtUpto.Text = EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshUpto.ToString

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The first checked button wins. When none of the first three is checked,
    ''' RefreshWithConstraint is written.
    ''' </summary>
    Private Sub SaveData()
        Try
            If Me.rbAlways.Checked Then
                EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.AlwaysRefresh
            Else
                If Me.rbNever.Checked Then
                    EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.NeverRefresh
                Else
                    If Me.rbAsk.Checked Then
                        EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.Ask
                    Else
                        EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.RefreshWithConstraint
                    End If
                End If
            End If
            Dim intUpto As Integer = 0
            ' On a failed parse TryParse sets intUpto to 0, so "abc" stores 0 and "25" stores 25.
            Integer.TryParse(Me.txtUpto.Text, intUpto)
            EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshUpto = intUpto
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rbUpto_CheckedChanged(sender As Object, e As EventArgs) Handles rbUpto.CheckedChanged
        Try
            ' Keeps the number box enabled only while rbUpto is checked.
            Me.txtUpto.Enabled = rbUpto.Checked
        Catch ex As Exception

        End Try
    End Sub
End Class
