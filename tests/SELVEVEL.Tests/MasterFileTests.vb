Imports System.Reflection
Imports SELVEVEL
Imports SELVEVEL.frmEmployeeAdvancedSearchEx
Imports StandInServer

''' <summary>
''' The master-file code pickers with their selection dialog (frmMasterFileSelect) and the Reload
''' Master Files screen (frmMasterfileDataCache), against the stand-in server's master files.
''' </summary>
<Collection("app")>
Public Class MasterFileTests

#Region "Helpers"
    ''' <summary>Opens the menu entry whose ModuleOrTaskName is name, as a double-click does.</summary>
    Private Shared Sub OpenMenu(ByVal name As String)
        ' OpenMenu walks the whole menu tree depth-first with no early exit, so when several
        ' entries share the name, the last one in that order is opened. Only the node's
        ' ModuleOrTaskName is trimmed, so name must be passed without padding.
        Dim main As frmMain = EntryPoint._mainForm
        Dim found As TreeNode = Nothing
        ' The lambda is declared as Nothing first so that its body can call walk recursively for
        ' each node's children.
        Dim walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(nodes)
                   For Each n As TreeNode In nodes
                       If TypeOf n Is LinkNode AndAlso Trim(CType(n, LinkNode).ModuleOrTaskName) = name Then found = n
                       walk(n.Nodes)
                   Next
               End Sub
        walk(main.treeEmp.Nodes)
        ' The test stops here when no entry matches, so OpenNode is never given Nothing.
        Assert.NotNull(found)
        main.OpenNode(found)
    End Sub

    ''' <summary>
    ''' On the UI thread: runs open, which must show a modal T, and runs act on that dialog while it
    ''' is shown (act ends it; whatever is still open afterwards is closed).
    ''' </summary>
    Private Shared Sub WithDialog(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T))
        ' open blocks while the modal dialog runs its own message loop. The WinForms timer ticks
        ' on that loop, which is the only place act can reach the dialog before open returns.
        Dim ran As Boolean = False
        Dim err As Exception = Nothing
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Only a modal, visible T counts, so a hidden or non-modal form
                                   ' of the same type does not end the polling.
                                   Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                   If dlg Is Nothing Then Return
                                   ' The timer is stopped before act runs, so a tick during act's
                                   ' own message pumping cannot start act a second time.
                                   timer.Stop()
                                   ran = True
                                   Try
                                       act(dlg)
                                   Catch ex As Exception
                                       ' An exception thrown inside the tick would surface in the
                                       ' dialog's message loop, so it is kept and rethrown once
                                       ' open has returned.
                                       err = ex
                                   End Try
                                   ' When act leaves the dialog open, it is closed here so that
                                   ' open returns instead of waiting forever.
                                   If Not dlg.IsDisposed AndAlso dlg.Visible Then dlg.Close()
                               End Sub
        timer.Start()
        Try
            open()
        Finally
            ' The timer stops even if open throws, so it cannot fire in a later test.
            timer.Stop()
        End Try
        ' The original exception is kept as the inner exception, so its stack trace survives.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        ' ran is still False when open returned without ever showing a modal T.
        Assert.True(ran, "the selection dialog did not open")
    End Sub

    ''' <summary>The texts a list box shows.</summary>
    Private Shared Function Shown(ByVal lst As ListBox) As String()
        ' GetItemText applies the list's display settings, so this returns the text the user sees
        ' rather than the bound DataRowView.
        Return lst.Items.Cast(Of Object)().Select(Function(i) lst.GetItemText(i)).ToArray()
    End Function

    ''' <summary>In the dialog: selects the From list's rows of the codes, then Add.</summary>
    Private Shared Sub Pick(ByVal dlg As frmMasterFileSelect, ParamArray codes() As String)
        ' Earlier selections are cleared first, so Add moves only the codes given here.
        dlg.qlstBxFrom.ClearSelected()
        For i = 0 To dlg.qlstBxFrom.Items.Count - 1
            ' ComboCode is trimmed before the comparison, so a padded code such as "REG " matches
            ' "REG". Picking by code works in either sort order.
            If codes.Contains(Trim(CType(dlg.qlstBxFrom.Items(i), DataRowView)("ComboCode"))) Then dlg.qlstBxFrom.SetSelected(i, True)
        Next
        dlg.qbttnAdd.PerformClick()
    End Sub

    ''' <summary>Raises a control's Validated event, as leaving it does.</summary>
    Private Shared Sub Validate(ByVal c As Control)
        ' OnValidated is protected, so it is reached through reflection; the event runs without
        ' focus having to move.
        GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub
#End Region

    <Fact>
    Public Sub TurnaroundReportPickersTakeTheServersCodesFromTheSelectionDialog()
        ' With the cache cleared, the pickers below must fetch their master files from the server
        ' during this test.
        Session.Ui(Sub() MasterfileDataCache.ClearAllRecords())
        Dim rpt As frmReport = Nothing
        Session.Ui(Sub()
                       OpenMenu("pta200")
                       ' Single fails the test when the menu entry did not open exactly one report
                       ' window.
                       rpt = Application.OpenForms.OfType(Of frmReport)().Single()
                   End Sub)
        Try
            Dim payType As ucMFPayType = rpt.PTA200.UcMFPayType1
            Dim sched As ucPaySchedule = rpt.PTA200.UcPaySchedule1
            Session.Ui(Sub()
                           ' A code the master file lacks is kept as typed, with no name.
                           payType.qtbCode1.Text = "ZZZ"
                           WithDialog(Of frmMasterFileSelect)(
                               Sub() payType.btnPayCodeSelections.PerformClick(),
                               Sub(dlg)
                                   Assert.Equal("Pay Type Selection", dlg.Text)
                                   ' Each row is the code padded to the widest code's width, then
                                   ' " - " and the name. For example, "OVT" becomes "OVT " to line
                                   ' up with the four-letter codes.
                                   Assert.Equal({"DOCK - Docked Pay", "OVT  - Overtime", "REG  - Regular Pay", "STP  - Stipend", "SUB  - Substitute Pay", "XTRA - Additional Hours"}, Shown(dlg.qlstBxFrom))
                                   ' The second list holds the codes already entered; "ZZZ" is
                                   ' shown padded to width 4, with no name because the server has
                                   ' none.
                                   Assert.Equal({"ZZZ "}, Shown(dlg.qlstbx0))
                                   dlg.tlStrpBttnSortbyDesc.PerformClick()
                                   ' Sorting by description also puts the name first in each row's
                                   ' text.
                                   Assert.Equal("Additional Hours - XTRA", Shown(dlg.qlstBxFrom).First())
                                   Pick(dlg, "REG", "XTRA")
                                   dlg.tlStrpBttnReturn.PerformClick()
                               End Sub)
                           ' GetValues returns all five boxes at width 4. The code typed by hand
                           ' stays first, the picks follow, and the unused boxes hold blanks. XTRA
                           ' is expected ahead of REG, matching the description order the list was
                           ' in when they were added.
                           Assert.Equal({"ZZZ ", "XTRA", "REG ", "    ", "    "}, payType.GetValues())

                           ' Pay schedules: the user's district and fiscal year only (01/26).
                           WithDialog(Of frmMasterFileSelect)(
                               Sub() sched.btnPayCodeSelections.PerformClick(),
                               Sub(dlg)
                                   Assert.Equal({"10MO   - Ten Month", "MONTH  - Monthly", "SEMI   - Semi-monthly"}, Shown(dlg.qlstBxFrom))
                                   Pick(dlg, "10MO", "SEMI")
                                   dlg.tlStrpBttnReturn.PerformClick()
                               End Sub)
                           ' Schedule codes come back padded to width 6.
                           Assert.Equal({"10MO  ", "SEMI  "}, sched.GetValues().Take(2).ToArray())
                           ' The pay schedule picker always returns its twelve boxes, filled or
                           ' not.
                           Assert.Equal(12, sched.GetValues().Length)
                       End Sub)
        Finally
            ' The report is closed even when an assertion fails, so a later Single on frmReport
            ' does not see two windows.
            Session.Ui(Sub() rpt.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ReloadMasterFilesShowsAChangedFileOutOfDateAndReloadsIt()
        ' The picker is a user control, so it gets a plain form to live in.
        Dim host As New Form
        Dim picker As New ucTerminationReason
        Dim screen As frmMasterfileDataCache = Nothing
        ' codes opens the picker's dialog and keeps the first two characters of each From row,
        ' which are the two-character codes at this width.
        Dim codes = Function() As String()
                        Dim listed() As String = Nothing
                        WithDialog(Of frmMasterFileSelect)(Sub() picker.btnPayCodeSelections.PerformClick(),
                                                           Sub(dlg) listed = Shown(dlg.qlstBxFrom).Select(Function(s) s.Substring(0, 2)).ToArray())
                        Return listed
                    End Function
        ' termRow is Nothing while the term-code file is not in the cache's list.
        Dim termRow = Function() As DataGridViewRow
                          Return screen.grdMain.Rows.Cast(Of DataGridViewRow)().SingleOrDefault(Function(r) CStr(r.Cells("FileName").Value) = "PERPAY_M_TERM_CODE_CACHE")
                      End Function
        ' The cache's time stamp is the server's (as shown, to the second).
        Dim matches = Function() CStr(termRow().Cells("CacheDateTime").Value) = CStr(termRow().Cells("ServerDateTime").Value)
        Try
            Session.Ui(Sub()
                           OpenMenu("MFCACHE")
                           screen = Application.OpenForms.OfType(Of frmMasterfileDataCache)().Single()
                           ' Button1 opens the list of screens that use the cache.
                           screen.Button1.PerformClick()
                           Dim supported As frmMasterfileDataCacheScreens = Application.OpenForms.OfType(Of frmMasterfileDataCacheScreens)().Single()
                           Assert.Equal("Advanced Search", supported.grdMain.Rows(0).Cells("Screen").Value)
                           supported.Close()
                           screen.tsbClearAll.PerformClick()
                           ' After Clear All, the term-code file is no longer listed.
                           Assert.Null(termRow())

                           ' The district and the two-character alphanumeric definition are set
                           ' before the first dialog opens.
                           picker.CurrDist = "01"
                           picker.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
                           host.Controls.Add(picker)
                           host.Show()
                           ' Opening the dialog is what loads the file into the cache, so only the
                           ' following refresh lists its row.
                           Assert.Equal({"DS", "RS", "RT"}, codes())
                           screen.tsbRefresh.PerformClick()
                           Assert.Equal("PERPAY.M_TERM_CODE", CStr(termRow().Cells("DisplayName").Value))
                           Assert.True(matches())
                       End Sub)

            ' The server's data changes: its list gives the file a new time stamp.
            Threading.Thread.Sleep(1100)
            ' A new code, LA, is added for district 01 as a record padded to 34 characters.
            IO.File.AppendAllText(DataStore.PathOf("mf/PERPAY.M_TERM_CODE.txt"), "01LALaid Off".PadRight(34) & vbLf)

            Session.Ui(Sub()
                           screen.tsbRefresh.PerformClick()
                           ' The refresh now shows the stamps differ, yet the picker still lists
                           ' the old codes, because it reads the cached copy.
                           Assert.False(matches())
                           Assert.Equal({"DS", "RS", "RT"}, codes())

                           ' The row's Reload (Enter on its Reload cell).
                           screen.grdMain.CurrentCell = termRow().Cells("Clear")
                           ' OnKeyDown is protected, so Enter is raised through reflection on the
                           ' grid while the "Clear" cell is current.
                           GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(screen.grdMain, New Object() {New KeyEventArgs(Keys.Enter)})
                           ' A reload drops the row from the cache list; the next dialog fetches
                           ' the file again and brings in LA.
                           Assert.Null(termRow())
                           Assert.Equal({"DS", "LA", "RS", "RT"}, codes())
                           screen.tsbRefresh.PerformClick()
                           Assert.True(matches())
                       End Sub)
        Finally
            ' Both windows are closed even when an assertion fails, and screen only when it was
            ' opened.
            Session.Ui(Sub()
                           host.Close()
                           If screen IsNot Nothing Then screen.Close()
                       End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub NumericCodesAreZeroFilledToTheirWidthWhenLeft()
        Session.Ui(Sub()
                       ' Count sets how many code boxes the picker has; here there are five.
                       Dim payType As New ucMFPayType With {.Count = 5}
                       payType.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 4)
                       payType.qtbCode1.Text = "7"
                       ' Numeric codes are zero-filled when the box is left: "7" at width 4
                       ' becomes "0007".
                       Validate(payType.qtbCode1)
                       Assert.Equal("0007", payType.qtbCode1.Text)
                       ' Alphanumeric codes are padded with blanks instead.
                       payType.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 4)
                       payType.qtbCode2.Text = "7"
                       ' No Validate call here: GetValues pads the second box to width 4 with
                       ' blanks, giving "7   ".
                       Assert.Equal("7   ", payType.GetValues()(1))

                       ' The pay schedule zero-fills Number codes, box 11 of the second row too.
                       Dim sched As New ucPaySchedule With {.Count = 12}
                       sched.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Number, 6)
                       sched.qtbCode11.Text = "5"
                       Validate(sched.qtbCode11)
                       ' Number codes at width 6 fill "5" to "000005".
                       Assert.Equal("000005", sched.qtbCode11.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SelectionDialogTitlesMixedCaseTypes()
        Session.Ui(Sub()
                       ' The dialog's title expands the type "Emp Type" to "Employee Type
                       ' Selection".
                       Using dlg As New frmMasterFileSelect("useevents", "Emp Type", Nothing, False, frmMasterFileSelect.SortMode.ByCode)
                           dlg.Show()
                           Assert.Equal("Employee Type Selection", dlg.Text)
                           dlg.Close()
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub CachesGiveADistrictsCodesAtTheirWidthInTheAskedOrder()
        Session.Ui(Sub()
                       Dim byName As DataTable = MasterfileDataCache.PERPAY_M_CONTROL_GROUP_CACHE.GetAllForDistrict("01", MasterfileDataCache.MasterfileSortMode.ByName)
                       ' Sorting by name puts 0300 first because its name, Administration, sorts
                       ' ahead of the others.
                       Assert.Equal({"0300", "0100", "0200"}, byName.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ComboCode"))).ToArray())
                       Assert.Equal("0300 - Administration", byName.Rows(0)("DisplayCodeFirst"))
                       ' Calendars are filtered by both district "02" and year "26", which leaves
                       ' one code.
                       Dim calendars As DataTable = MasterfileDataCache.PERPAY_D_CALENDAR_CACHE.GetAllForDistrictYear("02", "26", MasterfileDataCache.MasterfileSortMode.ByCode)
                       Assert.Equal({"C185"}, calendars.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ComboCode"))).ToArray())
                       ' The generic base is called with the cache type and its record type;
                       ' GetAll takes no district. Codes keep their width of 6, for example "PERS
                       ' ".
                       Dim stdProfiles As DataTable = MasterfileDataCache.CodeDrivenMasterfileBaseClass(Of MasterfileDataCache.PERPAY_M_STA_DED_PROFLE_CACHE, TELTANORSystem.Databases.PERPAY.M_STA_DED_PROFLE).GetAll(MasterfileDataCache.MasterfileSortMode.ByCode)
                       Assert.Equal({"NOFICA", "PERS  ", "STD   ", "STRS  "}, stdProfiles.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ComboCode"))).ToArray())
                   End Sub)
    End Sub

    <Fact>
    Public Sub AbsenceReasonIndicesAreFoundOnlyInTheirLeaveGroup()
        Session.Ui(Sub()
                       ' Reason SI in leave group CE of district 01 gives indices, and the first
                       ' two are 01 and 02.
                       Assert.Equal({"01", "02"}, MasterfileDataCache.PERPAY_M_ABT_INDICES_CACHE.GetIndicesForAbsenceReason("01", "CE", "SI").AbiIndices.Take(2).ToArray())
                       ' Reason VA is not found in group CE, so AbiIndices is Nothing rather than
                       ' an empty list.
                       Assert.Null(MasterfileDataCache.PERPAY_M_ABT_INDICES_CACHE.GetIndicesForAbsenceReason("01", "CE", "VA").AbiIndices)
                   End Sub)
    End Sub

End Class
