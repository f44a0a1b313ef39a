Imports System.Reflection
Imports SELVEVEL

''' <summary>
''' Time Card Entry (frmPTA013) and Attendance Entry (frmPTA014, frmPTA014Add) against the stand-in
''' server, opened from the menu tree. District 01, year 2026, site 0010 (user JSMITH); only these
''' tests use the T&amp;A forms 261001-261003 and 262001-262003 (stubs/Server/data/ta/).
''' </summary>
<Collection("app")>
Public Class TATests

#Region "Helpers"
    ''' <summary>Opens the menu entry of that text as the main window does and returns the screen it showed.</summary>
    Private Shared Function OpenFromMenu(Of T As Form)(ByVal text As String) As T
        Dim main As frmMain = EntryPoint._mainForm
        Dim found As TreeNode = Nothing
        Dim walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(nodes)
                   For Each n As TreeNode In nodes
                       ' Matched on the node's exact text. Since found is overwritten, when
                       ' several nodes share the text, the last one in depth-first pre-order is
                       ' opened.
                       If n.Text = text Then found = n
                       walk(n.Nodes)
                   Next
               End Sub
        walk(main.treeEmp.Nodes)
        main.OpenNode(found)
        ' The screen is taken to be the last open form of type T. Last throws if OpenNode showed
        ' none.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Runs a screen's own (private) handler or method.</summary>
    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        ' The name must pick out a single instance method, public or not. Arguments go to Invoke
        ' as given, so their count and types must fit that method. The result is the method's
        ' return value, or Nothing for a Sub.
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>The screen's status-strip message.</summary>
    Private Shared Function Msg(ByVal f As Form) As String
        ' Finds the strip by name among the form's direct controls, and the label by name among
        ' the strip's items. A form without them throws here.
        Return CType(f.Controls("ssLower"), StatusStrip).Items("tslMessage").Text
    End Function

    ''' <summary>Types text into a grid cell and leaves it for the next column, as a user does.</summary>
    Private Shared Sub TypeInto(ByVal grid As DataGridView, ByVal column As String, ByVal row As Integer, ByVal text As String)
        grid.CurrentCell = grid(column, row)
        ' Starting the edit with the cell current puts an editing control in place to receive the
        ' text.
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        ' Moving to the next column ends the edit and commits the text to the cell, as leaving it
        ' does. The column therefore must not be the grid's last.
        grid.CurrentCell = grid(grid.Columns(column).Index + 1, row)
    End Sub

    ''' <summary>
    ''' Runs steps on the UI thread, answering each message box they show; returns the messages' texts
    ''' (Mono's message box keeps its text in msgbox_text). The add-employee screen is left to the steps.
    ''' </summary>
    Private Shared Function Answer(ByVal steps As Action, Optional ByVal result As DialogResult = DialogResult.OK) As List(Of String)
        Dim seen As New List(Of String)
        Session.Ui(Sub()
                       ' Forms that are open before the steps start are never answered.
                       Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
                       Dim t As New Timer With {.Interval = 100}
                       AddHandler t.Tick, Sub()
                                              ' On each 100 ms tick, every modal form opened
                                              ' since, except the add-employee screen, is treated
                                              ' as a message box. Ticks keep arriving while a step
                                              ' waits in a modal loop, because that loop
                                              ' dispatches timer messages.
                                              For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Modal AndAlso Not before.Contains(o) AndAlso Not TypeOf o Is frmPTA014Add).ToList()
                                                  Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                                  ' Falls back to the form's caption when the
                                                  ' message-box field does not exist.
                                                  seen.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
                                                  ' Every box within one call gets the same answer. It
                                                  ' is OK by default, or Yes or No when a test passes
                                                  ' one, for instance to answer the save prompt on a
                                                  ' close.
                                                  box.DialogResult = result
                                                  box.Close()
                                              Next
                                          End Sub
                       t.Start()
                       Try
                           steps()
                       Finally
                           ' Stopped in Finally, so a failing step does not leave the timer
                           ' answering forms during later tests.
                           t.Stop()
                       End Try
                   End Sub)
        Return seen
    End Function

    ''' <summary>
    ''' Types into the control as the keyboard does (Mono's SendKeys needs a window manager): each key
    ''' goes down and types its character through the control's own message handling, unless the
    ''' form takes it first as a dialog key (Tab).
    ''' </summary>
    Private Shared Sub Press(ByVal target As Control, ByVal text As String)
        ' WndProc is protected, so it is reached through reflection. Invoking the base method's
        ' MethodInfo still runs the control's own override.
        Dim wndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each ch As Char In text
            ' The key code is the character's own code except for the period. For example, "7"
            ' gives 55 (Keys.D7), vbCr gives 13 (Keys.Enter) and vbTab gives 9 (Keys.Tab).
            Dim down As Message = Message.Create(target.Handle, &H100, New IntPtr(If(ch = "."c, Keys.OemPeriod, AscW(ch))), IntPtr.Zero)
            ' True means the key was taken before reaching the control, as Tab is, so neither the
            ' key-down nor the character is sent to it.
            If target.PreProcessMessage(down) Then Continue For
            wndProc.Invoke(target, New Object() {down})
            ' The character message follows the key-down, as the message loop's translation of the
            ' key would produce. No key-up is sent.
            wndProc.Invoke(target, New Object() {Message.Create(target.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)})
        Next
    End Sub

    ''' <summary>A left click near the control's left edge, through its own message handling.</summary>
    Private Shared Sub Click(ByVal target As Control)
        Dim wndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each msg As Integer In {&H201, &H202}
            ' Button down, then up, both sent straight to the control with the same arguments.
            wndProc.Invoke(target, New Object() {Message.Create(target.Handle, msg, New IntPtr(1), New IntPtr(&H2000A))})
        Next
    End Sub

    Private Shared Sub PressEnter(ByVal f As Form, ByVal box As Control, ByVal text As String)
        ' The text is set directly, with no key messages.
        box.Text = text
        ' The form's own txtID_KeyDown is then run with Enter, so the form must have a handler of
        ' that name. Both the time card screen and the add screen are driven this way.
        Run(f, "txtID_KeyDown", box, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Row of the grid whose column holds the value (trimmed), -1 when none.</summary>
    Private Shared Function RowOf(ByVal grid As DataGridView, ByVal column As String, ByVal value As String) As Integer
        For i As Integer = 0 To grid.RowCount - 1
            ' Cell values are trimmed before comparing, so "000104" followed by blanks matches
            ' "000104". The first matching row wins.
            If Trim(CStr(grid(column, i).Value)) = value Then Return i
        Next
        Return -1
    End Function
#End Region

#Region "Time Card Entry"
    <Fact>
    Public Sub TimeCardEntry_AddsAnEmployeesPayLineAndTheSavedHoursComeBack()
        ' Every box in these steps is answered Yes. The only one expected is the prompt shown when
        ' a screen with unsaved hours is closed.
        Dim shown As List(Of String) = Answer(Sub()
                       Dim f As frmPTA013 = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                       Assert.True(f.qgrdHours.Columns("WEEK5").Visible)   ' PTA010 week setting "5"
                       ' Choosing the form in the list loads its cards into the grid: one card
                       ' before any add.
                       f.qcmbFormat.SelectedValue = "261001"
                       Assert.Equal(1, f.qgrdHours.RowCount)
                       Assert.Equal("JOHN SMITH", Trim(CStr(f.qgrdHours("EMP_NAME", 0).Value)))

                       ' Typed as the user does: the ID and Enter, then the hours in the week cell that Add Row opens.
                       Press(f.txtID, "104" & vbCr)
                       Run(f, "txtID_Validated", f.txtID, EventArgs.Empty)   ' the Tab that the screen sends for Enter leaves the box
                       ' After the lookup, the employee's name shows and his pay lines fill the
                       ' list: two for this ID.
                       Assert.Contains("NGUYEN", f.lblEmployeeName.Text)
                       Assert.Equal(2, f.qcmbPayLine.Items.Count)
                       f.qcmbPayLine.SelectedValue = "02"
                       ' Choosing pay line "02" shows the account that goes with it.
                       Assert.Equal("01-6500-1100-011", f.lblAccount.Text)
                       f.btnAdd.PerformClick()
                       Assert.Equal("Add Complete", Msg(f))
                       ' Add put a second card in the grid and reported it in the screen's status
                       ' strip.
                       Assert.Equal(2, f.qgrdHours.RowCount)
                       ' The hours are typed into the week cell that Add left in edit. Tab commits
                       ' them, and the total shows with two decimals.
                       Press(f.qgrdHours.EditingControl, "7.5" & vbTab)
                       Assert.Equal("7.50", f.qgrdHours("TOTAL", 1).Value)
                       f.tlStrpBttnSave.PerformClick()
                       Assert.Equal("Update Complete", Msg(f))
                       ' Down in the week cell moves to the next card and changes nothing: closing does not ask.
                       Dim down As Message = Message.Create(f.qgrdHours.EditingControl.Handle, &H100, New IntPtr(Keys.Down), IntPtr.Zero)
                       GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.qgrdHours.EditingControl, New Object() {down})
                       Assert.Equal(1, f.qgrdHours.RowIndex)
                       ' No prompt here, because the save left nothing unsaved.
                       f.Close()

                       f = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                       f.qcmbFormat.SelectedValue = "261001"
                       ' The card is found by the employee number padded to six digits, not by its
                       ' row position.
                       Dim r As Integer = RowOf(f.qgrdHours, "EMP_NO", "000104")
                       ' SEQ "2": the added line is the second card on the form.
                       Assert.Equal("2", f.qgrdHours("SEQ", r).Value)
                       Assert.Equal("07.50", f.qgrdHours("WEEK1", r).Value)   ' as the screen writes it, not "007.5"
                       ' The total is compared as a number, so its formatting does not matter
                       ' here.
                       Assert.Equal(7.5, Val(f.qgrdHours("TOTAL", r).Value))
                       ' The budget column holds the account that pay line "02" showed when the
                       ' card was added.
                       Assert.Equal("01-6500-1100-011", f.qgrdHours("BUDGET", r).Value)
                       Press(f.qgrdHours.EditingControl, "6")   ' typed and not saved: closing asks, and Yes saves them
                       ' This close shows the test's one prompt, and Yes saves the typed 6.
                       f.Close()

                       f = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                       f.qcmbFormat.Focus()   ' the form is picked in its list, which keeps the focus
                       f.qcmbFormat.SelectedValue = "261001"
                       ' The 6 kept by the Yes answer, written back with two decimals.
                       Assert.Equal("06.00", f.qgrdHours("WEEK1", 0).Value)
                       ' A click on that week opens it with the week selected: 8 typed replaces the 6.
                       Click(f.qgrdHours.EditingControl)
                       Press(f.qgrdHours.EditingControl, "8" & vbTab)
                       Assert.Equal("15.50", f.qgrdHours("TOTAL", 0).Value)   ' with week 2's 7.50
                       ' Saved directly, so the close that follows raises no prompt.
                       f.tlStrpBttnSave.PerformClick()
                       f.Close()

                       f = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                       f.qcmbFormat.SelectedValue = "261001"
                       ' The 8 comes back formatted as "08.00".
                       Assert.Equal("08.00", f.qgrdHours("WEEK1", 0).Value)
                       f.Close()
                   End Sub, DialogResult.Yes)
        ' A single box across all these steps: the prompt from the close after the unsaved 6.
        Assert.Single(shown)
        Assert.StartsWith("You have unsaved changes in this form.", shown(0))
    End Sub

    <Fact>
    Public Sub TimeCardEntry_WrongEmployeeIdLeavesNoEmployeeAndNoPayLines()
        Answer(Sub()
                       Dim f As frmPTA013 = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                       ' Form 261003, which the following test shows to be posted. Here it is used
                       ' only for the employee lookup.
                       f.qcmbFormat.SelectedValue = "261003"
                       PressEnter(f, f.txtID, "101")
                       ' A known ID fills the pay-line list, with two entries for this one.
                       Assert.Equal(2, f.qcmbPayLine.Items.Count)
                       PressEnter(f, f.txtID, "999")
                       ' An unknown ID clears the employee's name, the account and every pay line.
                       Assert.Equal("", f.lblEmployeeName.Text)
                       Assert.Equal("", f.lblAccount.Text)
                       Assert.Equal(0, f.qcmbPayLine.Items.Count)
                       ' The not-found status goes to the main window's strip, not to the screen's
                       ' own.
                       Assert.Equal("No records found", EntryPoint._mainForm.tslStatus.Text)
                       f.btnAdd.PerformClick()
                       ' With no employee, Add adds no card, so the grid keeps its single row.
                       Assert.Equal(1, f.qgrdHours.RowCount)
                       f.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TimeCardEntry_PostedFormRefusesTheAddAndTheSaveWithTheServersMessage()
        ' Boxes shown in these steps, including any prompt on closing with unsaved hours, are
        ' answered No, so nothing is saved by the close.
        Answer(Sub()
                              Dim f As frmPTA013 = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                              f.qcmbFormat.SelectedValue = "261003"
                              PressEnter(f, f.txtID, "101")
                              f.btnAdd.PerformClick()
                              ' Add is refused on the posted form, and the grid keeps its one row.
                              Assert.Equal("Add Failed", Msg(f))
                              Assert.Equal(1, f.qgrdHours.RowCount)
                              TypeInto(f.qgrdHours, "WEEK1", 0, "1")
                              f.tlStrpBttnSave.PerformClick()
                              ' The status strip carries the server's refusal text after "Update
                              ' Failed - ".
                              Assert.Equal("Update Failed - FORM 261003 HAS BEEN POSTED - NO CHANGES ALLOWED", Msg(f))
                              Assert.Equal(1, Val(f.qgrdHours("WEEK1", 0).Value))   ' the refused save keeps the typed hours
                              f.Close()
                          End Sub, DialogResult.No)
    End Sub

    <Fact>
    Public Sub TimeCardEntry_ClosingWithUnsavedHoursSavesThemOnYesAndKeepsTheGridLayout()
        Dim shown As List(Of String) = Answer(Sub()
                                                             Dim f As frmPTA013 = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                                                             f.qcmbFormat.SelectedValue = "261002"
                                                             TypeInto(f.qgrdHours, "WEEK3", 0, "4")
                                                             ' TypeInto edits the cell without key events, so the
                                                             ' grid's own KeyDown handler is run here for the 4
                                                             ' key.
                                                             Run(f, "qgrdHours_KeyDown", f.qgrdHours, New KeyEventArgs(Keys.D4))
                                                             ' Changed so that the reopened screen can show
                                                             ' whether the grid layout was kept on close.
                                                             f.qgrdHours.Columns("WEEK3").Width = 77
                                                             f.Close()
                                                         End Sub, DialogResult.Yes)
        ' Exactly one box: the unsaved-changes prompt, answered Yes.
        Assert.Single(shown)
        Session.Ui(Sub()
                       Dim f As frmPTA013 = OpenFromMenu(Of frmPTA013)("Time Card Entry")
                       ' The width set before the close comes back on a new screen, before any
                       ' form is chosen.
                       Assert.Equal(77, f.qgrdHours.Columns("WEEK3").Width)
                       f.qcmbFormat.SelectedValue = "261002"
                       Assert.Equal(4, Val(f.qgrdHours("WEEK3", 0).Value))
                       ' A total of 10 with 4 in week 3 means the card's other weeks hold 6 hours,
                       ' and the saved 4 was added to them.
                       Assert.Equal(10, Val(f.qgrdHours("TOTAL", 0).Value))
                       f.Close()
                   End Sub)
    End Sub
#End Region

#Region "Attendance Entry"
    <Fact>
    Public Sub AttendanceEntry_ShowsTheCalendarDaysAndTheSavedAbsenceComesBack()
        ' No box is expected anywhere in these steps.
        Dim shown As List(Of String) = Answer(Sub()
                       Dim f As frmPTA014 = OpenFromMenu(Of frmPTA014)("Time and Attendance Batches")
                       ' Form 262001 lists two employees.
                       f.cboForm.SelectedValue = "262001"
                       Assert.Equal(2, f.grdMain.RowCount)
                       ' Each absence-reason column is headed by its day followed by "AR". The
                       ' sixth hours column is headed "Holiday Hours" instead. The tenth day
                       ' column is the last one in use, so AR11 is hidden.
                       Assert.Equal("01/12 AR", f.grdMain.Columns("AR1").HeaderText)
                       Assert.Equal("Holiday Hours", f.grdMain.Columns("Hours6").HeaderText)
                       Assert.Equal("01/23 AR", f.grdMain.Columns("AR10").HeaderText)
                       Assert.False(f.grdMain.Columns("AR11").Visible)

                       ' An absence code, its hours and the no-absence flag are entered for the
                       ' first employee, then saved once.
                       TypeInto(f.grdMain, "AR2", 0, "SI")
                       TypeInto(f.grdMain, "Hours2", 0, "7.5")
                       f.grdMain("NoAbsence", 0).Value = "Y"
                       f.tsbSave.PerformClick()
                       ' Save is disabled once the changes are stored, and the close that follows
                       ' raises no prompt.
                       Assert.False(f.tsbSave.Enabled)
                       f.Close()

                       f = OpenFromMenu(Of frmPTA014)("Time and Attendance Batches")
                       f.cboForm.SelectedValue = "262001"
                       ' On a new screen, the saved code, hours and flag come back for the first
                       ' employee.
                       Assert.Equal("SI", Trim(CStr(f.grdMain("AR2", 0).Value)))
                       Assert.Equal(7.5, Val(f.grdMain("Hours2", 0).Value))
                       Assert.Equal("Y", f.grdMain("NoAbsence", 0).Value)
                       ' The second employee's day stays blank.
                       Assert.Equal("", Trim(CStr(f.grdMain("AR2", 1).Value)))
                       f.Close()
                   End Sub)
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub AttendanceEntry_SaveRefusesWhatTheRulesForbidWithTheScreensMessage()
        ' Each case holds: reason column, reason, hours column, hours, flag, and the message the
        ' save is expected to give.
        Dim cases As New List(Of String())
        cases.Add({"AR1", "ZZ", "Hours1", "2", "Y", "Absence Reason not defined for employee's leave group"})
        ' Eight hours in one day is expected to exceed the employee's hours per day.
        cases.Add({"AR1", "SI", "Hours1", "8", "Y", "Units cannot be greater than hours/day"})
        cases.Add({"AR6", "SI", "Hours6", "2", "Y", "Absence entered for invalid date"})
        cases.Add({"AR1", "", "Hours1", "2", "Y", "Missing Absence Reason code"})
        ' The flag is a single blank here, while an absence exists.
        cases.Add({"AR1", "SI", "Hours1", "2", " ", "Flag may not be blank when abences exist"})
        Dim f As frmPTA014 = Nothing
        Session.Ui(Sub()
                       ' One screen on form 262002 serves every case. Each case's values are
                       ' cleared after its save.
                       f = OpenFromMenu(Of frmPTA014)("Time and Attendance Batches")
                       f.cboForm.SelectedValue = "262002"
                   End Sub)
        For Each c As String() In cases
            Dim shown As List(Of String) = Answer(Sub()
                                                                 ' Values are set on the cells directly, without an
                                                                 ' edit.
                                                                 f.grdMain(c(0), 0).Value = c(1)
                                                                 f.grdMain(c(2), 0).Value = c(3)
                                                                 f.grdMain("NoAbsence", 0).Value = c(4)
                                                                 f.tsbSave.PerformClick()
                                                                 ' Reason and hours are cleared so the next case
                                                                 ' starts from an empty first row. The flag is set by
                                                                 ' every case.
                                                                 f.grdMain(c(0), 0).Value = ""
                                                                 f.grdMain(c(2), 0).Value = ""
                                                             End Sub)
            Assert.Equal(1, shown.Count)
            ' The message starts with the row's sequence number, "SeqNo: 1 ", followed by the
            ' rule's text.
            Assert.Contains("SeqNo: 1 " & c(5), shown(0))
        Next
        ' Closing with Yes to saving, where the save is refused, keeps the screen and its edits.
        Answer(Sub()
                   f.grdMain("AR1", 0).Value = "ZZ"
                   f.grdMain("Hours1", 0).Value = "2"
                   f.Close()
               End Sub, DialogResult.Yes)
        Session.Ui(Sub()
                       ' The refused save left the screen open, still showing the typed reason.
                       Assert.False(f.IsDisposed)
                       Assert.Equal("ZZ", f.grdMain("AR1", 0).Value)
                       ' Cleared so that the final close has nothing to save.
                       f.grdMain("AR1", 0).Value = ""
                       f.grdMain("Hours1", 0).Value = ""
                   End Sub)
        ' No to the save prompt closes the screen without saving.
        Answer(Sub() f.Close(), DialogResult.No)
    End Sub

    <Fact>
    Public Sub AttendanceEntry_AddEmployeeFindsHimByIdAndHeThenShowsOnTheForm()
        ' Status texts read off the add screen, in the order the steps produce them.
        Dim messages As New List(Of String)
        ' Answer leaves the add screen to these steps. Any other box would be recorded and fail
        ' the empty check below.
        Dim shown As List(Of String) = Answer(Sub()
                                                  Dim f As frmPTA014 = OpenFromMenu(Of frmPTA014)("Time and Attendance Batches")
                                                  f.cboForm.SelectedValue = "262003"
                                                  ' Form 262003 starts with one employee.
                                                  Assert.Equal(1, f.grdMain.RowCount)
                                                  ' The add screen is modal: its steps run once it shows.
                                                  Dim t As New Timer With {.Interval = 100}
                                                  ' Created inside the steps, so its ticks run in the
                                                  ' add screen's modal loop, which tsbAdd starts
                                                  ' below.
                                                  AddHandler t.Tick, Sub()
                                                                         Dim a As frmPTA014Add = Application.OpenForms.OfType(Of frmPTA014Add)().FirstOrDefault()
                                                                         ' Ticks that come before the screen is visible do
                                                                         ' nothing.
                                                                         If a Is Nothing OrElse Not a.Visible Then Exit Sub
                                                                         ' Stopped first, so the steps below run once even if
                                                                         ' they take longer than a tick.
                                                                         t.Stop()
                                                                         ' An unknown ID: the save is refused with the
                                                                         ' valid-employee message.
                                                                         PressEnter(a, a.txtID, "999")
                                                                         a.tsbSave.PerformClick()
                                                                         messages.Add(Msg(a))
                                                                         ' An ID already on the form: the save is refused
                                                                         ' with the server's message.
                                                                         PressEnter(a, a.txtID, "101")
                                                                         a.tsbSave.PerformClick()
                                                                         messages.Add(Msg(a))
                                                                         ' A known ID not yet on the form: the leave-group
                                                                         ' label shows his group.
                                                                         PressEnter(a, a.txtID, "104")
                                                                         messages.Add(a.lblLG.Text)
                                                                         ' An ID typed over the found one, and not looked up, is not saved as him.
                                                                         a.txtID.Text = "105"
                                                                         a.tsbSave.PerformClick()
                                                                         messages.Add(Msg(a))
                                                                         ' Looked up again, so the save takes him and the add
                                                                         ' screen closes. No status is read after that.
                                                                         PressEnter(a, a.txtID, "104")
                                                                         a.tsbSave.PerformClick()
                                                                     End Sub
                                                  t.Start()
                                                  f.tsbAdd.PerformClick()
                                                  ' The add screen is gone once the tsbAdd click
                                                  ' returns.
                                                  Assert.False(Application.OpenForms.OfType(Of frmPTA014Add)().Any())
                                                  ' The new row, found by its padded ID, gets sequence
                                                  ' 2, his name, leave group "02" and 8 hours per day.
                                                  Dim r As Integer = RowOf(f.grdMain, "ExtRef", "000104")
                                                  Assert.Equal("2", f.grdMain("SeqNo", r).Value)
                                                  Assert.Equal("NGUYEN, LINDA", f.grdMain("Name", r).Value)
                                                  Assert.Equal("02", f.grdMain("LvGrp", r).Value)
                                                  Assert.Equal(8, Val(f.grdMain("HoursPerDay", r).Value))
                                                  f.Close()
                                              End Sub)
        Assert.Empty(shown)
        ' The four messages, in the order the steps raised them.
        Assert.Equal({"A valid employee must be entered", "EMPLOYEE IS ALREADY ON FORM 262003", "LG: 02", "A valid employee must be entered"}, messages)
    End Sub
#End Region

End Class
