''' <summary>
''' The screens the main window's menu opens, by the ModuleOrTaskName of their menu record. Each
''' screen of the program adds its line here.
''' </summary>
Partial Public Class frmMain

    Private Sub AddScreens()
        AddScreen("PTA013", Sub(ln As LinkNode) Call New frmPTA013().Show())
        AddScreen("PTA014", Sub(ln As LinkNode) Call New frmPTA014() With {.ScreenTitle = Trim(ln.TitleBarDescription)}.Show())
        ' The batching definitions of the user's year are read before the screen lists them.
        AddScreen("PYB000", Sub(ln As LinkNode)
                                EntryPoint.GetPayBatchDefs(EntryPoint._MySocketProxy, TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)
                                Call New frmPYB000().Show()
                            End Sub)
        ' Batch control opens for changes (its Action column is hidden in view mode).
        AddScreen("PYB010", Sub(ln As LinkNode) Call New frmPYB010() With {.formMode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EDIT_MODE}.Show())
        AddScreen("MFCACHE", Sub(ln As LinkNode) Call New frmMasterfileDataCache().Show())
        ' The report screens share frmReport; the key selects the job it submits.
        For Each reportKey As String In New String() {"pyb005", "pyb400", "pyb100", "pyb110", "pyb200", "pta200", "pta210", "pta400", "pta910"}
            Dim key As String = reportKey
            AddScreen(key, Sub(ln As LinkNode) OpenReport(key))
        Next
        ' The employee data forms open for the employee picked in the results grid.
        AddScreen("EIDMNT", Sub(ln As LinkNode) OpenDataForm(Function(emp As Employee, clr As Color) New frmEmpIDMaintenance(ln, emp, "Employee ID Maintenance", clr, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EDIT_MODE)))
        AddScreen("DATAFORM", Sub(ln As LinkNode) OpenDataForm(Function(emp As Employee, clr As Color) New DataForm(ln, emp, "Employee Data Form", clr, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EDIT_MODE)))
        ' The user's settings and the employee lists.
        AddScreen("EMPSET", Sub(ln As LinkNode) Call New frmEmployeeSettings().ShowForm(Me, CType(CInt(Val(SettingsEmployeeColorMode)), ColorMode)))
        AddScreen("RECENTSET", Sub(ln As LinkNode)
                                   If New frmRecentlyUsedSetting().ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                                   _RecentlyViewedEmployeesMgr.SubQueueSize = CInt(Val(SettingsNumberOfRecentlyViewedEmployees))
                                   RecentlyViewedChanged()
                               End Sub)
        AddScreen("SRCHREFRSH", Sub(ln As LinkNode) Call New dlgSearchRefreshOptions().Launch())
        AddScreen("EMPLISTS", Sub(ln As LinkNode) dlgEmployeeListEditor.ShowDialog(Me))
        AddScreen("RECADDED", Sub(ln As LinkNode) _RecentlyAddedEmployees.ViewRecentlyAddedEmployees(Me, EventArgs.Empty))
    End Sub

    ''' <summary>
    ''' Opens a data form for the employee picked in the results grid; the grid's employees, in
    ''' its order, are the pool the form's first/previous/next/last go through (EmployeeLoader).
    ''' The form takes the employee's slot colour; an employee past the number whose screens may be
    ''' open is refused. The employee goes on the recently viewed list.
    ''' </summary>
    Private Sub OpenDataForm(ByVal pCreate As Func(Of Employee, Color, Form))
        Dim picked As DataGridViewRow = grdResults.CurrentRow
        If grdResults.SelectedRows.Count > 0 Then picked = grdResults.SelectedRows(0)
        If picked Is Nothing OrElse Not TypeOf picked.Tag Is Employee.EMP_DATA Then
            DisplayStatus("Please pick an employee in the list first.")
            Exit Sub
        End If
        EmployeeLoader.EmployeePoolArray = (From r As DataGridViewRow In grdResults.Rows Where TypeOf r.Tag Is Employee.EMP_DATA Select Employee.FromStructure(CType(r.Tag, Employee.EMP_DATA))).ToArray
        Dim emp As Employee = EmployeeLoader.GetEmployee(Me, Employee.FromStructure(CType(picked.Tag, Employee.EMP_DATA)))
        Dim slotColor As Color = EmployeeLoader.GetSlotColor(emp)
        If slotColor.IsEmpty Then
            MessageBox.Show("Screens of " & Val(SettingsMaxEmployees).ToString & " employees are open, as many as the employee screen settings allow. Close one employee's screens to open " & Employee.getDisplayedName(emp) & "'s.", TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm As Form = pCreate(emp, slotColor)
        frm.Show()
        CType(frm, TELTANORSystem.TELTANORNetBase.IDataForm).DisplayData(emp)
        _RecentlyViewedEmployeesMgr.EnqueueEmployee(emp)
    End Sub

    Private Sub OpenReport(ByVal pKey As String)
        ' The payroll update request picks from the pay schedules of the user's year; they are read once.
        If pKey = "pyb400" AndAlso EntryPoint._PayScheduleDataTable.Rows.Count = 0 Then EntryPoint.GetPayScheduleRecords(EntryPoint._MySocketProxy)
        ' frmReport builds its request's panel once, in Load, and submits the shared selTree: an
        ' open window of another request is closed (keeping its place) so this request opens anew.
        If frmReport.Visible AndAlso frmReport.selTree <> pKey Then frmReport.Close()
        frmReport.LoadSelection(pKey)
        frmReport.Show()
    End Sub

    ''' <summary>
    ''' Sets the text of the menu tree's entries that open the named screen (a tree node shows no
    ''' menu mnemonic, so the text's "&" is dropped).
    ''' </summary>
    Friend Sub SetScreenNodeText(ByVal pName As String, ByVal pText As String)
        Dim walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(nodes As TreeNodeCollection)
                   For Each n As TreeNode In nodes
                       If TypeOf n Is LinkNode AndAlso String.Equals(Trim(CType(n, LinkNode).ModuleOrTaskName), pName, StringComparison.OrdinalIgnoreCase) Then n.Text = pText.Replace("&", "")
                       walk(n.Nodes)
                   Next
               End Sub
        walk(treeEmp.Nodes)
    End Sub

End Class
