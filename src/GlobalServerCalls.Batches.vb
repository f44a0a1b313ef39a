' Sends requests to HRE server tasks, waits for the replies, and turns fixed-width server records
' into data objects or rows of shared DataTables. Each request function prepares the shared socket
' callback object, attaches a handler to one of its notify events, and sends one command. It then
' loops on the shared _IsProcessing flag while pumping messages. The handler checks the reply's
' command and option, slices the reply into records of the header's record size, and clears
' _IsProcessing, which releases the caller. Every call uses the same flag, error fields and
' callback object, so only one request can be in flight at a time.
Imports TELTANORSystem
Imports TELTANORSystem.Databases
Imports Databases = TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures

Partial Public NotInheritable Class GlobalServerCalls
	''' <summary>
	''' Handles replies to command "18" with option STR_02. It cuts strInfo into fixed-length
	''' records and adds each one as a D_STRS_TRANS to _holdGetSTRSRecordData, which must be set
	''' before the request is sent. Status STR_02 keeps _IsProcessing set, so the caller goes on
	''' waiting. STR_03 clears it, and STR_04 or any other status stores strInfo as the database
	''' error and clears it.
	''' </summary>
	Private Shared Sub ProcessGetSTRSRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		' While this handler is attached it sees every command notification, so the command and
		' option test keeps it from acting on other requests' replies.
		If MH.strCmd = "18" And MH.strOption = STR_02 Then


			' The header fields arrive as text, and CType throws on non-numeric text, which this
			' handler does not catch.
			Dim intLength As Integer = CType(MH.strRec_Size, Integer)
			Dim intNumRecs As Integer = CType(MH.strNum_Recs, Integer)
			Select Case MH.strStatus
				' STR_01 sets the flag again instead of clearing it, so the caller stays in its
				' wait until a later reply clears it.
				Case STR_01 'no information found then
					_IsProcessing = True
					Exit Sub
				Case STR_02
					_IsProcessing = True
					' Mid is 1-based, so the first record starts at 1. With a record size of 50
					' and three records, the slices start at 1, 51 and 101.
					Dim intIndex As Integer = 1
					For i As Integer = 1 To intNumRecs
						Dim holdData As New Databases.RETSYS.D_STRS_TRANS
						' FromString returns the parsed record, which replaces the freshly created
						' instance. The proxy's ServerDataType is passed along with the slice.
						holdData = holdData.FromString(Mid(strInfo, intIndex, intLength), EntryPoint._MySocketProxy.ServerDataType)
						_holdGetSTRSRecordData.AddRecordToDataset(holdData)
						_hadDBError = False
						intIndex += intLength
					Next
				Case STR_03
					_IsProcessing = False
				Case STR_04
					_hadDBError = True
					_holdDBError = strInfo
					_IsProcessing = False
				Case Else
					_hadDBError = True
					_holdDBError = strInfo
					_IsProcessing = False
			End Select
		End If
	End Sub

	''' <summary>
	''' Requests PERS records for holdData and returns True when the server reported a database
	''' error, with the text in _holdDBError. ProcessGetPERSRecord adds the records to
	''' _holdGetPERSRecordData.
	''' </summary>
	Friend Shared Function GetPERSRecord(ByRef holdData As GetPERSRecordData) As Boolean
		' Must be set before the send, because the handler reaches the holder only through this
		' shared field.
		_holdGetPERSRecordData = holdData 'this is the required data for the call back funtions to populate
		_holdDBError = "" 'holds any database error
		_hadDBError = False

		Dim strRecord As String = holdData.ToString

		' Waits out any request still running, since starting a second one would overwrite the
		' shared flag, error fields and holder.
		While _IsProcessing
			Application.DoEvents()
		End While
		' Set before sending, so the wait below lasts until a handler clears it.
		_IsProcessing = True

		'set up to intercept return values from the server
		EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
		' The handler parses strInfo directly rather than _SCB.Records, so caching is off and any
		' old cached records are cleared.
		EntryPoint._SCB.ResetRecords()
		EntryPoint._SCB.SuppressStatus = False

		' The handlers are attached before SendCommand so that a fast reply is not missed, and
		' they are removed after the wait.
		AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetPERSRecord
		AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

		'now call the server
		_MySocket = EntryPoint._MySocketProxy

		' The command below is "18" with option STR_03, the pair ProcessGetPERSRecord tests for.
		' Changing one without the other leaves the wait running.
		_MySocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
		Dim CommandInfo As New TELTANORDataStructures.ServerCommandInfo(_MySocket.TaskInfo, "18", STR_03, STR_00, "N", strRecord)
		With _MySocket
			.CommandInfo = CommandInfo
			.SendCommand(.TaskInfo, .CommandInfo)
		End With

		' DoEvents keeps messages flowing while this call waits. If nothing ever clears
		' _IsProcessing, this loop does not end.
		While _IsProcessing
			Application.DoEvents()
		End While

		' Each RemoveHandler is wrapped so that a failure there cannot keep the function from
		' returning its result.
		Try
			RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetPERSRecord
		Catch ex As Exception
		End Try
		Try
			RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
		Catch ex As Exception
		End Try

		Return _hadDBError ' The value has already been placed into the Dataset
	End Function

	''' <summary>
	''' Follows the same flow as ProcessGetSTRSRecord, but it matches option STR_03 and adds
	''' D_PERS_TRANS records to _holdGetPERSRecordData.
	''' </summary>
	Private Shared Sub ProcessGetPERSRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		If MH.strCmd = "18" And MH.strOption = STR_03 Then


			Dim intLength As Integer = CType(MH.strRec_Size, Integer)
			Dim intNumRecs As Integer = CType(MH.strNum_Recs, Integer)
			Select Case MH.strStatus
				Case STR_01 'no information found then
					_IsProcessing = True
					Exit Sub
				Case STR_02
					_IsProcessing = True
					Dim intIndex As Integer = 1
					' If the header reports zero records, the loop body never runs and nothing is
					' added.
					For i As Integer = 1 To intNumRecs
						Dim holdData As New Databases.RETSYS.D_PERS_TRANS
						holdData = holdData.FromString(Mid(strInfo, intIndex, intLength), EntryPoint._MySocketProxy.ServerDataType)
						_holdGetPERSRecordData.AddRecordToDataset(holdData)
						_hadDBError = False
						intIndex += intLength
					Next
				Case STR_03
					_IsProcessing = False
				Case STR_04
					_hadDBError = True
					_holdDBError = strInfo
					_IsProcessing = False
				Case Else
					_hadDBError = True
					_holdDBError = strInfo
					_IsProcessing = False
			End Select
		End If
	End Sub

	''' <summary>
	''' Requests program options for holdData.RecordKey with command STR_03 and option STR_01 on the
	''' same task as GetPERSRecord. It returns True on a database error.
	''' </summary>
	Friend Shared Function GetProgOpt(ByRef holdData As GetProgOptData) As Boolean
		_holdGetProgOptData = holdData 'this is the required data for the call back functions to populate
		_holdDBError = "" 'holds any database error
		_hadDBError = False

		' Only the key is sent, whereas GetPERSRecord sends the whole ToString of its holder.
		Dim strRecord As String = holdData.RecordKey

		While _IsProcessing
			Application.DoEvents()
		End While
		_IsProcessing = True

		'set up to intercept return values from the server
		EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
		EntryPoint._SCB.ResetRecords()
		EntryPoint._SCB.SuppressStatus = False

		' Attached to NotifyProcessCommand. ProcessBatchTransRecord tests the same command and
		' option but listens on NotifyReceiveComplete.
		AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetProgOpt
		AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

		'now call the server
		_MySocket = EntryPoint._MySocketProxy

		_MySocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
		Dim CommandInfo As New TELTANORDataStructures.ServerCommandInfo(_MySocket.TaskInfo, STR_03, STR_01, STR_00, "N", strRecord)
		With _MySocket
			.CommandInfo = CommandInfo
			.SendCommand(.TaskInfo, .CommandInfo)
		End With

		' Ends only when ProcessGetProgOpt sees status STR_03, STR_04 or another status that
		' clears the flag.
		While _IsProcessing
			Application.DoEvents()
		End While

		Try
			RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetProgOpt
		Catch ex As Exception
		End Try
		Try
			RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
		Catch ex As Exception
		End Try

		Return _hadDBError
	End Function

	Private Shared Sub ProcessGetProgOpt(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		If MH.strCmd = STR_03 And MH.strOption = STR_01 Then


			Dim intLength As Integer = CType(MH.strRec_Size, Integer)
			Dim intNumRecs As Integer = CType(MH.strNum_Recs, Integer)
			Select Case MH.strStatus
				Case STR_01 'no information found then
					_IsProcessing = True
					Exit Sub
				Case STR_02
					_IsProcessing = True
					Dim intIndex As Integer = 1
					For i As Integer = 1 To intNumRecs
						' Each record overwrites Record, so after a reply of three records only
						' the third is left in _holdGetProgOptData.
						_holdGetProgOptData.Record = Mid(strInfo, intIndex, intLength)
						_hadDBError = False
						intIndex += intLength
					Next
				Case STR_03
					_IsProcessing = False
				Case STR_04
					_hadDBError = True
					_holdDBError = strInfo
					_IsProcessing = False
				Case Else
					_hadDBError = True
					_holdDBError = strInfo
					_IsProcessing = False
			End Select
		End If
	End Sub

	'FD1005
	Friend Shared Function GetFormatRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal strDistrict As String, ByVal strYear As String, ByVal strOption As String) As String
		' Unlike the single-record lookups, this caches records and suppresses status, because
		' ProcessFormatRecord reads the whole reply from _SCB.Records.
		EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
		EntryPoint._SCB.ResetRecords()
		EntryPoint._SCB.SuppressStatus = True
		' Columns are created only on the first call. Later calls reuse the schema and only clear
		' the rows.
		If _FormDataTable.Columns.Count = 0 Then
			_FormDataTable.Columns.Add("FormNo")
			_FormDataTable.Columns.Add("FormStart", Type.GetType("System.DateTime"))
			_FormDataTable.Columns.Add("FormEnd", Type.GetType("System.DateTime"))
			_FormDataTable.Columns.Add("FormBatchNo")
			_FormDataTable.Columns.Add("FormSiteNo")
			_FormDataTable.Columns.Add("FormSiteName")
			_FormDataTable.Columns.Add("FormSiteAbbr")
			_FormDataTable.Columns.Add("FormComboDesc")
		End If

		' add a blank row.
		_FormDataTable.Rows.Clear()
		' The table always starts with this empty entry ahead of the server rows, so it holds one
		' row even when the server returns nothing.
		Dim myRow As DataRow = _FormDataTable.NewRow()
		myRow("FormNo") = ""
		_FormDataTable.Rows.Add(myRow)
		'now make the call
		Dim strRec_Key As String = ""
		' The key is the district padded to three digits, getFullYear's year, the option as given,
		' and the user's site padded to four. A district of "7" and a site of "12" give "007" +
		' year + option + "0012". If strDistrict is Nothing, PadLeft throws, the exception is
		' swallowed, and the key stays "".
		Try
			strRec_Key = strRec_Key & strDistrict.PadLeft(3, "0")
			strRec_Key = strRec_Key & getFullYear(strYear)
			strRec_Key = strRec_Key & strOption
			strRec_Key = strRec_Key & TELTANORClass.UserSite.PadLeft(4, "0")
		Catch ex As Exception
		End Try
		' Set up to intercept output from server
		AddHandler EntryPoint._SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessFormatRecord)
		AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

		' The flag is set without first waiting for a running request, unlike GetPERSRecord.
		_IsProcessing = True

		Dim TaskInfo As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRPTA", "GENERAL")
		' Sends through the caller's SearchSocket, not the shared proxy. Command STR_10 with
		' option STR_03 must match the test in ProcessFormatRecord.
		SearchSocket.SendCommand(TaskInfo, New TELTANORDataStructures.ServerCommandInfo(TaskInfo, STR_10, STR_03, STR_00, "N", strRec_Key))


		While _IsProcessing
			Application.DoEvents()
		End While

		' The result is left in _FormDataTable. The return value is always an empty string.
		Return ""

	End Function

	''' <summary>
	''' Reads the cached records, splits them by the header's record size, and appends one row per
	''' record to _FormDataTable after the blank row.
	''' </summary>
	Private Shared Sub ProcessFormatRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		If MH.strCmd = STR_10 And MH.strOption = STR_03 Then
			remDatabaseEventHandles()

			' strip off strings with nothing in them from records
			Dim strInfoParts() As String = EntryPoint._SCB.Records
			' Nothing in the first slot means nothing was cached. The wait ends, and the table
			' keeps only its blank row.
			If strInfoParts(LBound(strInfoParts)) Is Nothing Then
				_IsProcessing = False
				Exit Sub
			End If
			Dim strRecords() As String = SplitRecords(strInfoParts, CType(MH.strRec_Size, Integer), False)
			' A field that cannot convert throws here.
			' The remaining rows are skipped, but _IsProcessing is still cleared below so the
			' caller's wait ends.
			Try
				Select Case MH.strStatus

					Case STR_03

						'Now add to the dataset
						For i As Integer = 0 To UBound(strRecords)
							Dim myRow As DataRow = _FormDataTable.NewRow()
							' Record layout: form 1-6, start 7-16, end 17-26, batch 27-30, site
							' number 31-34, site name 35-64, abbreviation 65-72.
							myRow("FormNo") = Mid(strRecords(i), 1, 6)
							Dim dtDate As DateTime
							' TryParse uses the current culture. A blank or unparsable date leaves
							' DBNull in the column instead of throwing.
							If DateTime.TryParse(Mid(strRecords(i), 7, 10), dtDate) Then
								myRow("FormStart") = dtDate
							Else
								myRow("FormStart") = DBNull.Value
							End If
							If DateTime.TryParse(Mid(strRecords(i), 17, 10), dtDate) Then
								myRow("FormEnd") = dtDate
							Else
								myRow("FormEnd") = DBNull.Value
							End If
							myRow("FormBatchNo") = Mid(strRecords(i), 27, 4)
							myRow("FormSiteNo") = Mid(strRecords(i), 31, 4)
							myRow("FormSiteName") = Mid(strRecords(i), 35, 30)
							myRow("FormSiteAbbr") = Mid(strRecords(i), 65, 8)
							' Joins the form number and site, so "000123" and "0045" give "000123
							' - 0045".
							myRow("FormComboDesc") = Mid(strRecords(i), 1, 6) & " - " & Mid(strRecords(i), 31, 4)
							_FormDataTable.Rows.Add(myRow)
						Next

					' STR_04 and STR_05 add no rows, but the header is still stored and the wait
					' still ends.
					Case STR_04
					Case STR_05
				End Select
				' Holds the last matching header. A throw in the loop above skips this assignment.
				_LastMessageHeader = MH
			Catch ex As Exception
			End Try
			_IsProcessing = False
		End If
	End Sub

	'FD1024
	Friend Shared Function GetTimeCardRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal strDistrict As String, ByVal strYear As String, ByVal strForm As String) As String
		' Same setup as GetFormatRecords: records are cached for the handler to read from
		' _SCB.Records.
		EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
		EntryPoint._SCB.ResetRecords()
		EntryPoint._SCB.SuppressStatus = True
		' All column names come from the shared _GRD_ constants, and every column is typed String.
		If _TimeCardDataTable.Columns.Count = 0 Then
			_TimeCardDataTable.Columns.Add(_GRD_SEQ, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_EMP_NO, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_EMP_NAME, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_BUDGET, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_RATE, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_WEEK1, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_WEEK2, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_WEEK3, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_WEEK4, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_WEEK5, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_TOTAL, Type.GetType("System.String"))
			_TimeCardDataTable.Columns.Add(_GRD_REC_DATA, Type.GetType("System.String"))
		End If

		' Unlike the form and batch lists, no blank row is added here, so an empty reply leaves
		' the table empty.
		_TimeCardDataTable.Rows.Clear()
		'now make the call
		Dim strRec_Key As String = ""
		' The key is the district padded to three digits, the full year, and the form as given; a
		' district of "12" becomes "012".
		Try
			strRec_Key = strRec_Key & strDistrict.PadLeft(3, "0")
			strRec_Key = strRec_Key & getFullYear(strYear)
			strRec_Key = strRec_Key & strForm
		Catch ex As Exception
		End Try
		' Set up to intercept output from server
		AddHandler EntryPoint._SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessTimeCardRecord)
		AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

		_IsProcessing = True

		Dim TaskInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPTA", "GENERAL")
		' Command STR_02 with option STR_01 is the pair ProcessTimeCardRecord tests for.
		SearchSocket.SendCommand(TaskInfo, New TELTANORDataStructures.ServerCommandInfo(TaskInfo, STR_02, STR_01, STR_00, "N", strRec_Key))


		While _IsProcessing
			Application.DoEvents()
		End While

		Return ""

	End Function

	''' <summary>
	''' Turns the cached time-card records into sorted rows of _TimeCardDataTable. Fields are sliced
	''' at fixed columns and mostly trimmed.
	''' </summary>
	Private Shared Sub ProcessTimeCardRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		If MH.strCmd = STR_02 And MH.strOption = STR_01 Then
			remDatabaseEventHandles()

			' strip off strings with nothing in them from records
			Dim strInfoParts() As String = EntryPoint._SCB.Records
			If strInfoParts(LBound(strInfoParts)) Is Nothing Then
				_IsProcessing = False
				Exit Sub
			End If
			Dim strRecords() As String = SplitRecords(strInfoParts, CType(MH.strRec_Size, Integer), False)
			Try
				Select Case MH.strStatus

					Case STR_03

						' Array.Sort compares whole record strings, so rows are ordered by their
						' leading characters: the 4-character sequence field, then the employee
						' number.
						Array.Sort(strRecords)
						'Now add to the dataset
						For i As Integer = 0 To UBound(strRecords)
							Dim myRow As DataRow = _TimeCardDataTable.NewRow()
							' The round trip through Integer drops leading zeros, so "0012"
							' becomes "12". A non-numeric sequence throws, and the Catch below
							' skips the remaining rows.
							myRow(_GRD_SEQ) = CType(Mid(strRecords(i), 1, 4), Integer).ToString
							' Layout continues: employee 5-15, name 16-45, budget 46-109, rate
							' 110-119, five 5-character weeks from 120 to 144, total 145-150,
							' record data 151-176.
							myRow(_GRD_EMP_NO) = Mid(strRecords(i), 5, 11)
							myRow(_GRD_EMP_NAME) = Mid(strRecords(i), 16, 30)
							myRow(_GRD_BUDGET) = Trim(Mid(strRecords(i), 46, 64))
							myRow(_GRD_RATE) = Mid(strRecords(i), 110, 10)
							myRow(_GRD_WEEK1) = Trim(Mid(strRecords(i), 120, 5))
							myRow(_GRD_WEEK2) = Trim(Mid(strRecords(i), 125, 5))
							myRow(_GRD_WEEK3) = Trim(Mid(strRecords(i), 130, 5))
							myRow(_GRD_WEEK4) = Trim(Mid(strRecords(i), 135, 5))
							myRow(_GRD_WEEK5) = Trim(Mid(strRecords(i), 140, 5))
							myRow(_GRD_TOTAL) = Mid(strRecords(i), 145, 6)
							' The record data is kept untrimmed, so its width stays as sent.
							myRow(_GRD_REC_DATA) = Mid(strRecords(i), 151, 26)
							_TimeCardDataTable.Rows.Add(myRow)
						Next

					Case STR_04
					Case STR_05
				End Select
				_LastMessageHeader = MH
			Catch ex As Exception
			End Try
			_IsProcessing = False

		End If
	End Sub

	'Pay lines of one employee for the Time Card screen (HRE/HRPTA 02/03)
	Friend Shared Function GetPayLineRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal strDistrict As String, ByVal strYear As String, ByVal strSSN As String, ByVal strSite As String) As String
		' Fills _PayLineDataTable with one employee's pay lines. It uses command STR_02 with
		' option STR_03, the same command as the time card request but a different option.
		EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
		EntryPoint._SCB.ResetRecords()
		EntryPoint._SCB.SuppressStatus = True
		If _PayLineDataTable.Columns.Count = 0 Then
			_PayLineDataTable.Columns.Add(_GRD_PAY_LINE_NO, Type.GetType("System.String"))
			_PayLineDataTable.Columns.Add(_GRD_ACCT_CLASS, Type.GetType("System.String"))
			_PayLineDataTable.Columns.Add(_GRD_ACCT_PPP_SEQ, Type.GetType("System.String"))
			_PayLineDataTable.Columns.Add(_GRD_ACCT_PPA_SEQ, Type.GetType("System.String"))
			_PayLineDataTable.Columns.Add(_GRD_STAT_DED, Type.GetType("System.String"))
			_PayLineDataTable.Columns.Add(_GRD_POS_NO, Type.GetType("System.String"))
			_PayLineDataTable.Columns.Add(_GRD_PLRATE, Type.GetType("System.String"))
			_PayLineDataTable.Columns.Add(_GRD_PAY_TYPE, Type.GetType("System.String"))
		End If

		' Only the rows are cleared, and no blank row is added.
		_PayLineDataTable.Rows.Clear()
		'now make the call
		Dim strRec_Key As String = ""
		Try
			' The key is district(3), full year(4), SSN(9, dashes removed) and the form's site(4).
			strRec_Key = strRec_Key & strDistrict.PadLeft(3, "0")
			strRec_Key = strRec_Key & getFullYear(strYear)
			' "123-45-6789" becomes "123456789", and a short value such as "4567" becomes
			' "000004567".
			strRec_Key = strRec_Key & strSSN.Replace("-", "").PadLeft(9, "0")
			strRec_Key = strRec_Key & strSite.PadLeft(4, "0")
		Catch ex As Exception
		End Try
		' Set up to intercept output from server
		AddHandler EntryPoint._SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessPayLineRecord)
		AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

		_IsProcessing = True

		Dim TaskInfo As New TELTANORDataStructures.ServerTaskInfo("HRE", "HRPTA", "GENERAL")
		' Command and option must match the test in ProcessPayLineRecord, or the caller's wait
		' never ends.
		SearchSocket.SendCommand(TaskInfo, New TELTANORDataStructures.ServerCommandInfo(TaskInfo, STR_02, STR_03, STR_00, "N", strRec_Key))


		While _IsProcessing
			Application.DoEvents()
		End While

		Return ""

	End Function

	''' <summary>
	''' Slices each cached pay line record into the columns of _PayLineDataTable. STR_04 and STR_05
	''' only store the header.
	''' </summary>
	Private Shared Sub ProcessPayLineRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		If MH.strCmd = STR_02 And MH.strOption = STR_03 Then
			remDatabaseEventHandles()

			Dim strInfoParts() As String = EntryPoint._SCB.Records
			If strInfoParts(LBound(strInfoParts)) Is Nothing Then
				_IsProcessing = False
				Exit Sub
			End If
			Dim strRecords() As String = SplitRecords(strInfoParts, CType(MH.strRec_Size, Integer), False)
			Try
				Select Case MH.strStatus

					Case STR_03

						For i As Integer = 0 To UBound(strRecords)
							Dim myRow As DataRow = _PayLineDataTable.NewRow()
							' The record layout (96) is pay line 1-2, account class 3-66, PPP
							' sequence 67-68, PPA sequence 69-70, stat-ded profile 71-74, position
							' 75-82, rate 83-92 ("12.50") and pay type 93-96.
							myRow(_GRD_PAY_LINE_NO) = Mid(strRecords(i), 1, 2)
							myRow(_GRD_ACCT_CLASS) = Trim(Mid(strRecords(i), 3, 64))
							myRow(_GRD_ACCT_PPP_SEQ) = Mid(strRecords(i), 67, 2)
							myRow(_GRD_ACCT_PPA_SEQ) = Mid(strRecords(i), 69, 2)
							myRow(_GRD_STAT_DED) = Trim(Mid(strRecords(i), 71, 4))
							myRow(_GRD_POS_NO) = Trim(Mid(strRecords(i), 75, 8))
							' The rate stays as trimmed text, and no numeric conversion happens
							' here.
							myRow(_GRD_PLRATE) = Trim(Mid(strRecords(i), 83, 10))
							myRow(_GRD_PAY_TYPE) = Trim(Mid(strRecords(i), 93, 4))
							_PayLineDataTable.Rows.Add(myRow)
						Next

					Case STR_04
					Case STR_05
				End Select
				_LastMessageHeader = MH
			Catch ex As Exception
			End Try
			_IsProcessing = False

		End If
	End Sub

	'FD1027
	Friend Shared Function GetBatchRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal strDistrict As String, ByVal strYear As String) As String
		' Fills _BatchDataTable with the batches for a district and year, led by an empty entry.
		EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
		EntryPoint._SCB.ResetRecords()
		EntryPoint._SCB.SuppressStatus = True
		' Columns added by name alone get the DataTable default type, String.
		If _BatchDataTable.Columns.Count = 0 Then
			_BatchDataTable.Columns.Add(_GRD_BATCH)
			_BatchDataTable.Columns.Add(_GRD_BATCH_DESC)
		End If

		' add a blank row.
		_BatchDataTable.Rows.Clear()
		Dim myRow As DataRow = _BatchDataTable.NewRow()
		myRow(_GRD_BATCH) = ""
		myRow(_GRD_BATCH_DESC) = ""
		_BatchDataTable.Rows.Add(myRow)
		'now make the call
		Dim strRec_Key As String = ""
		Try
			' The key is just the padded district and the full year, with no site or option.
			strRec_Key = strRec_Key & strDistrict.PadLeft(3, "0")
			strRec_Key = strRec_Key & getFullYear(strYear)
		Catch ex As Exception
		End Try
		' Set up to intercept output from server
		AddHandler EntryPoint._SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessBatchRecord)
		AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

		_IsProcessing = True

		Dim TaskInfo As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRPTA", "GENERAL")
		' Command STR_10 with option STR_04 shares its command with the form lookup but uses a
		' different option.
		SearchSocket.SendCommand(TaskInfo, New TELTANORDataStructures.ServerCommandInfo(TaskInfo, STR_10, STR_04, STR_00, "N", strRec_Key))


		While _IsProcessing
			Application.DoEvents()
		End While

		Return ""

	End Function

	''' <summary>
	''' Appends one row per cached batch record, keeping the 4-character batch number and a combined
	''' display text.
	''' </summary>
	Private Shared Sub ProcessBatchRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		If MH.strCmd = STR_10 And MH.strOption = STR_04 Then
			remDatabaseEventHandles()

			' strip off strings with nothing in them from records
			Dim strInfoParts() As String = EntryPoint._SCB.Records
			If strInfoParts(LBound(strInfoParts)) Is Nothing Then
				_IsProcessing = False
				Exit Sub
			End If
			Dim strRecords() As String = SplitRecords(strInfoParts, CType(MH.strRec_Size, Integer), False)
			Try
				Select Case MH.strStatus

					Case STR_03

						'Now add to the dataset
						For i As Integer = 0 To UBound(strRecords)
							Dim myRow As DataRow = _BatchDataTable.NewRow()
							myRow(_GRD_BATCH) = Mid(strRecords(i), 1, 4)
							' A batch "0003" with a description of "Weekly" padded to 30
							' characters gives "0003 - Weekly".
							myRow(_GRD_BATCH_DESC) = Mid(strRecords(i), 1, 4) & " - " & Trim(Mid(strRecords(i), 5, 30))
							_BatchDataTable.Rows.Add(myRow)
						Next

					Case STR_04
					Case STR_05
				End Select
				_LastMessageHeader = MH
			Catch ex As Exception
			End Try
			_IsProcessing = False

		End If
	End Sub

	'FD1035
	Friend Shared Function GetBatchTransRecords(ByRef SearchSocket As TELTANORSocketProxy, ByVal strDistrict As String, ByVal strYear As String, ByVal strBatch As String, ByVal strSSN As String, ByVal strSite As String) As String
		' Fills _BatchTransDataTable with one batch's transactions for an SSN and site. A server
		' error message is kept in _holderrormessage.
		EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
		EntryPoint._SCB.ResetRecords()
		EntryPoint._SCB.SuppressStatus = True
		' Only the start and end columns are DateTime. Every other column is String, including the
		' passed-back record data.
		If _BatchTransDataTable.Columns.Count = 0 Then
			_BatchTransDataTable.Columns.Add(_GRD_TRAN_CODE, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_HOURS_DAYS, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add("RATE", Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_HOURS_DAY, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_PAY_AMOUNT, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_PAY_TYPE, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_START_DATE, Type.GetType("System.DateTime"))
			_BatchTransDataTable.Columns.Add(_GRD_END_DATE, Type.GetType("System.DateTime"))
			_BatchTransDataTable.Columns.Add(_GRD_SSN, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_EMP_NAME, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_ACCOUNT, Type.GetType("System.String"))
			_BatchTransDataTable.Columns.Add(_GRD_REC_DATA_OVERRIDE, Type.GetType("System.String")) 'Passed Back Overrides
			_BatchTransDataTable.Columns.Add(_GRD_REC_DATA_RATE_TYPE, Type.GetType("System.String")) 'Passed Back Rate Type - There is no display for this
			_BatchTransDataTable.Columns.Add(_GRD_REC_DATA_STAT_DED_PROFILE, Type.GetType("System.String")) 'Passed Back Deduction Profile - There is no display for this
			_BatchTransDataTable.Columns.Add(_GRD_REC_DATA_SSN, Type.GetType("System.String")) 'Passed Back SSN
		End If

		' Cleared so that an error from an earlier call is not mistaken for one from this request.
		' The handler sets it on STR_04.
		_holderrormessage = ""
		_BatchTransDataTable.Rows.Clear()
		'now make the call
		Dim strRec_Key As String = ""
		Try
			' The key order is district(3), full year, SSN(9), batch(4), site(4), so the SSN comes
			' before the batch; a batch of "7" becomes "0007".
			strRec_Key = strRec_Key & strDistrict.PadLeft(3, "0")
			strRec_Key = strRec_Key & getFullYear(strYear)
			strRec_Key = strRec_Key & strSSN.Replace("-", "").PadLeft(9, "0")
			strRec_Key = strRec_Key & strBatch.PadLeft(4, "0")
			strRec_Key = strRec_Key & strSite.PadLeft(4, "0")
		Catch ex As Exception
		End Try
		' Set up to intercept output from server
		AddHandler EntryPoint._SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessBatchTransRecord)
		AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

		_IsProcessing = True

		Dim TaskInfo As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRPTA", "GENERAL")
		' Command STR_03 with option STR_01 is the same pair GetProgOpt uses. Only the attached
		' handler and event differ.
		SearchSocket.SendCommand(TaskInfo, New TELTANORDataStructures.ServerCommandInfo(TaskInfo, STR_03, STR_01, STR_00, "N", strRec_Key))


		While _IsProcessing
			Application.DoEvents()
		End While

		Return ""

	End Function


	''' <summary>
	''' Slices each cached transaction record into _BatchTransDataTable. On status STR_04 it keeps
	''' the reply text as the error message.
	''' </summary>
	Private Shared Sub ProcessBatchTransRecord(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		If MH.strCmd = STR_03 And MH.strOption = STR_01 Then
			remDatabaseEventHandles()

			Dim strInfoParts() As String = EntryPoint._SCB.Records
			If strInfoParts(LBound(strInfoParts)) Is Nothing Then
				_IsProcessing = False
				Exit Sub
			End If
			Dim strRecords() As String = SplitRecords(strInfoParts, CType(MH.strRec_Size, Integer), False)
			Try
				Select Case MH.strStatus

					Case STR_03

						For i As Integer = 0 To UBound(strRecords)
							Dim myRow As DataRow = _BatchTransDataTable.NewRow()
							' The record layout (200) is tran code 1-2, hours/days 3-9, rate
							' 10-19, hours per day 20-24, pay amount 25-34, pay type 35-38, start
							' 39-48 and end 49-58 (MM/dd/yyyy), SSN 59-69, name 70-99, account
							' 100-163, and the passed-back overrides 164-179, rate type 180, stat-ded
							' profile 181-184 and SSN 185-193; 194-200 reserved.
							myRow(_GRD_TRAN_CODE) = Mid(strRecords(i), 1, 2)
							myRow(_GRD_HOURS_DAYS) = Trim(Mid(strRecords(i), 3, 7))
							myRow("RATE") = Trim(Mid(strRecords(i), 10, 10))
							myRow(_GRD_HOURS_DAY) = Trim(Mid(strRecords(i), 20, 5))
							myRow(_GRD_PAY_AMOUNT) = Trim(Mid(strRecords(i), 25, 10))
							myRow(_GRD_PAY_TYPE) = Trim(Mid(strRecords(i), 35, 4))
							' A blank date is skipped, so the DateTime column stays DBNull.
							' Otherwise the text is converted by the column, and a value it cannot
							' convert throws and skips the remaining rows.
							If Trim(Mid(strRecords(i), 39, 10)) <> "" Then myRow(_GRD_START_DATE) = Mid(strRecords(i), 39, 10)
							If Trim(Mid(strRecords(i), 49, 10)) <> "" Then myRow(_GRD_END_DATE) = Mid(strRecords(i), 49, 10)
							myRow(_GRD_SSN) = Mid(strRecords(i), 59, 11)
							myRow(_GRD_EMP_NAME) = Trim(Mid(strRecords(i), 70, 30))
							myRow(_GRD_ACCOUNT) = Trim(Mid(strRecords(i), 100, 64))
							myRow(_GRD_REC_DATA_OVERRIDE) = Mid(strRecords(i), 164, 16)
							myRow(_GRD_REC_DATA_RATE_TYPE) = Mid(strRecords(i), 180, 1)
							myRow(_GRD_REC_DATA_STAT_DED_PROFILE) = Mid(strRecords(i), 181, 4)
							myRow(_GRD_REC_DATA_SSN) = Mid(strRecords(i), 185, 9)
							_BatchTransDataTable.Rows.Add(myRow)
						Next

					Case STR_04
						' Gives the caller the server's error text after the wait. It is reset at
						' the start of each GetBatchTransRecords call.
						_holderrormessage = strInfo
					Case STR_05
				End Select
				_LastMessageHeader = MH
			Catch ex As Exception
			End Try
			_IsProcessing = False

		End If
	End Sub
End Class
