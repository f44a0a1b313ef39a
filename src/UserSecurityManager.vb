' Holds per-user security settings as shared, read-only values, grouped in nested classes of
' UserSecurityManager. Each setting arrives as a fixed-width string from ProcessRequestForUSERSEC
' and is decoded by character position. The classes with a Shared Sub New fetch and parse their
' string there, so the fetch happens once, on first use of the class; after that the values do not
' change. Most parsers swallow exceptions and leave defaults in place. USERSEC_PP02SK also loads
' code lists into DataTables, and its IsCodeIncluded method checks a code against them.
Imports SELVEVEL.Constants
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass

Partial Public NotInheritable Class UserSecurityManager

    Partial Public Class USERSEC_PDIxxx

        ''' <summary>
        ''' Decodes positions 1 to 5 of str into an access, visible and multi-district flag per
        ''' area, storing them in the shared fields. For example, "2133 " gives Deductions access
        ''' and visible; Payline neither; Substitute and Timesheet all three flags; ACAClass access
        ''' and visible but not multi-district.
        ''' </summary>
        Private Shared Sub FromString(str As String)
            ' A null or all-blank string leaves every flag at its Boolean default of False, even
            ' though a blank in positions 3 to 5 would otherwise grant access.
            If String.IsNullOrEmpty(Trim(str)) Then
                ' If string is not of proper length then don't attempt to parse it.
                Return
            End If

            Try
                ' In each area, "2" or "3" grants access, only "1" hides the area, and only "3"
                ' sets multi-district. A string shorter than a given position yields "" there from
                ' Mid, so that area gets no access and no multi-district, but stays visible.
                If Mid(str, 1, 1) = "2" Or Mid(str, 1, 1) = "3" Then holdDeductionsAccess = True Else holdDeductionsAccess = False
                If Mid(str, 1, 1) = "1" Then holdDeductionsVisable = False Else holdDeductionsVisable = True
                If Mid(str, 1, 1) = "3" Then holdDeductionsMultDist = True Else holdDeductionsMultDist = False

                If Mid(str, 2, 1) = "2" Or Mid(str, 2, 1) = "3" Then holdPaylineAccess = True Else holdPaylineAccess = False
                If Mid(str, 2, 1) = "1" Then holdPaylineVisable = False Else holdPaylineVisable = True
                If Mid(str, 2, 1) = "3" Then holdPaylineMultDist = True Else holdPaylineMultDist = False

                ' For positions 3 to 5 a blank also grants access. This differs from positions 1
                ' and 2, where a blank does not.
                If Mid(str, 3, 1) = " " Or Mid(str, 3, 1) = "2" Or Mid(str, 3, 1) = "3" Then holdSubstituteAccess = True Else holdSubstituteAccess = False
                If Mid(str, 3, 1) = "1" Then holdSubstituteVisable = False Else holdSubstituteVisable = True
                If Mid(str, 3, 1) = "3" Then holdSubstituteMultDist = True Else holdSubstituteMultDist = False

                If Mid(str, 4, 1) = " " Or Mid(str, 4, 1) = "2" Or Mid(str, 4, 1) = "3" Then holdTimesheetAccess = True Else holdTimesheetAccess = False
                If Mid(str, 4, 1) = "1" Then holdTimesheetVisable = False Else holdTimesheetVisable = True
                If Mid(str, 4, 1) = "3" Then holdTimesheetMultDist = True Else holdTimesheetMultDist = False

                If Mid(str, 5, 1) = " " Or Mid(str, 5, 1) = "2" Or Mid(str, 5, 1) = "3" Then holdACAClassAccess = True Else holdACAClassAccess = False
                If Mid(str, 5, 1) = "1" Then holdACAClassVisable = False Else holdACAClassVisable = True
                If Mid(str, 5, 1) = "3" Then holdACAClassMultDist = True Else holdACAClassMultDist = False
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
        End Sub

#Region "Property Buffers"
        ''' <summary>
        ''' Exposes the raw string last stored in holdBuffer. Only code inside this class can assign
        ''' it.
        ''' </summary>
        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(value As String)
                holdBuffer = value
            End Set
        End Property
#End Region

#Region "Fields"
        ''' <summary>
        ''' Nothing here gives these fields initial values, so every flag starts False until
        ''' FromString sets it.
        ''' </summary>
        Private Shared holdBuffer As String
        Private Shared holdDeductionsAccess As Boolean
        Private Shared holdDeductionsVisable As Boolean
        Private Shared holdDeductionsMultDist As Boolean
        Private Shared holdPaylineAccess As Boolean
        Private Shared holdPaylineVisable As Boolean
        Private Shared holdPaylineMultDist As Boolean
        Private Shared holdSubstituteAccess As Boolean
        Private Shared holdSubstituteVisable As Boolean
        Private Shared holdSubstituteMultDist As Boolean
        Private Shared holdTimesheetAccess As Boolean
        Private Shared holdTimesheetVisable As Boolean
        Private Shared holdTimesheetMultDist As Boolean
        Private Shared holdACAClassAccess As Boolean
        Private Shared holdACAClassVisable As Boolean
        Private Shared holdACAClassMultDist As Boolean
#End Region

#Region "Properties"

        Public Shared ReadOnly Property CanAccessDeductions As Boolean
            Get
                Return holdDeductionsAccess
            End Get
        End Property
        Public Shared ReadOnly Property DeductionsVisable As Boolean
            Get
                Return holdDeductionsVisable
            End Get
        End Property
        Public Shared ReadOnly Property DeductionsMutliDistrict As Boolean
            Get
                Return holdDeductionsMultDist
            End Get
        End Property
        Public Shared ReadOnly Property CanAccessPayline As Boolean
            Get
                Return holdPaylineAccess
            End Get
        End Property
        Public Shared ReadOnly Property PaylineVisable As Boolean
            Get
                Return holdPaylineVisable
            End Get
        End Property
        Public Shared ReadOnly Property PaylineMutliDistrict As Boolean
            Get
                Return holdPaylineMultDist
            End Get
        End Property

        Public Shared ReadOnly Property CanAccessSubstitute As Boolean
            Get
                Return holdSubstituteAccess
            End Get
        End Property
        Public Shared ReadOnly Property SubstituteVisable As Boolean
            Get
                Return holdSubstituteVisable
            End Get
        End Property
        Public Shared ReadOnly Property SubstituteMutliDistrict As Boolean
            Get
                Return holdSubstituteMultDist
            End Get
        End Property

        Public Shared ReadOnly Property CanAccessTimesheet As Boolean
            Get
                Return holdTimesheetAccess
            End Get
        End Property
        Public Shared ReadOnly Property TimesheetVisable As Boolean
            Get
                Return holdTimesheetVisable
            End Get
        End Property
        Public Shared ReadOnly Property TimesheetMutliDistrict As Boolean
            Get
                Return holdTimesheetMultDist
            End Get
        End Property

        Public Shared ReadOnly Property CanAccessACAClass As Boolean
            Get
                Return holdACAClassAccess
            End Get
        End Property
        Public Shared ReadOnly Property ACAClassVisable As Boolean
            Get
                Return holdACAClassVisable
            End Get
        End Property
        Public Shared ReadOnly Property ACAClassMutliDistrict As Boolean
            Get
                Return holdACAClassMultDist
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Decodes the Degree permission from position 1 of this user's EDI settings string. The
    ''' private constructor stops instances, so callers reach everything through the shared members.
    ''' </summary>
    Public Class USERSEC_EDIxxx
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Field initializers run before this body, so if both fetches come back blank, the
        ''' defaults remain: no access, visible, not multi-district.
        ''' </summary>
        Shared Sub New()
            ' The request key is "EDI" plus UserDiNo left-padded with zeros to three characters.
            ' For example, "7" becomes "EDI007", while "1234" stays "EDI1234" because PadLeft
            ' never truncates. The reply is right-padded to 60 characters.
            holdBuffer = TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("EDI" & TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo.PadLeft(3, "0"c), 1, 70).PadRight(60, " "c)
            ' A blank reply for this user falls back to the shared "EDI000" settings.
            If holdBuffer.Trim = "" Then
                holdBuffer = TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("EDI000", 1, 70).PadRight(60, " "c)
            End If
            FromString(holdBuffer)
        End Sub

        Private Shared Sub FromString(str As String)
            If String.IsNullOrEmpty(Trim(str)) Then
                ' If string is not of proper length then don't attempt to parse it.
                Return
            End If

            Try
                ' Uses the same digit rules as the other permission strings. "2" or "3" grants
                ' access, only "1" hides, and only "3" sets multi-district.
                If Mid(str, 1, 1) = "2" Or Mid(str, 1, 1) = "3" Then holdDegreeAccess = True Else holdDegreeAccess = False
                If Mid(str, 1, 1) = "1" Then holdDegreeVisable = False Else holdDegreeVisable = True
                If Mid(str, 1, 1) = "3" Then holdDegreeMultDist = True Else holdDegreeMultDist = False

            Catch ex As Exception
                ' Eat any exceptions.
            End Try
        End Sub

#Region "Property Buffers"
        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(value As String)
                holdBuffer = value
            End Set
        End Property
#End Region

#Region "Fields"
        Private Shared holdBuffer As String = Nothing
        Private Shared holdDegreeAccess As Boolean = False
        ''' <summary>
        ''' The default is visible, unlike the other two flags, so a blank buffer hides nothing.
        ''' </summary>
        Private Shared holdDegreeVisable As Boolean = True
        Private Shared holdDegreeMultDist As Boolean = False


#End Region

#Region "Properties"

        Public Shared ReadOnly Property CanAccessDegree As Boolean
            Get
                Return holdDegreeAccess
            End Get
        End Property
        Public Shared ReadOnly Property DegreeVisable As Boolean
            Get
                Return holdDegreeVisable
            End Get
        End Property
        Public Shared ReadOnly Property DegreeMutliDistrict As Boolean
            Get
                Return holdDegreeMultDist
            End Get
        End Property

#End Region

    End Class
    ''' <summary>
    ''' Loads restriction switches and six code lists for the current user. IsCodeIncluded is an
    ''' instance method, but it reads shared state, so every instance sees the same lists.
    ''' </summary>
    Public Class USERSEC_PP02SK

        Public Sub New()

        End Sub
        ''' <summary>
        ''' The "Code" column must be added before the Clone calls, because Clone copies the schema
        ''' (including the table name) but no rows. That way every list table gets the same single
        ''' column.
        ''' </summary>
        Shared Sub New()
            With _LeaveGroup
                .Columns.Add("Code")
                _PayCodes = .Clone
                _ReportCodes = .Clone
                _EmployeeTypes = .Clone
                _BargUnits = .Clone
                _WorkLocations = .Clone
            End With
            ' The switches are parsed first. The lists are parsed regardless, but they are only
            ' consulted when _userestrictions is True.
            ParseSK(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("PP02SK", 1, 70))
            Parse(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("ABRXLG", 1, 70), _LeaveGroup)
            Parse(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("ABRXPC", 1, 70), _PayCodes)
            Parse(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("ABRXRC", 1, 70), _ReportCodes)
            Parse(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("ABRXET", 1, 70), _EmployeeTypes)
            Parse(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("ABRXBU", 1, 70), _BargUnits)
            ' Work location codes are 4 characters wide and use slots 0 to 10. All other lists use
            ' 2-character codes in slots 0 to 19.
            Parse(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("ABRXWL", 1, 70), _WorkLocations, 4, 10)
        End Sub

#Region "Fields"
        Private Shared _userfieldinuse As Boolean
        Private Shared _userfieldlength As Integer
        ''' <summary>
        ''' The user field length is 0 when the PP02SK string is blank, and between 0 and 6
        ''' otherwise.
        ''' </summary>
        Public Shared ReadOnly Property userfieldinuse As Boolean
            Get
                Return _userfieldinuse
            End Get
        End Property
        Public Shared ReadOnly Property userfieldlength As Integer
            Get
                Return _userfieldlength
            End Get
        End Property
        Private Shared _userestrictions As Boolean
        ''' <summary>
        ''' True only when position 1 of the PP02SK string is "Y". When False, IsCodeIncluded
        ''' accepts every code.
        ''' </summary>
        Public Shared ReadOnly Property userestrictions As Boolean
            Get
                Return _userestrictions
            End Get
        End Property
        Private Shared _LeaveGroup As New DataTable("_LeaveGroup"), _PayCodes As New DataTable("_PayCodes"), _ReportCodes As New DataTable("_ReportCodes"), _EmployeeTypes As New DataTable("_EmployeeTypes"), _BargUnits As New DataTable("_BargUnits"), _WorkLocations As New DataTable("_WorkLocations")
        ''' <summary>
        ''' Each switch is only ever set to True, so with a single call from the shared constructor,
        ''' anything other than "Y" leaves it False. The return value is always "".
        ''' </summary>
        Private Shared Function ParseSK(ByVal usersec As String) As String
            If String.IsNullOrEmpty(Trim(usersec)) Then Return ""
            If Mid(usersec, 1, 1) = "Y" Then
                _userestrictions = True
            End If
            If Mid(usersec, 2, 1) = "Y" Then
                _userfieldinuse = True
            End If
            Try
                ' A digit above 6 is capped at 6, so "YY9" gives 6 and "YN4" gives 4. A missing or
                ' non-numeric third character also gives 6.
                If IsNumeric(Mid(usersec, 3, 1)) Then
                    If CInt(Mid(usersec, 3, 1)) > 6 Then _userfieldlength = 6 Else _userfieldlength = CInt(Mid(usersec, 3, 1))
                Else
                    _userfieldlength = 6
                End If
            Catch ex As Exception
            End Try
            Return ""
        End Function
        ''' <summary>
        ''' Cuts usersec into CodeNum + 1 consecutive slots of CodeLength characters. Slot i starts
        ''' at 1 + i * CodeLength. Each non-blank slot is added as a trimmed row, so "AB  CD" gives
        ''' rows "AB" and "CD".
        ''' </summary>
        Private Shared Function Parse(ByVal usersec As String, ByRef dtusersec As DataTable, Optional ByVal CodeLength As Integer = 2, Optional ByVal CodeNum As Integer = 19) As String
            If String.IsNullOrEmpty(Trim(usersec)) Then Return ""
            Try
                For i = 0 To CodeNum
                    ' Blank slots are skipped, and slots past the end of the string come back as
                    ' "" and are skipped too. Duplicates become separate rows. If an exception
                    ' occurs, rows added before it remain.
                    If Not String.IsNullOrEmpty(Trim(Mid(usersec, 1 + (i * CodeLength), CodeLength))) Then
                        Dim newrow As DataRow = dtusersec.NewRow
                        newrow("Code") = Mid(usersec, 1 + (i * CodeLength), CodeLength).Trim
                        dtusersec.Rows.Add(newrow)
                    End If
                Next
            Catch ex As Exception
            End Try
            Return ""
        End Function
        ''' <summary>
        ''' Returns True when restrictions are off, or when the list for type has no rows, since an
        ''' empty list means no limit for that category. Otherwise it returns whether the trimmed
        ''' code matches a stored code.
        ''' </summary>
        Public Function IsCodeIncluded(ByVal code As String, ByVal type As String) As Boolean
            If Not _userestrictions Then Return True
            Dim foundrows() As DataRow = {}
            Dim filter As String
            ' Doubling single quotes keeps a code such as "O'B" valid inside the quoted
            ' DataTable.Select filter.
            If code IsNot Nothing Then code = code.Replace("'", "''")
            Select Case type
                Case "LG"
                    If _LeaveGroup.Rows.Count = 0 Then Return True
                    ' Trim is called on code here, so code must not be Nothing once the matching
                    ' list has rows. Matching follows DataTable.Select, which by default ignores
                    ' case.
                    filter = "Code = '" & code.Trim & "'"
                    ' Only the leave-group lookup is guarded. If it throws, foundrows stays empty
                    ' and the result is False.
                    Try
                        foundrows = _LeaveGroup.Select(filter)
                    Catch ex As Exception

                    End Try
                Case "PC"
                    If _PayCodes.Rows.Count = 0 Then Return True
                    filter = "Code = '" & code.Trim & "'"
                    foundrows = _PayCodes.Select(filter)
                Case "RC"
                    If _ReportCodes.Rows.Count = 0 Then Return True
                    filter = "Code = '" & code.Trim & "'"
                    foundrows = _ReportCodes.Select(filter)
                Case "ET"
                    If _EmployeeTypes.Rows.Count = 0 Then Return True
                    filter = "Code = '" & code.Trim & "'"
                    foundrows = _EmployeeTypes.Select(filter)
                Case "BU"
                    If _BargUnits.Rows.Count = 0 Then Return True
                    filter = "Code = '" & code.Trim & "'"
                    foundrows = _BargUnits.Select(filter)
                Case "WL"
                    If _WorkLocations.Rows.Count = 0 Then Return True
                    filter = "Code = '" & code.Trim & "'"
                    foundrows = _WorkLocations.Select(filter)
            End Select
            ' A type outside the six listed leaves foundrows empty, so the answer is False
            ' whenever restrictions are on.
            If foundrows.Length < 1 Then Return False Else Return True
        End Function
#End Region


    End Class
    ''' <summary>
    ''' Exposes the first two characters of the PP02DE settings string as raw one-character strings.
    ''' </summary>
    Public Class USERSEC_PP02Degree

        Public Sub New()

        End Sub

        Shared Sub New()
            ParseSK(TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("PP02DE", 1, 70))
        End Sub

#Region "Fields"
        Private Shared _strAllowInservice As String = ""
        Private Shared _strAllowCollegeUnits As String = ""

#End Region

#Region "Properties"

        Public Shared ReadOnly Property strAllowInservice As String
            Get
                Return _strAllowInservice
            End Get
        End Property

        Public Shared ReadOnly Property strAllowCollegeUnits As String
            Get
                Return _strAllowCollegeUnits
            End Get
        End Property


#End Region

#Region "Parse and Load Current User Settings"
        Private Shared Function ParseSK(ByVal usersec As String) As String
            If String.IsNullOrEmpty(Trim(usersec)) Then Return ""

            ' A blank string leaves both values at "". A one-character string leaves the college
            ' units value at "", because Mid returns "" past the end.
            _strAllowInservice = Mid(usersec, 1, 1)
            _strAllowCollegeUnits = Mid(usersec, 2, 1)

            Return ""

        End Function

#End Region


    End Class
    ''' <summary>
    ''' Reads the display order and header names for up to six columns from the BMGDFH settings
    ''' string.
    ''' </summary>
    Public Class USERSEC_BMGDFH
#Region "Properties"
        Public Shared Property UsersecID As String = "BMGDFH"

        ''' <summary>
        ''' The constructor parses this value once, and assigning it afterwards does not re-run
        ''' FromString.
        ''' </summary>
        Public Shared Property Buffer As String = Nothing

        ''' <summary>
        ''' These defaults of 1 to 6 stay in place for any position that is blank or not a digit.
        ''' </summary>
        Public Shared Property Column1DisplayIndex As Integer = 1

        Public Shared Property Column2DisplayIndex As Integer = 2

        Public Shared Property Column3DisplayIndex As Integer = 3

        Public Shared Property Column4DisplayIndex As Integer = 4

        Public Shared Property Column5DisplayIndex As Integer = 5

        Public Shared Property Column6DisplayIndex As Integer = 6

        Public Shared Property Column1Name As String = ""

        Public Shared Property Column2Name As String = ""

        Public Shared Property Column3Name As String = ""

        Public Shared Property Column4Name As String = ""

        Public Shared Property Column5Name As String = ""

        Public Shared Property Column6Name As String = ""


#End Region

        Private Sub New()
        End Sub

        Shared Sub New()
            ' Padding to 60 characters means every name slot read by FromString lies within the
            ' string.
            Buffer = TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC(UsersecID, 1, 70).PadRight(60, " "c)
            FromString(Buffer)
        End Sub

        ''' <summary>
        ''' Positions 1 to 6 are single-digit display indexes, so a buffer starting "213456" gives
        ''' Column1DisplayIndex 2 and Column2DisplayIndex 1. Names are 8 characters each, starting
        ''' at 7, 16, 25, 34, 43 and 52, so one character between each name is never read.
        ''' </summary>
        Private Shared Sub FromString(str As String)
            If String.IsNullOrEmpty(Trim(str)) Then
                ' If string is not of proper length then don't attempt to parse it.
                Return
            End If

            ' Each read has its own Try, so a non-digit such as " " (which makes CInt throw)
            ' affects only that column's index and leaves the default in place.
            Try
                Column1DisplayIndex = CInt(Mid(str, 1, 1))
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column2DisplayIndex = CInt(Mid(str, 2, 1))
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column3DisplayIndex = CInt(Mid(str, 3, 1))
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column4DisplayIndex = CInt(Mid(str, 4, 1))
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column5DisplayIndex = CInt(Mid(str, 5, 1))
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column6DisplayIndex = CInt(Mid(str, 6, 1))
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                ' Names are trimmed, so an all-blank slot gives "".
                Column1Name = Mid(str, 7, 8).Trim
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column2Name = Mid(str, 16, 8).Trim
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column3Name = Mid(str, 25, 8).Trim
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column4Name = Mid(str, 34, 8).Trim
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column5Name = Mid(str, 43, 8).Trim
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
            Try
                Column6Name = Mid(str, 52, 8).Trim
            Catch ex As Exception
                ' Eat any exceptions.
            End Try
        End Sub
    End Class
    Partial Public Class USERSEC_POSASN
        ''' <summary>
        ''' The private constructor stops instances, so callers use the shared members only.
        ''' </summary>
        Private Sub New()
        End Sub

        Shared Sub New()
            ' The POSASN reply is padded to 60 characters before FromString decodes it into the
            ' fields below.
            holdBuffer = TELTANORSystem.TELTANORNetBase.TELTANORClass.ProcessRequestForUSERSEC("POSASN", 1, 70).PadRight(60, " "c)
            FromString(holdBuffer)
        End Sub

#Region "Fields"
        Private Shared holdBuffer As String = Nothing
        ''' <summary>
        ''' Stays False unless FromString sets it.
        ''' </summary>
        Private Shared holdEnhancedMode As Boolean = False
        Private Shared holdTabsInspect As Boolean = False 'this dictates if last sheet is complete before enabling summary sheet
#End Region


    End Class
End Class
