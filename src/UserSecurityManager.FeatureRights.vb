' Each nested class turns one per-user security record, fetched by key through
' TELTANORClass.ProcessRequestForUSERSEC with arguments 1 and 70, into typed shared flags, counts
' and labels. The fetch and parse happen once, in each class's shared constructor, the first time
' any of its shared members is used, so values stay fixed for the rest of the process. Parsing
' reads single characters or fixed-width slices at set positions. Any exception during parsing is
' swallowed, so a short, blank or malformed record leaves the field defaults in place. Private
' instance constructors mean the classes are used only through their shared members.
#Region "Imports statements"

Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports TELTANORSystem.TELTANORNetBase

#End Region

Partial Public NotInheritable Class UserSecurityManager

    Partial Public Class USERSEC_POSASN
        ' 16 characters:
        '  byte 1 = "E" - Enhanced Position Modeling (EPM)
        '  byte 2 = "I" - Tabs Inspection mode

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                ' Whitespace-only input never reaches this block, so both flags keep their earlier
                ' values in that case.
                Try
                    ' First byte is typically "E" -- Enhanced Position Modeling
                    If (Mid(str, 1, 1) = "E") Then
                        ' The test is case-sensitive: only an uppercase "E" in position 1 sets
                        ' enhanced mode, and any other character, a space included, clears it.
                        holdEnhancedMode = True
                    Else
                        holdEnhancedMode = False
                    End If
                    ' Second byte is Tabs Inspection Mode 
                    If (Mid(str, 2, 1) = "I") Then
                        ' Position 2 is read the same way: only an uppercase "I" turns Tabs
                        ' Inspection on, and anything else turns it off.
                        holdTabsInspect = True
                    Else
                        holdTabsInspect = False
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Buffer can be set only from inside the class, so callers can read the record but never
        ''' change it.
        ''' </summary>
        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(ByVal value As String)
                holdBuffer = value
            End Set
        End Property

        Public Shared ReadOnly Property EnhancedMode As Boolean
            Get
                Return holdEnhancedMode
            End Get
        End Property

        Public Shared ReadOnly Property TabsInspect As Boolean
            Get
                Return holdTabsInspect
            End Get
        End Property
    End Class

    Public Class USERSEC_GUIPP2
        ''' <summary>
        ''' The key used to fetch this class's record.
        ''' </summary>
        Public Const ID As String = "GUIPP2"

        Public Shared Property AutoEnableFavorites As Boolean

        Private Sub New()
        End Sub

        Shared Sub New()
            ' The first access to AutoEnableFavorites runs this, so the property holds the parsed
            ' value from then on unless a caller assigns it through its public setter.
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        Private Shared Sub Parse(ByVal str As String)
            Try
                If String.IsNullOrEmpty(Trim(str)) Then Exit Sub

                ' The first character is compared after ToUpper, so "y" and "Y" both enable
                ' favorites; an empty or blank record leaves the default False.
                AutoEnableFavorites = (str.Substring(0, 1).ToUpper = "Y")
            Catch ex As Exception
            End Try
        End Sub

    End Class

    Public Class USERSEC_POSOLAP

        ' Byte 1 = "Y" - Allow Position Overlap Days
        ' Bytes 2 & 3 = maximum number of days this user can apply to position NOTE: 99 = ok
        ' Byte 4 = Reserved
        Private Shared holdBuffer As String = Nothing
        Private Shared holdOverlapEnabled As Boolean = False
        ''' <summary>
        ''' 99 is the default maximum day count, and it stays in force when positions 2-3 are blank
        ''' or not numeric.
        ''' </summary>
        Private Shared holdMaximumDays As Integer = 99
        Private Shared holdUsePositionValue As Boolean = False

        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(ByVal value As String)
                holdBuffer = value
            End Set
        End Property

        Private Sub New()
        End Sub

        Shared Sub New()
            ' Padding to 60 characters keeps every Mid read below within range; a result longer
            ' than 60 is not cut short.
            holdBuffer = TELTANORClass.ProcessRequestForUSERSEC("POSOLAP", 1, 70).PadRight(60)
            FromString(holdBuffer)
        End Sub

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                Try
                    ' Each flag here is only ever set to True, never reset; this works because the
                    ' shared constructor runs this parse once.
                    If Mid(str, 1, 1).Trim = "Y" Then
                        holdOverlapEnabled = True
                    End If
                    ' Positions 2-3 hold the day count as two characters: "Y30 " gives MaximumDays
                    ' 30, while "Y  Y" leaves 99 because the slice is blank after Trim.
                    If Mid(str, 2, 2).Trim <> "" Then
                        Try
                            ' A non-numeric slice such as "AB" makes CInt throw; the inner catch
                            ' keeps 99 and lets parsing go on to position 4.
                            holdMaximumDays = CInt(Mid(str, 2, 2))
                        Catch ex As Exception
                        End Try
                    End If
                    If Mid(str, 4, 1).Trim = "Y" Then
                        holdUsePositionValue = True
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Shared ReadOnly Property OverlapEnabled As Boolean
            Get
                Return holdOverlapEnabled
            End Get
        End Property

        Public Shared ReadOnly Property MaximumDays As Integer
            Get
                Return holdMaximumDays
            End Get
        End Property

        Public Shared ReadOnly Property UsePositionValue As Boolean
            Get
                Return holdUsePositionValue
            End Get
        End Property
    End Class

    Public Class USERSEC_BMCAP
        Public Const ID As String = "BMCAP"
        ''' <summary>
        ''' Starts as an empty string, so TypeBSorLC returns False when no record is found.
        ''' </summary>
        Private Shared CapType As String = ""

        Private Sub New()
        End Sub

        Shared Sub New()
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        Private Shared Sub Parse(ByVal str As String)
            Try
                If String.IsNullOrEmpty(Trim(str)) Then Exit Sub

                ' A record of only one character makes Substring(0, 2) throw, and the catch leaves
                ' CapType empty.
                CapType = str.Substring(0, 2).ToUpper
            Catch ex As Exception
            End Try
        End Sub

        Public Shared ReadOnly Property TypeBSorLC As Boolean
            Get
                Try
                    ' The upper-casing in Parse means "bs" or "lc" in the record also give True;
                    ' any other two-character code gives False.
                    If CapType.Trim = "BS" OrElse CapType.Trim = "LC" Then Return True Else Return False
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
    End Class

    Public Class USERSEC_W2C
        ' Byte 1 = "Y" - allows W2C Control visibility
        ' Byte 2 = "Y" - allow selection of ALL districts
        ' Byte 3 = "Y" - allow UPLOAD into Concurrent Enrollment Program
        ' Byte 4 = "0" - Do not allow deletion of count group
        '          "1" - Only the selected W2C count group may be deleted
        '          "2" - All W2C count groups may be deleted and the W2C screen will show all count groups,
        '                regardless of the date of the count group.
        Private Shared holdBuffer As String = Nothing
        Private Shared holdOverlapEnabled As Boolean = False
        Private Shared holdW2CEnabled As Boolean = False
        Private Shared holdAllDistricts As Boolean = False
        Private Shared holdCanUpload As Boolean = False
        ''' <summary>
        ''' These defaults hold whenever the record is blank, since FromString then sets nothing.
        ''' </summary>
        Private Shared holdDeleteMode As DeleteOption = DeleteOption.NoDelete

        Public Enum DeleteOption
            NoDelete
            IDOnly
            All
        End Enum

        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(ByVal value As String)
                holdBuffer = value
            End Set
        End Property

        Private Sub New()
        End Sub

        Shared Sub New()
            ' Padding guarantees that positions 1-4 exist, so Mid returns a space rather than an
            ' empty string for unused slots.
            holdBuffer = TELTANORClass.ProcessRequestForUSERSEC("W2C", 1, 70).PadRight(60)
            FromString(holdBuffer)
        End Sub

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                Try
                    If Mid(str, 1, 1).Trim = "Y" Then
                        holdW2CEnabled = True
                    End If
                    If Mid(str, 2, 1).Trim = "Y" Then
                        holdAllDistricts = True
                    End If
                    If Mid(str, 3, 1).Trim = "Y" Then
                        holdCanUpload = True
                    End If
                    ' Position 4 maps "1" to IDOnly and "2" to All; a space, "0" or any other
                    ' character falls back to NoDelete.
                    Select Case Mid(str, 4, 1)
                        Case "1"
                            holdDeleteMode = DeleteOption.IDOnly
                        Case "2"
                            holdDeleteMode = DeleteOption.All
                        Case Else
                            holdDeleteMode = DeleteOption.NoDelete
                    End Select
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Shared ReadOnly Property W2CEnabled As Boolean
            Get
                Return holdW2CEnabled
            End Get
        End Property

        Public Shared ReadOnly Property AllDistricts As Boolean
            Get
                Return holdAllDistricts
            End Get
        End Property

        Public Shared ReadOnly Property CanUpload As Boolean
            Get
                Return holdCanUpload
            End Get
        End Property

        Public Shared ReadOnly Property DeleteMode As DeleteOption
            Get
                Return holdDeleteMode
            End Get
        End Property
    End Class

    Public Class USERSEC_PP2ERASE
        Public Const ID As String = "PP2ERASE"

        ''' <summary>
        ''' These four defaults remain whenever the record is empty or whitespace, because Parse
        ''' then exits before assigning anything.
        ''' </summary>
        Public Shared Property DefaultSearchGridEraserStyle As EraserStyle = EraserStyle.NotSet
        Public Shared Property SearchGridDefaultEraserSettings As DefaultEraserSettings = DefaultEraserSettings.UseCustomChangeAllowed
        Public Shared Property DefaultHistoryListEraserStyle As EraserStyle = EraserStyle.NotSet
        Public Shared Property HistoryListDefaultEraserSettings As DefaultEraserSettings = DefaultEraserSettings.UseCustomChangeAllowed

        Private Sub New()
        End Sub

        Shared Sub New()
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        Private Shared Sub Parse(ByVal str As String)
            Try
                If String.IsNullOrEmpty(Trim(str)) Then Exit Sub
                ' Padding to 4 characters keeps the four Substring calls in range; a padded space
                ' then fails TryParse and yields 0.
                str = str.PadRight(4)

                Dim input As String = str.Substring(0, 1)
                Dim nu As Integer = 0
                ' A failed TryParse sets nu to 0, so every non-digit character maps to enum value
                ' 0.
                Integer.TryParse(input, nu)
                If nu < 0 Then nu = 0
                ' Eraser styles are clamped to 0-3 and eraser settings to 0-2 before the cast: for
                ' example, "2X9 " gives 2, 0, 3 (9 clamped), 0.
                If nu > 3 Then nu = 3
                DefaultSearchGridEraserStyle = CType(nu, EraserStyle)

                ' nu is reused, but TryParse overwrites it each time, so the earlier value never
                ' carries into the next field.
                Integer.TryParse(str.Substring(1, 1), nu)
                If nu < 0 Then nu = 0
                If nu > 2 Then nu = 2
                SearchGridDefaultEraserSettings = CType(nu, DefaultEraserSettings)

                Integer.TryParse(str.Substring(2, 1), nu)
                If nu < 0 Then nu = 0
                If nu > 3 Then nu = 3
                DefaultHistoryListEraserStyle = CType(nu, EraserStyle)

                Integer.TryParse(str.Substring(3, 1), nu)
                If nu < 0 Then nu = 0
                If nu > 2 Then nu = 2
                HistoryListDefaultEraserSettings = CType(nu, DefaultEraserSettings)

            Catch ex As Exception
            End Try
        End Sub

    End Class

    Public Class USERSEC_SUBBATCH
        ' 16 characters:
        '  byte 1 = "Y" - User can work on positions from different location districts.
        '               - Allow User to bypass location district error checking.
        Private Shared holdBuffer As String = Nothing
        Private Shared holdMultiSiteUser As Boolean = False

        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(ByVal value As String)
                holdBuffer = value
            End Set
        End Property

        Private Sub New()
        End Sub

        Shared Sub New()
            ' Only position 1 of the padded record is read; the rest of the buffer is kept but not
            ' parsed here.
            holdBuffer = TELTANORClass.ProcessRequestForUSERSEC("SUBBATCH", 1, 70).PadRight(60)
            FromString(holdBuffer)
        End Sub

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                Try
                    ' A trimmed "Y" marks the user as multi-site; lowercase "y" does not count.
                    If Mid(str, 1, 1).Trim = "Y" Then
                        holdMultiSiteUser = True
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Shared ReadOnly Property MultiSiteUser As Boolean
            Get
                Return holdMultiSiteUser
            End Get
        End Property

    End Class

    Public Class USERSEC_HRGENDER
        Public Shared Property AllowN As Boolean
        Public Shared Property AllowX As Boolean
        Public Shared Property AllowGB As Boolean

        ''' <summary>
        ''' A new list is built on every read, so callers can change the returned list without
        ''' affecting later reads.
        ''' </summary>
        Public Shared ReadOnly Property ValidEntries As List(Of String)
            Get
                ' "M" and "F" are always valid; for example, with AllowX and AllowGB set, the list
                ' is M, F, X, B, G.
                Dim li As New List(Of String)({"M", "F"})
                With li
                    If AllowX Then .Add("X")
                    If AllowN Then .Add("N")
                    ' The single AllowGB flag adds "B" and "G" together.
                    If AllowGB Then .AddRange(New List(Of String)({"B", "G"}))
                End With
                Return li
            End Get
        End Property

        ''' <summary>
        ''' Initializes configured field settings
        ''' </summary>
        Shared Sub New()
            Parse(TELTANORClass.ProcessRequestForUSERSEC("HRGENDER", 1, 70))
        End Sub

        ''' <summary>
        ''' Parses the setting
        ''' </summary>
        ''' <param name="p1"></param>
        Private Shared Sub Parse(str As String)
            ' Any error in the lines below is skipped and execution moves on to the next
            ' statement, so a failed line leaves its flag at False.
            On Error Resume Next
            ' Unlike the other classes, whitespace is not trimmed here; a blank record is padded
            ' and parsed, and every flag comes out False.
            If String.IsNullOrEmpty(str) Then Exit Sub
            str = str.PadRight(3)
            ' Positions 1-3 map to N, X and G/B in that order; "Yy".Contains accepts either case,
            ' and a padded space matches neither.
            AllowN = ("Yy".Contains(str.Substring(0, 1)))
            AllowX = ("Yy".Contains(str.Substring(1, 1)))
            AllowGB = ("Yy".Contains(str.Substring(2, 1)))
        End Sub
    End Class

    Public Class USERSEC_VEETRACK
        Private Shared _buffer As String = Nothing
        ''' <summary>
        ''' These defaults stay in place for any 15-character slot of the record that is blank.
        ''' </summary>
        Public Shared Property Date1Name As String = "Date 1"
        Public Shared Property Date2Name As String = "Date 2"
        Public Shared Property Date3Name As String = "Date 3"
        Public Shared Property Date4Name As String = "Date 4"

        Public Shared Property Buffer As String
            Get
                Return _buffer
            End Get
            Private Set(ByVal value As String)
                _buffer = value
            End Set
        End Property

        Private Sub New()
        End Sub

        Shared Sub New()
            ' The 60-character padding covers exactly four 15-character slots, so the Substring
            ' calls below never run past the end.
            _buffer = TELTANORClass.ProcessRequestForUSERSEC("VEETRACK", 1, 70).PadRight(60)
            FromString(_buffer)
        End Sub

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                Try
                    Dim tmp As String = String.Empty
                    ' 15 bytes: first custom date label
                    tmp = Trim(str.Substring(0, 15))
                    ' For example, "Hire" followed by 11 spaces sets Date1Name to "Hire", while an
                    ' all-space slot leaves "Date 1".
                    If Not String.IsNullOrEmpty(tmp) Then Date1Name = tmp
                    ' 15 bytes: second custom date label
                    tmp = Trim(str.Substring(15, 15))
                    If Not String.IsNullOrEmpty(tmp) Then Date2Name = tmp
                    ' 15 bytes: third custom date label
                    tmp = Trim(str.Substring(30, 15))
                    If Not String.IsNullOrEmpty(tmp) Then Date3Name = tmp
                    ' 15 bytes: fourth custom date label
                    tmp = Trim(str.Substring(45, 15))
                    If Not String.IsNullOrEmpty(tmp) Then Date4Name = tmp
                Catch ex As Exception
                End Try
            End If
        End Sub

    End Class

    Public Class USERSEC_XPICTL
        Private Shared _buffer As String = Nothing
        ''' <summary>
        ''' Invalid is the starting mode and also the result for any first-two-character code other
        ''' than "PS" or "PO".
        ''' </summary>
        Private Shared ACUsingMode As ACMode = ACMode.Invalid
        Private Shared PostRule As String = ""
        Private Shared EPMode As Boolean = False

        Private Sub New()
        End Sub

        Shared Sub New()
            _buffer = TELTANORClass.ProcessRequestForUSERSEC("XPICTL", 1, 70).PadRight(60)
            FromString(_buffer)
        End Sub

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                Try
                    Dim tmp As String = Mid(str, 1, 2)
                    ' The two-character code is compared exactly, so lowercase "ps" gives Invalid.
                    Select Case tmp
                        Case "PS"
                            ACUsingMode = ACMode.Pseudo
                        Case "PO"
                            ACUsingMode = ACMode.Position
                        Case Else
                            ACUsingMode = ACMode.Invalid
                    End Select
                    ' Position 3 is not read; only an uppercase "E" at position 4 turns on EP
                    ' mode.
                    If Mid(str, 4, 1) = "E" Then EPMode = True Else EPMode = False
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Enum ACMode
            Invalid
            Pseudo
            Position
        End Enum

        Public Shared Property Buffer As String
            Get
                Return _buffer
            End Get
            Private Set(ByVal value As String)
                _buffer = value
            End Set
        End Property

        Public Shared ReadOnly Property AccountMode As ACMode
            Get
                Return ACUsingMode
            End Get
        End Property

        Public Shared ReadOnly Property UseEPMode As Boolean
            Get
                Return EPMode
            End Get
        End Property

    End Class

    Public Class USERSEC_PAYCTL
        ' Byte 14 = "Y" - Use PERS groups for the payroll
        Private Shared holdBuffer As String = Nothing
        Private Shared holdUsePERSGroups As Boolean = False

        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(ByVal value As String)
                holdBuffer = value
            End Set
        End Property

        Private Sub New()
        End Sub

        Shared Sub New()
            holdBuffer = TELTANORClass.ProcessRequestForUSERSEC("PAYCTL", 1, 70).PadRight(60)
            FromString(holdBuffer)
        End Sub

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                Try
                    ' Only position 14 of the padded record is read; lowercase "y" and blanks
                    ' leave the flag False.
                    If Mid(str, 14, 1) = "Y" Then holdUsePERSGroups = True Else holdUsePERSGroups = False
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Shared ReadOnly Property UsePERSGroups As Boolean
            Get
                Return holdUsePERSGroups
            End Get
        End Property

    End Class

    Public Class USERSEC_PTA210
        ' Byte 1 = "1" - Full PTA210 access (logon site is irrelevant)
        ' Byte 1 = "2" - Limited PTA210 access sites are defined in table AREGT210
        Private Shared holdBuffer As String = Nothing
        ''' <summary>
        ''' Logon is the default and is kept for a blank record or any first character other than
        ''' "1" or "2".
        ''' </summary>
        Private Shared holdAccess As SiteAccess = SiteAccess.Logon

        Public Enum SiteAccess
            Logon
            AllSites
            Limited
        End Enum

        Public Shared Property Buffer As String
            Get
                Return holdBuffer
            End Get
            Private Set(ByVal value As String)
                holdBuffer = value
            End Set
        End Property

        Private Sub New()
        End Sub

        Shared Sub New()
            holdBuffer = TELTANORClass.ProcessRequestForUSERSEC("PTA210", 1, 70).PadRight(60)
            FromString(holdBuffer)
        End Sub

        Private Shared Sub FromString(ByVal str As String)
            If Not String.IsNullOrEmpty(Trim(str)) Then
                Try
                    ' "1" gives AllSites and "2" gives Limited; every other first character,
                    ' including a space, gives Logon.
                    Select Case Mid(str, 1, 1)
                        Case "1"
                            holdAccess = SiteAccess.AllSites
                        Case "2"
                            holdAccess = SiteAccess.Limited
                        Case Else
                            holdAccess = SiteAccess.Logon
                    End Select
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Shared ReadOnly Property AccessLevel As SiteAccess
            Get
                Return holdAccess
            End Get
        End Property
    End Class

    Partial Public Class USERSEC_PTA210SX
        'PTA210 Site Characteristics
        Private Shared holdBuffer As String = Nothing
        ''' <summary>
        ''' A 61 by 3 array, since Visual Basic array bounds are inclusive upper indexes.
        ''' </summary>
        Private Shared holdSiteRanges(60, 2) As Integer
        ''' <summary>
        ''' Starts at -1 before any record has been parsed into holdSiteRanges.
        ''' </summary>
        Private Shared ArrayPtr As Integer = -1

        Private Sub New()
        End Sub

        Shared Sub New()

            ' The keys are this prefix plus one digit, PTA210S0 through PTA210S9.
            Dim pre As String = "PTA210S"

            ' Up to ten records are fetched in order, each one replacing holdBuffer before it is
            ' parsed.
            For x As Integer = 0 To 9 Step 1
                holdBuffer = TELTANORClass.ProcessRequestForUSERSEC(pre & x.ToString, 1, 70).PadRight(60)
                ' The first blank record ends the loop, so a gap means no later keys are read; for
                ' example, if PTA210S2 is blank, PTA210S3 to PTA210S9 are skipped.
                If String.IsNullOrEmpty(Trim(holdBuffer)) Then
                    Exit For
                Else
                    FromString(holdBuffer)
                End If
            Next

        End Sub

    End Class

End Class
