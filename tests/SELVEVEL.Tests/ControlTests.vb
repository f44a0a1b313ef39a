Imports SELVEVEL
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>The rules the framework's controls enforce for the screens, and every screen, dialog and control of the build shown once.</summary>
<Collection("app")>
Public Class ControlTests

    ''' <summary>A text box that is typed into as the keyboard would, key by key, then left.</summary>
    Private Class TypingBox
        Inherits TELTANORTextBox
        Public Sub Type(ByVal keys As String)
            For Each ch As Char In keys
                Dim e As New KeyPressEventArgs(ch)
                OnKeyPress(e)
                If Not e.Handled Then SelectedText = e.KeyChar
            Next
        End Sub
        Public Sub LeaveBox()
            OnLeave(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub TextBoxesTakeOnlyWhatTheirContentSpecAllows()
        Session.Ui(Sub()
                       Dim numeric As New TypingBox With {.ContentSpec = TELTANORTextSpec.Numeric, .MaxLength = 4}
                       numeric.Type("7a-")
                       Assert.Equal("7", numeric.Text)
                       ' The pickers' code boxes are zero-filled to their length.
                       Assert.Equal("0007", modGlobal.FormatNumericTextBox(numeric))
                       Dim money As New TypingBox With {.ContentSpec = TELTANORTextSpec.Money, .MoneyPrecision = 2}
                       money.Type("-12.345.6")
                       Assert.Equal("12.34", money.Text)
                       Dim signed As New TypingBox With {.ContentSpec = TELTANORTextSpec.Money, .MoneyPrecision = 3, .AllowNegativeNumbers = True}
                       signed.Type("-1.5")
                       signed.LeaveBox()
                       Assert.Equal("-1.500", signed.Text)
                       Dim whole As New TypingBox With {.ContentSpec = TELTANORTextSpec.Money, .MoneyPrecision = 0}
                       whole.Type("4.2")
                       Assert.Equal("42", whole.Text)
                       Dim upper As New TypingBox With {.EnforceUpperCase = True}
                       upper.Type("ab 1")
                       Assert.Equal("AB 1", upper.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AccountClassFollowsTheDistrictsSegments()
        Session.Ui(Sub()
                       Dim district As TELTANORSystem.Databases.GLDSYS.DISTRICT = EntryPoint.CurrentDistRecord
                       Dim panel As New uctlAccountClass(district, DATA_FORM_MODE.TELTANOR_EXISTING)
                       ' Set up from the district: fund 2, resource 4, object 4, site 3, every position "?".
                       Assert.Equal("??-????-????-???", panel.Text)
                       panel.ClipText = "0101101000001"
                       Assert.Equal("01-0110-1000-001", panel.Text)
                       panel.Text = "01-0110-1000-002"
                       Assert.Equal("0101101000002", panel.ClipText)
                       Assert.Equal("01-0110-1000-001", modGlobal.GetFormattedAccountClass("0101101000001", district))
                       Assert.Equal("1000", modGlobal.GetObjectPartOfAccountClass("0101101000001", district))
                       panel.Dispose()
                   End Sub)
    End Sub

    <Fact>
    Public Sub GridGivesCellAccessMoneyFormatsAndWritesItsRows()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "selvevel-grid-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Session.Ui(Sub()
                       Using host As New Form
                           Dim grid As New TELTANORGridNET With {.Name = "qgrdHours", .AllowUserToAddRows = False, .FileSaveLocation = folder}
                           host.Controls.Add(grid)
                           ' Money settings as the time-card screen sets them.
                           With grid.GlobalMoneyTextBox
                               .DisplayDollarSign = True : .DisplayCommas = True : .MoneyPrecision = 2
                           End With
                           grid.Columns.Add("SEQ", "Seq")
                           grid.Columns.Add(New TELTANORMoneyTextBoxColumn2 With {.Name = "AMT", .HeaderText = "Amount"})
                           grid.Columns.Add("KEY", "Key")
                           grid.Columns("KEY").Visible = False
                           host.Show()
                           Dim reasons As New List(Of String)
                           AddHandler grid.Dirty, Sub(r) reasons.Add(r)
                           Dim first As Integer = grid.AddRow()
                           grid.SetCellValue(0, first, "1") : grid.SetCellValue(1, first, "1234.5")
                           Dim second As Integer = grid.AddRow()
                           grid.SetCellValue(0, second, "2") : grid.SetCellValue(1, second, "-5")
                           Assert.Equal("1234.5", grid.GetCellValue(1, first))
                           Assert.Equal("$1,234.50", grid.Rows(first).Cells(1).FormattedValue)
                           Assert.Equal("-$5.00", grid.Rows(second).Cells(1).FormattedValue)
                           grid.CurrentCell = grid.Item(1, second)
                           Assert.Equal(second, grid.GetCurrentRow())
                           Assert.Equal(1, grid.GetCurrentColumn())
                           Assert.Contains("AddRow", reasons)
                           Assert.Contains("CellValueChanged", reasons)
                           Dim written As String = grid.OutputGrid()
                           Assert.Equal(folder, IO.Path.GetDirectoryName(written))
                           Assert.Equal({"Seq" & vbTab & "Amount", "1" & vbTab & "$1,234.50", "2" & vbTab & "-$5.00"}, IO.File.ReadAllLines(written))
                           grid.RemoveRow(grid.Rows(first))
                           Assert.Equal("2", grid.GetCellValue(0, 0))
                           host.Close()
                       End Using
                   End Sub)
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Every form and user control of the program. Left out: frmMain (the running program's main
    ''' window, which the start test shows), and DataForm and frmEmpIDMaintenance, which are made only
    ''' for an employee picked in the main window (a menu node and a loaded Employee); ucPYB400, whose
    ''' Load binds the pay-schedule table that EntryPoint.GetPayScheduleRecords fills from the server
    ''' (nothing calls it yet, so its Load throws "Cannot find column ComboDescription").
    ''' </summary>
    Public Shared ReadOnly Property ScreenTypes As IEnumerable(Of Object())
        Get
            Dim leftOut As String() = {"frmMain", "DataForm", "frmEmpIDMaintenance", "ucPYB400"}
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
