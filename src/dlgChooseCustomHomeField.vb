''' <summary>
''' Lets the user choose the custom home field of a data form from the form's configurable
''' fields (FieldNavigationInfo.AllConfigurableFields, or else the form's own tab-stop input
''' controls). "View form" shows a picture of the data form, for which this dialog makes itself
''' transparent (MakeTransparent / MakeOpaque, called by dlgScreenShot).
''' </summary>
Public Class dlgChooseCustomHomeField

    Private _CurrDataForm As Form
    Private _Fields() As FieldNavigationManager.DataFormFieldInfo

    Public Property CurrSelectedField As FieldNavigationManager.DataFormFieldInfo

    Public Sub DisplayDialog(sender As Object, e As EventArgs, df As Form, info As FieldNavigationManager.FieldNavigationInfo)
        _CurrDataForm = df
        _Fields = ConfigurableFields(df, info)
        CurrSelectedField = Nothing
        If info IsNot Nothing Then CurrSelectedField = info.CustomHomeField
        lstFields.Items.Clear()
        For Each ffi As FieldNavigationManager.DataFormFieldInfo In _Fields
            lstFields.Items.Add(ffi)
            If CurrSelectedField IsNot Nothing AndAlso ffi = CurrSelectedField Then lstFields.SelectedItem = ffi
        Next
        Dim owner As IWin32Window = TryCast(sender, IWin32Window)
        If owner IsNot Nothing Then
            Me.ShowDialog(owner)
        Else
            Me.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The fields a data form offers for navigation: the registered AllConfigurableFields when
    ''' there are any, or else every enabled tab-stop input control of the form, in tab order.
    ''' </summary>
    Friend Shared Function ConfigurableFields(df As Form, info As FieldNavigationManager.FieldNavigationInfo) As FieldNavigationManager.DataFormFieldInfo()
        If info IsNot Nothing AndAlso info.AllConfigurableFields IsNot Nothing AndAlso info.AllConfigurableFields.Length > 0 Then
            Return info.AllConfigurableFields
        End If
        Dim result As New List(Of FieldNavigationManager.DataFormFieldInfo)
        If df IsNot Nothing Then AddInputControls(df, result)
        Return result.ToArray
    End Function

    Private Shared Sub AddInputControls(parent As Control, result As List(Of FieldNavigationManager.DataFormFieldInfo))
        Dim children As New List(Of Control)
        For Each c As Control In parent.Controls
            children.Add(c)
        Next
        children.Sort(Function(a As Control, b As Control) a.TabIndex.CompareTo(b.TabIndex))
        For Each c As Control In children
            If TypeOf c Is TextBoxBase OrElse TypeOf c Is ListControl OrElse TypeOf c Is CheckBox OrElse _
                TypeOf c Is RadioButton OrElse TypeOf c Is DateTimePicker OrElse TypeOf c Is DataGridView Then
                If c.TabStop Then result.Add(New FieldNavigationManager.DataFormFieldInfo(c, c.Name))
            Else
                AddInputControls(c, result)
            End If
        Next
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
        CurrSelectedField = TryCast(lstFields.SelectedItem, FieldNavigationManager.DataFormFieldInfo)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lstFields_DoubleClick(sender As Object, e As EventArgs) Handles lstFields.DoubleClick
        If lstFields.SelectedItem IsNot Nothing Then OK_Button.PerformClick()
    End Sub

End Class
