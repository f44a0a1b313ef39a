' Shows one employee's SSN, ExtRef and EID codes in a data form, and lets a permitted user assign
' an ExtRef or edit EID codes through a dialog. The constructor stores the header, mode and
' employee and builds the status strip, and the Load handler sets the icons and raises
' DataFormShown. DisplayData and ShowEmployee then render the SSN panel, the ExtRef panel and the
' EID grid from CurrentEmployee, in that order. Navigation handlers step through the shared
' employee pool and ask about unsaved changes first; every reload passes through GetData, which
' fetches the key comments again. The nested EIDRow and EIDTable derive each grid row's value,
' action and audit text from the EID definitions, the user's access specs and the code values sent
' by the server.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports System.Drawing.Drawing2D
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.GlobalInheritedFunctions
Imports TELTANORSystem.GUI.Controls

''' <summary>
''' Data form for the EID screen. It implements IDataForm so the shared loader can navigate, show
''' and close it, and IEmployeeStatusContainer so other forms can reach its employee status label.
''' </summary>
Public Class frmEmpIDMaintenance
    Implements IDataForm
    Implements IEmployeeStatusContainer
    Shadows Event DataFormClosed(ByVal sender As IDataForm, ByVal data As Object, ByVal header As String) Implements IDataForm.DataFormClosed
    Event DataFormShown(ByVal sender As IDataForm, ByVal data As Object, ByVal header As String) Implements IDataForm.DataFormShown
    Shadows Event DataObjectChanged(ByVal sender As IDataForm, ByVal data As Object) Implements IDataForm.DataObjectChanged
#Region "Member Variables"
    ''' <summary>
    ''' Holds the form mode; only the Mode property writes it, and that setter also enables or
    ''' disables the save commands.
    ''' </summary>
    Private _MyMode As DATA_FORM_MODE
    Private _MyID As String
    Private _Header As String
    Private _IsDirty As Boolean
    Private _HatchColor As Color
    ''' <summary>
    ''' Shared by every instance: it goes up once per Load and down only when a close is allowed to
    ''' go ahead.
    ''' </summary>
    Private Shared _InstanceCount As Integer = 0
    Private _CurrentEmployee As Employee
    Private _IsLinked As Boolean
    Private _CloseCaller As Object
    Private _CloseCancelled As Boolean
    Private _ClosedBySpeedLinkTray As Boolean
    Private _IsCachedMode As Boolean
    Private _CallingNode As LinkNode
    Private _SSManager As QSSSTatusStripManager
    Private tslEmployee As ToolStripStatusLabel
    Private _IsSaved As Boolean
    Private _willListenForChanges As Boolean = False
    Private _requiredControls As Control()
    ''' <summary>
    ''' Built when the form is created, from the EID definitions and access specs already loaded.
    ''' RenderEIDTable later fills its code values from the server for each employee.
    ''' </summary>
    Private _currEIDTable As New EIDTable
    Dim _currIsOdometered As Boolean
    ''' <summary>
    ''' Shared cache of the odometer check, keyed by district, so the server is asked at most once
    ''' per district across all open instances. A district is added only after a successful check,
    ''' so a failed call is tried again the next time the panel opens.
    ''' </summary>
    Private Shared CurrDistrictOdometerMapDic As New Dictionary(Of String, Boolean)
#End Region
#Region "Constructors"

    ''' <summary>
    ''' Header and Mode must be set before setUpStatusStrips, because that call passes Me.Mode to
    ''' the status strip manager, and Mode's setter touches toolbar items that InitializeComponent
    ''' creates.
    ''' </summary>
    Public Sub New(ByVal pCallingNode As LinkNode, ByVal emp As Employee, ByVal header As String, ByVal mode As DATA_FORM_MODE)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Header = header
        Me.Mode = mode

        ' Creates tslEmployee, which PaintMessagePanel, ShowEmployee and EmployeeStatusStripLabel
        ' all rely on, so it has to run before any employee is shown.
        setUpStatusStrips()
        Me.CurrentEmployee = emp
        Me.HatchColor = Color.SkyBlue
        Me.CallingNode = pCallingNode
        Employee.SuppressProgressForEmpData = True
        ' The wait dialog is shown and closed right away, around a single DoEvents. Failures to
        ' show it or to close it are ignored so that construction always finishes.
        frmWait.WaitMessage = "Synchronizing masterfiles for first time run, please wait..."
        Try
            If Not frmWait.Visible Then frmWait.Show(Me)
        Catch ex As Exception
        End Try

        Application.DoEvents()
        Try
            frmWait.Close()
        Catch ex As Exception
        End Try

        ' The caption needs both CurrentEmployee and CallingNode, so this runs only after both
        ' have been assigned above.
        UpdateFormCaption()
        RegisterRequiredControls()
        Try
            ' Gives focus back to the main form once construction is done; any error, for example
            ' a main form that has not been created, is ignored.
            EntryPoint._mainForm.Activate()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same as the main constructor, except that the default SkyBlue hatch colour is replaced with
    ''' the given colour after the chained call.
    ''' </summary>
    Public Sub New(ByVal pCallingNode As LinkNode, ByVal emp As Employee, ByVal header As String, ByVal hatchcolor As Color, ByVal mode As DATA_FORM_MODE)
        Me.New(pCallingNode, emp, header, mode)
        Me.HatchColor = hatchcolor

    End Sub

#End Region
#Region "ControlEvents"

#Region "ShowHideControls"
    ''' <summary>
    ''' The full SSN is shown only when btnSSN is visible and its caption reads "Mask SS&amp;N",
    ''' which means the user has asked to reveal it. In every other case the value goes through
    ''' GetMaskedExpression with the user's mask length, and either form is then passed to
    ''' FormatSSN.
    ''' </summary>
    Private Sub UpdateSSNDisplay(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If CurrentEmployee Is Nothing Then Exit Sub

            Dim _strSSN As String = Nothing
            With btnSSN
                If .Visible Then
                    If .Text = "Mask SS&N" Then
                        _strSSN = _CurrentEmployee.SSN
                    Else
                        _strSSN = GetMaskedExpression(CurrentEmployee.SSN, "*", USERSEC_EIDCTL.CharsToMaskForSSN, True)
                    End If

                Else
                    _strSSN = GetMaskedExpression(CurrentEmployee.SSN, "*", USERSEC_EIDCTL.CharsToMaskForSSN, True)
                End If
            End With

            lblSSN.Text = FormatSSN(_strSSN)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also clears the error label and enables btnExtRef again, so the Assign button works once
    ''' more after the panel is closed.
    ''' </summary>
    Private Sub HideExtRefPanel(ByVal sender As Object, ByVal e As EventArgs)

        Try
            pnlExtRef.Visible = False
            ClearError(sender, e)
            btnExtRef.Enabled = True
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens the entry panel only when it is not already open, an employee is loaded and that
    ''' employee has no ExtRef yet. Otherwise it returns with nothing changed.
    ''' </summary>
    Private Sub ShowExtRefPanel(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If pnlExtRef.Visible Then Exit Sub
            If CurrentEmployee Is Nothing Then Exit Sub
            If Employee.IsExtRefDefined(CurrentEmployee) Then Exit Sub

            txtExtRef.Clear()

            Dim currDist = CurrentEmployee.District

            Dim isOdo As Boolean = False
            ' The district is looked up in the shared cache first. On a miss, the server check
            ' sends a zero-filled SSN and a zero-filled ExtRef in OdometerCheck mode; only the
            ' IsOdometered flag is read from the reply.
            If CurrDistrictOdometerMapDic.ContainsKey(currDist) Then
                isOdo = CurrDistrictOdometerMapDic(currDist)
            Else
                Dim checkReq As New GlobalServerCalls.CheckDuplicateExtRefRequest(currDist, New String("0"c, 9), New String("0"c, EMP_EXT_REF_LEN), GlobalServerCalls.CheckDuplicateExtRefRequest.CommandMode.OdometerCheck)
                Try
                    isOdo = GlobalServerCalls.CheckDuplicateExtRef(_MySocketProxy, checkReq).IsOdometered
                    ' Any failure of the call or of the Add is swallowed, and isOdo stays False,
                    ' so the panel opens in editable mode.
                    CurrDistrictOdometerMapDic.Add(CurrentEmployee.District, isOdo)
                Catch ex As Exception

                End Try

            End If

            ' For an odometered district the user cannot type a value: the box shows "*new*" and
            ' is locked. ValidateExtRefInput then accepts it without the numeric and duplicate
            ' checks.
            If isOdo Then
                txtExtRef.Editable = False
                txtExtRef.Text = "*new*"
            Else
                txtExtRef.Editable = True
            End If
            pnlExtRef.Visible = True

            ' Focus goes to whatever the user acts on next: the text box when a value must be
            ' typed, otherwise the Assign button.
            If txtExtRef.Editable Then
                txtExtRef.Focus()
            Else
                btnAssignExtRef.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets every reset below run even if an earlier one throws, so a partly
    ''' built form is still cleared.
    ''' </summary>
    Private Sub ClearForm()

        On Error Resume Next
        lblSSN.Text = Nothing
        btnSSN.Visible = False
        lblExtRef.Text = Nothing
        btnExtRef.Visible = False
        HideExtRefPanel(Me, EventArgs.Empty)
        grdEID.ClearGrid()
    End Sub

    ''' <summary>
    ''' Clears the status text and always returns True, so SaveData always leaves IsSaved set to
    ''' True.
    ''' </summary>
    Private Function ValidateData() As Boolean
        DisplayStatus(Nothing)
        Return True

    End Function

    ''' <summary>
    ''' Checks the typed value in this order: it must not be blank, then, only for an editable box,
    ''' it must parse to a number greater than zero, and then the server must report it usable for
    ''' this district and SSN. For example, "12a" and "0" both fail the numeric test, while "0042"
    ''' parses to 42 and moves on to the server.
    ''' </summary>
    Private Function ValidateExtRefInput() As Boolean
        Dim _extref As String = txtExtRef.Text

        If String.IsNullOrEmpty(Trim(_extref)) Then
            ShowError(Me, EventArgs.Empty, "ExtRef can't be blank")
            Return False
        End If

        ' A locked box holds the "*new*" placeholder, so the numeric and duplicate checks do not
        ' apply to it.
        If Not txtExtRef.Editable Then
            Return True
        End If

        Dim _extrefNum As Double = 0

        ' A failed parse leaves _extrefNum at 0, so text that is not numeric is rejected by the
        ' test below.
        Double.TryParse(_extref, _extrefNum)

        If _extrefNum <= 0 Then
            ShowError(Me, EventArgs.Empty, "ExtRef must be a non-zero numeric code")
            Return False
        End If

        Dim validateReq As GlobalServerCalls.CheckDuplicateExtRefRequest = _
            New GlobalServerCalls.CheckDuplicateExtRefRequest(CurrentEmployee.District, CurrentEmployee.SSN, _extref, GlobalServerCalls.CheckDuplicateExtRefRequest.CommandMode.Validate)
        ' Any exception from this server call reaches btnAssignExtRef_Click. Its Catch shows an
        ' error, and its Finally still re-enables btnExtRef.
        If Not GlobalServerCalls.CheckDuplicateExtRef(_MySocketProxy, validateReq).IsExtRefUsable Then
            ShowError(Me, EventArgs.Empty, "This ExtRef is already assigned to another employee")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Besides showing the message, it selects all the text in an editable, non-empty ExtRef box so
    ''' the user can type over it at once.
    ''' </summary>
    Private Sub ShowError(ByVal sender As Object, ByVal e As EventArgs, ByVal errStr As String)
        Try
            lblErr.Text = errStr
            If Not String.IsNullOrEmpty(txtExtRef.Text) AndAlso txtExtRef.Editable Then
                Me.txtExtRef.Focus()
                With Me.txtExtRef
                    .Select(0, .Text.Length)
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearError(ByVal sender As Object, ByVal e As EventArgs)
        Try
            lblErr.Text = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False at the first required control whose value is blank, with the status set and
    ''' focus moved to that control. Controls are matched by exact type, so a subclass of either
    ''' control type is not checked. When nothing is registered, it returns True.
    ''' </summary>
    Private Function ValidateRequiredFields() As Boolean
        If RequiredControls Is Nothing Then Return True
        If RequiredControls.Length = 0 Then Return True
        For Each c As Control In RequiredControls
            If c.GetType Is GetType(TELTANORComboBox) Then
                With CType(c, TELTANORComboBox)
                    ' For a drop-down list, either no selection or a blank entry at index 0 counts
                    ' as missing.
                    If .DropDownStyle = ComboBoxStyle.DropDownList Then
                        If .SelectedIndex < 0 Then
                            DisplayStatus("Required field missing")
                            c.Focus()
                            Return False
                        ElseIf String.IsNullOrEmpty(Trim(.Text)) AndAlso .SelectedIndex = 0 Then
                            DisplayStatus("Required field missing")
                            c.Focus()
                            Return False
                        End If
                    Else
                        If String.IsNullOrEmpty(Trim(.Text)) Then
                            DisplayStatus("Required field missing")
                            c.Focus()
                            Return False
                        End If
                    End If
                End With
            ElseIf c.GetType Is GetType(TELTANORTextBox) Then
                With CType(c, TELTANORTextBox)
                    If String.IsNullOrEmpty(Trim(.Text)) Then
                        DisplayStatus("Required field missing")
                        c.Focus()
                        .SelectAll()
                        Return False
                    End If
                End With
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Leaves RequiredControls as Nothing, so ValidateRequiredFields passes at once.
    ''' </summary>
    Private Sub RegisterRequiredControls()
        'Empty for now. to make NewHiresDataController happy.
    End Sub

    Private Sub PrintForm()
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub DisplayStatus(ByVal msg As String)
        tslStatus.Text = msg
    End Sub

    Private Sub SetupMenuIcons()

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")

        tsmSave.ToolTipText = "Save"
        tsmSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap

        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap

        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap

        tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap

        tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap

        tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap


        tsmGetNewEmployee.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap

    End Sub

    Private Sub SetupToolbar()

        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap

        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap

        tsbGridOutput.ToolTipText = "Grid Output - [Shift+F11]"
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap


        tsbFirst.ToolTipText = "First employee [Shift + F5]"
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap

        tsbNext.ToolTipText = "Next employee [F6]"
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap

        tsbPrevious.ToolTipText = "Previous employee [F5]"
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap

        tsbLast.ToolTipText = "Last employee [Shift + F6]"
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        tsddOtherEmps.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSSSS24").ToBitmap

        tsbGetNewEmployee.ToolTipText = "Get Employee [F7]"
        tsbGetNewEmployee.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap

    End Sub

    ''' <summary>
    ''' The form is disabled during the move, and every exit path below enables it again. The move
    ''' is dropped when the pool is missing, the current employee is not in it, or it is already
    ''' first.
    ''' </summary>
    Private Sub ShowFirstEmployee()
        Me.Enabled = False
        Dim _currIndex As Integer = -1
        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                _currIndex = Array.IndexOf(Of Employee)(EmployeeLoader.EmployeePoolArray, Me.CurrentEmployee)
            Catch ex As Exception
            End Try

            If _currIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf _currIndex = 0 Then
                Me.Enabled = True
                Exit Sub
            End If
        Else
            Me.Enabled = True
            Exit Sub
        End If
        ' The unsaved-changes prompt appears only outside READ_ONLY mode. Yes saves and stops here
        ' if the save did not succeed, Cancel stops here, and No discards the changes by clearing
        ' the dirty flag.
        If Mode <> DATA_FORM_MODE.READ_ONLY Then
            If IsDirty Then
                Dim res As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = Windows.Forms.DialogResult.Yes Then
                    SaveData(Nothing)
                    If Not Me.IsSaved Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                ElseIf res = Windows.Forms.DialogResult.Cancel Then
                    Me.Enabled = True
                    Exit Sub
                Else
                    ResetDirtyFlag()
                End If
            End If
        End If

        ' DisplayData reloads through GetData, so key comments are fetched again for the employee
        ' that is shown.
        DisplayData(EmployeeLoader.GetFirstEmployee(Me))

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Same guard and prompt as ShowFirstEmployee. Index 0 means there is no previous employee.
    ''' </summary>
    Private Sub ShowPreviousEmployee()
        Me.Enabled = False

        Dim _currIndex As Integer = -1

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                _currIndex = Array.IndexOf(Of Employee)(EmployeeLoader.EmployeePoolArray, Me.CurrentEmployee)
            Catch ex As Exception
            End Try
            If _currIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf _currIndex = 0 Then
                Me.Enabled = True
                Exit Sub
            End If

        Else
            Me.Enabled = True
            Exit Sub
        End If

        If Mode <> DATA_FORM_MODE.READ_ONLY Then

            If IsDirty Then
                Dim res As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = Windows.Forms.DialogResult.Yes Then
                    SaveData(Nothing)
                    If Not Me.IsSaved Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                ElseIf res = Windows.Forms.DialogResult.Cancel Then
                    Me.Enabled = True
                    Exit Sub
                Else
                    ResetDirtyFlag()
                End If
            End If
        End If
        DisplayData(EmployeeLoader.GetPreviousEmployee(Me))

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Stops when the current index is the last one; in a pool of 5, for example, index 4 meets
    ''' Length - 1 = 4 and nothing changes.
    ''' </summary>
    Private Sub ShowLastEmployee()
        Me.Enabled = False
        Dim _currIndex As Integer = -1
        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                _currIndex = Array.IndexOf(Of Employee)(EmployeeLoader.EmployeePoolArray, Me.CurrentEmployee)
            Catch ex As Exception

            End Try

            If _currIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf _currIndex >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                Me.Enabled = True
                Exit Sub
            End If
        Else
            Me.Enabled = True
            Exit Sub
        End If

        If Mode <> DATA_FORM_MODE.READ_ONLY Then
            If IsDirty Then
                Dim res As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = Windows.Forms.DialogResult.Yes Then
                    SaveData(Nothing)
                    If Not Me.IsSaved Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                ElseIf res = Windows.Forms.DialogResult.Cancel Then
                    Me.Enabled = True
                    Exit Sub
                Else
                    ResetDirtyFlag()
                End If
            End If
        End If
        DisplayData(EmployeeLoader.GetLastEmployee(Me))
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Same bounds as ShowLastEmployee: there is no next employee once the index reaches Length -
    ''' 1.
    ''' </summary>
    Private Sub ShowNextEmployee()
        Me.Enabled = False
        Dim _currIndex As Integer = -1
        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                _currIndex = Array.IndexOf(Of Employee)(EmployeeLoader.EmployeePoolArray, Me.CurrentEmployee)
            Catch ex As Exception

            End Try

            If _currIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf _currIndex >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                Me.Enabled = True
                Exit Sub
            End If
        Else
            Me.Enabled = True
            Exit Sub
        End If
        If Mode <> DATA_FORM_MODE.READ_ONLY Then
            If IsDirty Then
                Dim res As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = Windows.Forms.DialogResult.Yes Then
                    SaveData(Nothing)
                    If Not Me.IsSaved Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                ElseIf res = Windows.Forms.DialogResult.Cancel Then
                    Me.Enabled = True
                    Exit Sub
                Else
                    ResetDirtyFlag()
                End If
            End If
        End If
        DisplayData(EmployeeLoader.GetNextEmployee(Me))
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' A True argument disables all employee navigation, the window menus and Get Employee, so a
    ''' linked form cannot move away from its employee on its own.
    ''' </summary>
    Private Sub EnableDisableEmployeeNavigation(ByVal disable As Boolean)
        tsmOptions.Enabled = Not disable
        tsmFirst.Enabled = Not disable
        tsmPrevious.Enabled = Not disable
        tsmNext.Enabled = Not disable
        tsmLast.Enabled = Not disable
        tsddOtherEmps.Enabled = Not disable
        tsmWindow.Enabled = Not disable
        tsbFirst.Enabled = Not disable
        tsbPrevious.Enabled = Not disable
        tsbNext.Enabled = Not disable
        tsbLast.Enabled = Not disable
        tsddOtherEmps.Enabled = Not disable
        tsmWindow.Enabled = Not disable
        tsbGetNewEmployee.Enabled = Not disable
        tsmGetNewEmployee.Enabled = Not disable
    End Sub

    ''' <summary>
    ''' READ_ONLY turns off both Save and Save and Close. SEARCH allows Save but not Save and Close,
    ''' and every other mode allows both.
    ''' </summary>
    Private Sub SetFormMode(ByVal formMode As DATA_FORM_MODE)
        If formMode = DATA_FORM_MODE.READ_ONLY Then

            tsmSave.Enabled = False
            tsmSaveClose.Enabled = False
            tsbSave.Enabled = False
            tsbSaveClose.Enabled = False
        Else
            tsmSave.Enabled = True
            tsmSaveClose.Enabled = True
            tsbSave.Enabled = True
            tsbSaveClose.Enabled = True

            If formMode = DATA_FORM_MODE.SEARCH Then
                tsbSaveClose.Enabled = False
                tsmSaveClose.Enabled = False
            End If


        End If
    End Sub

    Private Sub setUpStatusStrips()
        SSManager = New QSSSTatusStripManager(Me)
        ' The final argument passes the form's mode, which is why the constructor sets Mode first.
        SSManager.SetUpStatusStrips(True, True, True, False, True, True, True, True, True, TELTANORStatusStripMode.SHOW_PRIMARY_READONLY, Me.Mode)
        ' Keeps the manager's message panel so the employee name can be painted on it and other
        ' forms can reach it through EmployeeStatusStripLabel.
        Me.tslEmployee = SSManager.MessagePanel
        AddHandler tslEmployee.Paint, AddressOf PaintMessagePanel
    End Sub

    ''' <summary>
    ''' Painting is left to the shared routine, using the employee, the hatch colour and the mode.
    ''' Nothing is drawn without an employee, and painting errors are swallowed.
    ''' </summary>
    Private Sub PaintMessagePanel(ByVal sender As Object, ByVal e As PaintEventArgs)
        Try
            If CurrentEmployee Is Nothing Then Exit Sub
            modGlobal.PaintMessagePanel(sender, e, CurrentEmployee, HatchColor, Me.Mode, tslEmployee)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the district text as "code - name" when the district dictionary holds a name, for
    ''' example "01" becomes "01 - North". The title comes from the calling node's description, or
    ''' from Header when that is blank. A minimized form gets the short form "title for employee
    ''' name" instead of the full caption.
    ''' </summary>
    Private Sub UpdateFormCaption()
        If CurrentEmployee IsNot Nothing Then
            Dim currentEmpDistrict As New DISTRICT(Nothing)
            Dim distText As String = CurrentEmployee.District
            Dim empName As String = Employee.getDisplayedName(Me.CurrentEmployee)

            If _DistrictsDictionary.ContainsKey(Me.CurrentEmployee.District) Then
                currentEmpDistrict = CType(_DistrictsDictionary(Me.CurrentEmployee.District), DISTRICT)
            End If

            If currentEmpDistrict.Name IsNot Nothing Then
                distText = distText & " - " & currentEmpDistrict.Name
            End If

            Dim strScrDesc As String = Trim(CallingNode.TitleBarDescription)

            If String.IsNullOrEmpty(strScrDesc) Then

                If Me.WindowState <> FormWindowState.Minimized Then
                    CoreRoutines.SetupFormCaption(Me, Me.Header, distText, "TELTANOR/OASIS")
                Else
                    Me.Text = Me.Header & " for " & empName
                End If

            Else

                If Me.WindowState <> FormWindowState.Minimized Then
                    CoreRoutines.SetupFormCaption(Me, strScrDesc, distText, "TELTANOR/OASIS")
                Else
                    Me.Text = strScrDesc & " for " & empName
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on Load. On Error Resume Next lets each later step run even if an icon or a path lookup
    ''' fails.
    ''' </summary>
    Private Sub PerformStartupChores(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        SetupMenuIcons()
        SetupToolbar()
        ' Grid exports are written to a temp folder under the user data path.
        Me.grdEID.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        Me.lblErr.BorderStyle = BorderStyle.None
        Me.ssStatus.BringToFront()
        ShowHideDisplaySSNButton(sender, e)
        ' Counted here rather than in the constructor, so only forms that actually load are
        ' counted; FormClosing takes the count back down.
        InstanceCount += 1
        RaiseEvent DataFormShown(Me, Me.CurrentEmployee, Me.Header)

    End Sub

    ''' <summary>
    ''' The reveal button appears only for users whose security allows full SSN display; for
    ''' everyone else UpdateSSNDisplay always masks the value.
    ''' </summary>
    Private Sub ShowHideDisplaySSNButton(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        btnSSN.Visible = USERSEC_EIDCTL.AllowFullSSNDisplay
    End Sub

    Private Sub RenderSSNPanel(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If CurrentEmployee Is Nothing Then
                ClearForm()
                Exit Sub
            End If
            UpdateSSNDisplay(sender, e)

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Hides the entry panel first, so moving to another employee never leaves a half-finished
    ''' assignment open.
    ''' </summary>
    Private Sub RenderExtRefPanel(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        HideExtRefPanel(sender, e)
        If CurrentEmployee Is Nothing Then
            ClearForm()
            Exit Sub
        End If

        ' The Assign button appears only when no ExtRef exists and the access is AssignOnly or
        ' AssignAndChange.
        btnExtRef.Visible = Not Employee.IsExtRefDefined(CurrentEmployee) AndAlso _
                            (USERSEC_EIDCTL.EXTREFAccess = UserSecurityManager.EIDAccess.AssignOnly OrElse _
                             USERSEC_EIDCTL.EXTREFAccess = UserSecurityManager.EIDAccess.AssignAndChange)
        Dim extRef As String = CurrentEmployee.ExternalRefNumber
        If Employee.IsExtRefDefined(CurrentEmployee) Then
            ' Val takes the leading number and Format pads it to six digits, so "123" is shown as
            ' "000123". Users with NoView access see that padded value fully masked.
            extRef = Format(Val(extRef), "000000")
            If USERSEC_EIDCTL.EXTREFAccess = UserSecurityManager.EIDAccess.NoView Then
                extRef = GetMaskedExpression(extRef, "*", extRef.Length, True)
            End If
        Else
            extRef = "N/A"
        End If
        lblExtRef.Text = extRef
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. With no EID definitions the grid stays empty and the server
    ''' is not called.
    ''' </summary>
    Private Sub RenderEIDTable(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        If CurrentEmployee Is Nothing Then
            ClearForm()
            Exit Sub
        End If
        With Me.grdEID
            Dim cnt As Integer = 0

            .ClearGrid()
            If CurrEIDTable.RowCount <= 0 Then Exit Sub
            ' Setting ValueTable makes the table clear every row's code and copy in the server's
            ' value for each ID it knows, so rows absent from the reply show as unassigned.
            CurrEIDTable.ValueTable = GlobalServerCalls.GetEIDCodeTable(_MySocketProxy, New GlobalServerCalls.GetEMPIDRequest(CurrentEmployee.District, CurrentEmployee.SSN, Space(4)))
            For Each _eidRow As EIDRow In CurrEIDTable.Rows
                ' Rows that do not apply to the employee's district are skipped. cnt counts only
                ' the rows actually added, so grid row numbers can differ from positions in Rows.
                If Not _eidRow.IsValidForDistrict(CurrentEmployee.District) Then Continue For
                .AddRow()
                .SetCellValue(0, cnt, _eidRow.ID)
                ' Grid columns are 0 ID, 1 employee name, 2 description, 3 value, 4 action and 5
                ' audit. CellContentClick reads columns 4 and 5 by number, so their order must
                ' stay fixed.
                Dim empName As String = _mainForm.getDisplayNameForGrid(Employee.ToStructure(CurrentEmployee))
                .SetCellValue(1, cnt, empName)
                .SetCellValue(2, cnt, _eidRow.Desc)
                .SetCellValue(3, cnt, _eidRow.DisplayVal)
                .SetCellValue(4, cnt, _eidRow.ActionString)
                .SetCellValue(5, cnt, _eidRow.AuditInfoString)
                ' The Tag is how CellContentClick finds the EIDRow behind a clicked grid row.
                .Rows(cnt).Tag = _eidRow  'attach the EIDRow to the grid row's tag
                cnt += 1
            Next
        End With
    End Sub
#End Region

#End Region
#Region "Properties"

    ''' <summary>
    ''' Setting the property also switches navigation: True disables it and False enables it again.
    ''' </summary>
    Public Property IsLinked() As Boolean
        Get
            Return Me._IsLinked
        End Get
        Set(ByVal value As Boolean)
            Me._IsLinked = value
            Me.EnableDisableEmployeeNavigation(value)
        End Set
    End Property

    Public Property CallingNode() As LinkNode
        Get
            Return _CallingNode
        End Get
        Private Set(ByVal value As LinkNode)
            _CallingNode = value
        End Set
    End Property

    Public Property CloseCaller() As Object
        Get
            Return _CloseCaller
        End Get
        Private Set(ByVal value As Object)
            _CloseCaller = value
        End Set
    End Property

    Public ReadOnly Property CloseCancelled() As Boolean Implements IDataForm.CloseCancelled
        Get
            Return _CloseCancelled
        End Get
    End Property

    Public ReadOnly Property ClosedBySpeedLinkTray() As Boolean
        Get
            Return _ClosedBySpeedLinkTray
        End Get
    End Property

    ''' <summary>
    ''' The caller is kept in CloseCaller before Close starts the FormClosing prompt, which may
    ''' still cancel the close.
    ''' </summary>
    Public Sub CloseForm(ByVal caller As Object) Implements IDataForm.CloseForm
        Me.CloseCaller = caller
        Me.Close()
    End Sub


    Public Property CurrEIDTable() As EIDTable
        Get
            Return _currEIDTable
        End Get
        Set(ByVal value As EIDTable)
            _currEIDTable = value
        End Set
    End Property

#Region "IDataForm Implementation"

    Public Property CurrentDataObject() As Object Implements IDataForm.CurrentDataObject
        Get
            Return Me.CurrentEmployee
        End Get
        Set(ByVal value As Object)
            ' CType throws an InvalidCastException for a value that is not an Employee; Nothing is
            ' accepted and clears the employee.
            Me.CurrentEmployee = CType(value, Employee)
        End Set
    End Property
    Public Sub DeleteData(ByVal data As Object) Implements IDataForm.DeleteData
    End Sub

    Public Sub DisplayData() Implements IDataForm.DisplayData
        ShowEmployee()
    End Sub

    ''' <summary>
    ''' Loads the object through GetData, which ignores anything that is not an Employee, then
    ''' renders CurrentEmployee and brings the form to the front.
    ''' </summary>
    Public Sub DisplayData(ByVal data As Object) Implements IDataForm.DisplayData
        Me.GetData(data)
        Me.ShowEmployee(CurrentEmployee)

        Me.Activate()
    End Sub

    ''' <summary>
    ''' Only a non-Nothing Employee changes state: it becomes CurrentEmployee, gets its key comments
    ''' from the server, and sets _MyID from its key, the header and the mode. Anything else leaves
    ''' the form as it was.
    ''' </summary>
    Public Sub GetData(ByVal data As Object) Implements IDataForm.GetData
        Dim emp = TryCast(data, Employee)
        If emp IsNot Nothing Then
            ' The employee's DI0SSN key, used only to fetch the key comments.
            Dim DiSSN As String = emp.DI0SSNKey
            Me.CurrentEmployee = emp
            Me.CurrentEmployee.KeyCommentsString = Employee.GetEmployeeKeyComments(_MySocketProxy, DiSSN)
            Me._MyID = emp.DI0SSNKey & Me.Header & Me.Mode.ToString
        End If
        Exit Sub
    End Sub

    Public Property CurrentEmployee() As Employee
        Get
            Return Me._CurrentEmployee
        End Get
        Set(ByVal value As Employee)
            _CurrentEmployee = value
        End Set
    End Property

    Public Property CurrIsOdometered() As Boolean
        Get
            Return _currIsOdometered
        End Get
        Private Set(ByVal value As Boolean)
            _currIsOdometered = value
        End Set
    End Property

    Public Property HatchColor() As System.Drawing.Color Implements IDataForm.HatchColor
        Get
            Return Me._HatchColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me._HatchColor = value
        End Set
    End Property

    Public Property Header() As String Implements IDataForm.Header
        Get
            Return Me._Header
        End Get
        Set(ByVal value As String)
            Me._Header = value
        End Set
    End Property

    ''' <summary>
    ''' The getter builds the ID from the live employee key, header and mode, so it follows
    ''' navigation. It returns Nothing if that fails, for example when no employee is loaded. The
    ''' setter only stores _MyID, which the getter does not read.
    ''' </summary>
    Public Property ID() As String Implements IDataForm.ID
        Get
            Try
                Return CurrentEmployee.DI0SSNKey & Header & Mode.ToString
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As String)
            Me._MyID = value
        End Set
    End Property


    Public Shared Property InstanceCount() As Int32
        Get
            Return _InstanceCount
        End Get
        Private Set(ByVal value As Int32)
            _InstanceCount = value
        End Set
    End Property


    Public ReadOnly Property IsDirty() As Boolean Implements IDataForm.IsDirty
        Get
            Return Me._IsDirty
        End Get
    End Property

    Public Property IsSaved() As Boolean
        Get
            Return Me._IsSaved
        End Get
        Set(ByVal value As Boolean)
            Me._IsSaved = value
        End Set
    End Property

    Public Property Mode() As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE Implements IDataForm.Mode
        Get
            Return Me._MyMode
        End Get
        Set(ByVal value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
            ' Every assignment also refreshes the save commands through SetFormMode, so a mode
            ' change at run time takes effect at once.
            Me._MyMode = value

            '### 05/11/2012 handle on navigation
            'System will arbitrarily set mode. 
            'if set to read_only or data_control then it is a cached call so do not allow user transaction
            If value <> DATA_FORM_MODE.READ_ONLY Then
                _IsCachedMode = False
            End If

            Me.SetFormMode(value)
        End Set
    End Property



    Public ReadOnly Property otherObsjDD() As System.Windows.Forms.ToolStripDropDownButton Implements IDataForm.otherObsjDD
        Get
            Return Me.tsddOtherEmps
        End Get
    End Property

    Public Sub ResetDirtyFlag() Implements IDataForm.ResetDirtyFlag
        Me._IsDirty = False
    End Sub

    ''' <summary>
    ''' IsSaved is the only save result that the navigation prompts, Save and Close, and FormClosing
    ''' check.
    ''' </summary>
    Public Sub SaveData(ByVal data As Object) Implements IDataForm.SaveData
        IsSaved = ValidateData()
    End Sub

    Public Sub ShowForm(ByVal caller As Object) Implements IDataForm.ShowForm
        Me.Show()
    End Sub

    Public Property RequiredControls() As System.Windows.Forms.Control()
        Get
            Return _requiredControls
        End Get
        Private Set(ByVal value As System.Windows.Forms.Control())
            _requiredControls = value
        End Set
    End Property

    Public Property SSManager() As QSSSTatusStripManager
        Get
            Return _SSManager
        End Get
        Private Set(ByVal value As QSSSTatusStripManager)
            _SSManager = value
        End Set
    End Property

    Public ReadOnly Property switchToTSM() As System.Windows.Forms.ToolStripMenuItem Implements IDataForm.switchToTSM
        Get
            Return Me.tsmJumpTo
        End Get

    End Property
    Public Sub ValidateData(ByVal data As Object) Implements IDataForm.ValidateData

    End Sub

#End Region

#Region "IEmployeeDataForm Implementation"

    ''' <summary>
    ''' Renders the current employee again without calling the server for key comments; it does
    ''' nothing if no employee is loaded.
    ''' </summary>
    Friend Sub ShowEmployee()
        If CurrentEmployee IsNot Nothing Then ShowEmployee(CurrentEmployee)
    End Sub

    ''' <summary>
    ''' The emp argument sets only the status label text. The panels below are always drawn from
    ''' CurrentEmployee.
    ''' </summary>
    Friend Sub ShowEmployee(ByVal emp As Employee)
        DisplayStatus(Nothing)

        If emp Is Nothing Then Exit Sub

        tslEmployee.Text = Employee.getDisplayedName(emp)
        tslEmployee.Invalidate()
        On Error Resume Next

        tslAudit.Text = ""

        ' Change listening is off and the dirty flag is cleared while the panels are drawn, so
        ' filling controls does not count as a user edit; listening turns back on at the end.
        Me.WillListenForChanges = False
        _IsDirty = False

        If CurrentEmployee Is Nothing Then
            ClearForm()
        Else
            ' Drawn in this order: SSN, then ExtRef, then the EID grid. The grid step is the one
            ' that calls the server for code values.
            RenderSSNPanel(Me, EventArgs.Empty)
            RenderExtRefPanel(Me, EventArgs.Empty)
            RenderEIDTable(Me, EventArgs.Empty)
        End If

        Me.Enabled = True
        WillListenForChanges = True
    End Sub

    ''' <summary>
    ''' Sets _Header directly, so the caption is not rebuilt until the next UpdateFormCaption, such
    ''' as on Resize.
    ''' </summary>
    Friend Sub ShowForm(ByVal caller As Object, ByVal emp As Employee, ByVal header As String)
        Me.CurrentEmployee = emp
        Me._Header = header
        Me.ShowForm(caller)
    End Sub
#End Region
#Region "Controls"
    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click, tsmSave.Click
        SaveData(Nothing)
    End Sub

    ''' <summary>
    ''' The form closes only if the save succeeded; FormClosing runs afterwards and prompts only if
    ''' the form is still dirty.
    ''' </summary>
    Private Sub tsbSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSaveClose.Click, tsmSaveClose.Click
        SaveData(Nothing)
        If IsSaved Then
            Me.Close()
            ' DoEvents lets the close messages that are waiting be processed before the handler
            ' returns.
            Application.DoEvents()
        End If
    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click, tsmClose.Click
        Me.Close()
        Application.DoEvents()
    End Sub

    Private Sub tsbFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFirst.Click, tsmFirst.Click
        ShowFirstEmployee()
    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrevious.Click, tsmPrevious.Click
        ShowPreviousEmployee()
    End Sub

    Private Sub tsbNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNext.Click, tsmNext.Click
        ShowNextEmployee()
    End Sub

    Private Sub tsbLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLast.Click, tsmLast.Click
        ShowLastEmployee()
    End Sub

    Private Sub tsbPrintForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintForm.Click, tsmPrint.Click
        PrintForm()
    End Sub

    Private Sub RearrangeAllScreensToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RearrangeAllScreensToolStripMenuItem.Click
        EmployeeLoader.RearrangeDataForms()
    End Sub

    Private Sub tsmShowThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowThis.Click
        EmployeeLoader.ShowAllDataFormsForEmployee(Me.CurrentEmployee)
    End Sub

    Private Sub tsmShowOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowOthers.Click
        EmployeeLoader.ShowAllDataFormsForOtherEmployees(Me.CurrentEmployee)
    End Sub

    Private Sub tsmCloseEmpThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCloseEmpThis.Click
        EmployeeLoader.CloseAllDataFormsForEmployee(Me.CurrentEmployee)
    End Sub

    Private Sub tsmCloseEmpOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCloseEmpOthers.Click
        EmployeeLoader.CloseAllDataFormsForOtherEmployees(Me.CurrentEmployee)
    End Sub

    Private Sub tsmMinimizeThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMinimizeThis.Click
        EmployeeLoader.MinimizeAllDataFormsForEmployee(Me.CurrentEmployee)
    End Sub

    Private Sub tsmMinimizeOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMinimizeOthers.Click
        EmployeeLoader.MinimizeAllDataFormsForOtherEmployees(Me.CurrentEmployee)
    End Sub

    Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        Try
            ' Column 1, the employee name, is shown only while the export runs, so the output
            ' includes it while the screen does not.
            Me.grdEID.Columns(1).Visible = True
            Me.grdEID.OutputGrid()
            Me.grdEID.Columns(1).Visible = False
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Grid Output", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub lnkCloseExtRefPnl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCloseExtRefPnl.LinkClicked
        HideExtRefPanel(sender, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Disabled here so it cannot be pressed again while the panel is open; HideExtRefPanel and the
    ''' Finally in btnAssignExtRef_Click enable it again.
    ''' </summary>
    Private Sub btnExtRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtRef.Click
        btnExtRef.Enabled = False
        ShowExtRefPanel(sender, e)
    End Sub

    ''' <summary>
    ''' The caption works as the toggle state: it swaps between "Show SS&amp;N" and "Mask SS&amp;N",
    ''' and UpdateSSNDisplay reads it to choose a full or masked SSN.
    ''' </summary>
    Private Sub btnSSN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSN.Click
        With btnSSN
            If .Text = "Show SS&N" Then
                .Text = "Mask SS&N"
            Else
                .Text = "Show SS&N"
            End If

        End With
        UpdateSSNDisplay(sender, e)
    End Sub

    ''' <summary>
    ''' Column 4 opens the edit dialog for rows whose EditMode allows a change; column 5 only
    ''' evaluates IsValueAssigned on a copy of the row. Exceptions from either path are swallowed.
    ''' </summary>
    Private Sub grdEID_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdEID.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = 4 Then 'Edit link clicked
                ' The dialog gets clones of the row and the table, so the grid's own rows are not
                ' touched if the dialog is cancelled.
                Dim eidControl As EIDRow = CType(CType(Me.grdEID.Rows(e.RowIndex).Tag, EIDRow).Clone, EIDRow)
                If eidControl Is Nothing Then Exit Sub
                If eidControl.EditMode = DATA_FORM_MODE.READ_ONLY Then Exit Sub

                Dim CurrEIDTableClone As EIDTable = TryCast(Me.CurrEIDTable.Clone, EIDTable)

                With dlgEIDEdit
                    .DisplayDialog(Me, EventArgs.Empty, eidControl, Me.CurrentEmployee, CurrEIDTableClone)
                    ' On OK the employee returned by the dialog is reloaded through GetData and
                    ' the whole form is drawn again, which also fetches the EID codes once more.
                    If .DialogResult = Windows.Forms.DialogResult.OK Then
                        Me.GetData(.CurrEmployee)
                        Me.DisplayData()
                    End If
                End With


            ElseIf e.RowIndex >= 0 AndAlso e.ColumnIndex = 5 Then 'audit info
                Dim eidControl As EIDRow = CType(CType(Me.grdEID.Rows(e.RowIndex).Tag, EIDRow).Clone, EIDRow)
                If eidControl Is Nothing Then Exit Sub
                eidControl.IsValueAssigned()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sends the Update request once the input passes validation. On success it reloads the
    ''' employee from district and SSN, updates the main form's cache or list, closes the panel and
    ''' draws the form again. A failed reply shows the server's message, and a missing reply or an
    ''' exception shows a generic error.
    ''' </summary>
    Private Sub btnAssignExtRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignExtRef.Click
        Try
            btnExtRef.Enabled = False
            If Not ValidateExtRefInput() Then Exit Sub

            ' An editable box sends the typed text; an odometered district sends a zero-filled
            ' value of EMP_EXT_REF_LEN in place of the placeholder.
            Dim newExtref As String = IIf(txtExtRef.Editable, txtExtRef.Text, New String("0"c, EMP_EXT_REF_LEN))

            Dim newExtRefReq As GlobalServerCalls.CheckDuplicateExtRefRequest = _
                New GlobalServerCalls.CheckDuplicateExtRefRequest(CurrentEmployee.District, CurrentEmployee.SSN, newExtref, GlobalServerCalls.CheckDuplicateExtRefRequest.CommandMode.Update)
            Dim ExtRefResult As GlobalServerCalls.CheckDuplicateExtRefResult = GlobalServerCalls.CheckDuplicateExtRef(_MySocketProxy, newExtRefReq)

            If ExtRefResult IsNot Nothing Then
                If ExtRefResult.Success Then
                    CurrentEmployee = Employee.GetEmployeeFromDiSSN(CurrentEmployee.District, CurrentEmployee.SSN)
                    _mainForm.UpdateEmployeeInCacheOrList(CurrentEmployee, True)
                    HideExtRefPanel(sender, e)
                    ' GetData is given the reloaded employee so the key comments and _MyID match
                    ' the new object before it is drawn.
                    Me.GetData(CurrentEmployee)
                    Me.DisplayData()
                Else
                    ShowError(sender, e, Trim(ExtRefResult.ErrMsg))
                End If
            Else
                ShowError(sender, e, "Unexpected error occurred in ExtRef assignment")
            End If
        Catch ex As Exception
            ShowError(sender, e, "Unexpected error occurred in ExtRef assignment")
        Finally
            ' This runs on every path, including the early exit after validation fails, so the
            ' Assign button is never left disabled.
            btnExtRef.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Every key clears the old error. Enter submits the value just as the Assign button does.
    ''' </summary>
    Private Sub txtExtRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExtRef.KeyDown
        Try
            ClearError(sender, EventArgs.Empty)

            If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Enter Then
                btnAssignExtRef_Click(sender, EventArgs.Empty)
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region
#Region "Form Events"

    ''' <summary>
    ''' Listeners get the employee and header of the form that has just closed.
    ''' </summary>
    Private Sub frm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        RaiseEvent DataFormClosed(Me, Me.CurrentDataObject, _Header)

        Application.DoEvents()


    End Sub

    ''' <summary>
    ''' The close is cancelled when the user picks Cancel or when a chosen save does not succeed;
    ''' CloseCancelled records which way it went. No throws the changes away and marks the form
    ''' saved.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me._CloseCancelled = False


        If IsDirty Then
            Dim res As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If res = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Me._CloseCancelled = True

                Exit Sub
            ElseIf res = Windows.Forms.DialogResult.Yes Then
                SaveData(Nothing)

                If Not Me.IsSaved Then
                    e.Cancel = True
                    Me._CloseCancelled = True
                    Exit Sub
                End If
            Else
                ResetDirtyFlag()
                Me.IsSaved = True
            End If

        End If
        ' Reached only when the close goes ahead, which balances the count added in
        ' PerformStartupChores.
        InstanceCount -= 1
    End Sub

    ''' <summary>
    ''' Any key press on the form clears a status message that is showing.
    ''' </summary>
    Private Sub frmW4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If Not String.IsNullOrEmpty(tslStatus.Text) Then
            DisplayStatus(Nothing)
        End If
    End Sub

    Private Sub frmW4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PerformStartupChores(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilding the caption on resize switches between the full caption and the short minimized
    ''' one.
    ''' </summary>
    Private Sub frmW4_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        UpdateFormCaption()
    End Sub

    Private Sub frmW4_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Activate()
    End Sub


#End Region

#Region "StatusFromOtherForms Implementation"

    Public ReadOnly Property EmployeeStatusStripLabel() As System.Windows.Forms.ToolStripStatusLabel Implements IEmployeeStatusContainer.EmployeeStatusStripLabel
        Get
            Return Me.tslEmployee
        End Get
    End Property

#End Region
#Region "IEmployeeStatusContainer Implementation"

    Public Property WillListenForChanges() As Boolean Implements IEmployeeStatusContainer.WillListenForChanges
        Get
            Return _willListenForChanges
        End Get
        Private Set(ByVal value As Boolean)
            _willListenForChanges = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The prompt offers only Yes or No; No drops the unsaved changes. The chosen employee is
    ''' imported into the main form first and then shown through ShowRequestedEmployee. An empty
    ''' choice does nothing, and any exception leaves the form enabled with a status message.
    ''' </summary>
    Private Sub tsbGetNewEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGetNewEmployee.Click, tsmGetNewEmployee.Click
        Try
            If IsDirty Then
                Dim res As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If res = Windows.Forms.DialogResult.Yes Then
                    SaveData(Nothing)
                    If Not Me._IsSaved Then
                        Exit Sub
                    End If
                End If
                _IsDirty = False
            End If


            Dim emp As Employee = Employee.GetEmployeeByID(Me, e)
            If emp Is Nothing Then Exit Sub

            _mainForm.ImportEmployee(sender, e, emp)
            Me.Enabled = False
            Me.ShowRequestedEmployee(emp)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            DisplayStatus("Unable to load the requested employee")
            'It is possible that master files are still out-of-synch, 
            'Some DISTRICTS may have been marked INACTIVE and the display name in the WAREHOUSE data was determined to be not found.
        End Try
    End Sub

    ''' <summary>
    ''' Nothing happens when the requested employee is at the same pool index as the current one.
    ''' That includes the case where neither is in the pool, since both indexes are then -1.
    ''' Otherwise it uses the same unsaved-changes prompt as the other navigation methods, then
    ''' loads the employee through the pool.
    ''' </summary>
    Private Sub ShowRequestedEmployee(ByVal emp As Employee)

        Me.Enabled = False
        Dim _currIndex As Integer = -1
        Dim _requestedIndex As Integer = -1

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                _currIndex = Array.IndexOf(Of Employee)(EmployeeLoader.EmployeePoolArray, Me._CurrentEmployee)
                _requestedIndex = Array.IndexOf(Of Employee)(EmployeeLoader.EmployeePoolArray, emp)
            Catch ex As Exception

            End Try

            If _currIndex = _requestedIndex Then
                Me.Enabled = True
                Exit Sub
            End If

        Else
            Me.Enabled = True
            Exit Sub
        End If

        If Mode <> DATA_FORM_MODE.READ_ONLY Then
            If _IsDirty Then
                Dim res As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = Windows.Forms.DialogResult.Yes Then
                    SaveData(Nothing)
                    If Not Me._IsSaved Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                ElseIf res = Windows.Forms.DialogResult.Cancel Then
                    Me.Enabled = True
                    Exit Sub
                Else
                    ResetDirtyFlag()
                End If
            End If
        End If

        DisplayData(EmployeeLoader.GetEmployee(Me, emp))

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Joins one EID definition, the user's access spec for it and the employee's current code
    ''' value, and derives from them the text shown in the grid and the edit mode the dialog uses.
    ''' </summary>
    Public Class EIDRow
        Implements ICloneable

        Private _EIDDef As UserSecurityManager.USERSEC_EIDEF_REC
        Private _EIDCTLAccess As UserSecurityManager.USERSEC_EIDACCESS_SPEC
        Private _currEIDCodeValue As GlobalServerCalls.EIDCodeValue
        ''' <summary>
        ''' Indexed by ActionString: 0 N/A, 1 Unavailable, 2 Assign, 3 Change.
        ''' </summary>
        Private Shared ReadOnly ActionStrings() As String = {"N/A", "Unavailable", "Assign", "Change"}

        ''' <summary>
        ''' Private so that a row can only be built from a definition and an access spec.
        ''' </summary>
        Private Sub New()

        End Sub

        Friend Sub New(ByVal eidDef As UserSecurityManager.USERSEC_EIDEF_REC, ByVal eidCTLAccess As UserSecurityManager.USERSEC_EIDACCESS_SPEC)
            Me.EIDDef = eidDef
            Me.EIDCTLAccess = eidCTLAccess
            ' Each row starts with an empty code value under its own ID, so CurrEIDCodeValue is
            ' set even before any server values arrive.
            Me.CurrEIDCodeValue = New GlobalServerCalls.EIDCodeValue(Me.ID, Nothing)
        End Sub

        Public Property CurrEIDCodeValue() As GlobalServerCalls.EIDCodeValue
            Get
                Return _currEIDCodeValue
            End Get
            Set(ByVal value As GlobalServerCalls.EIDCodeValue)
                _currEIDCodeValue = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing when there is no code value object and "N/A" when no code is assigned.
        ''' Otherwise it joins the trimmed audit ID, date and time with hyphens; if building that
        ''' throws, it returns "Unavailable".
        ''' </summary>
        Public ReadOnly Property AuditInfoString() As String
            Get
                If CurrEIDCodeValue Is Nothing Then Return Nothing

                If Not IsValueAssigned() Then Return "N/A"

                Dim empAudit As String = "Unavailable"
                Try
                    Dim auditStr As New System.Text.StringBuilder
                    auditStr.Append(Trim(CurrEIDCodeValue.AuditID))
                    auditStr.Append("-")
                    auditStr.Append(CurrEIDCodeValue.AuditDate)
                    auditStr.Append("-")
                    auditStr.Append(CurrEIDCodeValue.AuditTime)
                    empAudit = auditStr.ToString
                Catch ex As Exception

                End Try

                Return empAudit
            End Get
        End Property

#Region "EIDCTL Field-Related"

        Friend Property EIDCTLAccess() As UserSecurityManager.USERSEC_EIDACCESS_SPEC
            Get
                Return _EIDCTLAccess
            End Get
            Set(ByVal value As UserSecurityManager.USERSEC_EIDACCESS_SPEC)
                _EIDCTLAccess = value
            End Set
        End Property

#End Region

#Region "EIDDEF Field-Related"

        Friend Property EIDDef() As UserSecurityManager.USERSEC_EIDEF_REC
            Get
                Return _EIDDef
            End Get
            Private Set(ByVal value As UserSecurityManager.USERSEC_EIDEF_REC)
                _EIDDef = value
            End Set
        End Property

        ''' <summary>
        ''' These definition getters return Nothing when EIDDef is missing, which the language turns
        ''' into 0 for MaxLength and False for the Boolean ones.
        ''' </summary>
        Public ReadOnly Property ID() As String
            Get
                If EIDDef Is Nothing Then Return Nothing
                Return EIDDef.ID
            End Get
        End Property

        Public ReadOnly Property MaxLength() As Integer
            Get
                If EIDDef Is Nothing Then Return Nothing
                Return EIDDef.MaxIDLen
            End Get
        End Property

        Public ReadOnly Property OwningDist() As String
            Get
                If EIDDef Is Nothing Then Return Nothing
                Return EIDDef.OwningDistrict
            End Get
        End Property

        Public ReadOnly Property Desc() As String
            Get
                If EIDDef Is Nothing Then Return Nothing
                Return EIDDef.Desc
            End Get
        End Property

        Public ReadOnly Property Editable() As Boolean
            Get
                If EIDDef Is Nothing Then Return Nothing
                Return EIDDef.Editable
            End Get
        End Property

        ''' <summary>
        ''' A row with no definition gives False here, so RenderEIDTable leaves it out of the grid.
        ''' </summary>
        Public ReadOnly Property IsValidForDistrict(ByVal dist As String) As Boolean
            Get
                If EIDDef Is Nothing Then Return Nothing
                Return EIDDef.IsValidForDistrict(dist)
            End Get
        End Property

#End Region

        Friend ReadOnly Property Access() As UserSecurityManager.EIDAccess
            Get
                ' A row without an access spec is treated as NoView, so its value is masked and it
                ' can be neither assigned nor changed.
                If EIDCTLAccess Is Nothing Then Return UserSecurityManager.EIDAccess.NoView
                Return Me.EIDCTLAccess.Access
            End Get
        End Property

        ''' <summary>
        ''' Unassigned codes show "N/A", and assigned codes are masked over their whole length for
        ''' NoView users.
        ''' </summary>
        Public ReadOnly Property DisplayVal() As String
            Get
                Dim display As String = Me.CurrEIDCodeValue.EIDCode
                If Not IsValueAssigned() Then
                    display = "N/A"
                Else
                    'Changed GetMaskedString to GetMaskedExpression to handle "available" EIDCodes.
                    If Access = UserSecurityManager.EIDAccess.NoView Then display = GetMaskedExpression(display, "*", display.Length, True)
                End If

                Return display
            End Get
        End Property

        ''' <summary>
        ''' Worked cases: a row that is not editable gives "N/A". An assigned code with ChangeOnly
        ''' or AssignAndChange access gives "Change", and an unassigned code with AssignOnly or
        ''' AssignAndChange gives "Assign". Every other editable case gives "Unavailable".
        ''' </summary>
        Public ReadOnly Property ActionString() As String
            Get

                Dim displayIndexToActionStrings As Integer = 0

                If Not Editable Then
                    displayIndexToActionStrings = 0
                Else
                    If IsValueAssigned() Then
                        If Access = UserSecurityManager.EIDAccess.ChangeOnly OrElse _
                            Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                            displayIndexToActionStrings = 3 'Change
                        Else
                            displayIndexToActionStrings = 1 'Unavailable
                        End If
                    Else
                        If Access = UserSecurityManager.EIDAccess.AssignOnly OrElse _
                            Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                            displayIndexToActionStrings = 2 'Assign
                        Else
                            displayIndexToActionStrings = 1 'Unavailable
                        End If
                    End If
                End If

                Return EIDRow.ActionStrings(displayIndexToActionStrings)
            End Get
        End Property

        ''' <summary>
        ''' Follows the same rules as ActionString: Change becomes EDIT_ONLY, Assign becomes
        ''' NEW_ONLY, and everything else is READ_ONLY, which CellContentClick uses to refuse the
        ''' edit.
        ''' </summary>
        Public ReadOnly Property EditMode() As DATA_FORM_MODE
            Get
                If Not Editable Then
                    Return DATA_FORM_MODE.READ_ONLY
                End If

                If IsValueAssigned() Then
                    If Access = UserSecurityManager.EIDAccess.ChangeOnly OrElse _
                        Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                        Return DATA_FORM_MODE.EDIT_ONLY
                    End If
                    Return DATA_FORM_MODE.READ_ONLY
                Else
                    If Access = UserSecurityManager.EIDAccess.AssignOnly OrElse _
                        Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                        Return DATA_FORM_MODE.NEW_ONLY
                    End If
                    Return DATA_FORM_MODE.READ_ONLY
                End If

            End Get
        End Property

        ''' <summary>
        ''' A code counts as assigned only if it is not blank and parses to a number above zero, so
        ''' "0000" and "ABC" are both unassigned and "00123" is assigned.
        ''' </summary>
        Public Function IsValueAssigned() As Boolean
            If String.IsNullOrEmpty(Trim(CurrEIDCodeValue.EIDCode)) Then Return False

            Dim assignedEIDCode As Double = 0
            Double.TryParse(CurrEIDCodeValue.EIDCode, assignedEIDCode)
            Return assignedEIDCode > 0
        End Function

        ''' <summary>
        ''' Gives the owning district and ID joined by a dot.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.OwningDist & "." & Me.ID
        End Function

        ''' <summary>
        ''' Builds a fresh row with the same definition and access spec, and gives it the result of
        ''' the code value's own Clone.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim newRow As New EIDRow(Me.EIDDef, Me.EIDCTLAccess)
            newRow.CurrEIDCodeValue = CType(Me.CurrEIDCodeValue.Clone, GlobalServerCalls.EIDCodeValue)
            Return newRow
        End Function
    End Class

    ''' <summary>
    ''' Holds the EID rows built from the user's EID definitions, together with the server's code
    ''' table for the current employee.
    ''' </summary>
    Public Class EIDTable
        Implements ICloneable

        ''' <summary>
        ''' Adds a row for each definition, paired with the access spec stored under the same ID.
        ''' With no definitions, Rows stays Nothing; an exception stops the loop and keeps the rows
        ''' built so far.
        ''' </summary>
        Sub New()
            Try
                If USERSEC_EIDEFXX.Count <= 0 Then Exit Sub


                Dim _currEIDDTable As USERSEC_EIDEF_REC = Nothing
                Dim _eidAcc As UserSecurityManager.USERSEC_EIDACCESS_SPEC = Nothing
                Dim rowCnt As Integer = 0

                For Each def As UserSecurityManager.USERSEC_EIDEF_REC In USERSEC_EIDEFXX.ItemsArray
                    _eidAcc = UserSecurityManager.USERSEC_EIDCTL.Item(def.ID)
                    _currEIDDTable = def

                    Dim newEIDRow As New EIDRow(_currEIDDTable, _eidAcc)
                    ' The array grows by one slot on each pass, keeping the rows already added.
                    ReDim Preserve Rows(rowCnt)
                    Rows(rowCnt) = newEIDRow
                    rowCnt += 1
                Next
            Catch ex As Exception

            End Try
        End Sub

        Public Property Rows() As EIDRow()
        ''' <summary>
        ''' Returns 0 when Rows is Nothing, because the language turns Nothing into 0 for an
        ''' Integer; callers test RowCount &lt;= 0 before looping over Rows.
        ''' </summary>
        Public ReadOnly Property RowCount() As Integer
            Get
                If Rows Is Nothing Then Return Nothing
                Return Rows.Length
            End Get
        End Property
        Private _valueTable As GlobalServerCalls.EIDCodeValueTable
        Public Property ValueTable() As GlobalServerCalls.EIDCodeValueTable
            Get
                Return _valueTable
            End Get
            Set(ByVal value As GlobalServerCalls.EIDCodeValueTable)
                ' Setting a value table also copies its values into the rows at once;
                ' RenderEIDTable depends on this before it reads DisplayVal.
                _valueTable = value
                UpdateEIDCodeValues()
            End Set
        End Property

        ''' <summary>
        ''' Blanks the code on each row so that it reads as unassigned. The loop stops at the first
        ''' row with no code value object, and rows after it keep their codes.
        ''' </summary>
        Public Sub ClearEIDCodeValues()
            On Error Resume Next
            If RowCount <= 0 Then Exit Sub
            For Each row As EIDRow In Rows
                If row.CurrEIDCodeValue Is Nothing Then Exit Sub
                row.CurrEIDCodeValue.EIDCode = Nothing

            Next
        End Sub

        ''' <summary>
        ''' Clears first so that IDs missing from the new table do not keep the previous employee's
        ''' codes. Only IDs the table recognises get its code value object, which replaces the row's
        ''' own.
        ''' </summary>
        Private Sub UpdateEIDCodeValues()
            Me.ClearEIDCodeValues()
            If RowCount <= 0 OrElse ValueTable Is Nothing OrElse ValueTable.Count <= 0 Then Exit Sub

            For Each row As EIDRow In Rows
                If Not ValueTable.IsIDValid(row.ID) Then
                    Continue For
                End If
                row.CurrEIDCodeValue = ValueTable.Item(row.ID)
            Next
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies only the references, so the clone and the original share the same
        ''' Rows array and value table.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone
        End Function
    End Class


#End Region

End Class
