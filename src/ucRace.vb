''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucRace
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Race :", "race")
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_RACE_CACHE.GetAll(CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
