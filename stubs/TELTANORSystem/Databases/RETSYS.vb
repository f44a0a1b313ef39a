' Stand-in for the maker's TELTANORSystem framework: the RETSYS (retirement reporting) data records.
' Fixed-width text records; see FixedRecord.vb. Rates have 4 implied decimals, amounts 2.
Namespace TELTANORSystem.Databases.RETSYS

    ''' <summary>One STRS (teachers' retirement) transaction of an employee's report period.</summary>
    Public Class D_STRS_TRANS
        Inherits FixedRecord(Of D_STRS_TRANS)
        <Fld(2, QDBI:=3)> Public DstDistrict As String
        <Fld(9)> Public DstSsn As Long
        <Fld(4)> Public DstYear As String
        <Fld(2)> Public DstPeriod As String
        <Fld(1)> Public DstStatus As String
        <Fld(2)> Public DstMembCode As String
        <Fld(2)> Public DstRetAcctCode As String
        <Fld(7, 2)> Public DstUnits As Double
        <Fld(9, 2)> Public DstRetBaseSalary As Double
        <Fld(2)> Public DstRetPayCode As String
        <Fld(9, 2)> Public DstRetGross As Double
        <Fld(2)> Public DstRetContCode As String
        <Fld(7, 4)> Public DstRetRate As Double
        <Fld(9, 2)> Public DstRetContAmt As Double
        <Fld(7, 4)> Public DstBoContRate As Double
        <Fld(9, 2)> Public DstBoContAmt As Double
        <Fld(8)> Public DstServBeganDate As Date
        <Fld(8)> Public DstServEndedDate As Date
        <Fld(6)> Public DstWrNo As String
        <Fld(2)> Public DstCcClassCode As String
        <Fld(7, 2)> Public DstCcBaseHours As Double
        <Fld(8)> Public DstAuditId As String
        <Fld(8)> Public DstAuditDate As Date
        <Fld(8)> Public DstAuditTime As Integer
    End Class

    ''' <summary>
    ''' One PERS (public employees' retirement) transaction. The extension-valid flag through the
    ''' appointment id exist on QDBI servers only.
    ''' </summary>
    Public Class D_PERS_TRANS
        Inherits FixedRecord(Of D_PERS_TRANS)
        <Fld(2, QDBI:=3)> Public DptDistrict As String
        <Fld(9)> Public DptSsn As Long
        <Fld(4)> Public DptYear As String
        <Fld(2)> Public DptPeriod As String
        <Fld(1)> Public DptStatus As String
        <Fld(2)> Public DptPersCoverageCode As String
        <Fld(7, 2)> Public DptUnits As Double
        <Fld(9, 2)> Public DptRetBaseSalary As Double
        <Fld(2)> Public DptRetPayCode As String
        <Fld(9, 2)> Public DptRetGross As Double
        <Fld(2)> Public DptRetContCode As String
        <Fld(7, 4)> Public DptRetRate As Double
        <Fld(9, 2)> Public DptRetContAmt As Double
        <Fld(9, 2)> Public DptSurvBen As Double
        <Fld(2)> Public DptBoContCode As String
        <Fld(9, 2)> Public DptBoContAmt As Double
        <Fld(2)> Public DptWorkSched As String
        <Fld(4)> Public DptServYear As String
        <Fld(2)> Public DptServMonth As String
        <Fld(0, QDBI:=2)> Public DptExtValidFlag As String
        <Fld(0, QDBI:=8)> Public DptServBegDate As Date
        <Fld(0, QDBI:=8)> Public DptServEndDate As Date
        <Fld(0, QDBI:=9)> Public DptPuContAmt As Double
        <Fld(0, QDBI:=2)> Public DptMiscFlags As String
        <Fld(0, QDBI:=2)> Public DptScType As String
        <Fld(0, QDBI:=2)> Public DptScCat As String
        <Fld(0, QDBI:=10)> Public DptApptId As String
        <Fld(6)> Public DptWrNo As String
        <Fld(6)> Public DptWrNo2 As String
        <Fld(8)> Public DptAuditId As String
        <Fld(8)> Public DptAuditDate As Date
        <Fld(8)> Public DptAuditTime As Integer
    End Class

End Namespace
