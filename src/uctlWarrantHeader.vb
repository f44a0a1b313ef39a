''' <summary>
''' Makes its instances show as empty text wherever they are converted to a string.
''' </summary>
Public Class uctlWarrantHeader

  ''' <summary>
  ''' Overrides the default, which would return the type's full name.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return ""
  End Function
End Class
