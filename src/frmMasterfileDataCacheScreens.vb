' Shows a fixed, read-only table of screen names, each paired with a version string. The rows are
' written in code when the form loads, not read from a data source. Load restores saved form
' settings, sets icons and tooltips, then calls FormatMainGrid to build both columns and add every
' row. The toolbar buttons and their menu twins share handlers for closing, grid output and
' printing. The output and print handlers treat the wait cursor as a busy marker, so a click made
' while work is running is ignored.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetDatabases.Common
Imports TELTANORSystem.GUI.Controls

Public Class frmMasterfileDataCacheScreens

    ''' <summary>
    ''' Runs on every close path, including the Me.Close call in tsmClose_Click, so settings are
    ''' saved whichever control started the close.
    ''' </summary>
    Private Sub frmMasterfileDataCacheScreens_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '-- save this form's settings
        SaveCustomSettings.SaveFormSettings(Me, "")

    End Sub

    Private Sub frmMasterfileDataCacheScreens_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Settings are restored before icons and the grid are set up. The empty last argument
        ' matches the one passed when saving in FormClosing.
        SaveCustomSettings.LoadFormSettings(Me, 440, 419, "")

        Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSCHARTOFACCOUNTS24")

        ' Each toolbar button and its menu twin get the same icon and shortcut text, so a change
        ' to one should be mirrored in the other.
        tsbPrintScreen.ToolTipText = "Print this Form [F11]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        mnuPrint.ToolTipText = "Print this Form [F11]"
        mnuPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        mnuGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        FormatMainGrid()
    End Sub

    Private Sub FormatMainGrid()
        With grdMain
            ' With AutoGenerateColumns off, only the two columns added below exist. SetCellValue's
            ' column indices 0 and 1 therefore depend on the order of these Add calls.
            .AutoGenerateColumns = False
            .GridFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            .HeaderFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            ' Editing is switched on for the grid as a whole, but each column below sets ReadOnly
            ' to True, which keeps both columns uneditable.
            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 30
            .RowHeight = 30
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            'Screen
            .Columns.Add("Screen", "Screen")
            .Columns("Screen").HeaderText = "Screen"
            .Columns("Screen").Width = 250
            .Columns("Screen").ReadOnly = True
            .Columns("Screen").Visible = True
            ' Automatic sorting lets a header click reorder the rows, so the order on screen can
            ' differ from the order in which rows are added below.
            .Columns("Screen").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Screen").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Screen").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            'Version
            .Columns.Add("Version", "Version")
            .Columns("Version").HeaderText = "Version"
            .Columns("Version").Width = 137
            .Columns("Version").ReadOnly = True
            .Columns("Version").Visible = True
            .Columns("Version").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Version").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Version").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' intRow holds the index of the row just added by AddRow, starting at 0. Each
            ' SetCellValue pair writes to that row, and the increment moves on to the next. After
            ' the first four rows intRow is 4, which is the index of the fifth row. Dropping an
            ' increment would make the next pair overwrite the previous row.
            Dim intRow As Integer = 0
            With grdMain
                .AddRow() : .SetCellValue(0, intRow, "Advanced Search") : .SetCellValue(1, intRow, "1.42.1")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Assignments (EA)") : .SetCellValue(1, intRow, "1.42.1")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Assignments (PO)") : .SetCellValue(1, intRow, "1.42.1")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Pay Lines (PR)") : .SetCellValue(1, intRow, "1.42.1")
                intRow += 1

                ' Rows are added in groups that share one version string. The groups keep this
                ' order until a header sort changes it.
                .AddRow() : .SetCellValue(0, intRow, "Benefits Management (BM)") : .SetCellValue(1, intRow, "1.42.2")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Credentials (SK*)") : .SetCellValue(1, intRow, "1.42.2")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Deductions (PD)") : .SetCellValue(1, intRow, "1.42.2")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Degrees (SK*)") : .SetCellValue(1, intRow, "1.42.2")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Demographic (MA)") : .SetCellValue(1, intRow, "1.42.2")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Skills (SK*)") : .SetCellValue(1, intRow, "1.42.2")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "W4/Control Data (W4)") : .SetCellValue(1, intRow, "1.42.2")
                intRow += 1

                .AddRow() : .SetCellValue(0, intRow, "Assignment Info (EC)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Educational Units (EU)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Emergency (ME*)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Evaluations (EV*)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Handicaps (ME*)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Immunizations (ME*)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Inservice (SK*)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Medical (ME*)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Payroll Events (PE)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Test Results (EV*)") : .SetCellValue(1, intRow, "1.42.3")
                intRow += 1

                .AddRow() : .SetCellValue(0, intRow, "Action Log (AL)") : .SetCellValue(1, intRow, "1.43.0")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Applications (AP)") : .SetCellValue(1, intRow, "1.43.0")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Comments (CO)") : .SetCellValue(1, intRow, "1.43.0")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Teaching History (TS*)") : .SetCellValue(1, intRow, "1.43.0")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Teaching Preferences (TS*)") : .SetCellValue(1, intRow, "1.43.0")
                intRow += 1
                .AddRow() : .SetCellValue(0, intRow, "Termination (TE)") : .SetCellValue(1, intRow, "1.43.0")
                intRow += 1

            End With

        End With
    End Sub

    ''' <summary>
    ''' Handles both the menu item and the toolbar button. Saving settings happens in FormClosing,
    ''' not here.
    ''' </summary>
    Private Sub tsmClose_Click(sender As Object, e As EventArgs) Handles tsmClose.Click, tsbClose.Click
        '-- Close the form
        Me.Close()

    End Sub

    Private Sub mnuGridOutput_Click(sender As Object, e As EventArgs) Handles mnuGridOutput.Click, tsbGridOutput.Click
        ' The wait cursor doubles as a busy flag. If an output run is already under way, a repeat
        ' click returns at once instead of starting a second run.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            grdMain.OutputGrid()

        Catch ex As Exception
            ' Any failure from OutputGrid is shown in a message box owned by this form, instead of
            ' escaping the click handler.
            MessageBox.Show(Me, ex.Message, "Grid Output", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Finally restores the default cursor on success and failure alike. Without it, an
            ' exception would leave the wait cursor set, and the guard above would then block
            ' every later click.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same wait-cursor guard and error handling as the grid output handler, and is shared
    ''' by the toolbar button and the print menu item.
    ''' </summary>
    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs) Handles tsbPrintScreen.Click, mnuPrint.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            TELTANORFormPrinter.PrintForm(Me, True, True)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Print this Form", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
