''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucReportCodes
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Report code :", "repcode")
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_REPORT_CODE_CACHE.GetAllForDistrict(CurrDist, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
