''' <summary>A code picker of the advanced search (see ucMasterfilePicker).</summary>
Public Class ucPayLocation
    Inherits ucMasterfilePicker
    Public Sub New()
        MyBase.New("Pay location :", "payloc")
    End Sub
    ''' <summary>Only locations flagged P (pay locations) are offered.</summary>
    Protected Overrides Function GetMasterfileTable() As DataTable
        Dim dv As New DataView(MasterfileDataCache.PERPAY_LOCATION_CACHE.GetAllForDistrict(CurrDist, CType(CurrSortMode, MasterfileDataCache.MasterfileSortMode)))
        dv.RowFilter = "UseFlag = 'P'"
        Return dv.ToTable()
    End Function
End Class
