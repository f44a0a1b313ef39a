Imports System.IO

''' <summary>
''' Client-side cache of the master files the code pickers list. Each nested *_CACHE class names
''' one master file; the first request fetches it from the server through the XDS master-file
''' channel (QSSXDSProxy.ADDMF / GetRequestedMF) together with SYSCTL.M_MASTERFILES, whose entry
''' for the file gives the server time stamp the cache was taken at. The records are kept in
''' memory and in "&lt;user data folder&gt;\MasterFiles\&lt;cache name&gt;.txt" (first line the
''' time stamp, then one record per line), so later runs read the file until it is reloaded
''' (frmMasterfileDataCache). Tables handed to the pickers carry ComboCode, ComboName,
''' DisplayCodeFirst and DisplayNameFirst (and UseFlag where the file has one).
''' </summary>
Public Class MasterfileDataCache

    ''' <summary>
    ''' GetTable turns ByName into the view sort "ComboName, ComboCode", so ties on name fall back
    ''' to code. ByCode sorts on "ComboCode" alone.
    ''' </summary>
    Public Enum MasterfileSortMode
        ByCode = 0
        ByName = 1
    End Enum

    ''' <summary>
    ''' One entry per cache class, stored in _Entries under the class name. Records holds instances
    ''' of the cache's RecordType, DateTimeStamp holds the first line of the text copy or the
    ''' server's stamp, and Keys lists the district and year strings callers have passed in.
    ''' </summary>
    Private Class CacheEntry
        Public Records As New List(Of Object)
        Public DateTimeStamp As String = ""
        Public Keys As New List(Of String)
    End Class

    ''' <summary>
    ''' Shared by every cache class and keyed by the nested class name. Two instances of the same
    ''' cache class therefore see one entry, and the throwaway instances built by GetAll and its
    ''' siblings hold no records themselves.
    ''' </summary>
    Private Shared _Entries As New Dictionary(Of String, CacheEntry)
    ''' <summary>
    ''' Set to True before the request and cleared only by XDSDoneGettingMF. The wait loop in
    ''' FetchFromServer spins until then.
    ''' </summary>
    Private Shared _WaitingForMF As Boolean

    ''' <summary>
    ''' Empties every cache and deletes every cached text copy, so the next use refetches.
    ''' </summary>
    Public Shared Sub ClearAllRecords()
        ' Both steps are needed: with only the dictionary cleared, Records would reload from the
        ' text copy, and with only the files deleted, it would keep serving the records already in
        ' memory.
        _Entries.Clear()
        ' Finds the caches by reflection. The nested types whose names end in "_CACHE" are the
        ' concrete cache classes; the base classes, the enum and CacheEntry do not match. The
        ' File.Exists check skips caches that were never written.
        For Each t As Type In GetType(MasterfileDataCache).GetNestedTypes()
            If t.Name.EndsWith("_CACHE") AndAlso File.Exists(CacheFileName(t.Name)) Then
                File.Delete(CacheFileName(t.Name))
            End If
        Next
    End Sub

    ''' <summary>
    ''' For PERPAY_M_ETHNIC_CACHE this gives "&lt;user data
    ''' folder&gt;\MasterFiles\PERPAY_M_ETHNIC_CACHE.txt". Records and ClearAllRecords both build
    ''' the path here, so the two agree.
    ''' </summary>
    Private Shared Function CacheFileName(ByVal cacheName As String) As String
        Return TELTANORGlobal.TELTANORPathDataQCCUser & "\MasterFiles\" & cacheName & ".txt"
    End Function

    ''' <summary>
    ''' Matches the DoneGettingMF handler signature. Clearing the flag is all it does, and that ends
    ''' the wait loop.
    ''' </summary>
    Private Shared Sub XDSDoneGettingMF(ByVal sender As Object)
        _WaitingForMF = False
    End Sub

    ''' <summary>
    ''' Asks the XDS channel for the master file and for SYSCTL.M_MASTERFILES, waits for
    ''' DoneGettingMF, and returns the file's records and the server's stamp for it.
    ''' </summary>
    Private Shared Function FetchFromServer(ByVal cacheName As String, ByVal mfKey As String, ByVal recordType As Type, ByVal keyFields() As String, ByRef stamp As String) As List(Of Object)
        ' Read once and passed to both ReturnMFAsObjectDictionary calls below.
        Dim sdt As String = EntryPoint._MySocketProxy.ServerDataType
        ' Both files are queued before the single GetRequestedMF call, so the stamp and the
        ' records arrive from one request.
        QSSXDSProxy.ADDMF("SYSCTL.M_MASTERFILES", " ")
        QSSXDSProxy.ADDMF(mfKey, " ")
        ' The flag is raised before the handler is attached and the request is sent. If
        ' DoneGettingMF fires during GetRequestedMF itself, the loop then sees False and ends at
        ' once.
        _WaitingForMF = True
        AddHandler EntryPoint._XDSCB.DoneGettingMF, AddressOf XDSDoneGettingMF
        Try
            QSSXDSProxy.GetRequestedMF(False)
            ' DoEvents keeps Windows messages flowing while waiting. The loop has no timeout and
            ' ends only when DoneGettingMF is raised.
            Do While _WaitingForMF
                Application.DoEvents()
            Loop
        Finally
            ' The handler comes off the shared event even if GetRequestedMF throws, so repeated
            ' fetches do not stack up handlers.
            RemoveHandler EntryPoint._XDSCB.DoneGettingMF, AddressOf XDSDoneGettingMF
        End Try

        Dim recs As New List(Of Object)
        Dim keys As New Dictionary(Of String, Object)
        ' SetupMF takes exactly three key field names. Slots that KeyFields does not fill get the
        ' "NO VALUE!" marker. A code-driven cache yields {"Code", "NO VALUE!", "NO VALUE!"}, and a
        ' district-year cache yields {"District", "Year", "Code"}. Any name past the third is
        ' dropped.
        Dim k(2) As String
        For i = 0 To 2
            k(i) = If(i < keyFields.Length, keyFields(i), "NO VALUE!")
        Next
        ' The keys dictionary is passed to SetupMF and then to ReturnMFAsObjectDictionary,
        ' together with a fresh recordType instance. That type therefore needs a parameterless
        ' constructor. Only the dictionary's values are kept as records.
        QSSXDSProxy.SetupMF(mfKey, cacheName, keys, k(0), "Yes", "Yes", k(1), "Yes", "Yes", k(2), "Yes", "Yes", "NO VALUE!", "")
        For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In QSSXDSProxy.ReturnMFAsObjectDictionary(keys, Activator.CreateInstance(recordType), sdt)
            recs.Add(kvp.Value)
        Next

        ' A fresh dictionary, so the master file's setup does not carry into the SYSCTL lookup,
        ' which is keyed on Mfkey alone.
        keys = New Dictionary(Of String, Object)
        QSSXDSProxy.SetupMF("SYSCTL.M_MASTERFILES", "MASTERFILES", keys, "Mfkey", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In QSSXDSProxy.ReturnMFAsObjectDictionary(keys, New TELTANORSystem.Databases.SYSCTL.M_MASTERFILES, sdt)
            Dim rec As TELTANORSystem.Databases.SYSCTL.M_MASTERFILES = CType(kvp.Value, TELTANORSystem.Databases.SYSCTL.M_MASTERFILES)
            ' The same name mapping as the Reload Master Files screen uses.
            Dim name As String = Trim(rec.Mfkey).Replace(".", "_") & "_CACHE"
            ' When SpecialMasterFile returns a non-empty name, it replaces the one derived from
            ' Mfkey. For example, "PERPAY.M_ETHNIC" trimmed and mapped gives
            ' "PERPAY_M_ETHNIC_CACHE" unless an override applies.
            If frmMasterfileDataCache.SpecialMasterFile(name) <> "" Then name = frmMasterfileDataCache.SpecialMasterFile(name)
            ' If no row maps to cacheName, stamp keeps the value passed in. If several rows map to
            ' it, the last one wins.
            If name = cacheName Then stamp = CStr(rec.DateTime)
        Next
        ' May be empty. Records then returns it without storing anything.
        Return recs
    End Function

    ''' <summary>
    ''' Base of every cache: the members the Reload Master Files screen reaches by reflection, and
    ''' the loading (memory, then text copy, then server) the generic bases build on.
    ''' </summary>
    Public MustInherit Class MasterfileBaseClass
        ''' <summary>Master file on the server, e.g. "PERPAY.M_ETHNIC".</summary>
        Protected MustOverride ReadOnly Property MFKey As String
        ''' <summary>
        ''' Instantiated through Activator.CreateInstance. Its FromString and AsString are called
        ''' late-bound on Object, so the type must provide both.
        ''' </summary>
        Protected MustOverride ReadOnly Property RecordType As Type
        ''' <summary>
        ''' CodeField, NameField, DistrictField, YearField and UseFlagField name record properties
        ''' that CallByName reads. An empty string means the file has no such field, and KeyFields
        ''' and GetTable then skip it.
        ''' </summary>
        Protected Overridable ReadOnly Property CodeField As String = "Code"
        Protected Overridable ReadOnly Property NameField As String = "Name"
        Protected Overridable ReadOnly Property DistrictField As String = ""
        Protected Overridable ReadOnly Property YearField As String = ""
        Protected Overridable ReadOnly Property UseFlagField As String = ""

        ''' <summary>
        ''' Defaults to the server key. The Reload Master Files screen reads this member by
        ''' reflection.
        ''' </summary>
        Public Overridable ReadOnly Property MasterFileDisplayName As String
            Get
                Return MFKey
            End Get
        End Property

        ''' <summary>
        ''' The runtime class name, for example "PERPAY_M_ETHNIC_CACHE". It serves as the _Entries
        ''' key, the text file name and the DataTable name. It also has to equal the name
        ''' FetchFromServer derives from M_MASTERFILES, or the stamp stays empty.
        ''' </summary>
        Private ReadOnly Property CacheName As String
            Get
                Return Me.GetType().Name
            End Get
        End Property

        Public ReadOnly Property TableCount As Integer
            Get
                ' Reports 0 until the cache has been loaded. Reading it never triggers a load.
                If Not _Entries.ContainsKey(CacheName) Then Return 0
                Return _Entries(CacheName).Records.Count
            End Get
        End Property

        Public ReadOnly Property DateTimeStamp As String
            Get
                ' Empty until loaded, or when the server had no matching M_MASTERFILES row.
                If Not _Entries.ContainsKey(CacheName) Then Return ""
                Return _Entries(CacheName).DateTimeStamp
            End Get
        End Property

        ''' <summary>The districts (and years) the pickers have asked this cache for.</summary>
        Public ReadOnly Property Keys As String
            Get
                ' Empty until loaded. A district-driven cache asked for districts "01" and "02"
                ' shows "01, 02".
                If Not _Entries.ContainsKey(CacheName) Then Return ""
                Return String.Join(", ", _Entries(CacheName).Keys)
            End Get
        End Property

        Public Sub ClearMasterfiles()
            ' Drops only the memory copy. The text file stays, so the next Records call reads it
            ' back instead of asking the server.
            _Entries.Remove(CacheName)
        End Sub

        ''' <summary>The fields that tell the file's records apart.</summary>
        Protected Overridable Function KeyFields() As String()
            ' The default order is district, year, code, which fills the three SetupMF slots. A
            ' district-driven cache gives {"District", "Code"}, and one overriding CodeField to
            ' "MspProfile" with no district gives {"MspProfile"}.
            Return (New String() {DistrictField, YearField, CodeField}).Where(Function(f) f <> "").ToArray()
        End Function

        Protected Function FieldValue(ByVal rec As Object, ByVal field As String) As String
            ' Values are trimmed, so the comparisons in GetTable and GetIndicesForAbsenceReason
            ' ignore padding.
            Return Trim(CStr(CallByName(rec, field, CallType.Get)))
        End Function

        ''' <summary>
        ''' The records, loaded on first use from the text copy or else from the server.
        ''' </summary>
        Protected Function Records(ByVal key As String) As List(Of Object)
            Dim entry As CacheEntry = Nothing
            ' Loads only when this cache has no entry yet. Later calls return the same in-memory
            ' list.
            If Not _Entries.TryGetValue(CacheName, entry) Then
                entry = New CacheEntry
                Dim sdt As String = EntryPoint._MySocketProxy.ServerDataType
                Dim fileName As String = CacheFileName(CacheName)
                If File.Exists(fileName) Then
                    ' Text copy format: line one is the stamp, and each further line is one
                    ' record.
                    Dim lines() As String = File.ReadAllLines(fileName)
                    entry.DateTimeStamp = lines(0)
                    For i = 1 To lines.Length - 1
                        Dim rec As Object = Activator.CreateInstance(RecordType)
                        ' What FromString returns is what gets stored, not the blank instance it
                        ' was called on.
                        entry.Records.Add(rec.FromString(lines(i), sdt))
                    Next
                Else
                    ' entry.DateTimeStamp is passed ByRef, so FetchFromServer writes the server
                    ' stamp straight into the entry.
                    entry.Records = FetchFromServer(CacheName, MFKey, RecordType, KeyFields(), entry.DateTimeStamp)
                    ' Nothing is kept of an empty reply, so the next use asks the server again.
                    If entry.Records.Count = 0 Then Return entry.Records
                    ' CreateDirectory does nothing when the folder already exists.
                    Directory.CreateDirectory(Path.GetDirectoryName(fileName))
                    Dim lines As New List(Of String)
                    lines.Add(entry.DateTimeStamp)
                    For Each rec As Object In entry.Records
                        lines.Add(rec.AsString(sdt))
                    Next
                    ' Written in the same layout the File.Exists branch reads back.
                    File.WriteAllLines(fileName, lines)
                End If
                ' Stored only after a load from file, or a non-empty fetch, has completed.
                _Entries(CacheName) = entry
            End If
            ' Keys are recorded on memory hits too. An empty key, as GetAll passes, is not
            ' recorded, and repeats are skipped.
            If key <> "" AndAlso Not entry.Keys.Contains(key) Then entry.Keys.Add(key)
            Return entry.Records
        End Function

        ''' <summary>
        ''' One row per distinct code among the records for the district and year given (each
        ''' ignored when Nothing), ordered by code or by name.
        ''' </summary>
        Protected Function GetTable(ByVal district As String, ByVal year As String, ByVal sort As MasterfileSortMode) As DataTable
            ' With district "01" and year Nothing, key is "01". With both Nothing, as from GetAll,
            ' key is "" and nothing is recorded in Keys.
            Dim key As String = Trim(district & If(year Is Nothing, "", "/" & year))
            Dim dt As New DataTable(CacheName)
            For Each col As String In {"ComboCode", "ComboName", "DisplayCodeFirst", "DisplayNameFirst"}
                dt.Columns.Add(col, GetType(String))
            Next
            If UseFlagField <> "" Then dt.Columns.Add("UseFlag", GetType(String))
            ' ComboCode as primary key lets Rows.Contains below skip duplicate codes.
            dt.PrimaryKey = New DataColumn() {dt.Columns("ComboCode")}
            ' Codes keep their record width: the selection dialog reads a code as the first
            ' characters of "code - name" up to the code's width.
            Dim codeWidth As Integer = TELTANORSystem.Databases.RecordCodec.Layout(RecordType).First(Function(f) f.Key.Name = CodeField).Value.Width
            ' The whole file is loaded. Filtering by district and year happens here in memory.
            For Each rec As Object In Records(key)
                ' Only a Nothing district skips this filter. GetAllForDistrict turns Nothing into
                ' "", which then matches only records whose district is blank.
                If district IsNot Nothing AndAlso DistrictField <> "" AndAlso FieldValue(rec, DistrictField) <> Trim(district) Then Continue For
                If year IsNot Nothing AndAlso YearField <> "" AndAlso FieldValue(rec, YearField) <> Trim(year) Then Continue For
                ' Trimmed, then padded. A code "A" with width 3 becomes "A  ", and
                ' DisplayCodeFirst becomes "A   - name".
                Dim code As String = FieldValue(rec, CodeField).PadRight(codeWidth)
                ' Dedup compares padded codes, and the first record with a given code wins.
                If dt.Rows.Contains(code) Then Continue For
                Dim name As String = FieldValue(rec, NameField)
                Dim row As DataRow = dt.NewRow()
                row("ComboCode") = code
                row("ComboName") = name
                row("DisplayCodeFirst") = code & " - " & name
                row("DisplayNameFirst") = name & " - " & code
                ' Filled only when the column was added above.
                If UseFlagField <> "" Then row("UseFlag") = FieldValue(rec, UseFlagField)
                dt.Rows.Add(row)
            Next
            dt.DefaultView.Sort = If(sort = MasterfileSortMode.ByName, "ComboName, ComboCode", "ComboCode")
            ' ToTable copies the rows in view order into a new table, so the caller gets them
            ' already sorted.
            Return dt.DefaultView.ToTable()
        End Function
    End Class

    ''' <summary>A master file with one list for all districts.</summary>
    Public MustInherit Class CodeDrivenMasterfileBaseClass(Of C As {MasterfileBaseClass, New}, R)
        Inherits MasterfileBaseClass
        Protected Overrides ReadOnly Property RecordType As Type
            Get
                ' The record type comes from the type argument R.
                Return GetType(R)
            End Get
        End Property
        ''' <summary>
        ''' Builds a throwaway C. The cast to this class lets the protected GetTable be called on
        ''' it, and going through CObj avoids a direct conversion from the type parameter. C must be
        ''' the deriving cache class itself, or the cast fails when run.
        ''' </summary>
        Public Shared Function GetAll(ByVal sort As MasterfileSortMode) As DataTable
            ' Nothing for both district and year means no filtering and an empty key.
            Return CType(CObj(New C), CodeDrivenMasterfileBaseClass(Of C, R)).GetTable(Nothing, Nothing, sort)
        End Function
    End Class

    ''' <summary>A master file keyed by district.</summary>
    Public MustInherit Class DistrictDrivenMasterfileBaseClass(Of C As {MasterfileBaseClass, New}, R)
        Inherits MasterfileBaseClass
        ''' <summary>
        ''' Default district property name. Caches whose records use another name override it.
        ''' </summary>
        Protected Overrides ReadOnly Property DistrictField As String = "District"
        Protected Overrides ReadOnly Property RecordType As Type
            Get
                Return GetType(R)
            End Get
        End Property
        Public Shared Function GetAllForDistrict(ByVal district As String, ByVal sort As MasterfileSortMode) As DataTable
            ' Nothing becomes "", so a missing district matches only blank districts rather than
            ' all of them.
            Return CType(CObj(New C), DistrictDrivenMasterfileBaseClass(Of C, R)).GetTable(If(district, ""), Nothing, sort)
        End Function
    End Class

    ''' <summary>A master file keyed by district and fiscal year.</summary>
    Public MustInherit Class DistrictYearDrivenMasterfileBaseClass(Of C As {MasterfileBaseClass, New}, R)
        Inherits MasterfileBaseClass
        Protected Overrides ReadOnly Property DistrictField As String = "District"
        ''' <summary>
        ''' Default year property name, the second of the three key slots.
        ''' </summary>
        Protected Overrides ReadOnly Property YearField As String = "Year"
        Protected Overrides ReadOnly Property RecordType As Type
            Get
                Return GetType(R)
            End Get
        End Property
        Public Shared Function GetAllForDistrictYear(ByVal district As String, ByVal year As String, ByVal sort As MasterfileSortMode) As DataTable
            ' Nothing for either district or year becomes "" and filters on blank values.
            Return CType(CObj(New C), DistrictYearDrivenMasterfileBaseClass(Of C, R)).GetTable(If(district, ""), If(year, ""), sort)
        End Function
    End Class

#Region "Caches"

    ''' <summary>
    ''' Every concrete cache supplies MFKey and its record type. The class name must end in "_CACHE"
    ''' so that ClearAllRecords finds it and the M_MASTERFILES mapping can match it.
    ''' </summary>
    Public Class PERPAY_M_BARG_UNIT_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_BARG_UNIT_CACHE, TELTANORSystem.Databases.PERPAY.M_BARG_UNIT)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_BARG_UNIT"
    End Class

    ''' <summary>
    ''' Loaded once for all districts, then filtered per call in GetTable.
    ''' </summary>
    Public Class PERPAY_M_CONTROL_GROUP_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_CONTROL_GROUP_CACHE, TELTANORSystem.Databases.PERPAY.M_CONTROL_GROUP)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_CONTROL_GROUP"
    End Class

    ''' <summary>
    ''' Code-driven, so GetAll lists every record's code once, with no district filter.
    ''' </summary>
    Public Class PERPAY_M_ETHNIC_CACHE
        Inherits CodeDrivenMasterfileBaseClass(Of PERPAY_M_ETHNIC_CACHE, TELTANORSystem.Databases.PERPAY.M_ETHNIC)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_ETHNIC"
    End Class

    Public Class PERPAY_M_JOB_CAT_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_JOB_CAT_CACHE, TELTANORSystem.Databases.PERPAY.M_JOB_CAT)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_JOB_CAT"
    End Class

    Public Class PERPAY_M_ABT_LV_GROUP_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_ABT_LV_GROUP_CACHE, TELTANORSystem.Databases.PERPAY.M_ABT_LV_GROUP)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_ABT_LV_GROUP"
    End Class

    Public Class PERPAY_M_PAY_TYPE_CACHE
        Inherits CodeDrivenMasterfileBaseClass(Of PERPAY_M_PAY_TYPE_CACHE, TELTANORSystem.Databases.PERPAY.M_PAY_TYPE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_PAY_TYPE"
    End Class

    Public Class PERPAY_M_PAY_SCHEDULE_CACHE
        Inherits DistrictYearDrivenMasterfileBaseClass(Of PERPAY_M_PAY_SCHEDULE_CACHE, TELTANORSystem.Databases.PERPAY.M_PAY_SCHEDULE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_PAY_SCHEDULE"
        ''' <summary>
        ''' These field names also flow into KeyFields, giving {"MpsDistrict", "MpsYear",
        ''' "MpsPaySched"} for SetupMF.
        ''' </summary>
        Protected Overrides ReadOnly Property DistrictField As String = "MpsDistrict"
        Protected Overrides ReadOnly Property YearField As String = "MpsYear"
        Protected Overrides ReadOnly Property CodeField As String = "MpsPaySched"
        Protected Overrides ReadOnly Property NameField As String = "MpsPaySchedDesc"

        ''' <summary>
        ''' The pay schedules of the district's fiscal year, by code. The one caller passes False
        ''' for both flags, which narrow nothing here.
        ''' </summary>
        Public Shared Function GetLinkedPaySchedules(ByVal district As String, ByVal year As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean) As DataTable
            ' Always sorted by code; the flags do not reach the call.
            Return GetAllForDistrictYear(district, year, MasterfileSortMode.ByCode)
        End Function
    End Class

    ''' <summary>Salary schedules in enhanced (position control) mode.</summary>
    Public Class PERPAY_D_PC_SCHEDULE_ENHANCED_CACHE
        Inherits DistrictYearDrivenMasterfileBaseClass(Of PERPAY_D_PC_SCHEDULE_ENHANCED_CACHE, TELTANORSystem.Databases.PERPAY.D_PC_SCHEDULE)
        ''' <summary>
        ''' Shares its record type with the standard cache but fetches another server file. Separate
        ''' class names keep separate entries and text files.
        ''' </summary>
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.D_PC_SCHEDULE"
    End Class

    ''' <summary>Salary schedules in standard mode (server file PERPAY.D_SCHEDULE).</summary>
    Public Class PERPAY_D_PC_SCHEDULE_STANDARD_CACHE
        Inherits DistrictYearDrivenMasterfileBaseClass(Of PERPAY_D_PC_SCHEDULE_STANDARD_CACHE, TELTANORSystem.Databases.PERPAY.D_PC_SCHEDULE)
        ''' <summary>
        ''' A separate cache name means reloading or clearing this one leaves the enhanced schedules
        ''' untouched.
        ''' </summary>
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.D_SCHEDULE"
    End Class

    Public Class PERPAY_M_STA_DED_PROFLE_CACHE
        Inherits CodeDrivenMasterfileBaseClass(Of PERPAY_M_STA_DED_PROFLE_CACHE, TELTANORSystem.Databases.PERPAY.M_STA_DED_PROFLE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_STA_DED_PROFLE"
        ''' <summary>
        ''' With no district or year field, KeyFields yields {"MspProfile"} alone.
        ''' </summary>
        Protected Overrides ReadOnly Property CodeField As String = "MspProfile"
        Protected Overrides ReadOnly Property NameField As String = "MspName"
    End Class

    Public Class PERPAY_M_TERM_CODE_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_TERM_CODE_CACHE, TELTANORSystem.Databases.PERPAY.M_TERM_CODE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_TERM_CODE"
    End Class

    Public Class PERPAY_VOL_DEDS_CACHE
        Inherits CodeDrivenMasterfileBaseClass(Of PERPAY_VOL_DEDS_CACHE, TELTANORSystem.Databases.PERPAY.VOL_DEDS)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.VOL_DEDS"
    End Class

    Public Class PERPAY_D_CALENDAR_CACHE
        Inherits DistrictYearDrivenMasterfileBaseClass(Of PERPAY_D_CALENDAR_CACHE, TELTANORSystem.Databases.PERPAY.D_CALENDAR)
        ''' <summary>
        ''' Uses the default "District" and "Year" property names, so its records must expose those.
        ''' </summary>
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.D_CALENDAR"
    End Class

    ''' <summary>Work and pay locations; UseFlag tells them apart (W, P).</summary>
    Public Class PERPAY_LOCATION_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_LOCATION_CACHE, TELTANORSystem.Databases.PERPAY.LOCATION)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.LOCATION"
        ''' <summary>
        ''' A non-empty UseFlagField adds the UseFlag column to GetTable's result and fills it for
        ''' each row.
        ''' </summary>
        Protected Overrides ReadOnly Property UseFlagField As String = "UseFlag"
    End Class

    Public Class PERPAY_M_ABT_INDICES_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_ABT_INDICES_CACHE, TELTANORSystem.Databases.PERPAY.M_ABT_INDICES)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_ABT_INDICES"
        Protected Overrides ReadOnly Property DistrictField As String = "AbiDistrict"
        Protected Overrides ReadOnly Property CodeField As String = "AbiReason"
        ''' <summary>
        ''' Code and name are the same field, so a reason "R" gives ComboName "R" and
        ''' DisplayNameFirst "R - R  " when the code width is 3.
        ''' </summary>
        Protected Overrides ReadOnly Property NameField As String = "AbiReason"

        ''' <summary>
        ''' AbiLvGroup is neither the district nor the year field, so the default KeyFields could
        ''' not produce it. This override sends all three as the SetupMF key slots.
        ''' </summary>
        Protected Overrides Function KeyFields() As String()
            Return New String() {"AbiDistrict", "AbiLvGroup", "AbiReason"}
        End Function

        ''' <summary>
        ''' The indices record of an absence reason in a district's leave group; when there is
        ''' none, an empty record (AbiIndices Nothing).
        ''' </summary>
        Public Shared Function GetIndicesForAbsenceReason(ByVal district As String, ByVal leaveGroup As String, ByVal reason As String) As TELTANORSystem.Databases.PERPAY.M_ABT_INDICES
            ' An instance is needed because Records and FieldValue are protected instance members.
            ' The records live in the shared entry, not in this instance.
            Dim cache As New PERPAY_M_ABT_INDICES_CACHE
            ' The trimmed district is recorded in Keys, but the whole file is loaded and scanned.
            For Each rec As Object In cache.Records(Trim(district))
                ' Linear scan with all three values trimmed. The first matching record is
                ' returned.
                If cache.FieldValue(rec, "AbiDistrict") = Trim(district) AndAlso cache.FieldValue(rec, "AbiLvGroup") = Trim(leaveGroup) AndAlso
                   cache.FieldValue(rec, "AbiReason") = Trim(reason) Then
                    Return CType(rec, TELTANORSystem.Databases.PERPAY.M_ABT_INDICES)
                End If
            Next
            ' A blank record rather than Nothing, so callers can read its fields without a null
            ' check.
            Return New TELTANORSystem.Databases.PERPAY.M_ABT_INDICES
        End Function
    End Class

    ' The master files of the advanced search's other pickers (ucMasterfilePicker.vb).

    Public Class PERPAY_M_RACE_CACHE
        Inherits CodeDrivenMasterfileBaseClass(Of PERPAY_M_RACE_CACHE, TELTANORSystem.Databases.PERPAY.M_RACE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_RACE"
    End Class

    ''' <summary>
    ''' District-driven like the other PERPAY pickers.
    ''' </summary>
    Public Class PERPAY_M_JOB_CODE_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_JOB_CODE_CACHE, TELTANORSystem.Databases.PERPAY.M_JOB_CODE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_JOB_CODE"
    End Class

    Public Class PERPAY_M_REPORT_CODE_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_REPORT_CODE_CACHE, TELTANORSystem.Databases.PERPAY.M_REPORT_CODE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_REPORT_CODE"
    End Class

    Public Class PERPAY_M_EMP_TYPE_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_EMP_TYPE_CACHE, TELTANORSystem.Databases.PERPAY.M_EMP_TYPE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_EMP_TYPE"
    End Class

    Public Class PERPAY_M_PAYNAME_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_PAYNAME_CACHE, TELTANORSystem.Databases.PERPAY.M_PAYNAME)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_PAYNAME"
    End Class

    Public Class PERPAY_M_DPO_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_DPO_CACHE, TELTANORSystem.Databases.PERPAY.M_DPO)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_DPO"
    End Class

    ''' <summary>
    ''' Code-driven, with the default "Code" and "Name" fields.
    ''' </summary>
    Public Class PERPAY_M_BANK_TR_TYPE_CACHE
        Inherits CodeDrivenMasterfileBaseClass(Of PERPAY_M_BANK_TR_TYPE_CACHE, TELTANORSystem.Databases.PERPAY.M_BANK_TR_TYPE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_BANK_TR_TYPE"
    End Class

    Public Class PERPAY_M_RET_SYSTEM_CACHE
        Inherits CodeDrivenMasterfileBaseClass(Of PERPAY_M_RET_SYSTEM_CACHE, TELTANORSystem.Databases.PERPAY.M_RET_SYSTEM)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_RET_SYSTEM"
    End Class

    ''' <summary>
    ''' Reached through GetAllForDistrict. Its cache file is keyed by this class name.
    ''' </summary>
    Public Class PERPAY_M_PAY_CODE_CACHE
        Inherits DistrictDrivenMasterfileBaseClass(Of PERPAY_M_PAY_CODE_CACHE, TELTANORSystem.Databases.PERPAY.M_PAY_CODE)
        Protected Overrides ReadOnly Property MFKey As String = "PERPAY.M_PAY_CODE"
    End Class

#End Region

End Class
