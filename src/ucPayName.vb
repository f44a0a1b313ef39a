''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucPayName
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Payname :", "payname", 45)
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_PAYNAME_CACHE.GetAllForDistrict(CurrDist, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
