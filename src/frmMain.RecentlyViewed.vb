''' <summary>
''' The recently viewed employees (modGlobal._RecentlyViewedEmployeesMgr, where a data form's
''' employee goes when it opens): listed, most recent first, under "Recently Viewed Employees"
''' before the Employee Lists, and listed again on StackUpdated; opening one puts him in the grid.
''' The toolbar's eraser erases them as the recently viewed settings' eraser style says. With "Save
''' History List" set, the list is kept for the user on the server and read back at the next start.
''' </summary>
Partial Public Class frmMain

    Private _RecentNode As TreeNode
    Friend WithEvents tsbEraseRecent As New ToolStripButton("Erase Recently Viewed") With {.ToolTipText = "Erase recently viewed employees"}

    ''' <summary>At Load: the kept list, its eraser and its node.</summary>
    Private Sub LoadRecentlyViewed()
        If CBool(SettingsSaveEmployeeHistoryList) Then _RecentlyViewedEmployeesMgr = RecentlyViewedEmployeesManager.Load()
        AddHandler _RecentlyViewedEmployeesMgr.StackUpdated, Sub(sender As Object, e As EventArgs) RecentlyViewedChanged()
        tsMain.Items.Add(tsbEraseRecent)
        ShowRecentlyViewed()
    End Sub

    ''' <summary>Lists the recently viewed employees again and, with "Save History List" set, keeps them.</summary>
    Friend Sub RecentlyViewedChanged()
        ShowRecentlyViewed()
        If CBool(SettingsSaveEmployeeHistoryList) Then RecentlyViewedEmployeesManager.Save(_RecentlyViewedEmployeesMgr)
    End Sub

    Friend Sub ShowRecentlyViewed()
        If _RecentNode Is Nothing Then _RecentNode = New TreeNode("Recently Viewed Employees")
        If _RecentNode.TreeView Is Nothing Then treeEmp.Nodes.Insert(If(_ListsNode IsNot Nothing AndAlso _ListsNode.TreeView IsNot Nothing, _ListsNode.Index, treeEmp.Nodes.Count), _RecentNode)
        _RecentNode.Nodes.Clear()
        For Each emp As Employee In _RecentlyViewedEmployeesMgr.GetSubQueueAsArray
            _RecentNode.Nodes.Add(New TreeNode(Employee.getDisplayedName(emp)) With {.Tag = emp, .ImageKey = TREE_REGULAR.ToString, .SelectedImageKey = TREE_SELECTED.ToString})
        Next
        _RecentNode.ImageKey = If(_RecentNode.Nodes.Count = 0, TREE_SUBMENU_D, TREE_SUBMENU).ToString
        _RecentNode.SelectedImageKey = _RecentNode.ImageKey
        _RecentNode.Expand()
    End Sub

    ''' <summary>
    ''' Lists a recently viewed employee in the grid and selects him, as the quick search lists him
    ''' (by his SSN in his district, terminated or not): the full record (GetEmployee) has no work
    ''' location, leave group or previous name for his row.
    ''' </summary>
    Private Sub ListRecentlyViewed(ByVal emp As Employee)
        Dim s As New Employee.EMPLOYEE_SEARCH_SPEC With {.District = emp.District, .FiscalYear = TELTANORClass.UserYear, .Value = emp.SSN,
            .Gender = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.All, .SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN,
            .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees, .SearchType = Employee.EMP_SEARCH_TYPE.Simple, .TermFlag = Employee.EMP_TERM_FLAG.Both}
        Dim found As Employee.EMP_DATA() = Employee.Search(EntryPoint._MySocketProxy, s)
        TELTANORGlobal.CloseProgress()
        If found Is Nothing OrElse found.Length = 0 Then Exit Sub
        Dim row As DataGridViewRow = AddOrUpdateEmployeeRow(found(0))
        grdResults.ClearSelection()
        row.Selected = True
    End Sub

    ''' <summary>
    ''' Erases by the eraser style set (the default style when the settings say to use it): all the
    ''' recently viewed employees, the one selected in the tree, or, for any other style, as the user
    ''' chooses.
    ''' </summary>
    Private Sub tsbEraseRecent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbEraseRecent.Click
        Dim style As UserSecurityManager.EraserStyle = If(SettingsUseDefaultHistoryListEraserStyle, UserSecurityManager.USERSEC_PP2ERASE.DefaultHistoryListEraserStyle, SettingsHistoryListEraserStyle)
        If style <> UserSecurityManager.EraserStyle.EraseAll AndAlso style <> UserSecurityManager.EraserStyle.EraseSelected Then
            Select Case MessageBox.Show("Erase all the recently viewed employees? (No erases only the one selected.)", TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    style = UserSecurityManager.EraserStyle.EraseAll
                Case DialogResult.No
                    style = UserSecurityManager.EraserStyle.EraseSelected
                Case Else
                    Exit Sub
            End Select
        End If
        If style = UserSecurityManager.EraserStyle.EraseAll Then
            _RecentlyViewedEmployeesMgr.ClearEmployee()
        ElseIf treeEmp.SelectedNode IsNot Nothing AndAlso TypeOf treeEmp.SelectedNode.Tag Is Employee Then
            _RecentlyViewedEmployeesMgr.RemoveEmployee(CType(treeEmp.SelectedNode.Tag, Employee))
            ' RemoveEmployee changes the stack only; setting the size lists it again.
            _RecentlyViewedEmployeesMgr.SubQueueSize = CInt(Val(SettingsNumberOfRecentlyViewedEmployees))
        Else
            DisplayStatus("Select a recently viewed employee to erase")
            Exit Sub
        End If
        RecentlyViewedChanged()
    End Sub

End Class
