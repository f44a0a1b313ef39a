Imports System.Drawing
Imports System.Reflection
Imports SELVEVEL
Imports SELVEVEL.modGlobal
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The user's settings screens and the recently added employees, opened from the main window's
''' menu tree as the user opens them, against the stand-in server.
''' </summary>
<Collection("app")>
Public Class SettingsTests

#Region "Helpers"
    ''' <summary>
    ''' Runs steps on the UI thread. Each form of a handled type that shows while they run is handed
    ''' to its handler (posted, so the handler may open further dialogs); any other new modal form (a
    ''' message box) is answered OK. Returns the texts of the message boxes.
    ''' </summary>
    Private Shared Function Driving(ByVal steps As Action, ParamArray handlers() As KeyValuePair(Of Type, Action(Of Form))) As List(Of String)
        ' Texts of the message boxes answered while the steps run, in the order the timer found
        ' them.
        Dim said As New List(Of String)
        ' Keeps only the first exception a handler throws. Later ones are dropped, and this one is
        ' rethrown after the UI work ends.
        Dim err As Exception = Nothing
        Session.Ui(Sub()
                       ' Forms that are open before the steps start are never handled, so the main
                       ' window and any screen left open from an earlier test are ignored.
                       Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
                       ' The steps block in the modal loop of whatever form they show. That loop
                       ' keeps dispatching this timer's ticks, so every 150 ms a tick can find and
                       ' act on the forms the steps are waiting on.
                       Dim t As New Timer With {.Interval = 150}
                       AddHandler t.Tick, Sub()
                                              ' Dropping closed or hidden forms lets the same form
                                              ' be handled again if it is shown a second time.
                                              known.RemoveWhere(Function(k) k.IsDisposed OrElse Not k.Visible)
                                              For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                  ' Hidden forms are skipped without being marked as
                                                  ' known, so a form created hidden is picked up on
                                                  ' the first tick after it becomes visible.
                                                  If Not f.Visible OrElse known.Contains(f) Then Continue For
                                                  known.Add(f)
                                                  ' The first pair whose type the form is an instance
                                                  ' of wins, so a base type listed early would shadow
                                                  ' later ones. With no match, FirstOrDefault gives
                                                  ' the default pair, whose Key is Nothing.
                                                  Dim h As KeyValuePair(Of Type, Action(Of Form)) = handlers.FirstOrDefault(Function(p) p.Key.IsInstanceOfType(f))
                                                  ' A copy of the loop variable, so the posted lambda
                                                  ' runs against the form this tick found.
                                                  Dim shown As Form = f
                                                  If h.Key IsNot Nothing Then
                                                      f.BeginInvoke(New Action(Sub()
                                                                                   Try
                                                                                       h.Value.Invoke(shown)
                                                                                   Catch ex As Exception
                                                                                       ' Closing the form whose handler failed ends its
                                                                                       ' modal loop. The steps can then return and the
                                                                                       ' error is reported instead of the test hanging.
                                                                                       If err Is Nothing Then err = ex
                                                                                       shown.Close()
                                                                                   End Try
                                                                               End Sub))
                                                  ElseIf f.Modal Then
                                                      ' Mono's message box paints its text; it keeps it in msgbox_text.
                                                      Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                      ' Falls back to the form's caption when the
                                                      ' message-box field does not exist.
                                                      said.Add(If(fld IsNot Nothing, CStr(fld.GetValue(f)), f.Text))
                                                      ' DialogResult is set before Close, so the
                                                      ' ShowDialog call that showed the box returns OK to
                                                      ' its caller.
                                                      f.DialogResult = DialogResult.OK
                                                      f.Close()
                                                  End If
                                              Next
                                          End Sub
                       t.Start()
                       Try
                           steps()
                       Finally
                           ' Stopped in Finally, so a failing step does not leave the timer
                           ' polling forms during later tests.
                           t.Stop()
                       End Try
                   End Sub)
        ' The original exception is wrapped as the inner exception, so the handler's own stack
        ' still shows in the test failure.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        Return said
    End Function

    Private Shared Function Handle(Of T As Form)(ByVal handler As Action(Of T)) As KeyValuePair(Of Type, Action(Of Form))
        ' The cast cannot fail when called from Driving, which passes a form only after
        ' IsInstanceOfType(T) has matched it.
        Return New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f As Form) handler(CType(f, T)))
    End Function

    ''' <summary>Opens the menu tree's entry for the screen, as a double click on it does.</summary>
    Private Shared Sub OpenMenu(ByVal name As String)
        EntryPoint._mainForm.OpenNode(MenuNode(name))
    End Sub

    Private Shared Function MenuNode(ByVal name As String) As TreeNode
        Dim found As TreeNode = Nothing
        Dim walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(nodes As TreeNodeCollection)
                   For Each n As TreeNode In nodes
                       ' Only LinkNode entries are compared, on their trimmed ModuleOrTaskName.
                       ' Because found is set once, the first match in depth-first pre-order wins,
                       ' though the walk still visits every node.
                       If found Is Nothing AndAlso TypeOf n Is LinkNode AndAlso Trim(CType(n, LinkNode).ModuleOrTaskName) = name Then found = n
                       walk(n.Nodes)
                   Next
               End Sub
        walk(EntryPoint._mainForm.treeEmp.Nodes)
        ' A missing entry fails the test here, before anything is passed to OpenNode.
        Assert.NotNull(found)
        Return found
    End Function

    ''' <summary>
    ''' With no employee's screens open, lists each employee (district and SSN) in the main window's
    ''' grid and opens his data form from the menu, as the user does.
    ''' </summary>
    Private Shared Sub ViewEmployees(ByVal ParamArray keys As String())
        ' Closing every employee's data forms first means each call starts with no employee
        ' screens open.
        EmployeeLoader.CloseAllDataFormsForOtherEmployees(Nothing)
        For Each k As String In keys
            ' Each key is two district characters followed by the SSN. For example, "01900000001"
            ' gives district "01" and SSN "900000001".
            EntryPoint._mainForm.ImportEmployee(Nothing, EventArgs.Empty, Employee.GetEmployeeFromDiSSN(k.Substring(0, 2), k.Substring(2)))
            ' The DATAFORM entry opens the screen for the employee just imported into the grid.
            OpenMenu("DATAFORM")
        Next
    End Sub

    ''' <summary>What the next start does with the settings: fetched from the server, then loaded and put in force.</summary>
    Private Shared Sub LoadSettingsAsAtStart()
        ' Fetches the settings for the name in TELTANORClass.UserName before the two private steps
        ' below run, in their fixed order.
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "HRE", "SELVEVEL", "GENERAL", Nothing, False, True)
        For Each name As String In New String() {"NewGetSettings", "ApplyStartSettings"}
            ' Both are private Shared methods of EntryPoint, reached by name. A rename makes
            ' GetMethod return Nothing and Invoke then throws.
            GetType(EntryPoint).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        Next
    End Sub
#End Region

    <Fact>
    Public Sub SettingsSavedWithOkAreTheOnesTheNextStartUses()
        Dim grid As DataGridView = EntryPoint._mainForm.grdResults
        ' Index 2 of the max-employees list stands for "3", as the later assertion shows. The gold
        ' button colour is the one put on the grid's selected rows.
        Driving(Sub() OpenMenu("EMPSET"),
                Handle(Of frmEmployeeSettings)(Sub(f)
                                                   f.cmbMaxEmployees.SelectedIndex = 2
                                                   f.btnHighlightBackColor.BackColor = Color.Gold
                                                   f.btnOK.PerformClick()
                                               End Sub))
        Session.Ui(Sub()
                       ' OK puts the colour in force at once, before any reload.
                       Assert.Equal(Color.Gold.ToArgb, grid.RowsDefaultCellStyle.SelectionBackColor.ToArgb)
                       ' The in-memory values are overwritten with different ones, so the next two
                       ' assertions can pass only if the reload brought the saved values back from
                       ' the server.
                       SettingsMaxEmployees = "5"
                       grid.RowsDefaultCellStyle.SelectionBackColor = Color.Empty
                       LoadSettingsAsAtStart()
                       Assert.Equal("3", SettingsMaxEmployees)
                       Assert.Equal(Color.Gold.ToArgb, grid.RowsDefaultCellStyle.SelectionBackColor.ToArgb)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AColourAnotherSlotUsesIsRefused()
        ' Read after OK while the settings form is still up; an accepted OK would have closed it.
        Dim stayedOpen As Boolean
        Dim said As List(Of String) = Driving(
            Sub() OpenMenu("EMPSET"),
            Handle(Of frmEmployeeSettings)(Sub(f)
                                               ' Neither this option nor the chosen colour is kept:
                                               ' after the refused OK and the Cancel, the stored
                                               ' colour mode is expected to still be "0".
                                               f.optBasic.Checked = True
                                               ' Opens the colour picker for the second slot, which
                                               ' the picker handler below answers. The OK that
                                               ' follows runs once the picker has closed.
                                               f.btnEmp2.PerformClick()
                                               f.btnOK.PerformClick()
                                               stayedOpen = f.Visible
                                               f.btnCancel.PerformClick()
                                           End Sub),
            Handle(Of frm16ColorPicker)(Sub(p)
                                            ' Slot 1's colour, the first of the sixteen.
                                            CType(p.pnlColors.Controls(0), Button).PerformClick()
                                            ' OK in the picker gives slot 2 the colour already
                                            ' held by slot 1.
                                            p.OK_Button.PerformClick()
                                        End Sub))
        Assert.True(stayedOpen)
        ' Exactly one message box: the refusal, naming both slots that share the colour.
        Assert.Single(said)
        Assert.Contains("duplicate colors", said(0))
        Assert.Contains("Emp/App 1, Emp/App 2", said(0))
        Session.Ui(Sub() Assert.Equal("0", SettingsEmployeeColorMode))
    End Sub

    <Fact>
    Public Sub TenEmployeeScreensMayBeAllowedEachWithItsColour()
        Dim savedLimit As String = SettingsMaxEmployeesLimit
        ' The limit caps what the max-employees list offers. It is raised to 10 so that index 9,
        ' the value "10", can be picked, and it is restored in Finally.
        SettingsMaxEmployeesLimit = "10"
        Try
            Dim said As List(Of String) = Driving(Sub() OpenMenu("EMPSET"),
                                                  Handle(Of frmEmployeeSettings)(Sub(f)
                                                                                     f.cmbMaxEmployees.SelectedIndex = 9
                                                                                     f.btnOK.PerformClick()
                                                                                 End Sub))
            ' No message box means the value ten was accepted.
            Assert.Empty(said)
            Assert.Equal("10", SettingsMaxEmployees)
            ' The hatch colours are stored as one "|"-joined string. Ten distinct entries show
            ' that each of the ten slots got its own colour.
            Assert.Equal(10, SettingsHatchColors.Split("|"c).Distinct().Count())
        Finally
            SettingsMaxEmployeesLimit = savedLimit
            ' Back to five screens, both in memory and, through the save below, on the server.
            SettingsMaxEmployees = "5"
            ' The server keeps five too, for the tests that read the settings back as at a start.
            Session.Ui(Sub() EntryPoint.NewSaveSettings())
        End Try
    End Sub

    <Fact>
    Public Sub AnEmployeeAddedShowsInRecentlyAddedAndMoveTakesHimToTheMainGrid()
        Dim emp As New Employee.EMP_DATA With {.District = "01", .SSN = "900000003", .LName = "JOHNSON", .FName = "ROBERT"}
        Dim listed As Integer
        Session.Ui(Sub()
                       ' Added directly rather than through a screen. The menu entry's text then
                       ' carries the count.
                       _RecentlyAddedEmployees.AddEmployee(EntryPoint._mainForm, EventArgs.Empty, emp)
                       Assert.Contains("[1 item(s)]", MenuNode("RECADDED").Text)
                   End Sub)
        Driving(Sub() OpenMenu("RECADDED"),
                Handle(Of frmRecentlyAddedEmployees)(Sub(f)
                                                         ' The rows listed before Move. Move is expected to
                                                         ' put the employee in the main grid and empty the
                                                         ' list.
                                                         listed = f.grdResults.RowCount
                                                         f.tsbMove.PerformClick()
                                                     End Sub))
        Assert.Equal(1, listed)
        Session.Ui(Sub()
                       Dim grid As DataGridView = EntryPoint._mainForm.grdResults
                       ' The employee is found through the EMP_DATA object kept in a row's Tag,
                       ' matched on SSN.
                       Assert.Contains(grid.Rows.Cast(Of DataGridViewRow)(), Function(r) TypeOf r.Tag Is Employee.EMP_DATA AndAlso CType(r.Tag, Employee.EMP_DATA).SSN = "900000003")
                       Assert.Equal(0, _RecentlyAddedEmployees.Count)
                       ' With the list empty, the entry's text shows "[Empty]" instead of a count.
                       Assert.Contains("[Empty]", MenuNode("RECADDED").Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub APlainCloseAfterAMoveExportsNothing()
        Dim emp As New Employee.EMP_DATA With {.District = "01", .SSN = "900000002", .LName = "GARCIA", .FName = "MARIA"}
        Dim grid As DataGridView = EntryPoint._mainForm.grdResults
        ' Two passes with the same employee: first Move, then Close. The final state shows only
        ' what the second pass, a plain Close, left behind.
        For Each last As String In New String() {"tsbMove", "tsbClose"}
            Dim button As String = last
            Session.Ui(Sub()
                           ' Cleared on each pass, so a row in the grid can only come from the
                           ' button pressed in that pass.
                           grid.Rows.Clear()
                           _RecentlyAddedEmployees.AddEmployee(EntryPoint._mainForm, EventArgs.Empty, emp)
                       End Sub)
            Driving(Sub() OpenMenu("RECADDED"),
                    Handle(Of frmRecentlyAddedEmployees)(Sub(f) f.ToolStrip1.Items(button).PerformClick()))
        Next
        Session.Ui(Sub()
                       ' The grid's new-row placeholder is not counted. No real rows means Close
                       ' put nothing into the grid.
                       Assert.Equal(0, grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                       ' Unlike Move, Close leaves the employee in the list, so the list is
                       ' cleared here for the following tests.
                       Assert.Equal(1, _RecentlyAddedEmployees.Count)
                       _RecentlyAddedEmployees.Clear(EntryPoint._mainForm, EventArgs.Empty)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheRecentlyViewedNumberIsKeptAndANonNumberRefused()
        Dim said As List(Of String) = Driving(Sub() OpenMenu("RECENTSET"),
                                              Handle(Of frmRecentlyUsedSetting)(Sub(f)
                                                                                    ' The non-number is refused with a message and the
                                                                                    ' form stays up, so the second OK with "7" runs on
                                                                                    ' the same form.
                                                                                    f.txtNoOfEntries.Text = "abc"
                                                                                    f.btnOK.PerformClick()
                                                                                    f.txtNoOfEntries.Text = "7"
                                                                                    f.btnOK.PerformClick()
                                                                                End Sub))
        ' Exactly one box, so the "7" raised none.
        Assert.Equal(New String() {"Please enter a valid number"}, said.ToArray)
        Session.Ui(Sub()
                       ' Changed in memory, so only a reload from the server can give back "7".
                       SettingsNumberOfRecentlyViewedEmployees = "10"
                       LoadSettingsAsAtStart()
                       Assert.Equal("7", SettingsNumberOfRecentlyViewedEmployees)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AnEmployeePastTheOpenScreenCountIsRefusedAndTheSecondHasTheSecondSlotsColour()
        ' Two screens are allowed, so of the three employees viewed, the third must be refused.
        SettingsMaxEmployees = "2"
        Try
            Dim said As List(Of String) = Driving(Sub() ViewEmployees("01900000001", "01900000002", "01900000004"))
            Assert.Single(said)
            ' The single message is the refusal, which states the open count.
            Assert.Contains("Screens of 2 employees are open", said(0))
            Session.Ui(Sub()
                           Dim open As List(Of DataForm) = Application.OpenForms.OfType(Of DataForm)().ToList()
                           ' Expected in the order the screens were opened: the first two keys'
                           ' employees.
                           Assert.Equal({"900000001", "900000002"}, open.Select(Function(f) CType(f.CurrentDataObject, Employee).SSN))
                           ' _HatchColors is zero-based, so index 1 is the second slot's colour,
                           ' which goes to the second screen.
                           Assert.Equal(_HatchColors(1).ToArgb, open(1).HatchColor.ToArgb)
                       End Sub)
        Finally
            SettingsMaxEmployees = "5"
            ' Restores five screens and closes the two that stayed open.
            Session.Ui(Sub() EmployeeLoader.CloseAllDataFormsForOtherEmployees(Nothing))
        End Try
    End Sub

    <Fact>
    Public Sub ViewedEmployeesAreListedMostRecentFirstKeptForTheNextStartAndErased()
        Driving(Sub() ViewEmployees("01900000001", "01900000002"))
        Session.Ui(Sub()
                       Dim main As frmMain = EntryPoint._mainForm
                       ' The tree's top-level node for recently viewed employees, found by its
                       ' text.
                       Dim listed As TreeNode = main.treeEmp.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Recently Viewed Employees")
                       Dim expected As String() = {"GARCIA, MARIA L", "SMITH, JOHN A"}
                       ' The employee viewed last is listed first. Only the first two nodes are
                       ' compared, so older entries may follow them.
                       Assert.Equal(expected, listed.Nodes.Cast(Of TreeNode)().Take(2).Select(Function(n) n.Text))
                       ' Opening the second entry, the employee viewed first, selects his row in
                       ' the main grid. Cell 7 of that selected row is checked against "0010".
                       main.OpenNode(listed.Nodes(1))
                       Assert.Equal("0010", main.grdResults.SelectedRows(0).Cells(7).Value)
                       ' After a reload as at start, the stored queue must give the same names in
                       ' the same order.
                       LoadSettingsAsAtStart()
                       Assert.Equal(expected, RecentlyViewedEmployeesManager.Load().GetSubQueueAsArray().Take(2).Select(Function(e) Employee.getDisplayedName(e)))
                       ' The eraser style is EraseAll only around the click and is set back to
                       ' EraseAsk right after, so later tests run with EraseAsk.
                       SettingsHistoryListEraserStyle = UserSecurityManager.EraserStyle.EraseAll
                       main.tsbEraseRecent.PerformClick()
                       SettingsHistoryListEraserStyle = UserSecurityManager.EraserStyle.EraseAsk
                       ' After the erase, both the tree's entries and the stored queue must be
                       ' empty.
                       Assert.Empty(listed.Nodes)
                       Assert.Empty(RecentlyViewedEmployeesManager.Load().GetSubQueueAsArray())
                       EmployeeLoader.CloseAllDataFormsForOtherEmployees(Nothing)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheRefreshOptionChosenIsKeptAfterARestartAndCancelKeepsIt()
        Driving(Sub() OpenMenu("SRCHREFRSH"),
                Handle(Of dlgSearchRefreshOptions)(Sub(d)
                                                       ' The up-to option with 25 is expected to be stored
                                                       ' as RefreshWithConstraint with a RefreshUpto of 25.
                                                       d.rbUpto.Checked = True
                                                       d.txtUpto.Text = "25"
                                                       d.OK_Button.PerformClick()
                                                   End Sub))
        ' As at the next start: nothing in memory but the settings read from the server.
        Session.Ui(Sub()
                       EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo = New EmployeeSearchManager.EmployeeSearchFieldsInfo
                       ' Fresh search info in memory and a saved byte count of "0" remove what
                       ' memory held, so the reopened dialog can only show what the reload brought
                       ' from the server.
                       SettingsEmployeeSearchFieldsInfoSavedBytesCount = "0"
                       LoadSettingsAsAtStart()
                   End Sub)
        Dim shownUpto As Boolean, shownCount As String = Nothing
        Driving(Sub() OpenMenu("SRCHREFRSH"),
                Handle(Of dlgSearchRefreshOptions)(Sub(d)
                                                       ' Read before any change: the dialog must open with
                                                       ' the option and the count it was saved with.
                                                       shownUpto = d.rbUpto.Checked
                                                       shownCount = d.txtUpto.Text
                                                       ' Changed and then cancelled. The assertions below
                                                       ' expect the stored settings to keep the up-to
                                                       ' choice of 25.
                                                       d.rbNever.Checked = True
                                                       d.Cancel_Button.PerformClick()
                                                   End Sub))
        Assert.True(shownUpto)
        Assert.Equal("25", shownCount)
        Dim kept As EmployeeSearchManager.SearchRefreshSettings = EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings
        Assert.Equal(EmployeeSearchManager.RefreshSetting.RefreshWithConstraint, kept.RefreshBehavior)
        Assert.Equal(25, kept.RefreshUpto)
    End Sub

End Class
