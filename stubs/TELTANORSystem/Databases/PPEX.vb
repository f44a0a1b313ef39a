' Stand-in for the maker's TELTANORSystem framework: the PPEX (employee personnel extension) data record. Fixed-width text;
' see FixedRecord.vb. District numbers are 2 characters on an MPE server and 3 on a QDBI one.
Namespace TELTANORSystem.Databases.PPEX

    ''' <summary>The employee's extra personnel data: residence address, other phone, languages, citizenship.</summary>
    Public Class M_EMP_PP_EX
        Inherits FixedRecord(Of M_EMP_PP_EX)
        <Fld(2, QDBI:=3)> Public DiSsn As String
        <Fld(9)> Public Ssn As Long
        <Fld(30)> Public Street As String
        <Fld(20)> Public City As String
        <Fld(2)> Public State As String
        <Fld(9)> Public ZipCode As String
        <Fld(3)> Public AddtlAreaCode As Integer
        <Fld(7)> Public AddtlPhoneNo As Integer
        <Fld(1)> Public Rffu As String
        <Fld(2, Count:=3)> Public LcLangCode() As String
        <Fld(3)> Public CitCountry As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

End Namespace
