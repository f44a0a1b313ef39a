''' <summary>
''' Shows the user's employee lists (Employee.GetEmployeeList, HRE/HRELSX 03/01) in treeEmp,
''' each list's employees (Employee.GetEmployeesInList, 03/05) under it, read when a list is
''' expanded. frmEmployeeSettings restyles treeEmp with the list-tree colours and font.
''' </summary>
Public Class dlgEmployeeListEditor

    ''' <summary>
    ''' A placeholder child gives each list node an expand glyph before its employees are read;
    ''' BeforeExpand recognises it by this text and replaces it.
    ''' </summary>
    Private Const PENDING_NODE As String = "..."

    Private Sub dlgEmployeeListEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The list-tree colours and font of the user's settings (frmEmployeeSettings).
        Dim cc As New ColorConverter
        ' A blank setting leaves the designer's colour in place.
        If Not String.IsNullOrEmpty(SettingsEmpListTreeBackColor) Then treeEmp.BackColor = CType(cc.ConvertFromString(SettingsEmpListTreeBackColor), Color)
        If Not String.IsNullOrEmpty(SettingsEmpListTreeForeColor) Then treeEmp.ForeColor = CType(cc.ConvertFromString(SettingsEmpListTreeForeColor), Color)
        treeEmp.Font = New Font(treeEmp.Font.FontFamily, GetActualFontSize(SettingsEmpListTreeFontWeight), If(SettingsEmpListTreeFontBold, FontStyle.Bold, FontStyle.Regular))
        LoadLists()
    End Sub

    Private Sub LoadLists()
        ' EndUpdate is in Finally, so the tree repaints even when the server call throws.
        treeEmp.BeginUpdate()
        Try
            ' Clearing discards all loaded employees, so after a refresh each list reads its
            ' members again the next time it is expanded.
            treeEmp.Nodes.Clear()
            Dim lists() As Employee.EMPLOYEE_LIST = Employee.GetEmployeeList(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserName)
            ' When the server returns Nothing, the tree is left empty.
            If lists Is Nothing Then Exit Sub
            For Each lst As Employee.EMPLOYEE_LIST In lists
                ' The node key is the trimmed list file name; the text is the trimmed description.
                Dim node As TreeNode = treeEmp.Nodes.Add(Trim(lst.ListFileName), Trim(lst.Description))
                node.Tag = lst
                node.Nodes.Add(PENDING_NODE)
            Next
        Finally
            treeEmp.EndUpdate()
        End Try
    End Sub

    Private Sub treeEmp_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles treeEmp.BeforeExpand
        If Not TypeOf e.Node.Tag Is Employee.EMPLOYEE_LIST Then Exit Sub
        ' Only the first expansion of a list loads anything; after that the node no longer holds
        ' just the placeholder.
        If e.Node.Nodes.Count <> 1 OrElse e.Node.Nodes(0).Text <> PENDING_NODE Then Exit Sub
        Dim lst As Employee.EMPLOYEE_LIST = CType(e.Node.Tag, Employee.EMPLOYEE_LIST)
        ' The placeholder is removed before the call, so a list that returns Nothing or no
        ' employees ends with no children and is not read again until Refresh.
        e.Node.Nodes.Clear()
        Dim emps() As Employee.EMP_DATA = Employee.GetEmployeesInList(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, lst.ListFileName)
        If emps Is Nothing Then Exit Sub
        For Each emp As Employee.EMP_DATA In emps
            ' The shown text comes from EMP_DATA.ToString; the record is kept in Tag.
            Dim child As TreeNode = e.Node.Nodes.Add(emp.ToString)
            child.Tag = emp
        Next
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadLists()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
