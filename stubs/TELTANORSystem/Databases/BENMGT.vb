' Stand-in for the maker's TELTANORSystem framework: the BENMGT (benefits management) code records.
' Fixed-width text records; see FixedRecord.vb.
Namespace TELTANORSystem.Databases.BENMGT

    ''' <summary>A benefit package and the plans (up to 10) it admits.</summary>
    Public Class M_PACKAGE_CODE
        Inherits FixedRecord(Of M_PACKAGE_CODE)
        <Fld(2, QDBI:=3)> Public BpkDist As String
        <Fld(2)> Public BpkPackage As String
        <Fld(30)> Public BpkName As String
        <Fld(4, Count:=10)> Public BpkPlan() As String
    End Class

    Public Class M_PLAN_CODE
        Inherits FixedRecord(Of M_PLAN_CODE)
        <Fld(2, QDBI:=3)> Public BpcDist As String
        <Fld(4)> Public BpcPlan As String
        <Fld(30)> Public BpcName As String
    End Class

    Public Class M_LEVEL_CODE
        Inherits FixedRecord(Of M_LEVEL_CODE)
        <Fld(2, QDBI:=3)> Public BlcDist As String
        <Fld(4)> Public BlcLevel As String
        <Fld(30)> Public BlcName As String
    End Class

    Public Class M_BEN_STATUS
        Inherits FixedRecord(Of M_BEN_STATUS)
        <Fld(2, QDBI:=3)> Public BbsDist As String
        <Fld(2)> Public BbsStatus As String
        <Fld(30)> Public BbsName As String
    End Class

    Public Class M_DEPENDENT_CODE
        Inherits FixedRecord(Of M_DEPENDENT_CODE)
        <Fld(2, QDBI:=3)> Public BdcDist As String
        <Fld(2)> Public BdcRelation As String
        <Fld(30)> Public BdcName As String
    End Class

End Namespace
