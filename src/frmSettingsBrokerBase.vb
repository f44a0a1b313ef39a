''' <summary>
''' Base form that restores its own window size and location and the layout of its grid controls
''' when it loads, and stores them when it closes, through the SaveCustomSettings helper. The Load
''' and FormClosed handlers each run three overridable steps in a fixed order: form geometry, then
''' grids, then other settings. A derived form can override any step or fill the empty Other and
''' Clear hooks. Each handler wraps its sequence in one Try block that discards exceptions, so a
''' throw in an early step silently skips the later ones.
''' </summary>
Public Class frmSettingsBrokerBase
    Implements ISettingsBroker

    Private Sub frmSettingsBrokerBase_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Saving geometry first means an exception here leaves grids and other settings
            ' unsaved for this close.
            SaveFormSizeAndLocation(sender, e)
            SaveGridSettings(sender, e)
            SaveOtherSettings(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmSettingsBrokerBase_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Geometry is restored before grids; because one Try covers all three calls, a failure
            ' here leaves the grids and other settings unloaded.
            LoadFormSizeAndLocation(sender, e)
            LoadGridSettings(sender, e)
            LoadOtherSettings(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    Public Overridable Function LoadFormSizeAndLocation(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.LoadFormSizeAndLocation
        Try
            ' Passes the form's current Width and Height and its Name, while the save call passes
            ' only the form and an empty string.
            TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, Me.Width, Me.Height, Me.Name)
        Catch ex As Exception

        End Try
    End Function

    Public Overridable Function SaveFormSizeAndLocation(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.SaveFormSizeAndLocation
        Try
            TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
        Catch ex As Exception

        End Try
    End Function

    Public Overridable Function LoadGridSettings(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.LoadGridSettings
        Try
            Dim AllControls As ArrayList
            ' A Nothing result skips the loop, so no grid settings are loaded.
            AllControls = getAllControlsOnForm(Me)
            If AllControls IsNot Nothing Then
                For Each ctl As Control In AllControls
                    ' This is an exact type match, so a class derived from TELTANORGridNET is
                    ' skipped here and in SaveGridSettings.
                    If ctl.GetType() Is GetType(TELTANORSystem.GUI.Controls.TELTANORGridNET) Then
                        Dim controlTELTANOR As TELTANORSystem.GUI.Controls.TELTANORGridNET
                        ' ctl has just matched this exact type, so this assignment from Control
                        ' cannot fail its cast.
                        controlTELTANOR = ctl
                        ' The three True flags and the control's Name match the call in
                        ' SaveGridSettings, so loading and saving stay paired for each grid.
                        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadGridSettings(controlTELTANOR, True, True, True, ctl.Name)
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Function

    Public Overridable Function SaveGridSettings(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.SaveGridSettings
        Try
            Dim AllControls As ArrayList
            AllControls = getAllControlsOnForm(Me)
            If AllControls IsNot Nothing Then
                For Each ctl As Control In AllControls
                    If ctl.GetType() Is GetType(TELTANORSystem.GUI.Controls.TELTANORGridNET) Then
                        Dim controlTELTANOR As TELTANORSystem.GUI.Controls.TELTANORGridNET
                        controlTELTANOR = ctl
                        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveGridSettings(controlTELTANOR, True, True, True, ctl.Name)
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Function

    Public Overridable Function ClearFormSizeAndLocation(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.ClearFormSizeAndLocation

    End Function

    Public Overridable Function ClearGridSettings(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.ClearGridSettings

    End Function

    ''' <summary>
    ''' Empty in this class, so both sequences end with no extra work unless a derived form
    ''' overrides these hooks.
    ''' </summary>
    Public Overridable Function LoadOtherSettings(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.LoadOtherSettings

    End Function

    Public Overridable Function SaveOtherSettings(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.SaveOtherSettings

    End Function

    Public Overridable Function ClearOtherSettings(sender As Object, e As EventArgs) As Boolean Implements ISettingsBroker.ClearOtherSettings

    End Function
End Class
