' A dialog that lists a caller-supplied array of employee records in a grid, lets the user print
' or export it, and records what should happen to the list when it closes. The caller assigns
' Employees before the form loads, and the Load handler passes them to DisplayEmployeesOnGrid,
' which fills one row per record and stores each record in the row's Tag. Each toolbar button and
' its matching menu item share one click handler, which sets the Result flags before closing, so
' the caller reads Result after the form has closed. ShowHideHiddenColumns reads the record back
' from each row's Tag, and toolbar EnabledChanged events are copied to menu items of the same
' name.
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations


Public Class frmRecentlyAddedEmployees

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Icon = GetTELTANORIcon("icoQSSPERSONNEL24")

		' Exceptions from setup are swallowed, so the form still opens even if the status strips
		' or the export folder were not set.
		Try
			'Add any initialization after the InitializeComponent() call
			PerformStartupChores()
		Catch ex As Exception

		End Try

	End Sub

#End Region

	Private _SSManager As TELTANORStatusStripManager
	''' <summary>
	''' Must be assigned before Load fires; if it is Nothing or empty, the grid is left with no
	''' rows.
	''' </summary>
	Friend Employees() As Employee.EMP_DATA


#Region " Form handling methods "

	''' <summary>
	''' Toolbar and menu images are set first, then the status strips, then the folder the grid
	''' exports into.
	''' </summary>
	Private Sub PerformStartupChores()
		SetupToolbarAndMenus()
		_SSManager = New TELTANORStatusStripManager(Me)
		With _SSManager
			'WHen setting the val for boolMDI to true, I am pretty sure that the val doesn't get propagated
			'down to the parent class, hence it has to be set on each and every form that contains
			'a _ssmanager object.
			.SetUpStatusStrips(True,
			 True,
			 True,
			 False,
			 False,
			 False,
			 True,
			 True,
			 True,
			 1,
			 DATA_FORM_MODE.EditMode)
		End With


		'Set the export directory string on the grid
		grdResults.FileSaveLocation = TELTANORPathDataQCCUser + "\temp\"

	End Sub

	''' <summary>
	''' True writes the grid display name into column 0 and hides columns 1 to 3; False writes back
	''' the full name from Employee.getDisplayedName and shows them again.
	''' </summary>
	Private Sub ShowHideHiddenColumns(ByVal willHide As Boolean)
		'When printing the results we don't want the ID and Name columns to print. At that point,
		'the entire Worker name in the ID column will be wider than the page. So, we'll hide
		'them for printing and then unhide them after printing is finished, calling this function with BOOLEANS.

		Try
			' With an empty grid nothing changes, not even column visibility.
			If grdResults.RowCount > 0 Then
				For Each r As DataGridViewRow In grdResults.Rows
					'Hide the entire Worker name in the ID column
					Try
						' Rows without a record in Tag are skipped, and a failure on one row is
						' swallowed so the remaining rows are still processed.
						If Not r.Tag Is Nothing Then
							Dim mEmp As Employee.EMP_DATA = CType(r.Tag, Employee.EMP_DATA)
							If willHide Then
								grdResults(0, r.Index).Value = _mainForm.getDisplayNameForGrid(mEmp)
							Else
								grdResults(0, r.Index).Value = Employee.getDisplayedName(mEmp)
							End If
						End If
					Catch innerE As Exception
					End Try
				Next

				'Hide the History, Preferred, and District columns.
				grdResults.Columns(1).Visible = Not willHide
				grdResults.Columns(2).Visible = Not willHide
				grdResults.Columns(3).Visible = Not willHide
			End If
		Catch e As Exception

		End Try

	End Sub

	Private Sub SetupToolbarAndMenus()
		With tsbClose
			.Image = GetTELTANORIcon("icoEXITS24").ToBitmap
		End With
		With tsbCopy
			.Image = GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
		End With
		With tsbMove
			.Image = GetTELTANORIcon("icoUNDO24").ToBitmap
		End With
		With tsbClearGrid
			.Image = GetTELTANORIcon("icoERASE24").ToBitmap
		End With
		With tsbGridOutput
			.Image = GetTELTANORIcon("icoTABLE24").ToBitmap
		End With
		With tsbPrint
			.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
		End With

		With tsmClose
			.Image = GetTELTANORIcon("icoEXITS24").ToBitmap
		End With
		With tsmCopy
			.Image = GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
		End With
		With tsmMove
			.Image = GetTELTANORIcon("icoUNDO24").ToBitmap
		End With
		With tsmClearGrid
			.Image = GetTELTANORIcon("icoERASE24").ToBitmap
		End With
		With tsmGridOutput
			.Image = GetTELTANORIcon("icoTABLE24").ToBitmap
		End With
		With tsmPrint
			.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
		End With

	End Sub


#End Region

#Region " Ops related methods "

	Private Sub DisplayEmployeesOnGrid(ByVal sender As Object, ByVal e As System.EventArgs, ByVal pE() As Employee.EMP_DATA)
		Dim thisGrid As TELTANORGridNET = grdResults
		With thisGrid
			.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells 'This fits the entire string in a cell
			.Rows.Clear()
			' Rows are cleared before this check, so a Nothing or empty array leaves an empty grid
			' rather than stale rows.
			If pE Is Nothing OrElse pE.Length < 1 Then Exit Sub

			' The header of column 4 follows the one-character setting on _mainForm: "L" or "R"
			' gives "External Ref", "B" gives "SSN/Ext Ref", and a digit or any other value gives
			' "SSN".
			Select Case _mainForm._GETEMXByte11
				Case "L", "R"
					.Columns(4).HeaderText = "External Ref"
				Case "B"
					.Columns(4).HeaderText = "SSN/Ext Ref"
				Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
					.Columns(4).HeaderText = "SSN"
				Case Else
					.Columns(4).HeaderText = "SSN"
			End Select

			' Rows are created up front and indexed by array position; for example, five records
			' have UBound 4, giving RowCount 5 filled at rows 0 to 4.
			.RowCount = UBound(pE) + 1
			For i As Integer = LBound(pE) To UBound(pE)
				.Item(0, i).Value = _mainForm.getDisplayNameForGrid(pE(i))
				' Only the first letter of the gender is shown, and "U" is displayed as "-".
				Dim s As String = pE(i).Gender.ToString.Substring(0, 1)
				If s = "U" Then s = "-"
				.Item(5, i).Value = s

				' A blank history last name leaves the cell empty; otherwise it reads "Last, First
				' Middle".
				If String.IsNullOrEmpty(Trim(pE(i).HLName)) Then
					.Item(1, i).Value = Nothing
				Else
					.Item(1, i).Value = Trim(pE(i).HLName) & ", " &
										Trim(pE(i).HFName) & Space(1) &
										Trim(pE(i).HMName)
				End If

				.Item(2, i).Value = Trim(pE(i).PName)
				.Item(3, i).Value = pE(i).District
				' The raw SSN stays in the cell's Tag, while the visible value is whatever
				' EnforceUserSecForGrid returns for the user's two settings.
				.Item(4, i).Tag = pE(i).SSN
				.Item(4, i).Value = _mainForm.EnforceUserSecForGrid(
						pE(i), _mainForm._GETEMXByte11, _mainForm._GETEMXByte12)
				.Item(6, i).Value = pE(i).EmpType
				.Item(7, i).Value = pE(i).WorkLocation
				.Item(8, i).Value = pE(i).BargainingUnit
				.Item(9, i).Value = pE(i).ReportCode
				.Item(10, i).Value = pE(i).LeaveGroup
				' A termination date is shown only when TermFlag is "Y" in either case; a missing
				' flag or any other value leaves the cell empty.
				If pE(i).TermFlag IsNot Nothing Then
					If UCase(pE(i).TermFlag) = "Y" Then
						.Item(11, i).Value = (getMMDDYYYYDateFromDate(pE(i).TermDate))
					Else
						.Item(11, i).Value = Nothing
					End If
				Else
					.Item(11, i).Value = Nothing
				End If
				.Item(12, i).Value = _mainForm.GetTrimmedPhoneNumber(pE(i).WorkPhone.Number.ToString)

				' ShowHideHiddenColumns reads this Tag back to rebuild the name column.
				.Rows(i).Tag = pE(i)
			Next

			' Reached only when at least one row exists, so row 0 is always present here.
			.Select()
			.Rows(0).Selected = True

		End With
	End Sub

#End Region

#Region " Result class "
	''' <summary>
	''' The caller reads these flags after the form closes; both start False, which is what plain
	''' Close leaves them as.
	''' </summary>
	Public Class ExportResult
		Public ExportData As Boolean
		Public ClearList As Boolean
	End Class

	Private _result As New ExportResult()
	Public Property Result() As ExportResult
		Get
			Return _result
		End Get
		Set(ByVal Value As ExportResult)
			_result = Value
		End Set
	End Property
#End Region


#Region " Central click handling method "
	''' <summary>
	''' Each item is dispatched by a substring of its Name, so a tsb and tsm pair behave the same,
	''' and the first matching branch wins. Move exports and clears the list, Copy exports and keeps
	''' it, Clear clears it without exporting, and Close leaves Result unchanged.
	''' </summary>
	Private Sub CentralClickHandler(ByVal sender As Object,
									ByVal e As EventArgs) _
			Handles _
				tsbClearGrid.Click,
				tsbClose.Click,
				tsbMove.Click,
				tsbCopy.Click,
				tsmClearGrid.Click,
				tsmClose.Click,
				tsmMove.Click,
				tsmCopy.Click,
				tsbPrint.Click,
				tsmPrint.Click, tsbGridOutput.Click, tsmGridOutput.Click

		If sender IsNot Nothing Then
			Dim o As ToolStripItem = TryCast(sender, ToolStripItem)
			If o IsNot Nothing Then
				Dim oName As String = o.Name
				If (oName.Contains("Close")) Then
					Close()
				ElseIf (oName.Contains("Move")) Then
					With Result
						.ExportData = True
						.ClearList = True
					End With
					Close()
				ElseIf (oName.Contains("Copy")) Then
					With Result
						.ExportData = True
						.ClearList = False
					End With
					Close()
				ElseIf (oName.Contains("Clear")) Then
					With Result
						.ExportData = False
						.ClearList = True
					End With
					Close()
				ElseIf (oName.Contains("GridOutput")) Then
					' Grid output is wrapped in two ShowHideHiddenColumns calls that switch the
					' name column and columns 1 to 3 around the export.
					ShowHideHiddenColumns(False)
					grdResults.OutputGrid()
					ShowHideHiddenColumns(True)
				ElseIf (oName.Contains("Print")) Then
					TELTANORFormPrinter.PrintForm(Me, True, True)
				End If
			End If
		End If
	End Sub

#End Region

#Region " Central enabled changed method "
	Private Sub CentralEnabledChangedHandler(ByVal sender As Object, ByVal e As EventArgs) _
	   Handles tsbCopy.EnabledChanged,
				tsbClearGrid.EnabledChanged,
				tsbMove.EnabledChanged,
				tsbClose.EnabledChanged,
			   tsbPrint.EnabledChanged, tsbGridOutput.EnabledChanged
		If sender IsNot Nothing Then
			' The menu name is built by swapping the "tsb" prefix for "tsm", so tsbPrint maps to
			' tsmPrint.
			Dim tsb As ToolStripButton = CType(sender, ToolStripButton)
			Dim tsmName As String = "tsm" + tsb.Name.Substring(3)
			Dim tsm As ToolStripMenuItem = Nothing
			For i As Integer = 0 To mnuMain.Items.Count - 1
				Try
					' Each top-level menu's drop-down is searched by name; a top-level item that
					' is not a menu item fails the cast and is skipped.
					tsm = CType(CType(mnuMain.Items.Item(i), ToolStripMenuItem).DropDownItems(tsmName), ToolStripMenuItem)
				Catch ex As Exception
					Continue For
				End Try
				If tsm IsNot Nothing Then tsm.Enabled = tsb.Enabled
			Next
		End If
	End Sub

#End Region

	Private Sub frmRecentlyAddedEmployees_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles MyBase.Load
		Try
			' Errors while filling are swallowed, so the form can show a partly filled grid.
			DisplayEmployeesOnGrid(sender, e, Employees)
		Catch exc As Exception
		End Try
	End Sub


	Private Sub frmRecentlyAddedEmployees_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
		Handles Me.Paint
		Dim currentText As String = "Recently added employees"
		Dim currentDISTRICT As DISTRICT
		Try
			' The caption is rebuilt on every Paint: first from the district dictionary, then from
			' UserDiName if the lookup fails, and finally with "NO NAME".
			currentDISTRICT = CType(_DistrictsDictionary(UserDiNo), DISTRICT)
			CoreRoutines.SetupFormCaption(Me, currentText, _
							 UserDiNo & " - " & currentDISTRICT.Name, _
							 "TELTANOR/OASIS")
		Catch ex1 As Exception
			Try
				CoreRoutines.SetupFormCaption(Me, currentText, _
								UserDiNo & " - " & UserDiName, _
								"TELTANOR/OASIS")
			Catch ex2 As Exception
				CoreRoutines.SetupFormCaption(Me, currentText, _
								UserDiNo & " - NO NAME", _
								"TELTANOR/OASIS")
			End Try
		End Try
	End Sub


End Class
