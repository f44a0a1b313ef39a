' Holds one person's names, title, gender, SSN, birth date, two addresses and two phone numbers as
' plain fields behind properties, and derives the middle initial from the middle name. Only the
' first name, middle name, last name and SSN fields are serialized. Every other field comes back
' at its type's default after deserialization, except that reading MiddleInitial rebuilds the
' initial from the restored middle name.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
<Serializable()>
Public Class Person

    ''' <summary>
    ''' Marked NonSerialized, so a deserialized Person has no title until it is set again.
    ''' </summary>
    <NonSerialized()>
    Private _title As String
    Public Property Title As String
        Get
            Return Me._title
        End Get
        Set(ByVal value As String)
            Me._title = value
        End Set
    End Property

    Private _firstName As String
    Private _middleName As String
    ''' <summary>
    ''' Not serialized; the MiddleInitial getter recomputes it from the serialized middle name
    ''' whenever that name is not empty.
    ''' </summary>
    <NonSerialized()>
    Private _middleInitial As String
    Private _lastName As String
    <NonSerialized()>
    Private _gender As GENDERINFO
    <NonSerialized()>
    Private _mailAddress As CONTACTINFO
    <NonSerialized()>
    Private _residentialAddress As CONTACTINFO
    <NonSerialized()>
    Private _homePhone As PHONEINFO
    <NonSerialized()>
    Private _workPhone As PHONEINFO
    Private _SSN As String
    ''' <summary>
    ''' Not serialized, so a deserialized Person holds the default Date value here until DOB is
    ''' assigned.
    ''' </summary>
    <NonSerialized()>
    Private _DOB As Date

    Public Property HomePhone As PHONEINFO
        Get
            Return Me._homePhone
        End Get
        Set(ByVal value As PHONEINFO)
            Me._homePhone = value
        End Set
    End Property
    Public Property WorkPhone As PHONEINFO
        Get
            Return Me._workPhone
        End Get
        Set(ByVal value As PHONEINFO)
            Me._workPhone = value
        End Set
    End Property
    ''' <summary>
    ''' Formats the home phone with PhoneInfoToString; any exception it raises is swallowed and an
    ''' empty string is returned instead.
    ''' </summary>
    Public ReadOnly Property HomePhoneStr As String
        Get
            Dim result As String = String.Empty
            Try
                result = PhoneInfoToString(Me.HomePhone)
            Catch ex As Exception
            End Try
            Return result
        End Get
    End Property
    Public ReadOnly Property HomePhoneType As String
        Get
            Return Me.HomePhone.PhoneType
        End Get
    End Property
    Public Property ResidentialAddress As CONTACTINFO
        Get
            Return Me._residentialAddress
        End Get
        Set(ByVal value As CONTACTINFO)
            Me._residentialAddress = value
        End Set
    End Property

    Public Property MailAddress As CONTACTINFO
        Get
            Return Me._mailAddress
        End Get
        Set(ByVal value As CONTACTINFO)
            Me._mailAddress = value
        End Set
    End Property

    Public Property FirstName As String
        Get
            Return Me._firstName
        End Get
        Set(ByVal value As String)
            Me._firstName = value
        End Set
    End Property

    Public Property MiddleName As String
        Get
            Return Me._middleName
        End Get
        Set(ByVal value As String)
            ' The value is trimmed before it is stored and the initial is refreshed to match, so "
            ' Lee " stores "Lee" with initial "L". Nothing or all spaces store an empty name and
            ' an empty initial, because Trim returns an empty string for both.
            Me._middleName = Trim(value)
            If Not String.IsNullOrEmpty(Me._middleName) Then
                Me._middleInitial = MiddleName.Substring(0, 1)
            Else
                Me._middleInitial = ""
            End If
        End Set
    End Property

    Public Property LastName As String
        Get
            Return Me._lastName
        End Get
        Set(ByVal value As String)
            Me._lastName = value
        End Set
    End Property

    Public Property Gender As GENDERINFO
        Get
            Return Me._gender
        End Get
        Set(ByVal value As GENDERINFO)
            Me._gender = value
        End Set
    End Property
    Public Property SSN As String
        Get
            Return Me._SSN
        End Get
        Set(ByVal value As String)
            Me._SSN = value
        End Set
    End Property

    Public Property DOB As Date
        Get
            Return Me._DOB
        End Get
        Set(ByVal value As Date)
            Me._DOB = value
        End Set
    End Property
    ''' <summary>
    ''' Whenever a middle name is present, the getter overwrites any value set here with the name's
    ''' first character, so a set value only lasts while the middle name is empty.
    ''' </summary>
    Public Property MiddleInitial As String
        Get
            If Not String.IsNullOrEmpty(Me._middleName) Then Me._middleInitial = Left(Trim(Me.MiddleName), 1)
            Return _middleInitial
        End Get
        Set(ByVal value As String)
            Me._middleInitial = value
        End Set
    End Property


End Class
