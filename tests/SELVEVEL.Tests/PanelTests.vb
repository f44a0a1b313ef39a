Imports SELVEVEL
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>The display panels' own rules (no screen of the build places them) and the program options.</summary>
<Collection("app")>
Public Class PanelTests

    ''' <summary>Shows a panel in a form of its own, runs the steps and closes the form.</summary>
    Private Shared Sub Hosted(ByVal panel As Control, ByVal steps As Action)
        ' All the steps run inside one Session.Ui call, so the form is built, shown, exercised and
        ' closed on the program's UI thread. An assertion failing inside steps reaches the test
        ' only after the Finally has closed the form.
        Session.Ui(Sub()
                       Using host As New Form
                           host.Controls.Add(panel)
                           ' Showing the form creates the window handles of the panel and its
                           ' child controls before any step reads or sets them.
                           host.Show()
                           Try
                               steps()
                           Finally
                               ' Closing in the Finally means a failed assertion does not leave
                               ' the form open. The Using block then disposes the form together
                               ' with the panel it holds.
                               host.Close()
                           End Try
                       End Using
                   End Sub)
    End Sub

    ''' <summary>A text report's lines (its line breaks are CR LF or LF).</summary>
    Private Shared Function Lines(ByVal report As String) As String()
        ' Splitting on LF alone and then trimming a trailing CR from each piece handles both break
        ' styles. For example, "a" CR LF "b" LF gives "a", "b", "". A trailing break therefore
        ' leaves an empty last element.
        Return report.Split(ControlChars.Lf).Select(Function(l) l.TrimEnd(ControlChars.Cr)).ToArray()
    End Function

    <Fact>
    Public Sub NameHistoryRowNeedsNamesTypeAndTheRequiredComment()
        Dim row As New uctlNameHistory
        Hosted(row, Sub()
                        row.Emp_Source = "HR"
                        row.EditableMode = True
                        row.Emp_LastName = "GARCIA" : row.Emp_FirstName = "ANA" : row.Emp_Type = "C" : row.Emp_LastUsed = "07/12/2007" : row.Emp_Comment = ""
                        ' With CommentFlag "C" a blank Emp_Comment makes the row invalid. With "A"
                        ' the same blank comment passes, so here only "C" demands the description.
                        row.CommentFlag = "C"
                        Assert.False(row.IsValid)
                        Assert.Equal("Description can not be blank.", row.ErrorMessage)
                        row.CommentFlag = "A"
                        Assert.True(row.IsValid)
                        ' The text box is set directly rather than through Emp_FirstName, which
                        ' checks that IsValid reads the field on screen. A single space counts as
                        ' blank.
                        row.txtFirstName.Text = " "
                        Assert.False(row.IsValid)
                        Assert.Equal("First Name can not be blank.", row.ErrorMessage)
                        ' The row is not editable once its source is MA.
                        row.Emp_Source = "MA"
                        ' EditableMode is asked for again after the source changes, yet the
                        ' last-name box comes out read-only.
                        row.EditableMode = True
                        Assert.True(row.txtLastName.ReadOnly)
                    End Sub)
    End Sub

    <Fact>
    Public Sub NameHistoryRowIsDirtyAfterAnEditAndCleanAfterRestore()
        Dim row As New uctlNameHistory
        Hosted(row, Sub()
                        row.Emp_Source = "HR"
                        row.EditableMode = True
                        ' A row without a last-used date loads clean and shows a blank date.
                        row.Emp_LastName = "GARCIA" : row.Emp_FirstName = "ANA" : row.Emp_Type = "A" : row.Emp_LastUsed = "" : row.Emp_Comment = "Maiden name"
                        ' Loading values through the Emp_ properties leaves the row clean; only
                        ' later edits count as changes.
                        Assert.False(row.IsDirty)
                        Assert.Equal(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE, row.dtpLastUsed.DateOnScreen)
                        row.txtFirstName.Text = "ANNA"
                        Assert.True(row.IsDirty)
                        ' RestoreOldValues puts back the loaded values. The row reads clean again,
                        ' and Emp_FirstName goes from the edited "ANNA" back to "ANA".
                        row.RestoreOldValues()
                        Assert.False(row.IsDirty)
                        Assert.Equal("ANA", row.Emp_FirstName)
                        ' A loaded date shows; changing it makes the row dirty.
                        row.Emp_LastUsed = "07/12/2007"
                        ' "07/12/2007" is read month first, so it shows as 12 July 2007, and
                        ' loading it keeps the row clean.
                        Assert.Equal(#7/12/2007#, row.dtpLastUsed.DateOnScreen)
                        Assert.False(row.IsDirty)
                        ' Moving the picker one day later, to 13 July, is enough to mark the row
                        ' dirty.
                        row.dtpLastUsed.Value = #7/13/2007#
                        Assert.True(row.IsDirty)
                    End Sub)
    End Sub

    <Fact>
    Public Sub WarrantDetailsReportListsFieldsAndAccounts()
        Dim panel As New uctlWarrantDetailsControl
        Hosted(panel, Sub()
                          panel.txtPL.Text = "1" : panel.txtPOS.Text = "001234" : panel.txtRate.Text = "4318.10" : panel.txtUnits.Text = "80.00" : panel.txtRateType.Text = "L" : panel.txtStartDate.Text = "10/22/2001"
                          Dim lines As String() = PanelTests.Lines(panel.ToString())
                          Assert.Equal(" PL Posit#       Rate    Units RTS   Ex-Gross Type St-Ded Pay Sched SP EP   Ret Base AC-P-C S", lines(0))
                          Assert.StartsWith("  1 001234    4318.10    80.00 L  ", lines(1))
                          Assert.Equal(" B Start Date   End Date   User   Contract", lines(3))
                          ' Substring(2, 11) takes the eleven characters starting at index 2 of
                          ' the value line under the second heading: one space, then the
                          ' ten-character date.
                          Assert.Equal(" 10/22/2001", lines(4).Substring(2, 11))
                          ' No accounts: the report ends with the 93-character rule.
                          Assert.Equal(New String("-"c, 93), lines(5))
                          With panel.grdPLAccounts
                              ' Without this setting the grid's empty new-row line would also be
                              ' printed as an account.
                              .AllowUserToAddRows = False
                              .Columns.Add("Account", "Account") : .Columns.Add("Account Sequence", "Account Sequence") : .Columns.Add("Adjusted Gross", "Adjusted Gross") : .Columns.Add("Hidden", "Hidden")
                              .Rows.Add("01-0110-1000-001", "1", "1,250.00", "x")
                          End With
                          lines = PanelTests.Lines(panel.ToString())
                          ' Each column as wide as its longest text, the first two left-aligned; the last column is left out.
                          Assert.Equal(" Account          " & " Acct Seq " & " Adj Gross ", lines(6))
                          ' The widths follow the longest text in each column. "01-0110-1000-001"
                          ' has 16 characters, so the account cell is 1+16+1 = 18 wide. "Acct Seq"
                          ' (8) is longer than "1", so "1" is padded on the right. "Adj Gross" (9)
                          ' is longer than "1,250.00" (8), so the amount is right-aligned with two
                          ' leading spaces. The "Hidden" column's "x" never appears.
                          Assert.Equal(" 01-0110-1000-001 " & " 1        " & "  1,250.00 ", lines(7))
                          Assert.Equal(New String("-"c, 93), lines(8))
                      End Sub)
    End Sub

    <Fact>
    Public Sub BenefitReportHasSummaryWithTotalsAndDetailByAccount()
        Dim panel As New uctlPHBenefits
        Hosted(panel, Sub()
                          With panel.qgrdSummary
                              .AllowUserToAddRows = False
                              .Columns.Add("Employee", "Employee") : .Columns.Add("Employer", "Employer")
                              ' Numbers rather than text go into the summary, so the report does
                              ' the formatting to two decimals with thousands separators.
                              .Rows.Add(1234.5, 100) : .Rows.Add(100, 0.5)
                          End With
                          With panel.qgrdDetail
                              .AllowUserToAddRows = False
                              .Columns.Add("Account", "Account") : .Columns.Add("Amount", "Amount")
                              .Rows.Add("01-0110-1000-001", 50)
                          End With
                          Dim report As String = panel.ToString()
                          Dim lines As String() = PanelTests.Lines(report)
                          Assert.Contains(New String(" "c, 39) & "BENEFIT SUMMARY", lines)
                          Assert.Contains("      Employee      Employer", lines)
                          Assert.Contains("      1,234.50        100.00", lines)
                          ' The totals line adds each column: 1234.5 + 100 = 1,334.50 and 100 +
                          ' 0.5 = 100.50.
                          Assert.Contains("      1,334.50        100.50", lines)
                          Assert.Contains(New String(" "c, 40) & "BENEFIT DETAIL", lines)
                          Assert.Contains("      Amount", lines)
                          ' IndexOf returns -1 when no line is exactly the account. Requiring a
                          ' value above 0 also rules out the account being the first line. The
                          ' amount then sits two lines below the account's own line.
                          Dim account As Integer = Array.IndexOf(lines, "01-0110-1000-001")
                          Assert.True(account > 0)
                          Assert.Equal("       50.00", lines(account + 2))
                      End Sub)
    End Sub

    <Fact>
    Public Sub ChangeReportNamesItsColumnsAndRightAlignsThem()
        Dim panel As New uctlPhinspCA
        Hosted(panel, Sub()
                          With panel.grdPhinspDED
                              For Each name As String In {"ChDate", "Ind", "ChCode", "ApCode", "ApDate", "Sequence"}
                                  .Columns.Add(name, name)
                              Next
                              ' The sequence value " 1" carries a leading space, and it still
                              ' lands right-aligned under its heading.
                              .Rows.Add("10/22/2001", "A", "NEW", "123456", "10/23/2001", " 1")
                          End With
                          Dim lines As String() = PanelTests.Lines(panel.ToString())
                          ' Each column as wide as its heading or longest text; the sequence column keeps its name.
                          Assert.EndsWith(" App Code " & "   App Date " & " Sequence ", lines(0))
                          ' ChDate becomes "Ch Date", Ind becomes "Type" and ChCode becomes
                          ' "Code". "Ch Date" (7) is padded to the width of the ten-character
                          ' date.
                          Assert.StartsWith("    Ch Date " & " Type " & " Code ", lines(0))
                          Assert.Equal(" 10/22/2001 " & "    A " & "  NEW " & "   123456 " & " 10/23/2001 " & "        1 ", lines(1))
                      End Sub)
    End Sub

    <Fact>
    Public Sub DeductionReportLeftAlignsOnlyTheName()
        ' The caller's column order: balance in the fourth column.
        Dim panel As New uctlPhinspDED({0, 1, 2, 4, 5, 6, 7, 8, 3, 9})
        Hosted(panel, Sub()
                          With panel.grdPhinspDED
                              For Each name As String In {"DS", "Code", "Name", "Balance"}
                                  .Columns.Add(name, name)
                              Next
                              .Rows.Add("1", "0123", "CREDIT UNION", "1,250.00")
                          End With
                          Dim lines As String() = PanelTests.Lines(panel.ToString())
                          ' "Ded Name" is padded on the right to the 12 characters of "CREDIT
                          ' UNION". "Bal" is right-aligned to the 8 characters of "1,250.00".
                          ' "0123" is text but still right-aligned.
                          Assert.Equal(" DS " & " Code " & " Ded Name     " & "      Bal ", lines(0))
                          Assert.Equal("  1 " & " 0123 " & " CREDIT UNION " & " 1,250.00 ", lines(1))
                      End Sub)
    End Sub

    <Fact>
    Public Sub AccountLookupFillsThePanelWithThePickedAccount()
        Dim panel As uctlAccountClass = Nothing, host As Form = Nothing
        Dim shown As List(Of String) = Session.Answering(
            Sub()
                ' The panel is built for the program's current district record in existing-record
                ' mode, then placed in a form of its own.
                panel = New uctlAccountClass(EntryPoint.CurrentDistRecord, DATA_FORM_MODE.TELTANOR_EXISTING)
                host = New Form
                host.Controls.Add(panel)
                host.Show()
                panel.btnLookup.PerformClick()
                ' A second look-up while the first window is open is refused.
                panel.btnLookup.PerformClick()
                ' The look-up window is found by its caption. Because it is still open after the
                ' clicks return, Answering did not close it as a modal dialog. The second list
                ' entry is selected and the first button confirms it.
                Dim lookup As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.Text.StartsWith("Account Lookup"))
                lookup.Controls.OfType(Of ListView)().First().Items(1).Selected = True
                lookup.Controls.OfType(Of Button)().First().PerformClick()
            End Sub)
        ' (Under Mono a message box's text is drawn, not a child control, so only that one box showed is seen.)
        Assert.Single(shown)
        ' The panel's worker waits for the account and hands it to the UI thread.
        Dim text As String = ""
        ' The loop polls for up to ten seconds, reading Text on the UI thread every 100 ms. This
        ' thread sleeps between reads, so the UI thread is free to take the worker's hand-off.
        Dim deadline As Date = Now.AddSeconds(10)
        Do
            Threading.Thread.Sleep(100)
            Session.Ui(Sub() text = panel.Text)
        Loop Until text = "01-0000-2100-010" OrElse Now > deadline
        ' The form is closed before the assertion, so a wait that ran out still tidies up.
        Session.Ui(Sub() host.Close())
        Assert.Equal("01-0000-2100-010", text)
    End Sub

    <Fact>
    Public Sub ProgramOptionsComeFromTheServer()
        Session.Ui(Sub()
                       ' The options are read through the program's socket proxy on the UI thread,
                       ' so the values come from the server's data.
                       Dim w4 As ProgramOptionManager.PP02W4 = ProgramOptionManager.GetPP02W4(EntryPoint._MySocketProxy)
                       Assert.Equal("YNYYNNY", w4.Value)
                       Assert.True(w4.CheckSort1Required AndAlso w4.RetSystemRequired AndAlso w4.PayScheduleRequired AndAlso w4.ControlGroupRequired)
                       Assert.False(w4.PayCodeRequired OrElse w4.StatDedProfileRequired OrElse w4.SUICodeREquired)
                       Dim d1 As ProgramOptionManager.PP0002_MISC_PARMS = ProgramOptionManager.GetCurrentPP0002MiscParms("01")
                       Assert.True(d1.AccountClassUnique)
                       Assert.Equal("Y", d1.MP_OLD_PAY_FLAG)
                       Assert.False(ProgramOptionManager.GetCurrentPP0002MiscParms("02").AccountClassUnique)
                       ' A district without parameters gets the blank default.
                       Dim none As ProgramOptionManager.PP0002_MISC_PARMS = ProgramOptionManager.GetCurrentPP0002MiscParms("09")
                       ' For a district without parameters, Value is 57 spaces and
                       ' AccountClassUnique reads false.
                       Assert.Equal(Space(57), none.Value)
                       ' IsBusy is false after the reads return, which shows no option request is
                       ' left pending.
                       Assert.False(ProgramOptionManager.IsBusy)
                   End Sub)
    End Sub

End Class
