''' <summary>
''' A hot key: a key together with its modifiers (Ctrl, Alt, Shift), as a menu entry (LinkNode)
''' carries it.
''' </summary>
<Serializable()> Public Class KeyCombination
    Private _KeyData As Keys

    Public Sub New(ByVal keyData As Keys)
        _KeyData = keyData
    End Sub

    Public ReadOnly Property KeyData() As Keys
        Get
            Return _KeyData
        End Get
    End Property

    Public Function Matches(ByVal e As KeyEventArgs) As Boolean
        Return e IsNot Nothing AndAlso e.KeyData = _KeyData
    End Function

    Public Overrides Function ToString() As String
        Return New KeysConverter().ConvertToString(_KeyData)
    End Function
End Class
