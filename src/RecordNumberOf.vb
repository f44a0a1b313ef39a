''' <summary>
''' Plain value holder for a count, start index, length and header flag.
''' </summary>
Public Structure RecordNumberOf
    Public Count As Integer
    Public StartIndex As Integer
    Public Length As Integer
    Public UseRecordHeader As Boolean
End Structure
