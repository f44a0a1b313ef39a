''' <summary>
''' Can be used to provide an automatic explicit key for values that inherit from IString.
''' The string is also expected to be preserved when inside a collection.
''' </summary>
''' <remarks></remarks>
Friend Interface IString
    ''' <summary>
    ''' Friend, so only code in this assembly can implement or call this.
    ''' </summary>
    Function AsString() As String
End Interface
