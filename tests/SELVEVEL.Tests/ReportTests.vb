Imports SELVEVEL
Imports TELTANORSystem.GUI.Controls

''' <summary>
''' Job requests (frmReport and its request panels), opened from the menu tree as a user does and
''' submitted through the form's own toolbar to the stand-in server's job queue.
''' </summary>
<Collection("app")>
Public Class ReportTests

#Region "Helpers"
    ''' <summary>Opens the menu entry whose ModuleOrTaskName is key, as a double-click does; returns the report form.</summary>
    Private Shared Function OpenFromMenu(ByVal key As String) As frmReport
        Dim main As frmMain = EntryPoint._mainForm
        Dim found As TreeNode = Nothing
        ' walk is declared as Nothing first so that the lambda can call itself on each node's
        ' children.
        Dim walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(nodes)
                   For Each n As TreeNode In nodes
                       Dim ln As LinkNode = TryCast(n, LinkNode)
                       ' Trimming lets a padded ModuleOrTaskName match. Every node in the tree is
                       ' visited, and a later match overwrites an earlier one.
                       If ln IsNot Nothing AndAlso Trim(ln.ModuleOrTaskName) = key Then found = n
                       walk(n.Nodes)
                   Next
               End Sub
        walk(main.treeEmp.Nodes)
        main.OpenNode(found)
        ' Single fails unless exactly one frmReport is open after the node is opened.
        Return Application.OpenForms.OfType(Of frmReport)().Single()
    End Function

    ''' <summary>Types "name=value" entries (separated by |) into the panel's fields by name.</summary>
    Private Shared Sub TypeInto(ByVal frm As frmReport, ByVal fields As String)
        For Each entry As String In fields.Split("|"c)
            Dim p As String() = entry.Split("="c)
            ' Passing True searches nested containers too. Single demands exactly one control with
            ' that name on the form.
            Dim c As Control = frm.Controls.Find(p(0), True).Single()
            If TypeOf c Is TELTANORDateTimePicker Then
                ' The test data gives dates as yyyy-MM-dd; ParseExact rejects any other layout.
                CType(c, TELTANORDateTimePicker).DateOnScreen = Date.ParseExact(p(1), "yyyy-MM-dd", Nothing)
            ElseIf TypeOf c Is ComboBox Then
                ' The combo is set through SelectedValue, so the given value must match its
                ' underlying values, not the text shown.
                CType(c, ComboBox).SelectedValue = p(1)
            Else
                c.Text = p(1)
            End If
        Next
    End Sub

    Private Shared Function StatusText(ByVal frm As Form) As String
        ' The message is the item named tslMessage in the form's status strips; Single fails if no
        ' such item exists.
        Return frm.Controls.OfType(Of StatusStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)()).Single(Function(i) i.Name = "tslMessage").Text
    End Function

    Private Shared Function QueuedJobs() As List(Of String)
        ' The queue file is read fresh on each call, so counts taken before and after a submit can
        ' be compared.
        Return StandInServer.DataStore.ReadLines("jobs/queue.txt")
    End Function

    Private Shared Sub CloseAll()
        Session.Ui(Sub()
                       ' ToList copies the list before closing, because each Close changes
                       ' OpenForms while it would be enumerated.
                       For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) TypeOf x Is frmReport OrElse TypeOf x Is frmJobScript).ToList()
                           f.Close()
                       Next
                   End Sub)
    End Sub

    ''' <summary>
    ''' Submits the open request (Ctrl+S's toolbar button), answering the message box the reply shows;
    ''' returns the messages (Mono's message box keeps its text in msgbox_text).
    ''' </summary>
    Private Shared Function Submit(ByVal frm As frmReport) As List(Of String)
        Dim seen As New List(Of String)
        Session.Ui(Sub()
                       ' This WinForms timer ticks on the UI thread. A message box shown during
                       ' PerformClick runs its own message loop, so the ticks still fire and can
                       ' close it.
                       Dim t As New Timer With {.Interval = 100}
                       AddHandler t.Tick, Sub()
                                              For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Modal).ToList()
                                                  seen.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)))
                                                  ' Closing the box lets PerformClick return, and with
                                                  ' it the Session.Ui call.
                                                  box.Close()
                                              Next
                                          End Sub
                       t.Start()
                       Try
                           frm.tlStrpBttnSubmit.PerformClick()
                       Finally
                           ' The timer stops even when the click throws, so it cannot close
                           ' dialogs shown by later steps.
                           t.Stop()
                       End Try
                   End Sub)
        ' The list is empty when the click showed no box, which the refusal test relies on.
        Return seen
    End Function
#End Region

    <Theory>
    <InlineData("pyb005", "qtxtBxRepTitle3=BATCH DEFS", "PYB005ST", "TITLE=BATCH DEFS")>
    <InlineData("pyb400", "txtFiscalYear=26|qtxtBxRpTitle=PAYROLL LOAD|qcmbLoadOption=2|qcmbPaySchedule=SEMI", "PYB400ST", "PAY_SCHEDULE=SEMI")>
    <InlineData("pyb100", "txtBatchFrom=1|txtBatchTo=5", "PYB100ST", "BATCH_TO=0005")>
    <InlineData("pyb110", "txtBatchFrom=2|txtBatchTo=3|qcmbMode=O", "PYB110ST", "STATUS=O")>
    <InlineData("pyb200", "txtBatchFrom=2|txtBatchTo=3|qtxtCode1=REG|qtxtCode2=OT", "PYB200ST", "CODES=REG OT")>
    <InlineData("pta200", "qtxtBatch=7|qdateStart=2025-08-01|qdateEnd=2025-08-31", "PTA200ST", "START_DATE=08012025")>
    <InlineData("pta210", "qtxtBatch=8|txtReportTitle=SITE LIST", "PTA210ST", "TITLE=SITE LIST")>
    <InlineData("pta400", "qtxtBatch=9|txtFY=26|txtReportTitle=POSTING", "PTA400ST", "BATCH=0009")>
    <InlineData("pta910", "qtxtFrom=100|qtxtTo=200", "PTA910ST", "FROM=000100")>
    Public Sub EachRequestFromTheMenuIsQueuedAndItsScriptNamesTheValues(ByVal key As String, ByVal fields As String, ByVal jobFile As String, ByVal parameter As String)
        Try
            Dim frm As frmReport = Nothing
            Session.Ui(Sub()
                           frm = OpenFromMenu(key)
                           TypeInto(frm, fields)
                       End Sub)
            ' Submit is called outside Session.Ui because it enters the UI thread itself. Called
            ' from inside a Ui block, it would wait on its own thread until the timeout.
            Dim seen As List(Of String) = Submit(frm)

            Dim job As String = QueuedJobs().Last()
            Dim jobNo As String = job.Substring(0, 8)
            ' The first eight characters of the last queued line are the job number, and
            ' characters 42 to 49 hold the job file name, trimmed. An example of the name is
            ' "PTA910ST".
            Assert.Equal(jobFile, job.Substring(42, 8).Trim())
            Assert.Contains(seen, Function(t) t.Contains("Job Submission Successful " & jobNo))
            Session.Ui(Sub()
                           Assert.Equal("Last Job " & jobNo, StatusText(frm))
                           ' The shared task is HRE/HRPTA again, so other screens' requests go to their own task.
                           Assert.Equal("HRPTA", EntryPoint._TaskInformation.Task_Module)
                           Assert.Equal("HRPTA", EntryPoint._MySocketProxy.TaskInfo.Task_Module)
                           ' View Job Script, used twice, shows the script once.
                           frm.ViewJobScriptToolStripMenuItem.PerformClick()
                           frm.ViewJobScriptToolStripMenuItem.PerformClick()
                           Dim script As String = Application.OpenForms.OfType(Of frmJobScript)().Single().RichTextBox1.Text
                           Assert.Contains("JOB " & jobNo & " " & jobFile, script)
                           ' Exactly one script line must equal the parameter after trimming. For
                           ' example, batch "5" appears as "BATCH_TO=0005", and the date
                           ' 2025-08-01 appears as "START_DATE=08012025".
                           Assert.Single(script.Split({vbLf}, StringSplitOptions.None), Function(l) l.Trim() = parameter)
                       End Sub)
        Finally
            ' Closing in the Finally keeps a failed case from leaving a report form open, which
            ' would break the next OpenFromMenu's Single.
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub PresetSavedIsRetrievedAfterReopening()
        Try
            Session.Ui(Sub()
                           Dim frm As frmReport = OpenFromMenu("pta400")
                           TypeInto(frm, "qtxtBatch=0042|txtFY=26|txtReportTitle=PRESET TITLE|qcmbReportOptions=2")
                           frm.tlStrpBttnSave.PerformClick()
                           frm.Close()
                           frm = OpenFromMenu("pta400")
                           ' A blank title on the reopened form shows that nothing carried over
                           ' before Retrieve.
                           Assert.Equal("", frm.PTA400.txtReportTitle.Text)
                           frm.tlStrpBttnRetrieve.PerformClick()
                           ' "0042" comes back exactly as typed, leading zeros included, and the
                           ' combo's value comes back as "2".
                           Assert.Equal("0042", frm.PTA400.qtxtBatch.Text)
                           Assert.Equal("26", frm.PTA400.txtFY.Text)
                           Assert.Equal("PRESET TITLE", frm.PTA400.txtReportTitle.Text)
                           Assert.Equal("2", frm.PTA400.qcmbReportOptions.SelectedValue)
                       End Sub)
            ' The window size saved on the close after the preset went to the program's own settings.
            Assert.Contains(StandInServer.DataStore.ReadLines("settings/JSMITH.txt"), Function(l) l.StartsWith("HRE" & vbTab & "SELVEVEL" & vbTab & "GENERAL" & vbTab & "pta400Width" & vbTab))
        Finally
            CloseAll()
        End Try
    End Sub

    <Theory>
    <InlineData("pyb100", "txtBatchTo=5", "Batch From is required.")>
    <InlineData("pta200", "qtxtBatch=7|qdateStart=2024-08-01|qdateEnd=2024-08-31", "Start Date must be in fiscal year 26")>
    <InlineData("pta910", "qtxtFrom=200|qtxtTo=100", "From may not be greater than To")>
    Public Sub PanelCheckRefusesBeforeAnythingIsSent(ByVal key As String, ByVal fields As String, ByVal message As String)
        Try
            ' The queue is counted before the request is opened, so the later comparison proves
            ' nothing was added.
            Dim before As Integer = QueuedJobs().Count
            Dim frm As frmReport = Nothing
            Session.Ui(Sub()
                           frm = OpenFromMenu(key)
                           TypeInto(frm, fields)
                       End Sub)
            ' An empty list means no message box appeared; the refusal shows only in the status
            ' bar.
            Assert.Empty(Submit(frm))
            Session.Ui(Sub() Assert.Equal(message, StatusText(frm)))
            Assert.Equal(before, QueuedJobs().Count)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SecondRequestOpensItsOwnPanelAndSubmitsItsOwnJob()
        Try
            Dim frm As frmReport = Nothing
            Session.Ui(Sub()
                           ' The form returned for pyb005 is not kept; the pta910 request opened
                           ' next is the one filled in.
                           OpenFromMenu("pyb005")
                           frm = OpenFromMenu("pta910")
                           TypeInto(frm, "qtxtFrom=100|qtxtTo=200")
                           ' A request named while this window is open leaves the window's own request.
                           frmReport.LoadSelection("pyb005")
                       End Sub)
            Assert.Contains(Submit(frm), Function(t) t.Contains("Job Submission Successful"))
            ' The job file name of the last queued line is read from the same characters 42 to 49.
            Assert.Equal("PTA910ST", QueuedJobs().Last().Substring(42, 8).Trim())
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub RangeIsComparedAfterZeroPadding()
        ' "5" is after "10" as text; padded to "000005" and "000010" the range is accepted and sent.
        Try
            Dim frm As frmReport = Nothing
            Session.Ui(Sub()
                           frm = OpenFromMenu("pta910")
                           TypeInto(frm, "qtxtFrom=5|qtxtTo=10")
                       End Sub)
            Assert.Contains(Submit(frm), Function(t) t.Contains("Job Submission Successful"))
            ' The queued line ends with both bounds padded to six digits, "000005" then "000010",
            ' with nothing between them.
            Assert.EndsWith("000005000010", QueuedJobs().Last())
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub RequestTheQueueRefusesShowsTheReasonAndQueuesNothing()
        ' The district is saved here and put back in the Finally, so later tests see the original
        ' one.
        Dim district As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
        Try
            Dim before As Integer = QueuedJobs().Count
            Dim frm As frmReport = Nothing
            Session.Ui(Sub()
                           frm = OpenFromMenu("pta910")
                           TypeInto(frm, "qtxtFrom=100|qtxtTo=200")
                       End Sub)
            ' The district is changed between UI calls, so the new value is already in place when
            ' Submit runs.
            TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo = "9"
            ' The server's refusal text comes back in a message box.
            Assert.Contains(Submit(frm), Function(t) t.Contains("DISTRICT 009 NOT KNOWN"))
            ' The queue length is unchanged after the refusal.
            Assert.Equal(before, QueuedJobs().Count)
            ' Even after the refusal, the shared task module is back to HRPTA.
            Session.Ui(Sub() Assert.Equal("HRPTA", EntryPoint._TaskInformation.Task_Module))
        Finally
            TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo = district
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub TransactionReportAddsItsBlankSiteToItsOwnListOnly()
        Try
            Session.Ui(Sub()
                           ' Opening the request twice checks that the second opening does not add
                           ' another blank site; each time exactly one row has an empty KeyCol.
                           For i As Integer = 1 To 2
                               Dim frm As frmReport = OpenFromMenu("pyb200")
                               Dim sites As DataView = CType(frm.PYB200.qcmbSite.DataSource, DataView)
                               Assert.Single(sites.Cast(Of DataRowView)(), Function(r) r("KeyCol").ToString() = "")
                               frm.Close()
                           Next
                           ' The program's shared pay-location table has no blank row, so the
                           ' blank site exists only in the combo's own list.
                           Assert.DoesNotContain(EntryPoint._PayLocationDataTable.Rows.Cast(Of DataRow)(), Function(r) r("KeyCol").ToString() = "")
                       End Sub)
        Finally
            CloseAll()
        End Try
    End Sub

End Class
