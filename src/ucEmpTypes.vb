''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucEmpTypes
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Employee type :", "emptype")
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_EMP_TYPE_CACHE.GetAllForDistrict(CurrDist, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
