' Stand-in for the maker's TELTANORSystem framework: the GLDSYS (general ledger) data records.
' Fixed-width text records; see FixedRecord.vb.
Namespace TELTANORSystem.Databases.GLDSYS

    ''' <summary>
    ''' A district's ledger setup for one fiscal year, including its account-class scheme: up to 16
    ''' fields, each with an id (a M_FIELD_MASTER key), a start position, a length, the delimiter
    ''' shown after it and a type ("N" numeric). ObjectLoc is the 1-based number of the object field.
    ''' </summary>
    Public Class DISTRICT
        Inherits FixedRecord(Of DISTRICT)
        <Fld(2, QDBI:=3)> Public No As String
        <Fld(2)> Public YrNo As String
        <Fld(30)> Public Name As String
        <Fld(30)> Public AcctTitle As String
        <Fld(2)> Public AcctclassLen As Integer
        <Fld(2)> Public AcNoFields As Integer
        <Fld(2)> Public ObjectLoc As Integer
        <Fld(4, Count:=16)> Public AcFieldId() As String
        <Fld(2, Count:=16)> Public AcFieldStart() As Integer
        <Fld(2, Count:=16)> Public AcFieldLen() As Integer
        <Fld(1, Count:=16)> Public AcFieldDelim() As String
        <Fld(1, Count:=16)> Public AcFieldType() As String
    End Class

    ''' <summary>An account-class field's name.</summary>
    Public Class M_FIELD_MASTER
        Inherits FixedRecord(Of M_FIELD_MASTER)
        <Fld(4)> Public FieldId As String
        <Fld(30)> Public FieldName As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

End Namespace
