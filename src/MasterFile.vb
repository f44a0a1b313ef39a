' Keeps in-memory lookup tables of code records, one DataTable per kind (package, level, status,
' plan, dependent, frequency and deduction schedule), each row carrying its record object in a
' DataObject column. Callers load the first five by assigning whole tables through the DataSet
' properties. The frequency and deduction schedule tables are built here: their Initialize method
' runs first, then the AddNew method is called once per record. Record properties filter a table
' by district and code (or code alone) and hand back the stored object. Dropdown properties copy
' one district's rows into a new Code/Name/Display table sorted by Code, and plan dropdowns also
' pass each plan through CanAssignPlan against a package record. Errors while reading a single row
' are caught, so a bad row shows up as Nothing or a missing list entry rather than an exception.
Imports TELTANORSystem

Public Class MasterFile

    ''' <summary>
    ''' Package records, read through the BpkDist, BpkPackage and DataObject columns that the
    ''' filters below name; it has no columns until a table is assigned.
    ''' </summary>
    Private _PackageDataSet As New DataTable("PackageDataSet")
    Public Property PackageDataSet As DataTable
        Get
            ' Hands out a copy, so callers who edit the returned table do not change the lookups;
            ' the setter instead keeps the caller's own table, so later edits to that table are
            ' seen here.
            Return _PackageDataSet.Copy
        End Get
        Set(value As DataTable)
            _PackageDataSet = value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so an instance can be indexed directly as obj(district, code) to fetch a
    ''' package record, or Nothing when none matches.
    ''' </summary>
    Default ReadOnly Property M_Package_Code_Record(District As String, Code As String) As Databases.BENMGT.M_PACKAGE_CODE
        Get
            Return PackageRecord(District, Code)
        End Get
    End Property

    ReadOnly Property PackageDropdown(District As String, IncludeBlankLine As Boolean) As DataTable
        Get
            Return GetPackageList(District, IncludeBlankLine)
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh three-column table for binding a list control, so the stored table and its
    ''' DataObject column never reach the caller. If any step throws, the catch returns the rows
    ''' gathered so far without the final sort; with the empty default table, which has no BpkDist
    ''' column, the DataView constructor throws and only the optional blank row comes back.
    ''' </summary>
    Private Function GetPackageList(District As String, IncludeBlankLine As Boolean) As DataTable
        Dim rtn As New DataTable("PackageDataSet")

        Try
            rtn.Clear()

            rtn.Columns.Add("Code", Type.GetType("System.String"))
            rtn.Columns.Add("Name", Type.GetType("System.String"))
            rtn.Columns.Add("Display", Type.GetType("System.String"))

            Dim DR As DataRow
            ' The blank row has Code "", so after the ascending sort it stays first, e.g. codes
            ' "", "A ", "B1".
            If IncludeBlankLine Then
                DR = rtn.NewRow
                DR("Code") = ""
                DR("Name") = " "
                DR("Display") = " "
                rtn.Rows.Add(DR)
            End If

            ' Filters on district only, and the view's sort key is that same column, so within one
            ' district the rows are not in package-code order; hence the re-sort at the end.
            Dim Filter As String = "BpkDist= '" & District & "'"
            Dim dvData As DataView = New DataView(_PackageDataSet, Filter, "BpkDist", DataViewRowState.CurrentRows)

            Dim obj As Databases.BENMGT.M_PACKAGE_CODE
            For Each dr1 As DataRowView In dvData
                obj = Nothing
                ' A DBNull or non-package value in DataObject fails the cast and is caught,
                ' leaving obj Nothing so the row is skipped; a table without a DataObject column
                ' skips every row the same way.
                Try
                    obj = dr1("DataObject")
                Catch ex As Exception

                End Try
                If Not IsNothing(obj) Then
                    DR = rtn.NewRow
                    ' PadRight widens to two characters but never truncates: "A" becomes "A ",
                    ' while "ABC" stays "ABC". For code "A" and name " Basic ", Display is "A  -
                    ' Basic".
                    DR("Code") = obj.BpkPackage.PadRight(2, " ")
                    DR("Name") = obj.BpkName.Trim
                    DR("Display") = obj.BpkPackage.PadRight(2, " ") & " - " & obj.BpkName.Trim
                    rtn.Rows.Add(DR)
                End If
            Next

            Dim sortField As String = ""
            Dim sortDir As String = ""
            Dim strValue As String = ""
            sortField = "Code"
            sortDir = " ASC"
            strValue = "{0} {1}"
            ' Formats to "Code  ASC"; the doubled space is accepted by the sort parser.
            rtn.DefaultView.Sort = String.Format(strValue, sortField, sortDir)

        Catch ex As Exception
            Return rtn
        End Try

        ' ToTable turns the view's sorted order into a new table, so callers get rows already in
        ' Code order.
        Return rtn.DefaultView.ToTable()
    End Function

    Private Function PackageRecord(District As String, Code As String) As Databases.BENMGT.M_PACKAGE_CODE
        Dim rtn As Databases.BENMGT.M_PACKAGE_CODE = Nothing

        ' Each apostrophe in Code is doubled so it stays inside the quoted literal, e.g. O'B
        ' becomes 'O''B'. There is no outer Try here, so a table missing the filtered columns
        ' makes the DataView constructor throw to the caller.
        Dim Filter As String = "BpkDist = '" & District & "' AND BpkPackage = '" & Replace(Code, "'", "''") & "'"
        Dim dvData As DataView = New DataView(_PackageDataSet, Filter, "BpkDist", DataViewRowState.CurrentRows)

        ' Returns the first row in view order whose DataObject converts. Rows that fail the cast
        ' are skipped and the next one is tried, and no match leaves Nothing.
        For Each dr As DataRowView In dvData
            Try
                rtn = dr("DataObject")
                Exit For
            Catch ex As Exception

            End Try
        Next

        Return rtn
    End Function


    ''' <summary>
    ''' Level records, filtered on BlcDist and BlcLevel; the getter copies out and the setter keeps
    ''' the caller's table, as with packages.
    ''' </summary>
    Private _LevelDataSet As New DataTable("LevelDataSet")
    Public Property LevelDataSet As DataTable
        Get
            Return _LevelDataSet.Copy
        End Get
        Set(value As DataTable)
            _LevelDataSet = value
        End Set
    End Property

    ''' <summary>
    ''' Indexed like the package default property, but must be named, since a class has only one
    ''' default property.
    ''' </summary>
    ReadOnly Property M_Level_Code_Record(District As String, Code As String) As Databases.BENMGT.M_LEVEL_CODE
        Get
            Return LevelRecord(District, Code)
        End Get
    End Property

    ReadOnly Property LevelDropdown(District As String, IncludeBlankLine As Boolean) As DataTable
        Get
            Return GetLevelList(District, IncludeBlankLine)
        End Get
    End Property

    Private Function GetLevelList(District As String, IncludeBlankLine As Boolean) As DataTable
        Dim rtn As New DataTable("LevelDataSet")

        Try
            rtn.Clear()

            rtn.Columns.Add("Code", Type.GetType("System.String"))
            rtn.Columns.Add("Name", Type.GetType("System.String"))
            rtn.Columns.Add("Display", Type.GetType("System.String"))

            Dim DR As DataRow
            If IncludeBlankLine Then
                DR = rtn.NewRow
                DR("Code") = ""
                DR("Name") = " "
                DR("Display") = " "
                rtn.Rows.Add(DR)
            End If

            Dim Filter As String = "BlcDist= '" & District & "'"
            Dim dvData As DataView = New DataView(_LevelDataSet, Filter, "BlcDist", DataViewRowState.CurrentRows)

            Dim obj As Databases.BENMGT.M_LEVEL_CODE
            For Each dr1 As DataRowView In dvData
                obj = Nothing
                Try
                    obj = dr1("DataObject")
                Catch ex As Exception

                End Try
                If Not IsNothing(obj) Then
                    DR = rtn.NewRow
                    ' Level codes pad to four characters, e.g. "L1" becomes "L1  ", rather than
                    ' the two used for packages, statuses and dependents.
                    DR("Code") = obj.BlcLevel.PadRight(4, " ")
                    DR("Name") = obj.BlcName.Trim
                    DR("Display") = obj.BlcLevel.PadRight(4, " ") & " - " & obj.BlcName.Trim
                    rtn.Rows.Add(DR)
                End If
            Next

            Dim sortField As String = ""
            Dim sortDir As String = ""
            Dim strValue As String = ""
            sortField = "Code"
            sortDir = " ASC"
            strValue = "{0} {1}"
            rtn.DefaultView.Sort = String.Format(strValue, sortField, sortDir)

        Catch ex As Exception
            Return rtn
        End Try

        Return rtn.DefaultView.ToTable()
    End Function

    Private Function LevelRecord(District As String, Code As String) As Databases.BENMGT.M_LEVEL_CODE
        Dim rtn As Databases.BENMGT.M_LEVEL_CODE = Nothing

        ' Same lookup as PackageRecord, matching BlcDist and BlcLevel with the same apostrophe
        ' doubling.
        Dim Filter As String = "BlcDist = '" & District & "' AND BlcLevel = '" & Replace(Code, "'", "''") & "'"
        Dim dvData As DataView = New DataView(_LevelDataSet, Filter, "BlcDist", DataViewRowState.CurrentRows)

        For Each dr As DataRowView In dvData
            Try
                rtn = dr("DataObject")
                Exit For
            Catch ex As Exception

            End Try
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' Status records, filtered on BbsDist and BbsStatus; same copy-out, keep-reference rules as
    ''' the other assigned tables.
    ''' </summary>
    Private _StatusDataSet As New DataTable("StatusDataSet")
    Public Property StatusDataSet As DataTable
        Get
            Return _StatusDataSet.Copy
        End Get
        Set(value As DataTable)
            _StatusDataSet = value
        End Set
    End Property

    ReadOnly Property M_BEN_STATUS_Record(District As String, Code As String) As Databases.BENMGT.M_BEN_STATUS
        Get
            Return StatusRecord(District, Code)
        End Get
    End Property

    ReadOnly Property StatusDropdown(District As String, IncludeBlankLine As Boolean) As DataTable
        Get
            Return GetStatusList(District, IncludeBlankLine)
        End Get
    End Property

    Private Function GetStatusList(District As String, IncludeBlankLine As Boolean) As DataTable
        Dim rtn As New DataTable("StatusDataSet")

        Try
            rtn.Clear()

            rtn.Columns.Add("Code", Type.GetType("System.String"))
            rtn.Columns.Add("Name", Type.GetType("System.String"))
            rtn.Columns.Add("Display", Type.GetType("System.String"))

            Dim DR As DataRow
            If IncludeBlankLine Then
                DR = rtn.NewRow
                DR("Code") = ""
                DR("Name") = " "
                DR("Display") = " "
                rtn.Rows.Add(DR)
            End If

            Dim Filter As String = "BbsDist= '" & District & "'"
            Dim dvData As DataView = New DataView(_StatusDataSet, Filter, "BbsDist", DataViewRowState.CurrentRows)

            Dim obj As Databases.BENMGT.M_BEN_STATUS
            For Each dr1 As DataRowView In dvData
                obj = Nothing
                Try
                    obj = dr1("DataObject")
                Catch ex As Exception

                End Try
                If Not IsNothing(obj) Then
                    DR = rtn.NewRow
                    ' Status codes pad to two characters, so "1" is listed and sorted as "1 ".
                    DR("Code") = obj.BbsStatus.PadRight(2, " ")
                    DR("Name") = obj.BbsName.Trim
                    DR("Display") = obj.BbsStatus.PadRight(2, " ") & " - " & obj.BbsName.Trim
                    rtn.Rows.Add(DR)
                End If
            Next

            Dim sortField As String = ""
            Dim sortDir As String = ""
            Dim strValue As String = ""
            sortField = "Code"
            sortDir = " ASC"
            strValue = "{0} {1}"
            rtn.DefaultView.Sort = String.Format(strValue, sortField, sortDir)

        Catch ex As Exception
            Return rtn
        End Try

        Return rtn.DefaultView.ToTable()
    End Function

    Private Function StatusRecord(District As String, Code As String) As Databases.BENMGT.M_BEN_STATUS
        Dim rtn As Databases.BENMGT.M_BEN_STATUS = Nothing

        ' Same lookup as PackageRecord, matching BbsDist and BbsStatus.
        Dim Filter As String = "BbsDist = '" & District & "' AND BbsStatus = '" & Replace(Code, "'", "''") & "'"
        Dim dvData As DataView = New DataView(_StatusDataSet, Filter, "BbsDist", DataViewRowState.CurrentRows)

        For Each dr As DataRowView In dvData
            Try
                rtn = dr("DataObject")
                Exit For
            Catch ex As Exception

            End Try
        Next

        Return rtn
    End Function


    ''' <summary>
    ''' Plan records, filtered on BpcDist and BpcPlan; loaded by assignment like the other district
    ''' tables.
    ''' </summary>
    Private _PlanDataSet As New DataTable("PlanDataSet")
    Public Property PlanDataSet As DataTable
        Get
            Return _PlanDataSet.Copy
        End Get
        Set(value As DataTable)
            _PlanDataSet = value
        End Set
    End Property

    ReadOnly Property M_PLAN_CODE_Record(District As String, Code As String) As Databases.BENMGT.M_PLAN_CODE
        Get
            Return PlanRecord(District, Code)
        End Get
    End Property

    ''' <summary>
    ''' PackageRec is the package whose BpkPlan list decides which plans appear.
    ''' </summary>
    ReadOnly Property PlanDropdown(District As String, IncludeBlankLine As Boolean, PackageRec As Databases.BENMGT.M_PACKAGE_CODE) As DataTable
        Get
            Return GetPlanList(District, IncludeBlankLine, PackageRec)
        End Get
    End Property

    Private Function GetPlanList(District As String, IncludeBlankLine As Boolean, PackageRec As Databases.BENMGT.M_PACKAGE_CODE) As DataTable
        Dim rtn As New DataTable("StatusDataSet")

        Try
            rtn.Clear()

            rtn.Columns.Add("Code", Type.GetType("System.String"))
            rtn.Columns.Add("Name", Type.GetType("System.String"))
            rtn.Columns.Add("Display", Type.GetType("System.String"))

            Dim DR As DataRow
            If IncludeBlankLine Then
                DR = rtn.NewRow
                DR("Code") = ""
                DR("Name") = " "
                DR("Display") = " "
                rtn.Rows.Add(DR)
            End If

            Dim Filter As String = "BpcDist= '" & District & "'"
            ' Rows are filtered by district first, and each surviving plan is then checked against
            ' the package's plan list.
            Dim dvData As DataView = New DataView(_PlanDataSet, Filter, "BpcDist", DataViewRowState.CurrentRows)

            Dim obj As Databases.BENMGT.M_PLAN_CODE
            For Each dr1 As DataRowView In dvData
                obj = Nothing
                Try
                    obj = dr1("DataObject")
                Catch ex As Exception

                End Try
                ' Plans are listed only when the given package admits them. If PackageRec is
                ' Nothing, CanAssignPlan returns False for every plan, so the list holds at
                ' most the blank line.
                If Not IsNothing(obj) AndAlso CanAssignPlan(PackageRec, obj.BpcPlan.PadRight(4, " ")) Then
                    DR = rtn.NewRow
                    ' The listed code is padded to four characters, matching the value
                    ' CanAssignPlan compared, so a code shown here is one the package admitted.
                    DR("Code") = obj.BpcPlan.PadRight(4, " ")
                    DR("Name") = obj.BpcName.Trim
                    DR("Display") = obj.BpcPlan.PadRight(4, " ") & " - " & obj.BpcName.Trim
                    rtn.Rows.Add(DR)
                End If
            Next

            Dim sortField As String = ""
            Dim sortDir As String = ""
            Dim strValue As String = ""
            sortField = "Code"
            sortDir = " ASC"
            strValue = "{0} {1}"
            rtn.DefaultView.Sort = String.Format(strValue, sortField, sortDir)

        Catch ex As Exception
            Return rtn
        End Try

        Return rtn.DefaultView.ToTable()
    End Function

    ''' <summary>
    ''' A "$USR" entry anywhere in the package's plan list admits every plan. Otherwise a plan
    ''' is admitted only if some non-blank entry, trimmed and padded to four characters, equals
    ''' the code padded the same way. For example, entry " MED" becomes "MED " and matches code
    ''' "MED". If PackageRec or its list is Nothing, or an entry is Nothing, the exception ends the
    ''' scan and False is returned, so no later entry is tested.
    ''' </summary>
    Private Function CanAssignPlan(PackageRec As Databases.BENMGT.M_PACKAGE_CODE, code As String) As Boolean
        Dim testCode As String

        Try
            For idx As Integer = 0 To UBound(PackageRec.BpkPlan)
                testCode = PackageRec.BpkPlan(idx).Trim
                If testCode = "$USR" Then Return True
                If testCode IsNot Nothing AndAlso testCode <> "" AndAlso code.PadRight(4, " ") = testCode.PadRight(4, " ") Then Return True
            Next
        Catch ex As Exception

        End Try

        Return False
    End Function

    Private Function PlanRecord(District As String, Code As String) As Databases.BENMGT.M_PLAN_CODE
        Dim rtn As Databases.BENMGT.M_PLAN_CODE = Nothing

        ' This lookup ignores packages, so a plan is returned by district and code even when a
        ' package's list would not admit it in the dropdown.
        Dim Filter As String = "BpcDist = '" & District & "' AND BpcPlan = '" & Replace(Code, "'", "''") & "'"
        Dim dvData As DataView = New DataView(_PlanDataSet, Filter, "BpcDist", DataViewRowState.CurrentRows)

        For Each dr As DataRowView In dvData
            Try
                rtn = dr("DataObject")
                Exit For
            Catch ex As Exception

            End Try
        Next

        Return rtn
    End Function


    ''' <summary>
    ''' Dependent relation records, filtered on BdcDist and BdcRelation; loaded by assignment like
    ''' the other district tables.
    ''' </summary>
    Private _DependentDataSet As New DataTable("DependentDataSet")
    Public Property DependentDataSet As DataTable
        Get
            Return _DependentDataSet.Copy
        End Get
        Set(value As DataTable)
            _DependentDataSet = value
        End Set
    End Property

    ReadOnly Property M_DEPENDENT_CODE_Record(District As String, Code As String) As Databases.BENMGT.M_DEPENDENT_CODE
        Get
            Return DependentRecord(District, Code)
        End Get
    End Property

    ReadOnly Property DependentDropdown(District As String, IncludeBlankLine As Boolean) As DataTable
        Get
            Return GetDependentList(District, IncludeBlankLine)
        End Get
    End Property

    Private Function GetDependentList(District As String, IncludeBlankLine As Boolean) As DataTable
        Dim rtn As New DataTable("DependentDataSet")

        Try
            rtn.Clear()

            rtn.Columns.Add("Code", Type.GetType("System.String"))
            rtn.Columns.Add("Name", Type.GetType("System.String"))
            rtn.Columns.Add("Display", Type.GetType("System.String"))

            Dim DR As DataRow
            If IncludeBlankLine Then
                DR = rtn.NewRow
                DR("Code") = ""
                DR("Name") = " "
                DR("Display") = " "
                rtn.Rows.Add(DR)
            End If

            Dim Filter As String = "BdcDist= '" & District & "'"
            Dim dvData As DataView = New DataView(_DependentDataSet, Filter, "BdcDist", DataViewRowState.CurrentRows)

            Dim obj As Databases.BENMGT.M_DEPENDENT_CODE
            For Each dr1 As DataRowView In dvData
                obj = Nothing
                Try
                    obj = dr1("DataObject")
                Catch ex As Exception

                End Try
                If Not IsNothing(obj) Then
                    DR = rtn.NewRow
                    ' Relation codes pad to two characters, e.g. "S" becomes "S " and Display "S
                    ' - Spouse" for name "Spouse".
                    DR("Code") = obj.BdcRelation.PadRight(2, " ")
                    DR("Name") = obj.BdcName.Trim
                    DR("Display") = obj.BdcRelation.PadRight(2, " ") & " - " & obj.BdcName.Trim
                    rtn.Rows.Add(DR)
                End If
            Next

            Dim sortField As String = ""
            Dim sortDir As String = ""
            Dim strValue As String = ""
            sortField = "Code"
            sortDir = " ASC"
            strValue = "{0} {1}"
            rtn.DefaultView.Sort = String.Format(strValue, sortField, sortDir)

        Catch ex As Exception
            Return rtn
        End Try

        Return rtn.DefaultView.ToTable()
    End Function

    Private Function DependentRecord(District As String, Code As String) As Databases.BENMGT.M_DEPENDENT_CODE
        Dim rtn As Databases.BENMGT.M_DEPENDENT_CODE = Nothing

        ' Same lookup as PackageRecord, matching BdcDist and BdcRelation.
        Dim Filter As String = "BdcDist = '" & District & "' AND BdcRelation = '" & Replace(Code, "'", "''") & "'"
        Dim dvData As DataView = New DataView(_DependentDataSet, Filter, "BdcDist", DataViewRowState.CurrentRows)

        For Each dr As DataRowView In dvData
            Try
                rtn = dr("DataObject")
                Exit For
            Catch ex As Exception

            End Try
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' Frequency records are not split by district. This class fills the table through
    ''' InitializeFrequencyDataTable and AddNewFrequency with columns Code, Name, Display and
    ''' DataObject, though assigning through the property replaces it wholesale.
    ''' </summary>
    Private _FrequencyDataSet As New DataTable("FrequencyDataSet")
    Public Property FrequencyDataSet As DataTable
        Get
            Return _FrequencyDataSet.Copy
        End Get
        Set(value As DataTable)
            _FrequencyDataSet = value
        End Set
    End Property

    ReadOnly Property VOLDED_FREQ_Record(Code As String) As Databases.PERPAY.VOLDED_FREQ
        Get
            Return FrequencyRecord(Code)
        End Get
    End Property

    Private Function FrequencyRecord(Code As String) As Databases.PERPAY.VOLDED_FREQ
        Dim rtn As Databases.PERPAY.VOLDED_FREQ = Nothing

        ' Matches the Code column that AddNewFrequency filled with the padded frequency. The blank
        ' row from initialisation matches "", but its DataObject is DBNull, so the cast fails, is
        ' caught, and Nothing is returned.
        Dim Filter As String = "Code = '" & Replace(Code, "'", "''") & "'"
        Dim dvData As DataView = New DataView(_FrequencyDataSet, Filter, "Code", DataViewRowState.CurrentRows)

        For Each dr As DataRowView In dvData
            Try
                rtn = dr("DataObject")
                Exit For
            Catch ex As Exception

            End Try
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' Requires InitializeFrequencyDataTable first; without the four columns the first assignment
    ''' throws, the catch absorbs it, and nothing is added. A Nothing Rec, Freq or Name is dropped
    ''' the same way. Duplicate codes are not checked, so a second record with the same code adds
    ''' another row, and lookups return the first that converts.
    ''' </summary>
    Public Sub AddNewFrequency(Rec As Databases.PERPAY.VOLDED_FREQ)
        Try
            Dim dr As DataRow = _FrequencyDataSet.NewRow()
            dr("Code") = Rec.Freq.PadRight(2, " ")
            dr("Name") = Rec.Name.Trim
            dr("Display") = Rec.Freq.PadRight(2, " ") & " - " & Rec.Name.Trim
            dr("DataObject") = Rec
            _FrequencyDataSet.Rows.Add(dr)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empties the rows, makes sure the four columns exist, then adds one blank row. On a repeat
    ''' call the first column Add throws a duplicate-name error that the inner catch absorbs, so the
    ''' existing columns are kept and only the rows are reset.
    ''' </summary>
    Public Sub InitializeFrequencyDataTable()
        Try
            _FrequencyDataSet.Clear()

            Try
                _FrequencyDataSet.Columns.Add("Code", Type.GetType("System.String"))
                _FrequencyDataSet.Columns.Add("Name", Type.GetType("System.String"))
                _FrequencyDataSet.Columns.Add("Display", Type.GetType("System.String"))

                ' A throwaway instance supplies the record's runtime type, so the DataObject
                ' column is typed to hold that record class.
                Dim obj As New Databases.PERPAY.VOLDED_FREQ(Nothing)
                Dim objt As Type = obj.GetType

                _FrequencyDataSet.Columns.Add("DataObject", objt)
            Catch ex As Exception

            End Try

            ' Blank row with Code "" and no DataObject, giving list controls an empty first
            ' choice; record lookups skip it because its DataObject cannot be cast.
            Dim dr As DataRow
            dr = _FrequencyDataSet.NewRow()
            dr("Code") = ""
            dr("Name") = " "
            dr("Display") = " "
            _FrequencyDataSet.Rows.Add(dr)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deduction schedule records, keyed by code alone and built through
    ''' InitializeDEDScheduleDataTable and AddNewDEDSchedule.
    ''' </summary>
    Private _DEDScheduleDataSet As New DataTable("DEDScheduleDataSet")

    ''' <summary>
    ''' District and fiscal year are plain values that callers set and read; the schedule lookups in
    ''' this class key on code alone.
    ''' </summary>
    Private _DedScheduleDist As String = ""
    Public Property DEDScheduleCurrDist As String
        Get
            Return _DedScheduleDist
        End Get
        Set(value As String)
            _DedScheduleDist = value
        End Set
    End Property

    Private _DedScheduleFY As String = ""
    Public Property DedScheduleCurrFY As String
        Get
            Return _DedScheduleFY
        End Get
        Set(value As String)
            _DedScheduleFY = value
        End Set
    End Property

    Public Property DEDScheduleDataSet As DataTable
        Get
            Return _DEDScheduleDataSet.Copy
        End Get
        Set(value As DataTable)
            _DEDScheduleDataSet = value
        End Set
    End Property

    ReadOnly Property M_DED_SCHEDULE_Record(Code As String) As Databases.PERPAY.M_DED_SCHEDULE
        Get
            Return DEDScheduleRecord(Code)
        End Get
    End Property

    Private Function DEDScheduleRecord(Code As String) As Databases.PERPAY.M_DED_SCHEDULE
        Dim rtn As Databases.PERPAY.M_DED_SCHEDULE = Nothing

        ' Same lookup as FrequencyRecord against the schedule table: code only, apostrophes
        ' doubled, and the blank row yields Nothing.
        Dim Filter As String = "Code = '" & Replace(Code, "'", "''") & "'"
        Dim dvData As DataView = New DataView(_DEDScheduleDataSet, Filter, "Code", DataViewRowState.CurrentRows)

        For Each dr As DataRowView In dvData
            Try
                rtn = dr("DataObject")
                Exit For
            Catch ex As Exception

            End Try
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' Same contract as AddNewFrequency: InitializeDEDScheduleDataTable must run first. A Nothing
    ''' Rec, MdsDedSched or MdsDedSchedDesc throws inside the Try and the record is silently not
    ''' added.
    ''' </summary>
    Public Sub AddNewDEDSchedule(Rec As Databases.PERPAY.M_DED_SCHEDULE)
        Try
            Dim dr As DataRow = _DEDScheduleDataSet.NewRow()
            dr("Code") = Rec.MdsDedSched.PadRight(2, " ")
            dr("Name") = Rec.MdsDedSchedDesc.Trim
            dr("Display") = Rec.MdsDedSched.PadRight(2, " ") & " - " & Rec.MdsDedSchedDesc.Trim
            dr("DataObject") = Rec
            _DEDScheduleDataSet.Rows.Add(dr)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like InitializeFrequencyDataTable for schedule records, so calling it again discards
    ''' every row added since the last call and leaves only the blank row.
    ''' </summary>
    Public Sub InitializeDEDScheduleDataTable()
        Try
            _DEDScheduleDataSet.Clear()

            Try
                _DEDScheduleDataSet.Columns.Add("Code", Type.GetType("System.String"))
                _DEDScheduleDataSet.Columns.Add("Name", Type.GetType("System.String"))
                _DEDScheduleDataSet.Columns.Add("Display", Type.GetType("System.String"))

                Dim obj As New Databases.PERPAY.M_DED_SCHEDULE(Nothing)
                Dim objt As Type = obj.GetType

                _DEDScheduleDataSet.Columns.Add("DataObject", objt)
            Catch ex As Exception

            End Try

            Dim dr As DataRow
            dr = _DEDScheduleDataSet.NewRow()
            dr("Code") = ""
            dr("Name") = " "
            dr("Display") = " "
            _DEDScheduleDataSet.Rows.Add(dr)
        Catch ex As Exception

        End Try
    End Sub
End Class
