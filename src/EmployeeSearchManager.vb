Option Strict Off
Option Explicit On

''' <summary>
''' The employee search's additional fields (extra columns the server appends to each EMP_DATA
''' record, in the order of EnabledAdditionalFieldDefs) and the search grid's refresh settings.
''' </summary>
Public NotInheritable Class EmployeeSearchManager

    Public Enum FieldDataType
        Text
        Numeric
        DateCCYYMMDD
    End Enum

    Public Enum RefreshSetting
        AlwaysRefresh
        NeverRefresh
        Ask
        RefreshWithConstraint
    End Enum

    Private Sub New()
    End Sub

    ''' <summary>
    ''' True when at least one additional field is enabled, so searches request them.
    ''' </summary>
    Public Shared ReadOnly Property IsAdditionalFieldsConfigurationEnabled() As Boolean
        Get
            Return EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EnabledAdditionalFieldDefs.Length > 0
        End Get
    End Property

    Public Class SearchRefreshSettings
        Public Property RefreshBehavior As RefreshSetting = RefreshSetting.Ask
        ''' <summary>
        ''' With RefreshWithConstraint, the number of grid rows up to which a refresh runs without asking.
        ''' </summary>
        Public Property RefreshUpto As Integer = 0
    End Class

    Public Class EmployeeSearchFieldDef
        Public Property FieldID As String
        Public Property FieldName As String
        Public Property FieldLength As Integer
        Public Property FieldType As FieldDataType = FieldDataType.Text
        Public Property Enabled As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal id As String, ByVal name As String, ByVal length As Integer, ByVal type As FieldDataType, ByVal isEnabled As Boolean)
            FieldID = id
            FieldName = name
            FieldLength = length
            FieldType = type
            Enabled = isEnabled
        End Sub

        ''' <summary>
        ''' Converts a field value between the server's form and the displayed form. A
        ''' DateCCYYMMDD value "20240131" shows as "01/31/2024" and goes back as "20240131"; a zero
        ''' or blank date shows as "". Other types pass through trimmed (toServer pads to FieldLength).
        ''' </summary>
        Public Shared Function FormatValue(ByVal value As String, ByVal def As EmployeeSearchFieldDef, ByVal toServer As Boolean) As String
            If value Is Nothing Then value = ""
            If def.FieldType = FieldDataType.DateCCYYMMDD Then
                If toServer Then
                    Dim d As Date
                    If Date.TryParse(value, d) Then Return d.ToString("yyyyMMdd")
                    Return New String("0"c, 8)
                Else
                    Dim t As String = Trim(value)
                    If t.Length <> 8 OrElse t = "00000000" Then Return ""
                    Dim d As Date
                    If Date.TryParseExact(t, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                        Return d.ToString("MM/dd/yyyy")
                    End If
                    Return t
                End If
            End If
            If toServer Then Return value.PadRight(def.FieldLength).Substring(0, def.FieldLength)
            Return Trim(value)
        End Function
    End Class

    ''' <summary>
    ''' Keeps the global search fields info (its XML) in the user's settings under SEARCHFLD, and its
    ''' length under GENERAL/SEARCHFLDLEN, which NewGetSettings reads at start.
    ''' </summary>
    Public Shared Sub Save()
        Dim sw As New IO.StringWriter
        Call New Xml.Serialization.XmlSerializer(GetType(EmployeeSearchFieldsInfo)).Serialize(sw, EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo)
        SettingsEmployeeSearchFieldsInfoSavedBytesCount = sw.ToString.Length.ToString
        Call New SerializedObjectSaver(EntryPoint._MySocketProxy).SaveSerializedObject("SEARCHFLD", sw.ToString)
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", "SEARCHFLDLEN", SettingsEmployeeSearchFieldsInfoSavedBytesCount, "SEARCHFLDLEN", False)
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' Reads back what Save kept (the refresh options dialog does, as it opens); with nothing saved
    ''' the global info stays as it is.
    ''' </summary>
    Public Shared Sub Load()
        Dim saved As String = New SerializedObjectSaver(EntryPoint._MySocketProxy).RetrieveSerializedObject("SEARCHFLD", CInt(Val(SettingsEmployeeSearchFieldsInfoSavedBytesCount)))
        If String.IsNullOrEmpty(saved) Then Exit Sub
        EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo = CType(New Xml.Serialization.XmlSerializer(GetType(EmployeeSearchFieldsInfo)).Deserialize(New IO.StringReader(saved)), EmployeeSearchFieldsInfo)
    End Sub

    Public Class EmployeeSearchFieldsInfo
        Public Shared Property GlobalEmployeeSearchFieldsInfo As New EmployeeSearchFieldsInfo

        Public Property AdditionalFieldDefs As New List(Of EmployeeSearchFieldDef)
        Public Property EmployeeSearchRefreshSettings As New SearchRefreshSettings

        Public ReadOnly Property EnabledAdditionalFieldDefs() As EmployeeSearchFieldDef()
            Get
                Return AdditionalFieldDefs.Where(Function(d) d.Enabled).ToArray
            End Get
        End Property
    End Class

End Class
