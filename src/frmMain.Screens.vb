''' <summary>
''' The screens the main window's menu opens, by the ModuleOrTaskName of their menu record. Each
''' screen of the program adds its line here.
''' </summary>
Partial Public Class frmMain

    Private Sub AddScreens()
        AddScreen("PTA013", Sub(ln As LinkNode) Call New frmPTA013().Show())
        AddScreen("PTA014", Sub(ln As LinkNode) Call New frmPTA014().Show())
        AddScreen("PYB000", Sub(ln As LinkNode) Call New frmPYB000().Show())
        AddScreen("PYB010", Sub(ln As LinkNode) Call New frmPYB010().Show())
        ' The report screens share frmReport; the key selects the job it submits.
        For Each reportKey As String In New String() {"pyb005", "pyb400", "pyb100", "pyb110", "pyb200", "pta200", "pta210", "pta400", "pta910"}
            Dim key As String = reportKey
            AddScreen(key, Sub(ln As LinkNode) OpenReport(key))
        Next
    End Sub

    Private Sub OpenReport(ByVal pKey As String)
        frmReport.LoadSelection(pKey)
        frmReport.Show()
    End Sub

End Class
