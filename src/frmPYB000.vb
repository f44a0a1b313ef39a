' Maintains payroll batch definition records for the user's fiscal year. A grid lists the
' definitions held in EntryPoint.dtPayrollBatching, and selecting a row unpacks its serialized
' record into the edit controls on the second tab. Saving packs those controls into an
' M_PAY_BATCH_DEF and sends it over the shared socket proxy with a command chosen by _Mode: "1"
' update, "2" add or "3" delete, as the result messages show. SaveData then pumps the message loop
' until ProcessPYBReturn or HandleTimeout clears the shared _IsProcessing flag. Change handlers
' set _IsDirty, and closing, adding or leaving the edit tab offer to save first; successful adds,
' deletes and fiscal year changes refetch the definitions and rebind the grid.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports SELVEVEL.modGlobal
Imports SELVEVEL.modValidations
Imports System.Threading
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.ConstantsAndStructures



Public Class frmPYB000


    Public Event RowChanged As DataRowChangeEventHandler
    Private booRecordExists As Boolean = False


    Private Shared _SearchSocket As TELTANORSocketProxy
    ''' <summary>
    ''' Fixed rate type choices H, D and HD; SetupDataTables clones this table's two-column schema
    ''' for the pay type, profile and site tables.
    ''' </summary>
    Private dtRateType As New DataTable("dtRateType")
    Private dtPayType As New DataTable("dtPayType")
    Private dtStaDedProfile As New DataTable("dtStaDedProfile")
    Private bsPayrollBatch As BindingSource
    ''' <summary>
    ''' Choices for the Field combo column in qgrdFields: one row per populated account field of the
    ''' current district, plus a leading blank row.
    ''' </summary>
    Private dtField As New DataTable("dtField")
    Private dtSite As New DataTable("dtSite")

    ''' <summary>
    ''' Shared, so every instance of this form sees the same in-flight flag; SaveData spins on it
    ''' and the reply or timeout handlers clear it.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    Private Shared _UpdateFailed As Boolean
    ''' <summary>
    ''' Set by the edit controls' change handlers and cleared after a load or a successful save; the
    ''' save prompts on close, add and tab change depend on it.
    ''' </summary>
    Private _IsDirty As Boolean

    Private _SSManager As TELTANORStatusStripManager

    ''' <summary>
    ''' Index of the grid row whose record is shown on the edit tab; -1 means no row is loaded.
    ''' </summary>
    Private _CurrentRow As Integer = -1
    ''' <summary>
    ''' Four-digit form of the fiscal year last loaded, compared against txtFiscalYear to detect a
    ''' year change.
    ''' </summary>
    Private _CurrentYear As String
    Private intTotalRowsSent As Integer
    ''' <summary>
    ''' Becomes True only in ProcessPYBReturn on a status 3 reply; callers reset it before SaveData
    ''' and read it afterwards.
    ''' </summary>
    Private _booSaveSuccessful As Boolean


    ''' <summary>
    ''' String mode code that picks the server command in SaveData. LoadTab sets "1", the add button
    ''' sets "2" and the delete button sets "3".
    ''' </summary>
    Private _Mode As String
    Private _formMode As TELTANOREnumerations.DATA_FORM_MODE
    Private internalAcctControl As New TELTANORAccountClass

    ''' <summary>
    ''' Status strips are built here, before Load, so _SSManager already exists when any handler
    ''' calls DisplayMsg.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetUpStatusStrips()
    End Sub

    ''' <summary>
    ''' Exposes the selected tab index as text; the setter converts with CInt, so a non-numeric
    ''' value throws.
    ''' </summary>
    Public Property RecordTabSelected() As String
        Get
            Return tabctrlMaintenance.SelectedIndex.ToString()
        End Get
        Set(ByVal value As String)
            tabctrlMaintenance.SelectedIndex = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Setting the mode applies it to the controls right away through EnableDisableFields.
    ''' </summary>
    Friend Property formMode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _formMode
        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
            _formMode = value
            EnableDisableFields()
        End Set
    End Property

    ''' <summary>
    ''' Order matters here. The account control and the lookup tables must be ready before
    ''' SetupGridSettings, because binding the grid calls LoadTab(0), which sets the account text
    ''' and selects values in the drop-downs.
    ''' </summary>
    Private Sub ucJH0010_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        _Mode = "1"
        ' The starting year is remembered so that a later edit of txtFiscalYear can be detected as
        ' a change.
        _CurrentYear = getFullYear(TELTANORClass.UserYear)
        txtFiscalYear.Text = getFullYear(TELTANORClass.UserYear)

        SetUpAccountDataEntry(qacAccount, EntryPoint.CurrentDistRecord)

        ' The account control's initial text is kept on EntryPoint as the default account.
        EntryPoint.strDefaultAcct = qacAccount.ClipText

        SetupDataTables()
        LoadHardCodedDropDowns(False)
        SetupGridSettings()
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24")
        tlStrpBttnSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tlStrpBttnSave.ToolTipText = "Save [F9]"
        tlStrpBttnDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tlStrpBttnDelete.ToolTipText = "Delete"
        tlStrpBttnAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tlStrpBttnAdd.ToolTipText = "Add Row"
        tlsbReport.Image = TELTANORGlobal.GetTELTANORIcon("icoWRITE24").ToBitmap
        tlsbReport.ToolTipText = "Create Report"
        tlStrpBttnPrtScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"
        tlStrpBttnClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tlStrpBttnClose.ToolTipText = "Close Form [F12]"
        tsbGridoutput.ToolTipText = "Grid Output - Shift + F11 "
        tsbGridoutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        LoadFormDimensions()
        ' Filling the controls above raises their change handlers, which set _IsDirty, so the flag
        ' is reset last.
        _IsDirty = False

    End Sub

    ''' <summary>
    ''' Restores the saved form settings, then checks the form's sizing; 958 by 586 is passed to
    ''' both calls.
    ''' </summary>
    Private Sub LoadFormDimensions()

        SaveCustomSettings.LoadFormSettings(Me, 958, 586, "")

        CoreRoutines.ValidateFormSizing(Me, 958, 586, 0, 0, -1, -1, -1, -1)

    End Sub


    ''' <summary>
    ''' Builds the lookup tables behind the drop-downs and the field combo column. Each table has
    ''' Value and Description string columns. The pay type, profile and field tables start with a
    ''' blank row and the site table with 0000, so an empty or all-sites choice always exists.
    ''' Returns an empty string.
    ''' </summary>
    Private Function SetupDataTables() As String

        With dtRateType
            .Columns.Add("Value", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))
            Dim dataRow As DataRow = .NewRow()
            dataRow("Value") = "H"
            dataRow("Description") = "Hourly"
            .Rows.Add(dataRow)
            dataRow = .NewRow()
            dataRow("Value") = "D"
            dataRow("Description") = "Daily"
            .Rows.Add(dataRow)
            dataRow = .NewRow()
            dataRow("Value") = "HD"
            dataRow("Description") = "Hours/Day"
            .Rows.Add(dataRow)
        End With

        ' Clone copies only the two columns and not the three rate rows, so each new table starts
        ' empty.
        dtPayType = dtRateType.Clone()
        dtStaDedProfile = dtRateType.Clone()
        dtSite = dtRateType.Clone()
        Dim dv As DataView

        With dtStaDedProfile

            Dim dataRow As DataRow = .NewRow()
            ' The blank first row lets a definition have no profile; after the sort below it stays
            ' first, because an empty Value sorts before any text.
            dataRow("Value") = ""
            dataRow("Description") = ""
            .Rows.Add(dataRow)
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In EntryPoint._StatutoryDedProfileDictionary

                Dim Profile As String = CType(kvp.Value, TELTANORSystem.Databases.PERPAY.M_STA_DED_PROFLE).MspProfile
                dataRow = .NewRow()
                dataRow("Value") = Trim(Profile.ToString)
                ' The description is the code padded to six characters, then the name; for
                ' example, profile AB named X reads "AB     - X".
                dataRow("Description") = Profile.ToString.PadRight(6, " ") & " - " &
                                         CType(kvp.Value, TELTANORSystem.Databases.PERPAY.M_STA_DED_PROFLE).MspName
                .Rows.Add(dataRow)
            Next

        End With

        ' Sorting through a DataView and ToTable gives a new table in Value order. The field now
        ' points at that copy, and that copy is what LoadHardCodedDropDowns binds.
        dv = New DataView(dtStaDedProfile)
        dv.Sort = "Value, Description asc"
        dtStaDedProfile = dv.ToTable
        dtStaDedProfile.AcceptChanges()

        With dtPayType
            Dim dataRow As DataRow = .NewRow()
            dataRow("Value") = ""
            dataRow("Description") = ""
            .Rows.Add(dataRow)
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In EntryPoint._PayTypeDictionary
                Dim Payrollcode As String = CType(kvp.Value, TELTANORSystem.Databases.PERPAY.M_PAY_TYPE).Code
                dataRow = .NewRow()
                dataRow("Value") = Trim(Payrollcode.ToString)
                ' The code is padded to four characters; for example, code 12 becomes "12   - "
                ' followed by the name.
                dataRow("Description") = Payrollcode.ToString.PadRight(4, " ") & " - " &
                                         CType(kvp.Value, TELTANORSystem.Databases.PERPAY.M_PAY_TYPE).Name
                .Rows.Add(dataRow)
            Next

        End With

        dv = New DataView(dtPayType)
        dv.Sort = "Value, Description asc"
        dtPayType = dv.ToTable
        dtPayType.AcceptChanges()


        With dtField
            .Columns.Add("Value", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))
            Dim dataRow As DataRow = .NewRow()
            dataRow("Value") = ""
            dataRow("Description") = ""
            .Rows.Add(dataRow)


            ' Walks the 16 account field slots of the current district record. Only slots with a
            ' field id get a row. The value is the one-based slot number in two digits, so slot
            ' index 0 becomes "01".
            For i As Integer = 0 To 15
                Dim Description As String = ""

                If EntryPoint.CurrentDistRecord.AcFieldId(i).Trim() <> "" Then
                    dataRow = .NewRow()
                    dataRow("Value") = (i + 1).ToString.PadLeft(2, "0")
                    Description = dataRow("Value").ToString

                    ' The field name from dctMFieldMaster is appended when the id is known;
                    ' otherwise the description is just the number.
                    If EntryPoint.dctMFieldMaster.ContainsKey(EntryPoint.CurrentDistRecord.AcFieldId(i).Trim) Then

                        Dim FieldMaster As M_FIELD_MASTER = CType(EntryPoint.dctMFieldMaster(EntryPoint.CurrentDistRecord.AcFieldId(i).Trim), M_FIELD_MASTER)

                        Description = Description & " - " & FieldMaster.FieldName
                    End If
                    dataRow("Description") = Description
                    .Rows.Add(dataRow)

                End If
            Next

        End With

        With dtSite
            Dim dataRow As DataRow = .NewRow()
            ' The district-wide site 0000 is added first by hand, and any 0000 row in the pay
            ' location table is skipped, so it appears only once.
            dataRow("Value") = "0000"
            dataRow("Description") = "0000 - District wide (all sites)"
            .Rows.Add(dataRow)
            For i As Integer = 0 To EntryPoint._PayLocationDataTable.Rows.Count - 1

                Dim location As String = EntryPoint._PayLocationDataTable.Rows(i)("KeyCol").ToString

                If location <> "0000" Then
                    dataRow = .NewRow()

                    dataRow("Value") = Trim(location)
                    dataRow("Description") = location.PadRight(4, " ") & " - " &
                                             EntryPoint._PayLocationDataTable.Rows(i)("Description").ToString.PadRight(30, " ")
                    .Rows.Add(dataRow)
                End If
            Next
            ' Only the default view is sorted; a combo bound to the table shows this view's order.
            .DefaultView.Sort = "Description ASC"
        End With

        Return ""

    End Function

    ''' <summary>
    ''' Binds the definitions grid and the code selector combo to EntryPoint.dtPayrollBatching and
    ''' restores the saved grid layouts. It runs at load and again after each add, delete or year
    ''' change, once that table has been refilled. Returns an empty string.
    ''' </summary>
    Private Function SetupGridSettings() As String

        With qgrdTransactionCode
            .AutoGenerateColumns = False
            Try
                ' The row-change handler is detached while the data source is swapped, so
                ' rebinding does not trigger row loads. LoadTab(0) then loads the first row once,
                ' and _CurrentRow is set to match.
                RemoveHandler qgrdTransactionCode.CurrentCellChanged, AddressOf qgrdTransactionCode_CurrentCellChanged
                .DataSource = EntryPoint.dtPayrollBatching
                .Columns("Code").DataPropertyName = "TransactionCode"
                .Columns("SiteValue").DataPropertyName = "Site"
                .Columns("RecordValue").DataPropertyName = "RecordValue"
                AddHandler qgrdTransactionCode.CurrentCellChanged, AddressOf qgrdTransactionCode_CurrentCellChanged
                LoadTab(0)
                _CurrentRow = 0
            Catch ex As Exception
            End Try
        End With

        SaveCustomSettings.LoadGridSettings(qgrdTransactionCode, True, True, True, "frmPYBMain")
        SaveCustomSettings.LoadGridSettings(qgrdFields, True, True, True, "frmPYBFields")

        ' The combo shares the grid's table; its SelectedIndex is later passed to LoadTab as a row
        ' index.
        With qcmbSelectedCode
            .DataSource = EntryPoint.dtPayrollBatching
            .ValueMember = "RecordValue"
            .DisplayMember = "DisplayValue"
        End With

        Return ""

    End Function

    ''' <summary>
    ''' Binds the four drop-downs to their lookup tables and selects defaults: rate type H, a blank
    ''' pay type and profile, and site 0000.
    ''' </summary>
    Private Sub LoadHardCodedDropDowns(Optional ByVal booUpdateSysID As Boolean = False)


        With qcmbRateType
            .DataSource = dtRateType
            .ValueMember = "Value"
            .DisplayMember = "Description"
            .SelectedValue = "H"
        End With

        With cmbPayType
            .DataSource = dtPayType
            .ValueMember = "Value"
            .DisplayMember = "Description"
            .SelectedValue = ""
        End With

        With cmbStaDedProfile
            .DataSource = dtStaDedProfile
            .ValueMember = "Value"
            .DisplayMember = "Description"
            .SelectedValue = ""
        End With

        With cmbLocation
            .DataSource = dtSite
            .ValueMember = "Value"
            .DisplayMember = "Description"
            .SelectedValue = "0000"
        End With

    End Sub

    ''' <summary>
    ''' Offers to save unsaved changes before closing. Cancel keeps the form open, and No closes it
    ''' without saving. Yes saves only when the selected tab is named tbPrograms, and a failed save
    ''' there keeps the form open; on any other tab the form closes.
    ''' </summary>
    Private Sub tlStrpBttnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click, tlStrpBttnClose.Click

        If _IsDirty Then
            Dim response As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?",
                                                          "Save Dialog",
                                                          MessageBoxButtons.YesNoCancel,
                                                          MessageBoxIcon.Question)

            If response = DialogResult.Cancel Then
                Return
            ElseIf response = DialogResult.Yes Then
                Select Case tabctrlMaintenance.SelectedTab.Name
                    Case "tbPrograms"
                        ' Keeps add mode if an add is in progress; otherwise the save runs as an
                        ' update.
                        If _Mode <> "2" Then _Mode = "1"
                        _booSaveSuccessful = False
                        SaveData(EntryPoint._MySocketProxy)
                        If Not _booSaveSuccessful Then Return
                End Select
            End If
        End If

        Close()

    End Sub

    ''' <summary>
    ''' Resets the edit controls to empty defaults and refills the field grid with 16 blank rows.
    ''' The key fields, transaction code and site, are cleared only in mode "2", which is why
    ''' callers set _Mode to "2" around this call when they want a full clear.
    ''' </summary>
    Public Sub ClearField()

        If _Mode = "2" Then
            txtTransactionCode.Text = ""
            cmbLocation.SelectedValue = "0000"
        End If
        qacAccount.ClipText = ""
        qcmbRateType.SelectedValue = "H"
        txtCertifiedRate.Text = ""
        txtRegularRate.Text = ""
        txtDegreedRate.Text = ""
        txtHoursPerDay.Text = ""
        chkAllowOverride.Checked = False
        cmbStaDedProfile.SelectedValue = ""
        cmbPayType.SelectedValue = ""
        Dim dtr As DataRow

        ' The field grid is bound to this shared table, so clearing it and adding rows updates the
        ' grid in place; the 16 rows match the 16 field slots LoadTab reads.
        EntryPoint.dtPayrollBatchingFields.Rows.Clear()

        For i As Integer = 0 To 15
            dtr = EntryPoint.dtPayrollBatchingFields.NewRow()
            dtr("Field") = ""
            dtr("Value") = ""
            EntryPoint.dtPayrollBatchingFields.Rows.Add(dtr)
        Next

        With qgrdFields

            ' Columns are created only the first time. The Field column is a combo over dtField,
            ' so a cell stores the two-digit slot number and shows its description; later calls
            ' only rebind the data source.
            If .Columns.Count = 0 Then
                .AutoGenerateColumns = False

                Dim dgvcc = New DataGridViewComboBoxColumn
                dgvcc.DataSource = dtField
                dgvcc.DisplayMember = "Description"
                dgvcc.ValueMember = "Value"

                .Columns.Add(dgvcc)
                .Columns(0).Name = "Field"
                .Columns(0).HeaderText = "Field"
                .Columns("Field").ReadOnly = False
                .Columns("Field").Visible = True
                .Columns("Field").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


                .Columns.Add(New DataGridViewTextBoxColumn)
                .Columns(1).Name = "Value"
                .Columns(1).HeaderText = "Value"
            End If

            .DataSource = EntryPoint.dtPayrollBatchingFields
            .Columns("Field").DataPropertyName = "Field"
            .Columns("Value").DataPropertyName = "Value"
        End With

    End Sub

    ''' <summary>
    ''' Settings are saved while the form closes, and any error is caught so it does not stop the
    ''' close.
    ''' </summary>
    Private Sub frmPYC010_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            SaveSettings()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the user chose to clear settings, queues a settings-clear request and sends it instead of
    ''' saving this form's layout. Otherwise it saves the form and grid layouts under the same keys
    ''' that LoadGridSettings reads, then sends the queued updates.
    ''' </summary>
    Private Sub SaveSettings()
        If ClearSettingsOnExit Then
            QSSXDSProxy.AddSettingsUpdate("", "", "", True, False)
            QSSXDSProxy.UpdateSettings()
            Return
        End If

        SaveCustomSettings.SaveFormSettings(Me)
        Try
            SaveCustomSettings.SaveGridSettings(qgrdTransactionCode, True, True, True, "frmPYBMain")
            SaveCustomSettings.SaveGridSettings(qgrdFields, True, True, True, "frmPYBFields")
            SaveCustomSettings.SaveFormSettings(Me, "frmPYB000")
        Catch ex As Exception
        End Try
        QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' Runs when the server does not answer. It detaches the save handlers and clears _IsProcessing
    ''' so the wait loop in SaveData ends. _booSaveSuccessful stays False from the reset in
    ''' SaveData, so the failure message is shown.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)

        ' Each removal has its own Try, so one failure does not stop the others from running.
        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        Catch ex As Exception
        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        Catch ex As Exception
        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        _IsProcessing = False

        DisplayMsg("Server timed out")


    End Sub

    ''' <summary>
    ''' Detaches the three handlers that SaveData attaches, so the next save adds them afresh
    ''' instead of stacking a second copy that would receive each reply twice.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        Catch ex As Exception
        End Try

        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tlStrpBttnPrtScreen.Click

        TELTANORFormPrinter.PrintForm(Me, True, True)


    End Sub

    ''' <summary>
    ''' Creates the status strip manager in display mode; DisplayMsg writes through it.
    ''' </summary>
    Private Sub SetUpStatusStrips()
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True,
                                     TELTANOREnumerations.TELTANORStatusStripMode.Standard,
                                     TELTANOREnumerations.DATA_FORM_MODE.DisplayMode)
    End Sub

    ''' <summary>
    ''' Saves only when a tab other than the list tab (index 0) is selected, and saves as an update
    ''' unless an add is in progress.
    ''' </summary>
    Private Sub tlStrpBttnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSave.Click, tlStrpBttnSave.Click
        If tabctrlMaintenance.SelectedIndex <> 0 Then
            If _Mode <> "2" Then
                _Mode = "1"
            End If
            SaveData(EntryPoint._MySocketProxy)
        End If
    End Sub

    ''' <summary>
    ''' Packs the edit controls into an M_PAY_BATCH_DEF, sends it with the command for the current
    ''' _Mode, and blocks until the reply arrives. The outcome goes to _booSaveSuccessful and to the
    ''' status strip. The returned string is only Nothing or empty, so callers check the flag
    ''' instead.
    ''' </summary>
    Private Function SaveData(ByRef SearchSocket As TELTANORSocketProxy) As String

        ' ValidateChildren raises the controls' validation events, including the numeric boxes'
        ' Validated handler, which turns blank text into 0.00 before the CDbl calls below.
        If Not ValidateChildren() Then
            Return ""
        End If

        If Not VerifyData() Then
            Return ""
        End If

        ' Reset here so that only a status 3 reply to this request can mark success.
        _booSaveSuccessful = False

        Dim objPayBatchDef As New TELTANORSystem.Databases.PERPAY.M_PAY_BATCH_DEF
        objPayBatchDef.PbdAcctclass = qacAccount.ClipText
        objPayBatchDef.PbdAllowOveride = IIf(chkAllowOverride.Checked, "Y", "N").ToString
        objPayBatchDef.PbdCertifiedRate = CDbl(txtCertifiedRate.Text)
        objPayBatchDef.PbdCode = txtTransactionCode.Text
        objPayBatchDef.PbdDegreeRate = CDbl(txtDegreedRate.Text)
        ' The arrays have 21 slots, 0 to 20, and the loop fills one slot per grid row. An empty
        ' Field cell is stored as slot number 0 with an empty value.
        objPayBatchDef.PbdFieldNo = New Integer(20) {}
        objPayBatchDef.PbdFieldValue = New String(20) {}

        For i As Integer = 0 To qgrdFields.RowCount - 1
            If qgrdFields(0, i).Value.ToString() = "" Then
                objPayBatchDef.PbdFieldNo(i) = 0
                objPayBatchDef.PbdFieldValue(i) = ""
            Else
                ' The Field cell holds the two-digit value from dtField, so "03" becomes 3.
                objPayBatchDef.PbdFieldNo(i) = CInt(qgrdFields(0, i).Value.ToString())
                objPayBatchDef.PbdFieldValue(i) = qgrdFields(1, i).Value.ToString()
            End If
        Next

        objPayBatchDef.PbdHoursDay = CDbl(txtHoursPerDay.Text)
        objPayBatchDef.PbdPayType = cmbPayType.SelectedValue.ToString()
        objPayBatchDef.PbdRefDist = TELTANORClass.UserDiNo
        If txtFiscalYear.Text <> "" Then
            ' Only the third and fourth characters of the four-digit year are stored; a blank year
            ' falls back to the user's year.
            objPayBatchDef.PbdRefYear = Mid(getFullYear(txtFiscalYear.Text), 3, 2)
        Else
            objPayBatchDef.PbdRefYear = TELTANORClass.UserYear
        End If
        objPayBatchDef.PbdRegularRate = CDbl(txtRegularRate.Text)
        objPayBatchDef.PbdSite = cmbLocation.SelectedValue.ToString()
        objPayBatchDef.PbdStatDedProfile = cmbStaDedProfile.SelectedValue.ToString()
        objPayBatchDef.PbdRateType = qcmbRateType.SelectedValue.ToString()

        Dim strCommand As String = ""
        Dim strOption As String = ""

        ' Sets the command code for each mode, with option 21 in all three. ProcessPYBReturn acts
        ' only on replies with commands 4 to 6 and option 21.
        Select Case _Mode
            Case "1"
                strCommand = "04"
                strOption = "21"
            Case "2"
                strCommand = "05"
                strOption = "21"
            Case "3"
                strCommand = "06"
                strOption = "21"
                ' A delete sends the record as loaded from the grid's third column at _CurrentRow,
                ' not the values in the edit controls.
                objPayBatchDef = objPayBatchDef.FromString(qgrdTransactionCode(2, _CurrentRow).Value.ToString, EntryPoint._MySocketProxy.ServerDataType)
        End Select

        Dim strReturn As String = Nothing

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        ' Handlers are attached for each save. ProcessPYBReturn removes them on a final status,
        ' and HandleTimeout removes them if the server does not answer.
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessPYBReturn
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPYBReturn
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' The passed proxy becomes EntryPoint.socketproxy and receives a task descriptor before
        ' the command is built from it.
        EntryPoint.socketproxy = SearchSocket
        EntryPoint.socketproxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRUTL", "GENERAL")

        Dim cmdInfo As New TELTANORDataStructures.ServerCommandInfo(EntryPoint.socketproxy.TaskInfo, strCommand, strOption, "00", "N",
                                                               objPayBatchDef.AsString(EntryPoint._MySocketProxy.ServerDataType))

        _IsProcessing = True
        With EntryPoint.socketproxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Pumps messages to keep the UI alive while waiting; the loop ends only when
        ' ProcessPYBReturn or HandleTimeout sets _IsProcessing to False.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        If _booSaveSuccessful Then
            _IsDirty = False
            Select Case _Mode
                Case "1"
                    ' After an update, the grid's record column is overwritten with the saved
                    ' serialization, so reselecting the row shows the saved values without a
                    ' refetch.
                    qgrdTransactionCode(2, _CurrentRow).Value = objPayBatchDef.AsString(EntryPoint._MySocketProxy.ServerDataType)
                    DisplayMsg("Update Complete")
                Case "2"
                    ' After an add or delete, the year's definitions are refetched and the grid is
                    ' rebound, which loads the first row again.
                    EntryPoint.GetPayBatchDefs(EntryPoint._MySocketProxy, txtFiscalYear.Text)
                    _CurrentRow = -1
                    SetupGridSettings()
                    ' Goes back to the list tab after an add; _IsDirty was cleared above, so this
                    ' switch does not prompt.
                    tabctrlMaintenance.SelectedIndex = 0
                    DisplayMsg("Record Added")
                Case "3"
                    DisplayMsg("Record Deleted")
                    EntryPoint.GetPayBatchDefs(EntryPoint._MySocketProxy, txtFiscalYear.Text)
                    _CurrentRow = -1
                    SetupGridSettings()
            End Select
        Else
            Select Case _Mode
                Case "1"
                    DisplayMsg("Update Failed")
                Case "2"
                    DisplayMsg("Record Add Failed")
                Case "3"
                    DisplayMsg("Record Delete Failed")
            End Select
        End If

        Return strReturn

    End Function

    ''' <summary>
    ''' Handles the server's replies to a save request and is attached to three events on
    ''' EntryPoint._SCB.
    ''' </summary>
    Private Sub ProcessPYBReturn(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        ' Replies whose command is not 4 to 6, or whose option is not 21, are ignored and leave
        ' the wait loop running.
        Select Case CLng(MH.strCmd)
            Case 4 To 6
                Select Case CInt(MH.strOption)
                    Case 21
                        ' Status 1 and 2 keep the wait loop going. Status 3 marks success and 4
                        ' or any other status marks failure; these detach the handlers so a later
                        ' save does not receive this reply again.
                        Select Case CInt(MH.strStatus)
                            Case 1
                                _IsProcessing = True
                            Case 2
                                _IsProcessing = True
                            Case 3
                                _booSaveSuccessful = True
                                _IsProcessing = False
                                remDatabaseEventHandles()
                                _IsProcessing = False
                            Case Else
                                remDatabaseEventHandles()
                                _IsProcessing = False
                        End Select
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Checks required fields, numeric limits, field/value pairs and the account class. It shows
    ''' the first problem in the status strip and focuses that control. A False result stops the
    ''' save.
    ''' </summary>
    Private Function VerifyData() As Boolean

        If txtTransactionCode.Text.Trim() = "" Then
            DisplayMsg("Transaction Code is required")
            txtTransactionCode.Focus()
            Return False
        End If

        If cmbLocation.SelectedValue Is Nothing Then
            DisplayMsg("Site is required")
            cmbLocation.Focus()
            Return False
        End If

        If qcmbRateType.SelectedValue Is Nothing Then
            DisplayMsg("Rate Type is required")
            qcmbRateType.Focus()
            Return False
        End If

        If cmbPayType.SelectedValue Is Nothing OrElse cmbPayType.SelectedValue.ToString() = "" Then
            DisplayMsg("Pay Type is required")
            cmbPayType.Focus()
            Return False
        End If

        ' A rate of 9999.99 passes and 10000 fails; a blank rate is allowed here.
        If Trim(txtCertifiedRate.Text) <> "" AndAlso CDbl(txtCertifiedRate.Text) >= 10000 Then
            DisplayMsg("Certified Rate may not be greater than 9999.99.")
            txtCertifiedRate.Focus()
            Return False
        End If

        If Trim(txtDegreedRate.Text) <> "" AndAlso CDbl(txtDegreedRate.Text) >= 10000 Then
            DisplayMsg("Degreed Rate may not be greater than 9999.99.")
            txtDegreedRate.Focus()
            Return False
        End If

        If Trim(txtRegularRate.Text) <> "" AndAlso CDbl(txtRegularRate.Text) >= 10000 Then
            DisplayMsg("Regular Rate may not be greater than 9999.99.")
            txtRegularRate.Focus()
            Return False
        End If

        ' Hours per day follow the same rule, with a limit of 99.99.
        If Trim(txtHoursPerDay.Text) <> "" AndAlso CDbl(txtHoursPerDay.Text) >= 100 Then
            DisplayMsg("Hours per Day may not be greater than 99.99.")
            txtHoursPerDay.Focus()
            Return False
        End If

        ' Each grid row with a Field chosen needs a non-blank Value; a Value without a Field is
        ' allowed, since CellValidated clears it.
        For i As Integer = 0 To qgrdFields.RowCount - 1
            If qgrdFields(0, i).Value.ToString() <> "" AndAlso qgrdFields(1, i).Value.ToString().Trim() = "" Then
                DisplayMsg("Value is required if Field is entered.")
                qgrdFields.Focus()
                Return False
            End If
        Next

        ' A blank account skips the server check.
        If qacAccount.ClipText = "" Then
            Return True
        End If

        ' The server check takes an array of accounts; here it holds only the trimmed account.
        Dim arrAccounts(0) As String
        arrAccounts(0) = Trim(qacAccount.ClipText)
        Dim request As New AccountClassValidationInfoRequestBuffer(TELTANORClass.UserDiNo, TELTANORClass.UserYear, arrAccounts, " ")
        Dim strError As String = Nothing
        Dim results() As AccountClassValidationInfo = GetAccountClassValidationInfo(EntryPoint._MySocketProxy, request, strError)

        ' When the lookup itself reports an error, the message is shown but the save is allowed to
        ' go on.
        If Not String.IsNullOrEmpty(strError) Then
            DisplayMsg(strError.Trim())
            Return True
        End If

        Dim sb As New Text.StringBuilder
        Dim hasErrors As Boolean = False
        If results IsNot Nothing Then
            For Each info As AccountClassValidationInfo In results
                Dim errCode As Integer = 0
                ' An error code that is not numeric parses to 0 and counts as no error.
                Integer.TryParse(info.ErrCode, errCode)
                If errCode <> 0 Then
                    hasErrors = True
                    sb.AppendLine(info.ToString())
                End If
            Next
        End If

        ' All account errors are shown together in one critical message box.
        If hasErrors Then
            MsgBox(sb.ToString(), MsgBoxStyle.Critical, "Invalid Account Class")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Deletes the record loaded from the grid's current row; _IsDirty is cleared whether or not
    ''' the delete succeeds.
    ''' </summary>
    Private Sub tlStrpBttnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelete.Click, tlStrpBttnDelete.Click
        _Mode = "3"
        SaveData(EntryPoint._MySocketProxy)
        _IsDirty = False
    End Sub

    ''' <summary>
    ''' Starts a new definition. If the edit tab has unsaved changes, Yes saves first, No discards
    ''' them and Cancel stays; a failed save also stays. The key fields are then unlocked and all
    ''' controls reset, the field grid gets 16 blank rows, mode becomes "2" and the edit tab is
    ''' shown.
    ''' </summary>
    Private Sub tlStrpBttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddRow.Click, tlStrpBttnAdd.Click

        If tabctrlMaintenance.SelectedIndex = 1 AndAlso _IsDirty Then
            Dim response As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?",
                                                          "Save Dialog",
                                                          MessageBoxButtons.YesNoCancel,
                                                          MessageBoxIcon.Question)
            If response = DialogResult.Yes Then
                If _Mode <> "2" Then
                    _Mode = "1"
                End If
                _booSaveSuccessful = False
                SaveData(EntryPoint._MySocketProxy)
                If Not _booSaveSuccessful Then
                    Me.Enabled = True
                    Return
                End If
                _IsDirty = False
            ElseIf response = DialogResult.Cancel Then
                Me.Enabled = True
                Return
            End If
        End If

        ' Transaction code and site form the record key; LoadTab locks them for existing records,
        ' and only an add unlocks them.
        txtTransactionCode.Enabled = True
        cmbLocation.Enabled = True
        txtTransactionCode.Text = ""
        cmbLocation.SelectedValue = "0000"
        qacAccount.ClipText = ""
        qcmbRateType.SelectedValue = "H"
        txtCertifiedRate.Text = ""
        txtRegularRate.Text = ""
        txtDegreedRate.Text = ""
        txtHoursPerDay.Text = ""
        chkAllowOverride.Checked = False
        cmbStaDedProfile.SelectedValue = ""
        cmbPayType.SelectedValue = ""

        Dim dtr As DataRow

        EntryPoint.dtPayrollBatchingFields.Rows.Clear()

        For i As Integer = 0 To 15
            dtr = EntryPoint.dtPayrollBatchingFields.NewRow()
            dtr("Field") = ""
            dtr("Value") = ""
            EntryPoint.dtPayrollBatchingFields.Rows.Add(dtr)
        Next

        With qgrdFields
            If .Columns.Count = 0 Then
                .AutoGenerateColumns = False
                Dim dgvcc = New DataGridViewComboBoxColumn
                dgvcc.DataSource = dtField
                dgvcc.DisplayMember = "Description"
                dgvcc.ValueMember = "Value"
                .Columns.Add(dgvcc)

                .Columns(0).Name = "Field"
                .Columns(0).HeaderText = "Field"
                .Columns("Field").ReadOnly = False
                .Columns("Field").Visible = True
                .Columns("Field").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


                .Columns.Add(New DataGridViewTextBoxColumn)
                .Columns(1).Name = "Value"
                .Columns(1).HeaderText = "Value"
            End If

            .DataSource = EntryPoint.dtPayrollBatchingFields
            .Columns("Field").DataPropertyName = "Field"
            .Columns("Value").DataPropertyName = "Value"
        End With

        ' The mode is set before switching tabs so that the Selecting handler allows the edit tab
        ' even with an empty grid; _IsDirty is then set True so that leaving the tab prompts to
        ' save.
        _Mode = "2"
        tabctrlMaintenance.SelectedIndex = 1
        _IsDirty = True

    End Sub

    ''' <summary>
    ''' Removes the current grid row when the tbSystemID tab is selected and the row's Record Exists
    ''' cell is not Y; any error is ignored.
    ''' </summary>
    Private Sub tsbDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If tabctrlMaintenance.SelectedTab.Name = "tbSystemID" AndAlso qgrdTransactionCode.CurrentRow.Cells("Record Exists").Value.ToString() <> "Y" Then
                qgrdTransactionCode.RemoveRow(qgrdTransactionCode.CurrentRow)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report form on the pyb005 selection, closing it first if it shows another
    ''' selection; each step reports its own failure in a message box.
    ''' </summary>
    Private Sub tlsbReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsbReport.Click
        Try
            If frmReport.Visible AndAlso frmReport.selTree <> "pyb005" Then frmReport.Close()
            frmReport.LoadSelection("pyb005")
        Catch ex As Exception
            MsgBox("problem setting up frmreport")
        End Try

        Try
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception
            MsgBox("problem closing progress")
        End Try

        Try
            frmReport.Show()
        Catch ex As Exception
            MsgBox("problem doing application.run frmreport")
        End Try
    End Sub

    ''' <summary>
    ''' Any key press clears the status message.
    ''' </summary>
    Private Sub Form_Keypreview(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayMsg("")
    End Sub




    ''' <summary>
    ''' Only records the choice; SaveSettings acts on ClearSettingsOnExit when the form closes.
    ''' DefaultButton2 makes No the default answer.
    ''' </summary>
    Private Sub mnuClearSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearSettings.Click
        Dim sb As New Text.StringBuilder

        sb.AppendLine("This action will delete all your custom settings for this application.")
        sb.AppendLine("Are you sure you want to proceed?")
        ClearSettingsOnExit = (MsgBox(sb.ToString, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Confirm Settings Deletion") = MsgBoxResult.Yes)
    End Sub

    Private Sub tsbSaveAndNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Enables or disables the add and save buttons together; the save menu item is set to disabled
    ''' either way. Returns an empty string.
    ''' </summary>
    Private Function DisableEnableRuleButtons(ByVal value As Boolean) As String

        tsmAddRow.Enabled = value
        tlStrpBttnAdd.Enabled = value
        tlStrpBttnSave.Enabled = value
        tsmSave.Enabled = False
        Return ""

    End Function

    ''' <summary>
    ''' Exports the grid on the selected tab: the definitions on tab 0 and the fields on tab 1.
    ''' </summary>
    Private Sub tsbGridoutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintGrid.Click, tsbGridoutput.Click
        Select Case tabctrlMaintenance.SelectedIndex
            Case 0
                qgrdTransactionCode.OutputGrid()
            Case 1
                qgrdFields.OutputGrid()
        End Select
    End Sub

    ''' <summary>
    ''' Opens the account lookup for the current user's district, year and site, or shows a message
    ''' if the lookup reports that it is already in use. After the lookup is shown,
    ''' BackgroundWorker2 waits for the chosen account and copies it into qacAccount.
    ''' </summary>
    Private Sub LaunchAccountLookup()
        Cursor.Current = Cursors.WaitCursor
        EntryPoint._mainForm.DisplayStatus("Loading account lookup")
        Application.DoEvents()

        GLLookupWrapper.DontReturnAcct = False
        GLLookupWrapper.SessionID = TELTANORClass.SessionID
        GLLookupWrapper.UserDI = TELTANORClass.UserDiNo
        GLLookupWrapper.UserYR = TELTANORClass.UserYear
        GLLookupWrapper.UserSite = TELTANORClass.UserSite
        GLLookupWrapper.DATAName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear
        ' A non-zero result from InitLookup means the lookup is already open.
        If GLLookupWrapper.InitLookup <> 0 Then
            MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
        Else
            Try
                EntryPoint._mainForm.DisplayStatus("")
                GLLookupWrapper.ShowLookUp(Nothing)
                ' The worker is started only if it is not already waiting from an earlier lookup.
                If Not BackgroundWorker2.IsBusy Then BackgroundWorker2.RunWorkerAsync()

            Catch ex As Exception
            End Try
        End If

        EntryPoint._mainForm.DisplayStatus("")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs off the UI thread and polls the wrapper every 100 ms until a non-blank account comes
    ''' back, then passes it to the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Try
            Dim strAcct = ""

            Do Until strAcct.Trim().Length > 0
                strAcct = GLLookupWrapper.AccountReturned
                Threading.Thread.Sleep(100)
            Loop

            UpdateAccountClass(strAcct)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delegate used to marshal the account update onto the form's thread.
    ''' </summary>
    Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)

    ''' <summary>
    ''' BeginInvoke queues UpdateClipText on the form's thread, because the worker thread must not
    ''' touch controls.
    ''' </summary>
    Private Sub UpdateAccountClass(ByVal clipText As String)
        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs on the form's thread and sets the account control from the account the wrapper
    ''' returned.
    ''' </summary>
    Private Sub UpdateClipText(ByVal clipText As String)
        qacAccount.ClipText = GLLookupWrapper.AccountReturned
    End Sub

    ''' <summary>
    ''' Configures an account entry control from a district record: one segment per account field,
    ''' each with its length, delimiter and numeric flag, plus the title and the lookup data name.
    ''' On Error Resume Next makes a failing step get skipped instead of stopping the setup.
    ''' </summary>
    Friend Sub SetUpAccountDataEntry(ByRef actin As TELTANORAccountClassEditingControl, ByVal Districtin As TELTANORSystem.Databases.GLDSYS.DISTRICT)
        On Error Resume Next
        With actin
            .FldCount = Districtin.AcNoFields
            Dim JX As Integer
            For JX = 0 To Districtin.AcNoFields - 1
                .FldLen(JX) = Districtin.AcFieldLen(JX)
                .FldDelimiter(JX) = CChar(Districtin.AcFieldDelim(JX))
                ' A field type of N marks the segment as numeric.
                .FldNumeric(JX) = (Districtin.AcFieldType(JX) = "N")
            Next

            .AcctTitle = Districtin.AcctTitle
            .AllowLookUp = True
            ' District number and user year are each formatted to two digits, so district 5 in
            ' year 7 gives AccountEntryList0507.
            .DataName = "AccountEntryList" &
                    String.Format("{0:00}", CInt(Districtin.No)) &
                    String.Format("{0:00}", CInt(TELTANORClass.UserYear))
            .Setup()
        End With

    End Sub


    Private Sub qacCreditAccount_RequestLookUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles qacAccount.RequestLookUp
        LaunchAccountLookup()
    End Sub

    ''' <summary>
    ''' Loads the edit tab when the current cell moves to a different row; moves within the same row
    ''' and a position of -1 are ignored.
    ''' </summary>
    Private Sub qgrdTransactionCode_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qgrdTransactionCode.CurrentCellChanged
        If _CurrentRow = qgrdTransactionCode.Row.Index Then
            Return
        End If

        If qgrdTransactionCode.Row.Index = -1 Then
            Return
        End If

        _CurrentRow = qgrdTransactionCode.Row.Index
        LoadTab(_CurrentRow)
        Return

    End Sub

    ''' <summary>
    ''' Unpacks the serialized record in the RecordValue cell of the given row into the edit
    ''' controls and the 16-row field table, and puts the form in update mode. An out-of-range
    ''' index, or a record that fails to parse, clears the controls instead.
    ''' </summary>
    Private Sub LoadTab(ByVal rowindex As Integer)

        ' Covers -1, an empty grid and an index past the last row, such as index 3 when there are
        ' three rows.
        If rowindex = -1 OrElse qgrdTransactionCode.RowCount = 0 OrElse rowindex > qgrdTransactionCode.RowCount - 1 Then
            ' Mode "2" makes ClearField clear the key fields as well; the mode is set back to "1"
            ' afterwards.
            _Mode = "2"
            ClearField()
            _Mode = "1"
            Return
        End If
        _Mode = "1"

        Dim objPayBatchDef As New TELTANORSystem.Databases.PERPAY.M_PAY_BATCH_DEF
        Try
            objPayBatchDef = objPayBatchDef.FromString(qgrdTransactionCode(
                            "RecordValue", rowindex).Value.ToString, EntryPoint._MySocketProxy.ServerDataType)
        Catch ex As Exception
            _Mode = "2"
            ClearField()
            _Mode = "1"
            Return
        End Try

        ' An existing record cannot change its key, so code and site are locked.
        txtTransactionCode.Enabled = False
        cmbLocation.Enabled = False

        txtTransactionCode.Text = objPayBatchDef.PbdCode
        cmbLocation.SelectedValue = objPayBatchDef.PbdSite
        qacAccount.ClipText = objPayBatchDef.PbdAcctclass

        qcmbRateType.SelectedValue = objPayBatchDef.PbdRateType

        ' Numbers are shown with thousands separators and two decimals; for example, 1234.5 shows
        ' as 1,234.50.
        txtCertifiedRate.Text = FormatNumericString(objPayBatchDef.PbdCertifiedRate, "#,##0.00")
        txtRegularRate.Text = FormatNumericString(objPayBatchDef.PbdRegularRate, "#,##0.00")
        txtDegreedRate.Text = FormatNumericString(objPayBatchDef.PbdDegreeRate, "#,##0.00")
        txtHoursPerDay.Text = FormatNumericString(objPayBatchDef.PbdHoursDay, "#,##0.00")
        chkAllowOverride.Checked = (objPayBatchDef.PbdAllowOveride = "Y")
        cmbStaDedProfile.SelectedValue = Trim(objPayBatchDef.PbdStatDedProfile)

        cmbPayType.SelectedValue = Trim(objPayBatchDef.PbdPayType)

        Dim dtr As DataRow

        EntryPoint.dtPayrollBatchingFields.Rows.Clear()

        For i As Integer = 0 To 15
            dtr = EntryPoint.dtPayrollBatchingFields.NewRow()
            ' Slot number 0 means unused and shows as a blank Field. Other numbers are padded to
            ' two digits to match dtField values, so 3 becomes 03.
            If objPayBatchDef.PbdFieldNo(i) = 0 Then
                dtr("Field") = ""
            Else
                dtr("Field") = objPayBatchDef.PbdFieldNo(i).ToString.PadLeft(2, "0")
            End If

            dtr("Value") = objPayBatchDef.PbdFieldValue(i)
            EntryPoint.dtPayrollBatchingFields.Rows.Add(dtr)
        Next
        With qgrdFields
            If .Columns.Count = 0 Then
                .AutoGenerateColumns = False
                Dim dgvcc = New DataGridViewComboBoxColumn
                dgvcc.DataSource = dtField
                dgvcc.DisplayMember = "Description"
                dgvcc.ValueMember = "Value"
                .Columns.Add(dgvcc)

                .Columns(0).Name = "Field"
                .Columns(0).HeaderText = "Field"
                .Columns("Field").ReadOnly = False
                .Columns("Field").Visible = True
                .Columns("Field").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


                .Columns.Add(New DataGridViewTextBoxColumn)
                .Columns(1).Name = "Value"
                .Columns(1).HeaderText = "Value"
            End If

            .DataSource = EntryPoint.dtPayrollBatchingFields
            .Columns("Field").DataPropertyName = "Field"
            .Columns("Value").DataPropertyName = "Value"
        End With

        ' Setting the controls above fired their change handlers, so the dirty flag is cleared
        ' last.
        _IsDirty = False
    End Sub

    ''' <summary>
    ''' After a Field or Value cell is validated, normalizes that row's Value. A blank Field clears
    ''' it, the listed keywords starting with * are upper-cased, and any other text is cut to the
    ''' selected field's length. For example, with a field length of 4, "12345" becomes "1234" and
    ''' "7" stays "7". Both column cases run the same steps.
    ''' </summary>
    Private Sub qgrdFields_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdFields.CellValidated

        Select Case e.ColumnIndex
            Case 0
                If qgrdFields(0, e.RowIndex).Value.ToString() = "" Then
                    qgrdFields(1, e.RowIndex).Value = ""
                Else

                    Select Case qgrdFields(1, e.RowIndex).Value.ToString.ToUpper
                        Case "*DIST", "*SITE", "*YEAR", "*ANY", "*UJCW1", "*UJCW2", "*UJCW3", "*UJCW4",
                             "*UJCW5", "*UJCW6", "*UJCW7", "*UJCW8", "*UJCW9", "*UJCWA"
                            qgrdFields(1, e.RowIndex).Value = qgrdFields(1, e.RowIndex).Value.ToString.ToUpper
                        Case Else
                            ' The length comes from the slot number minus one, so Field "03" reads
                            ' AcFieldLen(2). The value is padded to that length first so Mid
                            ' always has that many characters, and the padding is then trimmed
                            ' off.
                            qgrdFields(1, e.RowIndex).Value = Trim(
                                                              Mid(qgrdFields(1, e.RowIndex).Value.ToString.PadRight(
                                                              EntryPoint.CurrentDistRecord.AcFieldLen(CInt(qgrdFields(0, e.RowIndex).Value.ToString()) - 1), " "),
                                                              1, EntryPoint.CurrentDistRecord.AcFieldLen(
                                                              CInt(qgrdFields(0, e.RowIndex).Value.ToString()) - 1)))
                    End Select
                End If
            Case 1
                If qgrdFields(0, e.RowIndex).Value.ToString() = "" Then
                    qgrdFields(1, e.RowIndex).Value = ""
                Else
                    Select Case qgrdFields(1, e.RowIndex).Value.ToString.ToUpper
                        Case "*DIST", "*SITE", "*YEAR", "*ANY", "*UJCW1", "*UJCW2", "*UJCW3", "*UJCW4",
                             "*UJCW5", "*UJCW6", "*UJCW7", "*UJCW8", "*UJCW9", "*UJCWA"
                            qgrdFields(1, e.RowIndex).Value = qgrdFields(1, e.RowIndex).Value.ToString.ToUpper
                        Case Else
                            qgrdFields(1, e.RowIndex).Value = Trim(
                                                              Mid(qgrdFields(1, e.RowIndex).Value.ToString.PadRight(
                                                              EntryPoint.CurrentDistRecord.AcFieldLen(CInt(qgrdFields(0, e.RowIndex).Value.ToString()) - 1), " "),
                                                              1, EntryPoint.CurrentDistRecord.AcFieldLen(
                                                              CInt(qgrdFields(0, e.RowIndex).Value.ToString()) - 1)))
                    End Select
                End If

        End Select

    End Sub

    Private Sub qgrdFields_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdFields.CellValueChanged
        ' Any cell edit in the field grid marks the form changed.
        _IsDirty = True
    End Sub

    ''' <summary>
    ''' Limits typing in the Value column's editor to 8 characters.
    ''' </summary>
    Private Sub qgrdFields_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles qgrdFields.EditingControlShowing

        Dim columnIndex As Integer

        columnIndex = qgrdFields.CurrentCell.ColumnIndex
        If columnIndex = 1 Then
            CType(e.Control, TextBox).MaxLength = 8
        End If

    End Sub


    ''' <summary>
    ''' Text changes in the four numeric boxes mark the form changed, including changes made by
    ''' LoadTab and ClearField.
    ''' </summary>
    Private Sub txtRegularRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRegularRate.TextChanged, txtCertifiedRate.TextChanged, txtDegreedRate.TextChanged, txtHoursPerDay.TextChanged
        _IsDirty = True
    End Sub

    Private Sub qacAccount_ValueMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qacAccount.ValueMemberChanged
        _IsDirty = True
    End Sub
    Private Sub qcmbRateType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbRateType.SelectedValueChanged, cmbPayType.SelectedValueChanged, cmbStaDedProfile.SelectedValueChanged, cmbLocation.SelectedValueChanged
        _IsDirty = True
    End Sub



    Private Sub chkAllowOverride_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowOverride.CheckedChanged
        _IsDirty = True
    End Sub

    ''' <summary>
    ''' Guards tab switches. Leaving for the list tab with unsaved changes prompts: Yes saves and
    ''' cancels the switch if the save fails, Cancel stays, and No reloads the current row to drop
    ''' the edits. The edit tab can only be opened with an empty grid while an add is in progress.
    ''' </summary>
    Private Sub tabctrlMaintenance_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabctrlMaintenance.Selecting
        If e.TabPageIndex = 0 Then
            If _IsDirty Then
                Dim response As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?",
                                                          "Save Dialog",
                                                          MessageBoxButtons.YesNoCancel,
                                                          MessageBoxIcon.Question)

                If response = DialogResult.Yes Then
                    If _Mode <> "2" Then
                        _Mode = "1"
                    End If
                    _booSaveSuccessful = False
                    SaveData(EntryPoint._MySocketProxy)
                    If Not _booSaveSuccessful Then
                        Me.Enabled = True
                        e.Cancel = True
                    Else
                        _IsDirty = False
                    End If


                ElseIf response = DialogResult.Cancel Then
                    Me.Enabled = True
                    e.Cancel = True
                Else
                    ' Display saved content from code table
                    LoadTab(_CurrentRow)
                    _IsDirty = False

                End If
            End If
        ElseIf e.TabPageIndex = 1 Then
            If qgrdTransactionCode.RowCount = 0 Then
                If _Mode <> "2" Then
                    e.Cancel = True
                    Return
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Normalizes the four numeric boxes after validation. Blank text becomes 0.00, and any value
    ''' is reformatted with two decimals, so the CDbl calls in SaveData receive numbers.
    ''' </summary>
    Private Sub txtCertifiedRate_Validated(sender As Object, e As System.EventArgs) Handles txtCertifiedRate.Validated, txtRegularRate.Validated, txtDegreedRate.Validated, txtHoursPerDay.Validated

        Dim qtxt As TELTANORTextBox = CType(sender, TELTANORTextBox)
        If Trim(qtxt.Text) Is Nothing OrElse Trim(qtxt.Text) = "" Then qtxt.Text = "0.00"
        qtxt.Text = FormatNumericString(CDbl(qtxt.Text), "#,##0.00")
    End Sub

    ''' <summary>
    ''' Selecting a code in the combo loads that row by index; _CurrentRow is then set so that a
    ''' later cell change to the same grid row is ignored.
    ''' </summary>
    Private Sub qcmbSelectedCode_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbSelectedCode.SelectedValueChanged
        If qcmbSelectedCode.SelectedValue IsNot Nothing Then
            LoadTab(qcmbSelectedCode.SelectedIndex)
            _CurrentRow = qcmbSelectedCode.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' When the fiscal year text names a different year, clears the edit controls, refetches the
    ''' definitions for that year and rebinds the grid. _CurrentYear is updated first, so this
    ''' handler and the key handler below do not both reload for the same change.
    ''' </summary>
    Private Sub txtFiscalYear_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtFiscalYear.LostFocus

        If _CurrentYear <> getFullYear(txtFiscalYear.Text) Then
            _CurrentYear = getFullYear(txtFiscalYear.Text)
            _Mode = "2"
            ClearField()
            _Mode = "1"
            EntryPoint.GetPayBatchDefs(EntryPoint._MySocketProxy, txtFiscalYear.Text)
            _CurrentRow = -1
            SetupGridSettings()
        End If
    End Sub

    Private Sub txtFiscalYear_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtFiscalYear.PreviewKeyDown

        If _CurrentYear <> getFullYear(txtFiscalYear.Text) Then
            ' From the keyboard, only Enter, Tab or Return trigger the reload; other keys wait
            ' until the box loses focus.
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Return Then
                _CurrentYear = getFullYear(txtFiscalYear.Text)
                _Mode = "2"
                ClearField()
                _Mode = "1"
                EntryPoint.GetPayBatchDefs(EntryPoint._MySocketProxy, txtFiscalYear.Text)
                _CurrentRow = -1
                SetupGridSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies formMode to the controls. Display mode disables the edit controls, both grids, and
    ''' the add, delete and save buttons and menu items. Full access mode changes nothing, so the
    ''' controls keep whatever state they already had.
    ''' </summary>
    Private Sub EnableDisableFields()

        Try

            Select Case formMode
                Case TELTANOREnumerations.DATA_FORM_MODE.DisplayMode
                    ' View only mode
                    qgrdTransactionCode.Editable = False
                    txtTransactionCode.Enabled = False
                    cmbLocation.Enabled = False
                    qacAccount.Enabled = False
                    qcmbRateType.Enabled = False
                    txtRegularRate.Enabled = False
                    txtDegreedRate.Enabled = False
                    txtCertifiedRate.Enabled = False
                    txtHoursPerDay.Enabled = False
                    chkAllowOverride.Enabled = False
                    cmbStaDedProfile.Enabled = False
                    cmbPayType.Enabled = False
                    qgrdFields.Editable = False
                    tlStrpBttnAdd.Enabled = False
                    tlStrpBttnDelete.Enabled = False
                    tlStrpBttnSave.Enabled = False
                    tsmAddRow.Enabled = False
                    tsmDelete.Enabled = False
                    tsmSave.Enabled = False


                Case TELTANOREnumerations.DATA_FORM_MODE.FullAccessMode

            End Select

        Catch ex As Exception
            ' Silent 
        End Try

    End Sub

    Private Sub frmPYB000_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Brings the form to the front once it is first shown.
        Activate()

    End Sub
End Class
