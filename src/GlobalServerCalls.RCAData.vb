' Two nested helper classes of GlobalServerCalls live here, each working on its own data with no
' calls between them. GetRCARecordData turns a two-character retirement system code and period
' code into a two-character month string. Its ToString packs two private strings into a
' 32-character fixed-width record. GetSTRSRecordData keeps public lookup fields and owns a
' DataTable whose 23 string columns are built by the constructor; callers read or replace that
' table through Record_DataTable. Every method catches and discards exceptions, so a failure gives
' blank or partly built output instead of an error.
Imports System.Data
Imports System.Data.Odbc
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices

Partial Public NotInheritable Class GlobalServerCalls


    Partial Public Class GetRCARecordData

        ''' <summary>
        ''' Source for characters 1–3 of the ToString record, left-padded with zeros.
        ''' </summary>
        Private holdDist As String
        ''' <summary>
        ''' Source for characters 4–12 of the ToString record, right-padded with spaces.
        ''' </summary>
        Private holdSSN As String


        ''' <summary>
        ''' Matching is by exact string comparison, so codes must be two characters with a leading
        ''' zero: "1" matches nothing, while "01" does. Any system other than "01" or "02", or any
        ''' period not listed under its system, falls through every branch and returns "". A result
        ''' of "13" is outside the calendar range 01–12, so callers that parse the result as a month
        ''' must handle it.
        ''' </summary>
        Private Function GetRetirementMonth(ByVal RetSys As String, ByVal RetPeriod As String) As String
            'The Retirement System and Retirement System Period determine the Retirement Month
            Dim retirementMonth As String = ""

            ' The branches only compare strings, and the catch swallows anything thrown, so the
            ' function returns whatever month was set before the failure, or "".
            Try
                Select Case RetSys
                    ' For system "01", periods 01–12 map to months starting at July: 01→"07",
                    ' 06→"12", 07→"01", 12→"06". The same cycle repeats at periods 21–32, 41–52,
                    ' 61–72 and 81–92, so 41 also gives "07". The pairs 33–40, 53–60 and 73–80
                    ' follow the same July-first cycle two periods per month: 33 and 34 give "07",
                    ' and 79 and 80 give "06". Periods "00" and above "99" are not listed.
                    Case "01"
                        If RetPeriod = "01" OrElse RetPeriod = "21" OrElse RetPeriod = "41" OrElse RetPeriod = "61" _
                            OrElse RetPeriod = "81" OrElse RetPeriod = "33" OrElse RetPeriod = "34" Then
                            retirementMonth = "07"
                        ElseIf RetPeriod = "02" OrElse RetPeriod = "22" OrElse RetPeriod = "42" OrElse RetPeriod = "62" _
                            OrElse RetPeriod = "82" OrElse RetPeriod = "35" OrElse RetPeriod = "36" Then
                            retirementMonth = "08"
                        ElseIf RetPeriod = "03" OrElse RetPeriod = "23" OrElse RetPeriod = "43" OrElse RetPeriod = "63" _
                            OrElse RetPeriod = "83" OrElse RetPeriod = "37" OrElse RetPeriod = "38" Then
                            retirementMonth = "09"
                        ElseIf RetPeriod = "04" OrElse RetPeriod = "24" OrElse RetPeriod = "44" OrElse RetPeriod = "64" _
                            OrElse RetPeriod = "84" OrElse RetPeriod = "39" OrElse RetPeriod = "40" Then
                            retirementMonth = "10"
                        ElseIf RetPeriod = "05" OrElse RetPeriod = "25" OrElse RetPeriod = "45" OrElse RetPeriod = "65" _
                            OrElse RetPeriod = "85" OrElse RetPeriod = "53" OrElse RetPeriod = "54" Then
                            retirementMonth = "11"
                        ElseIf RetPeriod = "06" OrElse RetPeriod = "26" OrElse RetPeriod = "46" OrElse RetPeriod = "66" _
                            OrElse RetPeriod = "86" OrElse RetPeriod = "55" OrElse RetPeriod = "56" Then
                            retirementMonth = "12"
                        ElseIf RetPeriod = "07" OrElse RetPeriod = "27" OrElse RetPeriod = "47" OrElse RetPeriod = "67" _
                            OrElse RetPeriod = "87" OrElse RetPeriod = "57" OrElse RetPeriod = "58" Then
                            retirementMonth = "01"
                        ElseIf RetPeriod = "08" OrElse RetPeriod = "28" OrElse RetPeriod = "48" OrElse RetPeriod = "68" _
                            OrElse RetPeriod = "88" OrElse RetPeriod = "59" OrElse RetPeriod = "60" Then
                            retirementMonth = "02"
                        ElseIf RetPeriod = "09" OrElse RetPeriod = "29" OrElse RetPeriod = "49" OrElse RetPeriod = "69" _
                            OrElse RetPeriod = "89" OrElse RetPeriod = "73" OrElse RetPeriod = "74" Then
                            retirementMonth = "03"
                        ElseIf RetPeriod = "10" OrElse RetPeriod = "30" OrElse RetPeriod = "50" OrElse RetPeriod = "70" _
                            OrElse RetPeriod = "90" OrElse RetPeriod = "75" OrElse RetPeriod = "76" Then
                            retirementMonth = "04"
                        ElseIf RetPeriod = "11" OrElse RetPeriod = "31" OrElse RetPeriod = "51" OrElse RetPeriod = "71" _
                            OrElse RetPeriod = "91" OrElse RetPeriod = "77" OrElse RetPeriod = "78" Then
                            retirementMonth = "05"
                        ElseIf RetPeriod = "12" OrElse RetPeriod = "32" OrElse RetPeriod = "52" OrElse RetPeriod = "72" _
                            OrElse RetPeriod = "92" OrElse RetPeriod = "79" OrElse RetPeriod = "80" Then
                            retirementMonth = "06"
                        ElseIf RetPeriod = "13" OrElse RetPeriod = "14" OrElse RetPeriod = "15" OrElse RetPeriod = "16" _
                            OrElse RetPeriod = "17" OrElse RetPeriod = "18" OrElse RetPeriod = "19" OrElse RetPeriod = "20" _
                            OrElse RetPeriod = "93" OrElse RetPeriod = "94" OrElse RetPeriod = "95" OrElse RetPeriod = "96" _
                            OrElse RetPeriod = "97" OrElse RetPeriod = "98" OrElse RetPeriod = "99" Then

                            ' Periods 13–20 and 93–99 under system "01" all share this value
                            ' rather than a real month.
                            retirementMonth = "13"
                        End If
                    Case "02"
                        ' For system "02", the month is ((period − 1) mod 12) + 1, shown as two
                        ' characters, for periods 01 through 96. Example: period 37 gives (36 mod
                        ' 12) + 1 = 1, so "01". Period 96 gives "12". Periods 97–99 and "00" are
                        ' not listed and return "".
                        If RetPeriod = "01" OrElse RetPeriod = "13" OrElse RetPeriod = "25" OrElse RetPeriod = "37" _
                             OrElse RetPeriod = "49" OrElse RetPeriod = "61" OrElse RetPeriod = "73" OrElse RetPeriod = "85" Then
                            retirementMonth = "01"
                        ElseIf RetPeriod = "02" OrElse RetPeriod = "14" OrElse RetPeriod = "26" OrElse RetPeriod = "38" _
                             OrElse RetPeriod = "50" OrElse RetPeriod = "62" OrElse RetPeriod = "74" OrElse RetPeriod = "86" Then
                            retirementMonth = "02"
                        ElseIf RetPeriod = "03" OrElse RetPeriod = "15" OrElse RetPeriod = "27" OrElse RetPeriod = "39" _
                             OrElse RetPeriod = "51" OrElse RetPeriod = "63" OrElse RetPeriod = "75" OrElse RetPeriod = "87" Then
                            retirementMonth = "03"
                        ElseIf RetPeriod = "04" OrElse RetPeriod = "16" OrElse RetPeriod = "28" OrElse RetPeriod = "40" _
                             OrElse RetPeriod = "52" OrElse RetPeriod = "64" OrElse RetPeriod = "76" OrElse RetPeriod = "88" Then
                            retirementMonth = "04"
                        ElseIf RetPeriod = "05" OrElse RetPeriod = "17" OrElse RetPeriod = "29" OrElse RetPeriod = "41" _
                             OrElse RetPeriod = "53" OrElse RetPeriod = "65" OrElse RetPeriod = "77" OrElse RetPeriod = "89" Then
                            retirementMonth = "05"
                        ElseIf RetPeriod = "06" OrElse RetPeriod = "18" OrElse RetPeriod = "30" OrElse RetPeriod = "42" _
                             OrElse RetPeriod = "54" OrElse RetPeriod = "66" OrElse RetPeriod = "78" OrElse RetPeriod = "90" Then
                            retirementMonth = "06"
                        ElseIf RetPeriod = "07" OrElse RetPeriod = "19" OrElse RetPeriod = "31" OrElse RetPeriod = "43" _
                             OrElse RetPeriod = "55" OrElse RetPeriod = "67" OrElse RetPeriod = "79" OrElse RetPeriod = "91" Then
                            retirementMonth = "07"
                        ElseIf RetPeriod = "08" OrElse RetPeriod = "20" OrElse RetPeriod = "32" OrElse RetPeriod = "44" _
                             OrElse RetPeriod = "56" OrElse RetPeriod = "68" OrElse RetPeriod = "80" OrElse RetPeriod = "92" Then
                            retirementMonth = "08"
                        ElseIf RetPeriod = "09" OrElse RetPeriod = "21" OrElse RetPeriod = "33" OrElse RetPeriod = "45" _
                             OrElse RetPeriod = "57" OrElse RetPeriod = "69" OrElse RetPeriod = "81" OrElse RetPeriod = "93" Then
                            retirementMonth = "09"
                        ElseIf RetPeriod = "10" OrElse RetPeriod = "22" OrElse RetPeriod = "34" OrElse RetPeriod = "46" _
                             OrElse RetPeriod = "58" OrElse RetPeriod = "70" OrElse RetPeriod = "82" OrElse RetPeriod = "94" Then
                            retirementMonth = "10"
                        ElseIf RetPeriod = "11" OrElse RetPeriod = "23" OrElse RetPeriod = "35" OrElse RetPeriod = "47" _
                             OrElse RetPeriod = "59" OrElse RetPeriod = "71" OrElse RetPeriod = "83" OrElse RetPeriod = "95" Then
                            retirementMonth = "11"
                        ElseIf RetPeriod = "12" OrElse RetPeriod = "24" OrElse RetPeriod = "36" OrElse RetPeriod = "48" _
                             OrElse RetPeriod = "60" OrElse RetPeriod = "72" OrElse RetPeriod = "84" OrElse RetPeriod = "96" Then
                            retirementMonth = "12"
                        End If
                End Select

            Catch ex As Exception

            End Try

            ' Assigning to the function name returns the value, which is "" when no branch
            ' matched.
            GetRetirementMonth = retirementMonth

        End Function

        ''' <summary>
        ''' Builds a 32-character fixed-width record in which positions 1–3 hold the district, 4–12
        ''' hold the SSN and 13–32 remain spaces. The result is always exactly 32 characters, even
        ''' when a step fails.
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim sOUT As String = Space(32)

            Try

                ' The Mid statement overwrites characters in place and writes at most 3, so "7"
                ' becomes "007" while "12345" keeps only "123". If holdDist is Nothing, PadLeft
                ' throws NullReferenceException. The catch then returns the 32-space string
                ' unchanged.
                Mid(sOUT, 1, 3) = holdDist.PadLeft(3, CChar("0"))
                ' PadRight fills short values: "1234567" becomes "1234567  ". Longer values are
                ' cut to 9 characters by Mid. If only holdSSN is Nothing, the record keeps the
                ' district but the SSN positions stay blank.
                Mid(sOUT, 4, 9) = holdSSN.PadRight(9, CChar(" "))

            Catch ex As Exception

            End Try

            Return sOUT

        End Function

    End Class

    Partial Public Class GetSTRSRecordData
        ''' <summary>
        ''' These lookup fields default to empty strings rather than Nothing, so string operations
        ''' on them do not fail before a caller assigns them.
        ''' </summary>
        Public District As String = ""
        Public SSN As String = ""
        Public Year As String = ""
        Public Month As String = ""
        Public Status As String = ""
        Public Period As String = ""
        ''' <summary>
        ''' Field initializers run before the constructor body, so this table is replaced at once by
        ''' the one SetupDataTable creates.
        ''' </summary>
        Private STRSRecords As DataTable = New DataTable

        Public Sub New()

            SetupDataTable()

        End Sub

        ''' <summary>
        ''' Returns and accepts the live table instance. A table set here replaces the 23-column
        ''' schema entirely, so any code that fills rows by these column names relies on the new
        ''' table having them.
        ''' </summary>
        Public Property Record_DataTable() As DataTable
            Get

                Return STRSRecords

            End Get
            Set(ByVal Value As DataTable)

                STRSRecords = Value

            End Set
        End Property

        ''' <summary>
        ''' Column order fixes each column's ordinal, so rows filled by position or through
        ''' ItemArray must supply values in this same order. Each column is a String with MaxLength
        ''' 300. Assigning a longer value to a row field makes the DataTable throw
        ''' ArgumentException.
        ''' </summary>
        Private Sub SetupDataTable()

            Dim dcol As DataColumn

            Try

                ' A fresh table is created first, so a second call yields an empty table instead
                ' of failing with DuplicateNameException on column names that already exist.
                STRSRecords = New DataTable

                dcol = New DataColumn
                dcol.ColumnName = "Report Period"
                ' Type.GetType("System.String") resolves to the same type as GetType(String).
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Year"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Report Number"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Status"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Mc Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Acct Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Units"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Pay Rate"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Pay Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Earnings"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Contrib Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Taxed Contrib Rate"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Taxed Contrib Amt"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Pre-tax Contrib Rate"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Pre-tax Contrib Amt"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Service Began"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Service Ended"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                ' Several names contain spaces or symbols, such as "Report Period" and "WR #".
                ' DataTable filter and sort expressions must therefore wrap them in square
                ' brackets.
                dcol.ColumnName = "WR #"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "CC Class Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "CC Base Hours"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Audit ID"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Audit Date"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                ' If any Add fails part way, the catch leaves STRSRecords holding only the columns
                ' added before the failure, so later lookups by column name can fail.
                dcol.ColumnName = "Audit Time"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                STRSRecords.Columns.Add(dcol)

            Catch ex As Exception

            End Try

        End Sub

    End Class

End Class
