<Collection("app")>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMenuTreeServedByTheServer()
        Session.Ui(Sub()
                       Dim main As SELVEVEL.frmMain = SELVEVEL.EntryPoint._mainForm
                       Dim names As New List(Of String)
                       Dim walk As Action(Of TreeNodeCollection) = Nothing
                       walk = Sub(nodes)
                                  For Each n As TreeNode In nodes
                                      names.Add(n.Text)
                                      walk(n.Nodes)
                                  Next
                              End Sub
                       walk(main.treeEmp.Nodes)
                       Assert.Contains("Time Card Entry", names)
                       Assert.False(Application.OpenForms.OfType(Of SELVEVEL.frmWait)().Any(Function(w) w.Visible))
                   End Sub)
    End Sub

End Class
