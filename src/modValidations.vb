' Validates form input and reports problems through a status bar label, and fetches account-class
' validation results from the server. The four Check functions return True when the value fails.
' On failure they write a message to the label, beep and set the shared booError flag, so callers
' test for True to stop. GetAccountClassValidationInfo turns an event-driven socket exchange into
' a blocking call. It attaches ProcessGetAccountClassValidationInfo and HandleTimeout to _SCB,
' sends a fixed-width request built by AccountClassValidationInfoRequestBuffer, and loops until
' either handler clears _IsProcessing. Reply records are parsed into AccountClassValidationInfo
' objects kept in module fields, so only one such request can be in flight at a time.
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.ConstantsAndStructures

Module modValidations
    ''' <summary>
    ''' Cleared only by ProcessGetAccountClassValidationInfo (status 03 or 04) or by HandleTimeout;
    ''' GetAccountClassValidationInfo keeps pumping messages until it is False.
    ''' </summary>
    Private _IsProcessing As Boolean = False
    ''' <summary>
    ''' Written by the receive handler and read back after the wait; stays Nothing when the server
    ''' ends without records or the request times out.
    ''' </summary>
    Public _getAccountClassValidationInfoResult() As AccountClassValidationInfo
    Public _getAccountClassValidationInfoErr As String

    Friend SettingsDPTRptTitle As String

    ''' <summary>
    ''' Returns True on failure. A min or Max of 0 disables that bound, so min=1, Max=0 rejects "0"
    ''' but accepts "500". The Positive test uses CLng, which rounds, so "-0.4" becomes 0 and
    ''' passes.
    ''' </summary>
    Friend Function CheckNumeric(ByRef sbr As ToolStripStatusLabel, ByRef Value As String, Optional ByRef min As Decimal = 0, Optional ByRef Max As Decimal = 0, Optional ByRef Positive As Boolean = False) As Boolean
        CheckNumeric = False

        If Not IsNumeric(Value) Then
            StatusBarSetMSG(sbr, "Invalid Value for Field")
            Beep()
            CheckNumeric = True
            booError = True
            Exit Function
        End If

        If Trim(Value) = "" Then
            StatusBarSetMSG(sbr, "This is a Required Field")
            Beep()
            CheckNumeric = True
            booError = True
            Exit Function
        End If

        ' Each bound applies only when non-zero; with min=10 and Max=99, both "5" and "150" are
        ' rejected and the range is reported.
        If (CDec(Value) < min And min <> 0) Or (CDec(Value) > Max And Max <> 0) Then
            StatusBarSetMSG(sbr, "Value Must be Between " & min & " and " & Max)
            Beep()
            CheckNumeric = True
            booError = True
            Exit Function
        End If

        If Positive And CLng(Value) < 0 Then
            StatusBarSetMSG(sbr, "Value Must be a Postive Number")
            Beep()
            CheckNumeric = True
            booError = True
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Returns True at the first character outside 0-9, so "12a" fails on its third character and
    ''' signs or decimal points fail too. An empty string passes because the loop never runs.
    ''' </summary>
    Friend Function CheckCharsNumeric(ByRef sbr As ToolStripStatusLabel, ByRef Value As String) As Boolean
        '   check for numeric values only
        '   right now only picks up characters 1,2,3,4,5,6,7,8,9,0
        Dim count As Integer
        CheckCharsNumeric = False
        For count = 1 To Len(Value)
            If Mid(Value, count, 1) < "0" Or Mid(Value, count, 1) > "9" Then
                StatusBarSetMSG(sbr, "Invalid characters in field")
                Beep()
                CheckCharsNumeric = True
                booError = True
                Exit For
            End If
        Next

    End Function
    ''' <summary>
    ''' Returns True when Value is empty or only spaces; a non-blank strMsg replaces the default
    ''' message.
    ''' </summary>
    Friend Function CheckMandatory(ByRef sbr As ToolStripStatusLabel, ByRef Value As String, Optional ByRef strMsg As String = "") As Boolean
        '   checks for a null value
        CheckMandatory = False
        If Trim(Value) = "" Then
            If Trim(strMsg) <> "" Then
                StatusBarSetMSG(sbr, strMsg)
            Else
                StatusBarSetMSG(sbr, "This is a Required Field")
            End If
            Beep()
            CheckMandatory = True
            booError = True
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Checks exactly length positions, not the length of Value. When Value is shorter, Mid returns
    ''' "" for the missing positions, which falls in none of the ranges, so length=4 with "AB1"
    ''' fails. Characters past length are never checked.
    ''' </summary>
    Friend Function CheckAlphaNumeric(ByRef sbr As ToolStripStatusLabel, ByRef Value As String, ByRef length As Integer, Optional ByRef strMsg As String = "") As Boolean
        ' looks like I got ascii characters for zero and nine backwards so I switched them
        ' around to make more sense as far as a logical progression is concerned
        Dim count As Integer
        Dim StrCheck As String
        CheckAlphaNumeric = False
        For count = 1 To length
            StrCheck = Mid(Value, count, 1)
            If Not (StrCheck >= "0" And StrCheck <= "9") And Not (StrCheck >= "A" And StrCheck <= "Z") And Not (StrCheck >= "a" And StrCheck <= "z") Then
                CheckAlphaNumeric = True
                If Trim(strMsg) <> "" Then
                    StatusBarSetMSG(sbr, strMsg)
                Else
                    StatusBarSetMSG(sbr, "This field must be alphanumeric")
                End If
                Beep()
                booError = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Removes every occurrence, so StripChar("1-2-3", "-") gives "123". Each piece compared is a
    ''' single character, so a strChar of two or more characters never matches and the input comes
    ''' back unchanged.
    ''' </summary>
    Friend Function StripChar(ByRef strIn As String, ByRef strChar As String) As String
        '** Strip a single character from a string
        Dim strOutput As String

        strOutput = ""

        Dim count As Integer = 1
        For count = 1 To Len(strIn)
            If Mid(strIn, count, 1) <> strChar Then
                strOutput += Mid(strIn, count, 1)
            End If
        Next

        StripChar = strOutput
    End Function
    ''' <summary>
    ''' Tag keeps a copy of the message so StatusBarGetOption can still return it once Text is
    ''' blanked. Any exception while setting the label goes to Debugger.Break and is not rethrown.
    ''' </summary>
    Friend Sub StatusBarSetMSG(ByRef sbr As ToolStripStatusLabel, ByVal msgin As String)
        Try
            sbr.Text = msgin
            sbr.Tag = msgin
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub
    Friend Sub StatusBarSetUserSec(ByRef sbrStatusBar As ToolStripStatusLabel, ByRef StrMsgIn As String)
        '   store message in the status bar.
        sbrStatusBar.Text = StrMsgIn
        sbrStatusBar.Tag = StrMsgIn
    End Sub
    Friend Sub StatusBarClearMsg(ByRef sbrStatusBar As ToolStripStatusLabel)
        '   clear status bar message
        sbrStatusBar.Text = ""
        sbrStatusBar.Tag = ""
    End Sub
    Friend Sub StatusBarClearUserSec(ByRef sbrStatusBar As ToolStripStatusLabel)
        '   clear status bar message
        sbrStatusBar.Text = ""
        sbrStatusBar.Tag = ""
    End Sub
    ''' <summary>
    ''' Returns the label's Text, or its Tag when Text is blank or only spaces, so a value stored
    ''' through StatusBarSetMSG or StatusBarSetUserSec is still found after Text alone is cleared.
    ''' </summary>
    Friend Function StatusBarGetOption(ByRef sbrStatusBar As ToolStripStatusLabel) As String
        StatusBarGetOption = ""
        Dim iOption As Integer
        Integer.TryParse(CStr(sbrStatusBar.Tag), iOption)
        With sbrStatusBar
            If BlankStringValue(.Text) Then
                StatusBarGetOption = CStr(.Tag)
            Else
                StatusBarGetOption = .Text
            End If
        End With
    End Function
    ''' <summary>
    ''' Only trailing spaces are trimmed, so "  x" is not blank while "   " is. Nothing counts as
    ''' blank because RTrim turns it into an empty string.
    ''' </summary>
    Friend Function BlankStringValue(ByVal strValue As String) As Boolean
        Dim strTempValue As String
        BlankStringValue = False
        strTempValue = RTrim(strValue)
        If Len(strTempValue) < 1 Then
            BlankStringValue = True
        End If
    End Function
    ''' <summary>
    ''' Returns False when the district-year key is absent from dctDistrict or, outside PseudoMode,
    ''' when AcctClass length differs from the district's AcctclassLen. Messages name the line when
    ''' lngLineNo is non-zero, and the length message overwrites the district message when both
    ''' fail.
    ''' </summary>
    Public Function ValidateAccount(ByRef sbin As ToolStripStatusLabel, ByRef lngcurdist As String, ByRef lngcuryear As String, _
                                    ByRef AcctClass As String, Optional ByRef PseudoMode As Boolean = False, Optional ByRef DisplayError As Boolean = True, _
                                    Optional ByRef lngLineNo As Integer = 0) As Boolean
        Dim strAccount As String
        Dim strError As String

        strError = ""
        ValidateAccount = True

        StatusBarClearMsg(sbin)

        Dim strLineErrMsg As String
        If lngLineNo <> 0 Then
            strLineErrMsg = " - See Line Number " & lngLineNo
        Else
            strLineErrMsg = ""
        End If

        Dim rswork As New DISTRICT

        ' The arguments are strings, so the numeric format has no effect and the key is the two
        ' values joined as given: "03" and "24" give "0324".
        strAccount = String.Format("{0:00}", lngcurdist) & String.Format("{0:00}", lngcuryear)

        If dctDistrict.ContainsKey(strAccount) Then
            Dim newMF As IMasterfileRetriever = dctDistrict.Item(strAccount)
            rswork = DirectCast(newMF, DISTRICT)
        Else
            StatusBarSetMSG(sbin, "Account not on file: District Year error has occured")
            ValidateAccount = False
        End If

        ' This check still runs when the district was not found, in that case against the newly
        ' constructed DISTRICT rather than one from the dictionary.
        If Not PseudoMode Then
            If Len(AcctClass) <> rswork.AcctclassLen Then
                StatusBarSetMSG(sbin, "Account Class does not contain enough characters" & strLineErrMsg)
                ValidateAccount = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Depends on module state set elsewhere (booServerResponse, booValidAcctClass, strRetAcct).
    ''' The numeric codes are returned as the strings "-1" when booValidAcctClass is False and "-2"
    ''' when ServerResponse reports no reply.
    ''' </summary>
    Public Function GetAccountByPseudo(ByRef strAccountIn As String, ByRef strDist As String) As String
        booServerResponse = False
        If ServerResponse(booServerResponse) Then
            'If the account forced numeric then assume pseudo and accout are same and not used and return the same account
            If booValidAcctClass Then
                GetAccountByPseudo = strRetAcct
            Else
                GetAccountByPseudo = -1
            End If
        Else
            GetAccountByPseudo = -2
        End If
    End Function
    ''' <summary>
    ''' Blocks the caller while still processing window messages: handlers are attached, the request
    ''' is sent, and Application.DoEvents runs until a handler clears _IsProcessing. Because results
    ''' pass through module fields, a second call started from an event pumped during the wait would
    ''' share and overwrite that state. Returns Nothing on timeout or end of data; opErrInfo gets
    ''' the server's text only in the end-of-data case.
    ''' </summary>
    Public Function GetAccountClassValidationInfo(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As AccountClassValidationInfoRequestBuffer, ByRef opErrInfo As String) As AccountClassValidationInfo()
        Dim theSendBuffer As String = parms.ToString()

        'Setup to read the result

        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        ' Records are cached in _SCB so the handler can read them all at once from _SCB.Records;
        ' the reset drops any left from an earlier request.
        _SCB.ResetRecords()

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetAccountClassValidationInfo
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' Shared outputs are cleared before sending so a result from a previous call cannot be
        ' returned.
        _IsProcessing = True
        _getAccountClassValidationInfoResult = Nothing
        _getAccountClassValidationInfoErr = Nothing

        'Send off the request to the server
        SearchSocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        ' Command "15" with option "01" is the only reply ProcessGetAccountClassValidationInfo
        ' acts on; any other reply leaves the wait running until the timeout.
        SearchSocket.SendCommand(New TELTANORDataStructures.ServerCommandInfo(SearchSocket.TaskInfo, "15", "01", "00", "N", theSendBuffer))

        While _IsProcessing
            Application.DoEvents()
        End While

        ' A handler has normally detached itself already; removing again makes sure neither stays
        ' attached for the next request.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetAccountClassValidationInfo
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        opErrInfo = _getAccountClassValidationInfoErr
        Return _getAccountClassValidationInfoResult
    End Function
    ''' <summary>
    ''' Only status "03" (records) and "04" (end of data) end the wait. Any other status asserts in
    ''' debug builds and leaves _IsProcessing True, so the caller keeps waiting for another message
    ''' or the timeout. Messages for other commands or options are ignored.
    ''' </summary>
    Public Sub ProcessGetAccountClassValidationInfo(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim rs As Integer = CInt(MH.strRec_Size)
        Dim nr As Integer = CInt(MH.strNum_Recs)

        Dim unstrung() As String = Nothing
        Select Case MH.strCmd

            Case "15"
                Select Case MH.strOption
                    Case "01"   'success
                        Select Case MH.strStatus
                            Case "03"   'record returned
                                'Stop the processing
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetAccountClassValidationInfo
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                                unstrung = _SCB.Records
                                ' SplitRecords cuts the cached data into pieces of rs characters,
                                ' one per record; with no records the result stays Nothing.
                                If nr >= 1 Then
                                    _getAccountClassValidationInfoResult = AccountClassValidationInfo.FromStringArray(SplitRecords(unstrung, rs))
                                End If

                                ' Cleared only after the result is stored, so the waiting loop
                                ' never returns before it is ready.
                                _IsProcessing = False

                            Case "04"   'end of data
                                'Stop the processing
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetAccountClassValidationInfo
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                                ' On end of data strInfo becomes the text returned through
                                ' opErrInfo, and the result stays Nothing.
                                _getAccountClassValidationInfoErr = strInfo
                                _IsProcessing = False
                            Case Else
                                Debug.Assert(False)
                        End Select

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Ends the wait with neither a result nor error text, after detaching both handlers and
    ''' closing the progress display unless Employee.SuppressProgressForEmpData is set.
    ''' </summary>
    Public Sub HandleTimeout(ByVal sender As Object)
        '************************************************************************
        'Subroutine Handles the server time out
        ' i.e. prevents hanging and crashing when the server is too slow
        ' and does not respond to know commands issued

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetAccountClassValidationInfo
        Catch ex As Exception

        End Try

        Try
            If Not Employee.SuppressProgressForEmpData Then
                TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
            End If
        Catch ex As Exception

        End Try

        _IsProcessing = False
    End Sub
    ''' <summary>
    ''' Serializes a request as one fixed-width string: district (2), fiscal year (2), class count
    ''' (3), an 80-character security block, a 1-character edit flag and 49 reserved spaces, then 46
    ''' characters per account class. For three classes that is 137 + 3 × 46 = 275 characters.
    ''' </summary>
    Friend Class AccountClassValidationInfoRequestBuffer
        ''' <summary>
        ''' Sets only the StringBuilder's starting capacity; the builder grows if the request is
        ''' longer.
        ''' </summary>
        Private Shared ReadOnly BUFFERSIZE As Integer = 4637
        Private _diNo As String
        Private _FY As String
        Private _noOfAccountClasses As Integer = 0
        Private _FI0002SecurityParms As String = Space(80)
        Private _EditFuObj As String = Space(1)
        Private _RFU As String = Space(49)
        Private _acctClassNumbers() As String
        ''' <summary>
        ''' Private so every instance must be built with district, year and class list.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' The count comes from the array length, so Nothing gives 0. The edit flag is padded to at
        ''' least one character, but a longer value is kept whole and widens the header.
        ''' </summary>
        Public Sub New(ByVal theDist As String, ByVal theFY As String, ByVal acctClasses() As String, Optional theEditFuObj As String = " ")
            _diNo = theDist
            _FY = theFY
            _acctClassNumbers = acctClasses

            If acctClasses IsNot Nothing Then
                _noOfAccountClasses = acctClasses.Length
            End If

            _EditFuObj = theEditFuObj.PadRight(1, " "c)

        End Sub

        Public Overrides Function ToString() As String
            Dim results As New System.Text.StringBuilder(BUFFERSIZE)
            With results
                .Append(CoreRoutines.GetFixedLengthString(_diNo, 2, "0"c, False))
                .Append(CoreRoutines.GetFixedLengthString(_FY, 2, "0"c, False))
                .Append(CoreRoutines.GetFixedLengthString(_noOfAccountClasses.ToString(), 3, "0"c, False))
                .Append(_FI0002SecurityParms)
                .Append(_EditFuObj)
                .Append(_RFU)
                If _acctClassNumbers IsNot Nothing Then
                    For Each acctClassNumber As String In _acctClassNumbers
                        .Append(CoreRoutines.GetFixedLengthString(acctClassNumber, 46, " "c, True))
                    Next
                Else
                    ' With no class array a single blank 46-character slot is still sent, while
                    ' the count field is built from 0.
                    .Append(Space(46))
                End If
            End With
            Return results.ToString()
        End Function

        Public ReadOnly Property AcctClassNumbers() As String()
            Get
                Return _acctClassNumbers
            End Get
        End Property
        Public ReadOnly Property DiNo() As String
            Get
                Return _diNo
            End Get
        End Property
        Public ReadOnly Property FI0002SecurityParms() As String
            Get
                Return _FI0002SecurityParms
            End Get
        End Property
        Public ReadOnly Property EditFuObj() As String
            Get
                Return _EditFuObj
            End Get
        End Property
        Public ReadOnly Property FY() As String
            Get
                Return _FY
            End Get
        End Property
        Public ReadOnly Property NoOfAccountClasses() As Integer
            Get
                Return _noOfAccountClasses
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One 120-character reply record: class number (46), error code (4), error text (50) and 20
    ''' reserved characters.
    ''' </summary>
    Friend Class AccountClassValidationInfo
        Private Shared ReadOnly BUFFERSIZE As Integer = 120
        Private _accountClassNumber As String
        Private _errCode As String
        Private _errText As String
        Private _RFU As String = Space(20)
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Override toString to make beautiful string
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String
            ' Number and code are trimmed but ErrText keeps its padding up to 50 characters; an
            ' object built from a blank record has Nothing fields here.
            Return AccountClassNumber.Trim() & " - " & ErrText & " (Err Code: " & ErrCode.Trim() & ")"
        End Function
        ''' <summary>
        ''' Builds object from a string 
        ''' </summary>
        ''' <param name="theString">string to convert to object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function FromString(ByVal theString As String) As AccountClassValidationInfo
            ' A blank string, or one shorter than 120 characters, yields an object whose fields
            ' are all Nothing.
            Dim results As New AccountClassValidationInfo
            If String.IsNullOrEmpty(theString.Trim()) Then
                Return results
            End If
            If theString.Length < BUFFERSIZE Then Return results
            results._accountClassNumber = theString.Substring(0, 46)
            results._errCode = theString.Substring(46, 4)
            results._errText = theString.Substring(50, 50)
            Return results
        End Function
        ''' <summary>
        ''' Keeps input order with one object per string; Nothing in gives Nothing out.
        ''' </summary>
        Public Shared Function FromStringArray(ByVal theStringArray() As String) As AccountClassValidationInfo()
            If theStringArray Is Nothing Then Return Nothing
            Dim results(UBound(theStringArray)) As AccountClassValidationInfo
            Dim idx As Integer
            For idx = 0 To UBound(theStringArray)
                results(idx) = FromString(theStringArray(idx))
            Next
            Return results
        End Function
        Public ReadOnly Property AccountClassNumber() As String
            Get
                Return _accountClassNumber
            End Get
        End Property
        Public ReadOnly Property ErrCode() As String
            Get
                Return _errCode
            End Get
        End Property
        Public ReadOnly Property ErrText() As String
            Get
                Return _errText
            End Get
        End Property

    End Class
End Module
