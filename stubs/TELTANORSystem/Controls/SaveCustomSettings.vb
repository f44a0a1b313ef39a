' Stand-in for the maker's TELTANORSystem framework: saving a form's size/position and a grid's column
' layout in the user's XDS settings (through QSSXDSProxy), and restoring them.
Namespace TELTANORSystem.TELTANORNetBase

    Public Module SaveCustomSettings
        Private Const FormSection As String = "FORMSETTINGS"
        Private Const GridSection As String = "GRIDSETTINGS"

        Private Function KeyFor(ByVal c As Control, ByVal name As String) As String
            Return If(String.IsNullOrEmpty(name), c.Name, name)
        End Function

        ''' <summary>Restores the form's bounds and window state; without saved settings it takes the default size.</summary>
        Public Sub LoadFormSettings(ByVal form As Form, ByVal defaultWidth As Integer, ByVal defaultHeight As Integer, ByVal name As String)
            Dim key As String = KeyFor(form, name)
            Dim b As String = QSSXDSProxy.SettingValue(FormSection, key & ".BOUNDS", "")
            Dim parts As String() = If(b, "").Split(","c)
            Dim v(3) As Integer
            If parts.Length = 4 AndAlso Integer.TryParse(parts(0), v(0)) AndAlso Integer.TryParse(parts(1), v(1)) AndAlso Integer.TryParse(parts(2), v(2)) AndAlso Integer.TryParse(parts(3), v(3)) Then
                form.StartPosition = FormStartPosition.Manual
                form.Bounds = New Rectangle(v(0), v(1), v(2), v(3))
            Else
                form.Size = New Size(defaultWidth, defaultHeight)
            End If
            If QSSXDSProxy.SettingValue(FormSection, key & ".STATE", "") = FormWindowState.Maximized.ToString Then form.WindowState = FormWindowState.Maximized
            ValidateFormSizing(form, defaultWidth, defaultHeight, 0, 0, -1, -1, -1, -1)
        End Sub

        Public Sub SaveFormSettings(ByVal form As Form, Optional ByVal name As String = Nothing)
            Dim key As String = KeyFor(form, name)
            Dim r As Rectangle = If(form.WindowState = FormWindowState.Normal, form.Bounds, form.RestoreBounds)
            QSSXDSProxy.AddSettingsUpdate(FormSection, key & ".BOUNDS", String.Join(",", r.X, r.Y, r.Width, r.Height), key & " bounds", False)
            QSSXDSProxy.AddSettingsUpdate(FormSection, key & ".STATE", form.WindowState.ToString, key & " window state", False)
            QSSXDSProxy.UpdateSettings()
        End Sub

        ''' <summary>Restores the grid's column widths, order and visibility (each if asked) from "name:width:order:visible|...".</summary>
        Public Sub LoadGridSettings(ByVal grid As DataGridView, ByVal widths As Boolean, ByVal order As Boolean, ByVal visibility As Boolean, ByVal name As String)
            Dim s As String = QSSXDSProxy.SettingValue(GridSection, KeyFor(grid, name), "")
            If String.IsNullOrEmpty(s) Then Exit Sub
            For Each entry As String In s.Split("|"c)
                Dim f As String() = entry.Split(":"c)
                If f.Length <> 4 OrElse Not grid.Columns.Contains(f(0)) Then Continue For
                Dim col As DataGridViewColumn = grid.Columns(f(0))
                Dim n As Integer
                If widths AndAlso Integer.TryParse(f(1), n) AndAlso n > 0 Then col.Width = n
                If order AndAlso Integer.TryParse(f(2), n) AndAlso n >= 0 AndAlso n < grid.Columns.Count Then col.DisplayIndex = n
                If visibility Then col.Visible = (f(3) = "1")
            Next
        End Sub

        Public Sub SaveGridSettings(ByVal grid As DataGridView, ByVal widths As Boolean, ByVal order As Boolean, ByVal visibility As Boolean, ByVal name As String)
            Dim entries As New List(Of String)
            For Each col As DataGridViewColumn In grid.Columns
                entries.Add(String.Join(":", col.Name, If(widths, col.Width, 0), If(order, col.DisplayIndex, -1), If(col.Visible, "1", "0")))
            Next
            Dim key As String = KeyFor(grid, name)
            QSSXDSProxy.AddSettingsUpdate(GridSection, key, String.Join("|", entries), key & " columns", False)
            QSSXDSProxy.UpdateSettings()
        End Sub
    End Module

End Namespace
