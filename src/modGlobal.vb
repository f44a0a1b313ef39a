' Process-wide shared state for the application, plus a few small helpers. Arrays of master file
' records start as Nothing, and each sits beside ...Dist and, for some, ...Year strings that start
' empty. Alongside them are string-keyed dictionaries of IMasterfileRetriever, named DataTables
' with separate ...ColumnsAdded flags, default and working color sets, and loose settings fields.
' All of these are module fields, so any code in the assembly can read or replace them. Nothing
' here orders or guards that access. The helper functions at the end return a fallback value
' (False, 0 or a padded string) instead of throwing on empty or unusable input.
Option Strict On
Option Explicit On

#Region " Namespace Imports "
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
#End Region

Partial Friend Module modGlobal

    '--------------------------------------------------------------------------

    Friend __XDSBusy As Boolean = False

    ''' <summary>
    ''' With no initializer this is Nothing until assigned, unlike the "" fields below. The VB =
    ''' operator still treats Nothing as equal to "", but .Length or other member calls on it throw.
    ''' </summary>
    Friend __GlobalSecurityFlag As String

    Friend __GlobalRetirementStateInfo As GlobalServerCalls.RetirementStateInfo

#Region "Global Variables & Objects Declarations"

#Region "Enumerated Types"
    ''' <summary>
    ''' An enum field with no initializer holds the enum's zero value until something assigns it.
    ''' </summary>
    Friend _SalScheduleMode As PlacementMode
#End Region

    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue (midnight, 1 January of year 1). That is the same
    ''' value as NULL_DATE, so a comparison with NULL_DATE is True until a real date is set.
    ''' </summary>
    Friend _SoftwareDate As Date
    Friend _SoftwareFYBeginDate As Date
    Friend _SoftwareFYEndDate As Date
    Friend __ErrorMessage As String
    Friend _gstrCHGSITE As String
    ''' <summary>
    ''' An array field with no initializer stays Nothing. It must be checked before UBound or
    ''' indexing.
    ''' </summary>
    Friend _gstrCHGSI() As String

    ''' <summary>
    ''' Public inside a Friend module is still reachable only from this assembly. The two empty-date
    ''' markers differ, so a server value of 1/1/1900 does not compare equal to NULL_DATE.
    ''' </summary>
    Public Const NULL_DATE As Date = #12:00:00 AM#
    Public Const NULL_DATE_SERVER As Date = #1/1/1900#

#Region "Object Instantiations"

    ''' <summary>
    ''' Module fields with New are created by the module's type initializer, which runs before the
    ''' first access to any member of modGlobal.
    ''' </summary>
    Friend _DistrictRecord As New DistrictRecords

    Friend __GlobalRaceCodes As GlobalServerCalls.RaceCodes = New GlobalServerCalls.RaceCodes()

#Region "Objects To Hold PERPAY Master File Structures"

    ''' <summary>
    ''' Each array starts as Nothing, so code must test for Nothing before reading Length or an
    ''' element. The paired ...Dist and ...Year strings start as "", not Nothing.
    ''' </summary>
    Friend _PCBonusCode() As M_PC_BONUS_CODE = Nothing
    Friend _PCBonusCodeDist As String = ""
    Friend _PCBonusCodeYear As String = ""
    Friend _BonusCode() As M_BONUS_CODE = Nothing
    Friend _BonusCodeDist As String = ""
    Friend _BonusCodeYear As String = ""
    Friend _Locations() As LOCATION = Nothing
    Friend _LocationDist As String = ""
    Friend _WorkCalendar() As D_CALENDAR = Nothing
    Friend _WorkCalDist As String = ""
    Friend _WorkCalYear As String = ""
    Friend _JobCodes() As M_JOB_CODE = Nothing
    Friend _JobCodeDist As String = ""
    Friend _JobCategories() As M_JOB_CAT = Nothing
    Friend _JobCatDist As String = ""
    Friend _JobFunction() As JOB_FUNCTION = Nothing
    Friend _JobFunctionDist As String = ""
    Friend _Positions() As D_PC_POSITION = Nothing
    ''' <summary>
    ''' _Positions and _PositionsStandard share the single _PositionDist and _PositionYear pair
    ''' below, so changing that pair affects how both arrays are read against it.
    ''' </summary>
    Friend _PositionsStandard() As D_DIST_POSITION = Nothing
    Friend _PositionDist As String = ""
    Friend _PositionYear As String = ""
    Friend _Experience() As M_EXP_TYPE = Nothing
    Friend _ExperienceDist As String = ""
    Friend _SalSchedule() As SalarySchedule = Nothing
    Friend _SalScheduleDist As String = ""
    Friend _SalScheduleYear As String = ""
    ''' <summary>
    ''' These four strings have no array declared beside them in this module.
    ''' </summary>
    Friend _StatDedDist As String = ""
    Friend _StatDedYear As String = ""
    Friend _PaySchedDist As String = ""
    Friend _PaySchedYear As String = ""

#End Region

#Region "Masterfile Dictionaries"

    ''' <summary>
    ''' No comparer is passed, so keys are matched ordinally and case-sensitively. For example, "ab"
    ''' and "AB" are two separate entries.
    ''' </summary>
    Friend _BargainingUnitDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _BoardDatesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CertifLevelDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CertifTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CountryStateDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CredentialDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DeductionCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DistrictsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _EmployeeTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _EthnicityDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _InstitutionDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ImmunizationDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _MedicalDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _HandicapDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LanguageDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LocationDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PAFCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayScheduleDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ReportCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SubjectDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _EducationLevelDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _MajorsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SkillCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SkillCodeTypesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _InserviceCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)

    ''' <summary>
    ''' A bound of 23 gives 24 slots, indices 0 to 23. Each starts as Nothing.
    ''' </summary>
    Friend _BenefitHeaderRecords(23) As String

    Friend _AbsenceACDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _AbsenceIndicesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _BonusCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _BonusCodeDictionary2 As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ContractTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ControlGroupsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DeductionRateDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DistPositionDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _GLDSYSDistrictsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _JobCategoriesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _JobCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LeaveGroupsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PackageAssignDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayLocationsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PlanLevelCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PCPositionDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PendingRetCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _RetirementEditDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _RetirementSystemDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SeniorityClassDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _StatutoryDedProfileDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _TerminationCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _VoluntaryDedFrequencyDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _WorkCalendarDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _WorkShiftDictionary As New Dictionary(Of String, IMasterfileRetriever)

#End Region

#Region "Data Tables"

    ''' <summary>
    ''' Each table's TableName is the string given here, which does not always match the field name.
    ''' _CertifTypeDataSet is named "_CertTypeDataSet", and some names drop the leading underscore.
    ''' Code looking a table up by name must use these strings.
    ''' </summary>
    Friend _BargUnitDataSet As New DataTable("BargUnitDataSet")
    Friend _PayTypeDataSet As New DataTable("PayTypeDataSet")
    Friend _RetEditsDataSet As New DataTable("RetEditsDataSet")
    Friend _SkillDataSet As New DataTable("_SkillDataSet")
    Friend _CertifTypeDataSet As New DataTable("_CertTypeDataSet")
    Friend _EducationDataSet As New DataTable("_EducationDataSet")
    Friend _InstitutionDataSet As New DataTable("_InstitutionDataSet")
    Friend _MajorDataSet As New DataTable("_MajorDataSet")
    Friend _InserviceDataSet As New DataTable("_InserviceDataSet")
    Friend _SubjectDataSet As New DataTable("_SubjectDataSet")
    Friend _RefusalCodeDataSet As New DataTable("_RefusalCodeDataSet")
    Friend _JobCodeDataSet As New DataTable("_JobCodeDataSet")
    Friend _LocationDataSet As New DataTable("_LocationDataSet")
    Friend _AssignmentDataSet As New DataTable("_AssignmentDataSet")
    Friend _TermCodeDataSet As New DataTable("TermCodeDataSet")
    Friend _FormDataTable As New DataTable("_FormDataTable")
    Friend _TimeCardDataTable As New DataTable("_TimeCardDataTable")
    Friend _PayLineDataTable As New DataTable("_PayLineDataTable")
    Friend _BatchDataTable As New DataTable("_BatchDataTable")
    Friend _BatchTransDataTable As New DataTable("_BatchTransDataTable")

    ''' <summary>
    ''' These flags start False and are stored apart from the tables' own Columns collections. A
    ''' flag and its table can therefore disagree if one is reset without the other.
    ''' _FreezeReasonColumnsAdded has no table declared in this module.
    ''' </summary>
    Friend _EducationColumnsAdded As Boolean = False
    Friend _InstitutionColumnsAdded As Boolean = False
    Friend _MajorColumnsAdded As Boolean = False
    Friend _InserviceColumnsAdded As Boolean = False
    Friend _SubjectColumnsAdded As Boolean = False
    Friend _SkillsColumnsAdded As Boolean = False
    Friend _CertifTypeColumnsAdded As Boolean = False
    Friend _RefusalColumnsAdded As Boolean = False
    Friend _JobCodeColumnsAdded As Boolean = False
    Friend _LocationColumnsAdded As Boolean = False
    Friend _FreezeReasonColumnsAdded As Boolean = False
    Friend _AssignmentColumnsAdded As Boolean = False

#End Region

    Friend _RecentlyViewedEmployeesMgr As New RecentlyViewedEmployeesManager()
    ''' <summary>
    ''' The employees added since the program started (the menu's "View recently added employees").
    ''' </summary>
    Friend _RecentlyAddedEmployees As New RecentlyAddedEmployees()
    ''' <summary>
    ''' TextBox does not override Equals, so keys are matched by instance. Each entry keeps its
    ''' TextBox referenced for as long as it stays in the dictionary.
    ''' </summary>
    Private CustomSourceDicForTextBoxes As New Dictionary(Of TextBox, AutoCompleteStringCollection)
    Private __mruAccounts As New List(Of String)

#End Region

#End Region

#Region "Global Settings Defaults"
    ''' <summary>
    ''' Five default colors each for the hatch back, 16-color and fore sets. The working arrays
    ''' further down have ten.
    ''' </summary>
    Friend _DefaultHatchColors() As System.Drawing.Color = { _
        Color.LightBlue, Color.LightGreen, Color.Orange, Color.LightPink, Color.Yellow}
    ''' <summary>
    ''' The 16-color defaults take entries 2, 6, 9, 13 and 15, so
    ''' frm16ColorPicker.SixteenBasicColors needs at least 16 entries when this module initializes.
    ''' An out-of-range index here would make the first access to any modGlobal member throw.
    ''' </summary>
    Friend _DefaultHatch16Colors() As System.Drawing.Color = { _
        frm16ColorPicker.SixteenBasicColors(2), frm16ColorPicker.SixteenBasicColors(6), _
            frm16ColorPicker.SixteenBasicColors(9), frm16ColorPicker.SixteenBasicColors(13), _
            frm16ColorPicker.SixteenBasicColors(15)}
    Friend _DefaultHatchForeColors() As System.Drawing.Color = { _
        Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}

    ''' <summary>
    ''' Both highlight colors use alpha 255, so they are fully opaque.
    ''' </summary>
    Friend _DefaultSearchGridAlernatingColor As System.Drawing.Color = Color.FromArgb(255, 255, 255, 192)
    Friend _DefaultGridHighlightBackColor As System.Drawing.Color = Color.FromArgb(255, 255, 224, 192)
    Friend _DefaultGridHighlightForeColor As System.Drawing.Color = Color.Maroon

    Friend _DefaultEmployeeForeColor As Color = Color.Black

    Friend _DefaultMainTreeBackColor As Color = Color.White
    Friend _DefaultMainTreeForeColor As Color = Color.Black

    Friend _DefaultEmpListTreeBackColor As Color = Color.White
    Friend _DefaultEmpListTreeForeColor As Color = Color.Black

#End Region

#Region "Global Settings"

#Region "Global Settings Constants"
    Friend Const MAX_EMPLOYEES As Integer = 5
#End Region

#Region "Global Settings Variables"

    ''' <summary>
    ''' This is a separate array starting with the values of _DefaultHatchColors, so changing its
    ''' elements leaves the defaults untouched. One entry for each of the settings screen's ten slots.
    ''' </summary>
    Friend _HatchColors As Color() = {
        Color.LightBlue, Color.LightGreen, Color.Orange, Color.LightPink, Color.Yellow,
        Color.Plum, Color.Aquamarine, Color.Khaki, Color.LightSalmon, Color.Thistle
        }
    ''' <summary>
    ''' This working set starts from entries 0 to 9, not from the entries that the default set
    ''' above uses.
    ''' </summary>
    Friend _Hatch16Colors As Color() = _
    {frm16ColorPicker.SixteenBasicColors(0), frm16ColorPicker.SixteenBasicColors(1), _
        frm16ColorPicker.SixteenBasicColors(2), _
            frm16ColorPicker.SixteenBasicColors(3), frm16ColorPicker.SixteenBasicColors(4), _
        frm16ColorPicker.SixteenBasicColors(5), frm16ColorPicker.SixteenBasicColors(6), frm16ColorPicker.SixteenBasicColors(7), _
        frm16ColorPicker.SixteenBasicColors(8), frm16ColorPicker.SixteenBasicColors(9)}
    ''' <summary>
    ''' Ten entries, one for each entry of _HatchColors, and likewise for _Hatch16ForeColors
    ''' below.
    ''' </summary>
    Friend _HatchForeColors As Color() = { _
        Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}
    Friend _Hatch16ForeColors As Color() = {
        Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black, Color.Black
        }
    ''' <summary>
    ''' This string setting starts as String.Empty. The string settings below have no initializer
    ''' and start as Nothing.
    ''' </summary>
    Friend SettingsIncludeTerminated As String = String.Empty
    Friend SettingsEmployeeSearchDefaultTabIndex As Integer = 0
    Friend SettingsEmployeeLookupDefaultTabIndex As Integer = 0

    ''' <summary>
    ''' Fields from here on with no initializer start as False (Boolean), 0 (Integer), Nothing
    ''' (String) or the zero value (enum).
    ''' </summary>
    Friend ClearSettingsOnExit As Boolean
    Friend SettingsMultiselect As Boolean
    Friend SettingsExpandedNodes As String
    Friend SettingsSelectedNodes As String
    Friend SettingsShowFavourites As Boolean
    Friend SettingsAddToGrid As Boolean
    Friend SettingsFavouriteNodes As String
    ''' <summary>
    ''' These counts are stored as strings. If they are read through ExtractIntegerFromString, both
    ''' Nothing and non-numeric text give 0.
    ''' </summary>
    Friend SettingsMaxEmployeesLimit As String
    Friend SettingsMaxEmployees As String
    ''' <summary>
    ''' These string forms of the hatch colors are separate fields from the Color arrays above.
    ''' Assigning one does not change the other.
    ''' </summary>
    Friend SettingsHatchColors As String
    Friend SettingsHatch16Colors As String
    Friend SettingsHatchForeColors As String
    Friend SettingsHatch16ForeColors As String
    Friend SettingsSearchGridAlternatingColor As String
    Friend SettingsGridHighlightBackColor As String
    Friend SettingsGridHighlightForeColor As String
    Friend SettingsMainTreeBackColor As String
    Friend SettingsMainTreeForeColor As String
    Friend SettingsEmpListTreeBackColor As String
    Friend SettingsEmpListTreeForeColor As String
    Friend SettingsMainTreeFontBold As Boolean
    Friend SettingsEmpListTreeFontBold As Boolean
    Friend SettingsMainTreeFontWeight As Integer
    Friend SettingsEmpListTreeFontWeight As Integer
    Friend SettingsMainFormTreeHotKeys As String
    Friend SettingsEmployeeColorMode As String
    Friend SettingsNumberOfRecentlyViewedEmployees As String
    Friend SettingsSaveEmployeeHistoryList As String
    Friend SettingsActivateWindowOnMouseHover As Boolean
    Friend SettingsSortChronologically As Boolean
    Friend SettingsSelectRetrievedEmployee As Boolean
    Friend SettingsFocusOnSearchPanel As Boolean
    Friend SettingsShowInfoIcons As Boolean
    Friend SettingsGlobalMasterfileSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Friend SettingsAppSettingsManagerSavedBytesCountG As String
    Friend SettingsAppSettingsManagerSavedBytesCountD As String
    Friend SettingsAppSettingsManagerSavedBytesCountU As String
    Friend SettingsRecentlyViewedEmployeesManagerSavedBytesCount As String
    Friend SettingsFieldNavigationManagerSavedBytesCount As String
    Friend SettingsEmployeeSearchFieldsInfoSavedBytesCount As String
    Friend SettingsFeatureUseCountersSavedBytesCount As String
    Friend SettingsEmpListCollectionMappingSavedBytesCount As String
    Friend SettingsDataEntryMgrSavedBytesCount As String
    Friend SettingsUpshiftNameInDuplicateSSNCheckScreen As Boolean
    Friend SettingsUseDefaultSearchGridEraserStyle As Boolean
    Friend SettingsSearchGridEraserStyle As UserSecurityManager.EraserStyle
    Friend SettingsUseDefaultHistoryListEraserStyle As Boolean
    Friend SettingsHistoryListEraserStyle As UserSecurityManager.EraserStyle
    Public SettingsTerminatedEmployeeBlinkSettings As BlinkSetting
    Public SettingsEmployeePanelInfoIndentationSettings As IndentationSetting
#End Region

#End Region

#Region "Global Function Declarations"

    ''' <summary>
    ''' The input is trimmed before testing. Text that passes IsNumeric goes to GetFixedLengthString
    ''' with a "0" fill and False. Anything else, including an empty box, goes with a space fill and
    ''' True. The box receives the trimmed result, but the caller receives s untrimmed. Any space
    ''' fill therefore appears only in the return value, while zero fill survives the Trim and shows
    ''' in the box.
    ''' </summary>
    Public Function FormatNumericTextBox(ByVal qtb As TELTANORTextBox) As String
        Dim maxLen As Integer = qtb.MaxLength
        Dim s As String = Trim(qtb.Text)
        If IsNumeric(s) Then
            s = CoreRoutines.GetFixedLengthString(s, maxLen, "0"c, False)
        Else
            s = CoreRoutines.GetFixedLengthString(s, maxLen, " "c, True)
        End If
        qtb.Text = Trim(s)
        Return s
    End Function

    ''' <summary>
    ''' Integer.TryParse does not throw on Nothing or bad text; it leaves i at 0. Some examples: "
    ''' 42 " gives 42, since surrounding spaces are allowed. "3.5", "12a" and "99999999999"
    ''' (overflow) each give 0. Because 0 is also a valid result, a return of 0 cannot distinguish
    ''' "0" from failure.
    ''' </summary>
    Friend Function ExtractIntegerFromString(ByVal theString As String) As Integer
        Dim i As Integer = 0
        Try
            Integer.TryParse(theString, i)
            Return i
        Catch ex As Exception
            Return i
        End Try
    End Function

    ''' <summary>
    ''' An array of Nothing returns False without a search. An empty array also gives False, because
    ''' IndexOf returns -1 when val is absent.
    ''' </summary>
    Friend Function IsIntegerInIntegerArray(ByVal theArray() As Integer, ByVal val As Integer) As Boolean
        Dim b As Boolean

        If theArray Is Nothing Then
            Return False
        Else
            b = (Array.IndexOf(theArray, val) >= 0)
        End If

        Return b
    End Function

    ''' <summary>
    ''' IndexOf compares strings ordinally and case-sensitively, so "abc" does not match "ABC". A
    ''' val of Nothing matches a Nothing element but not an "" element, unlike the VB = operator.
    ''' </summary>
    Friend Function IsStringInStringArray(ByVal theArray() As String, ByVal val As String) As Boolean
        Dim b As Boolean

        If theArray Is Nothing Then
            Return False
        Else
            b = (Array.IndexOf(theArray, val) >= 0)
        End If

        Return b
    End Function

    ''' <summary>
    ''' Both ends are inclusive: (1, 5, 5) gives True. If min is greater than max no value can pass,
    ''' so (5, 1, 3) gives False.
    ''' </summary>
    Friend Function IsIntegerInRange(ByVal min As Integer, ByVal max As Integer, ByVal val As Integer) As Boolean
        Return (val >= min) AndAlso (val <= max)
    End Function
#End Region

End Module
