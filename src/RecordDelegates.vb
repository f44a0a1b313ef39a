''' <summary>
''' Callback signatures that pass a string array of records and a Found flag.
''' </summary>
Public Delegate Sub InsertRecordDelegate(ByVal SBCRecords As String(), ByVal Found As Boolean)

Public Delegate Sub InsertRecordsMessageDelegate(ByVal SBCRecords As String(), ByVal Mess As String, ByVal Found As Boolean)
