' Stand-in for the maker's TELTANORSystem framework: the PERPAY (personnel/payroll) data records.
' Each is a fixed-width text record whose fields, in declaration order, carry their widths
' (see FixedRecord.vb). District numbers are 2 characters on an MPE server and 3 on a QDBI one;
' years are 2; dates CCYYMMDD; money has 2 implied decimals.
Namespace TELTANORSystem.Databases.PERPAY

#Region " District-wide master files"

    Public Class DISTRICT
        Inherits FixedRecord(Of DISTRICT)
        <Fld(2, QDBI:=3)> Public No As String
        <Fld(30)> Public Name As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

    ''' <summary>Pay location (UseFlag W work, P pay). 116 characters, the code at 4 and the name at 8.</summary>
    Public Class LOCATION
        Inherits FixedRecord(Of LOCATION)
        <Fld(3)> Public District As String
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
        <Fld(1)> Public UseFlag As String
        <Fld(78)> Public Rfu As String
    End Class

    ''' <summary>Pay schedule. 116 characters, the schedule at 6 and its description at 14.</summary>
    Public Class M_PAY_SCHEDULE
        Inherits FixedRecord(Of M_PAY_SCHEDULE)
        <Fld(3)> Public MpsDistrict As String
        <Fld(2)> Public MpsYear As String
        <Fld(6)> Public MpsPaySched As String
        <Fld(2)> Public MpsRfu1 As String
        <Fld(30)> Public MpsPaySchedDesc As String
        <Fld(73)> Public MpsRfu2 As String
    End Class

    Public Class M_PAY_TYPE
        Inherits FixedRecord(Of M_PAY_TYPE)
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

    Public Class M_STA_DED_PROFLE
        Inherits FixedRecord(Of M_STA_DED_PROFLE)
        <Fld(6)> Public MspProfile As String
        <Fld(30)> Public MspName As String
    End Class

    Public Class M_ETHNIC
        Inherits FixedRecord(Of M_ETHNIC)
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_RACE
        Inherits FixedRecord(Of M_RACE)
        <Fld(3)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class VOL_DEDS
        Inherits FixedRecord(Of VOL_DEDS)
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class VOLDED_FREQ
        Inherits FixedRecord(Of VOLDED_FREQ)
        <Fld(2)> Public Freq As String
        <Fld(30)> Public Name As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

    Public Class M_DED_SCHEDULE
        Inherits FixedRecord(Of M_DED_SCHEDULE)
        <Fld(2)> Public MdsDedSched As String
        <Fld(30)> Public MdsDedSchedDesc As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

    Public Class M_BANK_TR_TYPE
        Inherits FixedRecord(Of M_BANK_TR_TYPE)
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_RET_SYSTEM
        Inherits FixedRecord(Of M_RET_SYSTEM)
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

#End Region

#Region " Master files by district"

    Public Class M_BARG_UNIT
        Inherits FixedRecord(Of M_BARG_UNIT)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_CONTROL_GROUP
        Inherits FixedRecord(Of M_CONTROL_GROUP)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_ABT_LV_GROUP
        Inherits FixedRecord(Of M_ABT_LV_GROUP)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    ''' <summary>The attendance indices of an absence reason in a leave group.</summary>
    Public Class M_ABT_INDICES
        Inherits FixedRecord(Of M_ABT_INDICES)
        <Fld(2, QDBI:=3)> Public AbiDistrict As String
        <Fld(2)> Public AbiLvGroup As String
        <Fld(2)> Public AbiReason As String
        <Fld(2, Count:=10)> Public AbiIndices() As String
    End Class

    Public Class M_TERM_CODE
        Inherits FixedRecord(Of M_TERM_CODE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_JOB_CAT
        Inherits FixedRecord(Of M_JOB_CAT)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_JOB_CODE
        Inherits FixedRecord(Of M_JOB_CODE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(6)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class JOB_FUNCTION
        Inherits FixedRecord(Of JOB_FUNCTION)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_EXP_TYPE
        Inherits FixedRecord(Of M_EXP_TYPE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_REPORT_CODE
        Inherits FixedRecord(Of M_REPORT_CODE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_EMP_TYPE
        Inherits FixedRecord(Of M_EMP_TYPE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_PAYNAME
        Inherits FixedRecord(Of M_PAYNAME)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(6)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_DPO
        Inherits FixedRecord(Of M_DPO)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_PAY_CODE
        Inherits FixedRecord(Of M_PAY_CODE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

#End Region

#Region " Master files by district and fiscal year"

    ''' <summary>Work calendar.</summary>
    Public Class D_CALENDAR
        Inherits FixedRecord(Of D_CALENDAR)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Year As String
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    ''' <summary>Salary schedule (enhanced and standard).</summary>
    Public Class D_PC_SCHEDULE
        Inherits FixedRecord(Of D_PC_SCHEDULE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Year As String
        <Fld(2)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    ''' <summary>Authorized (position control) position.</summary>
    Public Class D_PC_POSITION
        Inherits FixedRecord(Of D_PC_POSITION)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Year As String
        <Fld(6)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    ''' <summary>District (standard) position.</summary>
    Public Class D_DIST_POSITION
        Inherits FixedRecord(Of D_DIST_POSITION)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Year As String
        <Fld(6)> Public Code As String
        <Fld(30)> Public Name As String
    End Class

    Public Class M_BONUS_CODE
        Inherits FixedRecord(Of M_BONUS_CODE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Year As String
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
        <Fld(9, 2)> Public Amount As Double
    End Class

    Public Class M_PC_BONUS_CODE
        Inherits FixedRecord(Of M_PC_BONUS_CODE)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Year As String
        <Fld(4)> Public Code As String
        <Fld(30)> Public Name As String
        <Fld(9, 2)> Public Amount As Double
    End Class

    ''' <summary>One account-class share of an employee's position assignment.</summary>
    Public Class PC_ASN_ALLOCATION
        Inherits FixedRecord(Of PC_ASN_ALLOCATION)
        <Fld(2, QDBI:=3)> Public District As String
        <Fld(2)> Public Year As String
        <Fld(9)> Public Ssn As Long
        <Fld(6)> Public Position As String
        <Fld(30)> Public Acctclass As String
        <Fld(5, 2)> Public Percent As Double
    End Class

#End Region

#Region " Pay batching"

    ''' <summary>A payroll-batch transaction definition: 16 field number/value slots.</summary>
    Public Structure M_PAY_BATCH_DEF
        <Fld(2, QDBI:=3)> Public PbdRefDist As String
        <Fld(2)> Public PbdRefYear As String
        <Fld(4)> Public PbdCode As String
        <Fld(4)> Public PbdSite As String
        <Fld(30)> Public PbdAcctclass As String
        <Fld(1)> Public PbdRateType As String
        <Fld(9, 2)> Public PbdRegularRate As Double
        <Fld(9, 2)> Public PbdDegreeRate As Double
        <Fld(9, 2)> Public PbdCertifiedRate As Double
        <Fld(5, 2)> Public PbdHoursDay As Double
        <Fld(1)> Public PbdAllowOveride As String
        <Fld(6)> Public PbdStatDedProfile As String
        <Fld(4)> Public PbdPayType As String
        <Fld(2, Count:=16)> Public PbdFieldNo() As Integer
        <Fld(8, Count:=16)> Public PbdFieldValue() As String
        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordCodec.GetSize(GetType(M_PAY_BATCH_DEF), serverDataType)
        End Function
        Public Shared Function FromString(ByVal str As String, ByVal serverDataType As String) As M_PAY_BATCH_DEF
            Return CType(RecordCodec.FromString(GetType(M_PAY_BATCH_DEF), str, serverDataType), M_PAY_BATCH_DEF)
        End Function
        Public Function AsString(ByVal serverDataType As String) As String
            Return RecordCodec.AsString(Me, serverDataType)
        End Function
    End Structure

    ''' <summary>A payroll batch.</summary>
    Public Structure M_PAY_BATCH
        <Fld(2, QDBI:=3)> Public PbcRefDist As String
        <Fld(2)> Public PbcRefYear As String
        <Fld(4)> Public PbcNo As String
        <Fld(30)> Public PbcDesc As String
        <Fld(6)> Public PbcPaySched As String
        <Fld(8)> Public PbcPayrollBeg As String
        <Fld(8)> Public PbcPayrollEnd As String
        <Fld(1)> Public PbcStatus As String
        <Fld(8)> Public PbcDateOpen As Date
        <Fld(8)> Public PbcDateClosed As Date
        <Fld(8)> Public PbcDateReleased As Date
        <Fld(8)> Public PbcDateProcessed As Date
        <Fld(8)> Public PbcDateMod As Date
        <Fld(8)> Public PbcTimeOpen As Integer
        <Fld(8)> Public PbcTimeClosed As Integer
        <Fld(8)> Public PbcTimeReleased As Integer
        <Fld(8)> Public PbcTimeProcessed As Integer
        <Fld(8)> Public PbcTimeMod As Integer
        <Fld(8)> Public PbcIdOpen As String
        <Fld(8)> Public PbcIdClosed As String
        <Fld(8)> Public PbcIdReleased As String
        <Fld(8)> Public PbcIdProcessed As String
        <Fld(8)> Public PbcIdMod As String
        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordCodec.GetSize(GetType(M_PAY_BATCH), serverDataType)
        End Function
        Public Shared Function FromString(ByVal str As String, ByVal serverDataType As String) As M_PAY_BATCH
            Return CType(RecordCodec.FromString(GetType(M_PAY_BATCH), str, serverDataType), M_PAY_BATCH)
        End Function
        Public Function AsString(ByVal serverDataType As String) As String
            Return RecordCodec.AsString(Me, serverDataType)
        End Function
    End Structure

    ''' <summary>A site of a payroll batch; the key is repeated for the by-batch and by-site paths.</summary>
    Public Structure D_PAY_BATCH_SITE
        <Fld(2, QDBI:=3)> Public PbsRefDist As String
        <Fld(2)> Public PbsRefYear As String
        <Fld(4)> Public PbsNo As String
        <Fld(4)> Public PbsSite As String
        <Fld(1)> Public PbsStatus As String
        <Fld(1)> Public PbsBalanceFlag As String
        <Fld(1)> Public PbsType As String
        <Fld(8)> Public PbsDateOpen As Date
        <Fld(8)> Public PbsDateClosed As Date
        <Fld(8)> Public PbsDateReleased As Date
        <Fld(8)> Public PbsDateProcessed As Date
        <Fld(8)> Public PbsTimeOpen As Integer
        <Fld(8)> Public PbsTimeClosed As Integer
        <Fld(8)> Public PbsTimeReleased As Integer
        <Fld(8)> Public PbsTimeProcessed As Integer
        <Fld(8)> Public PbsIdOpen As String
        <Fld(8)> Public PbsIdClosed As String
        <Fld(8)> Public PbsIdReleased As String
        <Fld(8)> Public PbsIdProcessed As String
        <Fld(2, QDBI:=3)> Public PbsRefDist2 As String
        <Fld(2)> Public PbsRefYear2 As String
        <Fld(4)> Public PbsNo2 As String
        <Fld(2, QDBI:=3)> Public PbsRefDist3 As String
        <Fld(2)> Public PbsRefYear3 As String
        <Fld(4)> Public PbsSite3 As String
        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordCodec.GetSize(GetType(D_PAY_BATCH_SITE), serverDataType)
        End Function
        Public Shared Function FromString(ByVal str As String, ByVal serverDataType As String) As D_PAY_BATCH_SITE
            Return CType(RecordCodec.FromString(GetType(D_PAY_BATCH_SITE), str, serverDataType), D_PAY_BATCH_SITE)
        End Function
        Public Function AsString(ByVal serverDataType As String) As String
            Return RecordCodec.AsString(Me, serverDataType)
        End Function
    End Structure

#End Region

#Region " Employee records"

    ''' <summary>The employee's personnel/payroll master record.</summary>
    Public Structure PER_PAY
        <Fld(2, QDBI:=3)> Public DiSsn As String
        <Fld(9)> Public Ssn As Long
        <Fld(6)> Public EmpNo As String
        <Fld(9)> Public ApplSsn As Long
        <Fld(2)> Public EmpType As String
        <Fld(4)> Public Appel As String
        <Fld(30)> Public LastName As String
        <Fld(20)> Public FirstName As String
        <Fld(1)> Public MidInit As String
        <Fld(20)> Public PrefName As String
        <Fld(30)> Public Street As String
        <Fld(20)> Public City As String
        <Fld(2)> Public State As String
        <Fld(9)> Public ZipCode As String
        <Fld(1)> Public RestrictAddr As String
        <Fld(3)> Public AreaCode As Integer
        <Fld(7)> Public PhoneNo As Integer
        <Fld(1)> Public PhoneType As String
        <Fld(1)> Public RestrictPhone As String
        <Fld(3)> Public WorkAreaCode As Integer
        <Fld(7)> Public WorkPhoneNo As Integer
        <Fld(4)> Public WorkPhoneExt As String
        <Fld(1)> Public WorkPhoneType As String
        <Fld(8)> Public BirthDate As Date
        <Fld(1)> Public Sex As String
        <Fld(8)> Public HireDate As Date
        <Fld(8)> Public RehireDate As Date
        <Fld(8)> Public OrigHireDate As Date
        <Fld(8)> Public LongBaseDate As Date
        <Fld(8)> Public AnnBaseDate As Date
        <Fld(8)> Public SenDate As Date
        <Fld(8)> Public PrevSenDate As Date
        <Fld(8)> Public MiscDate As Date
        <Fld(8)> Public EvalDueDate As Date
        <Fld(8)> Public FingerprintDate As Date
        <Fld(1)> Public FingerprintFlag As String
        <Fld(2)> Public TrNo As String
        <Fld(8)> Public TermDate As Date
        <Fld(1)> Public EligibleForRehire As String
        <Fld(1)> Public OkToPay As String
        <Fld(10)> Public Seid As String
        <Fld(1)> Public SeidFlag As String
        <Fld(4)> Public [Group] As String
        <Fld(1)> Public I9BStat As String
        <Fld(1)> Public I9CStat As String
        <Fld(2)> Public BuNo As String
        <Fld(2)> Public Ethnic As String
        <Fld(2)> Public RaceEthnic As String
        <Fld(2)> Public Race As String
        <Fld(1)> Public HispanicLatino As String
        <Fld(2)> Public RcNo As String
        <Fld(1)> Public Handicapped As String
        <Fld(1)> Public Fringe As String
        <Fld(1)> Public Veteran As String
        <Fld(2)> Public NoDependents As String
        <Fld(1)> Public LoyaltyOath As String
        <Fld(60)> Public InetEmailHome As String
        <Fld(60)> Public InetEmailWork As String
        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordCodec.GetSize(GetType(PER_PAY), serverDataType)
        End Function
        Public Shared Function FromString(ByVal str As String, ByVal serverDataType As String) As PER_PAY
            Return CType(RecordCodec.FromString(GetType(PER_PAY), str, serverDataType), PER_PAY)
        End Function
        Public Function AsString(ByVal serverDataType As String) As String
            Return RecordCodec.AsString(Me, serverDataType)
        End Function
    End Structure

    ''' <summary>One earlier name of the employee.</summary>
    Public Class D_EMP_NAME_HIST
        Inherits FixedRecord(Of D_EMP_NAME_HIST)
        <Fld(2, QDBI:=3)> Public DiSsn As String
        <Fld(9)> Public Ssn As Long
        <Fld(8)> Public ChangeDate As Date
        <Fld(30)> Public LastName As String
        <Fld(20)> Public FirstName As String
        <Fld(1)> Public MidInit As String
        <Fld(2)> Public Source As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal record As String)
            MyBase.New(record)
        End Sub
    End Class

    ''' <summary>The employee's W-4 (withholding) record.</summary>
    Public Class M_PAYROLL_MASTER
        Inherits FixedRecord(Of M_PAYROLL_MASTER)
        <Fld(2, QDBI:=3)> Public DiSsn As String
        <Fld(9)> Public Ssn As Long
        <Fld(1)> Public FedFilingStatus As String
        <Fld(2)> Public FedExemptions As Integer
        <Fld(9, 2)> Public FedAddlAmount As Double
        <Fld(1)> Public StateFilingStatus As String
        <Fld(2)> Public StateExemptions As Integer
        <Fld(9, 2)> Public StateAddlAmount As Double
    End Class

#End Region

End Namespace
