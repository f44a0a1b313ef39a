' Builds string-only DataTables of STRS and PERS transaction rows, plus a fixed-width 40-character
' key made from District, SSN, Year and Month. A caller sets District, SSN, Year, Month and Period
' on a holder. It then passes transaction records one at a time to AddRecordToDataset, which
' formats each field as text and appends one row, and reads the finished table back from the
' holder. The PERS column set is fixed from _MySocketProxy.ServerDataType when the holder is
' constructed, and the same flag is tested again for every added row, so the two tests must agree.
' GetProgOptData only pairs a key string with a record string.
Imports QSSNETShared.ModQuerys
Imports QSSNETBase
Imports QSSNETShared
Partial Public NotInheritable Class GlobalServerCalls
#Region "Server Classes"

    Partial Public Class GetSTRSRecordData

        ''' <summary>
        ''' Column names here must match STRSRecords exactly. Note "WR #" with a space, unlike "WR#"
        ''' in the PERS table. Any failure drops the row and writes the exception to the trace output.
        ''' </summary>
        Public Sub AddRecordToDataset(ByVal dst As TELTANORSystem.Databases.RETSYS.D_STRS_TRANS)

            Try

                Dim row As DataRow
                ' NewRow gives a detached row with the table's schema; it joins the table only at
                ' Rows.Add, so an exception part way through leaves the table unchanged.
                row = STRSRecords.NewRow
                row.Item("Report Period") = Period
                row.Item("Year") = Year
                row.Item("Report Number") = Month
                row.Item("Status") = dst.DstStatus
                row.Item("Mc Code") = dst.DstMembCode
                row.Item("Acct Code") = dst.DstRetAcctCode
                ' Format with "0.00" always gives two decimals and no thousands separator, for
                ' example 7.5 gives "7.50" and 1234.567 gives "1234.57"; every numeric column
                ' below uses the same pattern.
                row.Item("Units") = Format(dst.DstUnits, "0.00")
                row.Item("Pay Rate") = Format(dst.DstRetBaseSalary, "0.00")
                row.Item("Pay Code") = dst.DstRetPayCode
                row.Item("Earnings") = Format(dst.DstRetGross, "0.00")
                row.Item("Contrib Code") = dst.DstRetContCode
                row.Item("Taxed Contrib Rate") = Format(dst.DstRetRate, "0.00")
                row.Item("Taxed Contrib Amt") = Format(dst.DstRetContAmt, "0.00")
                row.Item("Pre-tax Contrib Rate") = Format(dst.DstBoContRate, "0.00")
                row.Item("Pre-tax Contrib Amt") = Format(dst.DstBoContAmt, "0.00")

                ' A zero date is stored as an empty string rather than as a formatted date;
                ' ToShortDateString follows the current culture, so the text of real dates depends
                ' on the machine's settings.
                If (isZeroDate(dst.DstServBeganDate)) Then
                    row.Item("Service Began") = ""
                Else
                    row.Item("Service Began") = dst.DstServBeganDate.ToShortDateString
                End If

                If (isZeroDate(dst.DstServEndedDate)) Then
                    row.Item("Service Ended") = ""
                Else
                    row.Item("Service Ended") = dst.DstServEndedDate.ToShortDateString
                End If

                row.Item("WR #") = dst.DstWrNo
                row.Item("CC Class Code") = dst.DstCcClassCode

                row.Item("CC Base Hours") = Format(dst.DstCcBaseHours, "0.00")
                row.Item("Audit ID") = dst.DstAuditId

                If (isZeroDate(dst.DstAuditDate)) Then
                    row.Item("Audit Date") = ""
                Else
                    row.Item("Audit Date") = dst.DstAuditDate.ToShortDateString
                End If

                ' The audit time is stored as the text HPTimeToStr returns; the table does no
                ' further formatting.
                row.Item("Audit Time") = HPTimeToStr(dst.DstAuditTime, True, True, "")
                ' Adding the row last means only rows whose every column was filled reach the
                ' table.
                STRSRecords.Rows.Add(row)

            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("GetSTRSRecordData.AddRecordToDataset: " & ex.ToString())

            End Try

        End Sub

        Public Overrides Function toString() As String
            ' Key layout: positions 1-3 hold the district, 4-12 the SSN, 13-16 the year and 17-18
            ' the month, and 19-40 stay blank.
            Dim s As String = Space(40)
            ' RecordKey is 40
            Try
                ' The Mid statement writes no more than the given count and no more characters
                ' than the source has, so District "7" becomes "007" while "1234" writes only
                ' "123", since PadLeft never truncates.
                Mid(s, 1, 3) = District.PadLeft(3, "0")
                Mid(s, 4, 9) = SSN.PadRight(9, " ")
                ' Only the first four characters of getFullYear's result are written.
                Mid(s, 13, 4) = getFullYear(Year)
                ' Month is not padded: "5" fills position 17 only and leaves 18 as a space, while
                ' "05" fills both.
                Mid(s, 17, 2) = Month

            Catch ex As Exception

            End Try
            ' If any step threw, the catch is empty and the partly written key is still returned,
            ' with the remaining positions left as spaces.
            Return s
        End Function

    End Class


    ''' <summary>
    ''' Holds the PERS rows for one District, SSN, Year and Month, and Period, Year and Month are
    ''' stamped on every row it adds.
    ''' </summary>
    Public Class GetPERSRecordData

        Public District As String = ""
        Public SSN As String = ""
        Public Year As String = ""
        Public Month As String = ""
        Public Status As String = ""
        Public Period As String = ""
        ''' <summary>
        ''' This table is replaced by SetupDataTable and by the Record_DataTable setter, and
        ''' AddRecordToDataset always writes to whichever table is current.
        ''' </summary>
        Private PERSRecords As New DataTable

        ''' <summary>
        ''' A table assigned here must carry the same column names, or every later
        ''' AddRecordToDataset call throws on its first missing column and drops the row.
        ''' </summary>
        Public Property Record_DataTable() As DataTable
            Get
                Return PERSRecords
            End Get
            Set(ByVal Value As DataTable)
                PERSRecords = Value
            End Set

        End Property

        ''' <summary>
        ''' The schema is built at construction, so _MySocketProxy.ServerDataType must already hold
        ''' its final value when a holder is created.
        ''' </summary>
        Public Sub New()
            Year = ""
            SetupDataTable()
        End Sub

        ''' <summary>
        ''' Every column is a String with MaxLength 300; DataTable rejects a longer value with an
        ''' exception, so in AddRecordToDataset one field over 300 characters drops the whole row.
        ''' </summary>
        Private Sub SetupDataTable()

            ' Exceptions here are swallowed, which can leave a table holding only the columns
            ' added before the failure.
            Try

                ' A new table is made on each call, so any rows held before are discarded.
                PERSRecords = New DataTable

                Dim dcol As New DataColumn
                dcol.ColumnName = "Report Period"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Year"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Report Number"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Status"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Cover Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Units"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)


                dcol = New DataColumn
                dcol.ColumnName = "Pay Rate"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)


                dcol = New DataColumn
                dcol.ColumnName = "Pay Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)


                dcol = New DataColumn
                dcol.ColumnName = "Pay Earnings"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)


                dcol = New DataColumn
                dcol.ColumnName = "Contrib Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)


                dcol = New DataColumn
                dcol.ColumnName = "Taxed Contrib Rate"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Taxed Contrib Amount"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "SB"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Employer Code"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Paid Amount"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Work Schedule"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Serv Year"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Serv Month"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                ' With "QDBI" eight more columns go between Serv Month and WR#; columns are added
                ' in display order, so the QDBI table has 29 columns and any other has 21.
                If (_MySocketProxy.ServerDataType.Trim = "QDBI") Then

                    dcol = New DataColumn
                    dcol.ColumnName = "Ext Valid"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                    dcol = New DataColumn
                    dcol.ColumnName = "Service Begin"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                    dcol = New DataColumn
                    dcol.ColumnName = "Service End"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                    dcol = New DataColumn
                    dcol.ColumnName = "Pu Cont Amt"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                    dcol = New DataColumn
                    dcol.ColumnName = "RS"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                    dcol = New DataColumn
                    dcol.ColumnName = "SC Type"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                    dcol = New DataColumn
                    dcol.ColumnName = "SC Cat"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                    dcol = New DataColumn
                    dcol.ColumnName = "Appt ID"
                    dcol.DataType = System.Type.GetType("System.String")
                    dcol.MaxLength = 300
                    PERSRecords.Columns.Add(dcol)

                End If


                ' This column is "WR#" with no space, unlike "WR #" in the STRS table.
                dcol = New DataColumn
                dcol.ColumnName = "WR#"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "WR# 2"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)


                dcol = New DataColumn
                dcol.ColumnName = "Audit ID"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Audit Date"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)

                dcol = New DataColumn
                dcol.ColumnName = "Audit Time"
                dcol.DataType = System.Type.GetType("System.String")
                dcol.MaxLength = 300
                PERSRecords.Columns.Add(dcol)


            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Period, Year and Month are copied into every row, so set them before adding the records
        ''' of one report. Any exception means the row is not added and the exception is written to the trace output.
        ''' </summary>
        Public Sub AddRecordToDataset(ByVal rec As TELTANORSystem.Databases.RETSYS.D_PERS_TRANS)

            Try

                ' Period, Year and Month come from the holder's fields, while every other value
                ' comes from rec.
                Dim row As DataRow
                row = PERSRecords.NewRow
                row.Item("Report Period") = Period
                row.Item("Year") = Year
                row.Item("Report Number") = Month
                row.Item("Status") = rec.DptStatus
                row.Item("Cover Code") = rec.DptPersCoverageCode
                row.Item("Units") = Format(rec.DptUnits, "0.00")
                row.Item("Pay Rate") = Format(rec.DptRetBaseSalary, "0.00")
                row.Item("Pay Code") = rec.DptRetPayCode
                row.Item("Pay Earnings") = Format(rec.DptRetGross, "0.00")
                row.Item("Contrib Code") = rec.DptRetContCode
                row.Item("Taxed Contrib Rate") = Format(rec.DptRetRate, "0.00")
                row.Item("Taxed Contrib Amount") = Format(rec.DptRetContAmt, "0.00")
                ' SB and Paid Amount are numeric and go through the same "0.00" formatting as the
                ' other amounts.
                row.Item("SB") = Format(rec.DptSurvBen, "0.00")
                row.Item("Employer Code") = rec.DptBoContCode
                row.Item("Paid Amount") = Format(rec.DptBoContAmt, "0.00")
                row.Item("Work Schedule") = rec.DptWorkSched
                row.Item("Serv Year") = rec.DptServYear
                row.Item("Serv Month") = rec.DptServMonth

                ' This test must give the same answer as the one in SetupDataTable. If it is
                ' "QDBI" here but was not at construction, writing "Ext Valid" throws and the row
                ' is dropped. In the reverse case the eight columns stay DBNull.
                If (_MySocketProxy.ServerDataType.Trim = "QDBI") Then

                    ' Only "**" after trimming, such as " ** ", gives "Y"; any other value,
                    ' including blank, gives "N".
                    If (rec.DptExtValidFlag.Trim = "**") Then
                        row.Item("Ext Valid") = "Y"
                    Else
                        row.Item("Ext Valid") = "N"
                    End If
                    ' The service dates pass straight to getMMDDYYYYDateFromDate with no
                    ' isZeroDate check, unlike the audit date below.
                    row.Item("Service Begin") = getMMDDYYYYDateFromDate(rec.DptServBegDate)
                    row.Item("Service End") = getMMDDYYYYDateFromDate(rec.DptServEndDate)
                    row.Item("Pu Cont Amt") = Format(rec.DptPuContAmt, "0.00")
                    row.Item("RS") = rec.DptMiscFlags
                    row.Item("SC Type") = rec.DptScType
                    row.Item("SC Cat") = rec.DptScCat
                    row.Item("Appt ID") = rec.DptApptId
                End If

                row.Item("WR#") = rec.DptWrNo
                row.Item("WR# 2") = rec.DptWrNo2
                row.Item("Audit ID") = rec.DptAuditId


                ' A zero audit date is stored as an empty string, and any other date as
                ' culture-dependent short date text.
                If (isZeroDate(rec.DptAuditDate)) Then
                    row.Item("Audit Date") = ""
                Else
                    row.Item("Audit Date") = rec.DptAuditDate.ToShortDateString
                End If

                row.Item("Audit Time") = HPTimeToStr(rec.DptAuditTime, True, True, "")
                ' The row is added only after all columns, including the QDBI ones, are set.
                PERSRecords.Rows.Add(row)

            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("GetPERSRecordData.AddRecordToDataset: " & ex.ToString())

            End Try

        End Sub


        ''' <summary>
        ''' Uses the same 40-character layout as GetSTRSRecordData.toString, so a change to one key
        ''' format needs the same change in the other.
        ''' </summary>
        Public Overrides Function toString() As String
            Dim s As String = Space(40)
            ' RecordKey is 40
            Try
                Mid(s, 1, 3) = District.PadLeft(3, "0")
                Mid(s, 4, 9) = SSN.PadRight(9, " ")
                Mid(s, 13, 4) = getFullYear(Year)
                Mid(s, 17, 2) = Month

            Catch ex As Exception

            End Try

            Return s
        End Function


    End Class


    ''' <summary>
    ''' Holds just a record key and its record text as two strings, with no formatting or checks of
    ''' its own.
    ''' </summary>
    Public Class GetProgOptData

        Public RecordKey As String = ""
        Public Record As String = ""


    End Class

#End Region

End Class
