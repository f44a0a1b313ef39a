' Stand-in for the maker's TELTANORSystem framework: the PEREMERG (employee emergency/health) data record. Fixed-width text;
' see FixedRecord.vb. District numbers are 2 characters on an MPE server and 3 on a QDBI one.
Namespace TELTANORSystem.Databases.PEREMERG

    ''' <summary>The employee's emergency/health data: immunization codes and their dates.</summary>
    Public Class M_EMP_EMER_DATA
        Inherits FixedRecord(Of M_EMP_EMER_DATA)
        <Fld(2, QDBI:=3)> Public DiSsn As String
        <Fld(9)> Public Ssn As Long
        <Fld(2, Count:=10)> Public ImmunizeCodes() As String
        <Fld(8, Count:=10)> Public ImmuDates() As Date
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

End Namespace
