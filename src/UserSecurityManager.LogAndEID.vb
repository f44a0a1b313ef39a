' Rights read here (each a 70-character USERSEC value):
'   PP2UILOG  1: default event edit (0-3, ApplicationLogManager.EventEdit), 2: log erasure (0-2, LogErasure)
'   PP2UILGN  one digit (0-3, EventEdit) per loggable event ID, position n = event ID n; blank = the PP2UILOG default
'   EIDCTL    1: SSN characters to mask (digit), 2: full SSN display allowed (Y), 3: ExtRef access (0-4, EIDAccess),
'             4-68: up to 13 entries of EID code ID (4) + access (1)
'   EIDEF01.. one employee ID definition each, read until a blank one: ID 4, max length 2, owning district 3,
'             editable (Y) 1, description 30, up to 10 districts (3 each) it is valid for (none = every district)
Partial Public NotInheritable Class UserSecurityManager

    ''' <summary>
    ''' Holds the two PP2UILOG settings as shared state that is loaded once, when any member is
    ''' first used. USERSEC_PP2UILGN.GetEventEdit also reads DefaultEventEdit as its fallback, so
    ''' the first per-event lookup can load this class as well.
    ''' </summary>
    Public Class USERSEC_PP2UILOG
        Public Const ID As String = "PP2UILOG"

        ''' <summary>
        ''' These initial values stay in force when the right is blank or when its digit is missing
        ''' or out of range.
        ''' </summary>
        Public Shared Property DefaultEventEdit As ApplicationLogManager.EventEdit = ApplicationLogManager.EventEdit.EnabledCanDisable
        Public Shared Property LogErasureBehavior As ApplicationLogManager.LogErasure = ApplicationLogManager.LogErasure.EraseEnabledAndLogged

        Private Sub New()
        End Sub

        Shared Sub New()
            ' Runs once per application domain, before the first access to any shared member; a
            ' failed or blank read leaves both defaults in place.
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        Private Shared Sub Parse(ByVal str As String)
            Try
                ' Trim turns Nothing into "", so both a missing value and an all-blank value skip
                ' parsing and keep the defaults.
                If String.IsNullOrEmpty(Trim(str)) Then Exit Sub
                ' Padding to two characters keeps Substring(1, 1) in range for a one-character
                ' value; for "2" the second character is a space, TryParse fails and
                ' LogErasureBehavior keeps its default.
                str = str.PadRight(2)
                Dim nu As Integer
                ' For "37", the 3 passes the 0 to 3 check and becomes DefaultEventEdit, while the
                ' 7 fails the 0 to 2 check below and the erasure setting keeps its default; the
                ' two positions are checked independently.
                If Integer.TryParse(str.Substring(0, 1), nu) AndAlso nu >= 0 AndAlso nu <= 3 Then
                    DefaultEventEdit = CType(nu, ApplicationLogManager.EventEdit)
                End If
                If Integer.TryParse(str.Substring(1, 1), nu) AndAlso nu >= 0 AndAlso nu <= 2 Then
                    LogErasureBehavior = CType(nu, ApplicationLogManager.LogErasure)
                End If
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Per-event overrides of the PP2UILOG default, kept as the raw string and read one position at
    ''' a time on each lookup.
    ''' </summary>
    Public Class USERSEC_PP2UILGN
        Public Const ID As String = "PP2UILGN"

        ''' <summary>
        ''' After the shared constructor this is never Nothing, so GetEventEdit can read Length
        ''' without a null check.
        ''' </summary>
        Private Shared _buffer As String = ""

        Private Sub New()
        End Sub

        Shared Sub New()
            Try
                _buffer = TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70)
                If _buffer Is Nothing Then _buffer = ""
            Catch ex As Exception
                ' On a failed read every event falls back to the PP2UILOG default.
                _buffer = ""
            End Try
        End Sub

        Public Shared Function GetEventEdit(ByVal eventID As Integer) As ApplicationLogManager.EventEdit
            Dim nu As Integer
            ' The position is one-based: with "  2", event 3 reads the 2, events 1 and 2 read a
            ' space that fails TryParse, and event 5, zero or a negative ID fails the range test;
            ' all of those fall back to the default.
            If eventID >= 1 AndAlso eventID <= _buffer.Length AndAlso Integer.TryParse(_buffer.Substring(eventID - 1, 1), nu) AndAlso nu >= 0 AndAlso nu <= 3 Then
                Return CType(nu, ApplicationLogManager.EventEdit)
            End If
            ' Reading this property loads USERSEC_PP2UILOG if that has not happened yet.
            Return USERSEC_PP2UILOG.DefaultEventEdit
        End Function
    End Class

    ''' <summary>
    ''' A code ID paired with its access level; Access starts as NoView when only the parameterless
    ''' path is used.
    ''' </summary>
    Public Class USERSEC_EIDACCESS_SPEC
        Public Property ID As String
        Public Property Access As EIDAccess = EIDAccess.NoView

        Public Sub New(ByVal id As String, ByVal access As EIDAccess)
            Me.ID = id
            Me.Access = access
        End Sub
    End Class

    ''' <summary>
    ''' Holds the EIDCTL settings and per-code access table as shared state, loaded once from the
    ''' right when any member is first used.
    ''' </summary>
    Public Class USERSEC_EIDCTL
        Public Const ID As String = "EIDCTL"

        ''' <summary>
        ''' These defaults stay when the right is blank, when a digit is not numeric, or when the
        ''' read throws before reaching them.
        ''' </summary>
        Public Shared Property CharsToMaskForSSN As Integer = 5
        Public Shared Property AllowFullSSNDisplay As Boolean = False
        Public Shared Property EXTREFAccess As EIDAccess = EIDAccess.NoView

        ''' <summary>
        ''' Keyed by the trimmed four-character code; when a code appears twice in the right, the
        ''' later entry replaces the earlier one.
        ''' </summary>
        Private Shared _items As New Dictionary(Of String, USERSEC_EIDACCESS_SPEC)

        Private Sub New()
        End Sub

        Shared Sub New()
            Parse(TELTANORClass.ProcessRequestForUSERSEC(ID, 1, 70))
        End Sub

        ''' <summary>
        ''' The access spec for one EID code; an ID the right does not list gets NoView.
        ''' </summary>
        Public Shared ReadOnly Property Item(ByVal eidID As String) As USERSEC_EIDACCESS_SPEC
            Get
                ' An unlisted code gets a new NoView spec that is never stored, so each call for
                ' it returns a different object.
                Dim key As String = Trim(eidID)
                If key IsNot Nothing AndAlso _items.ContainsKey(key) Then Return _items(key)
                Return New USERSEC_EIDACCESS_SPEC(key, EIDAccess.NoView)
            End Get
        End Property

        Private Shared Sub Parse(ByVal str As String)
            Try
                If String.IsNullOrEmpty(Trim(str)) Then Exit Sub
                ' Padding to 70 keeps every fixed-position Substring in range; the last entry's
                ' code starts at index 63 and its access digit is at index 67.
                str = str.PadRight(70)
                Dim nu As Integer
                ' Any digit from 0 to 9 is accepted here; unlike the other two fields, there is no
                ' range check.
                If Integer.TryParse(str.Substring(0, 1), nu) Then CharsToMaskForSSN = nu
                ' Only an uppercase Y counts; a lowercase y or a blank gives False.
                AllowFullSSNDisplay = (str.Substring(1, 1) = "Y")
                If Integer.TryParse(str.Substring(2, 1), nu) AndAlso nu >= 0 AndAlso nu <= 4 Then EXTREFAccess = CType(nu, EIDAccess)
                ' The steps 3, 8, …, 63 make thirteen entries, each a four-character code followed
                ' by one access digit at pos + 4.
                For pos As Integer = 3 To 63 Step 5
                    Dim eid As String = Trim(str.Substring(pos, 4))
                    ' A blank code slot is skipped, so entries need not be contiguous.
                    If eid = "" Then Continue For
                    Dim acc As EIDAccess = EIDAccess.NoView
                    ' A code with a non-numeric or out-of-range access digit is still stored, with
                    ' NoView.
                    If Integer.TryParse(str.Substring(pos + 4, 1), nu) AndAlso nu >= 0 AndAlso nu <= 4 Then acc = CType(nu, EIDAccess)
                    _items(eid) = New USERSEC_EIDACCESS_SPEC(eid, acc)
                Next
            Catch ex As Exception
            End Try
        End Sub
    End Class

    Public Class USERSEC_EIDEF_REC
        Public Property ID As String
        Public Property MaxIDLen As Integer
        Public Property OwningDistrict As String
        Public Property Editable As Boolean
        Public Property Desc As String
        Private _districts As New List(Of String)

        Friend Sub New(ByVal str As String)
            ' Padding to 70 lets a short record be read with the same fixed offsets; any fields
            ' past its end read as blanks.
            str = str.PadRight(70)
            ID = Trim(str.Substring(0, 4))
            ' When the two characters are not numeric, TryParse sets MaxIDLen to 0.
            Integer.TryParse(str.Substring(4, 2), MaxIDLen)
            OwningDistrict = Trim(str.Substring(6, 3))
            Editable = (str.Substring(9, 1) = "Y")
            Desc = Trim(str.Substring(10, 30))
            ' The start positions 40, 43, …, 67 make ten three-character district slots; blank
            ' slots are skipped.
            For pos As Integer = 40 To 67 Step 3
                Dim d As String = Trim(str.Substring(pos, 3))
                If d <> "" Then _districts.Add(d)
            Next
        End Sub

        ''' <summary>
        ''' A definition that lists no districts is valid in every district.
        ''' </summary>
        Public Function IsValidForDistrict(ByVal dist As String) As Boolean
            If _districts.Count = 0 Then Return True
            If dist Is Nothing Then Return False
            ' The argument is trimmed and zero-padded to three characters, so " 12" is looked up
            ' as "012"; stored districts are trimmed only, and the comparison is case-sensitive.
            Return _districts.Contains(Trim(dist).PadLeft(3, "0"c))
        End Function
    End Class

    Public Class USERSEC_EIDEFXX
        Public Const PREFIX As String = "EIDEF"

        ''' <summary>
        ''' Records are kept in the order their keys were read.
        ''' </summary>
        Private Shared _items As New List(Of USERSEC_EIDEF_REC)

        Private Sub New()
        End Sub

        Shared Sub New()
            Try
                ' The keys run EIDEF01 to EIDEF99, formatted with "00"; reading stops at the first
                ' blank value, so if EIDEF04 is blank, EIDEF05 and later are never read.
                For x As Integer = 1 To 99
                    Dim str As String = TELTANORClass.ProcessRequestForUSERSEC(PREFIX & x.ToString("00"), 1, 70)
                    If String.IsNullOrEmpty(Trim(str)) Then Exit For
                    Dim rec As New USERSEC_EIDEF_REC(str)
                    ' A record with a blank ID is dropped, but reading continues with the next
                    ' key.
                    If rec.ID <> "" Then _items.Add(rec)
                Next
            Catch ex As Exception
            End Try
        End Sub

        Public Shared ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Shared ReadOnly Property ItemsArray() As USERSEC_EIDEF_REC()
            Get
                ' ToArray returns a new array on each call, so callers cannot add, remove or
                ' reorder entries; the records themselves are shared objects.
                Return _items.ToArray
            End Get
        End Property
    End Class

End Class
