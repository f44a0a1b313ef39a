''' <summary>
''' The parameters of one QSSXDSProxy.ReturnMFAsDataTable call: which master file entries
''' (SelectionParms, as built with SetListDisplay/SetupMF), which record type to parse them into
''' (targetObject, in ServerDataType's layout), which of its fields become columns
''' (FieldsToBeIncluded), whether a display column is added, whether the parsed record itself is
''' kept in a column (ReturnTheObject, ReturnObjectColumnName) and whether the rows are sorted.
''' </summary>
Public Class SettingsMFDataTable
    Public SelectionParms As Dictionary(Of String, Object)
    Public targetObject As IMasterfileRetriever
    Public ServerDataType As String
    Public CreateDisplayColumn As Boolean = True
    Public FieldsToBeIncluded As String()
    Public ReturnTheObject As Boolean = False
    Public ReturnObjectColumnName As String = "DataObject"
    Public Sorted As Boolean = True
End Class
