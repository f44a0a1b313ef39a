''' <summary>
''' The districts the XDS master file PERPAY.DISTRICT holds (filled at startup by
''' EntryPoint._XDSCB_DoneGettingMF): one row per district, its "No" column and the parsed record
''' in the "DataObject" column.
''' </summary>
Public Class DistrictRecords
    Private _DistrictDataSet As DataTable

    Public Property DistrictDataSet() As DataTable
        Get
            Return _DistrictDataSet
        End Get
        Set(ByVal value As DataTable)
            _DistrictDataSet = value
        End Set
    End Property

    ''' <summary>
    ''' The caption of a district, its number and name ("07 - Name"). Throws when the district is
    ''' not in the table.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal districtNo As String) As String
        Get
            For Each row As DataRow In _DistrictDataSet.Rows
                Dim no As String = Trim(CStr(row("No")))
                If no = Trim(districtNo) OrElse (IsNumeric(no) AndAlso IsNumeric(districtNo) AndAlso CInt(no) = CInt(districtNo)) Then
                    Dim rec As TELTANORSystem.Databases.PERPAY.DISTRICT = CType(row("DataObject"), TELTANORSystem.Databases.PERPAY.DISTRICT)
                    Return no & " - " & Trim(rec.Name)
                End If
            Next
            Throw New KeyNotFoundException("District " & districtNo & " not found")
        End Get
    End Property
End Class
