' Stand-in for the maker's TELTANORSystem framework: the data grid with cell access by column/row number,
' row helpers, output of its rows to a file, a Dirty event, and the grid columns and editing controls
' (text, money, date) that go with it.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    Public Class TELTANORGridNET
        Inherits DataGridView

        Public Enum GridColumnType
            Standard = 0
            Generic = 0 : [String] = 0 : NormalColumn = 0 : ctStandColumn = 0 : DataGridViewTextBoxColumnType = 0
            DataGridViewTextBoxColumn = 0 : FreeForm = 0 : AllDataEntry = 0
            MoneyTextBoxColumn = 1
            RestrictedForWrite = 2
            [Static] = 2
            OnlySpecifiedColumns = 3
            EID = 4
        End Enum

        ''' <summary>Raised when the grid's data changes; Reason names what changed.</summary>
        Public Event Dirty(ByVal Reason As String)

        ' Designer settings kept as set.
        Public Property ColumnType As GridColumnType
        Public Property AllowAddNew As Boolean
        Public Property AutoTabInReadOnlyCell As Boolean
        Public Property ChangeCellOnRightClick As Boolean
        Public Property GridBold As Boolean
        Public Property HeaderBold As Boolean
        Public Property GrowingCombo As Boolean
        Public Property SmartCombo As Boolean
        Public Property InterceptTabs As Boolean
        Public Property JustCalculateNoOfPages As Boolean
        Public Property Persistence As Boolean
        Public Property PresetNewAccountClassColumnWithWildCards As Boolean
        Public Property ProcessBackTabKeyPressed As Boolean
        Public Property ImportAllowFixedLengthFile As Boolean
        Public Property ImportAppendData As Boolean
        Public Property ImportBypassRowsWithDuplicateData As Boolean
        Public Property ImportColumns As Short
        Public Property ImportFileLocation As String
        Public Property ImportFixedLengthFileFilter As String
        Public Property ImportFixedLengthFileFilterCol As Integer = -1
        Public Property ImportMaximumRows As Long
        Public Property ImportProcessEveryAcctLine As Boolean
        Public Property ImportRemoveHeader As Boolean
        Public Property ImportReturnFixedLengthFileRow As Boolean
        ''' <summary>Folder (or file) that OutputGrid writes to; empty means the temp folder.</summary>
        Public Property FileSaveLocation As String

        ''' <summary>The settings the grid's money columns format and edit with.</summary>
        Public ReadOnly Property GlobalMoneyTextBox As New TELTANORMoneyTextBoxEditingControl
        ''' <summary>The account-class layout the grid's account columns use.</summary>
        Public ReadOnly Property GlobalAccountClass As New TELTANORAccountClassEditingControl
        ''' <summary>The district whose account layout GlobalAccountClass holds.</summary>
        Public Property GlobalGLDSYSDistrict As TELTANORSystem.Databases.GLDSYS.DISTRICT

        ''' <summary>
        ''' A grid that is not Editable takes no typed text: its text cells are read-only (those of
        ''' rows added later too), except the cells that the screen makes editable; its list and
        ''' check-box cells stay usable (dlgConfigureDataEntryLimits).
        ''' </summary>
        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(ByVal value As Boolean)
                _editable = value
                If Not value Then LockTextCells(0, RowCount)
            End Set
        End Property
        Private _editable As Boolean = True

        Protected Overrides Sub OnRowsAdded(ByVal e As DataGridViewRowsAddedEventArgs)
            MyBase.OnRowsAdded(e)
            If Not _editable Then LockTextCells(e.RowIndex, e.RowCount)
        End Sub

        Private Sub LockTextCells(ByVal first As Integer, ByVal count As Integer)
            For r As Integer = first To Math.Min(first + count, RowCount) - 1
                For Each c As DataGridViewCell In Rows(r).Cells
                    If TypeOf c Is DataGridViewTextBoxCell Then c.ReadOnly = True
                Next
            Next
        End Sub

        Public Property GridFont As Font
            Get
                Return DefaultCellStyle.Font
            End Get
            Set(ByVal value As Font)
                DefaultCellStyle.Font = value
            End Set
        End Property

        Public Property HeaderFont As Font
            Get
                Return ColumnHeadersDefaultCellStyle.Font
            End Get
            Set(ByVal value As Font)
                ColumnHeadersDefaultCellStyle.Font = value
            End Set
        End Property

        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                RowTemplate.Height = value
                For Each r As DataGridViewRow In Rows
                    r.Height = value
                Next
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(ByVal value As Boolean)
                DefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        ''' <summary>The current cell's row and column (-1 when there is none).</summary>
        Public ReadOnly Property RowIndex As Integer
            Get
                Return If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex)
            End Get
        End Property

        Public ReadOnly Property ColIndex As Integer
            Get
                Return If(CurrentCell Is Nothing, -1, CurrentCell.ColumnIndex)
            End Get
        End Property

        ''' <summary>The current row; a detached row (Index -1) when there is none.</summary>
        Public ReadOnly Property Row As DataGridViewRow
            Get
                Return If(CurrentRow, New DataGridViewRow)
            End Get
        End Property

        Private _rebinding As Boolean

        ' A column given its DataPropertyName after the grid is bound shows its data at once under
        ' .NET; Mono maps columns only when it binds, so the grid binds again here.
        Protected Overrides Sub OnColumnDataPropertyNameChanged(ByVal e As DataGridViewColumnEventArgs)
            MyBase.OnColumnDataPropertyNameChanged(e)
            Rebind()
        End Sub

        ' Mono also keeps a bound table's rows in the grid when the list is reset (the table's
        ' Rows.Clear), so the grid binds again then.
        Private _boundList As CurrencyManager

        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            If _rebinding Then Exit Sub
            If _boundList IsNot Nothing Then RemoveHandler _boundList.ListChanged, AddressOf BoundListChanged
            _boundList = Nothing
            If DataSource Is Nothing OrElse BindingContext Is Nothing Then Exit Sub
            _boundList = TryCast(BindingContext(DataSource, DataMember), CurrencyManager)
            If _boundList IsNot Nothing Then AddHandler _boundList.ListChanged, AddressOf BoundListChanged
        End Sub

        ' Mono binds the grid again whenever its BindingContext changes, bound or not, which moves an
        ' unbound grid's current cell to its first cell and ends the edit just begun; the form makes
        ' its BindingContext when a list cell's editor first binds its items, so the first click on
        ' such a list cell was lost (dlgConfigureDataEntryLimits). .NET binds only a bound grid again.
        Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
            If DataSource IsNot Nothing Then MyBase.OnBindingContextChanged(e)
        End Sub

        Private Sub BoundListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
            ' Also when the bound table gets its columns after binding (frmPTA013 binds _TimeCardDataTable before its first load).
            If e.ListChangedType = System.ComponentModel.ListChangedType.Reset OrElse e.ListChangedType = System.ComponentModel.ListChangedType.PropertyDescriptorAdded Then Rebind()
        End Sub

        Private Sub Rebind()
            If DataSource Is Nothing OrElse _rebinding Then Exit Sub
            _rebinding = True
            Try
                Dim ds As Object = DataSource
                DataSource = Nothing
                Rows.Clear()
                DataSource = ds
            Finally
                _rebinding = False
            End Try
        End Sub

        Public Function GetCurrentRow() As Integer
            Return RowIndex
        End Function

        Public Function GetCurrentColumn() As Integer
            Return ColIndex
        End Function

        Public Function GetCellValue(ByVal col As Integer, ByVal row As Integer) As Object
            Return Item(col, row).Value
        End Function

        Public Sub SetCellValue(ByVal col As Integer, ByVal row As Integer, ByVal value As Object)
            Item(col, row).Value = value
        End Sub

        ''' <summary>Adds an empty row and returns its index.</summary>
        Public Function AddRow() As Integer
            Dim i As Integer = Rows.Add()
            RaiseEvent Dirty("AddRow")
            Return i
        End Function

        Public Sub RemoveRow(ByVal row As DataGridViewRow)
            If row Is Nothing OrElse row.Index < 0 OrElse row.IsNewRow Then Exit Sub
            Rows.Remove(row)
            RaiseEvent Dirty("RemoveRow")
        End Sub

        ''' <summary>Removes every row (or the bound data source).</summary>
        Public Sub ClearGrid()
            If DataSource IsNot Nothing Then DataSource = Nothing
            Rows.Clear()
        End Sub

        ''' <summary>
        ''' Writes the visible columns' headers and every row's formatted values, tab-separated, to a text file
        ''' in FileSaveLocation (the temp folder when empty) and returns the file's path.
        ''' </summary>
        Public Function OutputGrid() As String
            Dim path As String = FileSaveLocation
            If String.IsNullOrEmpty(path) Then path = IO.Path.GetTempPath
            If IO.Directory.Exists(path) OrElse path.EndsWith("\") OrElse path.EndsWith("/") Then
                IO.Directory.CreateDirectory(path)
                path = IO.Path.Combine(path, If(String.IsNullOrEmpty(Name), "Grid", Name) & "_" & Now.ToString("yyyyMMddHHmmss") & ".txt")
            End If
            Dim cols As New List(Of DataGridViewColumn)
            For Each c As DataGridViewColumn In Columns
                If c.Visible Then cols.Add(c)
            Next
            cols.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
            Using w As New IO.StreamWriter(path, False)
                w.WriteLine(String.Join(vbTab, cols.Select(Function(c) c.HeaderText)))
                For Each r As DataGridViewRow In Rows
                    If r.IsNewRow Then Continue For
                    w.WriteLine(String.Join(vbTab, cols.Select(Function(c) Convert.ToString(r.Cells(c.Index).FormattedValue))))
                Next
            End Using
            Return path
        End Function

        ' Mono raises CellValueChanged whenever an edit ends, changed or not (frmPYB010 would mark a
        ' row changed that was only visited): the edited cell raises it only for a value other than
        ' the one it held when its edit began.
        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            Dim cell As DataGridViewCell = If(e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0, Item(e.ColumnIndex, e.RowIndex), Nothing)
            If cell IsNot Nothing AndAlso cell Is _keepCell Then
                ' Mono's commit after CellValidated: the value that the CellValidated handler set stands.
                _keepCell = Nothing
                cell.Value = _keepValue
                Exit Sub
            End If
            ' Mono's commit of a list cell with text values stores the chosen item's text (again when
            ' a handler ends the edit during the commit): it is set to the item's ValueMember value.
            Dim list As DataGridViewComboBoxCell = TryCast(cell, DataGridViewComboBoxCell)
            If ItemHolding(list, list?.Value) Is Nothing AndAlso Not String.IsNullOrEmpty(list?.DisplayMember) Then
                Dim shown As DataRowView = ItemHolding(list, list.Value, list.DisplayMember)
                If shown IsNot Nothing Then list.Value = shown(list.ValueMember) : Exit Sub
            End If
            If cell IsNot Nothing AndAlso cell.IsInEditMode AndAlso Equals(cell.Value, _editStart) Then Exit Sub
            MyBase.OnCellValueChanged(e)
            RaiseEvent Dirty("CellValueChanged")
        End Sub
        Private _editStart As Object

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            _editStart = Item(e.ColumnIndex, e.RowIndex).Value
            _keepCell = Nothing
            MyBase.OnCellBeginEdit(e)
        End Sub

        ' Under .NET, EndEdit does not validate the cell; Mono's does, so an EndEdit called from a
        ' CellValidating handler (frmPTA014) or a CellValidated one (dlgConfigureDataEntryLimits)
        ' would raise it again without end. Neither is raised again here.
        ' .NET also commits the edited value before CellValidated, Mono after it: committed here
        ' (frmPTA013 sums the weeks in CellValidated), and CellValidated is raised once, after the
        ' commit; a value that its handler sets stands over the edited text that Mono commits next
        ' (frmPTA013 rewrites a week as "7.50").
        Private _validatingCell As Boolean
        Private _keepCell As DataGridViewCell, _keepValue As Object

        ' .NET's grid ends the edit in progress when it is validated (ValidateChildren before a save,
        ' a closing form); Mono's does not, so typed hours not yet left were not saved (frmPTA013).
        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            If IsCurrentCellInEditMode AndAlso Not EndEdit() Then e.Cancel = True
            MyBase.OnValidating(e)
        End Sub

        ' Mono keeps the current cell on a row that a cleared (reset) list no longer has; leaving it
        ' (e.g. when ClearGrid unbinds) would fail, and there is no cell to leave.
        Protected Overrides Sub OnCellLeave(ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= Rows.Count Then Exit Sub
            MyBase.OnCellLeave(e)
        End Sub

        Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
            If _validatedCell OrElse _validatingCell Then Exit Sub
            _validatedCell = True
            Try
                Dim cell As DataGridViewCell = Item(e.ColumnIndex, e.RowIndex), before As Object = cell.Value
                MyBase.OnCellValidated(e)
                If Not Equals(before, cell.Value) Then _keepCell = cell : _keepValue = cell.Value
            Finally
                _validatedCell = False
            End Try
        End Sub
        Private _validatedCell As Boolean

        Protected Overrides Sub OnCellValidating(ByVal e As DataGridViewCellValidatingEventArgs)
            If _validatingCell Then Exit Sub
            _validatingCell = True
            Try
                MyBase.OnCellValidating(e)
                ' .NET commits only a changed edit; Mono commits a list cell's item text, or its first
                ' item before the list is on the cell's item (frmPYB010's grid bound again in its
                ' setup): a list cell that holds no choice keeps its value over Mono's commit, and one
                ' with text values gets the chosen item's ValueMember value, as under .NET (the edit
                ' then starts from it, so CellValueChanged is raised once).
                Dim combo As ComboBox = TryCast(EditingControl, ComboBox), list As DataGridViewComboBoxCell = TryCast(CurrentCell, DataGridViewComboBoxCell)
                Dim item As DataRowView = If(combo Is Nothing, Nothing, TryCast(combo.SelectedItem, DataRowView))
                If Not e.Cancel AndAlso combo IsNot Nothing AndAlso (_listStart = -2 OrElse combo.SelectedIndex = _listStart) Then
                    _keepCell = CurrentCell : _keepValue = CurrentCell.Value
                ElseIf Not e.Cancel AndAlso item IsNot Nothing AndAlso list IsNot Nothing AndAlso Not String.IsNullOrEmpty(list.ValueMember) Then
                    list.Value = item(list.ValueMember) : _keepCell = list : _keepValue = list.Value : _editStart = list.Value
                ElseIf Not e.Cancel AndAlso IsCurrentCellInEditMode Then
                    CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            Finally
                _validatingCell = False
            End Try
        End Sub

        ' Mono's list cells show their value as it is, and their editing list starts on its first
        ' item: the value is shown as the text of the item that holds it, and the list is moved to
        ' that item once it is filled.
        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            Dim cell As DataGridViewComboBoxCell = If(e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0, TryCast(Item(e.ColumnIndex, e.RowIndex), DataGridViewComboBoxCell), Nothing)
            Dim held As DataRowView = ItemHolding(cell, e.Value)
            If held IsNot Nothing AndAlso Not String.IsNullOrEmpty(cell.DisplayMember) Then e.Value = held(cell.DisplayMember) : e.FormattingApplied = True
            MyBase.OnCellFormatting(e)
        End Sub

        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim cell As DataGridViewComboBoxCell = TryCast(CurrentCell, DataGridViewComboBoxCell)
            Dim combo As ComboBox = TryCast(e.Control, ComboBox)
            _listStart = -2
            If cell Is Nothing OrElse combo Is Nothing OrElse Not IsHandleCreated Then Exit Sub
            BeginInvoke(New MethodInvoker(Sub()
                                              If EditingControl IsNot combo Then Exit Sub
                                              Dim held As DataRowView = ItemHolding(cell, cell.Value)
                                              If held IsNot Nothing Then combo.SelectedItem = held
                                              _listStart = combo.SelectedIndex
                                          End Sub))
        End Sub
        ' The list's item once it shows the cell's value (-2 before that): another item is a choice.
        Private _listStart As Integer = -2

        ''' <summary>The item of a list cell (bound to a DataTable) whose ValueMember (or the member named) holds the value.</summary>
        Private Shared Function ItemHolding(ByVal cell As DataGridViewComboBoxCell, ByVal value As Object, Optional ByVal member As String = Nothing) As DataRowView
            If cell Is Nothing OrElse value Is Nothing OrElse Not TypeOf cell.DataSource Is DataTable OrElse String.IsNullOrEmpty(cell.ValueMember) Then Return Nothing
            Dim key As String = If(value.GetType().IsEnum, CInt(value).ToString, value.ToString)
            Return CType(cell.DataSource, DataTable).DefaultView.Cast(Of DataRowView)().FirstOrDefault(Function(r) CStr(r(If(member, cell.ValueMember))) = key)
        End Function

        ' Mono's data-bound combo cells cannot commit a choice (the item's text is parsed as the
        ' cell's value type, and that fails): the item's ValueMember value that the user chose is
        ' set here, and the edit ends without the commit.
        Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
            Dim cell As DataGridViewComboBoxCell = TryCast(CurrentCell, DataGridViewComboBoxCell)
            Dim combo As ComboBox = TryCast(EditingControl, ComboBox)
            Dim item As DataRowView = If(combo Is Nothing, Nothing, TryCast(combo.SelectedItem, DataRowView))
            If (e.Context And DataGridViewDataErrorContexts.Commit) <> 0 AndAlso cell IsNot Nothing AndAlso item IsNot Nothing AndAlso Not String.IsNullOrEmpty(cell.ValueMember) Then
                Dim picked As Object = item(cell.ValueMember), current As Object = cell.Value
                Dim chosen As Boolean = _listStart <> -2 AndAlso combo.SelectedIndex <> _listStart
                CancelEdit()
                ' Only a choice the user made is kept; the value keeps the type the screen gave the
                ' cell (the limits dialog's enum members).
                If chosen Then cell.Value = If(current IsNot Nothing AndAlso current.GetType().IsEnum, [Enum].ToObject(current.GetType(), CInt(picked)), picked)
                e.ThrowException = False
                Exit Sub
            End If
            MyBase.OnDataError(displayErrorDialogIfNoHandler, e)
        End Sub

        ' The Enter key moves to the next cell like Tab; AutoTabInReadOnlyCell skips read-only cells.
        Protected Overrides Sub OnCellEnter(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEnter(e)
            If AutoTabInReadOnlyCell AndAlso e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 AndAlso Item(e.ColumnIndex, e.RowIndex).ReadOnly Then
                For c As Integer = e.ColumnIndex + 1 To ColumnCount - 1
                    If Columns(c).Visible AndAlso Not Item(c, e.RowIndex).ReadOnly Then
                        Dim col As Integer = c, row As Integer = e.RowIndex
                        BeginInvoke(New MethodInvoker(Sub() If row < RowCount AndAlso col < ColumnCount Then CurrentCell = Item(col, row)))
                        Exit For
                    End If
                Next
            End If
        End Sub

        ' .NET passes a key that the cell's editor takes on to the form's KeyPreview; Mono's grid keeps
        ' its key-down from the form, so the form's KeyDown missed it, and a key press that the form
        ' suppressed before (frmPTA013 turns Enter into Tab) kept every later typed character from
        ' the editor. The key-down goes on to the form here.
        Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
            Dim editor As IDataGridViewEditingControl = TryCast(EditingControl, IDataGridViewEditingControl)
            If m.Msg <> &H100 OrElse Not IsCurrentCellInEditMode OrElse editor Is Nothing OrElse Parent Is Nothing OrElse
               Not editor.EditingControlWantsInputKey(CType(m.WParam.ToInt32, Keys), False) Then Return MyBase.ProcessKeyPreview(m)
            Dim args() As Object = {m}
            Dim handled As Boolean = CBool(GetType(Control).GetMethod("ProcessKeyPreview", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Parent, args))
            m = CType(args(0), Message)
            Return handled
        End Function

        Protected Overrides Sub OnCellMouseDown(ByVal e As DataGridViewCellMouseEventArgs)
            If ChangeCellOnRightClick AndAlso e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then CurrentCell = Item(e.ColumnIndex, e.RowIndex)
            MyBase.OnCellMouseDown(e)
        End Sub
    End Class

#Region "Text column"
    Public Class TELTANORTextBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New TELTANORTextBoxCell)
        End Sub
    End Class

    Public Class TELTANORTextBoxCell
        Inherits DataGridViewTextBoxCell
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORTextBoxEditingControl)
            End Get
        End Property

        ' Mono's text cell sets up a text box of its own here and makes it the grid's editor, so the
        ' screens' EditingControlShowing handlers got Mono's box, not this cell's EditType as under
        ' .NET: the cell sets up the editor that the grid made from its EditType.
        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            Dim ctl As TextBox = TryCast(DataGridView.EditingControl, TextBox)
            If ctl Is Nothing Then Exit Sub
            ctl.BorderStyle = BorderStyle.None
            ctl.MaxLength = MaxInputLength
            ctl.Text = Convert.ToString(initialFormattedValue)
        End Sub
    End Class

    ''' <summary>The text box a TELTANORTextBoxColumn edits with (content spec, case and length rules of TELTANORTextBox).</summary>
    Public Class TELTANORTextBoxEditingControl
        Inherits TELTANORTextBox
        Implements IDataGridViewEditingControl

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

        Public Overridable Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.IBeam
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Overridable Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return EditingControlFormattedValue
        End Function

        Public Sub ApplyCellStyleToEditingControl(ByVal style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = style.Font
            ForeColor = style.ForeColor
            BackColor = style.BackColor
            TextAlign = If(style.Alignment.ToString.EndsWith("Right"), HorizontalAlignment.Right, If(style.Alignment.ToString.EndsWith("Center"), HorizontalAlignment.Center, HorizontalAlignment.Left))
        End Sub

        Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And Keys.KeyCode
                Case Keys.Left : Return SelectionStart > 0 OrElse SelectionLength > 0
                Case Keys.Right : Return SelectionStart < TextLength
                Case Keys.Home, Keys.End, Keys.Delete : Return True
                ' The grid's row keys (.NET asks with dataGridViewWantsInputKey True for them, Mono with False).
                Case Keys.Up, Keys.Down : Return False
                Case Keys.PageUp, Keys.PageDown : Return EditingControlValueChanged
                Case Else : Return Not dataGridViewWantsInputKey
            End Select
        End Function

        Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll() Else SelectionStart = TextLength
        End Sub

        ' Mono opens the current cell's editor (EditOnEnter) while the focus is outside the grid, so
        ' the click that brings the focus into the grid lands on the editor and places the caret,
        ' losing the selection that the screen's EditingControlShowing handler made (frmPTA013's
        ' SelectAll: a typed week went in front of the old one). As under .NET, that click only
        ' opens the editor and leaves its selection; a later click places the caret.
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = &H201 AndAlso EditingControlDataGridView IsNot Nothing AndAlso Not EditingControlDataGridView.ContainsFocus Then
                _enteringClick = True
                Me.Select()
                Exit Sub
            End If
            If _enteringClick AndAlso m.Msg = &H202 Then
                _enteringClick = False
                Exit Sub
            End If
            MyBase.WndProc(m)
        End Sub
        Private _enteringClick As Boolean

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If EditingControlDataGridView IsNot Nothing AndAlso Focused Then
                EditingControlValueChanged = True
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
            End If
        End Sub
    End Class
#End Region

#Region "Money column"
    Public Class TELTANORMoneyTextBoxColumn2
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New TELTANORMoneyTextBoxCell)
            DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End Sub
    End Class

    ''' <summary>A money cell: shown and edited per the grid's GlobalMoneyTextBox settings.</summary>
    Public Class TELTANORMoneyTextBoxCell
        Inherits TELTANORTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORMoneyTextBoxEditingControl)
            End Get
        End Property

        Private Function Settings() As TELTANORMoneyTextBoxEditingControl
            Dim g As TELTANORGridNET = TryCast(DataGridView, TELTANORGridNET)
            Return If(g Is Nothing, Nothing, g.GlobalMoneyTextBox)
        End Function

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                       ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter,
                                                       ByVal context As DataGridViewDataErrorContexts) As Object
            Dim s As TELTANORMoneyTextBoxEditingControl = Settings()
            If s Is Nothing OrElse value Is Nothing OrElse TypeOf value Is DBNull Then Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
            Return s.Format(Convert.ToString(value))
        End Function

        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim ctl As TELTANORMoneyTextBoxEditingControl = TryCast(DataGridView.EditingControl, TELTANORMoneyTextBoxEditingControl)
            Dim s As TELTANORMoneyTextBoxEditingControl = Settings()
            If ctl Is Nothing Then Exit Sub
            If s IsNot Nothing Then ctl.CopySettingsFrom(s)
            ' Editing shows the bare amount.
            ctl.Text = Convert.ToString(initialFormattedValue).Replace("$", "").Replace(",", "")
        End Sub

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle,
                                                      ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Dim s As String = Convert.ToString(formattedValue).Replace("$", "").Replace(",", "").Trim
            Return s
        End Function
    End Class

    ''' <summary>The money text box a TELTANORMoneyTextBoxColumn2 edits with.</summary>
    Public Class TELTANORMoneyTextBoxEditingControl
        Inherits TELTANORTextBoxEditingControl

        Public Property DisplayCommas As Boolean
        Public Property DisplayDollarSign As Boolean
        Public Property DisplayZeroWhenEmpty As Boolean
        ''' <summary>The largest amount accepted (0 = no limit); larger amounts are cut to it.</summary>
        Public Property MaxAmount As Double
        ''' <summary>True: the grid's cells show the bare amount, zero-padded to UnformattedLength.</summary>
        Public Property GridReturnUnformatted As Boolean
        Public Property UnformattedLength As Integer

        Public Sub New()
            ContentSpec = TELTANORTextSpec.Money
            TextAlign = HorizontalAlignment.Right
        End Sub

        Friend Sub CopySettingsFrom(ByVal s As TELTANORMoneyTextBoxEditingControl)
            DisplayCommas = s.DisplayCommas : DisplayDollarSign = s.DisplayDollarSign : DisplayZeroWhenEmpty = s.DisplayZeroWhenEmpty
            MaxAmount = s.MaxAmount : MoneyPrecision = s.MoneyPrecision : AllowNegativeNumbers = s.AllowNegativeNumbers
            GridReturnUnformatted = s.GridReturnUnformatted : UnformattedLength = s.UnformattedLength
        End Sub

        ''' <summary>An amount as these settings show it.</summary>
        Public Function Format(ByVal s As String) As String
            If GridReturnUnformatted Then
                Dim raw As String = TextRules.FormatMoney(s, MoneyPrecision, False, False, DisplayZeroWhenEmpty).Replace(".", "")
                Return If(UnformattedLength > 0 AndAlso raw <> "", raw.PadLeft(UnformattedLength, "0"c), raw)
            End If
            Return TextRules.FormatMoney(s, MoneyPrecision, DisplayCommas, DisplayDollarSign, DisplayZeroWhenEmpty)
        End Function

        ''' <summary>The text formatted with these settings.</summary>
        Public ReadOnly Property FormattedValue As String
            Get
                Return TextRules.FormatMoney(Text, MoneyPrecision, DisplayCommas, DisplayDollarSign, DisplayZeroWhenEmpty)
            End Get
        End Property

        Protected Overrides Function FormatAmount(ByVal s As String) As String
            Return FormattedValue
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse MaxAmount <= 0 Then Exit Sub
            Dim would As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar)
            Dim d As Decimal
            If Decimal.TryParse(would, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d) AndAlso Math.Abs(d) > CDec(MaxAmount) Then e.Handled = True
        End Sub
    End Class
#End Region

#Region "Date column"
    Public Class TELTANORDateTimePicker2Column
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New TELTANORDateTimePicker2Cell)
        End Sub
    End Class

    ''' <summary>A date cell shown MM/dd/yyyy (blank for ZERO_DATE) and edited with a TELTANORDateTimePicker2.</summary>
    Public Class TELTANORDateTimePicker2Cell
        Inherits DataGridViewTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORDateTimePicker2EditingControl)
            End Get
        End Property

        Public Overrides ReadOnly Property ValueType As Type
            Get
                Return GetType(Date)
            End Get
        End Property

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                       ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter,
                                                       ByVal context As DataGridViewDataErrorContexts) As Object
            If TypeOf value Is Date Then
                Dim d As Date = CDate(value)
                Return If(d <= TELTANORDateTimePicker.ZERO_DATE, "", d.ToString("MM/dd/yyyy"))
            End If
            Return Convert.ToString(value)
        End Function

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle,
                                                      ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Dim d As Date
            If Date.TryParse(Convert.ToString(formattedValue), d) Then Return d
            Return TELTANORDateTimePicker.ZERO_DATE
        End Function

        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim ctl As TELTANORDateTimePicker2EditingControl = TryCast(DataGridView.EditingControl, TELTANORDateTimePicker2EditingControl)
            If ctl Is Nothing Then Exit Sub
            Dim d As Date
            ctl.DateOnScreen = If(Date.TryParse(Convert.ToString(initialFormattedValue), d), d, TELTANORDateTimePicker.ZERO_DATE)
        End Sub
    End Class

    Public Class TELTANORDateTimePicker2EditingControl
        Inherits TELTANORDateTimePicker2
        Implements IDataGridViewEditingControl

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return If(DateOnScreen <= ZERO_DATE, "", DateOnScreen.ToString("MM/dd/yyyy"))
            End Get
            Set(ByVal value As Object)
                Dim d As Date
                DateOnScreen = If(Date.TryParse(Convert.ToString(value), d), d, ZERO_DATE)
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.Default
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return EditingControlFormattedValue
        End Function

        Public Sub ApplyCellStyleToEditingControl(ByVal style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = style.Font
        End Sub

        Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, Keys.Delete
                    Return True
                Case Else
                    Return Not dataGridViewWantsInputKey
            End Select
        End Function

        Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        End Sub

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            MyBase.OnValueChanged(e)
            If EditingControlDataGridView IsNot Nothing Then
                EditingControlValueChanged = True
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
            End If
        End Sub
    End Class
#End Region

End Namespace
