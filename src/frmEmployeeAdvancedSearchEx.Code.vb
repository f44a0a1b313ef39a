Option Strict Off
Option Explicit On

Imports TELTANORSystem.ConstantsAndStructures
Imports SearchSpec = SELVEVEL.Employee.EMPLOYEE_SEARCH_SPEC_EX

''' <summary>
''' The advanced employee search: criteria over three tabs (general, dates, payroll), most of
''' them master-file code pickers each paired with an operator combo (EQ, NE, IB, NI). Perform
''' Search builds an EMPLOYEE_SEARCH_SPEC_EX and runs Employee.SearchEx; the matches are handed
''' to whoever opened the form through SearchCompleted.
''' </summary>
Partial Public Class frmEmployeeAdvancedSearchEx

#Region "Types the pickers share"

    ''' <summary>How a master file's codes are typed and how wide they are.</summary>
    Public Structure MasterfileCodeDef
        ''' <summary>
        ''' Numeric is 0: ucJobCategory formats a box as a number when Type = 0.
        ''' </summary>
        Public Enum CodeType
            Numeric = 0
            Alphanumeric = 1
            Number = 2
            Money = 3
        End Enum

        ''' <summary>
        ''' Every picker on this form is given Alphanumeric in the Load handler.
        ''' </summary>
        Public Type As CodeType
        ''' <summary>
        ''' The code width; for pickers it comes from the second element of each Pickers entry.
        ''' </summary>
        Public Length As Integer

        Public Sub New(ByVal type As CodeType, ByVal length As Integer)
            Me.Type = type
            Me.Length = length
        End Sub
    End Structure

    Public Enum MasterfileCodeSelectionType
        Value
        Range
    End Enum

    ''' <summary>Numbered as frmMasterFileSelect.SortMode and MasterfileDataCache.MasterfileSortMode.</summary>
    Public Enum MasterfileSortMode
        ByCode = 0
        ByName = 1
    End Enum

#End Region

    ' The designer parts use this name for the literal 46 in some locations and sizes (the Name and
    ' Gender captions beside their boxes at 42, a second row 46 down in the dates' groups).
    Private Const JOBCODE_BUFFER_LENGTH As Integer = 46

    ''' <summary>Raised after a search with the matching employees (none: an empty array).</summary>
    Public Event SearchCompleted(ByVal results() As Employee.EMP_DATA)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's components are disposed only on an explicit Dispose, not during
        ' finalisation.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Each picker with its code width and operator combo, in the order the spec lists them.
    ''' </summary>
    Private Function Pickers() As Object()()
        ' Builds a new jagged array on each call: element 0 is the picker (typed Object and called
        ' late-bound under Option Strict Off), element 1 is its width as a boxed Integer, and
        ' element 2 is the combo. Load, SetPickerDistrictYear and SetSortMode all walk it, and
        ' ucPayName is not in it.
        Return New Object()() {
            New Object() {ucEmpType, 2, cmbEmpTypeOP}, New Object() {ucWorkLocation, 4, cmbWorkLocOP},
            New Object() {ucJobCode, 6, cmbJobCodeOP}, New Object() {ucJobCategory, 4, cmbJobCatOP},
            New Object() {ucPayLocation, 4, cmbPayLocOP}, New Object() {ucRetSys, 2, cmbRetSysOP},
            New Object() {ucPayCode, 2, cmbPayCodeOP}, New Object() {ucControlGroup, 4, cmbControlGrpOP},
            New Object() {ucRepCode, 2, cmbRepCodeOP}, New Object() {ucBargainingUnit, 2, cmbBargainingUnitOP},
            New Object() {ucEthnicCode, 2, cmbEthnicCodeOP}, New Object() {ucBankTRType, 2, cmbBankTRTypeOP},
            New Object() {ucLeaveGrp, 2, cmbLeaveGrpOP}, New Object() {ucTerminationReason, 2, cmbTerminationReasonOP},
            New Object() {ucRaceEthnic, 2, cmbRaceEthnicOP}, New Object() {ucRace, 3, cmbRaceOP},
            New Object() {ucWorkCalendar, 4, cmbWorkCalendarOP}, New Object() {ucSalarySchedule, 2, cmbSalaryScheduleOP},
            New Object() {ucPaySchedule, 6, cmbPayScheduleOP}, New Object() {ucStatDedProfile, 6, cmbStatDedProfileOP},
            New Object() {ucDPO, 2, cmbDPOOP}, New Object() {ucVolDed, 4, cmbVolDedOP}}
    End Function

    Private Sub frmEmployeeAdvancedSearchEx_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' If the icon cannot be loaded, the form keeps its designer icon.
            Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
        Catch ex As Exception
        End Try
        For Each key As String In _DistrictsDictionary.Keys
            cmbDistrict.Items.Add(key)
        Next
        ' Changing the selection can raise SelectedIndexChanged, which pushes district and year to
        ' the pickers before their code definitions are set; SetPickerDistrictYear runs again
        ' after that setup.
        cmbDistrict.SelectedItem = TELTANORClass.UserDiNo
        txtFY.Text = TELTANORClass.UserYear
        ' BuildSpec casts the selected index straight to EMP_TERM_FLAG, so this order gives 0, 1
        ' and 2.
        cmbTerminated.Items.AddRange(New Object() {"Active only", "Terminated only", "Both"})
        cmbTerminated.SelectedIndex = 0
        ' The enum's names are listed here; BuildSpec parses the chosen name back into the enum
        ' value.
        cmbGender.Items.AddRange([Enum].GetNames(GetType(TELTANOREnumerations.GENDERINFO)))
        LoadStatesInCombo(cmbState)
        For Each cmb As ComboBox In New ComboBox() {cmbFederalExempt, cmbStateExempt, cmbCountyExempt, cmbCityExempt, cmbLocalExempt, cmbACAClassAssignment}
            ' A blank entry lets a tax or ACA flag be left out; BuildSpec sends the trimmed text.
            cmb.Items.AddRange(New Object() {"", "Y", "N"})
        Next
        For Each p As Object() In Pickers()
            ' The code definition is set before rescaling, so each picker holds its width when its
            ' boxes are repositioned.
            p(0).CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, CInt(p(1)))
            ' A picker scales itself to the font (designed at 6 x 13) when made, before the designer's
            ' CurrSelectionType places its boxes at their unscaled places: place them again unscaled,
            ' then scale the whole picker once.
            Dim factor As New SizeF(p(0).CurrentAutoScaleDimensions.Width / 6.0!, p(0).CurrentAutoScaleDimensions.Height / 13.0!)
            ' With autoscale dimensions of 7 x 15, factor is about (1.167, 1.154); scaling by its
            ' inverse returns the picker to its 6 x 13 design size, and the scale below applies
            ' the factor exactly once.
            p(0).Scale(New SizeF(1 / factor.Width, 1 / factor.Height))
            ' Assigning the property to itself reruns its setter, which lays the boxes out again
            ' at the unscaled size.
            p(0).CurrSelectionType = p(0).CurrSelectionType
            p(0).Scale(factor)
        Next
        ' Runs only after every picker has its code definition and scale.
        SetPickerDistrictYear()
        ' Applies the user's saved sort mode to every picker and sets the toolbar and menu checks
        ' to match.
        SetSortMode(SettingsGlobalMasterfileSortMode)
        ' The designer leaves sample dates in the pickers; the search starts with no criteria.
        ClearControls(tabSearch)
    End Sub

    Private Sub SetPickerDistrictYear()
        For Each p As Object() In Pickers()
            ' ucVolDed is compared by reference and never receives a district or fiscal year.
            If p(0) IsNot ucVolDed Then
                p(0).CurrDist = CStr(cmbDistrict.SelectedItem)
                p(0).CurrFY = txtFY.Text
            End If
        Next
    End Sub

    ''' <summary>
    ''' The fiscal year is pushed only when txtFY passes validation, so the pickers do not follow
    ''' each keystroke.
    ''' </summary>
    Private Sub cmbDistrict_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDistrict.SelectedIndexChanged, txtFY.Validated
        SetPickerDistrictYear()
    End Sub

    Private Sub SetSortMode(ByVal mode As MasterfileSortMode)
        ' Each picker receives the mode through a late-bound call.
        For Each p As Object() In Pickers()
            p(0).CurrSortMode = mode
        Next
        tsbSortByCode.Checked = (mode = MasterfileSortMode.ByCode)
        tsbSortByName.Checked = (mode = MasterfileSortMode.ByName)
        ' The menu items copy the toolbar buttons, so all four always show the same mode.
        tsmSortByCode.Checked = tsbSortByCode.Checked
        tsmSortByName.Checked = tsbSortByName.Checked
    End Sub

    Private Sub SortByCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbSortByCode.Click, tsmSortByCode.Click
        SetSortMode(MasterfileSortMode.ByCode)
    End Sub

    Private Sub SortByName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbSortByName.Click, tsmSortByName.Click
        SetSortMode(MasterfileSortMode.ByName)
    End Sub

#Region "Clear"

    ''' <summary>Empties every entry field, picker and operator under the container.</summary>
    Private Sub ClearControls(ByVal parent As Control)
        ' Walks the tree recursively; a picker, text box, combo or date picker is cleared and not
        ' descended into, and any other control is treated as a container and searched.
        For Each c As Control In parent.Controls
            ' A picker is recognised by its class name starting with "uc", and ClearField is
            ' called late-bound.
            If c.GetType().Name.StartsWith("uc") Then
                CObj(c).ClearField()
            ElseIf TypeOf c Is TextBoxBase Then
                c.Text = ""
            ElseIf TypeOf c Is ComboBox AndAlso c IsNot cmbDistrict AndAlso c IsNot cmbTerminated Then
                ' District and the terminated filter keep their selection; every other combo,
                ' including operators, gender, state and the exempt flags, loses its selection.
                CType(c, ComboBox).SelectedIndex = -1
            ElseIf TypeOf c Is DateTimePicker Then
                CObj(c).ClearDate()
            Else
                ClearControls(c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike ClearControls, this resets cmbTerminated, back to index 0, "Active only".
    ''' </summary>
    Private Sub ClearGenInfoHeader()
        For Each c As Control In New Control() {txtName, txtStreetAddress, txtCity, cmbState, txtZIP, mskHomePhone, mskPhoneWork, mskExtensionWork, cmbGender}
            If TypeOf c Is ComboBox Then CType(c, ComboBox).SelectedIndex = -1 Else c.Text = ""
        Next
        cmbTerminated.SelectedIndex = 0
    End Sub

    Private Sub ClearGenInfoFieldSelections()
        ' Only direct children of the tab are visited, so pickers or combos inside group boxes on
        ' it are not reached.
        For Each c As Control In tpGeneralInfo.Controls
            If c.GetType().Name.StartsWith("uc") Then CObj(c).ClearField()
            ' Operator combos are recognised by their name ending in "OP".
            If TypeOf c Is ComboBox AndAlso c.Name.EndsWith("OP") Then CType(c, ComboBox).SelectedIndex = -1
        Next
    End Sub

    Private Sub ClearPRFieldSelections()
        For Each c As Control In tpPayroll.Controls
            If c.GetType().Name.StartsWith("uc") Then CObj(c).ClearField()
            If TypeOf c Is ComboBox AndAlso c.Name.EndsWith("OP") Then CType(c, ComboBox).SelectedIndex = -1
        Next
        ' The bank ABA box is cleared together with the payroll code selections.
        txtBankABANumber.Text = ""
    End Sub

    Private Sub ClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearAll.Click, tsmClearAll.Click
        ' ClearControls skips cmbTerminated, so ClearGenInfoHeader follows to reset it to "Active
        ' only".
        ClearControls(tabSearch)
        ClearGenInfoHeader()
    End Sub

    Private Sub ClearGenInfoTab_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearGenInfoTab.Click, tsmClearGenInfoTab.Click
        ClearGenInfoHeader()
        ClearGenInfoFieldSelections()
    End Sub

    Private Sub ClearGenInfoHeader_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearGenInfoHeader.Click, tsmClearGenInfoHeader.Click
        ClearGenInfoHeader()
    End Sub

    Private Sub ClearGenInfoFieldSelections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearGenInfoFieldSelections.Click, tsmClearGenInfoFieldSelections.Click
        ClearGenInfoFieldSelections()
    End Sub

    Private Sub ClearDatesTab_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearDatesTab.Click, tsmClearDatesTab.Click
        ClearControls(tpDates)
    End Sub

    Private Sub ClearPRTab_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearPRTab.Click, tsmClearPRTab.Click
        ClearControls(tpPayroll)
    End Sub

    Private Sub ClearPRFieldSelections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearPRFieldSelections.Click, tsmClearPRFieldSelections.Click
        ClearPRFieldSelections()
    End Sub

    Private Sub ClearPRPayrollSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearPRPayrollSelect.Click, tsmClearPRPayrollSelect.Click
        ' Each group-level clear reuses the recursive walk, limited to that one group box.
        ClearControls(grpPayrollSelect)
    End Sub

    Private Sub ClearPRTaxInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearPRTaxInfo.Click, tsmClearPRTaxInfo.Click
        ClearControls(grpTaxInformation)
    End Sub

    Private Sub ClearPRACAInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClearPRACAInfo.Click, tsmClearPRACAInfo.Click
        ClearControls(grpACAClassSelection)
    End Sub

#End Region

#Region "Search"

    ''' <summary>The picker's non-blank codes, or Nothing when it has none.</summary>
    Private Shared Function CodesOf(ByVal picker As Object) As String()
        ' GetValues is called late-bound; Nothing and all-blank entries are dropped, while kept
        ' codes stay untrimmed.
        Dim codes As New List(Of String)
        For Each s As String In picker.GetValues()
            If s IsNot Nothing AndAlso Trim(s) <> "" Then codes.Add(s)
        Next
        ' An empty result becomes Nothing, which callers test for instead of a zero length.
        Return If(codes.Count = 0, Nothing, codes.ToArray())
    End Function

    ''' <summary>
    ''' The picker's non-blank codes written, in order, into the spec's blank list (whose slots
    ''' have the code width), so the list keeps the full width the spec's record gives it.
    ''' </summary>
    Private Shared Function CodesOf(ByVal picker As Object, ByVal list() As String) As String()
        Dim codes() As String = CodesOf(picker)
        ' With no codes, the spec's blank list is returned unchanged, keeping its fixed-width
        ' blank slots.
        If codes Is Nothing Then Return list
        For i As Integer = 0 To Math.Min(codes.Length, list.Length) - 1
            ' Each code is trimmed and then padded or cut to the slot width: with three slots of
            ' width 4 and codes "AB" and "CDEFG", the slots become "AB  ", "CDEF" and the
            ' untouched third slot; codes beyond the number of slots are dropped.
            list(i) = Trim(codes(i)).PadRight(list(i).Length).Substring(0, list(i).Length)
        Next
        Return list
    End Function

    ''' <summary>
    ''' The operator chosen in the combo (EQ, NE, IB, NI); EQ when codes are given and none is
    ''' chosen; Undefined when neither.
    ''' </summary>
    Private Shared Function OperatorOf(ByVal op As ComboBox, ByVal codes() As String) As SearchSpec.SearchOperator
        ' The combo's index is cast directly to the operator, so the order of its items decides
        ' which operator each entry means.
        If op.SelectedIndex >= 0 Then Return CType(op.SelectedIndex, SearchSpec.SearchOperator)
        ' The list passed in is the spec's padded list, so an empty picker yields blank slots;
        ' joining and trimming them gives "" and therefore Undefined.
        Return If(codes Is Nothing OrElse Trim(Join(codes, "")) = "", SearchSpec.SearchOperator.Undefined, SearchSpec.SearchOperator.EQ)
    End Function

    ''' <summary>MM/DD/YYYY, or "" when the picker is blank.</summary>
    Private Shared Function DateText(ByVal dtp As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker) As String
        ' A blank picker gives "", which leaves that end of the range open.
        If isZeroDate(dtp.DateOnScreen) Then Return ""
        ' The "/" in this format is replaced by the current culture's date separator.
        Return dtp.DateOnScreen.ToString("MM/dd/yyyy")
    End Function

    ''' <summary>MM/DD, or "" when the box is not filled in.</summary>
    Private Shared Function MonthDayText(ByVal msk As MaskedTextBox) As String
        ' MaskCompleted is False while any required position is empty, so a half-typed month and
        ' day sends "".
        Return If(msk.MaskCompleted, msk.Text, "")
    End Function

    Private Function BuildSpec() As SearchSpec
        Dim spec As New SearchSpec
        With spec
            .SearchType = Employee.EMP_SEARCH_TYPE.Advanced
            .OriginalSearchType = Employee.EMP_SEARCH_TYPE.Advanced
            .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            .District = CStr(cmbDistrict.SelectedItem)
            .FiscalYear = txtFY.Text
            ' The name box is always searched as a last name, using the trimmed text.
            .SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            .Value = Trim(txtName.Text)
            ' Math.Max turns "nothing selected" (-1) into index 0, the first flag value.
            .TermFlag = CType(Math.Max(cmbTerminated.SelectedIndex, 0), Employee.EMP_TERM_FLAG)
            If cmbGender.SelectedIndex >= 0 Then
                ' Option Strict Off allows the Object returned by Enum.Parse to be assigned to the
                ' enum property.
                .Gender = [Enum].Parse(GetType(TELTANOREnumerations.GENDERINFO), CStr(cmbGender.SelectedItem))
            Else
                .Gender = TELTANOREnumerations.GENDERINFO.Unknown
            End If
            .EmplStreetAddress = Trim(txtStreetAddress.Text)
            .EmplCity = Trim(txtCity.Text)
            .EmplState = Trim(cmbState.Text)
            .EmplZip = Trim(txtZIP.Text)
            ' Only digits are kept, so "(123) 456-7890" becomes "1234567890", which splits below
            ' into area code "123" and number "4567890"; an empty box gives "" for both, because
            ' Mid beyond the end returns "".
            Dim home As String = New String(mskHomePhone.Text.Where(Function(ch) Char.IsDigit(ch)).ToArray())
            Dim work As String = New String(mskPhoneWork.Text.Where(Function(ch) Char.IsDigit(ch)).ToArray())
            .EmplHomeAreaCode = Strings.Left(home, 3) : .EmplPhoneNumber = Mid(home, 4)
            .EmplWorkAreaCode = Strings.Left(work, 3) : .EmplWorkPhoneNumber = Mid(work, 4)
            .EmplWorkExtension = Trim(mskExtensionWork.Text)
            .BankABANumber = Trim(txtBankABANumber.Text)
            .ACAFieldFrom = Trim(txtACAClassFrom.Text)
            .ACAFieldTo = Trim(txtACAClassTo.Text)
            ' CStr of the chosen "", "Y" or "N"; with no selection, SelectedItem is Nothing.
            .ACAAssignment = CStr(cmbACAClassAssignment.SelectedItem)
            ' Payroll selection uses the same fiscal year as the rest of the search.
            .FYForPayrollSelect = txtFY.Text
            .DatePaidForPayrollSelect = DateText(qdtDatePaid)

            ' Each start and end is filled separately, so one side of a range may be blank.
            .HireDateStart = DateText(dtpHireDateStart) : .HireDateEnd = DateText(dtpHireDateEnd)
            .RehireDateStart = DateText(dtpRehireDateStart) : .RehireDateEnd = DateText(dtpRehireDateEnd)
            .OrigDateStart = DateText(dtpOriginalHireDateStart) : .OrigDateEnd = DateText(dtpOriginalHireDateEnd)
            .BirthDateStart = DateText(dtpBirthDateStart) : .BirthDateEnd = DateText(dtpBirthDateEnd)
            .BirthDateMDStart = MonthDayText(mskBirthDateMDStart) : .BirthDateMDEnd = MonthDayText(mskBirthDateMDEnd)
            .LongBaseDateStart = DateText(dtpLongBaseDateStart) : .LongBaseDateEnd = DateText(dtpLongBaseDateEnd)
            .LongBaseDateMDStart = MonthDayText(mskLongBaseDateMDStart) : .LongBaseDateMDEnd = MonthDayText(mskLongBaseDateMDEnd)
            .AnniversaryBaseDateStart = DateText(dtpAnnBaseDateStart) : .AnniversaryBaseDateEnd = DateText(dtpAnnBaseDateEnd)
            .AnniversaryBaseDateMDStart = MonthDayText(mskAnnBaseDateMDStart) : .AnniversaryBaseDateMDEnd = MonthDayText(mskAnnBaseDateMDEnd)
            .TBExpirationDateStart = DateText(dtpTBExpirationDateStart) : .TBExpirationDateEnd = DateText(dtpTBExpirationDateEnd)
            .EvalDueDateStart = DateText(dtpEvaluationDueDateStart) : .EvalDueDateEnd = DateText(dtpEvaluationDueDateEnd)
            .SeniorityDateStart = DateText(dtpSeniorityDateStart) : .SeniorityDateEnd = DateText(dtpSeniorityDateEnd)
            .PSenirotyDateStart = DateText(dtpPSeniorityDateStart) : .PSeniorityDateEnd = DateText(dtpPSeniorityDateEnd)
            .MiscDateStart = DateText(dtpMiscDateStart) : .MiscDateEnd = DateText(dtpMiscDateEnd)
            .FingerPrintDateStart = DateText(dtpFingerprintDateStart) : .FingerPrintDateEnd = DateText(dtpFingerprintDateEnd)
            .LastCheckDateStart = DateText(dtpLastCheckDateStart) : .LastCheckDateEnd = DateText(dtpLastCheckDateEnd)
            .TerminationDateStart = DateText(dtpTerminationDateStart) : .TerminationDateEnd = DateText(dtpTerminationDateEnd)

            ' Tax authorities 1 to 5: federal, state, county, city, local.
            .TaxAuthorityStatusCode_1 = Trim(txtFederalStatus.Text) : .taxAuthorityExemptionExempCode_1 = Trim(cmbFederalExempt.Text)
            ' Trimmed mask text, read as the masked box's Text returns it.
            .TaxAuthorityExemptionStartCode_1 = Trim(mskFederalExemptionRangeFrom.Text) : .TaxAuthorityExemptionEndCode_1 = Trim(mskFederalExemptionRangeTo.Text)
            .TaxAuthorityStatusCode_2 = Trim(txtStateStatus.Text) : .taxAuthorityExemptionExempCode_2 = Trim(cmbStateExempt.Text)
            .TaxAuthorityExemptionStartCode_2 = Trim(mskStateExemptionRangeFrom.Text) : .TaxAuthorityExemptionEndCode_2 = Trim(mskStateExemptionRangeTo.Text)
            .TaxAuthorityStatusCode_3 = Trim(txtCountyStatus.Text) : .taxAuthorityExemptionExempCode_3 = Trim(cmbCountyExempt.Text)
            .TaxAuthorityExemptionStartCode_3 = Trim(mskCountyExemptionRangeFrom.Text) : .TaxAuthorityExemptionEndCode_3 = Trim(mskCountyExemptionRangeTo.Text)
            .TaxAuthorityStatusCode_4 = Trim(txtCityStatus.Text) : .taxAuthorityExemptionExempCode_4 = Trim(cmbCityExempt.Text)
            .TaxAuthorityExemptionStartCode_4 = Trim(mskCityExemptionRangeFrom.Text) : .TaxAuthorityExemptionEndCode_4 = Trim(mskCityExemptionRangeTo.Text)
            .TaxAuthorityStatusCode_5 = Trim(txtLocalStatus.Text) : .taxAuthorityExemptionExempCode_5 = Trim(cmbLocalExempt.Text)
            .TaxAuthorityExemptionStartCode_5 = Trim(mskLocalExemptionRangeFrom.Text) : .TaxAuthorityExemptionEndCode_5 = Trim(mskLocalExemptionRangeTo.Text)
            ' Only the first non-blank code of ucPayName is used; CodesOf runs twice here, so its
            ' values are read twice.
            .PayNameForPayrollSelect = If(CodesOf(ucPayName) Is Nothing, "", CodesOf(ucPayName)(0))

            ' Each list is first overwritten in place with the picker's codes, and its operator is
            ' then taken from that written list, so an empty picker with no operator chosen gives
            ' Undefined.
            .EmpTypes = CodesOf(ucEmpType, .EmpTypes) : .EmpTypeOperator = OperatorOf(cmbEmpTypeOP, .EmpTypes)
            .WorkLocations = CodesOf(ucWorkLocation, .WorkLocations) : .WorkLocOperator = OperatorOf(cmbWorkLocOP, .WorkLocations)
            .JobCodes = CodesOf(ucJobCode, .JobCodes) : .JobCodeOperator = OperatorOf(cmbJobCodeOP, .JobCodes)
            .JobCats = CodesOf(ucJobCategory, .JobCats) : .JobCatOperator = OperatorOf(cmbJobCatOP, .JobCats)
            .PayLocs = CodesOf(ucPayLocation, .PayLocs) : .PayLocOperator = OperatorOf(cmbPayLocOP, .PayLocs)
            .RetSys = CodesOf(ucRetSys, .RetSys) : .RetSysOperator = OperatorOf(cmbRetSysOP, .RetSys)
            .PayCodes = CodesOf(ucPayCode, .PayCodes) : .PayCodeOperator = OperatorOf(cmbPayCodeOP, .PayCodes)
            .CtrlGroups = CodesOf(ucControlGroup, .CtrlGroups) : .CtrlGroupOperator = OperatorOf(cmbControlGrpOP, .CtrlGroups)
            .RepCodes = CodesOf(ucRepCode, .RepCodes) : .RepCodeOperator = OperatorOf(cmbRepCodeOP, .RepCodes)
            .BU = CodesOf(ucBargainingUnit, .BU) : .BUOperator = OperatorOf(cmbBargainingUnitOP, .BU)
            .EthnicCodes = CodesOf(ucEthnicCode, .EthnicCodes) : .EthnicOperator = OperatorOf(cmbEthnicCodeOP, .EthnicCodes)
            .BankTRCodes = CodesOf(ucBankTRType, .BankTRCodes) : .BankTROperator = OperatorOf(cmbBankTRTypeOP, .BankTRCodes)
            .LGCodes = CodesOf(ucLeaveGrp, .LGCodes) : .LGOperator = OperatorOf(cmbLeaveGrpOP, .LGCodes)
            .TermCodes = CodesOf(ucTerminationReason, .TermCodes) : .TermOperator = OperatorOf(cmbTerminationReasonOP, .TermCodes)
            .RaceEthnicCodes = CodesOf(ucRaceEthnic, .RaceEthnicCodes) : .RaceEthnicOperator = OperatorOf(cmbRaceEthnicOP, .RaceEthnicCodes)
            .RaceCodes = CodesOf(ucRace, .RaceCodes) : .RaceOperator = OperatorOf(cmbRaceOP, .RaceCodes)
            .WorkCalendars = CodesOf(ucWorkCalendar, .WorkCalendars) : .WorkCalendarOperator = OperatorOf(cmbWorkCalendarOP, .WorkCalendars)
            .SalarySchedules = CodesOf(ucSalarySchedule, .SalarySchedules) : .SalaryScheduleOperator = OperatorOf(cmbSalaryScheduleOP, .SalarySchedules)
            .PaySchedules = CodesOf(ucPaySchedule, .PaySchedules) : .PayScheduleOperator = OperatorOf(cmbPayScheduleOP, .PaySchedules)
            .StatDeds = CodesOf(ucStatDedProfile, .StatDeds) : .StatDedOperator = OperatorOf(cmbStatDedProfileOP, .StatDeds)
            .DPOFlags = CodesOf(ucDPO, .DPOFlags) : .DPOFlagOperator = OperatorOf(cmbDPOOP, .DPOFlags)
            ' ucVolDed is handled like the rest, even though it gets no district or fiscal year.
            .VolDeds = CodesOf(ucVolDed, .VolDeds) : .VolDedOperator = OperatorOf(cmbVolDedOP, .VolDeds)
        End With
        Return spec
    End Function

    Private Sub PerformSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbPerformSearch.Click, tsmPerformSearch.Click
        ' The wait cursor doubles as a busy flag: a second click or F3 while a search is running
        ' is ignored.
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Cursor = Cursors.WaitCursor
            ' Builds the spec into CurrentDataObject, raising DataObjectChanged before the server
            ' is asked.
            GetData(Nothing)
            Dim results() As Employee.EMP_DATA = Employee.SearchEx(EntryPoint._MySocketProxy, CType(CurrentDataObject, SearchSpec))
            TELTANORGlobal.CloseProgress()
            ' An empty or missing result is reported and replaced by a zero-length array, so
            ' SearchCompleted handlers never receive Nothing.
            If results Is Nothing OrElse results.Length = 0 Then
                MessageBox.Show("No employees match the search criteria.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                results = New Employee.EMP_DATA() {}
            End If
            RaiseEvent SearchCompleted(results)
        Finally
            ' The cursor is restored even if the search throws; the exception then continues to
            ' the caller.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmEmployeeAdvancedSearchEx_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F3 Then
            e.Handled = True
            ' The key event arguments are passed on as the click's EventArgs; the handler ignores
            ' both arguments.
            PerformSearch_Click(sender, e)
        End If
    End Sub

#End Region

    Private Sub Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbExit.Click, tsmExit.Click
        Close()
    End Sub

    Private Sub PrintScreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

#Region "IDataForm"

    Public Event DataFormClosed(ByVal sender As IDataForm, ByVal emp As Object, ByVal header As String) Implements IDataForm.DataFormClosed
    Public Event DataFormShown(ByVal sender As IDataForm, ByVal emp As Object, ByVal header As String) Implements IDataForm.DataFormShown
    Public Event DataObjectChanged(ByVal sender As IDataForm, ByVal DataObj As Object) Implements IDataForm.DataObjectChanged

    ''' <summary>
    ''' Written only through CurrentDataObject, so every change raises DataObjectChanged.
    ''' </summary>
    Private _CurrentSpec As SearchSpec

    Public Property Mode As TELTANOREnumerations.DATA_FORM_MODE Implements IDataForm.Mode
    Public Property HatchColor As Color Implements IDataForm.HatchColor
    Public Property Header As String = "Advanced Search" Implements IDataForm.Header

    Public Property ID As String Implements IDataForm.ID
        Get
            ' Header followed by Mode's enum name with no separator; the setter discards any value
            ' assigned.
            Return Header & Mode.ToString()
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>The search spec last built from the fields.</summary>
    Public Property CurrentDataObject As Object Implements IDataForm.CurrentDataObject
        Get
            Return _CurrentSpec
        End Get
        Set(ByVal value As Object)
            ' DirectCast allows Nothing but throws for any object that is not a SearchSpec.
            _CurrentSpec = DirectCast(value, SearchSpec)
            ' Raised on every assignment, even when the value is unchanged.
            RaiseEvent DataObjectChanged(Me, value)
        End Set
    End Property

    ' The form edits no data of its own: nothing is ever dirty, saved or deleted.
    Public ReadOnly Property IsDirty As Boolean Implements IDataForm.IsDirty
        Get
            Return False
        End Get
    End Property

    Public Sub ResetDirtyFlag() Implements IDataForm.ResetDirtyFlag
    End Sub

    Public Sub DeleteData(ByVal data As Object) Implements IDataForm.DeleteData
    End Sub

    Public Sub SaveData(ByVal data As Object) Implements IDataForm.SaveData
    End Sub

    Public Sub ValidateData(ByVal data As Object) Implements IDataForm.ValidateData
    End Sub

    ''' <summary>Builds the search spec from the fields into CurrentDataObject.</summary>
    Public Sub GetData(ByVal data As Object) Implements IDataForm.GetData
        ' The data argument is ignored; the spec always comes from the form's fields.
        CurrentDataObject = BuildSpec()
    End Sub

    Public Sub DisplayData(ByVal data As Object) Implements IDataForm.DisplayData
        ' No data is loaded; the form is only brought to the front.
        Activate()
    End Sub

    Public Sub DisplayData() Implements IDataForm.DisplayData
        Activate()
    End Sub

    Public Sub CloseForm(ByVal caller As Object) Implements IDataForm.CloseForm
        Close()
    End Sub

    Public Sub ShowForm(ByVal caller As Object) Implements IDataForm.ShowForm
        ' Shown modeless; the shown event carries no employee.
        Show()
        RaiseEvent DataFormShown(Me, Nothing, Header)
    End Sub

    Private Sub frmEmployeeAdvancedSearchEx_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Raised however the form closes, whether by CloseForm, Exit or the window's close box.
        RaiseEvent DataFormClosed(Me, Nothing, Header)
    End Sub

    Public ReadOnly Property otherObsjDD As ToolStripDropDownButton Implements IDataForm.otherObsjDD
        Get
            ' The form offers no extra-objects drop-down or switch menu item.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property switchToTSM As ToolStripMenuItem Implements IDataForm.switchToTSM
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property CloseCancelled As Boolean Implements IDataForm.CloseCancelled
        Get
            ' Closing is never cancelled here, since the form has nothing to save.
            Return False
        End Get
    End Property

#End Region

End Class
