''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucBankTRType
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Bank TR type :", "banktr")
    End Sub
    Protected Overrides Function GetMasterfileTable() As DataTable
        Return MasterfileDataCache.PERPAY_M_BANK_TR_TYPE_CACHE.GetAll(CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode))
    End Function
End Class
