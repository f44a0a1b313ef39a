''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucDPO
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("DPO :", "dpo")
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_DPO_CACHE.GetAllForDistrict(CurrDist, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
