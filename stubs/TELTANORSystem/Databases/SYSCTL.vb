' Stand-in for the maker's TELTANORSystem framework: the SYSCTL (system control) data records.
' Fixed-width text records; see FixedRecord.vb.
Namespace TELTANORSystem.Databases.SYSCTL

    ''' <summary>
    ''' A master file's entry in the server's list: its key (e.g. "PERPAY.M_PAY_TYPE") and when it
    ''' last changed, as CCYYMMDD followed by the time HHMMSScc.
    ''' </summary>
    Public Class M_MASTERFILES
        Inherits FixedRecord(Of M_MASTERFILES)
        <Fld(30)> Public Mfkey As String
        <Fld(16)> Public DateTime As String
    End Class

End Namespace
