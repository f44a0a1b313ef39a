' Handles the server replies of an employee fetch as a chain of requests, and builds the final
' employee result from them. Each reply is routed by the command, option and status codes in its
' message header. The handler stores the parsed records in fields, changes the waiting flags and
' sends the next request on _SearchSocket. The chain runs from perpay (or name-history records) to
' PPEx, then emergency data, then the name-history count. The last reply sets ProcessingComplete,
' and the collected records are then mapped into _GetEmployeeResult. The class also compares
' Employee instances by DI0SSNKey, sorts EMP_DATA by displayed name, and makes shallow clones.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases.PERPAY


Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Employee)
    Implements ICloneable


    Partial Protected Friend Structure EMPLOYEE_DUPLICATE_CHECK_BUFFER
        Dim DI0SSN As String
        Dim LastName As String
        Dim FirstName As String
        Dim MiddleInitial As String
        Dim DOB As Date
        Private RFU As String
        ''' <summary>
        ''' This value is Shared, so it belongs to the type and is not stored in each instance;
        ''' nothing in this structure checks that the string fields fit within 104.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 104
    End Structure

    ''' <summary>
    ''' Processing an incoming command
    ''' </summary>
    Private Shared Sub ProcessGetEmployee(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        ' Takes the records of whichever reply is being handled, read from
        ' EntryPoint._SCB.Records.
        Dim rc() As String = Nothing
        ' Only the command "12" reply sets this; any other reply leaves it False when the result
        ' is built.
        Dim bHasNameHistory As Boolean = False
        ' Dispatch is nested: command, then option, then status. Status "03" reads records, and
        ' "04" is handled as "no records". A combination that matches no case changes nothing here
        ' and only reaches the completion check below.
        Select Case MH.strCmd
            Case "04" 'Perpay Record
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"
                                rc = EntryPoint._SCB.Records

                                ' A record array whose first element is Nothing is handled the
                                ' same as an empty reply.
                                If rc(LBound(rc)) IsNot Nothing Then
                                    EntryPoint._mainForm.DisplayStatus("Perpay records received")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "Perpay records received", 15, True, False, 0)
                                    End If
                                    ' Only the first record is parsed, in the format given by
                                    ' ServerDataType; any further records are ignored.
                                    _PerPay = _PerPay.FromString(rc(0), EntryPoint._MySocketProxy.ServerDataType)

                                    ' Both branches set the same flags and send the same PPEx
                                    ' request, so the chain continues even when no perpay record
                                    ' came back.
                                    _WaitingForPPEX = True
                                    _WaitingForPerPay = False

                                    ' Requests PPEx (command "04", option "03"), reusing the
                                    ' current TaskInfo and the original message text.
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                Else
                                    EntryPoint._mainForm.DisplayStatus("No perpay records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No perpay records found", 15, True, False, 0)
                                    End If
                                    _WaitingForPPEX = True
                                    _WaitingForPerPay = False

                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                End If
                            Case "04"
                                EntryPoint._mainForm.DisplayStatus("No perpay records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No perpay records found", 15, True, False, 0)
                                End If
                                _WaitingForPPEX = True
                                _WaitingForPerPay = False

                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                        End Select
                    ' Option "30" has an empty case, so such a reply sets no flags and sends no
                    ' further request.
                    Case "30"
                    Case "51"
                        Select Case MH.strStatus
                            Case "03"
                                rc = EntryPoint._SCB.Records
                                If rc(LBound(rc)) IsNot Nothing Then
                                    EntryPoint._mainForm.DisplayStatus("Emp History records received")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "Emp History records received", 55, True, False, 0)
                                    End If
                                    ' ReDim takes the upper bound, so the array gets one slot per
                                    ' record; for example, three records give UBound 2 and slots 0
                                    ' to 2.
                                    ReDim _DEmpNameHist(UBound(rc))
                                    Dim CTR As Integer = 0
                                    For Each v As String In rc
                                        ' CTR tracks the For Each position, so slot CTR receives
                                        ' record CTR. The fresh instance is then replaced by what
                                        ' FromString returns.
                                        _DEmpNameHist(CTR) = New D_EMP_NAME_HIST(Nothing)
                                        _DEmpNameHist(CTR) = _DEmpNameHist(CTR).FromString(rc(CTR), EntryPoint._MySocketProxy.ServerDataType)
                                        CTR += 1
                                    Next
                                    ' After the name-history records arrive, the chain joins the
                                    ' same PPEx step as the perpay reply.
                                    _WaitingForPPEX = True
                                    _WaitingForNameHist = False

                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                Else
                                    EntryPoint._mainForm.DisplayStatus("No Emp History records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No Emp History records found", 55, True, False, 0)
                                    End If
                                    ' With no records, the array holds a single element with its
                                    ' default value rather than being left empty.
                                    ReDim _DEmpNameHist(0)
                                    _WaitingForPPEX = True
                                    _WaitingForNameHist = False

                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                                End If

                            Case "04"
                                EntryPoint._mainForm.DisplayStatus("No Emp History records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No Emp History records found", 55, True, False, 0)
                                End If

                                ReDim _DEmpNameHist(0)
                                _WaitingForPPEX = True
                                _WaitingForNameHist = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "03", "00", "N", _SearchSocket.CommandInfo.Message))
                        End Select
                    Case "03"
                        Select Case MH.strStatus
                            Case "03"
                                rc = EntryPoint._SCB.Records

                                If rc(LBound(rc)) IsNot Nothing Then
                                    EntryPoint._mainForm.DisplayStatus("PPEx records received")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "PPEx records received", 75, True, False, 0)
                                    End If
                                    ' _PEmerData is reset below before the emergency-data request,
                                    ' so the later FromString call on it starts from a fresh
                                    ' instance.
                                    _PPEX = _PPEX.FromString(rc(0), EntryPoint._MySocketProxy.ServerDataType)
                                    _WaitingForPEmerData = True
                                    _WaitingForPPEX = False

                                    _PEmerData = New M_EMP_EMER_DATA(Nothing)

                                    ' Requests emergency data (command "04", option "04"); its
                                    ' reply is handled by the option "04" case.
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "04", "00", "N", _SearchSocket.CommandInfo.Message))
                                Else
                                    EntryPoint._mainForm.DisplayStatus("No PPEx records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No PPEx records found", 75, True, False, 0)
                                    End If
                                    _WaitingForPEmerData = True
                                    _WaitingForPPEX = False
                                    _PEmerData = New M_EMP_EMER_DATA(Nothing)
                                    ' _PPEX is emptied so the result mapping reads blank PPEx
                                    ' fields instead of values left from an earlier fetch.
                                    _PPEX = New M_EMP_PP_EX(Nothing)

                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "04", "00", "N", _SearchSocket.CommandInfo.Message))
                                End If

                            Case "04"
                                EntryPoint._mainForm.DisplayStatus("No PPEx records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No PPEx records found", 75, True, False, 0)
                                End If
                                _WaitingForPEmerData = True
                                _WaitingForPPEX = False
                                _PEmerData = New M_EMP_EMER_DATA(Nothing)
                                _PPEX = New M_EMP_PP_EX(Nothing)

                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "04", "00", "N", _SearchSocket.CommandInfo.Message))
                        End Select
                    Case "04"
                        Select Case MH.strStatus
                            Case "03"
                                rc = EntryPoint._SCB.Records
                                If rc(LBound(rc)) IsNot Nothing Then
                                    EntryPoint._mainForm.DisplayStatus("Emerdata records received")

                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "Emerdata records received", 85, True, False, 0)
                                    End If
                                    ' Only the first emergency-data record is parsed.
                                    _PEmerData = _PEmerData.FromString(rc(0), EntryPoint._MySocketProxy.ServerDataType)

                                    _WaitingForHasNameHistory = True
                                    _WaitingForPEmerData = False

                                    ' Asks for the name-history count (command "12", option "01");
                                    ' that reply ends the chain.
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "12", "01", "00", "N", _SearchSocket.CommandInfo.Message))

                                Else
                                    EntryPoint._mainForm.DisplayStatus("No Emerdata records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No Emerdata records found", 85, True, False, 0)
                                    End If

                                    _WaitingForHasNameHistory = True
                                    _WaitingForPEmerData = False
                                    _PEmerData = New M_EMP_EMER_DATA(Nothing)

                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "12", "01", "00", "N", _SearchSocket.CommandInfo.Message))
                                End If
                            Case "04"
                                EntryPoint._mainForm.DisplayStatus("No Emerdata records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No Emerdata records found", 85, True, False, 0)
                                End If
                                _WaitingForHasNameHistory = True
                                _WaitingForPEmerData = False
                                _PEmerData = New M_EMP_EMER_DATA(Nothing)

                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, "12", "01", "00", "N", _SearchSocket.CommandInfo.Message))
                        End Select
                End Select
            Case "12"
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"
                                rc = EntryPoint._SCB.Records
                                Dim iRecCount As Integer = 0
                                If rc(LBound(rc)) IsNot Nothing Then
                                    Try
                                        ' The count is the first four characters of the first
                                        ' record. A record shorter than four characters throws in
                                        ' Substring, and the catch sets the count to 0. The
                                        ' TryParse return value is replaced on the next line, so
                                        ' only the parsed count decides: "0002" gives 2 and True,
                                        ' while "0000" gives False.
                                        bHasNameHistory = Integer.TryParse(rc(0).Substring(0, 4), iRecCount)
                                    Catch ex As Exception
                                        iRecCount = 0
                                    End Try
                                    bHasNameHistory = iRecCount > 0
                                Else
                                    bHasNameHistory = False
                                End If
                                ' This clears the last waiting flag; setting ProcessingComplete
                                ' then lets the block below build the result.
                                _WaitingForHasNameHistory = False

                                'Finally do it!
                                ProcessingComplete = True
                            Case "04"
                                bHasNameHistory = False
                                _WaitingForHasNameHistory = False


                                'Finally do it!
                                ProcessingComplete = True
                        End Select
                End Select
        End Select

        ' The mapping only runs once ProcessingComplete is True, which only the command "12"
        ' replies set in this handler.
        If ProcessingComplete Then
            Try
                ' Detaches the timeout handler so no timeout is reported after the chain has
                ' finished; any exception from the removal is discarded.
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception

            End Try

            ProcessingComplete = True
            ' Pumps pending window messages so the status text appears before the mapping work
            ' starts.
            Application.DoEvents()
            EntryPoint._mainForm.DisplayStatus("Records received. Starting processing..")
            If Not SuppressProgressForEmpData Then
                ShowProgress(ApplicationFriendlyName, "Records received. Processing records..", 90, True, False, 0)
            End If

            ' Mailing address, phones and most fields come from _PerPay. Residential address, the
            ' extra phone and the languages come from _PPEX, and the TB date comes from
            ' _PEmerData.
            With _GetEmployeeResult
                .District = _PerPay.DiSsn
                .ExternalRefNumber = CStr(_PerPay.EmpNo)
                ' The numeric SSN is converted to text of fixed length 9, with '0' as the fill
                ' character.
                .SSN = GetFixedLengthString(_PerPay.Ssn.ToString, 9, "0"c, False)
                .EmployeeType = _PerPay.EmpType
                If .IsApplicant Then
                    .SSN_Applicant = _PerPay.ApplSsn.ToString
                    ' ApplicantID is the six characters starting at index 3 of SSN, so 123456789
                    ' gives 456789; this relies on SSN being at least nine characters.
                    .ApplicantID = .SSN.Substring(3, 6)
                End If

                .Title = _PerPay.Appel
                .LastName = _PerPay.LastName
                .FirstName = _PerPay.FirstName
                ' MidInit fills both MiddleName and MiddleInitial.
                .MiddleName = _PerPay.MidInit
                .MiddleInitial = _PerPay.MidInit
                .PreferredName = _PerPay.PrefName

                Dim ci As New TELTANORDataStructures.CONTACTINFO
                ci.ADDRESS = New TELTANORDataStructures.ADDRESSINFO()
                ci.ADDRESS.Line1 = _PerPay.Street
                ci.ADDRESS.City = _PerPay.City
                ci.ADDRESS.ZIP = _PerPay.ZipCode

                .MailAddress = ci

                ' RestrictAddress is True only for "Y", compared after UCase, so "y" also counts.
                .RestrictAddress = IIf(UCase(_PerPay.RestrictAddr) = "Y", True, False)

                ' The residential address uses the PPEx street, city and ZIP, but the home and
                ' work e-mail addresses are still taken from _PerPay.
                ci = New TELTANORDataStructures.CONTACTINFO
                ci.ADDRESS = New TELTANORDataStructures.ADDRESSINFO()
                ci.ADDRESS.Line1 = _PPEX.Street
                ci.ADDRESS.City = _PPEX.City
                ci.ADDRESS.ZIP = _PPEX.ZipCode
                ci.HomeEmail = _PerPay.InetEmailHome
                ci.WorkEmail = _PerPay.InetEmailWork
                .ResidentialAddress = ci

                Dim phone As New TELTANORDataStructures.PHONEINFO
                phone.Number = New TELTANORDataStructures.PHONENUMBER()
                phone.Number.AreaCode = GetFixedLengthString(_PerPay.AreaCode, 3, "0"c, True)

                ' A phone number of 0 becomes an empty string, and any other value becomes 7
                ' characters with '0' fill. IIf evaluates both branches, so GetFixedLengthString
                ' is called even for 0.
                phone.Number.Number = IIf(_PerPay.PhoneNo = 0, "", GetFixedLengthString(_PerPay.PhoneNo, 7, "0"c, True))
                ' A type that is blank or only spaces is stored as Nothing, not as the raw text.
                If String.IsNullOrEmpty(Trim(_PerPay.PhoneType)) Then
                    phone.PhoneType = Nothing
                Else
                    phone.PhoneType = _PerPay.PhoneType
                End If

                .HomePhone = phone
                .RestrictPhone = IIf(UCase(_PerPay.RestrictPhone) = "Y", True, False)

                phone = New TELTANORDataStructures.PHONEINFO
                phone.Number = New TELTANORDataStructures.PHONENUMBER()
                phone.Number.AreaCode = GetFixedLengthString(_PerPay.WorkAreaCode, 3, "0"c, True)
                phone.Number.Number = IIf(_PerPay.WorkPhoneNo = 0, "", GetFixedLengthString(_PerPay.WorkPhoneNo, 7, "0"c, True))
                phone.Number.Extension = _PerPay.WorkPhoneExt
                phone.PhoneType = _PerPay.WorkPhoneType
                .WorkPhone = phone

                phone = New TELTANORDataStructures.PHONEINFO
                phone.Number = New TELTANORDataStructures.PHONENUMBER()
                phone.Number.AreaCode = GetFixedLengthString(_PPEX.AddtlAreaCode, 3, "0"c, True)
                phone.Number.Number = IIf(_PPEX.AddtlPhoneNo = 0, "", GetFixedLengthString(_PPEX.AddtlPhoneNo, 7, "0"c, True))
                phone.PhoneType = _PPEX.Rffu
                .OtherPhone = phone

                ' StateMail matches the perpay mailing address, and StateResi matches the PPEx
                ' residential address.
                .StateMail = _PerPay.State
                .StateResi = _PPEX.State


                .HireDate = _PerPay.HireDate
                .RehireDate = _PerPay.RehireDate
                .OrigDate = _PerPay.OrigHireDate
                .DOB = _PerPay.BirthDate
                .LongBaseDate = _PerPay.LongBaseDate
                .AnnBaseDate = _PerPay.AnnBaseDate

                ' tbIndex stays -1 when no immunization code is "TB", so TBExDate is then left
                ' empty. ImmuDates is indexed by the same position as ImmunizeCodes.
                Dim tbIndex As Integer = -1
                ' Entries that are Nothing are skipped. Codes are trimmed and uppercased, so " tb"
                ' also matches, and the first match ends the search.
                For IDX As Integer = LBound(_PEmerData.ImmunizeCodes) To UBound(_PEmerData.ImmunizeCodes)
                    If Not _PEmerData.ImmunizeCodes(IDX) Is Nothing Then
                        If Trim(UCase(_PEmerData.ImmunizeCodes(IDX))) = "TB" Then
                            tbIndex = IDX
                            Exit For
                        End If
                    End If
                Next

                .TerminationReason = _PerPay.TrNo
                .TerminationDate = _PerPay.TermDate
                .OKtoPay = _PerPay.OkToPay
                .ElligibleForRehire = _PerPay.EligibleForRehire
                .SEIDFlag = _PerPay.SeidFlag
                .SEID = _PerPay.Seid
                If tbIndex >= 0 Then
                    ' The date at the same index as the matched code becomes TBExDate.
                    .TBExDate = _PEmerData.ImmuDates(tbIndex)
                Else
                    .TBExDate = Nothing
                End If
                .EVDueDate = _PerPay.EvalDueDate
                .FingerPrintDate = _PerPay.FingerprintDate
                .FingerPrintFlag = _PerPay.FingerprintFlag
                .SeniorityDate = _PerPay.SenDate
                .PSeniorityDate = _PerPay.PrevSenDate
                .MiscDate = _PerPay.MiscDate

                .Group = _PerPay.Group
                .Gender = HPSexToGenderInfo(_PerPay.Sex)
                .I9_1 = _PerPay.I9BStat
                .I9_2 = _PerPay.I9CStat
                .BargainingUnit = _PerPay.BuNo
                .Ethnicity = _PerPay.Ethnic
                .RaceEthnic = _PerPay.RaceEthnic
                .Race = _PerPay.Race
                .HispanicLatino = HPYesNoToBoolean(_PerPay.HispanicLatino)
                .ReportCode = _PerPay.RcNo
                ' Reads positions 0 to 2 of LcLangCode, so that array must have at least three
                ' elements.
                .Lang_1 = _PPEX.LcLangCode(0)
                .Lang_2 = _PPEX.LcLangCode(1)
                .Lang_3 = _PPEX.LcLangCode(2)
                .Citizenship = _PPEX.CitCountry
                .Disabled = HPYesNoToBoolean(_PerPay.Handicapped)
                .Fringe = HPYesNoToBoolean(_PerPay.Fringe)
                .Veteran = HPYesNoToBoolean(_PerPay.Veteran)
                ' NoDependents is converted through SafeString2Integer instead of a direct cast.
                .NoOfDependants = SafeString2Integer(_PerPay.NoDependents)
                .Loyalty = HPYesNoToBoolean(_PerPay.LoyaltyOath)
                .HasNameHistory = bHasNameHistory
                ' The parsed records themselves are also attached, so callers can reach fields
                ' that are not mapped above.
                .PPPerpayData = _PerPay
                .PPEXData = _PPEX
                .PEmerData = _PEmerData
            End With

            EntryPoint._mainForm.DisplayStatus("Completed processing. Returning to caller")
            If Not SuppressProgressForEmpData Then
                ShowProgress(ApplicationFriendlyName, "Processing complete. Returning to caller..", 95, True, False, 0)
            End If
            ' _IsProcessing is cleared only after _GetEmployeeResult is fully populated.
            _IsProcessing = False
        End If
    End Sub


    ''' <summary>
    ''' Orders EMP_DATA entries by the text getDisplayedName returns for each one.
    ''' </summary>
    Friend Class EmployeeSorterByName
        Implements IComparer(Of EMP_DATA)

        Function Compare(x As EMP_DATA, y As EMP_DATA) As Integer Implements IComparer(Of EMP_DATA).Compare
            Dim s1, s2 As String
            s1 = getDisplayedName(x)
            s2 = getDisplayedName(y)
            ' String.Compare with no options compares case-sensitively under the current culture.
            Return String.Compare(s1, s2)
        End Function
    End Class

    ''' <summary>
    ''' Two employees are equal when their DI0SSNKey values match; any object that is not an
    ''' Employee is unequal.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Return TypeOf obj Is Employee _
            AndAlso CType(obj, Employee).DI0SSNKey = DI0SSNKey
    End Function

    ''' <summary>
    ''' Orders by DI0SSNKey alone and ignores the instance it is called on; an equal key returns 0,
    ''' which matches Equals.
    ''' </summary>
    Function Compare(x As Employee, y As Employee) As Integer Implements IComparer(Of Employee).Compare
        If x.DI0SSNKey < y.DI0SSNKey Then
            Return -1
        ElseIf x.DI0SSNKey = y.DI0SSNKey Then
            Return 0
        Else
            Return 1
        End If
    End Function


    Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone makes a shallow copy, so reference-type fields are shared between the
        ' original and the clone.
        Return MemberwiseClone()
    End Function

    Public Shared Operator =(ByVal emp1 As Employee, ByVal emp2 As Employee) As Boolean
        ' "Is Nothing" is used instead of "=" so the check does not call this operator again.
        ' Because either operand being Nothing returns False, two Nothing values are not equal
        ' here.
        If emp1 Is Nothing Then Return False
        If emp2 Is Nothing Then Return False
        Return emp1.DI0SSNKey = emp2.DI0SSNKey
    End Operator

    Public Shared Operator <>(ByVal emp1 As Employee, ByVal emp2 As Employee) As Boolean
        ' Defined as the negation of "=", so two Nothing operands give True.
        Return Not (emp1 = emp2)
    End Operator

End Class
