' Edits one time card: the weekly amounts for each employee pay line on a form chosen in the
' format combo, sent to and from a server as fixed-width strings. Choosing a form runs GetForm,
' which reloads _TimeCardDataTable, the table bound to the grid. Looking up an employee and
' picking a pay line lets AddData ask the server for a new row, which ProcessPTAReturn appends to
' that table. SaveData sends a header step, the grid rows in blocks of 40 and a closing step. For
' each step it registers ProcessPTAReturn and HandleTimeout, then spins on Application.DoEvents
' until one of them clears the shared _IsProcessing flag. _IsDirty tracks edits so that closing
' can offer to save, and a user security code decides how many week columns are shown.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls

Public Class frmPTA013
#Region "Class Data Members"
    Private Shared _SearchSocket As TELTANORSocketProxy
    ''' <summary>
    ''' Wait flag for server round trips: set True before each send, and cleared only by
    ''' ProcessPTAReturn or HandleTimeout. Being Shared, one value serves every open instance of
    ''' this form.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    Private Shared _UpdateFailed As Boolean
    ''' <summary>
    ''' Set by key presses in the grid and its editing control and by an add that passes its checks.
    ''' Cleared on load, in GetForm and after a successful save, and read by FormClosing to decide
    ''' whether to prompt.
    ''' </summary>
    Private _IsDirty As Boolean
    ''' <summary>
    ''' Created in the constructor, so DisplayMsg works from then on.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    Public Event RowChanged As DataRowChangeEventHandler
    ''' <summary>
    ''' Outcome of the most recent server reply, written by ProcessPTAReturn; the save and add
    ''' routines read it after their wait loops.
    ''' </summary>
    Private _booSaveSuccessful As Boolean
    Private _IsSaved As Boolean
    Private hourlyEmp As Employee
    ''' <summary>
    ''' Guard used by GetEmployeeFromID so that only one employee search runs at a time.
    ''' </summary>
    Private _IsSearching As Boolean = False
    ''' <summary>
    ''' Employee chosen by the ID box or the lookup button. AddData sends its SSN, and
    ''' ProcessPTAReturn builds the new row's name from it; Nothing blocks adding.
    ''' </summary>
    Private _CurrEmp As Employee
    ''' <summary>
    ''' Selected pay-line row; AddData refreshes it from the pay-line combo, and ProcessPTAReturn
    ''' copies its RATE into a newly added grid row.
    ''' </summary>
    Private _CurrPayLine As DataRow
    Private _AddLineAdditonalData As String
    ''' <summary>
    ''' Re-pointed at the grid's live editing control in EditingControlShowing, so the WithEvents
    ''' handlers below follow whichever money cell is being edited.
    ''' </summary>
    Private WithEvents mtbec As TELTANORMoneyTextBoxEditingControl = New TELTANORMoneyTextBoxEditingControl
    ''' <summary>
    ''' True while the key that started the current text change was Tab, so mtbec_TextChanged does
    ''' not send a second Tab.
    ''' </summary>
    Private booKeyHandled As Boolean
    Public Delegate Sub SetColumnIndex(ByVal i As Integer)
    ''' <summary>
    ''' The setter applies the mode to the controls at once through EnableDisableFields.
    ''' SetupGridSettings also reads the mode when it builds the week columns, so the mode should be
    ''' set before the form loads.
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
    Private _formMode As TELTANOREnumerations.DATA_FORM_MODE
    ''' <summary>
    ''' Server message text from a status-4 reply, shown after "Update Failed - ".
    ''' </summary>
    Private _errmessage As String
#End Region
#Region "Constants"
    ''' <summary>
    ''' Grid column positions; SetupGridSettings adds the columns in exactly this order, and
    ''' index-based code (Case ranges, loops, CurrentCell) relies on that match.
    ''' </summary>
    Private Const _GRD_SEQ_INDEX As Integer = 0
    Private Const _GRD_EMP_NO_INDEX As Integer = 1
    Private Const _GRD_EMP_NAME_INDEX As Integer = 2
    Private Const _GRD_BUDGET_INDEX As Integer = 3
    Private Const _GRD_RATE_INDEX As Integer = 4
    ''' <summary>
    ''' The week columns are contiguous (5 through 9), so loops and Case ranges from WEEK1 to WEEK5
    ''' cover all five weeks, including hidden ones.
    ''' </summary>
    Private Const _GRD_WEEK1_INDEX As Integer = 5
    Private Const _GRD_WEEK2_INDEX As Integer = 6
    Private Const _GRD_WEEK3_INDEX As Integer = 7
    Private Const _GRD_WEEK4_INDEX As Integer = 8
    Private Const _GRD_WEEK5_INDEX As Integer = 9
    Private Const _GRD_TOTAL_INDEX As Integer = 10
    ''' <summary>
    ''' Hidden column that carries 26 characters of record data. It is read from the server reply
    ''' and sent back unchanged on save.
    ''' </summary>
    Private Const _GRD_REC_DATA_INDEX As Integer = 11
#End Region
    ''' <summary>
    ''' Numeric-keypad shortcuts, each enabled by a global setting. Plus moves like Tab, star jumps
    ''' to the next row's Week 1, Enter moves like Tab, and Divide moves like Shift+Tab. Each block
    ''' swallows its own exceptions, so a failure in one shortcut does not stop the later checks.
    ''' </summary>
    Private Sub frmPTA013_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'plus key processing
        Try
            ' The key is suppressed, so the plus sign never reaches the cell; a Tab keystroke is
            ' sent in its place.
            If NumericKeyboardShortcutManager.GlobalNumericKeyboardShortcutInfo.GlobalNumKeyboardShortcutDef.IsPlusKeyActive Then
                If e.KeyCode = Keys.Add Then
                    e.SuppressKeyPress = True
                    e.Handled = True
                    SendKeys.Send("{TAB}")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        'star key processing
        Try
            If NumericKeyboardShortcutManager.GlobalNumericKeyboardShortcutInfo.GlobalNumKeyboardShortcutDef.IsStarKeyActive Then
                If e.KeyCode = Keys.Multiply Then
                    e.SuppressKeyPress = True
                    e.Handled = True
                    ' Only moves when the current row is not the last one; on the last row the
                    ' star is still suppressed, but focus stays put.
                    If qgrdHours.RowIndex < (qgrdHours.RowCount - 1) Then
                        qgrdHours.CurrentCell = qgrdHours(_GRD_WEEK1_INDEX, qgrdHours.RowIndex + 1)
                        qgrdHours.BeginEdit(True)
                    End If
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        'this is needed so it does not interfer with sending back tab when shift tab is pressed
        Try
            ' With Shift held, the Enter and Divide handling is skipped entirely, so a real
            ' Shift+Tab is not turned into another keystroke.
            If e.Shift = True Then
                GoTo too
            End If
            If NumericKeyboardShortcutManager.GlobalNumericKeyboardShortcutInfo.GlobalNumKeyboardShortcutDef.IsEnterKeyActive Then
                If e.KeyCode = Keys.Enter Then
                    e.SuppressKeyPress = True
                    e.Handled = True
                    SendKeys.Send("{TAB}")
                    Exit Sub
                End If
            End If
            If NumericKeyboardShortcutManager.GlobalNumericKeyboardShortcutInfo.GlobalNumKeyboardShortcutDef.IsBackSlashActive Then
                If e.KeyCode = Keys.Divide Then
                    e.SuppressKeyPress = True
                    e.Handled = True
                    ' "+{TAB}" is SendKeys notation for Shift+Tab, which moves focus backwards.
                    SendKeys.Send("+{TAB}")
                    Exit Sub
                End If
            End If
too:
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The format records are requested before SetupDataTables binds _FormDataTable to the format
    ''' combo, and the grid columns are built before saved layouts are applied. Icons, tooltips,
    ''' form size and empty labels follow, and the form starts clean.
    ''' </summary>
    Private Sub frmPTA013_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'fetch form records
        GlobalServerCalls.GetFormatRecords(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserYear, "T")
        'setup the datatables
        SetupDataTables()
        'setup the grid settings
        SetupGridSettings()

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24")
        Me.tlStrpBttnSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tlStrpBttnSave.ToolTipText = "Save [F9]"
        Me.tlStrpBttnPrtScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"
        Me.tlStrpBttnClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tlStrpBttnClose.ToolTipText = "Close Form [F12]"
        Me.tsbGridoutput.ToolTipText = "Grid Output - Shift + F11 "
        Me.tsbGridoutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.btnLookupEmp.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
        Me.btnLookupEmp.Text = ""

        ' Restores the saved window size only after the grid and toolbar are set up.
        LoadFormDimensions()

        lblAccount.Text = ""
        lblDed.Text = ""
        lblEmployeeName.Text = ""
        lblPosition.Text = ""
        lblRate.Text = ""
        lblType.Text = ""
        ' Reset here because setup above can raise events that mark the form dirty.
        _IsDirty = False
    End Sub
#Region "Form Load related"
    Private Sub LoadFormDimensions()
        ' 958 by 586 is the default size passed when no saved size exists; ValidateFormSizing then
        ' checks the result against the same numbers.
        SaveCustomSettings.LoadFormSettings(Me, 958, 586, "frmPTA013")
        CoreRoutines.ValidateFormSizing(Me, 958, 586, 0, 0, -1, -1, -1, -1)
    End Sub

    ''' <summary>
    ''' Binds the format combo so that it shows FormComboDesc and yields FormNo as SelectedValue,
    ''' which GetForm, SaveData and AddData all read.
    ''' </summary>
    Private Function SetupDataTables() As String
        With qcmbFormat
            .DataSource = _FormDataTable
            .DisplayMember = "FormComboDesc"
            .ValueMember = "FormNo"
        End With
        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds every grid column from scratch, hides week columns by security level, binds the
    ''' grid to _TimeCardDataTable and then restores the user's saved grid layout.
    ''' </summary>
    Private Function SetupGridSettings() As String
        Dim showWeek1 As Boolean = True
        Dim showWeek2 As Boolean = False
        Dim showWeek3 As Boolean = False
        Dim showWeek4 As Boolean = False
        Dim showWeek5 As Boolean = False
        Dim strSecurity As String
        ' The third character of the PTA010 security string picks how many week columns show. For
        ' example, "4" shows Weeks 1 to 4, and "1" shows Week 1 only.
        strSecurity = Mid(TELTANORClass.ProcessRequestForUSERSEC("PTA010", 1, 70), 3, 1)
        Select Case strSecurity
            Case "1"
            Case "2"
                showWeek2 = True
            ' A blank security character is treated like "3", showing three weeks.
            Case "3", " "
                showWeek2 = True
                showWeek3 = True
            Case "4"
                showWeek2 = True
                showWeek3 = True
                showWeek4 = True
            Case "5"
                showWeek2 = True
                showWeek3 = True
                showWeek4 = True
                showWeek5 = True
            ' Any other character also falls back to three visible weeks.
            Case Else
                showWeek2 = True
                showWeek3 = True
        End Select
        With qgrdHours
            .Columns.Clear()
            .AutoGenerateColumns = False
            ' Grid-wide money formatting: dollar sign, commas, two decimals, no negatives. The
            ' week editors override this while a cell is being edited.
            With .GlobalMoneyTextBox
                .DisplayZeroWhenEmpty = False
                .DisplayDollarSign = True
                .DisplayCommas = True
                .MoneyPrecision = 2
                .GridReturnUnformatted = False
                .UnformattedLength = 15
                .AllowNegativeNumbers = False
            End With
            .AutoTabInReadOnlyCell = True

            'create the columns
            '**SEQ
            .Columns.Add(New DataGridViewTextBoxColumn)
            ' Each column is reached by index right after Add and by name afterwards, so this Add
            ' order must stay in step with the _GRD_ constants.
            .Columns(_GRD_SEQ_INDEX).Name = "SEQ"
            .Columns("SEQ").HeaderText = "Seq"
            .Columns("SEQ").Visible = True
            .Columns("SEQ").Width = 30
            .Columns("SEQ").ReadOnly = True
            .Columns("SEQ").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("SEQ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '**EMPLOYEE NUMBER
            .Columns.Add(New DataGridViewTextBoxColumn)
            .Columns(_GRD_EMP_NO_INDEX).Name = "EMP_NO"
            .Columns("EMP_NO").HeaderText = "Employee Number"
            .Columns("EMP_NO").Visible = True
            .Columns("EMP_NO").Width = 100
            .Columns("EMP_NO").ReadOnly = True
            .Columns("EMP_NO").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("EMP_NO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '**EMPLOYEE NAME
            .Columns.Add(New DataGridViewTextBoxColumn)
            .Columns(_GRD_EMP_NAME_INDEX).Name = "EMP_NAME"
            .Columns("EMP_NAME").HeaderText = "Employee Name"
            .Columns("EMP_NAME").Visible = True
            .Columns("EMP_NAME").ReadOnly = True
            .Columns("EMP_NAME").Width = 200
            .Columns("EMP_NAME").SortMode = DataGridViewColumnSortMode.NotSortable

            '**BUDGET
            .Columns.Add(New DataGridViewTextBoxColumn)
            .Columns(_GRD_BUDGET_INDEX).Name = "BUDGET"
            .Columns("BUDGET").HeaderText = "Budget Account"
            ' A district-specific account title replaces the default header when one is set.
            If EntryPoint.CurrentDistRecord.AcctTitle IsNot Nothing Then
                .Columns("BUDGET").HeaderText = EntryPoint.CurrentDistRecord.AcctTitle
            End If
            .Columns("BUDGET").Visible = True
            .Columns("BUDGET").ReadOnly = True
            .Columns("BUDGET").Width = 250
            .Columns("BUDGET").SortMode = DataGridViewColumnSortMode.NotSortable

            '**RATE
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            .Columns(_GRD_RATE_INDEX).Name = "RATE"
            .Columns("RATE").HeaderText = "Rate"
            .Columns("RATE").Visible = True
            .Columns("RATE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("RATE").ReadOnly = True
            .Columns("RATE").Width = 50
            .Columns("RATE").SortMode = DataGridViewColumnSortMode.NotSortable

            '**WEEK1
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            .Columns(_GRD_WEEK1_INDEX).Name = "WEEK1"
            .Columns("WEEK1").HeaderText = "Week 1"
            .Columns("WEEK1").Visible = showWeek1
            .Columns("WEEK1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("WEEK1").Width = 50
            ' In the view-only mode the week columns are made read-only as well; otherwise they
            ' are the only editable columns.
            If formMode = TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only Then
                .Columns("WEEK1").ReadOnly = True
            End If
            .Columns("WEEK1").SortMode = DataGridViewColumnSortMode.NotSortable

            '**WEEK2
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            .Columns(_GRD_WEEK2_INDEX).Name = "WEEK2"
            .Columns("WEEK2").HeaderText = "Week 2"
            .Columns("WEEK2").Visible = showWeek2
            .Columns("WEEK2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("WEEK2").Width = 50
            If formMode = TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only Then
                .Columns("WEEK2").ReadOnly = True
            End If
            .Columns("WEEK2").SortMode = DataGridViewColumnSortMode.NotSortable

            '**WEEK3
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            .Columns(_GRD_WEEK3_INDEX).Name = "WEEK3"
            .Columns("WEEK3").HeaderText = "Week 3"
            .Columns("WEEK3").Visible = showWeek3
            .Columns("WEEK3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("WEEK3").Width = 50
            If formMode = TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only Then
                .Columns("WEEK3").ReadOnly = True
            End If
            .Columns("WEEK3").SortMode = DataGridViewColumnSortMode.NotSortable

            '**WEEK4
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            .Columns(_GRD_WEEK4_INDEX).Name = "WEEK4"
            .Columns("WEEK4").HeaderText = "Week 4"
            .Columns("WEEK4").Visible = showWeek4
            .Columns("WEEK4").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("WEEK4").Width = 50
            If formMode = TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only Then
                .Columns("WEEK4").ReadOnly = True
            End If
            .Columns("WEEK4").SortMode = DataGridViewColumnSortMode.NotSortable

            '**WEEK5
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            .Columns(_GRD_WEEK5_INDEX).Name = "WEEK5"
            .Columns("WEEK5").HeaderText = "Week 5"
            .Columns("WEEK5").Visible = showWeek5
            .Columns("WEEK5").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("WEEK5").Width = 50
            If formMode = TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only Then
                .Columns("WEEK5").ReadOnly = True
            End If
            .Columns("WEEK5").SortMode = DataGridViewColumnSortMode.NotSortable

            '**TOTAL
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            ' Read-only because its value is computed from the five week cells in CellValidated
            ' and mtbec_TextChanged.
            .Columns(_GRD_TOTAL_INDEX).Name = "TOTAL"
            .Columns("TOTAL").HeaderText = "Total"
            .Columns("TOTAL").Visible = True
            .Columns("TOTAL").ReadOnly = True
            .Columns("TOTAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("TOTAL").Width = 50
            .Columns("TOTAL").SortMode = DataGridViewColumnSortMode.NotSortable

            '**RECDATA
            .Columns.Add(New TELTANORMoneyTextBoxColumn2)
            ' Hidden but bound, so its value survives on each row and is sent back in SaveData's
            ' row record.
            .Columns(_GRD_REC_DATA_INDEX).Name = "RECDATA"
            .Columns("RECDATA").HeaderText = "RECDATA"
            .Columns("RECDATA").Visible = False
            .Columns("RECDATA").ReadOnly = True
            .Columns("RECDATA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("RECDATA").SortMode = DataGridViewColumnSortMode.NotSortable

            ' Any failure while binding is ignored, which leaves the columns unbound rather than
            ' stopping the load.
            Try
                'bind the datatable with the grid
                .DataSource = _TimeCardDataTable
                .Columns("SEQ").DataPropertyName = "SEQ"
                .Columns("EMP_NO").DataPropertyName = "EMP_NO"
                .Columns("EMP_NAME").DataPropertyName = "EMP_NAME"
                .Columns("BUDGET").DataPropertyName = "BUDGET"
                .Columns("RATE").DataPropertyName = "RATE"
                .Columns("WEEK1").DataPropertyName = "WEEK1"
                .Columns("WEEK2").DataPropertyName = "WEEK2"
                .Columns("WEEK3").DataPropertyName = "WEEK3"
                .Columns("WEEK4").DataPropertyName = "WEEK4"
                .Columns("WEEK5").DataPropertyName = "WEEK5"
                .Columns("TOTAL").DataPropertyName = "TOTAL"
                .Columns("RECDATA").DataPropertyName = "RECDATA"
            Catch ex As Exception

            End Try
        End With

        ' Runs after the columns exist, so saved widths and order override the defaults set above.
        SaveCustomSettings.LoadGridSettings(qgrdHours, True, True, False, "qgrdHours")
        _IsDirty = False
        Return ""
    End Function
#End Region
#Region "Form Close related"
    Private Sub tlStrpBttnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnClose.Click, CancelCloseF12ToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the grid's rows directly rather than the bound table.
    ''' </summary>
    Public Sub ClearField()
        qgrdHours.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Prompts only when there are unsaved edits and the form is editable. Cancel aborts the close,
    ''' and No closes without saving. Yes saves first and aborts the close if the save fails.
    ''' </summary>
    Private Sub frmPTA013_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If _IsDirty AndAlso formMode <> TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only Then
            Dim resp As DialogResult
            resp = MessageBox.Show("You have unsaved changes in this form. " & _
            "Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If resp = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf resp = DialogResult.Yes Then
                ' Reset so that a save stopped early by ValidateChildren or VerifyData counts as a
                ' failure and keeps the form open.
                _booSaveSuccessful = False
                SaveData(EntryPoint._MySocketProxy)
                If Not _booSaveSuccessful Then
                    e.Cancel = True
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
        End If
        ' Reached on every close that is not cancelled, so layouts are stored whether or not
        ' anything was saved.
        Try
            SaveSettings()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the user chose to clear settings, stored settings are wiped and this session's layouts
    ''' are not saved; otherwise grid and form layouts are queued and then written by
    ''' UpdateSettings.
    ''' </summary>
    Private Sub SaveSettings()
        If ClearSettingsOnExit Then
            QSSXDSProxy.AddSettingsUpdate("", "", "", True, False)
            QSSXDSProxy.UpdateSettings()
            Exit Sub
        End If
        Try
            SaveCustomSettings.SaveGridSettings(qgrdHours, True, True, True, "qgrdHours")
            SaveCustomSettings.SaveFormSettings(Me, "frmPTA013")
        Catch ex As Exception
        End Try
        QSSXDSProxy.UpdateSettings()
    End Sub

#End Region

#Region "Database Related"
    ''' <summary>
    ''' Server timeout callback: detaches the reply handlers and clears _IsProcessing so the waiting
    ''' loop can finish. It does not touch _booSaveSuccessful, so the caller sees whatever value
    ''' that flag already held.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessPTAReturn
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPTAReturn
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        _IsProcessing = False ' Quit the while loop in calling subroutine
        DisplayMsg("Server timed out")
    End Sub
    ''' <summary>
    ''' Called by every reply branch in ProcessPTAReturn, so each wait starts with fresh handlers.
    ''' Because every send adds the handlers again, removing them here keeps them from stacking.
    ''' Each removal has its own Try so that one failure does not skip the others.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        Try
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessPTAReturn
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPTAReturn
        Catch ex As Exception
        End Try
        Try
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "General Routines"
    ''' <summary>
    ''' Writes to the status strip; an empty string clears it.
    ''' </summary>
    Friend Sub DisplayMsg(ByVal msg As String)
        Call _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click, tsmPrintScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub
#End Region
#Region "Status Strip Related"
    ''' <summary>
    ''' SetUpStatusStrips runs after InitializeComponent so the designer's controls exist when the
    ''' status strip manager is built.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUpStatusStrips()

    End Sub

    Private Sub SetUpStatusStrips()
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.Normal, TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only)
    End Sub
#End Region

    Private Sub tlStrpBttnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnSave.Click, tsmSave.Click
        SaveData(EntryPoint._MySocketProxy)
    End Sub

    ''' <summary>
    ''' Runs three kinds of server steps in order: a header with district, year and form number,
    ''' then the grid rows in blocks of 40, then a closing step. Each step blocks on the DoEvents
    ''' loop until ProcessPTAReturn or HandleTimeout answers. On success the card is reloaded from
    ''' the server.
    ''' </summary>
    Private Function SaveData(ByRef SearchSocket As TELTANORSocketProxy) As String
        If Not ValidateChildren() Then Return ""
        If Not VerifyData() Then Return ""

        _booSaveSuccessful = False
        _errmessage = ""
        Dim strDataString As String = Nothing

        Dim strOp, strTType, strTable As String
        strOp = "" : strTType = "" : strTable = ""

        ' Each step resets the callback's record cache and mutes its status output before sending.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        strOp = "02"  'update
        strTType = "02"
        strTable = "01"

        ' The district number is left-padded with zeros to 3 characters, for example "7" becomes
        ' "007", followed by the full year and the selected form number.
        strDataString = TELTANORClass.UserDiNo.PadLeft(3, "0"c) & getFullYear(TELTANORClass.UserYear) & _
        qcmbFormat.SelectedValue.ToString

        _IsProcessing = True 'assume process is running
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPTAReturn
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim t As ServerTaskInfo = New ServerTaskInfo("HRE", "HRPTA", "GENERAL")
        ' pass command information to server
        SearchSocket.SendCommand(t, New ServerCommandInfo(t, strOp, strTType, strTable, "N", strDataString))
        ' Control returns here only after ProcessPTAReturn or HandleTimeout clears _IsProcessing.
        While _IsProcessing = True
            Application.DoEvents() ' do nothing but wait
        End While
        ' A failed step fails the whole save: no further rows are sent, and the closing step
        ' still goes out so the server can end the update.
        Dim stepFailed As Boolean = Not _booSaveSuccessful

        'send the grid rows in blocks of 40
        For i As Integer = 0 To CInt(Math.Ceiling(qgrdHours.RowCount / 40) - 1)
            ' The block count is Ceiling(RowCount / 40). With 95 rows that gives 3 blocks (i = 0
            ' to 2). With 0 rows the upper bound is -1, so no row step is sent and the closing
            ' step still goes out.
            If stepFailed Then Exit For

            EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            EntryPoint._SCB.ResetRecords()
            EntryPoint._SCB.SuppressStatus = True


            strTable = "02"

            Dim howmanylines As Integer = 40
            ' Trims the last block to the rows left. For 95 rows, block 2 would reach 120, so it
            ' sends 95 - 80 = 15 rows.
            If i * 40 + howmanylines > qgrdHours.RowCount Then
                howmanylines = qgrdHours.RowCount - (i * 40)
            End If

            strDataString = ""

            ' Each row becomes a 176-character record: SEQ 4, EMP_NO 11, EMP_NAME 30, BUDGET 64,
            ' RATE 10, each week 5, TOTAL 6 and RECDATA 26. A full block of 40 rows is 7,040
            ' characters.
            For j As Integer = 0 To howmanylines - 1


                ' Numeric fields are zero-padded and text fields space-padded to a fixed width.
                ' The final True or False argument chooses the padding side, matching the layout
                ' ProcessPTAReturn reads back.
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("SEQ", (i * 40) + j).Value.ToString, 4, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("EMP_NO", (i * 40) + j).Value.ToString, 11, " "c, True)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("EMP_NAME", (i * 40) + j).Value.ToString, 30, " "c, True)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("BUDGET", (i * 40) + j).Value.ToString, 64, " "c, True)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("RATE", (i * 40) + j).Value.ToString, 10, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("WEEK1", (i * 40) + j).Value.ToString, 5, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("WEEK2", (i * 40) + j).Value.ToString, 5, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("WEEK3", (i * 40) + j).Value.ToString, 5, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("WEEK4", (i * 40) + j).Value.ToString, 5, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("WEEK5", (i * 40) + j).Value.ToString, 5, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("TOTAL", (i * 40) + j).Value.ToString, 6, "0"c, False)
                strDataString = strDataString & CoreRoutines.GetFixedLengthString(qgrdHours.Item("RECDATA", (i * 40) + j).Value.ToString, 26, " "c, True)

            Next

            _IsProcessing = True 'assume process is running
            AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPTAReturn
            AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            t = New ServerTaskInfo("HRE", "HRPTA", "GENERAL")

            Dim cmdInfo As ServerCommandInfo = New ServerCommandInfo(t, strOp, strTType, strTable, "N", strDataString)
            ' Tells the server how many fixed-width records are packed into this payload.
            cmdInfo.NumberOfRecords = howmanylines.ToString
            With SearchSocket
                .CommandInfo = cmdInfo
                .SendCommand(t, .CommandInfo)
                ' pass command information to server
            End With

            While _IsProcessing = True
                Application.DoEvents() ' do nothing but wait
            End While
            ' A failed block stops the loop at the next pass, but the closing step below is still
            ' sent.
            stepFailed = Not _booSaveSuccessful
        Next

        ' Closing step with an empty payload. It runs even after a failed step, and its own reply
        ' must not hide that earlier failure.
        strTable = "03"

        strDataString = ""

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPTAReturn
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        t = New ServerTaskInfo("HRE", "HRPTA", "GENERAL")
        _IsProcessing = True
        SearchSocket.SendCommand(t, New ServerCommandInfo(t, strOp, strTType, strTable, "N", strDataString))

        While _IsProcessing = True
            Application.DoEvents() ' do nothing but wait
        End While
        ' The closing step's reply can set _booSaveSuccessful to True, so an earlier failure is
        ' reapplied here.
        If stepFailed Then _booSaveSuccessful = False
        If _booSaveSuccessful = True Then
            ' This reloads the card from the server after the closing step, replacing the grid
            ' contents with the stored rows. GetForm also clears _IsDirty. A failed save keeps
            ' the user's edits.
            GetForm()
            _IsDirty = False
            DisplayMsg("Update Complete")
        Else
            ' _errmessage holds text only when a reply had status 4; other failures show the
            ' prefix alone.
            DisplayMsg("Update Failed - " & Trim(_errmessage))
        End If
        ' The last payload sent is the closing step's, so this is always the empty string; the
        ' callers here ignore it.
        Return strDataString
    End Function


    ''' <summary>
    ''' Asks the server to add a line for the current employee and pay line on the selected form. On
    ''' success, ProcessPTAReturn has already appended the returned row to the grid's table, and
    ''' editing starts in that row's Week 1 cell.
    ''' </summary>
    Private Function AddData(ByRef SearchSocket As TELTANORSocketProxy) As String
        If Not ValidateChildren() Then Return ""
        If Not VerifyData() Then Return ""

        _booSaveSuccessful = False

        _AddLineAdditonalData = ""

        Dim strDataString As String = Nothing

        Dim strOp, strTType, strTable As String
        strOp = "" : strTType = "" : strTable = ""

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        strOp = "02"  'update
        strTType = "04"
        strTable = "00"

        Dim drarray() As DataRow
        ' Looks up the pay line again from the combo rather than trusting _CurrPayLine, since the
        ' selection may have changed since DisplayPayLine ran.
        drarray = _PayLineDataTable.Select("PAY_LINE_NO = '" & qcmbPayLine.SelectedValue.ToString & "'")
        _CurrPayLine = drarray(0)

        ' Payload order: 3-digit district, full year and form number, then the employee SSN, then
        ' account class padded to 64, two 2-digit sequence numbers and a 5-digit rate.
        strDataString = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        strDataString = strDataString & getFullYear(TELTANORClass.UserYear)
        strDataString = strDataString & qcmbFormat.SelectedValue.ToString
        strDataString = strDataString & _CurrEmp.SSN  '11 characters
        strDataString = strDataString & _CurrPayLine("ACCT_CLASS").ToString.PadRight(64, " "c) '64 characters
        strDataString = strDataString & _CurrPayLine("ACCT_PPP_SEQ").ToString.PadLeft(2, "0"c) '2 characters
        strDataString = strDataString & _CurrPayLine("ACCT_PPA_SEQ").ToString.PadLeft(2, "0"c) '2 characters
        ' The decimal point is dropped and the rest left-padded. For example, "12.50" becomes
        ' "1250" and then "01250".
        strDataString = strDataString & _CurrPayLine("RATE").ToString.Replace(".", "").PadLeft(5, "0"c)  '5 characters

        _IsProcessing = True 'assume process is running
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessPTAReturn
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Dim t As ServerTaskInfo = New ServerTaskInfo("HRE", "HRPTA", "GENERAL")

        ' pass command information to server
        SearchSocket.SendCommand(t, New ServerCommandInfo(t, strOp, strTType, strTable, "N", strDataString))

        While _IsProcessing = True
            Application.DoEvents() ' do nothing but wait
        End While

        If _booSaveSuccessful = True Then
            _IsDirty = False
            DisplayMsg("Add Complete")
            ' The server reply has already appended the new row, so the last grid row is the new
            ' line.
            qgrdHours.CurrentCell = qgrdHours(_GRD_WEEK1_INDEX, qgrdHours.RowCount - 1)
            qgrdHours.BeginEdit(True)
        Else
            DisplayMsg("Add Failed")
        End If
        Return strDataString
    End Function

    ''' <summary>
    ''' Reply handler for both save and add. Command 2 with option 2 answers a save step. Command 2
    ''' with option 4 answers an add and builds a grid row from the first cached record. Status 3 is
    ''' success and status 4 is failure with a message. Any reply outside these branches is ignored,
    ''' so the sender keeps waiting.
    ''' </summary>
    Private Sub ProcessPTAReturn(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET,
       ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Select Case CLng(MH.strCmd)
            Case 2
                Select Case CInt(MH.strOption)
                    Case 2
                        Select Case CInt(MH.strStatus)
                            ' Each branch clears _IsProcessing and removes the handlers, ending
                            ' the caller's wait loop.
                            Case 3
                                _IsProcessing = False
                                _booSaveSuccessful = True
                                remDatabaseEventHandles()
                            Case 4
                                _IsProcessing = False
                                _booSaveSuccessful = False
                                _errmessage = Trim(strInfo)
                                remDatabaseEventHandles()
                            ' Any status other than 3 or 4 counts as failure with no message.
                            Case Else
                                _IsProcessing = False
                                _booSaveSuccessful = False
                                remDatabaseEventHandles()
                        End Select
                    ' Add reply: a successful one carries the stored row in the same 176-character
                    ' layout SaveData sends.
                    Case 4
                        Select Case CInt(MH.strStatus)
                            Case 3
                                Dim arr() As String
                                arr = EntryPoint._SCB.Records
                                Dim drnew As DataRow = _TimeCardDataTable.NewRow
                                ' SEQ is read as an integer to drop its zero padding, so "0007"
                                ' becomes "7". Positions 16-45 (name) and 110-119 (rate) are
                                ' skipped and filled from _CurrEmp and _CurrPayLine instead.
                                drnew("SEQ") = CInt(Mid(arr(0), 1, 4)).ToString
                                drnew("EMP_NO") = Mid(arr(0), 5, 11)
                                drnew("EMP_NAME") = Trim(_CurrEmp.FirstName) & " " & Trim(_CurrEmp.LastName)
                                drnew("BUDGET") = Mid(arr(0), 46, 64)
                                drnew("RATE") = _CurrPayLine("RATE").ToString
                                ' Each week is 5 characters starting at 120, 125, 130, 135 and
                                ' 140; TOTAL is positions 145-150 and RECDATA 151-176.
                                drnew("WEEK1") = Trim(Mid(arr(0), 120, 5))
                                drnew("WEEK2") = Trim(Mid(arr(0), 125, 5))
                                drnew("WEEK3") = Trim(Mid(arr(0), 130, 5))
                                drnew("WEEK4") = Trim(Mid(arr(0), 135, 5))
                                drnew("WEEK5") = Trim(Mid(arr(0), 140, 5))
                                drnew("TOTAL") = Mid(arr(0), 145, 6)
                                drnew("RECDATA") = Mid(arr(0), 151, 26)

                                _TimeCardDataTable.Rows.Add(drnew)
                                ' Marks the appended row as unchanged in the table.
                                _TimeCardDataTable.AcceptChanges()

                                _IsProcessing = False
                                _booSaveSuccessful = True
                                remDatabaseEventHandles()
                            Case 4
                                _IsProcessing = False
                                _booSaveSuccessful = False
                                _errmessage = Trim(strInfo)
                                remDatabaseEventHandles()
                            Case Else
                                _IsProcessing = False
                                _booSaveSuccessful = False
                                remDatabaseEventHandles()
                        End Select
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Always returns True, so only ValidateChildren can stop a save or add before anything is
    ''' sent.
    ''' </summary>
    Private Function VerifyData() As Boolean

        Return True
    End Function

    ''' <summary>
    ''' An add needs an employee, a selected form, an employee type other than "AP" and a selected
    ''' pay line, checked in that order; with no employee it returns without a message.
    ''' </summary>
    Private Sub tlStrpBttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If _CurrEmp Is Nothing Then Exit Sub
        If qcmbFormat.SelectedValue Is Nothing OrElse qcmbFormat.SelectedValue.ToString = "" Then
            DisplayMsg("Form must be selected")
            Exit Sub
        End If

        If _CurrEmp.EmployeeType = "AP" Then
            DisplayMsg("Invalid employee status")
            Exit Sub
        End If

        If qcmbPayLine.SelectedValue Is Nothing Then
            DisplayMsg("A pay line must be selected")
            Exit Sub
        End If

        AddData(EntryPoint._MySocketProxy)

        ' Runs after AddData, so any add attempt that gets past the checks leaves the form dirty,
        ' even when AddData just cleared the flag on success.
        _IsDirty = True
    End Sub

    ''' <summary>
    ''' Any key press on the form clears the status message.
    ''' </summary>
    Private Sub Form_Keypreview(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayMsg("")
    End Sub
    ''' <summary>
    ''' Only records the choice, with No as the default button; the settings are cleared later when
    ''' SaveSettings runs on close.
    ''' </summary>
    Private Sub mnuClearSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearSettings.Click
        Dim sbWarningMessage As New System.Text.StringBuilder()
        sbWarningMessage.AppendLine("This action will delete all your custom settings for this application.")
        sbWarningMessage.AppendLine("Are you sure you want to proceed?")
        ClearSettingsOnExit = (MsgBox(sbWarningMessage.ToString(), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or
                               MsgBoxStyle.DefaultButton2, "Confirm Settings Deletion") = MsgBoxResult.Yes)
    End Sub


    ''' <summary>
    ''' Sets the add button and the save toolbar button together, while the save menu item is
    ''' disabled whatever value is passed.
    ''' </summary>
    Private Function DisableEnableRuleButtons(ByVal value As Boolean) As String
        btnAdd.Enabled = value
        tlStrpBttnSave.Enabled = value

        tsmSave.Enabled = False

        Return ""
    End Function

#Region "Grid Related"
    Private Sub tsbGridoutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridoutput.Click, tsmPrintGrid.Click
        qgrdHours.OutputGrid()
    End Sub

    ''' <summary>
    ''' A single click puts the cell into edit mode; errors such as clicking a read-only cell are
    ''' ignored.
    ''' </summary>
    Private Sub qgrdHours_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdHours.CellClick

        Try
            qgrdHours.BeginEdit(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For week cells only: an empty value becomes "0.00", the value is reformatted to two decimals
    ''' and the row total is recomputed from all five week cells.
    ''' </summary>
    Private Sub qgrdFields_CellValidated(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdHours.CellValidated
        Select Case e.ColumnIndex

            Case _GRD_WEEK1_INDEX To _GRD_WEEK5_INDEX

                Try
                    ' If the cell value is Nothing or not numeric, the exception is swallowed and
                    ' the total keeps its previous value.
                    If Trim(qgrdHours.Item(e.ColumnIndex, e.RowIndex).Value.ToString) = "" Then
                        qgrdHours.Item(e.ColumnIndex, e.RowIndex).Value = "0.00"
                    End If
                    qgrdHours.Item(e.ColumnIndex, e.RowIndex).Value =
                        CDec(qgrdHours.Item(e.ColumnIndex, e.RowIndex).Value.ToString).ToString("N2")
                    Dim dSum As Decimal
                    ' Hidden week columns are included, so their stored amounts still count toward
                    ' TOTAL. For example, 8, blank and 7.5 give "8.00", "0.00", "7.50" and a total
                    ' of "15.50".
                    For i As Integer = _GRD_WEEK1_INDEX To _GRD_WEEK5_INDEX
                        If qgrdHours.Item(i, e.RowIndex).Value IsNot Nothing Then
                            dSum += CDec(qgrdHours.Item(i, e.RowIndex).Value.ToString)
                        End If
                    Next i
                    qgrdHours.Item(_GRD_TOTAL_INDEX, e.RowIndex).Value = dSum.ToString("N2")
                Catch ex As Exception

                End Try


        End Select
    End Sub

    Private Sub qgrdFields_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdHours.CellValueChanged
    End Sub
#End Region

    ''' <summary>
    ''' Attaches mtbec to the editor the grid just created. Rate editors are captured as they are,
    ''' while week editors are limited to two decimals, at most 99.99 and 5 characters, with no
    ''' negatives.
    ''' </summary>
    Private Sub qgrdHours_EditingControlShowing(sender As System.Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
        Handles qgrdHours.EditingControlShowing

        Try
            Select Case qgrdHours.GetCurrentColumn()
                ' RATE is read-only, so this case only takes effect if that flag changes.
                Case _GRD_RATE_INDEX
                    mtbec = TryCast(e.Control, TELTANORMoneyTextBoxEditingControl)
                Case _GRD_WEEK1_INDEX To _GRD_WEEK5_INDEX
                    mtbec = TryCast(e.Control, TELTANORMoneyTextBoxEditingControl)

                    mtbec.DisplayZeroWhenEmpty = False
                    mtbec.DisplayDollarSign = False
                    mtbec.DisplayCommas = False
                    mtbec.MoneyPrecision = 2
                    ' The 5-character limit fits the widest allowed value, "99.99", and that
                    ' length is what triggers auto-tab in mtbec_TextChanged.
                    mtbec.MaxAmount = 99.99
                    mtbec.MaxLength = 5
                    mtbec.AllowNegativeNumbers = False
                    ' Selecting all lets the first keystroke replace the old amount.
                    mtbec.SelectAll()
                    Exit Sub

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records whether the key that started the change is Tab; PreviewKeyDown runs before the text
    ''' changes.
    ''' </summary>
    Private Sub mtbec_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles mtbec.PreviewKeyDown
        booKeyHandled = False
        If e.KeyCode = Keys.Tab Then
            booKeyHandled = True
        End If
    End Sub

    ''' <summary>
    ''' Auto-tab: once the text reaches MaxLength, for example "40.00" in a week cell, the edit is
    ''' committed, the row total is recomputed and focus moves on with a Tab.
    ''' </summary>
    Private Sub mtbec_TextChanged(sender As Object, e As System.EventArgs) Handles mtbec.TextChanged
        If NumericKeyboardShortcutManager.GlobalNumericKeyboardShortcutInfo.GlobalNumKeyboardShortcutDef.IsAutoTabActive Then
            If mtbec.Text.Length = mtbec.MaxLength Then
                If Not booKeyHandled Then
                    Dim dSum As Decimal

                    ' Commits and validates the pending edit, so the current cell's new value is
                    ' in the grid before the sum reads it.
                    ValidateChildren()
                    dSum = 0
                    For i As Integer = _GRD_WEEK1_INDEX To _GRD_WEEK5_INDEX
                        If qgrdHours.Item(i, qgrdHours.RowIndex).Value IsNot Nothing Then
                            Try
                                dSum += CDec(qgrdHours.Item(i, qgrdHours.RowIndex).Value.ToString)
                            Catch ex As Exception

                            End Try
                        End If
                    Next i
                    qgrdHours.Item(_GRD_TOTAL_INDEX, qgrdHours.RowIndex).Value = dSum.ToString("N2")

                    SendKeys.Send("{TAB}")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds one employee by SSN or external reference, waiting for any search already in progress.
    ''' It returns the first match, or Nothing when there are no results or the search throws.
    ''' </summary>
    Private Function GetEmployeeFromID(ByVal id As String) As Employee
        'holds up until the previous search has completed , that is, if an older one is slow in arriving, you have may
        'to wait for the most recently maded call to return 
        While _IsSearching
            Application.DoEvents()
        End While
        _IsSearching = True

        Dim s As Employee.EMPLOYEE_SEARCH_SPEC = New Employee.EMPLOYEE_SEARCH_SPEC()
        Dim r As Employee = Nothing
        Try

            s.District = EntryPoint._mainForm.cboDistricts.SelectedItem.ToString
            s.FiscalYear = TELTANORClass.UserYear

            s.Value = id
            ' A 9-character value goes through PadSSN; anything else is left-padded to 6 and
            ' passed to padExtRef.
            If s.Value.Length = 9 Then
                s.Value = PadSSN(s.Value)
            Else
                s.Value = EntryPoint._mainForm.padExtRef(s.Value.PadLeft(6))
            End If
            s.Gender = TELTANOREnumerations.GENDERINFO.All
            ' The search kind follows the padded length: 9 characters search by SSN, and any other
            ' length by external reference.
            s.SearchCategory = IIf(s.Value.Length = 9, Employee.EMP_SEARCH_CATEGORY.SearchBySSN, Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference)
            s.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            s.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            ' Terminated employees are included only when the main form's checkbox is ticked.
            s.TermFlag = IIf(EntryPoint._mainForm.chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            Dim r2() As Employee.EMP_DATA = Employee.Search(EntryPoint._MySocketProxy, s)

            If r2 IsNot Nothing Then
                ' Only the first result is used, even if several employees match.
                r = Employee.FromStructure(r2(0))
            End If
        Catch ex As Exception
        Finally
            _IsSearching = False
        End Try

        Try
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception
        End Try

        Return r
    End Function

    ''' <summary>
    ''' Any change of form reloads the grid from the server, which drops unsaved grid edits without
    ''' the close-time prompt.
    ''' </summary>
    Private Sub qcmbFormat_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles qcmbFormat.SelectedValueChanged
        DisplayMsg("")
        GetForm()
    End Sub

    ''' <summary>
    ''' Clears the grid table and header labels, finds the selected form's row for its date range,
    ''' batch and site, then asks the server for that form's time-card rows. With no selection or no
    ''' matching form, it returns with the grid empty.
    ''' </summary>
    Private Function GetForm() As String
        Try

            lblDateLiterals.Text = ""
            lblBatch.Text = "Batch: "
            lblSite.Text = "Site: "
            _TimeCardDataTable.Rows.Clear()
            ' With nothing selected, the combo is set to an empty value and the grid stays empty.
            If qcmbFormat.SelectedValue Is Nothing Then
                qcmbFormat.SelectedValue = ""
                Return ""
            End If

            Dim drarray() As DataRow
            Dim strfilter As String = "FormNo = '" & qcmbFormat.SelectedValue.ToString & "'"
            drarray = _FormDataTable.Select(strfilter)
            _IsDirty = False

            If drarray.Length = 0 Then
                Return ""
            End If

            ' Start and end dates are shown as MM/dd/yyyy, for example "09/01/2023 - 09/30/2023"
            ' style.
            lblDateLiterals.Text = CDate(Trim(drarray(0)("FormStart").ToString)).ToString("MM/dd/yyyy") & " - " & _
                CDate(Trim(drarray(0)("FormEnd").ToString)).ToString("MM/dd/yyyy")
            lblBatch.Text = "Batch: " & drarray(0)("FormBatchNo").ToString
            lblSite.Text = "Site: " & drarray(0)("FormSiteNo").ToString & " - " & Trim(drarray(0)("FormSiteName").ToString)

            ' Fills _TimeCardDataTable, which the grid is bound to, so the rows appear without
            ' further binding.
            GlobalServerCalls.GetTimeCardRecords(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserYear, qcmbFormat.SelectedValue.ToString)

            If _TimeCardDataTable.Rows.Count = 0 Then
                DisplayMsg("No records found")
            Else
                ' When rows arrive, editing starts in the first row's Week 1 cell.
                qgrdHours.CurrentCell = qgrdHours(_GRD_WEEK1_INDEX, 0)
                qgrdHours.BeginEdit(True)
            End If

        Catch ex As Exception
        End Try
        ' Cleared again after the try, so a failed load also leaves the form clean.
        _IsDirty = False
        Return ""
    End Function

    ''' <summary>
    ''' Picks an employee through the lookup dialog and loads that employee's pay lines for the
    ''' selected form's site. No result clears the pay lines and labels.
    ''' </summary>
    Private Sub btnLookupEmp_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupEmp.Click
        _CurrEmp = Employee.GetEmployeeByID(Me, e)

        If _CurrEmp Is Nothing Then
            _PayLineDataTable.Rows.Clear()
            lblEmployeeName.Text = ""
            lblAccount.Text = ""
            lblDed.Text = ""
            lblPosition.Text = ""
            lblRate.Text = ""
            lblType.Text = ""
            Exit Sub
        End If

        ' An "AP" employee stays in _CurrEmp and is shown, but the pay lines are not reloaded; the
        ' add button rejects this type separately.
        If _CurrEmp.EmployeeType = "AP" Then
            txtID.Text = EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)
            lblEmployeeName.Text = "Invalid employee status"
            Exit Sub
        End If


        txtID.Text = EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)
        lblEmployeeName.Text = Employee.getDisplayedName(_CurrEmp)

        Dim drarray() As DataRow
        ' The site of the selected form filters the pay lines; if the form is not found, an empty
        ' site is passed.
        Dim strfilter As String = "FormNo = '" & qcmbFormat.SelectedValue.ToString & "'"
        drarray = _FormDataTable.Select(strfilter)

        Dim strSite As String = ""
        If drarray.Length > 0 Then strSite = drarray(0)("FormSiteNo").ToString

        GlobalServerCalls.GetPayLineRecords(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserYear, _CurrEmp.SSN, strSite)

        With qcmbPayLine
            .DataSource = _PayLineDataTable
            .ValueMember = "PAY_LINE_NO"
            .DisplayMember = "PAY_LINE_NO"
        End With
    End Sub

    Private Sub qcmbPayLine_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles qcmbPayLine.SelectedValueChanged
        DisplayPayLine()
    End Sub

    ''' <summary>
    ''' Shows the selected pay line's account, deduction, position, rate and type; with no selection
    ''' the labels are cleared, and an unmatched value leaves them unchanged.
    ''' </summary>
    Private Sub DisplayPayLine()
        If (qcmbPayLine.SelectedValue Is Nothing) OrElse qcmbPayLine.SelectedValue.ToString = "" Then
            lblAccount.Text = ""
            lblDed.Text = ""
            lblPosition.Text = ""
            lblRate.Text = ""
            lblType.Text = ""
            Exit Sub
        End If

        Dim drarray() As DataRow
        drarray = _PayLineDataTable.Select("PAY_LINE_NO = '" & qcmbPayLine.SelectedValue.ToString & "'")

        If drarray.Length = 0 Then Exit Sub

        ' Kept so that ProcessPTAReturn can copy this pay line's rate into an added row.
        _CurrPayLine = drarray(0)

        lblAccount.Text = drarray(0)("ACCT_CLASS").ToString
        lblDed.Text = drarray(0)("STAT_DED").ToString
        lblPosition.Text = drarray(0)("POS_NO").ToString
        lblRate.Text = drarray(0)("RATE").ToString
        lblType.Text = drarray(0)("PAY_TYPE").ToString

    End Sub

    ''' <summary>
    ''' Enter runs the same employee lookup as leaving the ID box, and then refreshes the pay-line
    ''' labels.
    ''' </summary>
    Private Sub txtID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The lookup runs only when the typed text matches neither the current employee's SSN
            ' nor its displayed ID, so Enter on the employee already shown does not query again.
            If _CurrEmp Is Nothing OrElse (txtID.Text <> _CurrEmp.SSN AndAlso txtID.Text <> EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)) Then
                _CurrEmp = Employee.GetEmployeeFromID(txtID.Text)
                If _CurrEmp Is Nothing Then
                    _PayLineDataTable.Rows.Clear()
                    lblEmployeeName.Text = ""
                    lblAccount.Text = ""
                    lblDed.Text = ""
                    lblPosition.Text = ""
                    lblRate.Text = ""
                    lblType.Text = ""
                    Exit Sub
                End If

                If _CurrEmp.EmployeeType = "AP" Then
                    txtID.Text = EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)
                    lblEmployeeName.Text = "Invalid employee status"
                    Exit Sub
                End If


                txtID.Text = EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)
                lblEmployeeName.Text = Employee.getDisplayedName(_CurrEmp)

                Dim drarray() As DataRow
                Dim strfilter As String = "FormNo = '" & qcmbFormat.SelectedValue.ToString & "'"
                drarray = _FormDataTable.Select(strfilter)

                Dim strSite As String = ""
                If drarray.Length > 0 Then strSite = drarray(0)("FormSiteNo").ToString

                GlobalServerCalls.GetPayLineRecords(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserYear, _CurrEmp.SSN, strSite)

                With qcmbPayLine
                    .DataSource = _PayLineDataTable
                    .ValueMember = "PAY_LINE_NO"
                    .DisplayMember = "PAY_LINE_NO"
                End With

                DisplayPayLine()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty text is ignored, so clearing the box keeps the current employee; otherwise the lookup
    ''' matches the Enter key path.
    ''' </summary>
    Private Sub txtID_Validated(sender As System.Object, e As System.EventArgs) Handles txtID.Validated

        If txtID.Text = "" Then
            Exit Sub
        End If

        If _CurrEmp Is Nothing OrElse (txtID.Text <> _CurrEmp.SSN AndAlso txtID.Text <> EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)) Then
            _CurrEmp = Employee.GetEmployeeFromID(txtID.Text)
            If _CurrEmp Is Nothing Then
                _PayLineDataTable.Rows.Clear()
                lblEmployeeName.Text = ""
                lblAccount.Text = ""
                lblDed.Text = ""
                lblPosition.Text = ""
                lblRate.Text = ""
                lblType.Text = ""
                Exit Sub
            End If

            If _CurrEmp.EmployeeType = "AP" Then
                txtID.Text = EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)
                lblEmployeeName.Text = "Invalid employee status"
                Exit Sub
            End If

            txtID.Text = EnforceUserSecForDisplayPanel(Employee.ToStructure(_CurrEmp))(0)
            lblEmployeeName.Text = Employee.getDisplayedName(_CurrEmp)

            Dim drarray() As DataRow
            Dim strfilter As String = "FormNo = '" & qcmbFormat.SelectedValue.ToString & "'"
            drarray = _FormDataTable.Select(strfilter)

            Dim strSite As String = ""
            If drarray.Length > 0 Then strSite = drarray(0)("FormSiteNo").ToString

            GlobalServerCalls.GetPayLineRecords(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserYear, _CurrEmp.SSN, strSite)

            With qcmbPayLine
                .DataSource = _PayLineDataTable
                .ValueMember = "PAY_LINE_NO"
                .DisplayMember = "PAY_LINE_NO"
            End With

            DisplayPayLine()
        End If
    End Sub

    ''' <summary>
    ''' Enter is listed twice because Keys.Return and Keys.Enter are the same value.
    ''' </summary>
    Private Sub qgrdHours_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles qgrdHours.KeyDown
        'qgrdhours should only make the form dirty if the key edits the content
        If e.KeyCode = Windows.Forms.Keys.Tab OrElse e.KeyCode = Windows.Forms.Keys.Enter OrElse e.KeyCode = Windows.Forms.Keys.Return Then

        Else
            _IsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Only the view-only mode changes anything: it locks the grid, the ID box, the pay line, the
    ''' lookup, add and both save controls. The other mode leaves the controls as they are.
    ''' </summary>
    Private Sub EnableDisableFields()
        Try
            Select Case formMode
                Case TELTANOREnumerations.DATA_FORM_MODE.View_Blank_Only
                    qgrdHours.Editable = False
                    txtID.Enabled = False
                    qcmbPayLine.Enabled = False
                    btnAdd.Enabled = False
                    tlStrpBttnSave.Enabled = False
                    tsmSave.Enabled = False
                    btnLookupEmp.Enabled = False
                Case TELTANOREnumerations.DATA_FORM_MODE.Update_View_Complete
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Brings the form to the front once it is first shown.
    ''' </summary>
    Private Sub frmReport_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        Activate()
    End Sub


    ''' <summary>
    ''' Pressing the keypad decimal while the whole amount is selected clears the text first, so
    ''' typing starts a new value. Any key other than Tab or Enter marks the form dirty.
    ''' </summary>
    Private Sub mtbec_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles mtbec.KeyDown
        If mtbec.SelectionLength = mtbec.Text.Length AndAlso e.KeyCode = Keys.Decimal Then
            mtbec.Text = ""
        End If
        If e.KeyCode = Windows.Forms.Keys.Tab OrElse e.KeyCode = Windows.Forms.Keys.Enter OrElse e.KeyCode = Windows.Forms.Keys.Return Then
        Else
            _IsDirty = True
        End If

    End Sub
End Class
