Imports System.Reflection
Imports SELVEVEL
Imports StandInServer

''' <summary>
''' Employee ID Maintenance and the employee data form, opened from the menu tree for the employee
''' picked in the main window's grid, against the stand-in server (issues 13 and 14).
''' </summary>
<Collection("app")>
Public Class EmployeeIDTests

#Region "Helpers"
    ''' <summary>Lists the employees (district, SSN) in the main window's grid, in this order, and picks the first.</summary>
    Private Shared Sub PickInMainWindow(ByVal ParamArray keys As String())
        ' The grid is cleared first, so it lists only the keys given here and Rows(0) is the first
        ' key. Each key splits after two characters: "01900000001" gives district "01" and SSN
        ' "900000001". At least one key is needed, or Rows(0) throws.
        Dim main As frmMain = EntryPoint._mainForm
        main.grdResults.Rows.Clear()
        For Each k As String In keys
            ' ImportEmployee is called as an event handler with no sender, once per key, so the
            ' rows appear in the order the keys are passed.
            main.ImportEmployee(Nothing, EventArgs.Empty, Employee.GetEmployeeFromDiSSN(k.Substring(0, 2), k.Substring(2)))
        Next
        ' Clearing the selection before selecting row 0 leaves the first key as the only selected
        ' employee, and the screens opened from the menu work on that employee.
        main.grdResults.ClearSelection()
        main.grdResults.Rows(0).Selected = True
    End Sub

    ''' <summary>Opens the menu entry of the screen (its ModuleOrTaskName) as the tree does; returns the newest open form of type T.</summary>
    Private Shared Function OpenFromMenu(Of T As Form)(ByVal name As String) As T
        Dim main As frmMain = EntryPoint._mainForm
        Dim found As TreeNode = Nothing
        ' The delegate is declared as Nothing before it is assigned, so the lambda can call itself
        ' on each node's children.
        Dim walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(nodes)
                   For Each n As TreeNode In nodes
                       ' The comparison trims ModuleOrTaskName. A later match overwrites found, so
                       ' if a name appears more than once, the last node in depth-first order is
                       ' the one opened.
                       If TypeOf n Is LinkNode AndAlso Trim(CType(n, LinkNode).ModuleOrTaskName) = name Then found = n
                       walk(n.Nodes)
                   Next
               End Sub
        walk(main.treeEmp.Nodes)
        ' The test fails here when the tree has no entry of that name, before OpenNode could
        ' receive Nothing.
        Assert.NotNull(found)
        main.OpenNode(found)
        ' The newest screen is taken with Last, which relies on OpenForms listing forms in the
        ' order they opened, so an older screen of the same type is not returned.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>
    ''' Finds the row whose column 0 holds the ID code, such as "BADG", and returns the text in
    ''' column col. It returns Nothing when no row has that code, so an assertion against it fails
    ''' instead of throwing.
    ''' </summary>
    Private Shared Function GridValue(ByVal frm As frmEmpIDMaintenance, ByVal id As String, ByVal col As Integer) As String
        For Each r As DataGridViewRow In frm.grdEID.Rows
            If CStr(r.Cells(0).Value) = id Then Return CStr(r.Cells(col).Value)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Two employees of district 03, which no other test uses: 900000031 without an external
    ''' reference and 900000032 holding 000301 (the shipped data gives every employee one).
    ''' </summary>
    Private Shared Sub AddDistrict03Employees()
        Dim lines As List(Of String) = DataStore.ReadLines("employees/PERPAY.PER_PAY.txt")
        ' The rows are added only once, so calling this from several tests, or after an earlier
        ' run, never duplicates them.
        If lines.Any(Function(l) l.StartsWith("03900000031")) Then Exit Sub
        ' Employee 900000005 of district 01 supplies the fixed-width fields the test does not care
        ' about, so the new rows keep a valid layout.
        Dim model As String = lines.First(Function(l) l.StartsWith("01900000005"))
        ' The 17-character prefix is district, SSN and a six-digit external reference. After it
        ' come 15 copied characters, a 30-character last name and a 20-character first name: 17 +
        ' 15 + 30 + 20 = 82, which is where model.Substring(82) resumes. A reference of "000000"
        ' is the one the screen shows as "N/A".
        lines.Add("03900000031000000" & model.Substring(17, 15) & "ORTIZ".PadRight(30) & "ANA".PadRight(20) & model.Substring(82))
        lines.Add("03900000032000301" & model.Substring(17, 15) & "BAKER".PadRight(30) & "LEE".PadRight(20) & model.Substring(82))
        DataStore.WriteLines("employees/PERPAY.PER_PAY.txt", lines)
    End Sub

    Private Shared Sub Invoke(ByVal target As Object, ByVal method As String, ByVal ParamArray args As Object())
        ' Calls a non-public instance method, in practice a form's event handler, with the
        ' arguments in order as (sender, e). A misspelled name makes GetMethod return Nothing, so
        ' the call throws.
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub
#End Region

    <Fact>
    Public Sub IdScreenShowsThePickedEmployeesIdsAndMovesToTheNext()
        Session.Ui(Sub()
                       PickInMainWindow("01900000001", "01900000002")
                       Dim frm As frmEmpIDMaintenance = OpenFromMenu(Of frmEmpIDMaintenance)("EIDMNT")
                       Try
                           ' The screen opens on the first picked employee, with the SSN masked
                           ' except for its last four digits.
                           Assert.Equal("900000001", frm.CurrentEmployee.SSN)
                           Assert.Equal("***-**-0001", frm.lblSSN.Text)
                           Assert.Equal("000101", frm.lblExtRef.Text)
                           Assert.StartsWith("Union steward", frm.CurrentEmployee.KeyCommentsString)
                           ' In the grid, column 3 holds the assigned ID, column 4 the action
                           ' offered for it ("Change", "Assign" or "N/A"), and column 5 the stamp
                           ' of the last change.
                           Assert.Equal("00001234", GridValue(frm, "BADG", 3))
                           Assert.Equal("Change", GridValue(frm, "BADG", 4))
                           Assert.Equal("Assign", GridValue(frm, "PRKG", 4))
                           Assert.Equal("N/A", GridValue(frm, "LIBR", 4))
                           ' The SSN button swaps the masked label for the full dashed SSN.
                           frm.btnSSN.PerformClick()
                           Assert.Equal("900-00-0001", frm.lblSSN.Text)

                           frm.tsbNext.PerformClick()
                           Assert.Equal("900000002", frm.CurrentEmployee.SSN)
                           Assert.Equal("00001240", GridValue(frm, "BADG", 3))
                           Assert.StartsWith("MGARCIA-02/02/2026", GridValue(frm, "BADG", 5))
                           ' Next on the last picked employee leaves the screen where it is; it
                           ' does not wrap round to the first.
                           frm.tsbNext.PerformClick()
                           Assert.Equal("900000002", frm.CurrentEmployee.SSN)

                           frm.tsbSaveClose.PerformClick()
                           Assert.True(frm.IsDisposed)
                       Finally
                           ' Save and Close normally disposes the form already, so it is closed
                           ' here only if an assertion failed first.
                           If Not frm.IsDisposed Then frm.Close()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExtRefHeldByAnotherEmployeeIsRefusedAndAFreeOneIsSaved()
        ' Adding the rows touches only the data files, so it runs before, and outside, the UI
        ' call.
        AddDistrict03Employees()
        Session.Ui(Sub()
                       PickInMainWindow("03900000031")
                       Dim frm As frmEmpIDMaintenance = OpenFromMenu(Of frmEmpIDMaintenance)("EIDMNT")
                       Try
                           Assert.Equal("N/A", frm.lblExtRef.Text)
                           frm.btnExtRef.PerformClick()
                           Assert.True(frm.pnlExtRef.Visible)

                           ' Typed "301" becomes 000301 when padded to six digits, and 900000032
                           ' holds that reference, so the assignment is refused with a message in
                           ' lblErr.
                           frm.txtExtRef.Text = "301"
                           frm.btnAssignExtRef.PerformClick()
                           Assert.Equal("This ExtRef is already assigned to another employee", frm.lblErr.Text)

                           frm.txtExtRef.Text = "302"
                           frm.btnAssignExtRef.PerformClick()
                           ' The free "302" shows padded as "000302". Reading the employee back
                           ' from the server shows the number was saved, not only displayed.
                           Assert.Equal("000302", frm.lblExtRef.Text)
                           Assert.Equal("000302", Employee.GetEmployeeFromDiSSN("03", "900000031").ExternalRefNumber)
                       Finally
                           frm.Close()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExtRefOfAnOdometeredDistrictIsTheNextNumber()
        Session.Ui(Sub()
                       ' OdometerCheck mode with an empty reference only asks whether district 02
                       ' hands out external references from an odometer.
                       Dim req As New GlobalServerCalls.CheckDuplicateExtRefRequest("02", "900000009", "", GlobalServerCalls.CheckDuplicateExtRefRequest.CommandMode.OdometerCheck)
                       Assert.True(GlobalServerCalls.CheckDuplicateExtRef(EntryPoint._MySocketProxy, req).IsOdometered)
                       Dim nextRef As String = GlobalServerCalls.GetOdometeredExtRef(EntryPoint._MySocketProxy, New GlobalServerCalls.GetOdometeredExtRefRequest("02", False)).ExtRef
                       Assert.Equal("000206", nextRef)
                       ' In Validate mode the already-used 000201 must come back as not usable for
                       ' 900000008.
                       req = New GlobalServerCalls.CheckDuplicateExtRefRequest("02", "900000008", "000201", GlobalServerCalls.CheckDuplicateExtRefRequest.CommandMode.Validate)
                       ' A check of a free number started from the UI while this one waits keeps its own answer.
                       Dim nested As GlobalServerCalls.CheckDuplicateExtRefResult = Nothing
                       ' BeginInvoke only queues the nested check onto this UI thread. It can
                       ' therefore run only while the outer call below waits and pumps messages.
                       ' The nested check asks about the free 000999 and the outer one about
                       ' 000201, so if the two replies were swapped, one of the two assertions
                       ' would fail.
                       EntryPoint._mainForm.BeginInvoke(New Action(Sub() nested = GlobalServerCalls.CheckDuplicateExtRef(EntryPoint._MySocketProxy, New GlobalServerCalls.CheckDuplicateExtRefRequest("02", "900000008", "000999", GlobalServerCalls.CheckDuplicateExtRefRequest.CommandMode.Validate))))
                       Assert.False(GlobalServerCalls.CheckDuplicateExtRef(EntryPoint._MySocketProxy, req).IsExtRefUsable)
                       ' nested is set only if the queued call ran during the outer call;
                       ' otherwise this line throws instead of passing.
                       Assert.True(nested.IsExtRefUsable)
                   End Sub)
    End Sub

    <Fact>
    Public Sub IdCodeChangedInTheEditDialogShowsAfterReopening()
        Session.Ui(Sub()
                       PickInMainWindow("01900000004")
                       Dim frm As frmEmpIDMaintenance = OpenFromMenu(Of frmEmpIDMaintenance)("EIDMNT")
                       ' The row index of the PRKG entry is needed to build the cell event
                       ' arguments for its action cell.
                       Dim row As Integer = frm.grdEID.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "PRKG").Index
                       ' The edit dialog is modal: type the code and press OK once it is up.
                       Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
                       ' The click handler below blocks while the modal dialog is open, but this
                       ' timer keeps ticking inside the dialog's message loop. It polls until the
                       ' dialog is visible.
                       AddHandler t.Tick, Sub()
                                              Dim dlg As dlgEIDEdit = Application.OpenForms.OfType(Of dlgEIDEdit)().FirstOrDefault()
                                              If dlg Is Nothing OrElse Not dlg.Visible Then Exit Sub
                                              ' The timer stops before OK is pressed, so a later
                                              ' tick cannot find the closing dialog and press OK
                                              ' again.
                                              t.Stop()
                                              dlg.txtCode.Text = "4321"
                                              dlg.OK_Button.PerformClick()
                                          End Sub
                       t.Start()
                       Try
                           ' The handler gets column 4, the action cell, as a click there would,
                           ' and returns only after the dialog has closed.
                           Invoke(frm, "grdEID_CellContentClick", frm.grdEID, New DataGridViewCellEventArgs(4, row))
                       Finally
                           ' Stopping the timer here also covers a handler that failed before the
                           ' dialog appeared, so no tick can fire later on during another test.
                           t.Stop()
                           frm.Close()
                       End Try

                       ' A fresh screen reads the code back from the server. The code "4321" comes
                       ' back padded to six digits as "004321", the action for that ID becomes
                       ' "Unavailable", and the change stamp starts with the user's name.
                       Dim again As frmEmpIDMaintenance = OpenFromMenu(Of frmEmpIDMaintenance)("EIDMNT")
                       Try
                           Assert.Equal("004321", GridValue(again, "PRKG", 3))
                           Assert.Equal("Unavailable", GridValue(again, "PRKG", 4))
                           Assert.StartsWith("JSMITH-", GridValue(again, "PRKG", 5))
                       Finally
                           again.Close()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub DataFormShowsThePickedEmployeeMovesOnAndClosesTheOthersScreens()
        Session.Ui(Sub()
                       PickInMainWindow("01900000003", "01900000001")
                       ' The ID screen is opened first so that the close-others command has
                       ' another screen to dispose.
                       Dim idScreen As frmEmpIDMaintenance = OpenFromMenu(Of frmEmpIDMaintenance)("EIDMNT")
                       Dim df As DataForm = OpenFromMenu(Of DataForm)("DATAFORM")
                       Try
                           Assert.Equal("900000003", CType(df.CurrentDataObject, Employee).SSN)
                           Assert.StartsWith("Retired", CType(df.CurrentDataObject, Employee).KeyCommentsString)
                           ' The banner's gradient sweeps on each repaint; its middle position stays within 0 to 1.
                           Using bmp As New Drawing.Bitmap(df.picCanvas.Width, df.picCanvas.Height), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                               ' Each of the 25 repaints moves the sweep, and m_Middle, read by
                               ' reflection, is checked after every step rather than only at the
                               ' end.
                               For i As Integer = 1 To 25
                                   Invoke(df, "picCanvas_Paint", df.picCanvas, New PaintEventArgs(g, df.picCanvas.ClientRectangle))
                                   Assert.InRange(CSng(GetType(DataForm).GetField("m_Middle", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(df)), 0.0F, 1.0F)
                               Next
                           End Using

                           df.tsbNext.PerformClick()
                           Assert.Equal("900000001", CType(df.CurrentDataObject, Employee).SSN)
                           Assert.StartsWith("Union steward", CType(df.CurrentDataObject, Employee).KeyCommentsString)

                           ' (Minimizing cannot be seen under Xvfb without a window manager; closing can.)
                           Invoke(df, "tsmCloseEmpOthers_Click", df.tsmCloseEmpOthers, EventArgs.Empty)
                           ' Closing the others disposes the ID screen but leaves the data form
                           ' that issued the command open.
                           Assert.True(idScreen.IsDisposed)
                           Assert.False(df.IsDisposed)
                       Finally
                           df.Close()
                           ' The ID screen is closed here only if the command did not already
                           ' dispose it.
                           If Not idScreen.IsDisposed Then idScreen.Close()
                       End Try
                   End Sub)
    End Sub

    ''' <summary>
    ''' Closing the main window first asks the data form with unsaved changes to save them; Cancel
    ''' keeps the main window open. (A handler after the program's own keeps this run's main window
    ''' open whatever they do.)
    ''' </summary>
    <Fact>
    Public Sub ClosingTheMainWindowAsksToSaveTheDataFormAndCancelKeepsItOpen()
        Dim main As frmMain = EntryPoint._mainForm
        Dim df As DataForm = Nothing
        Dim cancelled As Boolean = False
        ' This handler is attached after the program's own handlers, so the e.Cancel it sees is
        ' the program's decision. It records that decision, then forces Cancel so the main window
        ' survives for the tests that follow.
        Dim guard As FormClosingEventHandler = Sub(s, e)
                                                   cancelled = e.Cancel
                                                   e.Cancel = True
                                               End Sub
        Session.Ui(Sub()
                       PickInMainWindow("01900000001")
                       df = OpenFromMenu(Of DataForm)("DATAFORM")
                       ' Button1 gives the form the unsaved changes that the main window's close
                       ' asks about. The cleanup clears them with ResetDirtyFlag before closing
                       ' the form.
                       df.Button1.PerformClick()
                       AddHandler main.FormClosing, guard
                   End Sub)
        Try
            ' Answering runs Close, answers each dialog with Cancel and returns what was shown.
            ' One shown text must start with "Save Dialog".
            Assert.Contains(Session.Answering(Sub() main.Close(), DialogResult.Cancel), Function(t) t.StartsWith("Save Dialog"))
            Assert.True(cancelled)
            Assert.False(df.IsDisposed)
        Finally
            Session.Ui(Sub()
                           ' The guard is removed before anything else in the cleanup, so the main
                           ' window closes normally again.
                           RemoveHandler main.FormClosing, guard
                           df.ResetDirtyFlag()
                           df.Close()
                       End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub SavedLimitAppliesWhenTheFormRegistersAndIsReportedOnItsData()
        Session.Ui(Sub()
                       PickInMainWindow("01900000002")
                       Dim df As DataForm = OpenFromMenu(Of DataForm)("DATAFORM")
                       ' The text boxes are added at run time only to carry values for the limits.
                       ' Hours starts at 45 to break the saved limit.
                       Dim hours As New TextBox With {.Name = "txtHours", .Text = "45"}
                       Dim hired As New TextBox With {.Name = "txtHired"}   ' a date with a hard limit, left empty
                       df.Controls.Add(hours)
                       df.Controls.Add(hired)
                       Try
                           Dim limit As New DataEntryManager.DataEntryConstraint With {
                               .EditType = DataEntryManager.DataEntryEditType.Numeric, .DefaultFieldName = "Hours", .FieldName = "Hours",
                               .DefaultEnforcementType = DataEntryManager.DataEntryEditEnforcementType.NoChecking,
                               .DefaultValidationScope = DataEntryManager.DataEntryValidationScope.Range, .DefaultLowValue = 0, .DefaultHighValue = 999}
                           ' The limit the user saved for this form: a hard error above 40.
                           Dim saved As DataEntryManager.DataEntryConstraint = CType(limit.Clone(), DataEntryManager.DataEntryConstraint)
                           ' The saved copy tightens the limit to a hard error over 0 to 40.
                           saved.EnforcementType = DataEntryManager.DataEntryEditEnforcementType.HardError
                           saved.ValidationScope = DataEntryManager.DataEntryValidationScope.Range
                           saved.LowValue = 0
                           saved.HighValue = 40
                           ' The saved copy is stored under the form's name before
                           ' RegisterDataform runs, so registration takes the saved settings over
                           ' the defaults passed in.
                           DataEntryManager.RetrievedDataEntryLimitsInfo.DataConstraintsDictionary(df.Name) = {New DataEntryManager.DataEntryConstraintDataFormMappingInfo(df, hours, "Text", saved)}

                           Dim dateLimit As New DataEntryManager.DataEntryConstraint With {
                               .EditType = DataEntryManager.DataEntryEditType.DateField, .DefaultFieldName = "Hired", .FieldName = "Hired",
                               .DefaultEnforcementType = DataEntryManager.DataEntryEditEnforcementType.HardError,
                               .DefaultValidationScope = DataEntryManager.DataEntryValidationScope.Range, .DefaultLowValue = #1/1/2020#, .DefaultHighValue = #12/31/2030#}
                           ' Registration passes the defaults: NoChecking on Hours over 0 to 999,
                           ' and a hard date range on Hired.
                           Assert.True(DataEntryManager.RegisterDataform(df, {New DataEntryManager.DataEntryConstraintDataFormMappingInfo(df, hours, "Text", limit), New DataEntryManager.DataEntryConstraintDataFormMappingInfo(df, hired, "Text", dateLimit)}))
                           ' Checked alone, the empty Hired box raises no error even though its
                           ' date limit is hard.
                           Assert.False(DataEntryManager.GetDataEntryConstraintValidationForControl(df, hired, Nothing).ErrorsOccurred)
                           ' For the whole form, 45 > 40 gives an "Error" row whose comment names
                           ' the high value. Under the default NoChecking 0 to 999 it would pass,
                           ' so the error proves the saved limit won.
                           Dim result As DataEntryManager.DataEntryConstraintValidationInfo = DataEntryManager.GetDataEntryConstraintValidationForDataForm(df)
                           Assert.True(result.ErrorsOccurred)
                           Assert.Equal("Error", CStr(result.ValidationInfoTable.Rows(0)("Exception")))
                           Assert.Contains("High Value", CStr(result.ValidationInfoTable.Rows(0)("Comment")))

                           ' 38 lies within 0 to 40, so the whole form validates cleanly.
                           hours.Text = "38"
                           Assert.False(DataEntryManager.GetDataEntryConstraintValidationForDataForm(df).ErrorsOccurred)
                       Finally
                           ' Deregistering and removing the saved entry keep the 40-hour limit
                           ' from reaching later tests that open the data form.
                           DataEntryManager.DeRegisterDataform(df)
                           DataEntryManager.RetrievedDataEntryLimitsInfo.DataConstraintsDictionary.Remove(df.Name)
                           df.Close()
                       End Try
                   End Sub)
    End Sub

    ''' <summary>
    ''' Sets the form's one limit in the limits dialog as the user does (low and high typed in the
    ''' grid, enforcement picked from its list, Save and Close).
    ''' </summary>
    ''' <summary>Opens the data form's limits dialog and runs the steps once it shows (it is modal).</summary>
    Private Shared Sub InLimitsDialog(ByVal df As DataForm, ByVal steps As Action(Of dlgConfigureDataEntryLimits))
        Session.Ui(Sub()
                       Dim t As New Timer With {.Interval = 150}
                       AddHandler t.Tick, Sub()
                                              Dim dlg As dlgConfigureDataEntryLimits = Application.OpenForms.OfType(Of dlgConfigureDataEntryLimits)().FirstOrDefault()
                                              If dlg Is Nothing OrElse Not dlg.Visible Then Exit Sub
                                              t.Stop()
                                              steps(dlg)
                                          End Sub
                       t.Start()
                       ' The menu click opens the modal dialog and returns only once the dialog
                       ' closes. The steps must therefore end by closing it, or Session.Ui never
                       ' returns.
                       df.tsmDataEntryLimits.PerformClick()
                   End Sub)
    End Sub

    Private Shared Sub SetLimitInDialog(ByVal df As DataForm, ByVal low As String, ByVal high As String, ByVal enforcement As Integer)
        InLimitsDialog(df, Sub(dlg)
                               With dlg.grdSettings
                                   For Each typed As KeyValuePair(Of DataGridViewColumn, String) In {New KeyValuePair(Of DataGridViewColumn, String)(dlg.colLowValue, low), New KeyValuePair(Of DataGridViewColumn, String)(dlg.colHighValue, high)}
                                       ' Each value is typed into row 0, the form's only limit.
                                       ' BeginEdit(True) selects the existing text so the typed
                                       ' value replaces it, and moving CurrentCell afterwards
                                       ' commits the pending edit.
                                       .CurrentCell = .Item(typed.Key.Index, 0)
                                       .BeginEdit(True)
                                       .EditingControl.Text = typed.Value
                                   Next
                                   ' One move from the edited cell onto the list cell edits it, as one click does.
                                   .CurrentCell = .Item(dlg.colEnforcementType.Index, 0)
                                   ' DoEvents lets the grid open the list cell's editor before
                                   ' EditingControl is cast to a ComboBox.
                                   Application.DoEvents()
                                   ' The enforcement value is an enum's integer, used as a list
                                   ' index, so the list's order has to match the enum's.
                                   CType(.EditingControl, ComboBox).SelectedIndex = enforcement
                               End With
                               dlg.tsmSaveClose.PerformClick()
                           End Sub)
    End Sub

    <Fact>
    Public Sub LimitSetInTheDialogIsReportedAfterTheProgramReloadsIt()
        ' df is declared outside the lambdas because it is shared across several separate UI
        ' calls, and InLimitsDialog makes its own.
        Dim df As DataForm = Nothing
        Session.Ui(Sub()
                       PickInMainWindow("01900000002")
                       df = OpenFromMenu(Of DataForm)("DATAFORM")
                   End Sub)
        ' A row changed to a value list is checked as one: with no values, Save and Close keeps the dialog.
        Dim stayed As Boolean
        InLimitsDialog(df, Sub(dlg)
                               dlg.grdSettings.CurrentCell = dlg.grdSettings.Item(dlg.colValidationScope.Index, 0)
                               Application.DoEvents()
                               ' The validation scope, like the enforcement, is chosen by using
                               ' the enum value as the list index.
                               CType(dlg.grdSettings.EditingControl, ComboBox).SelectedIndex = DataEntryManager.DataEntryValidationScope.ValueList
                               dlg.tsmSaveClose.PerformClick()
                               ' Visible is read right after Save and Close: with an empty value
                               ' list the dialog stays open, and Close then shuts it without
                               ' saving.
                               stayed = dlg.Visible
                               dlg.tsmClose.PerformClick()
                           End Sub)
        Assert.True(stayed)
        ' A hard error for any district but 02.
        SetLimitInDialog(df, "02", "02", DataEntryManager.DataEntryEditEnforcementType.HardError)
        Session.Ui(Sub()
                       df.Close()
                       ' Read back as at the next start; the data form registers again when it opens.
                       DataEntryManager.RetrievedDataEntryLimitsInfo = DataEntryManager.Load()
                       df = OpenFromMenu(Of DataForm)("DATAFORM")
                   End Sub)
        Try
            ' SaveData validates the form and shows a "Data Entry Limits" message, which is
            ' answered with OK.
            Dim shown As List(Of String) = Session.Answering(Sub() df.SaveData(Nothing), DialogResult.OK)
            Assert.Contains(shown, Function(t) t.StartsWith("Data Entry Limits"))
            ' The offending value reported is the employee's district, "01".
            Session.Ui(Sub() Assert.Equal("01", CStr(DataEntryManager.GetDataEntryConstraintValidationForDataForm(df).ValidationInfoTable.Rows(0)("Value"))))
        Finally
            Session.Ui(Sub()
                           ' Resetting the form's mapping and saving writes away the district
                           ' limit, so it does not survive into later runs; the dictionary entry
                           ' is then dropped for this session too.
                           DataEntryManager.ResetDataEntryConstraintDataFormMappingInfoForDataForm(df)
                           DataEntryManager.Save()
                           DataEntryManager.RetrievedDataEntryLimitsInfo.DataConstraintsDictionary.Remove(df.Name)
                           df.Close()
                       End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub RecentlyViewedListKeepsAsManyEmployeesAsItsSettingSays()
        Session.Ui(Sub()
                       ' The setting is a global string, so the old value is kept and put back in
                       ' Finally.
                       Dim before As String = modGlobal.SettingsNumberOfRecentlyViewedEmployees
                       Try
                           modGlobal.SettingsNumberOfRecentlyViewedEmployees = "3"
                           Dim recent As New RecentlyViewedEmployeesManager()
                           For Each ssn As String In {"900000001", "900000002", "900000001", "900000003", "900000004"}
                               recent.EnqueueEmployee(New Employee("01", ssn))
                           Next
                           ' Five enqueues with a limit of three: the list comes back newest first
                           ' as 900000004, 900000003, 900000001, and 900000002, enqueued second,
                           ' is gone.
                           Assert.Equal({"010900000004", "010900000003", "010900000001"}, recent.GetSubQueueAsDictionary().Keys.ToArray())
                       Finally
                           modGlobal.SettingsNumberOfRecentlyViewedEmployees = before
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub QuikTabFieldIsReachedByItsKey()
        Session.Ui(Sub()
                       PickInMainWindow("01900000002")
                       Dim df As DataForm = OpenFromMenu(Of DataForm)("DATAFORM")
                       Dim hours As New TextBox With {.Name = "txtHours"}
                       df.Controls.Add(hours)
                       Try
                           ' The form registered itself when it opened.
                           Dim info As FieldNavigationManager.FieldNavigationInfo = CType(FieldNavigationManager.GetFieldNavigationInfo(df).Clone(), FieldNavigationManager.FieldNavigationInfo)
                           info.GoToFields(3) = New FieldNavigationManager.DataFormFieldInfo(hours, "Hours")
                           Assert.True(FieldNavigationManager.SetFieldNavigationInfo(df, info))
                           ' Saved and read back as at the next start: the field is kept by its name.
                           FieldNavigationManager.Serialize()
                           FieldNavigationManager.DeRegisterDataForm(df)
                           FieldNavigationManager.LoadSavedData(FieldNavigationManager.Deserialize())
                           df.Activate()
                           ' Focus is parked on Button1, so the text box can become active only
                           ' through the keystroke.
                           df.Button1.Focus()

                           ' Ctrl+Alt+NumPad3 asks for QuikTab slot 3, the slot bound to the text
                           ' box above.
                           FieldNavigationManager.ProcessKeyStroke(df, New KeyEventArgs(Keys.Control Or Keys.Alt Or Keys.NumPad3))
                           Assert.Same(hours, df.ActiveControl)
                       Finally
                           ' Deregistering again removes the registration the form was given,
                           ' before the form is closed.
                           FieldNavigationManager.DeRegisterDataForm(df)
                           df.Close()
                       End Try
                   End Sub)
    End Sub

End Class
