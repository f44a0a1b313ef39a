''' <summary>
''' Holds a code, a name and an optional description; both shorter constructors chain to the
''' three-argument one, leaving omitted values Nothing. ToString returns a non-empty description,
''' otherwise code and name joined as "A1 - Widget".
''' </summary>
Public Class GenericCodeNameEntity

    Public Code As String
    Public Name As String
    Public Description As String

    Public Sub New()
        MyClass.New(Nothing, Nothing)
    End Sub

    Public Sub New(ByVal code As String, ByVal name As String)
        MyClass.New(code, name, Nothing)
    End Sub

    Public Sub New(ByVal code As String, ByVal name As String, ByVal desc As String)
        Me.Code = code
        Me.Name = name
        Me.Description = desc
    End Sub

    Public Overrides Function ToString() As String
        If (False = String.IsNullOrEmpty(Me.Description)) Then
            Return Me.Description
        End If

        Return Me.Code & " " & "-" & " " & Me.Name
    End Function

End Class
