''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucJobCode
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Job code :", "jobcode", 45)
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_JOB_CODE_CACHE.GetAllForDistrict(CurrDist, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
