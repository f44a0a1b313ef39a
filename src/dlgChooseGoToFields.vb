''' <summary>
''' Lets the user set the ten QuikTab (GoTo) fields of a data form, slots 0 to 9, each one of the
''' form's configurable fields or unassigned. CurrSelectedFields always holds all ten slots. Like
''' dlgChooseCustomHomeField it can show a picture of the data form, making itself transparent
''' meanwhile.
''' </summary>
Public Class dlgChooseGoToFields

    ''' <summary>
    ''' As a plain string, this item turns into Nothing under the TryCast in OK_Button_Click, which
    ''' is how a slot becomes unassigned.
    ''' </summary>
    Private Const UNASSIGNED As String = "<unassigned>"
    Private _CurrDataForm As Form

    Public Property CurrSelectedFields As FieldNavigationManager.DataFormFieldInfo()

    Public Sub DisplayDialog(sender As Object, e As EventArgs, df As Form, info As FieldNavigationManager.FieldNavigationInfo)
        _CurrDataForm = df
        ' The same field list as the home-field dialog, built by the shared helper, so both
        ' dialogs offer identical choices.
        Dim fields() As FieldNavigationManager.DataFormFieldInfo = dlgChooseCustomHomeField.ConfigurableFields(df, info)
        Dim current() As FieldNavigationManager.DataFormFieldInfo = Nothing
        If info IsNot Nothing Then current = info.GoToFields
        ' Sizes the backing field to ten slots; slots beyond the length of info.GoToFields stay
        ' Nothing.
        ReDim _CurrSelectedFields(9)
        For i As Integer = 0 To 9
            Dim cbo As ComboBox = _Combos(i)
            cbo.Items.Clear()
            cbo.Items.Add(UNASSIGNED)
            ' Starts each slot at unassigned, so a stored field that is not in the list still
            ' shows as unassigned, even though the slot below keeps that stored field.
            cbo.SelectedIndex = 0
            Dim slotField As FieldNavigationManager.DataFormFieldInfo = Nothing
            If current IsNot Nothing AndAlso i < current.Length Then slotField = current(i)
            For Each ffi As FieldNavigationManager.DataFormFieldInfo In fields
                cbo.Items.Add(ffi)
                ' Matching uses DataFormFieldInfo's = operator, not reference identity.
                If slotField IsNot Nothing AndAlso ffi = slotField Then cbo.SelectedItem = ffi
            Next
            _CurrSelectedFields(i) = slotField
        Next
        Dim owner As IWin32Window = TryCast(sender, IWin32Window)
        If owner IsNot Nothing Then
            Me.ShowDialog(owner)
        Else
            Me.ShowDialog()
        End If
    End Sub

    Public Sub MakeTransparent()
        Me.Opacity = 0
    End Sub

    Public Sub MakeOpaque()
        Me.Opacity = 1
    End Sub

    Private Sub btnViewForm_Click(sender As Object, e As EventArgs) Handles btnViewForm.Click
        If _CurrDataForm Is Nothing Then Exit Sub
        Dim dlg As New dlgScreenShot
        dlg.DisplayScreenshot(Me, e, _CurrDataForm, _CurrDataForm.Text)
        dlg.Dispose()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim chosen(9) As FieldNavigationManager.DataFormFieldInfo
        For i As Integer = 0 To 9
            chosen(i) = TryCast(_Combos(i).SelectedItem, FieldNavigationManager.DataFormFieldInfo)
        Next
        ' A field may hold one slot only.
        For i As Integer = 0 To 9
            ' Checks each pair only once (j > i); the first duplicate found is reported, e.g. one
            ' field in slots 2 and 7, and the dialog stays open without changing
            ' CurrSelectedFields.
            For j As Integer = i + 1 To 9
                ' Unassigned slots are Nothing and skipped, so any number of slots may be
                ' unassigned.
                If chosen(i) IsNot Nothing AndAlso chosen(i) = chosen(j) Then
                    MessageBox.Show("Field " & chosen(i).ToString & " is chosen for slots " & i & " and " & j & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next
        Next
        ' Only reached once no field holds two slots.
        CurrSelectedFields = chosen
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves CurrSelectedFields as DisplayDialog filled it, holding the slots it
        ' started with.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
