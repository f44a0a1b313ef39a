Imports SELVEVEL
Imports TELTANORSystem.Databases.PERPAY

''' <summary>
''' Finding employees from the main window (quick search, lists, advanced search) and the applicant
''' calls, against the stand-in server's employees (data/employees). District 01 has SMITH JOHN
''' (SSN 900000001, external reference 000101), SMITHSON PAUL, GARCIA MARIA, NGUYEN LINDA (CE at
''' site 0010), JOHNSON ROBERT (terminated) and the applicants 000001 BROWN and 000002 WHITE.
''' </summary>
<Collection("app")>
Public Class EmployeeTests

    Private Shared ReadOnly Property Main As frmMain
        Get
            ' A shortcut to the main window, which every search below drives.
            Return EntryPoint._mainForm
        End Get
    End Property

    ''' <summary>Runs the quick search as its button does; returns the names listed and the messages shown.</summary>
    Private Shared Function QuickSearch(ByVal text As String, ByVal button As Button, ByRef shown As List(Of String), Optional ByVal terminated As Boolean = False) As List(Of String)
        ' names is a separate local because a lambda cannot capture a ByRef parameter. shown is
        ' assigned afterwards from what Answering collected.
        Dim names As New List(Of String)
        shown = Session.Answering(Sub()
                                      ' The district is fixed to 01, Add to Grid is unchecked and
                                      ' the grid is cleared, so the grid holds only this search's
                                      ' results.
                                      Main.cboDistricts.SelectedItem = "01"
                                      Main.chkAddToGrid.Checked = False
                                      Main.chkTerminated.Checked = terminated
                                      Main.grdResults.Rows.Clear()
                                      Main.txtSearch.Text = text
                                      button.PerformClick()
                                      ' Terminated is unchecked again after the search, so the
                                      ' next search looks only at active employees unless it asks.
                                      Main.chkTerminated.Checked = False
                                      For Each r As DataGridViewRow In Main.grdResults.Rows
                                          names.Add(CStr(r.Cells(0).Value))
                                      Next
                                  End Sub)
        Return names
    End Function

    <Fact>
    Public Sub QuickSearchListsMatchesByNameSsnAndExternalReference()
        Dim shown As List(Of String) = Nothing
        ' Lowercase "smith" finds both upper-case names beginning SMITH, an SSN typed with dashes
        ' is accepted, and the unpadded "104" finds a reference.
        Assert.Equal({"SMITH, JOHN A", "SMITHSON, PAUL R"}, QuickSearch("smith", Main.btnByName, shown))
        Assert.Equal({"GARCIA, MARIA L"}, QuickSearch("900-00-0002", Main.btnBySSN, shown))
        Assert.Equal({"NGUYEN, LINDA"}, QuickSearch("104", Main.btnByExtRef, shown))
        ' shown holds only the last call's messages, so this checks the reference search alone.
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub QuickSearchFindsTerminatedOnlyWhenAskedAndSaysWhenNothingMatches()
        Dim shown As List(Of String) = Nothing
        Assert.Empty(QuickSearch("JOHNSON", Main.btnByName, shown))
        ' An empty result shows exactly one message and also sets the status bar text.
        Assert.Single(shown)
        Assert.Equal("No employees found", Main.tslStatus.Text)
        Assert.Equal({"JOHNSON, ROBERT T"}, QuickSearch("JOHNSON", Main.btnByName, shown, True))
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub OpeningAListListsItsEmployees()
        Dim names As New List(Of String)
        Session.Ui(Sub()
                       Main.cboDistricts.SelectedItem = "01"
                       Main.chkAddToGrid.Checked = False
                       ' The lists are loaded under the last root node of the tree, and opening
                       ' the first list, "My Team", fills the grid.
                       Main.LoadEmployeeLists()
                       Dim lists As TreeNode = Main.treeEmp.Nodes.Cast(Of TreeNode)().Last()
                       Assert.Equal({"My Team", "Transportation"}, lists.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                       Main.OpenNode(lists.Nodes(0))
                       For Each r As DataGridViewRow In Main.grdResults.Rows
                           names.Add(CStr(r.Cells(0).Value))
                       Next
                   End Sub)
        ' The list's three employees come back in alphabetical order.
        Assert.Equal({"GARCIA, MARIA L", "NGUYEN, LINDA", "SMITH, JOHN A"}, names)
    End Sub

    <Fact>
    Public Sub AdvancedSearchWithTwoCriteriaListsOnlyEmployeesMeetingBoth()
        Assert.Equal({"NGUYEN, LINDA"}, AdvancedSearch(Sub(f)
                                                           f.ucEmpType.SetValues({"CE"})
                                                           ' The work location's code is alphanumeric: a letter typed stays.
                                                           Dim box As Control = f.ucWorkLocation.Controls("qtbCode1")
                                                           ' WndProc is protected, so it is called by
                                                           ' reflection. Reading box.Handle creates the window
                                                           ' handle, and the message carries the character 'A'
                                                           ' as if it were typed.
                                                           GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW("A"c)), IntPtr.Zero)})
                                                           Assert.Equal("A", box.Text)
                                                           ' SetValues then puts in the real site, so the
                                                           ' letter typed above does not take part in the
                                                           ' search.
                                                           f.ucWorkLocation.SetValues({"0010"})
                                                       End Sub))
    End Sub

    <Fact>
    Public Sub AdvancedSearchOnPayScheduleAloneListsOnlyEmployeesOnIt()
        Assert.Equal({"SMITH, JOHN A", "SMITHSON, PAUL R"}, AdvancedSearch(Sub(f) f.ucPaySchedule.SetValues({"MONTH"})))
    End Sub

    ''' <summary>The names in the main grid after an advanced search on the criteria that fill sets.</summary>
    Private Shared Function AdvancedSearch(ByVal fill As Action(Of frmEmployeeAdvancedSearchEx)) As List(Of String)
        Dim names As New List(Of String)
        Session.Answering(Sub()
                              Main.chkAddToGrid.Checked = False
                              Main.btnAdvancedSearch.PerformClick()
                              ' Single fails the test when no search form, or more than one, is
                              ' open.
                              Dim f As frmEmployeeAdvancedSearchEx = Application.OpenForms.OfType(Of frmEmployeeAdvancedSearchEx)().Single()
                              Try
                                  fill(f)
                                  f.tsbPerformSearch.PerformClick()
                              Finally
                                  ' The search form is closed even when fill throws, and the names
                                  ' are read only after it closes.
                                  f.Close()
                              End Try
                              For Each r As DataGridViewRow In Main.grdResults.Rows
                                  names.Add(CStr(r.Cells(0).Value))
                              Next
                          End Sub)
        Return names
    End Function

    <Fact>
    Public Sub ApplicantIsAddedHiredAndAnotherDeleted()
        Session.Ui(Sub()
                       Dim sock = EntryPoint._MySocketProxy
                       ' The odometer gives district 01's next applicant number.
                       Dim odometer = ApplicantManager.GetApplicantOdometerInfo(sock, New ApplicantManager.ApplicantOdometerRequestParms("01", True))
                       Assert.True(odometer.OdometerFound)
                       Dim p As New PER_PAY With {.LastName = "TESTHIRE", .FirstName = "ANN", .ApplSsn = 900000011, .EmpType = "AP"}
                       ' The applicant's key is "010000" followed by the odometer number. The new
                       ' ID is compared as an integer, so differences in zero padding do not
                       ' matter.
                       Dim added = ApplicantManager.AddApplicantPERPAYRecord(sock, "010000" & odometer.OdometerNumber, p)
                       Assert.True(added.Succeeded)
                       Assert.Equal(CInt(odometer.OdometerNumber), CInt(added.NewApplicantID))

                       Dim hire As New ApplicantManager.NewHireRequestParms("01", odometer.OdometerNumber) With {
                           .NewHireSSN = "900000011", .AppSexCode = ApplicantManager.NewHireRequestParms.SexCode.F, .HireDate = #8/1/2024#,
                           .BirthDate = #3/4/1990#, .EmpTypeCode = "CL", .EmpGroupCode = "1", .CommitData = True, .DeleteApplicant = True}
                       Dim recent As RecentlyAddedEmployees = modGlobal._RecentlyAddedEmployees
                       ' The new hire is added at index before, the old count, which is where the
                       ' next lines read it.
                       Dim before As Integer = recent.Count
                       Assert.True(ApplicantManager.AddNewHire(sock, hire).Succeeded)
                       Assert.Equal(before + 1, recent.Count)
                       ' The recent-hires list is a private field, so it is read by reflection.
                       Dim listed = CType(GetType(RecentlyAddedEmployees).GetField("Employees", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(recent), Employee.EMP_DATA())
                       Assert.Equal("900000011", listed(before).SSN)
                       ' Clear is called as an event handler, with the main window as its sender.
                       recent.Clear(EntryPoint._mainForm, EventArgs.Empty)
                       Dim hired As Employee = Employee.GetEmpDemographic(sock, "010900000011")
                       Assert.Equal("TESTHIRE", Trim(hired.LastName))
                       Assert.Equal("CL", hired.EmployeeType)
                       ' With DeleteApplicant set, the hire also removes the applicant record, so
                       ' its key now gives no last name.
                       Assert.Null(Employee.GetEmpDemographic(sock, "010000" & odometer.OdometerNumber).LastName)

                       Assert.True(ApplicantManager.DeleteApplicant(sock, New ApplicantManager.DeleteApplicantRequestParms("01", "000002", True)).Succeeded)
                       Assert.Null(Employee.GetEmpDemographic(sock, "010000000002").LastName)
                   End Sub)
    End Sub

#Region "Rules"
    ''' <summary>
    ''' Each search record reads back what it writes (the server reads the same layout): the
    ''' extended spec's last field (the voluntary deductions) and the simple spec's work extension,
    ''' employee ID and reserved area, and each one's gender.
    ''' </summary>
    <Fact>
    Public Sub SearchSpecsReadBackWhatTheyWrite()
        Dim ex As New Employee.EMPLOYEE_SEARCH_SPEC_EX() With {.SearchType = Employee.EMP_SEARCH_TYPE.Advanced, .District = "01", .Value = "SMITH", .FiscalYear = "26"}
        ex.VolDeds(0) = "VD01"
        ex.LGCodes(0) = "02"
        ex.Gender = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Unisex
        Dim text As String = ex.ToString(False)
        ' ToString(False) writes the fixed-width layout, so its length must equal BUFFERSIZE
        ' exactly before fromString can read it back.
        Assert.Equal(Employee.EMPLOYEE_SEARCH_SPEC_EX.BUFFERSIZE, text.Length)
        Dim back = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(text)
        Assert.Equal("VD01", back.VolDeds(0))
        Assert.Equal("02", back.LGCodes(0))
        Assert.Equal(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Unisex, back.Gender)

        ' RFU is passed empty, so the reserved area has to pad correctly for the round trip to
        ' keep its length.
        Dim simple As New Employee.EMPLOYEE_SEARCH_SPEC() With {.SearchType = Employee.EMP_SEARCH_TYPE.Advanced, .District = "01", .FiscalYear = "26", .EmplWorkExtension = "1234567890", .EmpID = "E001", .RFU = "", .Gender = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.TG}
        Dim simpleText As String = simple.ToString(False)
        Assert.Equal(Employee.EMPLOYEE_SEARCH_SPEC.BUFFERSIZE, simpleText.Length)
        Dim simpleBack = Employee.EMPLOYEE_SEARCH_SPEC.fromString(simpleText)
        Assert.Equal("1234567890", simpleBack.EmplWorkExtension)
        Assert.Equal("E001", simpleBack.EmpID)
        Assert.Equal(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.TG, simpleBack.Gender)
    End Sub

    ''' <summary>An applicant's record that ends after the employee type still gives his SSN and key.</summary>
    <Fact>
    Public Sub ShortApplicantRecordStillGivesHisSsnAndKey()
        ' The 18-character key plus the name is padded to 228 characters, so "AP" occupies the
        ' last two characters and the record ends right after the employee type. The applicant's
        ' number 000042 comes back as the nine-digit "000000042".
        Dim applicant = Employee.EMP_DATA.FromString(("010900000099000042" & "DOE").PadRight(228) & "AP")
        Assert.Equal("900000099", applicant.SSN_Applicant)
        Assert.Equal("000000042", applicant.SSN)
    End Sub

    ''' <summary>A key the server has no record of gives an empty employee, not the one fetched before it.</summary>
    <Fact>
    Public Sub DemographicsOfAMissingEmployeeAreEmpty()
        Session.Ui(Sub()
                       ' Fetching a known employee first means a stale result would show SMITH;
                       ' the missing key must give Nothing instead.
                       Assert.Equal("SMITH", Trim(Employee.GetEmpDemographic(EntryPoint._MySocketProxy, "010900000001").LastName))
                       Assert.Null(Employee.GetEmpDemographic(EntryPoint._MySocketProxy, "010999999999").LastName)
                   End Sub)
    End Sub

    ''' <summary>The grid's ID column follows the GETEMX right: L/R the external reference, B the SSN and it.</summary>
    <Fact>
    Public Sub GridIdFollowsTheRight()
        Session.Ui(Sub()
                       Dim e As New Employee.EMP_DATA With {.District = "01", .SSN = "900000001", .ExtRef = "101", .EmpType = "CL"}
                       ' "101" becomes "000101" under right L, "00101" under R with width "5", and
                       ' the SSN followed by "/000101" under B.
                       Assert.Equal("000101", Main.EnforceUserSecForGrid(e, "L", ""))
                       Assert.Equal("00101", Main.EnforceUserSecForGrid(e, "R", "5"))
                       Assert.EndsWith("/000101", Main.EnforceUserSecForGrid(e, "B", ""))
                       ' An all-zero phone number is shown as an empty string.
                       Assert.Equal("", Main.GetTrimmedPhoneNumber("0000000"))
                   End Sub)
    End Sub

    ''' <summary>Hiring to an SSN already taken and deleting an applicant that is not there both fail.</summary>
    <Fact>
    Public Sub ApplicantRequestsFailOnATakenSsnOrAMissingApplicant()
        Session.Ui(Sub()
                       Dim sock = EntryPoint._MySocketProxy
                       Dim hire As New ApplicantManager.NewHireRequestParms("02", "000001") With {
                           .NewHireSSN = "900000007", .HireDate = #8/1/2024#, .BirthDate = #3/4/1990#, .EmpTypeCode = "CL", .CommitData = True}
                       ' SSN 900000007 already belongs to an employee, so the hire fails with an
                       ' error containing "TAKEN".
                       Dim hired = ApplicantManager.AddNewHire(sock, hire)
                       Assert.False(hired.Succeeded)
                       Assert.Contains("TAKEN", hired.ErrorInfo)
                       ' Applicant 000099 does not exist in district 02, so deleting it fails.
                       Assert.False(ApplicantManager.DeleteApplicant(sock, New ApplicantManager.DeleteApplicantRequestParms("02", "000099", True)).Succeeded)
                   End Sub)
    End Sub
#End Region

End Class
