Option Strict Off
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase


Public Class dlgFieldNavigationEditor

    Private Shared titlePrefix As String = "Configure Field Navigation for "
    Private _currDataFormDescription As String ' short description of the data form for which field navigation config is being done
    Private Sub DisplayData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'The data isn't there yet
            If Me.CurrFieldNavigationInfo Is Nothing Then Return
            ' if we reach here - MUST be first time (else we have bail out earlier)
            Me.Text = titlePrefix + CurrDataFormDescription
            ' When there is no default home field, the label keeps the designer text
            ' "<unassigned>".
            If (Not Me.CurrFieldNavigationInfo.DefaultHomeField Is Nothing) Then
                Me.lblDefaultHomeField.Text = CurrFieldNavigationInfo.DefaultHomeField.ToString
            End If
            ' display what is set in the stored info object
            If (Not Me.CurrFieldNavigationInfo.CustomHomeField Is Nothing) Then
                Me.lblCustomHomeField.Text = CurrFieldNavigationInfo.CustomHomeField.ToString
                Me.chkUseCustomHomeField.Checked = Me.CurrFieldNavigationInfo.UseCustomHomeField
                Me.chkUseCustomHomeField.Enabled = True
            Else
                Me.chkUseCustomHomeField.Checked = False
                Me.chkUseCustomHomeField.Enabled = False
            End If
            'display the "GoToFields" information - go thru the collection and extract the information
            Dim ffi As FieldNavigationManager.DataFormFieldInfo = Nothing
            Dim IDX As Integer
            Dim lblGoTo As Label
            Dim lblZone As Label
            ' Relies on the designer labels lblGoTo_0 to lblGoTo_9 in GroupBox2 and lblZone_0 to
            ' lblZone_9 in GroupBox4. Controls() finds them by Name, so renaming or moving one
            ' returns Nothing. The catch below then swallows the error and the remaining rows are
            ' not drawn. GoToFields and ZoneHomeFields must also hold at least ten entries.
            For IDX = 0 To 9
                lblGoTo = CType(Me.GroupBox2.Controls("lblGoTo_" + IDX.ToString), Label)
                lblZone = CType(Me.GroupBox4.Controls("lblZone_" + IDX.ToString), Label)

                ffi = CurrFieldNavigationInfo.GoToFields(IDX)
                If Not ffi Is Nothing Then
                    lblGoTo.Text = IDX.ToString + ". " + ffi.ToString
                Else
                    lblGoTo.Text = IDX.ToString + ". <unassigned>"
                End If
                ' same drill for the Zone fields
                ffi = CurrFieldNavigationInfo.ZoneHomeFields(IDX)
                If Not ffi Is Nothing Then
                    ' Unassigned region fields are hidden instead of shown as "<unassigned>". The
                    ' text is still reset so a hidden label never carries a stale name.
                    lblZone.Visible = True
                    lblZone.Text = IDX.ToString + ". " + ffi.ToString
                Else
                    lblZone.Visible = False
                    lblZone.Text = IDX.ToString + ". <unassigned>"

                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
    Private Sub DisplayClonedData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'The data isn't there yet
            If Me.CurrClonedFieldNavigationInfo Is Nothing Then Return
            If (Not Me.CurrClonedFieldNavigationInfo.DefaultHomeField Is Nothing) Then
                Me.lblDefaultHomeField.Text = CurrClonedFieldNavigationInfo.DefaultHomeField.ToString
            End If
            If (Not Me.CurrClonedFieldNavigationInfo.CustomHomeField Is Nothing) Then
                Me.lblCustomHomeField.Text = CurrClonedFieldNavigationInfo.CustomHomeField.ToString
                ' Checked is left alone here so the user's current tick survives a redisplay after
                ' a new field is picked. DisplayData is the only place that loads it from the
                ' info.
                Me.chkUseCustomHomeField.Enabled = True
            Else
                ' Reset explicitly, because an earlier display may have written a field name into
                ' this label.
                Me.lblCustomHomeField.Text = "<unassigned>"
                Me.chkUseCustomHomeField.Checked = False
                Me.chkUseCustomHomeField.Enabled = False
            End If
            'display the "GoToFields" information - go thru the collection and extract the information
            Dim ffi As FieldNavigationManager.DataFormFieldInfo = Nothing
            Dim IDX As Integer
            Dim lblGoTo As Label
            Dim lblZone As Label
            For IDX = 0 To 9
                lblGoTo = CType(Me.GroupBox2.Controls("lblGoTo_" + IDX.ToString), Label)
                lblZone = CType(Me.GroupBox4.Controls("lblZone_" + IDX.ToString), Label)

                ffi = CurrClonedFieldNavigationInfo.GoToFields(IDX)
                If Not ffi Is Nothing Then
                    lblGoTo.Text = IDX.ToString + ". " + ffi.ToString
                Else
                    lblGoTo.Text = IDX.ToString + ". <unassigned>"
                End If
                ' same drill for the Zone fields
                ffi = CurrClonedFieldNavigationInfo.ZoneHomeFields(IDX)
                If Not ffi Is Nothing Then
                    lblZone.Visible = True
                    lblZone.Text = IDX.ToString + ". " + ffi.ToString
                Else
                    lblZone.Visible = False
                    lblZone.Text = IDX.ToString + ". <unassigned>"

                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
    Private Sub UpdateCurrFieldNavigationInfo()
        Try
            ' From here on the stored info is the clone object itself, not a copy of it. If
            ' DisplayDialog got Nothing, the next line throws, the outer catch passes it on to the
            ' caller and nothing is saved.
            Me.CurrFieldNavigationInfo = Me.CurrClonedFieldNavigationInfo
            ' The checkbox is copied only at save time. While editing, the clone's
            ' UseCustomHomeField keeps its old value.
            Me.CurrFieldNavigationInfo.UseCustomHomeField = Me.chkUseCustomHomeField.Checked
            ' store the changes back in the datafom
            FieldNavigationManager.SetFieldNavigationInfo(Me.CurrDataForm, Me.CurrFieldNavigationInfo)
            Try
                Dim msg As String = "FieldNavigation configuration saved"
                Dim detail As String = String.Empty
                ' Wrapped so that a missing data form only leaves the log detail empty instead of
                ' skipping the log entry.
                Try
                    detail = CurrDataForm.Name
                Catch ex As Exception

                End Try
                ApplicationLogManager.ApplicationLog.AddLog(New ApplicationLogManager.FeatureUsedEvent(ApplicationLogManager.LoggableEvents.FieldNavigationSaved, msg, detail, detail))
            Catch ex As Exception

            End Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ResetAllToDefaults(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.CurrClonedFieldNavigationInfo = CurrDefaultFieldNavigationInfo
            Me.DisplayClonedData(sender, e)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub DisplayDialog(ByVal sender As Object, ByVal e As System.EventArgs, ByVal df As Form, ByVal info As FieldNavigationManager.FieldNavigationInfo, ByVal defaultInfo As FieldNavigationManager.FieldNavigationInfo, ByVal dataFormDescription As String)
        Try
            Me.CallerForm = TryCast(sender, Form)
            ' store the current form into this local variable
            Me.CurrDataForm = df
            Me.CurrFieldNavigationInfo = info
            Me.CurrDefaultFieldNavigationInfo = defaultInfo
            Me.CurrDataFormDescription = dataFormDescription
            ' create a clone or the original for work
            If (Not info Is Nothing) Then
                ' Edits go to this clone, so Cancel leaves the caller's info untouched. When info
                ' is Nothing the clone is not replaced, and the link handlers skip their updates.
                Me.CurrClonedFieldNavigationInfo = CType(info.Clone, FieldNavigationManager.FieldNavigationInfo)
            End If
            Dim msg As String = "FieldNavigation configuration launched"
            Dim detail As String = String.Empty
            Try
                detail = df.Name
            Catch ex As Exception

            End Try
            ' Logged before showing, because ShowDialog blocks until the dialog closes. The
            ' matching close entry is written in FormClosed on both OK and Cancel.
            ApplicationLogManager.ApplicationLog.AddLog(New ApplicationLogManager.FeatureUsedEvent(ApplicationLogManager.LoggableEvents.FieldNavigationLaunched, msg, detail, detail))


            ' TryCast gives Nothing when the sender is not a Form, so the dialog is then shown
            ' without an owner.
            If Me.CallerForm Is Nothing Then
                Me.ShowDialog()
            Else
                Me.ShowDialog(Me.CallerForm)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            'save the changes and exit with (possibly) "OK" status
            Me.UpdateCurrFieldNavigationInfo()
            ' The result is set to OK only when saving did not throw; UpdateCurrFieldNavigationInfo
            ' passes its errors on to this handler.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' exit without saving
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lnkConfigureCustomHomeField_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkConfigureCustomHomeField.LinkClicked
        Try
            ' store the dlg in a local var
            Dim dlg = dlgChooseCustomHomeField
            ' display it for the user to make choice
            dlg.DisplayDialog(Me, e, Me.CurrDataForm, Me.CurrClonedFieldNavigationInfo)
            ' if user confirmed with "OK"
            If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Update the cloned copy with the nw selected field
                If Me.CurrClonedFieldNavigationInfo IsNot Nothing Then
                    Me.CurrClonedFieldNavigationInfo.CustomHomeField = dlgChooseCustomHomeField.CurrSelectedField
                    'display the update cloned data
                    Me.DisplayClonedData(sender, e)
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lnkConfigureGoToFields_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkConfigureGoToFields.LinkClicked
        Try
            ' store the dlg in a local var
            Dim dlg = dlgChooseGoToFields
            ' display it for the user to make choice
            dlg.DisplayDialog(Me, e, Me.CurrDataForm, Me.CurrClonedFieldNavigationInfo)
            ' if user confirmed with "OK"
            If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Update the cloned copy with the nw selected field
                If Me.CurrClonedFieldNavigationInfo IsNot Nothing Then
                    ' The chooser's selection replaces the whole GoTo collection, so the chooser
                    ' must return all ten slots, not only the changed ones.
                    Me.CurrClonedFieldNavigationInfo.GoToFields = dlgChooseGoToFields.CurrSelectedFields
                    'display the update cloned data
                    Me.DisplayClonedData(sender, e)
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dlgFieldNavigationEditor_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim msg As String = "FieldNavigation configuration closed"
            Dim detail As String = String.Empty
            Try
                detail = CurrDataForm.Name
            Catch ex As Exception

            End Try
            ApplicationLogManager.ApplicationLog.AddLog(New ApplicationLogManager.FeatureUsedEvent(ApplicationLogManager.LoggableEvents.FieldNavigationClosed, msg, detail, detail))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Load fires inside ShowDialog, after DisplayDialog has stored the info. DisplayData therefore
    ''' runs once here and reads the original, not the clone.
    ''' </summary>
    Private Sub dlgChooseCustomHomeField_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' display the data for the first time
            DisplayData(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsmPrint_Click(sender As Object, e As EventArgs) Handles tsmPrint.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub
#Region " Properties "
    ''' <summary>
    ''' A Short description to be used in messages displayed in the Top Region of this dlg
    ''' </summary>
    Public Property CurrDataFormDescription() As String
        Get
            Return Me._currDataFormDescription
        End Get
        Private Set(ByVal value As String)
            Me._currDataFormDescription = value
        End Set
    End Property

    Public CallerForm As Form
    Public CurrDataForm As Form
    Public CurrFieldNavigationInfo As FieldNavigationManager.FieldNavigationInfo
    Private CurrClonedFieldNavigationInfo As FieldNavigationManager.FieldNavigationInfo

#End Region

    Private _currDefaultFieldNavigationInfo As FieldNavigationManager.FieldNavigationInfo
    ''' <summary>
    ''' The default info related to this dlg (contains default info for the all the controls) - can be used to fall back to the default and/or 
    ''' display the default for the user as a bench mark
    ''' </summary>
    Public Property CurrDefaultFieldNavigationInfo() As FieldNavigationManager.FieldNavigationInfo
        Get
            Return Me._currDefaultFieldNavigationInfo
        End Get
        Private Set(ByVal value As FieldNavigationManager.FieldNavigationInfo)
            Me._currDefaultFieldNavigationInfo = value
        End Set
    End Property


End Class
