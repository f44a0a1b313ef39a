''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucRetSys
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Ret system :", "retsys")
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_RET_SYSTEM_CACHE.GetAll(CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
