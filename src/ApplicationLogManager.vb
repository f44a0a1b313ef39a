' Keeps an in-memory activity log of application events and produces text and sort orders for
' showing it. Callers build an event object (a plain system event or a data-read, data-write,
' dataform, employee-access or feature-usage event) and pass it to ApplicationLog.AddLog. AddLog
' keeps the event only if its ID is restricted or if the per-ID setting from UserSecurityManager
' enables it, and that check overwrites the event's EventEdit. GridLoggableEvent wraps a stored
' event as flat read-only values, and the IComparer classes sort raw or wrapped events by one key,
' then by timestamp. ClearNonSystemLogs removes every entry whose EventType is not SystemEvent and
' can add a summary entry for what it removed.
Option Explicit On

Public Class ApplicationLogManager

    Public Shared ReadOnly APPID As String = "EMPMAINT"
    Public Shared ReadOnly APPNAME As String = "Payroll Batching / Time and Attendance"
    ''' <summary>
    ''' ModuleStartup is 0 and SystemExit is 9999, so both IDs lie outside 1..1000 and IsRestricted
    ''' is true for them. AddLog therefore keeps these events without checking the per-ID setting.
    ''' </summary>
    Public Shared ReadOnly AppStartupEventID As Integer = CType(LoggableEvents.ModuleStartup, Integer)
    Public Shared ReadOnly AppExitEventID As Integer = CType(LoggableEvents.SystemExit, Integer)

#Region "Enumerations"

    ''' <summary>
    ''' Base for every log entry. The derived classes add source and employee details and override
    ''' the two text renderings, while sorting and filtering use only the members declared here.
    ''' </summary>
    <Serializable()> _
    Public MustInherit Class GenericEvent

        ''' <summary>
        ''' The arguments given here replace the EventType and EventEdit initializers, because VB
        ''' runs property initializers before the constructor body.
        ''' </summary>
        Public Sub New(ID As Integer, type As EventType, desc As String, edit As EventEdit)
            Me.EventID = ID
            Me.EventType = type
            Me.EventDesc = desc
            Me.EventEdit = edit
            ' The timestamp is taken when the event object is built, not when AddLog stores it, so
            ' an event built early and logged later keeps its earlier time.
            DateTimeStamp = Date.Now
        End Sub

        ''' <summary>
        ''' Read once from UserSecurityManager when this class's shared fields are initialized.
        ''' Every constructor that takes no edit argument uses this value.
        ''' </summary>
        Public Shared ReadOnly DefaultEventEdit As EventEdit = UserSecurityManager.USERSEC_PP2UILOG.DefaultEventEdit

        ''' <summary>
        ''' Every event starts with the owner class's fixed APPID and APPNAME. Nothing in this class
        ''' changes them afterwards.
        ''' </summary>
        Public Property AppID() As String = ApplicationLogManager.APPID
        Public Property AppName() As String = ApplicationLogManager.APPNAME
        Public Property EventID() As Integer
        Public Property EventType() As EventType = ApplicationLogManager.EventType.GenericEvent
        Public Property EventDesc() As String
        Public Property AdditionalInfo() As Object
        Public Property DateTimeStamp() As Date
        ''' <summary>
        ''' This holds only the starting value. IsEventLogged overwrites EventEdit with the
        ''' configured value for the event's ID.
        ''' </summary>
        Public Property EventEdit() As EventEdit = ApplicationLogManager.GenericEvent.DefaultEventEdit

        ' ** Dependant Properties **

        Public ReadOnly Property EventDate() As String
            Get
                ' Both date and time use the current culture's short-date and long-time patterns,
                ' so the text varies by machine locale.
                Return DateTimeStamp.ToShortDateString
            End Get
        End Property

        Public ReadOnly Property EventTime() As String
            Get
                Return DateTimeStamp.ToLongTimeString
            End Get
        End Property

        Public ReadOnly Property FormattedEventID() As String
            Get
                ' Pads the ID to four digits, so 5 becomes "0005" and 1001 stays "1001". With this
                ' padding, string sorting by ID matches numeric order for IDs 0 to 9999.
                Return Format(Me.EventID, "0000")
            End Get
        End Property

        Public ReadOnly Property IsRestricted As Boolean
            Get
                ' Example values: 0 and 9999 are restricted, 1000 is not (the test is strictly
                ' greater than 1000), and 1001 is. Restricted events bypass the per-ID logging
                ' switch in AddLog.
                Return Me.EventID <= 0 OrElse Me.EventID > 1000
            End Get
        End Property

        ''' <summary>
        ''' Produces "date - time: description" with the description trimmed. Subclasses replace
        ''' this with versions that add a source, an employee and extra info.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.EventDate & " - " & Me.EventTime & ": " & Trim(EventDesc)
        End Function

        ''' <summary>
        ''' Gives the same text as ToString but without the date and time prefix.
        ''' GridLoggableEvent.Description shows it, and the description sorter compares it.
        ''' </summary>
        Public Overridable ReadOnly Property EventStringWithoutTimeStamp As String
            Get
                Return Trim(EventDesc)
            End Get
        End Property

        Public Overridable ReadOnly Property IsDeletable As Boolean
            Get
                ' ClearNonSystemLogs keeps only entries for which this is false. Only events whose
                ' EventType is SystemEvent survive a clear; the derived classes pass other types,
                ' so their events are deletable.
                Return Me.EventType <> EventType.SystemEvent
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Adds source identification. The two-argument constructor fixes EventType to SystemEvent,
    ''' which makes such entries survive ClearNonSystemLogs.
    ''' </summary>
    <Serializable()> _
    Public Class SystemEvent
        Inherits GenericEvent

        ''' <summary>
        ''' Source ID and source description are both empty here, so the rendered text has no " by
        ''' ..." part.
        ''' </summary>
        Public Sub New(ID As Integer, desc As String)
            Me.New(ID, desc, GenericEvent.DefaultEventEdit, String.Empty, String.Empty)
        End Sub

        Public Sub New(ID As Integer, desc As String, edit As EventEdit, srcID As String, srcDesc As String)
            Me.New(ID, EventType.SystemEvent, desc, edit, srcID, srcDesc)
        End Sub

        ''' <summary>
        ''' The derived event classes use this constructor to pass their own EventType. Those types
        ''' are not SystemEvent, so their entries become deletable.
        ''' </summary>
        Public Sub New(ID As Integer, type As EventType, desc As String, edit As EventEdit, srcID As String, srcDesc As String)
            MyBase.New(ID, type, desc, edit)
            Me.SourceID = srcID
            Me.SourceDesc = srcDesc
        End Sub

        Public Property SourceID() As String
        Public Property SourceDesc() As String

        Public Overrides Function ToString() As String
            Dim evntDesc As String = Me.EventDate & " - " & Me.EventTime & ": " & Trim(EventDesc)
            ' A description that is blank or only spaces is skipped entirely. For example, desc
            ' "Saved" with SourceDesc " Payroll " renders as "...: Saved by Payroll.".
            If Not String.IsNullOrWhiteSpace(Me.SourceDesc) Then
                evntDesc &= " by " & Trim(Me.SourceDesc)
            End If
            evntDesc &= "."
            ' Extra info goes on a new line in angle brackets, via the object's own ToString.
            ' ClearNonSystemLogs uses this to show the time range of erased entries.
            If Me.AdditionalInfo IsNot Nothing Then
                evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
            End If
            Return evntDesc
        End Function

        ''' <summary>
        ''' Starts from the base's trimmed description, then adds the same source suffix, full stop
        ''' and extra-info line as ToString.
        ''' </summary>
        Public Overrides ReadOnly Property EventStringWithoutTimeStamp As String
            Get
                Dim evntDesc As String = MyBase.EventStringWithoutTimeStamp
                If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                    evntDesc &= " by " & Trim(Me.SourceDesc)
                End If
                evntDesc &= "."
                If Me.AdditionalInfo IsNot Nothing Then
                    evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
                End If
                Return evntDesc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A system event that also names an employee. Its EventType is DataRead, so ClearNonSystemLogs
    ''' removes it.
    ''' </summary>
    <Serializable()> _
    Public Class DataReadEvent
        Inherits SystemEvent

        Public Sub New(ID As Integer, desc As String, srcID As String, srcDesc As String, emp As Employee)
            Me.New(ID, desc, GenericEvent.DefaultEventEdit, srcID, srcDesc, emp)
        End Sub

        ''' <summary>
        ''' The employee may be Nothing, and the rendered text then leaves out the " for ..." part.
        ''' </summary>
        Public Sub New(ID As Integer, desc As String, edit As EventEdit, srcID As String, srcDesc As String, emp As Employee)
            MyBase.New(ID, EventType.DataRead, desc, edit, srcID, srcDesc)
            Me.Employee = emp
        End Sub

        Public Property Employee As Employee

        Public Overrides Function ToString() As String
            Dim evntDesc As String = Me.EventDate & " - " & Me.EventTime & ": " & Trim(EventDesc)
            If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                evntDesc &= " by " & Trim(Me.SourceDesc)
            End If
            If Employee IsNot Nothing Then
                ' The employee's displayed name comes from Employee.getDisplayedNameForLogging.
                ' The suffix order is always source, then employee, then full stop, then extra
                ' info.
                evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
            End If
            evntDesc &= "."
            If Me.AdditionalInfo IsNot Nothing Then
                evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
            End If
            Return evntDesc
        End Function

        Public Overrides ReadOnly Property EventStringWithoutTimeStamp As String
            Get
                ' Unlike the base version, this starts from EventDesc as stored, without trimming,
                ' so leading or trailing spaces in the description show here.
                Dim evntDesc As String = EventDesc
                If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                    evntDesc &= " by " & Trim(Me.SourceDesc)
                End If
                If Employee IsNot Nothing Then
                    evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
                End If
                evntDesc &= "."
                If Me.AdditionalInfo IsNot Nothing Then
                    evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
                End If
                Return evntDesc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same layout as DataReadEvent, but EventType is DataWrite. Both types are deletable.
    ''' </summary>
    <Serializable()> _
    Public Class DataWriteEvent
        Inherits SystemEvent

        Public Sub New(ID As Integer, desc As String, srcID As String, srcDesc As String, emp As Employee)
            Me.New(ID, desc, GenericEvent.DefaultEventEdit, srcID, srcDesc, emp)
        End Sub

        Public Sub New(ID As Integer, desc As String, edit As EventEdit, srcID As String, srcDesc As String, emp As Employee)
            MyBase.New(ID, EventType.DataWrite, desc, edit, srcID, srcDesc)
            Me.Employee = emp
        End Sub

        Public Property Employee As Employee

        Public Overrides Function ToString() As String
            Dim evntDesc As String = Me.EventDate & " - " & Me.EventTime & ": " & Trim(EventDesc)
            If Not String.IsNullOrWhiteSpace(Me.SourceDesc) Then
                evntDesc &= " by " & Trim(Me.SourceDesc)
            End If
            If Me.Employee IsNot Nothing Then
                evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
            End If
            evntDesc &= "."
            If Me.AdditionalInfo IsNot Nothing Then
                evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
            End If
            Return evntDesc
        End Function

        Public Overrides ReadOnly Property EventStringWithoutTimeStamp As String
            Get
                ' EventDesc is used untrimmed here, as in DataReadEvent.
                Dim evntDesc As String = EventDesc
                If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                    evntDesc &= " by " & Trim(Me.SourceDesc)
                End If
                If Me.Employee IsNot Nothing Then
                    evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
                End If
                evntDesc &= "."
                If Me.AdditionalInfo IsNot Nothing Then
                    evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
                End If
                Return evntDesc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Here the source ID and description name a dataform. This class always uses the default
    ''' EventEdit, because no constructor accepts one.
    ''' </summary>
    <Serializable()> _
    Public Class DataformEvent
        Inherits SystemEvent

        Public Sub New(ID As Integer, desc As String, dataformID As String, dataformDesc As String)
            Me.New(ID, desc, dataformID, dataformDesc, Nothing)
        End Sub

        Public Sub New(ID As Integer, desc As String, dataformID As String, dataformDesc As String, emp As Employee)
            MyBase.New(ID, EventType.DataformAccess, desc, GenericEvent.DefaultEventEdit, dataformID, dataformDesc)
            Me.Employee = emp
        End Sub

        Public Property Employee As Employee

        Public Overrides Function ToString() As String
            Dim evntDesc As String = Me.EventDate & " - " & Me.EventTime & ": " & Trim(EventDesc)
            If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                ' Dataform events show the source in parentheses, not with " by ". Example:
                ' "Opened (Pay Rates) for <name>.".
                evntDesc &= " (" & Trim(Me.SourceDesc) & ")"
            End If
            If Employee IsNot Nothing Then
                evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
            End If
            evntDesc &= "."
            If Me.AdditionalInfo IsNot Nothing Then
                evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
            End If
            Return evntDesc
        End Function

        Public Overrides ReadOnly Property EventStringWithoutTimeStamp As String
            Get
                Dim evntDesc As String = Trim(EventDesc)
                If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                    evntDesc &= " (" & Trim(Me.SourceDesc) & ")"
                End If
                If Employee IsNot Nothing Then
                    evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
                End If
                evntDesc &= "."
                If Me.AdditionalInfo IsNot Nothing Then
                    evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
                End If
                Return evntDesc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The source ID is always set to an empty string. As a result, the Source column is empty for
    ''' these entries, and the source sorter puts them after entries that have a source.
    ''' </summary>
    <Serializable()> _
    Public Class EmployeeAccessEvent
        Inherits SystemEvent

        Public Sub New(ID As Integer, desc As String, emp As Employee)
            Me.New(ID, desc, String.Empty, emp)
        End Sub

        Public Sub New(ID As Integer, desc As String, srcDesc As String, emp As Employee)
            ' The caller gives only the description and employee parts of the source. The
            ' EventType is EmployeeApplicantAccess.
            MyBase.New(ID, EventType.EmployeeApplicantAccess, desc, GenericEvent.DefaultEventEdit, String.Empty, srcDesc)
            Me.Employee = emp
        End Sub

        Public Property Employee As Employee

        Public Overrides Function ToString() As String
            Dim evntDesc As String = Me.EventDate & " - " & Me.EventTime & ": " & Trim(EventDesc)
            If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                evntDesc &= " (" & Trim(Me.SourceDesc) & ")"
            End If
            If Employee IsNot Nothing Then
                evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
            End If
            evntDesc &= "."
            If Me.AdditionalInfo IsNot Nothing Then
                evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
            End If
            Return evntDesc
        End Function

        Public Overrides ReadOnly Property EventStringWithoutTimeStamp As String
            Get
                Dim evntDesc As String = Trim(EventDesc)
                If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                    evntDesc &= " (" & Trim(Me.SourceDesc) & ")"
                End If
                If Employee IsNot Nothing Then
                    evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
                End If
                evntDesc &= "."
                If Me.AdditionalInfo IsNot Nothing Then
                    evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
                End If
                Return evntDesc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Every constructor chains to the five-argument one, so a missing source ID or description
    ''' becomes an empty string and a missing employee becomes Nothing.
    ''' </summary>
    <Serializable()> _
    Public Class FeatureUsedEvent
        Inherits SystemEvent

        Public Sub New(ID As Integer, desc As String)
            Me.New(ID, desc, String.Empty, String.Empty, Nothing)
        End Sub

        ''' <summary>
        ''' A single third string argument is taken as the source description, not the source ID. A
        ''' source ID is set only through the four-string or five-argument overloads.
        ''' </summary>
        Public Sub New(ID As Integer, desc As String, sourceDesc As String)
            Me.New(ID, desc, String.Empty, sourceDesc, Nothing)
        End Sub

        ''' <summary>
        ''' Overload choice depends on the fourth argument's type: an Employee picks this one, and a
        ''' String picks the sourceID/sourceDesc overload below.
        ''' </summary>
        Public Sub New(ID As Integer, desc As String, sourceDesc As String, emp As Employee)
            Me.New(ID, desc, String.Empty, sourceDesc, emp)
        End Sub

        Public Sub New(ID As Integer, desc As String, sourceID As String, sourceDesc As String)
            Me.New(ID, desc, sourceID, sourceDesc, Nothing)
        End Sub

        Public Sub New(ID As Integer, desc As String, sourceID As String, sourceDesc As String, emp As Employee)
            MyBase.New(ID, EventType.FeatureUsage, desc, GenericEvent.DefaultEventEdit, sourceID, sourceDesc)
            Me.Employee = emp
        End Sub

        Public Property Employee As Employee

        Public Overrides Function ToString() As String
            Dim evntDesc As String = Me.EventDate & " - " & Me.EventTime & ": " & Trim(EventDesc)
            If Not String.IsNullOrWhiteSpace(Me.SourceDesc) Then
                evntDesc &= " by " & Trim(Me.SourceDesc)
            End If
            If Me.Employee IsNot Nothing Then
                evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
            End If
            evntDesc &= "."
            If Me.AdditionalInfo IsNot Nothing Then
                evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
            End If
            Return evntDesc
        End Function

        Public Overrides ReadOnly Property EventStringWithoutTimeStamp As String
            Get
                Dim evntDesc As String = Trim(EventDesc)
                If Not String.IsNullOrWhiteSpace(SourceDesc) Then
                    evntDesc &= " by " & Trim(Me.SourceDesc)
                End If
                If Employee IsNot Nothing Then
                    evntDesc &= " for " & Employee.getDisplayedNameForLogging(Me.Employee)
                End If
                evntDesc &= "."
                If Me.AdditionalInfo IsNot Nothing Then
                    evntDesc &= vbNewLine & " <" & Me.AdditionalInfo.ToString & ">"
                End If
                Return evntDesc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These numeric values are what get stored, formatted and looked up; the member order has no
    ''' effect. IDs 1 to 19 and 1000 go through the per-ID logging switch, while 0, 1001 and 9999
    ''' are restricted and always logged.
    ''' </summary>
    Public Enum LoggableEvents
        ModuleStartup = 0
        SystemExit = 9999
        AppModeChange = 1000
        LogsCleared = 1001
        SimpleSearch = 1
        AdvancedSearch = 2
        ExtendedSearchUsed = 3
        EmpAppAccessed = 4
        DataFormLaunched = 5
        DataFormRetrieved = 6
        DataFormSaveOK = 7
        DataFormSaveErr = 8
        DataFormClosed = 9
        QuikPeeksConfigured = 10
        QuikPeeksContextMenuConfigured = 11
        QuikPeekLaunched = 12
        FieldNavigationLaunched = 13
        FieldNavigationSaved = 14
        FieldNavigationClosed = 15
        GetEmployeeUsed = 16
        EmpAppAddedToGrid = 17
        EmpAppRemovedFromGrid = 18
        SearchGridCleared = 19
    End Enum

    ''' <summary>
    ''' Members take the implicit values 0 to 6. GridLoggableEventSorterByType sorts by member name,
    ''' so renaming a member changes that sort order.
    ''' </summary>
    Public Enum EventType
        GenericEvent
        SystemEvent
        DataRead
        DataWrite
        DataformAccess
        EmployeeApplicantAccess
        FeatureUsage
    End Enum

    ''' <summary>
    ''' In ClearNonSystemLogs only EraseEnabledAndLogged changes what happens: it adds a summary
    ''' entry. The other two values both skip it.
    ''' </summary>
    Public Enum LogErasure
        EraseDisabled
        EraseEnabledAndLogged
        EraseEnabledAndNotLogged
    End Enum

#End Region

    ''' <summary>
    ''' Flattens one stored event into read-only values, with getters that check the concrete type
    ''' where a member lives only on subclasses. Every getter goes through TheGenericEvent, so a
    ''' wrapper holding Nothing throws on first access.
    ''' </summary>
    Public Class GridLoggableEvent

        Public Sub New(ByVal evnt As GenericEvent)
            Me.TheGenericEvent = evnt
        End Sub

        Public Property TheGenericEvent As GenericEvent
        Public ReadOnly Property AppID As String
            Get
                Return Me.TheGenericEvent.AppID
            End Get
        End Property

        Public ReadOnly Property AppName As String
            Get
                Return Me.TheGenericEvent.AppName
            End Get
        End Property

        Public ReadOnly Property DateTimeStamp As Date
            Get
                Return Me.TheGenericEvent.DateTimeStamp
            End Get
        End Property

        Public ReadOnly Property EventDate As String
            Get
                Return Me.TheGenericEvent.EventDate
            End Get
        End Property

        Public ReadOnly Property EventTime As String
            Get
                Return Me.TheGenericEvent.EventTime
            End Get
        End Property

        Public ReadOnly Property EventDateTime As String
            Get
                ' Combines the wrapped event's culture-formatted date and time, separated by " -
                ' ".
                Return Me.EventDate & " - " & Me.EventTime
            End Get
        End Property

        Public ReadOnly Property EventIDInt As Integer
            Get
                Return Me.TheGenericEvent.EventID
            End Get
        End Property

        Public ReadOnly Property FormattedEventID As String
            Get
                Return Me.TheGenericEvent.FormattedEventID
            End Get
        End Property

        Public ReadOnly Property EventID As String
            Get
                ' Example: ID 5 gives "0005 - DataFormLaunched". For an ID with no member in
                ' LoggableEvents, [Enum].GetName returns Nothing, and the result ends in "0020 -
                ' ".
                Return Me.TheGenericEvent.FormattedEventID & " - " & [Enum].GetName(GetType(LoggableEvents), Me.EventIDInt)
            End Get
        End Property

        Public ReadOnly Property EventType As EventType
            Get
                Return Me.TheGenericEvent.EventType
            End Get
        End Property

        Public ReadOnly Property EventDesc As String
            Get
                Return Me.TheGenericEvent.EventDesc
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return Me.TheGenericEvent.EventStringWithoutTimeStamp
            End Get
        End Property

        Public ReadOnly Property AdditionalInfo As Object
            Get
                Return Me.TheGenericEvent.AdditionalInfo
            End Get
        End Property

        Public ReadOnly Property SourceID As String
            Get
                ' The derived types must be tested before SystemEvent, because every one of them
                ' also passes the SystemEvent test. All branches read the same inherited SourceID,
                ' and a GenericEvent subclass outside this hierarchy yields Nothing.
                Dim srcID As String = Nothing
                If TypeOf Me.TheGenericEvent Is DataReadEvent Then
                    srcID = CType(Me.TheGenericEvent, DataReadEvent).SourceID
                ElseIf TypeOf Me.TheGenericEvent Is DataWriteEvent Then
                    srcID = CType(Me.TheGenericEvent, DataWriteEvent).SourceID
                ElseIf TypeOf Me.TheGenericEvent Is DataformEvent Then
                    srcID = CType(Me.TheGenericEvent, DataformEvent).SourceID
                ElseIf TypeOf Me.TheGenericEvent Is FeatureUsedEvent Then
                    srcID = CType(Me.TheGenericEvent, FeatureUsedEvent).SourceID
                ElseIf TypeOf Me.TheGenericEvent Is EmployeeAccessEvent Then
                    srcID = CType(Me.TheGenericEvent, EmployeeAccessEvent).SourceID
                ElseIf TypeOf Me.TheGenericEvent Is SystemEvent Then
                    srcID = CType(Me.TheGenericEvent, SystemEvent).SourceID
                End If
                Return srcID
            End Get
        End Property

        Public ReadOnly Property SourceDesc As String
            Get
                ' Follows the same type-check order as SourceID, with Nothing for events not
                ' derived from SystemEvent.
                Dim srcDesc As String = Nothing
                If TypeOf Me.TheGenericEvent Is DataReadEvent Then
                    srcDesc = CType(Me.TheGenericEvent, DataReadEvent).SourceDesc
                ElseIf TypeOf Me.TheGenericEvent Is DataWriteEvent Then
                    srcDesc = CType(Me.TheGenericEvent, DataWriteEvent).SourceDesc
                ElseIf TypeOf Me.TheGenericEvent Is DataformEvent Then
                    srcDesc = CType(Me.TheGenericEvent, DataformEvent).SourceDesc
                ElseIf TypeOf Me.TheGenericEvent Is FeatureUsedEvent Then
                    srcDesc = CType(Me.TheGenericEvent, FeatureUsedEvent).SourceDesc
                ElseIf TypeOf Me.TheGenericEvent Is EmployeeAccessEvent Then
                    srcDesc = CType(Me.TheGenericEvent, EmployeeAccessEvent).SourceDesc
                ElseIf TypeOf Me.TheGenericEvent Is SystemEvent Then
                    srcDesc = CType(Me.TheGenericEvent, SystemEvent).SourceDesc
                End If
                Return srcDesc
            End Get
        End Property

        ''' <summary>
        ''' Returns the source ID, not its description. The source sorter also compares SourceID.
        ''' </summary>
        Public ReadOnly Property Source As String
            Get
                Return Me.SourceID
            End Get
        End Property

        ''' <summary>
        ''' Each subclass declares its own Employee property, so each needs its own cast. A plain
        ''' SystemEvent has no employee and yields Nothing.
        ''' </summary>
        Public ReadOnly Property EmployeeApplicant As Employee
            Get
                Dim emp As Employee = Nothing
                If TypeOf Me.TheGenericEvent Is DataReadEvent Then
                    emp = CType(Me.TheGenericEvent, DataReadEvent).Employee
                ElseIf TypeOf Me.TheGenericEvent Is DataWriteEvent Then
                    emp = CType(Me.TheGenericEvent, DataWriteEvent).Employee
                ElseIf TypeOf Me.TheGenericEvent Is DataformEvent Then
                    emp = CType(Me.TheGenericEvent, DataformEvent).Employee
                ElseIf TypeOf Me.TheGenericEvent Is FeatureUsedEvent Then
                    emp = CType(Me.TheGenericEvent, FeatureUsedEvent).Employee
                ElseIf TypeOf Me.TheGenericEvent Is EmployeeAccessEvent Then
                    emp = CType(Me.TheGenericEvent, EmployeeAccessEvent).Employee
                End If
                Return emp
            End Get
        End Property

    End Class

    Public Class GenericEventSorterByID
        Implements IComparer(Of GenericEvent)

        Public Function Compare(ByVal x As ApplicationLogManager.GenericEvent, ByVal y As ApplicationLogManager.GenericEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GenericEvent).Compare
            ' Uses the zero-padded ID text, so 9 sorts before 1000. Events with the same ID are
            ' ordered oldest first.
            Dim cmp As Integer = String.Compare(x.FormattedEventID, y.FormattedEventID)
            If cmp = 0 Then
                cmp = DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
            End If
            Return cmp
        End Function

    End Class

    ''' <summary>
    ''' Sorts oldest first. ClearNonSystemLogs relies on this to find the first and last erased
    ''' timestamps.
    ''' </summary>
    Public Class GenericEventSorterByDateTime
        Implements IComparer(Of GenericEvent)

        Public Function Compare(ByVal x As ApplicationLogManager.GenericEvent, ByVal y As ApplicationLogManager.GenericEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GenericEvent).Compare
            Return DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
        End Function

    End Class

    Public Class GridLoggableEventSorterByID
        Implements IComparer(Of GridLoggableEvent)

        Public Function Compare(ByVal x As ApplicationLogManager.GridLoggableEvent, ByVal y As ApplicationLogManager.GridLoggableEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GridLoggableEvent).Compare
            ' Same ordering as GenericEventSorterByID, applied to wrapped events.
            Dim cmp As Integer = String.Compare(x.FormattedEventID, y.FormattedEventID)
            If cmp = 0 Then
                cmp = DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
            End If
            Return cmp
        End Function

    End Class

    Public Class GridLoggableEventSorterByType
        Implements IComparer(Of GridLoggableEvent)

        ''' <summary>
        ''' Compares EventType member names as text, not their numeric values: "DataRead" comes
        ''' before "SystemEvent" although its value is higher.
        ''' </summary>
        Public Function Compare(ByVal x As ApplicationLogManager.GridLoggableEvent, ByVal y As ApplicationLogManager.GridLoggableEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GridLoggableEvent).Compare
            Dim str1 As String = String.Empty
            Dim str2 As String = String.Empty
            Dim cmp As Integer = 0
            ' If reading either event throws, cmp stays 0 and only the timestamps decide the
            ' order.
            Try
                str1 = x.EventType.ToString
                str2 = y.EventType.ToString
                cmp = String.Compare(str1, str2)
            Catch thisException As Exception
            End Try
            If cmp = 0 Then
                cmp = DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
            End If
            Return cmp
        End Function

    End Class

    Public Class GridLoggableEventSorterByDesc
        Implements IComparer(Of GridLoggableEvent)

        ''' <summary>
        ''' Compares the full rendered descriptions, so the employee name and the extra-info line
        ''' also take part in the ordering.
        ''' </summary>
        Public Function Compare(ByVal x As ApplicationLogManager.GridLoggableEvent, ByVal y As ApplicationLogManager.GridLoggableEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GridLoggableEvent).Compare
            Dim str1 As String = String.Empty
            Dim str2 As String = String.Empty
            Dim cmp As Integer = 0
            ' An exception from building a description leaves cmp at 0, so the timestamp tie-break
            ' decides.
            Try
                str1 = x.Description
                str2 = y.Description
                cmp = String.Compare(str1, str2)
            Catch thisException As Exception
            End Try
            If cmp = 0 Then
                cmp = DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
            End If
            Return cmp
        End Function

    End Class

    Public Class GridLoggableEventSorterBySource
        Implements IComparer(Of GridLoggableEvent)

        Public Function Compare(ByVal x As ApplicationLogManager.GridLoggableEvent, ByVal y As ApplicationLogManager.GridLoggableEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GridLoggableEvent).Compare
            Dim cmp As Integer = 0
            Dim src1 As String = String.Empty
            Dim src2 As String = String.Empty
            Try
                If Not String.IsNullOrEmpty(x.SourceID) Then src1 = x.SourceID
                If Not String.IsNullOrEmpty(y.SourceID) Then src2 = y.SourceID
                ' Entries with no source ID sort after those with one. Example: x empty and y
                ' "DF01" gives 1, so y comes first; two empty IDs compare equal and fall back to
                ' the timestamp.
                If String.IsNullOrEmpty(src1) AndAlso Not String.IsNullOrEmpty(src2) Then
                    cmp = 1
                ElseIf String.IsNullOrEmpty(src2) AndAlso Not String.IsNullOrEmpty(src1) Then
                    cmp = -1
                Else
                    cmp = String.Compare(src1, src2)
                End If
            Catch thisException As Exception
            End Try
            If cmp = 0 Then
                cmp = DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
            End If
            Return cmp
        End Function

    End Class

    ''' <summary>
    ''' Orders entries by the employee's DI0SSNKey value, with entries that have no employee or an
    ''' empty key placed last.
    ''' </summary>
    Public Class GridLoggableEventSorterByEmpApp
        Implements IComparer(Of GridLoggableEvent)

        Public Function Compare(ByVal x As ApplicationLogManager.GridLoggableEvent, ByVal y As ApplicationLogManager.GridLoggableEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GridLoggableEvent).Compare
            Dim cmp As Integer = 0
            Try
                Dim emp1 As String = String.Empty
                Dim emp2 As String = String.Empty
                ' A missing employee counts as an empty key, the same as an employee whose key is
                ' empty.
                If x.EmployeeApplicant IsNot Nothing Then emp1 = x.EmployeeApplicant.DI0SSNKey
                If y.EmployeeApplicant IsNot Nothing Then emp2 = y.EmployeeApplicant.DI0SSNKey
                ' Uses the same empties-last rule as the source sorter, and string comparison
                ' between two present keys.
                If String.IsNullOrEmpty(emp1) AndAlso Not String.IsNullOrEmpty(emp2) Then
                    cmp = 1
                ElseIf String.IsNullOrEmpty(emp2) AndAlso Not String.IsNullOrEmpty(emp1) Then
                    cmp = -1
                Else
                    cmp = String.Compare(emp1, emp2)
                End If
            Catch thisException As Exception
            End Try
            If cmp = 0 Then
                cmp = DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
            End If
            Return cmp
        End Function

    End Class

    Public Class GridLoggableEventSorterByDateTime
        Implements IComparer(Of GridLoggableEvent)

        Public Function Compare(ByVal x As ApplicationLogManager.GridLoggableEvent, ByVal y As ApplicationLogManager.GridLoggableEvent) As Integer Implements System.Collections.Generic.IComparer(Of ApplicationLogManager.GridLoggableEvent).Compare
            ' Compares timestamps only, so equal times compare as 0 and their relative order
            ' depends on the sort algorithm.
            Return DateTime.Compare(x.DateTimeStamp, y.DateTimeStamp)
        End Function

    End Class

    ''' <summary>
    ''' Holds the single in-memory log. The constructor is private and every public member is
    ''' Shared, so all callers work on the one _defaultLog instance and its _logs list.
    ''' </summary>
    <System.SerializableAttribute()> _
    Public Class ApplicationLog

#Region "Core"

        ''' <summary>
        ''' Private, so the only instance is the one created for _defaultLog.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Created once, when the class's shared fields are initialized. Every Shared member
        ''' reaches _logs through this instance.
        ''' </summary>
        Private Shared ReadOnly _defaultLog As ApplicationLog = New ApplicationLog()

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' OrElse makes restricted events skip IsEventLogged, so their EventEdit is never
        ''' overwritten. Every other event is stored only if its configured setting is an enabled
        ''' value.
        ''' </summary>
        Public Shared Sub AddLog(appEvent As GenericEvent)
            If appEvent.IsRestricted OrElse IsEventLogged(appEvent) Then
                _defaultLog._logs.Add(appEvent)
            End If
        End Sub

        ''' <summary>
        ''' The overloads all share the same body. An EmployeeAccessEvent has no overload of its own
        ''' and binds to this SystemEvent one as its nearest base type.
        ''' </summary>
        Public Shared Sub AddLog(appEvent As SystemEvent)
            If appEvent.IsRestricted OrElse IsEventLogged(appEvent) Then
                _defaultLog._logs.Add(appEvent)
            End If
        End Sub

        Public Shared Sub AddLog(appEvent As DataReadEvent)
            If appEvent.IsRestricted OrElse IsEventLogged(appEvent) Then
                _defaultLog._logs.Add(appEvent)
            End If
        End Sub

        Public Shared Sub AddLog(appEvent As DataWriteEvent)
            If appEvent.IsRestricted OrElse IsEventLogged(appEvent) Then
                _defaultLog._logs.Add(appEvent)
            End If
        End Sub

        Public Shared Sub AddLog(appEvent As DataformEvent)
            If appEvent.IsRestricted OrElse IsEventLogged(appEvent) Then
                _defaultLog._logs.Add(appEvent)
            End If
        End Sub

        Public Shared Sub AddLog(appEvent As FeatureUsedEvent)
            If appEvent.IsRestricted OrElse IsEventLogged(appEvent) Then
                _defaultLog._logs.Add(appEvent)
            End If
        End Sub

        Public Shared Sub ClearAllLogs()
            ' Removes every entry, system events included, and adds no summary entry.
            _defaultLog._logs.Clear()
        End Sub

        ''' <summary>
        ''' Splits the log into kept system entries and removed others. It can then add one
        ''' LogsCleared summary entry covering the removed entries' time span. Any exception is
        ''' swallowed, so a failure partway through leaves the log in whatever state it reached.
        ''' </summary>
        Public Shared Sub ClearNonSystemLogs()
            Try
                Dim cleanLogs As New List(Of GenericEvent)
                Dim erasedLogs As New List(Of GenericEvent)
                Dim removedCount As Integer = 0
                For Each gEvent As GenericEvent In _defaultLog._logs
                    ' IsDeletable decides which entries survive: only entries whose EventType is
                    ' SystemEvent are kept.
                    If Not gEvent.IsDeletable Then
                        cleanLogs.Add(gEvent)
                    Else
                        erasedLogs.Add(gEvent)
                        removedCount += 1
                    End If
                Next
                ' Leaving here when nothing was removed also keeps erasedLogs(0) below from being
                ' read on an empty list.
                If removedCount = 0 Then Exit Sub
                ' Puts in a new list rather than changing the old one. Callers still holding the
                ' list returned earlier by Logs keep seeing the old contents.
                _defaultLog._logs = cleanLogs
                If UserSecurityManager.USERSEC_PP2UILOG.LogErasureBehavior = LogErasure.EraseEnabledAndLogged Then
                    ' Sorting oldest first lets the first and last elements give the time range of
                    ' the removed activity.
                    erasedLogs.Sort(New GenericEventSorterByDateTime)
                    Dim firstDateTime As String = erasedLogs(0).DateTimeStamp.ToString
                    Dim lastDateTime As String = erasedLogs(erasedLogs.Count - 1).DateTimeStamp.ToString
                    Dim evntDesc As String = removedCount.ToString & " event logs deleted"
                    Dim evntAddInfo As String = String.Empty
                    ' Timestamps are compared as text, so two entries in the same second produce
                    ' one time. Example: 3 entries from 09:00:01 to 09:05:10 give "3 event logs
                    ' deleted" with info "Activity: <first> - <last>".
                    If firstDateTime = lastDateTime Then
                        evntAddInfo = "Activity: " & firstDateTime
                    Else
                        evntAddInfo = "Activity: " & firstDateTime & " - " & lastDateTime
                    End If
                    ' ID 1001 is above 1000, so the summary is restricted and AddLog always stores
                    ' it. Its type is SystemEvent, so later clears keep it.
                    Dim sysEvent As New SystemEvent(CType(LoggableEvents.LogsCleared, Integer), evntDesc) With {.AdditionalInfo = evntAddInfo}
                    AddLog(sysEvent)
                End If
            Catch thisException As Exception

            End Try
        End Sub

        Public Shared ReadOnly Property [Count]() As Integer
            Get
                Return _defaultLog._logs.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the live list, not a copy, so callers can add or remove entries directly,
        ''' bypassing AddLog's filter.
        ''' </summary>
        Public Shared ReadOnly Property Logs() As List(Of GenericEvent)
            Get
                Return _defaultLog._logs
            End Get
        End Property

        ''' <summary>
        ''' Looks up the configured EventEdit for the event's ID, stores it on the event, and
        ''' returns whether that value is an enabled one. Any exception during the lookup gives
        ''' False, so the event is dropped.
        ''' </summary>
        Public Shared Function IsEventLogged(ByRef evnt As GenericEvent) As Boolean
            Dim isLogged As Boolean = False
            Try
                Dim evntID As Integer = evnt.EventID
                ' This changes the event passed in, so an event checked here carries the
                ' configured EventEdit afterwards, whether or not it is stored.
                evnt.EventEdit = UserSecurityManager.USERSEC_PP2UILGN.GetEventEdit(evntID)
                ' Only EnabledCanDisable and EnabledNoDisable count as logged. DisabledNoEnable
                ' and DisabledCanEnable both reject the event.
                isLogged = (evnt.EventEdit = EventEdit.EnabledCanDisable OrElse evnt.EventEdit = EventEdit.EnabledNoDisable)
            Catch exc As Exception
            End Try
            Return isLogged
        End Function

#End Region

#Region "Private Properties"

        ''' <summary>
        ''' Starts empty with the singleton. ClearNonSystemLogs replaces it and ClearAllLogs empties
        ''' it.
        ''' </summary>
        Private _logs As New List(Of GenericEvent)

#End Region

    End Class

    ' End Applog Class

#Region "Event Logging"

#Region "Log Configuration"

    ''' <summary>
    ''' Each value combines whether an event is currently logged with whether that setting can be
    ''' changed. IsEventLogged tests only the enabled part.
    ''' </summary>
    Public Enum EventEdit
        DisabledNoEnable
        EnabledNoDisable
        DisabledCanEnable
        EnabledCanDisable
    End Enum

#End Region

#End Region

End Class
