''' <summary>
''' Orders entities by Code with String.Compare's culture-sensitive rules; any exception, such as
''' from a Nothing entity, is swallowed and the pair is reported equal (0).
''' </summary>
Public Class GenericCodeNameEntitySorterByCode
    Implements IComparer(Of GenericCodeNameEntity)

    Public Sub New()

    End Sub

    Public Function Compare(ByVal x As GenericCodeNameEntity, ByVal y As GenericCodeNameEntity) As Integer Implements System.Collections.Generic.IComparer(Of GenericCodeNameEntity).Compare
        Dim intResult As Integer = 0

        Try
            intResult = String.Compare(x.Code, y.Code)
        Catch ex As System.Exception
        End Try

        Return intResult
    End Function
End Class
