Imports System.Globalization

''' <summary>
''' Reference tables shared by the screens' lists.
''' </summary>
Public NotInheritable Class GlobalDataTables
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The countries (regions) the platform knows: "code" is the two-letter ISO code and "name"
    ''' the English name, sorted by name.
    ''' </summary>
    Public NotInheritable Class Countries
        Private Shared _Countries As DataTable = Nothing

        Private Sub New()
        End Sub

        Public Shared Function GetCountries() As DataTable
            If _Countries Is Nothing Then
                Dim t As New DataTable("Countries")
                t.Columns.Add("code", GetType(String))
                t.Columns.Add("name", GetType(String))
                t.PrimaryKey = New DataColumn() {t.Columns("code")}
                For Each ci As CultureInfo In CultureInfo.GetCultures(CultureTypes.SpecificCultures)
                    Dim region As RegionInfo
                    Try
                        region = New RegionInfo(ci.Name)
                    Catch ex As ArgumentException
                        Continue For
                    End Try
                    If region.TwoLetterISORegionName.Length <> 2 OrElse t.Rows.Contains(region.TwoLetterISORegionName) Then Continue For
                    t.Rows.Add(region.TwoLetterISORegionName, region.EnglishName)
                Next
                t.DefaultView.Sort = "name ASC"
                _Countries = t.DefaultView.ToTable()
            End If
            Return _Countries
        End Function
    End Class
End Class
