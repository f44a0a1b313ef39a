''' <summary>
''' Checks what the started application offers, on the UI thread through Session.Ui, against the
''' main form already in EntryPoint._mainForm and the server calls in GlobalServerCalls. The tests
''' share the "app" collection, so xUnit runs them one at a time rather than in parallel with the
''' other screens' tests. A server call's success is read from the Boolean it returns and the
''' dataset it fills, and a failure from the text left in DBError.
''' </summary>
<Collection("app")>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMenuTreeServedByTheServer()
        Session.Ui(Sub()
                       Dim main As SELVEVEL.frmMain = SELVEVEL.EntryPoint._mainForm
                       Dim names As New List(Of String)
                       Dim walk As Action(Of TreeNodeCollection) = Nothing
                       ' Collects every node's text depth-first, so the entry is found at any
                       ' depth of the menu tree.
                       walk = Sub(nodes)
                                  For Each n As TreeNode In nodes
                                      names.Add(n.Text)
                                      walk(n.Nodes)
                                  Next
                              End Sub
                       walk(main.treeEmp.Nodes)
                       Assert.Contains("Time Card Entry", names)
                       ' Once the start is over, no wait form may be left visible.
                       Assert.False(Application.OpenForms.OfType(Of SELVEVEL.frmWait)().Any(Function(w) w.Visible))
                   End Sub)
    End Sub

    <Fact>
    Public Sub PositionLookupReturnsTheServersPositionsOfTheDistrictAndYear()
        Session.Ui(Sub()
                       Dim data As New SELVEVEL.GlobalServerCalls.PositionLookupData With {.District = "1", .Year = "26"}
                       Assert.True(SELVEVEL.GlobalServerCalls.LookupPositions(data))
                       ' The rows are compared as a sequence, so they must come back in the
                       ' server's order.
                       Assert.Equal({"T0010001", "T0011001", "C0001001"}, data.PositionDataset.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Position"))))
                       Assert.Equal("Teacher, Valley High", data.PositionDataset.Rows(0)("Title"))
                   End Sub)
    End Sub

    ''' <summary>The stand-in server has no retirement rates: the request fails with the server's message.</summary>
    <Fact>
    Public Sub RetirementRatesTheServerRefusesAreAFailureWithItsMessage()
        Session.Ui(Sub()
                       Dim data As New SELVEVEL.GlobalServerCalls.STRSRatesData With {.District = "1", .Year = "26"}
                       ' A False result marks the failure, and the server's message is kept in
                       ' DBError.
                       Assert.False(SELVEVEL.GlobalServerCalls.GetSTRSRates(data))
                       Assert.StartsWith("UNKNOWN COMMAND", data.DBError)
                   End Sub)
    End Sub

    ''' <summary>The wait form shows at once, may be asked for again while it shows, and is gone after the close.</summary>
    <Fact>
    Public Sub WaitFormShowsDuringTheWorkAndNotAfterIt()
        Session.Ui(Sub()
                       SELVEVEL.WaitFormManager.ShowWaitForm("Working")
                       Assert.True(Application.OpenForms.OfType(Of SELVEVEL.frmWait)().Any(Function(w) w.Visible))
                       ' Asked for again while it is showing, and then closed once.
                       SELVEVEL.WaitFormManager.ShowWaitForm("Still working")
                       SELVEVEL.WaitFormManager.CloseWaitForm()
                       ' Lets the messages from the close be processed before visibility is
                       ' checked.
                       Application.DoEvents()
                       Assert.False(Application.OpenForms.OfType(Of SELVEVEL.frmWait)().Any(Function(w) w.Visible))
                   End Sub)
    End Sub

End Class
