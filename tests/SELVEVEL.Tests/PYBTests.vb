Imports System.Reflection
Imports SELVEVEL
Imports TELTANORSystem.Databases.PERPAY

''' <summary>
''' Payroll batching: the definition file (frmPYB000) and batch control (frmPYB010) against the
''' stand-in server, opened from the menu tree. District 01, year 2026 (user JSMITH); only these
''' tests use the batching data (stubs/Server/data/pyb/): codes TST*, batches 0001-0006 and new ones.
''' </summary>
<Collection("app")>
Public Class PYBTests

#Region "Helpers"
    ''' <summary>Opens the menu entry of that text as the main window does and returns the screen it showed.</summary>
    Private Shared Function OpenFromMenu(Of T As Form)(ByVal text As String) As T
        ' Nodes are matched on their displayed Text, not on a task name; the last match in
        ' depth-first order is opened, and nothing here checks that one was found.
        Dim main As frmMain = EntryPoint._mainForm
        Dim found As TreeNode = Nothing
        Dim walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(nodes)
                   For Each n As TreeNode In nodes
                       If n.Text = text Then found = n
                       walk(n.Nodes)
                   Next
               End Sub
        walk(main.treeEmp.Nodes)
        main.OpenNode(found)
        ' OpenForms keeps forms in the order they opened, so the last form of type T is the screen
        ' just shown.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Runs a screen's own (private) handler or method.</summary>
    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        ' Non-public flags are included, so private handlers and protected members such as WndProc
        ' can be invoked by name.
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>The screen's status-strip message.</summary>
    Private Shared Function Msg(ByVal f As Form) As String
        ' The message is looked up by control name, so it only works on screens that have the
        ' ssLower strip with its tslMessage label.
        Return CType(f.Controls("ssLower"), StatusStrip).Items("tslMessage").Text
    End Function

    ''' <summary>Row of the grid whose column holds the value (trimmed), -1 when none.</summary>
    Private Shared Function RowOf(ByVal grid As DataGridView, ByVal column As String, ByVal value As String) As Integer
        For i As Integer = 0 To grid.RowCount - 1
            ' Cell values are trimmed before the comparison, so padded codes match; the first
            ' matching row wins.
            If Trim(CStr(grid(column, i).Value)) = value Then Return i
        Next
        Return -1
    End Function

    ''' <summary>The server's stored definitions of the code (district 01, year 26).</summary>
    Private Shared Function ServerDefs(ByVal code As String) As List(Of M_PAY_BATCH_DEF)
        ' This reads the server's data file directly rather than the screen, so each assertion
        ' checks what was actually stored. Lines are parsed with FromString and then filtered to
        ' district 01, year 26 and the code.
        Return StandInServer.DataStore.ReadLines("pyb/M_PAY_BATCH_DEF.txt").Select(Function(l) M_PAY_BATCH_DEF.FromString(l, "MPE")).
            Where(Function(d) d.PbdRefDist = "01" AndAlso d.PbdRefYear = "26" AndAlso d.PbdCode = code).ToList()
    End Function

    ''' <summary>Types text into a grid cell and leaves it, as a user does.</summary>
    Private Shared Sub TypeInto(ByVal grid As DataGridView, ByVal column As String, ByVal row As Integer, ByVal text As String)
        grid.CurrentCell = grid(column, row)
        ' BeginEdit(True) selects the cell's text, so setting the editing control's text replaces
        ' it.
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        ' Moving the current cell one column to the right commits the edit, as leaving the cell
        ' would; the column must have a neighbor on its right.
        grid.CurrentCell = grid(grid.Columns(column).Index + 1, row)
    End Sub

    ''' <summary>Sends typed characters to the control as the keyboard does (WM_CHAR through its WndProc).</summary>
    Private Shared Sub TypeKeys(ByVal c As Control, ByVal keys As String)
        For Each ch As Char In keys
            ' WndProc is protected, so Run invokes it; each character is sent as a WM_CHAR
            ' message, letting the control's own key handling run as it does for typing.
            Run(c, "WndProc", Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero))
        Next
    End Sub

    ''' <summary>Clicks the row's Action button, then the menu item, as the user picks an action.</summary>
    Private Shared Sub PickAction(ByVal f As frmPYB010, ByVal row As Integer, ByVal item As ToolStripMenuItem)
        ' The current cell is set first so the handler acts on this row.
        f.qgrdBatches.CurrentCell = f.qgrdBatches("Action", row)
        ' The screen's private click handler opens the Action menu for the row.
        Run(f, "qgrdBatches_CellContentClick", f.qgrdBatches, New DataGridViewCellEventArgs(f.qgrdBatches.Columns("Action").Index, row))
        item.PerformClick()
        ' The context menu is closed so it does not stay open over the next step.
        f.mnuActionContextMenu.Close()
    End Sub

    Private Shared Function Status(ByVal f As frmPYB010, ByVal batch As String) As String
        ' This is the batch's status as shown in the grid's current profile.
        Return CStr(f.qgrdBatches("PbcStatus", RowOf(f.qgrdBatches, "PbcNo", batch)).Value)
    End Function

    ''' <summary>The status of a batch's site in profile 1's grid.</summary>
    Private Shared Function SiteStatus(ByVal f As frmPYB010, ByVal batch As String, ByVal site As String) As String
        ' The first row matching both the batch and the site gives the status; Nothing when there
        ' is none.
        For i As Integer = 0 To f.qgrdBatches.RowCount - 1
            If CStr(f.qgrdBatches("PbsNo", i).Value) = batch AndAlso CStr(f.qgrdBatches("PbsSite", i).Value) = site Then Return CStr(f.qgrdBatches("PbsStatus", i).Value)
        Next
        Return Nothing
    End Function
#End Region

#Region "Update Payroll Batching Definition File (frmPYB000)"
    <Fact>
    Public Sub Definitions_ACodeIsAddedChangedAndDeleted()
        Session.Answering(Sub()
                              Dim f As frmPYB000 = OpenFromMenu(Of frmPYB000)("Payroll Batching Definitions")
                              Try
                                  ' REG1 already exists on the server, which the duplicate test
                                  ' below relies on.
                                  Assert.True(RowOf(f.qgrdTransactionCode, "Code", "REG1") >= 0)
                                  f.tlStrpBttnAdd.PerformClick()
                                  f.txtTransactionCode.Text = "TST1"
                                  f.cmbLocation.SelectedValue = "0010"
                                  f.qacAccount.ClipText = "0100002200010"
                                  f.txtRegularRate.Text = "21.00"
                                  f.cmbPayType.SelectedValue = "REG"
                                  ' An account field picked from the Field list (02 - Resource) and its value.
                                  f.qgrdFields.CurrentCell = f.qgrdFields(0, 0)
                                  f.qgrdFields.BeginEdit(True)
                                  ' Pending messages are pumped after BeginEdit and before the
                                  ' editing combo box is changed.
                                  Application.DoEvents()
                                  ' Index 2 is the "02 - Resource" entry, which is stored below as
                                  ' field number 2.
                                  CType(f.qgrdFields.EditingControl, ComboBox).SelectedIndex = 2
                                  f.qgrdFields.CurrentCell = f.qgrdFields(1, 0)
                                  f.qgrdFields.BeginEdit(True)
                                  f.qgrdFields.EditingControl.Text = "0010"
                                  ' Moving to the next row commits the field's value before Save.
                                  f.qgrdFields.CurrentCell = f.qgrdFields(0, 1)
                                  f.tlStrpBttnSave.PerformClick()
                                  Assert.Equal("Record Added", Msg(f))
                                  ' The first stored field number is 2, the entry picked from the
                                  ' list.
                                  Assert.Equal(2, ServerDefs("TST1")(0).PbdFieldNo(0))
                                  Dim row As Integer = RowOf(f.qgrdTransactionCode, "Code", "TST1")
                                  Assert.True(row >= 0)

                                  f.qgrdTransactionCode.CurrentCell = f.qgrdTransactionCode("Code", row)
                                  ' Tab 1 holds the record's fields, which are edited after the
                                  ' code's row is chosen.
                                  f.tabctrlMaintenance.SelectedIndex = 1
                                  f.txtRegularRate.Text = "22.50"
                                  f.tlStrpBttnSave.PerformClick()
                                  Assert.Equal("Update Complete", Msg(f))
                                  Assert.Equal(22.5, ServerDefs("TST1")(0).PbdRegularRate)

                                  ' Delete acts on the current record, which removes it from both
                                  ' the grid and the server.
                                  f.tlStrpBttnDelete.PerformClick()
                                  Assert.Equal("Record Deleted", Msg(f))
                                  Assert.Equal(-1, RowOf(f.qgrdTransactionCode, "Code", "TST1"))
                                  Assert.Empty(ServerDefs("TST1"))
                              Finally
                                  f.Close()
                              End Try
                          End Sub)
    End Sub

    <Fact>
    Public Sub Definitions_ARateTypedWithCentsAndAPayTypeChosenWithEnterAreSaved()
        Session.Answering(Sub()
                              Dim f As frmPYB000 = OpenFromMenu(Of frmPYB000)("Payroll Batching Definitions")
                              Try
                                  f.tlStrpBttnAdd.PerformClick()
                                  f.txtTransactionCode.Text = "TST3"
                                  f.cmbLocation.SelectedValue = "0010"
                                  f.qacAccount.ClipText = "0100002200010"
                                  ' The rate is typed key by key, so the screen's keystroke
                                  ' handling sees "12.5" and the stored rate is 12.5.
                                  TypeKeys(f.txtRegularRate, "12.5")
                                  f.cmbPayType.SelectedValue = "REG"
                                  ' Enter on the pay type combo box is sent as a typed carriage
                                  ' return.
                                  TypeKeys(f.cmbPayType, vbCr)
                                  f.tlStrpBttnSave.PerformClick()
                                  Assert.Equal("Record Added", Msg(f))
                                  Assert.Equal(12.5, ServerDefs("TST3")(0).PbdRegularRate)
                                  Assert.Equal("REG", Trim(ServerDefs("TST3")(0).PbdPayType))
                              Finally
                                  f.Close()
                              End Try
                          End Sub, DialogResult.No)
    End Sub

    <Fact>
    Public Sub Definitions_AnUnknownAccountClassIsRefusedAndACodeThatExistsIsNotAddedAgain()
        Dim shown As List(Of String) = Session.Answering(Sub()
                              Dim f As frmPYB000 = OpenFromMenu(Of frmPYB000)("Payroll Batching Definitions")
                              Try
                                  f.tlStrpBttnAdd.PerformClick()
                                  ' REG1 already exists, so adding it again fails.
                                  f.txtTransactionCode.Text = "REG1"
                                  f.qacAccount.ClipText = "0100001100010"
                                  f.cmbPayType.SelectedValue = "REG"
                                  f.tlStrpBttnSave.PerformClick()
                                  Assert.Equal("Record Add Failed", Msg(f))

                                  f.txtTransactionCode.Text = "TST2"
                                  ' The account's class is unknown to the server, so nothing is
                                  ' stored for TST2.
                                  f.qacAccount.ClipText = "0199999999999"
                                  f.tlStrpBttnSave.PerformClick()
                                  Assert.Empty(ServerDefs("TST2"))
                              Finally
                                  f.Close()
                              End Try
                          End Sub)
        ' Answering returns the texts of the messages shown; one of them reports the invalid
        ' account class.
        Assert.Contains(shown, Function(s) s.StartsWith("Invalid Account Class"))
    End Sub

    <Fact>
    Public Sub Definitions_CloseWithYesSavesTheEditAndTheLookupFillsTheAccount()
        Session.Answering(Sub()
                              Dim f As frmPYB000 = OpenFromMenu(Of frmPYB000)("Payroll Batching Definitions")
                              ' The test edits SUB1, an existing code.
                              f.qgrdTransactionCode.CurrentCell = f.qgrdTransactionCode("Code", RowOf(f.qgrdTransactionCode, "Code", "SUB1"))
                              f.tabctrlMaintenance.SelectedIndex = 1
                              ' After a save, a close whose save the checks refuse keeps the screen open.
                              f.tlStrpBttnSave.PerformClick()
                              Dim rate As String = f.txtRegularRate.Text
                              ' A rate of 10000 fails the screen's checks, so the close that
                              ' follows does not finish.
                              f.txtRegularRate.Text = "10000"
                              f.tlStrpBttnClose.PerformClick()
                              Assert.False(f.IsDisposed)
                              ' The original rate is put back, so the later close can save.
                              f.txtRegularRate.Text = rate

                              Run(f, "LaunchAccountLookup")
                              ' The lookup window is found by its title; the last one opened is
                              ' used.
                              Dim lookup As Form = Application.OpenForms.Cast(Of Form)().Last(Function(w) w.Text.StartsWith("Account Lookup"))
                              Dim list As ListView = lookup.Controls.OfType(Of ListView)().First()
                              list.Items(1).Selected = True
                              lookup.Controls.OfType(Of Button)().First().PerformClick()
                              ' The account is filled in after the click, so the loop pumps
                              ' messages for up to ten seconds until the value arrives.
                              Dim until As Date = Date.Now.AddSeconds(10)
                              Do While f.qacAccount.ClipText <> "0100002100010" AndAlso Date.Now < until
                                  Application.DoEvents()
                              Loop
                              ' The masked text shows the same account as the ClipText with
                              ' separators: "01-0000-2100-010".
                              Assert.Equal("01-0000-2100-010", f.qacAccount.Text)

                              ' The close prompt is answered Yes, which saves the new account
                              ' before the screen goes.
                              f.tlStrpBttnClose.PerformClick()
                              Assert.True(f.IsDisposed)
                          End Sub, DialogResult.Yes)
        ' The server's stored account class is the one chosen in the lookup.
        Assert.Equal("0100002100010", ServerDefs("SUB1")(0).PbdAcctclass)
    End Sub
#End Region

#Region "Update Payroll Batch Control (frmPYB010)"
    <Fact>
    Public Sub BatchControl_ANewBatchGetsTheNextNumberIsSavedAndChangesStatus()
        Session.Answering(Sub()
                              Dim f As frmPYB010 = OpenFromMenu(Of frmPYB010)("Payroll Batch Control")
                              Try
                                  ' The screen opens on profile 3, whose Action column is visible.
                                  Assert.True(f.mnuProfile3.Checked AndAlso f.qgrdBatches.Columns("Action").Visible)
                                  Assert.Equal("Processed", Status(f, "0006"))
                                  f.tlStrpBttnAdd.PerformClick()
                                  ' Add gives the new batch the next number after 0006: 0007.
                                  Dim row As Integer = RowOf(f.qgrdBatches, "PbcNo", "0007")
                                  Assert.True(row >= 0)
                                  TypeInto(f.qgrdBatches, "PbcDesc", row, "January Regular Payroll")
                                  TypeInto(f.qgrdBatches, "PbcPaySched", row, "MONTH")
                                  f.tlStrpBttnSave.PerformClick()
                                  Assert.Equal("Update Complete", Msg(f))
                                  ' Once saved, the new batch is Open.
                                  Assert.Equal("Open", Status(f, "0007"))

                                  PickAction(f, RowOf(f.qgrdBatches, "PbcNo", "0007"), f.mnuActionClose)
                                  Assert.Equal("Closed", Status(f, "0007"))
                                  PickAction(f, RowOf(f.qgrdBatches, "PbcNo", "0007"), f.mnuActionRelease)
                                  Assert.Equal("Released", Status(f, "0007"))
                                  ' Each action moves the status: Close gives Closed, Release
                                  ' gives Released, and ReOpen returns the batch to Open.
                                  PickAction(f, RowOf(f.qgrdBatches, "PbcNo", "0007"), f.mnuActionReOpen)
                                  ' After the actions, a cell only visited and one changed: Save sends the changed row only.
                                  f.qgrdBatches.CurrentCell = f.qgrdBatches("PbcDesc", RowOf(f.qgrdBatches, "PbcNo", "0003"))
                                  TypeInto(f.qgrdBatches, "PbcPaySched", RowOf(f.qgrdBatches, "PbcNo", "0007"), "SEMI")
                                  f.tlStrpBttnSave.PerformClick()
                                  ' Only 0007 has a non-blank PbcIdMod on the server, so the
                                  ' visited row 0003 was not sent.
                                  Assert.Equal({"0007"}, StandInServer.DataStore.ReadLines("pyb/M_PAY_BATCH.txt").Select(Function(l) M_PAY_BATCH.FromString(l, "MPE")).
                                                   Where(Function(b) Trim(b.PbcIdMod) <> "").Select(Function(b) b.PbcNo))
                                  ' Reloading profile 2 reads the batches back from the server,
                                  ' showing the reopened status and the first description kept.
                                  Run(f, "LoadProfile2")
                                  Assert.Equal("Open", Status(f, "0007"))
                                  Assert.Equal("January Regular Payroll", f.qgrdBatches("PbcDesc", RowOf(f.qgrdBatches, "PbcNo", "0007")).Value)
                              Finally
                                  f.Close()
                              End Try
                          End Sub, DialogResult.No)
        ' A change left unsaved: closing asks, and Yes saves it before the screen closes.
        Session.Answering(Sub()
                              Dim f As frmPYB010 = OpenFromMenu(Of frmPYB010)("Payroll Batch Control")
                              ' The description is changed and never saved before the close.
                              TypeInto(f.qgrdBatches, "PbcDesc", RowOf(f.qgrdBatches, "PbcNo", "0007"), "February Regular Payroll")
                              f.tlStrpBttnClose.PerformClick()
                              Assert.True(f.IsDisposed)
                          End Sub, DialogResult.Yes)
        ' The server holds the new description, so the Yes answer saved it.
        Assert.Equal("February Regular Payroll", StandInServer.DataStore.ReadLines("pyb/M_PAY_BATCH.txt").Select(Function(l) M_PAY_BATCH.FromString(l, "MPE")).
                         Single(Function(b) b.PbcNo = "0007").PbcDesc.Trim())
    End Sub

    <Fact>
    Public Sub BatchControl_ReleasingABatchWithAllSitesReleasesEachSiteAndASiteIsReleasedAlone()
        Session.Answering(Sub()
                              Dim f As frmPYB010 = OpenFromMenu(Of frmPYB010)("Payroll Batch Control")
                              Try
                                  ' Release All acts on every site of batch 0005.
                                  PickAction(f, RowOf(f.qgrdBatches, "PbcNo", "0005"), f.mnuActionReleaseAll)
                                  Assert.Equal("Released", Status(f, "0005"))
                                  f.mnuProfile2.PerformClick()
                                  ' Batch 0001's site is already released in the data, alongside
                                  ' both sites of 0005.
                                  Assert.Equal("Released", SiteStatus(f, "0001", "0010"))
                                  Assert.Equal("Released", SiteStatus(f, "0005", "0010"))
                                  Assert.Equal("Released", SiteStatus(f, "0005", "0011"))

                                  ' First fails when the grid has no row for batch 0003, site
                                  ' 0011.
                                  Dim row As Integer = Enumerable.Range(0, f.qgrdBatches.RowCount).First(Function(i) CStr(f.qgrdBatches("PbsNo", i).Value) = "0003" AndAlso CStr(f.qgrdBatches("PbsSite", i).Value) = "0011")
                                  PickAction(f, row, f.mnuActionRelease)
                                  Assert.Equal("Update Complete", Msg(f))
                                  Run(f, "LoadProfile1")
                                  Assert.Equal("Released", SiteStatus(f, "0003", "0011"))
                                  ' Releasing one site leaves the batch's other site, 0010, Open.
                                  Assert.Equal("Open", SiteStatus(f, "0003", "0010"))
                              Finally
                                  f.Close()
                              End Try
                          End Sub)
    End Sub

    <Fact>
    Public Sub BatchControl_AnActionTheStatusDoesNotAllowIsRefused()
        Session.Answering(Sub()
                              Dim f As frmPYB010 = OpenFromMenu(Of frmPYB010)("Payroll Batch Control")
                              Try
                                  Dim row As Integer = RowOf(f.qgrdBatches, "PbcNo", "0001")
                                  f.qgrdBatches.CurrentCell = f.qgrdBatches("Action", row)
                                  ' Opening the Action menu sets which items are enabled for the
                                  ' batch's status; the menu is closed again without a pick.
                                  Run(f, "qgrdBatches_CellContentClick", f.qgrdBatches, New DataGridViewCellEventArgs(f.qgrdBatches.Columns("Action").Index, row))
                                  f.mnuActionContextMenu.Close()
                                  Assert.False(f.mnuActionClose.Enabled)
                                  Assert.False(f.mnuActionReleaseAll.Enabled)
                                  ' For released batch 0001, only ReOpen stays enabled.
                                  Assert.True(f.mnuActionReOpen.Enabled)

                                  ' UpdatePayBatch is called directly, getting past the disabled
                                  ' menu item; the server refuses, and the message names the
                                  ' batch's status.
                                  f.UpdatePayBatch(EntryPoint._MySocketProxy, "Close", row)
                                  Assert.Equal("BATCH 0001 IS RELEASED", Msg(f))
                                  Run(f, "LoadProfile2")
                                  ' After the reload, the batch is still Released.
                                  Assert.Equal("Released", Status(f, "0001"))
                              Finally
                                  f.Close()
                              End Try
                          End Sub)
    End Sub

    <Fact>
    Public Sub BatchControl_BatchCopyAddsTheCopiedRows()
        ' f is declared outside the lambda so the closing call below can reach the screen.
        Dim f As frmPYB010 = Nothing
        Session.Ui(Sub()
                       f = OpenFromMenu(Of frmPYB010)("Payroll Batch Control")
                       ' The timer ticks while the copy dialog is up, fills its range of 20 to 21,
                       ' and clicks Copy.
                       Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
                       AddHandler t.Tick, Sub()
                                              Dim dlg As frmPYB010Copy = Application.OpenForms.OfType(Of frmPYB010Copy)().FirstOrDefault()
                                              If dlg Is Nothing Then Exit Sub
                                              t.Stop()
                                              dlg.txtFrom.Text = "20"
                                              dlg.txtTo.Text = "21"
                                              dlg.btnCopy.PerformClick()
                                          End Sub
                       t.Start()
                       Try
                           f.tlStrpBttnCopy.PerformClick()
                           ' The copied rows appear as new, unsaved batches 0020 and 0021.
                           Assert.Equal("New", Status(f, "0020"))
                           Assert.Equal("New", Status(f, "0021"))
                       Finally
                           ' The timer is disposed even when an assertion fails, so it cannot act
                           ' in a later test.
                           t.Dispose()
                       End Try
                   End Sub)
        ' The close is answered No; in the batch test above, the Yes answer is what saved a
        ' pending change.
        Session.Answering(Sub() f.Close(), DialogResult.No)
    End Sub
#End Region

End Class
