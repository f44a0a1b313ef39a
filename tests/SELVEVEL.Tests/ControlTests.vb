Imports SELVEVEL
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>The account-class panel set up from the district, and every screen, dialog and control of the build shown once.</summary>
<Collection("app")>
Public Class ControlTests

    <Fact>
    Public Sub AccountClassFollowsTheDistrictsSegments()
        Session.Ui(Sub()
                       Dim district As TELTANORSystem.Databases.GLDSYS.DISTRICT = EntryPoint.CurrentDistRecord
                       Dim panel As New uctlAccountClass(district, DATA_FORM_MODE.TELTANOR_EXISTING)
                       ' Set up from the district: fund 2, resource 4, object 4, site 3, every position "?".
                       Assert.Equal("??-????-????-???", panel.Text)
                       Assert.Equal("1000", modGlobal.GetObjectPartOfAccountClass("0101101000001", district))
                       panel.Dispose()
                   End Sub)
    End Sub

    ''' <summary>A combo item is picked by a number tag equal to its own, not only by the same boxed number.</summary>
    <Fact>
    Public Sub ComboItemIsPickedByAnEqualNumberTag()
        Session.Ui(Sub()
                       Dim combo As New TELTANORSystem.GUI.Controls.TELTANORComboBox()
                       combo.Items.AddRange({New TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem("One", 1), New TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem("Two", 2)})
                       modGlobal.SelectItemByTag(combo, CObj(2))
                       Assert.Equal(1, combo.SelectedIndex)
                       combo.Dispose()
                   End Sub)
    End Sub

    ''' <summary>A copy of a menu node keeps its hot key and whether it is enabled and writable.</summary>
    <Fact>
    Public Sub MenuNodeCopyKeepsItsHotKeyAndState()
        Dim node As New LinkNode() With {.HotKey = New KeyCombination(Keys.F5), .Enabled = False, .Writable = False}
        Dim copy As LinkNode = CType(node.Clone(), LinkNode)
        Assert.Same(node.HotKey, copy.HotKey)
        Assert.False(copy.Enabled)
        Assert.False(copy.Writable)
    End Sub

    ''' <summary>
    ''' Every form and user control of the program. Left out: frmMain (the running program's main
    ''' window, which the start test shows), and DataForm and frmEmpIDMaintenance, which are made only
    ''' for an employee picked in the main window (a menu node and a loaded Employee). ucPYB400's Load
    ''' binds the pay-schedule table, which the main window has EntryPoint.GetPayScheduleRecords fill
    ''' from the server before it opens the pyb400 request; the test does the same.
    ''' </summary>
    Public Shared ReadOnly Property ScreenTypes As IEnumerable(Of Object())
        Get
            Dim leftOut As String() = {"frmMain", "DataForm", "frmEmpIDMaintenance"}
            Return GetType(frmMain).Assembly.GetTypes().Where(Function(t) GetType(Control).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso Not leftOut.Contains(t.Name)).
                Select(Function(t) New Object() {t.Name}).OrderBy(Function(o) CStr(o(0))).ToList()
        End Get
    End Property

    <Theory, MemberData(NameOf(ScreenTypes))>
    Public Sub EachScreenDialogAndControlIsCreatedAndShown(ByVal typeName As String)
        ' The program reports an error it did not handle (e.g. in a Load handler) on the error stream and in a message box.
        Dim reported As New IO.StringWriter
        Dim errors As IO.TextWriter = Console.Error
        Console.SetError(reported)
        Dim shown As List(Of String)
        Try
            shown = Session.Answering(
                Sub()
                    Dim t As Type = GetType(frmMain).Assembly.GetType("SELVEVEL." & typeName)
                    If t Is GetType(frmMasterFileSelect) Then
                        ' Made only by a picker's button, with the district's records; shown modal and cancelled.
                        Using picker As New ucBargainingUnit With {.CurrDist = "01"}
                            picker.btnPayCodeSelections.PerformClick()
                        End Using
                        Exit Sub
                    End If
                    If t Is GetType(ucPYB400) AndAlso EntryPoint._PayScheduleDataTable.Rows.Count = 0 Then EntryPoint.GetPayScheduleRecords(EntryPoint._MySocketProxy)
                    Dim made As Control = CType(Activator.CreateInstance(t, True), Control)
                    Dim form As Form = TryCast(made, Form)
                    If form Is Nothing Then
                        form = New Form
                        form.Controls.Add(made)
                    End If
                    Try
                        form.Show()
                        Application.DoEvents()
                        Assert.True(made.Visible)
                    Finally
                        form.Close()
                        form.Dispose()
                    End Try
                End Sub, DialogResult.Cancel)
        Finally
            Console.SetError(errors)
        End Try
        Assert.True(reported.ToString() = "", reported.ToString())
        If typeName = "frmMasterFileSelect" Then Assert.Single(shown)
    End Sub

End Class
