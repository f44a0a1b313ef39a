''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucPayCode
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Pay code :", "paycode")
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_PAY_CODE_CACHE.GetAllForDistrict(CurrDist, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
