' Lists the master files reported by the server and compares each server timestamp with the one
' held by the matching nested cache class inside MasterfileDataCache, so the user can see which
' cached copies are current and clear one or all of them. LoadData first calls
' GetMasterFileRecords, which sends one request through the shared socket proxy and pumps the
' message loop until ProcessMasterfileRecords or HandleMasterFileTimeout clears the shared
' _IsProcessing flag; each returned record becomes a row in the shared _MasterfileRecs table
' marked OnFile "N". LoadData then uses reflection to create every public nested type whose name
' ends in "_CACHE" and, if it holds tables, fills in its row through SetInformation. Rows that no
' cache class claimed are dropped, and the table is bound to grdMain. ClearRow and Clear All empty
' the caches and then call LoadData again.
Imports TELTANORSystem.TELTANORNetBase
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports QSSNETDatabase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.GUI

Public Class frmMasterfileDataCache
    ''' <summary>
    ''' Shared by every instance of this form. It is True while a master file request is in flight.
    ''' GetMasterFileRecords waits on it before sending and again after sending. The callbacks set
    ''' it to False on status "03", "04" or any unlisted code, and on timeout.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    ''' <summary>
    ''' Shared table rebuilt on each GetMasterFileRecords call. It holds one row per server record
    ''' and is the binding source of grdMain after LoadData.
    ''' </summary>
    Private Shared _MasterfileRecs As DataTable
    Private _NumOfRecsReturned As Integer = -1
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' True only while the LoadData call made from Form1_Load is running.
    ''' </summary>
    Private _InitialLoad As Boolean = False
    Private _ScreenTitle As String = "Reload Master Files"

    ''' <summary>
    ''' Image columns for the match icon and the reload (clear) icon. FormatMainGrid adds them at
    ''' positions CCheckmark and CClear.
    ''' </summary>
    Private _CheckCol As New DataGridViewImageColumn
    Private _ClearCol As New DataGridViewImageColumn

    ''' <summary>
    ''' Column indexes in the order FormatMainGrid adds the columns. If that order changes, these
    ''' must change too, because CClear and CFileName are used to find the Reload column and to read
    ''' the hidden file name.
    ''' </summary>
    Const CMasterfileName = 0
    Const CFileName = 1
    Const CDisplayName = 2
    Const CServerDateTime = 3
    Const CCacheDateTime = 4
    Const CCheckmark = 5
    Const CClear = 6
    Const CKey = 7

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A key press or a click on the form clears the status text.
    ''' </summary>
    Private Sub frmMasterfileDataCache_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        SetFormDisplayStatus(Me, "")
    End Sub

    Private Sub frmMasterfileDataCache_MouseClick(sender As Object, e As MouseEventArgs) Handles MyBase.MouseClick
        SetFormDisplayStatus(Me, "")
    End Sub

    ''' <summary>
    ''' The order matters: the columns must be created by FormatMainGrid before LoadData binds the
    ''' table, because AutoGenerateColumns is off and only those columns will show data.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupIcons()
        LoadSettings()
        setupFormCaption()
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.QSSSTATUSSTRIP_ACCTLENGTH7, TELTANOREnumerations.DATA_FORM_MODE.ADD_NO_SAVE)

        ' Folder used by the grid's output feature when it writes files.
        grdMain.FileSaveLocation = TELTANORPathDataQCCUser & "\temp\"

        FormatMainGrid()
        _InitialLoad = True
        LoadData()
        _InitialLoad = False
    End Sub

    ''' <summary>
    ''' Persists the form and grid layout under the same grid key that FormatMainGrid loads.
    ''' </summary>
    Private Sub frmMasterfileDataCache_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Opens the companion screen form without waiting for it; any error is ignored.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim frm As New frmMasterfileDataCacheScreens
            frm.Show()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter on the Reload column reloads the current row's master file. A wait cursor means
    ''' another action is still running, for example while GetMasterFileRecords pumps messages, so
    ''' the handler returns instead of starting a second one.
    ''' </summary>
    Private Sub grdMain_KeyDown(sender As Object, e As KeyEventArgs) Handles grdMain.KeyDown
        If e.KeyValue = Keys.Enter AndAlso grdMain.ColIndex = grdMain.Columns(CClear).Index Then
            Try
                If Cursor = Cursors.WaitCursor Then
                    Exit Sub
                End If
                Cursor = Cursors.WaitCursor
                ClearRow()
            Catch ex As Exception

            Finally
                Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A mouse click in the Reload column does the same as Enter in that column, with the same
    ''' wait-cursor guard.
    ''' </summary>
    Private Sub grdMain_MouseClick(sender As Object, e As MouseEventArgs) Handles grdMain.MouseClick
        If grdMain.ColIndex = grdMain.Columns(CClear).Index Then
            Try
                If Cursor = Cursors.WaitCursor Then
                    Exit Sub
                End If
                Cursor = Cursors.WaitCursor
                ClearRow()
            Catch ex As Exception

            Finally
                Cursor = Cursors.Default
            End Try
        End If
    End Sub

#Region "Toolstrip & Menu"

    ''' <summary>
    ''' Empties every cache through MasterfileDataCache.ClearAllRecords, then reloads. Classes whose
    ''' TableCount then reports no tables drop out of the grid.
    ''' </summary>
    Private Sub mnuClearAll_Click(sender As Object, e As EventArgs) Handles mnuClearAll.Click, tsbClearAll.Click
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor

            MasterfileDataCache.ClearAllRecords()

            LoadData()
        Catch ex As Exception
            MessageBox.Show("Unable to clear the master files: " & ex.Message, _ScreenTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Requests the server list again and recompares it with the caches; any error is ignored.
    ''' </summary>
    Private Sub tsbRefresh_Click(sender As Object, e As EventArgs) Handles mnuRefresh.Click, tsbRefresh.Click
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor

            LoadData()
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsbReturn_Click(sender As Object, e As EventArgs) Handles tsbReturnMain.Click, mnuReturnMain.Click
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor

            Me.Close()
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sends the grid contents to the grid's own output feature and reports any error in a message
    ''' box.
    ''' </summary>
    Private Sub mnuGridOutput_Click(sender As Object, e As EventArgs) Handles mnuGridOutput.Click, tsbGridOutput.Click
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor

            grdMain.OutputGrid()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Grid Output", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Prints the form and reports any error in a message box.
    ''' </summary>
    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs) Handles tsbPrintScreen.Click, mnuPrint.Click
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor

            TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Print this Form", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Reads the hidden FileName cell of the current row and looks for a public nested type of
    ''' MasterfileDataCache with exactly that name. For the match, it creates an instance, calls
    ''' ClearMasterfiles on it, deletes the matching text file and reloads the grid. If no type
    ''' matches, nothing happens.
    ''' </summary>
    Private Sub ClearRow()
        Try

            Dim FileName As String = grdMain.GetCellValue(CFileName, grdMain.GetCurrentRow()).ToString.Trim

            Dim Info As MemberInfo()
            ' GetMembers with no flags returns only public members, so only public nested types
            ' can be matched.
            Info = GetType(MasterfileDataCache).GetMembers()

            Dim ctr As Integer
            For ctr = 0 To Info.Length - 1
                Dim Member As MemberInfo = Info(ctr)

                If Member.MemberType = MemberTypes.NestedType Then
                    ' FileName holds a name built in ProcessMasterfileRecords, for example
                    ' "ABC_DEF_CACHE" from key "ABC.DEF", so it is compared with the nested type
                    ' name as it stands.
                    If Member.Name.EndsWith("_CACHE") Then
                        If FileName = Member.Name Then
                            Try
                                ' "+" is the CLR separator for a nested type name. The type must
                                ' have a public parameterless constructor, or the lookup fails and
                                ' the error is shown to the user.
                                CallByName(Type.GetType("SELVEVEL.MasterfileDataCache+" & Member.Name).GetConstructor(Type.EmptyTypes).Invoke(New Object() {}), _
                                           "ClearMasterfiles", CallType.Method)

                                ' For the example above, the path is
                                ' TELTANORPathDataQCCUser\MasterFiles\ABC_DEF_CACHE.txt. A missing
                                ' file is skipped without error.
                                Dim strFileName As String = TELTANORPathDataQCCUser & "\MasterFiles\" & FileName & ".txt"
                                If File.Exists(strFileName) Then
                                    File.Delete(strFileName)
                                End If

                                ' The grid is reloaded on success and on failure so it matches the
                                ' cache state. Exit Sub stops the search after the first match.
                                LoadData()
                                Exit Sub
                            Catch ex As Exception
                                MessageBox.Show("Unable to reload " & FileName & ": " & ex.Message, _ScreenTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                LoadData()
                                Exit Sub
                            End Try
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies one cache class's values into the table row whose FileName matches. A cache class
    ''' with no server row is ignored. Each value must be a String or DirectCast throws, and the
    ''' catch then leaves the row only partly filled.
    ''' </summary>
    Private Sub SetInformation(ByVal FileName As String, ByVal DateTime As Object, ByVal MasterfileName As Object, ByVal keys As Object)
        Try

            Dim sRowFilter As String = "FileName = '" & FileName & "'"
            Dim allRows As New DataView(_MasterfileRecs, sRowFilter, "FileName", DataViewRowState.CurrentRows)
            If allRows.Count = 0 Then
                Exit Sub
            End If
            ' A filled row gets OnFile "Y", which keeps it from being removed in LoadData.
            allRows.Item(0)("CacheDateTime") = DirectCast(DateTime, String)
            allRows.Item(0)("OnFile") = "Y"
            allRows.Item(0)("MasterfileName") = DirectCast(MasterfileName, String)
            allRows.Item(0)("Clear") = GetTELTANORIcon("icoTRASH24").ToBitmap
            allRows.Item(0)("Key") = DirectCast(keys, String)

            ' The raw stamps are compared before either one is reformatted below; after
            ' reformatting, the strings would no longer match the source values.
            If allRows.Item(0)("CacheDateTime").ToString = allRows.Item(0)("ServerDateTime").ToString Then
                allRows.Item(0)("Checkmark") = GetTELTANORIcon("icoCHECKSINGLE24").ToBitmap
            Else
                allRows.Item(0)("Checkmark") = GetTELTANORIcon("icoDELETE24").ToBitmap
            End If

            Dim strDate As String = allRows.Item(0)("CacheDateTime").ToString
            If strDate.Trim <> "" Then
                ' A stamp is read as year in characters 1 to 4, month in 5 and 6, and day in 7 and
                ' 8, and is shown as month/day/year. Everything from character 9 on is turned into
                ' an integer and formatted as a time by HPTimetoStrMulti.
                Dim strCacheDate As String = (Mid(strDate, 5, 2) & "/" & Mid(strDate, 7, 2) & "/" & Mid(strDate, 1, 4))
                ' If the remainder is not numeric, CInt throws, and the catch leaves the row as it
                ' stood at that point.
                Dim strCacheTime As String = HPTimetoStrMulti(CInt(Mid(strDate, 9)), "HH:mm:ss")
                allRows.Item(0)("CacheDateTime") = strCacheDate & " " & strCacheTime
            End If
            ' The server stamp is reformatted the same way, and only after the match test above.
            strDate = allRows.Item(0)("ServerDateTime").ToString
            If strDate.Trim <> "" Then
                Dim strServerDate As String = (Mid(strDate, 5, 2) & "/" & Mid(strDate, 7, 2) & "/" & Mid(strDate, 1, 4))
                Dim strServerTime As String = HPTimetoStrMulti(CInt(Mid(strDate, 9)), "HH:mm:ss")

                allRows.Item(0)("ServerDateTime") = strServerDate & " " & strServerTime
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the table from the server, marks each row that has a loaded cache class, removes
    ''' the rest, sorts by master file name and binds the result. Any error stops the rebuild and is
    ''' ignored.
    ''' </summary>
    Private Sub LoadData()
        Try

            GetMasterFileRecords()
            Dim Info As MemberInfo()
            Info = GetType(MasterfileDataCache).GetMembers()

            Dim ctr As Integer
            For ctr = 0 To Info.Length - 1
                Dim Member As MemberInfo = Info(ctr)
                If Member.MemberType = MemberTypes.NestedType Then
                    If Member.Name.EndsWith("_CACHE") Then
                        Try
                            Dim MyObject
                            ' The type must exist in the SELVEVEL namespace and have a public
                            ' parameterless constructor. Otherwise GetType or GetConstructor
                            ' yields Nothing, the call throws, and that type is skipped.
                            MyObject = Type.GetType("SELVEVEL.MasterfileDataCache+" & Member.Name).GetConstructor(Type.EmptyTypes).Invoke(New Object() {})
                            ' A TableCount of Nothing or zero skips the class, so its row keeps
                            ' OnFile "N" and is removed below.
                            Dim objTableCount = CallByName(MyObject, "TableCount", CallType.Get)
                            If Not IsNothing(objTableCount) Then
                                If CInt(objTableCount) > 0 Then
                                    Dim objDateTimeStamp = CallByName(MyObject, "DateTimeStamp", CallType.Get)
                                    Dim objDisplayName = CallByName(MyObject, "MasterFileDisplayName", CallType.Get)
                                    Dim objKeys = CallByName(MyObject, "Keys", CallType.Get)

                                    ' Without a timestamp the row is left unmarked, so it is also
                                    ' removed below.
                                    If Not IsNothing(objDateTimeStamp) Then
                                        SetInformation(Member.Name, objDateTimeStamp, objDisplayName, objKeys)
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next

            ' Select returns a separate array, so rows can be removed from the table while the
            ' loop walks that array.
            Dim NotOnFileRows As DataRow() = _MasterfileRecs.Select("OnFile = 'N'")
            For ctr = 0 To NotOnFileRows.Length - 1
                _MasterfileRecs.Rows.Remove(NotOnFileRows(ctr))
            Next
            Try
                ' A BindingSource over a DataTable reads through its DefaultView, so this sort
                ' decides the grid order.
                _MasterfileRecs.DefaultView.Sort = "MasterfileName ASC"
            Catch ex As Exception

            End Try

            ' A new BindingSource each time rebinds the grid to the newly built table.
            Dim bsActiveLoads As New BindingSource

            bsActiveLoads.DataSource = _MasterfileRecs
            grdMain.DataSource = bsActiveLoads

        Catch ex As Exception

        End Try
    End Sub

    Private Sub EnableDisableFields()

    End Sub

#Region "Load/Save Settings"

    Private Sub LoadSettings()
        LoadFormSettings(Me, 777, 598, "")
    End Sub

    Private Sub SaveSettings()
        SaveFormSettings(Me, "")
        ' Saves the grid layout under the key that FormatMainGrid passes to LoadGridSettings.
        SaveGridSettings(grdMain, True, True, True, "frmMasterfileDataCacheGrid")
    End Sub

#End Region

    Private Sub setupFormCaption()
        Try

            ' The caption shows the district record for UserDiNo. If the lookup throws, the
            ' caption falls back to the number followed by "NO NAME".
            Dim strDi As String = _DistrictRecord(UserDiNo)
            CoreRoutines.SetupFormCaption(Me, _ScreenTitle, strDi)
        Catch ex As Exception
            CoreRoutines.SetupFormCaption(Me, _ScreenTitle, UserDiNo & " - NO NAME")
        End Try
    End Sub

#Region "Main Grid"

    ''' <summary>
    ''' Builds the grid columns by hand. Each column's DataPropertyName ties it to a column of
    ''' _MasterfileRecs, and the order they are added must match the C constants.
    ''' </summary>
    Private Sub FormatMainGrid()
        With grdMain
            .AutoGenerateColumns = False
            .GridFont = New System.Drawing.Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New System.Drawing.Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 30
            .RowHeight = 30
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            'Masterfile Name
            .Columns.Add("Masterfile", "Masterfile")
            .Columns("Masterfile").HeaderText = "Master File"
            .Columns("Masterfile").Width = 250
            .Columns("Masterfile").ReadOnly = True
            .Columns("Masterfile").Visible = True
            .Columns("Masterfile").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Masterfile").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Masterfile").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Masterfile").DataPropertyName = "MasterfileName"

            'Filename
            .Columns.Add("FileName", "FileName")
            .Columns("FileName").HeaderText = "FileName"
            .Columns("FileName").Width = 85
            .Columns("FileName").ReadOnly = True
            ' Hidden, but ClearRow reads it through CFileName to find the cache class.
            .Columns("FileName").Visible = False
            .Columns("FileName").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("FileName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("FileName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("FileName").DataPropertyName = "FileName"

            'DisplayName
            .Columns.Add("DisplayName", "DisplayName")
            .Columns("DisplayName").HeaderText = "File Name"
            .Columns("DisplayName").Width = 250
            .Columns("DisplayName").ReadOnly = True
            .Columns("DisplayName").Visible = True
            .Columns("DisplayName").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("DisplayName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DisplayName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DisplayName").DataPropertyName = "DisplayName"

            'Server Date/Time
            .Columns.Add("ServerDateTime", "ServerDateTime")
            .Columns("ServerDateTime").HeaderText = "Server Date & Time"
            .Columns("ServerDateTime").Width = 160
            .Columns("ServerDateTime").ReadOnly = True
            .Columns("ServerDateTime").Visible = True
            .Columns("ServerDateTime").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("ServerDateTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ServerDateTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ServerDateTime").DataPropertyName = "ServerDateTime"

            'Cache Date/Time
            .Columns.Add("CacheDateTime", "CacheDateTime")
            .Columns("CacheDateTime").HeaderText = "Cache Date & Time"
            .Columns("CacheDateTime").Width = 160
            .Columns("CacheDateTime").ReadOnly = True
            .Columns("CacheDateTime").Visible = True
            .Columns("CacheDateTime").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("CacheDateTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CacheDateTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CacheDateTime").DataPropertyName = "CacheDateTime"

            ' The image column is added without a name, so it is named here by position. That
            ' works only because it is the sixth column added.
            .Columns.Add(_CheckCol)
            .Columns(CCheckmark).Name = "Checkmark"
            .Columns(CCheckmark).HeaderText = "Match"
            .Columns("Checkmark").Width = 60
            .Columns("Checkmark").ReadOnly = True
            .Columns("Checkmark").Visible = True
            .Columns("Checkmark").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Checkmark").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Checkmark").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Checkmark").DataPropertyName = "Checkmark"

            .Columns.Add(_ClearCol)
            .Columns(CClear).Name = "Clear"
            .Columns(CClear).HeaderText = "Reload"
            .Columns("Clear").Width = 60
            ' Reload is the only column left writable; every other column is read-only.
            .Columns("Clear").ReadOnly = False
            .Columns("Clear").Visible = True
            .Columns("Clear").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Clear").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Clear").DataPropertyName = "Clear"

            'Key
            .Columns.Add("Key", "Key")
            .Columns("Key").HeaderText = "Keys"
            .Columns("Key").Width = 250
            .Columns("Key").ReadOnly = True
            .Columns("Key").Visible = True
            .Columns("Key").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Key").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Key").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Key").DataPropertyName = "Key"
        End With
        ' The saved layout is applied only after all columns exist, so it can find them by name.
        LoadGridSettings(grdMain, True, True, False, "frmMasterfileDataCacheGrid")
    End Sub

#End Region

    Private Sub SetupIcons()
        mnuReturnMain.ToolTipText = "Close [F12]"
        mnuReturnMain.Image = GetTELTANORIcon("icoEXITS24").ToBitmap

        mnuPrint.ToolTipText = "Print this Form [F11]"
        mnuPrint.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        mnuGridOutput.Image = GetTELTANORIcon("icoTABLE24").ToBitmap

        ' The tooltip text describes what Refresh and Clear All do for the user.
        tsbRefresh.ToolTipText = "Check File Status [F4] - This gets the latest timestamp from the server for the masterfiles that are currently in the cache."
        mnuRefresh.Image = GetTELTANORIcon("icoREFRESH24").ToBitmap
        tsbRefresh.Image = GetTELTANORIcon("icoREFRESH24").ToBitmap

        tsbReturnMain.ToolTipText = "Close [F12]"
        tsbReturnMain.Image = GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print this Form [F11]"
        tsbPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = GetTELTANORIcon("icoTABLE24").ToBitmap

        tsbClearAll.ToolTipText = "Reload All [F5] - Clears out all of the files that are in the cache."
        mnuClearAll.Image = GetTELTANORIcon("icoTRASH24").ToBitmap
        tsbClearAll.Image = GetTELTANORIcon("icoTRASH24").ToBitmap

        Me.Icon = GetTELTANORIcon("icoQSSCHARTOFACCOUNTS24")
    End Sub

    ''' <summary>
    ''' Maps two names built from server keys to the nested class names that hold those master
    ''' files. It returns "" for every other name, and callers treat "" as no mapping. Example: key
    ''' "PERPAY.D.SCHEDULE" becomes "PERPAY_D_SCHEDULE_CACHE", which maps to
    ''' "PERPAY_D_PC_SCHEDULE_STANDARD_CACHE".
    ''' </summary>
    Public Shared Function SpecialMasterFile(ByVal FileName As String) As String
        Try
            If FileName = "PERPAY_D_PC_SCHEDULE_CACHE" Then
                Return "PERPAY_D_PC_SCHEDULE_ENHANCED_CACHE"
            End If
            If FileName = "PERPAY_D_SCHEDULE_CACHE" Then
                Return "PERPAY_D_PC_SCHEDULE_STANDARD_CACHE"
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function

#Region "Get Records Section"

    ''' <summary>
    ''' Fetches the full master file list from the server into a new _MasterfileRecs. It first waits
    ''' for any request already in flight, since the flag and _MFSCB are shared. It then attaches
    ''' the callbacks, sends the request and pumps messages until a callback clears the flag.
    ''' Finally it detaches the callbacks so later traffic on _MFSCB does not reach this form.
    ''' </summary>
    Protected Sub GetMasterFileRecords()
        Do While _IsProcessing = True
            ' DoEvents lets socket callbacks and UI events run while waiting. That is why the
            ' command handlers check for the wait cursor before starting work.
            Application.DoEvents()
        Loop

        _IsProcessing = True
        _MFSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _MFSCB.ResetRecords()
        _MFSCB.SuppressStatus = True
        Dim strBuffer As String = ""
        Try
            ' The request data is a block of 89 spaces.
            strBuffer = strBuffer.PadRight(89, " "c)
        Catch ex As Exception

        End Try
        _MasterfileRecs = Nothing
        _MasterfileRecs = Nothing
        ' The table is replaced, not cleared. The grid keeps showing the old table until LoadData
        ' rebinds it.
        _MasterfileRecs = New DataTable()
        _MasterfileRecs.Columns.Add("MasterfileName", Type.GetType("System.String"))
        _MasterfileRecs.Columns.Add("FileName", Type.GetType("System.String"))
        _MasterfileRecs.Columns.Add("ServerDateTime", Type.GetType("System.String"))
        _MasterfileRecs.Columns.Add("DisplayName", Type.GetType("System.String"))
        _MasterfileRecs.Columns.Add("CacheDateTime", Type.GetType("System.String"))
        _MasterfileRecs.Columns.Add("OnFile", Type.GetType("System.String"))
        _MasterfileRecs.Columns.Add("Checkmark", GetType(Object))
        _MasterfileRecs.Columns.Add("Clear", GetType(Object))
        _MasterfileRecs.Columns.Add("Key", Type.GetType("System.String"))

        ' The handlers are attached before the command is sent so the first response cannot be
        ' missed.
        AddHandler _MFSCB.NotifyProcessCommand, AddressOf ProcessMasterfileRecords
        AddHandler _MFSCB.NotifyServerTimeout, AddressOf HandleMasterFileTimeout

        Dim sti As ServerTaskInfo = New ServerTaskInfo("QSYSTEM", "QCC", "XDS")
        ' The command names SYSCTL and M_MASTERFILES, and each returned record is parsed as a
        ' SYSCTL.M_MASTERFILES row.
        _MFSocketProxy.SendCommand(sti, New ServerCommandInfo(sti, "05", "01", "00", "Y", strBuffer, "SYSCTL", "M_MASTERFILES", 0, 0))

        Do While _IsProcessing = True
            Application.DoEvents()
        Loop
        Try
            RemoveHandler _MFSCB.NotifyProcessCommand, AddressOf ProcessMasterfileRecords
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _MFSCB.NotifyServerTimeout, AddressOf HandleMasterFileTimeout
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Callback for each server response. Status "00" and "01" keep the wait going. Status "02"
    ''' carries records and leaves the flag unchanged, so more responses are awaited. Status "03",
    ''' "04" and any other code end the wait in GetMasterFileRecords.
    ''' </summary>
    Private Sub ProcessMasterfileRecords(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)

        Select Case MH.strStatus
            Case "00"
                _IsProcessing = True
                Exit Sub
            Case "01"
                _IsProcessing = True
                Exit Sub
            Case "02"
                ' Records arrive as fixed-width slices of strInfo, and i is the 1-based Mid
                ' offset. Example: with RecSize 100 and three records, the slices start at 1, 101
                ' and 201.
                Dim i As Integer = 1
                Dim RecordCount As Integer = CInt(MH.strNum_Recs)
                Dim RecSize As Integer = CInt(MH.strRec_Size)
                ' A "02" response with no records falls out of the Select and leaves the flag
                ' unchanged, so waiting continues.
                If RecordCount > 0 Then
                    Dim ctr As Integer
                    For ctr = 1 To RecordCount
                        Dim strData As String = Mid(strInfo, i, RecSize)
                        Try

                            Dim oMFR As New TELTANORSystem.Databases.SYSCTL.M_MASTERFILES
                            oMFR = oMFR.FromString(strData, _MFSocketProxy.ServerDataType)

                            Dim myNewRow As DataRow = _MasterfileRecs.NewRow()

                            Dim cacheTypeName As String
                            ' Key "ABC.DEF" becomes "ABC_DEF_CACHE", the nested type name that
                            ' LoadData and ClearRow look for.
                            cacheTypeName = oMFR.Mfkey.Replace(".", "_")
                            cacheTypeName = cacheTypeName & "_CACHE"
                            If SpecialMasterFile(cacheTypeName) <> "" Then
                                cacheTypeName = SpecialMasterFile(cacheTypeName)
                            End If
                            myNewRow("FileName") = cacheTypeName
                            myNewRow("ServerDateTime") = CStr(oMFR.DateTime)
                            myNewRow("DisplayName") = oMFR.Mfkey
                            ' Every new row starts with OnFile "N" and blank name and key.
                            ' LoadData later fills it or removes it.
                            myNewRow("OnFile") = "N"
                            myNewRow("MasterfileName") = ""
                            myNewRow("Key") = ""
                            _MasterfileRecs.Rows.Add(myNewRow)

                        Catch ex As Exception

                        End Try

                        ' The offset advances even when parsing fails, so the records after a bad
                        ' one stay aligned.
                        i = i + RecSize
                    Next
                    Exit Sub
                End If
            Case "03"
                _IsProcessing = False
                Exit Sub
            Case "04"
                _IsProcessing = False
                Exit Sub
            Case Else
                _IsProcessing = False
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' On timeout, both callbacks are detached and the flag is cleared. The wait loop in
    ''' GetMasterFileRecords then ends with whatever rows had already arrived. Any progress display
    ''' is closed, and errors from doing so are ignored.
    ''' </summary>
    Private Sub HandleMasterFileTimeout(sender As Object)
        Try
            RemoveHandler _MFSCB.NotifyProcessCommand, AddressOf ProcessMasterfileRecords
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _MFSCB.NotifyServerTimeout, AddressOf HandleMasterFileTimeout
        Catch ex As Exception

        End Try

        _IsProcessing = False

        Try
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
