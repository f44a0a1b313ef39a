Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class frmBaseForm
	Implements TELTANORSystem.TELTANORNetBase.IDataForm
	Implements IEmployeeStatusContainer

    Protected _MyMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
    Protected _MyID As String
    Protected _Header As String 'THIS header MUST be identical to the node text or the Next and previous record methods will not work
    Protected _IsDirty As Boolean
    Protected _HatchColor As Color
    Protected _CurrentEmployee As Employee
    Protected _IsLinked As Boolean
    Protected _CloseCaller As Object
    Protected _CloseCancelled As Boolean
    Protected _ClosedBySpeedLinkTray As Boolean
    Protected _DontRevertDates As Boolean
    Protected _IsCachedMode As Boolean

    'navigation vars
    Protected _CallingNode As LinkNode

    'status strip variabbles
	Protected _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager

    'dynamic toolbars
    Protected tslEmployee As System.Windows.Forms.ToolStripStatusLabel
    Protected _TimerTime As Integer = 3500
    Protected _IsSaved As Boolean
    Private _willListenForChanges As Boolean = False
    Private _ChildForm As TELTANORSystem.TELTANORNetBase.IDataForm

    'ALL COMPONENG BELONG TO PARENT FORM.
    Private _FormControlsDictionary As Dictionary(Of String, System.ComponentModel.IComponent) = New Dictionary(Of String, System.ComponentModel.IComponent)

    'ALL DerivedForm belongs to the contained child form
    Private _DerivedForm As frmBaseForm
    Protected _FormIsLoaded As Boolean

    Public Event DataFormClosed As TELTANORSystem.TELTANORNetBase.IDataForm.DataFormClosedEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataFormClosed
    Public Event DataFormShown As TELTANORSystem.TELTANORNetBase.IDataForm.DataFormShownEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataFormShown
    Public Event DataObjectChanged As TELTANORSystem.TELTANORNetBase.IDataForm.DataObjectChangedEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataObjectChanged

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
    End Sub

    Public Sub New(ByVal pCallingNode As LinkNode, ByVal emp As Employee, ByVal pHeader As String, ByVal mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
        Me.New()

        ' clear dates because ranges were unreliable.
        modGlobal.ClearDates(Me)
        Me.Header = pHeader
        Me._MyMode = mode
        Me.setUpStatusStrips()
        Me._CurrentEmployee = emp
        Me.HatchColor = System.Drawing.Color.SkyBlue
        Me._CallingNode = pCallingNode
        'to kill progress bar for standalone forms
        Employee.SuppressProgressForEmpData = True
    End Sub
    Public Sub New(ByVal pCallingNode As LinkNode, ByVal emp As Employee, ByVal pHeader As String, ByVal pHatchColor As Color, ByVal mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
        Me.New(pCallingNode, emp, pHeader, mode)
        Me.HatchColor = pHatchColor

    End Sub
    ''' <summary>
    ''' Overrides should call the MyBase call first
    ''' </summary>
    ''' <remarks></remarks>
    Protected Shared _InstanceCount As Integer = 0
    Protected Sub RaiseDataShown()
        'increment _instancecount
        _InstanceCount += 1

        'Raise the datashown event here
        RaiseEvent DataFormShown(_DerivedForm, _DerivedForm._CurrentEmployee, _DerivedForm.Header)
    End Sub
    ''' <summary>
    ''' overrides should call the mybase call first
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub frmBaseForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Raise the dataformclosed event here
        If _DerivedForm IsNot Nothing Then
            RaiseEvent DataFormClosed(_DerivedForm, _DerivedForm.CurrentDataObject, _DerivedForm.Header)
        End If
    End Sub

    'Added for Master Details and other table driven screens
    Protected Overridable Sub GetFormData()
    End Sub
#Region " Form Functionality "
    Protected Sub setStandardGridFormat(ByRef dGrid As TELTANORSystem.GUI.Controls.TELTANORGridNET, _
                                        ByVal ArrayDates() As Integer, _
                                        ByVal ArrayTextNoneEqualLen() As Integer, _
                                        ByVal ArrayTextEqualLen() As Integer, _
                                        ByVal ArrayCurrency() As Integer, _
                                        ByVal ArrayInvisible() As Integer, _
                                        ByVal DictDisplayIndexGridSettings As Dictionary(Of Integer, Integer), _
                                        ByVal DictWidthGridSettings As Dictionary(Of Integer, Integer), _
                                        ByVal DictVisibleGridSettings As Dictionary(Of Integer, Boolean))
    End Sub
    Protected Sub AddComponent(ByVal sName As String, ByVal c As System.ComponentModel.Component)
        If sName.Length > 3 Then
            Dim sForm As String = sName.Substring(0, 3)
            Select Case sForm
                Case "frm"
                    _DerivedForm = c
            End Select
        End If

        If Not _FormControlsDictionary.ContainsKey(sName) Then
            If TypeOf (c) Is ToolStripButton Then
                Dim tsb As ToolStripButton = DirectCast(c, ToolStripButton)
                'The current master is the selected handler
                Select Case sName
                    Case "tsbAdd"
                        tsb.Text = "Add"
                        tsb.ToolTipText = "Add Record [Ctrl + F6]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
                    Case "tsbSave"
                        AddHandler tsb.Click, AddressOf tsbSave_Click
                        tsb.ToolTipText = "Save [F9]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
                    Case "tsbSaveClose"
                        AddHandler tsb.Click, AddressOf tsbSaveClose_Click
                        tsb.ToolTipText = "Save and Close [Ctrl + F9]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap
                    Case "tsbClose"
                        AddHandler tsb.Click, AddressOf tsbClose_Click
                        tsb.ToolTipText = "Close [F12]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
                        'navigation
                    Case "tsbFirst"
                        AddHandler tsb.Click, AddressOf tsbFirst_Click
                        tsb.ToolTipText = "First employee [Shift + F5]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
                    Case "tsbPrevious"
                        AddHandler tsb.Click, AddressOf tsbPrevious_Click
                        tsb.ToolTipText = "Previous employee [F5]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
                    Case "tsbNext"
                        AddHandler tsb.Click, AddressOf tsbNext_Click
                        tsb.ToolTipText = "Next employee [F6]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
                    Case "tsbLast"
                        AddHandler tsb.Click, AddressOf tsbLast_Click
                        tsb.ToolTipText = "Last employee [Shift + F6]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

                    Case "tsbPrintForm"
                        AddHandler tsb.Click, AddressOf tsbPrintForm_Click
                        tsb.ToolTipText = "Print this Form [F11]"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

                    Case "tsddOtherEmps"
                        tsb.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSSSS24").ToBitmap
                End Select
            ElseIf TypeOf (c) Is ToolStripMenuItem Then
                Dim tsm As ToolStripMenuItem = DirectCast(c, ToolStripMenuItem)
                'The current master is the selected handler
                Select Case sName
                    Case "tsmSave"
                        AddHandler tsm.Click, AddressOf tsbSave_Click
                    Case "tsmSaveClose"
                        AddHandler tsm.Click, AddressOf tsbSaveClose_Click
                    Case "tsmClose"
                        AddHandler tsm.Click, AddressOf tsbClose_Click

                    Case "tsmFirst"
                        AddHandler tsm.Click, AddressOf tsbFirst_Click
                    Case "tsmPrevious"
                        AddHandler tsm.Click, AddressOf tsbPrevious_Click
                    Case "tsmNext"
                        AddHandler tsm.Click, AddressOf tsbNext_Click
                    Case "tsmLast"
                        AddHandler tsm.Click, AddressOf tsbLast_Click

                    Case "tsmPrintForm"
                        AddHandler tsm.Click, AddressOf tsbPrintForm_Click

                    Case "tsmShowThis"
                        AddHandler tsm.Click, AddressOf tsmShowThis_Click
                    Case "tsmShowOthers"
                        AddHandler tsm.Click, AddressOf tsmShowOthers_Click
                    Case "tsmCloseEmpThis"
                        AddHandler tsm.Click, AddressOf tsmCloseEmpThis_Click
                    Case "tsmCloseEmpOthers"
                        AddHandler tsm.Click, AddressOf tsmCloseEmpOthers_Click

                    Case "tsmMinimizeThis"
                        AddHandler tsm.Click, AddressOf tsmMinimizeThis_Click
                    Case "tsmMinimizeOthers"
                        AddHandler tsm.Click, AddressOf tsmMinimizeOthers_Click
                End Select
            ElseIf TypeOf (c) Is ToolStripSplitButton Then
                'The current master is the selected handler
            ElseIf TypeOf (c) Is ToolStripDropDownButton Then
                Dim tsdd As ToolStripDropDownButton = DirectCast(c, ToolStripDropDownButton)
                'The current master is the selected handler
                Select Case sName
                    Case "tsddOtherEmps"
                        tsdd.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSSSS24").ToBitmap
                End Select
            End If
            'add and overwrite anyway
            _FormControlsDictionary(sName) = c
        End If
    End Sub
    Protected Sub LoadFormDimensions(ByVal X As String, ByVal Y As String, ByVal Width As String, ByVal Height As String)

        'make sure that the screen is not off the desktop
        Try
            Dim nX, nY As Integer
            nX = CInt(X)
            nY = CInt(Y)
            Me.Location = New Point(nX, nY)
        Catch ex As Exception
            Me.Location = New Point(0, 0)
        End Try

        Try
            Dim NewWidth, NewHeight As Integer
            NewWidth = CInt(Width)
            NewHeight = CInt(Height)
            Me.Width = NewWidth
            Me.Height = NewHeight
        Catch ex As Exception
            'use defaults set in studio
        End Try

        'validate resulting size and dimension so that form always shows up on the desktop under VOX application pools
        TELTANORSystem.TELTANORNetBase.CoreRoutines.ValidateFormSizing(Me, 585, 366, 0, 0, -1, -1, -1, -1)
    End Sub
    'OUR FORMS PARTICIPATE IN GETTING DISPLAY FOR MESSAGES
    Protected Sub DisplayStatus(ByVal msg As String)
        tslStatus.Text = msg
        tmMain.Interval = _TimerTime
        tmMain.Enabled = True
    End Sub
    Friend Overloads Sub ShowEmployee()
        If _CurrentEmployee IsNot Nothing Then
            ShowEmployee(_CurrentEmployee)
        End If
    End Sub
    Friend Overloads Sub ShowEmployee(ByVal emp As Employee)
        'Although the base form shows the employee name in the status bar, the derived forms show the emp photo, so
        ' anytime the newly selected emp is set, the derived class will have teh removal of emp pic from the datasource
        'when this class show employee is called.  but if the dir class fails to do this, the old empp data might stick
        'around in the new windows control collection.

        'This is a problem because setting of the datasource is not reliable when retateting previously removedf bindings
        'This is especially true for the USPs screen.  We get an exception every time only for the usps screen for some
        'odd reason. It doesnt matter whether we set the ds with or without currentchanged, ot the datainspector, this
        'problem keeps happening with the same exact message. YOU CANNOT ADD bindings to a control as long as THE control.datasourc is set
        'you will see the message... 1) see if there are any old bindings in the controls and take those offline right away
        'or 2) how do i add bindings while teh controls datasource is set - SAME MSG occurs anyway.
        DisplayStatus(Nothing)
        If emp Is Nothing Then
            Return
        End If

        'Refresh or uptate the status bar
        tslEmployee.Text = getDisplayedName(emp)
        tslEmployee.Invalidate()

        'Show Enable / Disable when loading / hiding records
        Me.Enabled = False

        On Error Resume Next
        SetVisibleComponent("tsbAudit", False)
        _DontRevertDates = True
        _willListenForChanges = False
        _IsDirty = False
        If _MyMode <> TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DF_MODE_LINK Then
            'derived classes must remove their child controls
            'derived classes must also set their current datasource to nothing
            'the datasource setting must be in the derived class because they have to remove all resources from the derived class

            'enable the form controls
            Me.Enabled = True
            _DontRevertDates = False

            _willListenForChanges = True

        Else
            'enable the form controls
            Me.Enabled = True

            _DontRevertDates = False

            _willListenForChanges = True

            'remains empty in link mode
            _SSManager.UpperStatusStrip.BringToFront()

            'Dock the status strip
            ssStatus.Dock = DockStyle.Top
            ssStatus.BringToFront()
        End If

    End Sub

    Protected Sub setUpStatusStrips()
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)

        _SSManager.SetUpStatusStrips(True, True, True, False, True, True, True, True, True, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.QSSSS_BLUE, Me.Mode)

        'dynamic employee panel
        tslEmployee = _SSManager.MessagePanel
        AddHandler tslEmployee.Paint, AddressOf PaintMessagePanel

    End Sub
    ''' <summary>
    ''' Some derived forms handle their own nav buttons and others like Audit history DO NOT
    ''' </summary>
    ''' <param name="disable"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub EnableDisableEmployeeNavigation(ByVal disable As Boolean)
    End Sub
    Protected Overridable Sub SetFormMode(ByVal formMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
        'use the collected component collection to set the enable states of form controls
        If _FormControlsDictionary.ContainsKey("grp1") Then

            If formMode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DF_MODE_LINK Then
                'disable everything
                SetEnableComponent("tsmSave", False)
                SetEnableComponent("tsmSaveClose", False)
                SetEnableComponent("tsbSave", False)
                SetEnableComponent("tsbSaveClose", False)
                SetEnableComponent("tsbAdd", False)
            Else
                'enable everything here because add, delete and save rules only apply in derived classes
                SetEnableComponent("tsmSave", True)
                SetEnableComponent("tsmSaveClose", True)
                SetEnableComponent("tsbSave", True)
                SetEnableComponent("tsbSaveClose", True)
                SetEnableComponent("tsbAdd", True)


                If formMode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DF_MODE_READONLY Then
                    'now disable all save and add buttons
                    SetEnableComponent("tsmSave", False)
                    SetEnableComponent("tsbSave", False)
                    SetEnableComponent("tsmSaveClose", False)
                    SetEnableComponent("tsbSaveClose", False)
                    SetEnableComponent("tsbAdd", False)

                End If
            End If
        End If

    End Sub

#End Region
    Private Sub frmBaseForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'in case this wasnt set explicitly by the application
        Me.Activate()
        _FormIsLoaded = True
    End Sub
    Protected Overridable Sub tsbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'the primary purpose of these methods is to check to see if we MUST continue
        'BEFORE every other form handles save, so that reentrancy in search modes DOESNT HAPPEN 
        'BECAUSE we check to see if we MUST Continue, if not then GetData is not called
        SaveData(Nothing)
        'the derived forms scountrparts first check to see if a save is ahppening, if so they validate data, then if passsed they save
    End Sub

    Protected Overridable Sub tsbSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If _IsDirty Then
            SaveData(Nothing)
            If _IsSaved = False Then
                Return
            End If
        End If
        Close()

    End Sub

    Private Sub tsbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub tsbFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowFirstEmployee()
    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowPreviousEmployee()
    End Sub

    Private Sub tsbNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowNextEmployee()
    End Sub

    Private Sub tsbLast_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowLastEmployee()
    End Sub

    Private Sub tsbPrintForm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintForm()
    End Sub

    Private Sub RearrangeAllScreensToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EmployeeLoader.RearrangeDataForms()
    End Sub

    Private Sub tsmShowThis_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EmployeeLoader.ShowAllDataFormsForEmployee(_CurrentEmployee)
    End Sub

    Private Sub tsmShowOthers_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EmployeeLoader.ShowAllDataFormsForOtherEmployees(_CurrentEmployee)
    End Sub

    Private Sub tsmCloseEmpThis_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EmployeeLoader.CloseAllDataFormsForEmployee(_CurrentEmployee)
    End Sub

    Private Sub tsmCloseEmpOthers_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EmployeeLoader.CloseAllDataFormsForOtherEmployees(_CurrentEmployee)
    End Sub
    Private Sub tsmMinimizeThis_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EmployeeLoader.MinimizeAllDataFormsForEmployee(_CurrentEmployee)
    End Sub

    Private Sub tsmMinimizeOthers_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EmployeeLoader.MinimizeAllDataFormsForOtherEmployees(_CurrentEmployee)
    End Sub

    Private Sub frmBaseForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CloseRecord(Nothing) Then
            e.Cancel = True
        End If
    End Sub
    Private Sub PrintForm()
        TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub SetTextComponent(ByVal sName As String, ByVal sText As String)
        If _FormControlsDictionary.ContainsKey(sName) Then
            Select Case sName
                Case "tsbAudit"
                    Dim TSC As ToolStripSplitButton = TryCast(_FormControlsDictionary(sName), ToolStripSplitButton)
                    If TSC IsNot Nothing Then
                        TSC.Text = sText
                    End If
            End Select
        End If
    End Sub
    Private Sub SetVisibleComponent(ByVal sName As String, ByVal bVisible As Boolean)
        If _FormControlsDictionary.ContainsKey(sName) Then
            Dim cName As String = sName.Substring(0, 3)
            Select Case cName
                Case "tsb"
                    Dim TSC As ToolStripSplitButton = TryCast(_FormControlsDictionary(sName), ToolStripSplitButton)
                    TSC.Visible = bVisible
                Case Else
                    Dim MC As Control = TryCast(_FormControlsDictionary(sName), Control)
                    MC.Visible = bVisible
            End Select

        End If
    End Sub
    Private Sub SetEnableComponent(ByVal sName As String, ByVal bEnable As Boolean)
        Try
            If _FormControlsDictionary.ContainsKey(sName) Then
                Dim cName As String = sName.Substring(0, 3)
                If cName = "tsm" Then
                    Dim TMI As ToolStripMenuItem = TryCast(_FormControlsDictionary(sName), ToolStripMenuItem)
                    If TMI Is Nothing Then Exit Sub
                    TMI.Enabled = bEnable
                Else
                    Dim TSI As ToolStripItem = TryCast(_FormControlsDictionary(sName), ToolStripItem)
                    If TSI IsNot Nothing Then
                        TSI.Enabled = bEnable
                        Exit Sub
                    End If
                    Dim MC As Control = TryCast(_FormControlsDictionary(sName), Control)
                    If MC Is Nothing Then Exit Sub
                    MC.Enabled = bEnable
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Function GetTerminationString(ByVal theEmp As Employee) As String
        Dim sb As New System.Text.StringBuilder
        If theEmp.TerminationDate <> CDate("1/1/0001") Then
            With sb
                .Append("Terminated: ")
                .Append(theEmp.TerminationDate.ToShortDateString)
            End With
        End If
        Return sb.ToString
    End Function
    Private Function getDisplayedName(ByVal emp As Employee) As String
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
        sb.Append(Trim(emp.LastName))
        sb.Append(",")
        sb.Append(Space(1))
        sb.Append(Trim(emp.FirstName))
        If Trim(emp.MiddleInitial) <> "" Then
            sb.Append(Space(1))
            sb.Append(Trim(emp.MiddleInitial))
        End If
        Return sb.ToString
    End Function
    Protected Overridable Sub PaintMessagePanel(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Try
            If (CurrentEmployee Is Nothing) Then
                Return
            End If


            modGlobal.PaintMessagePanel(sender, e, CurrentEmployee, Me.HatchColor, Me.Mode, tslEmployee)
        Catch ex As Exception

        End Try
    End Sub
    Protected Overridable Sub ShowFirstEmployee()
        Dim p As Integer = -1

        'disable your controls
        Me.Enabled = False

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            'you MUST get the position from the actual array NOT the cursored HR OBJECT
            'because we had to remove finding positions from TBFEMP records
            Try
                p = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception
            End Try
            If p < 0 Then
                'an error has occured in this situation
                Me.Enabled = True
                Exit Sub
            ElseIf p = 0 Then
                'we are already here so don't refresh again
                Me.Enabled = True
                Exit Sub
            End If
        Else
            'reenable your controls
            Me.Enabled = True
            Exit Sub
        End If

        If Me.Mode <> DATA_FORM_MODE.DF_MODE_READONLY AndAlso _IsDirty Then
            Dim di As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If di = Windows.Forms.DialogResult.Yes Then
                SaveData(Nothing)
                If _IsSaved = False Then
                    ' obviously validation fails
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf di = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If
        End If

        Me.DisplayData(EmployeeLoader.GetFirstEmployee(Me))

        'renable your controls
        Me.Enabled = True
        Exit Sub
    End Sub
    Protected Overridable Sub ShowPreviousEmployee()
        If Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DF_MODE_LINK Then
            Exit Sub
        End If

        Dim p As Integer = -1

        'disable your controls
        Me.Enabled = False

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            'you MUST get the position from the actual array NOT the cursored HR OBJECT
            'because we had to remove finding positions from TBFEMP records
            Try
                p = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception
            End Try
            If p < 0 Then
                'an error has occured in this situation
                Me.Enabled = True
                Exit Sub
            ElseIf p = 0 Then
                'at the beginning
                Me.Enabled = True
                Exit Sub
            End If
        Else
            'reenable your controls
            Me.Enabled = True
            Exit Sub
        End If

        If Me.Mode <> DATA_FORM_MODE.DF_MODE_READONLY AndAlso _IsDirty Then
            Dim di As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If di = Windows.Forms.DialogResult.Yes Then
                SaveData(Nothing)
                If _IsSaved = False Then
                    ' obviously validation fails
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf di = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If
        End If

        Me.DisplayData(EmployeeLoader.GetPreviousEmployee(Me))

        'renable your controls
        Me.Enabled = True
        Exit Sub
    End Sub
    Protected Overridable Sub ShowLastEmployee()
        If Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DF_MODE_LINK Then
            Exit Sub
        End If

        Dim p As Integer = -1

        'disable your controls
        Me.Enabled = False

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            'you MUST get the position from the actual array NOT the cursored HR OBJECT
            'because we had to remove finding positions from TBFEMP records
            Try
                p = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception
            End Try
            If p < 0 Then
                'an error has occured in this situation
                Me.Enabled = True
                Exit Sub
            ElseIf p >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                'you are already at the last record
                Me.Enabled = True
                Exit Sub
            End If
        Else
            'reenable your controls
            Me.Enabled = True
            Exit Sub
        End If


        If Me.Mode <> DATA_FORM_MODE.DF_MODE_READONLY AndAlso _IsDirty Then
            Dim di As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If di = Windows.Forms.DialogResult.Yes Then
                SaveData(Nothing)
                If _IsSaved = False Then
                    ' obviously validation fails
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf di = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If
        End If

        Me.DisplayData(EmployeeLoader.GetLastEmployee(Me))

        'renable your controls
        Me.Enabled = True
        Exit Sub
    End Sub
    Protected Overridable Sub ShowNextEmployee()
        If Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DF_MODE_LINK Then
            Exit Sub
        End If

        Dim p As Integer = -1

        'disable your controls
        Me.Enabled = False

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            'you MUST get the position from the actual array NOT the cursored HR OBJECT
            'because we had to remove finding positions from TBFEMP records
            Try
                p = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception
            End Try
            If p < 0 Then
                'an error has occured in this situation
                Me.Enabled = True
                Exit Sub
            ElseIf p >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                'you are already at the last record
                Me.Enabled = True
                Exit Sub
            End If
        Else
            'reenable your controls
            Me.Enabled = True
            Exit Sub
        End If

        If Me.Mode <> DATA_FORM_MODE.DF_MODE_READONLY AndAlso _IsDirty Then
            Dim di As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If di = Windows.Forms.DialogResult.Yes Then
                SaveData(Nothing)
                If _IsSaved = False Then
                    ' obviously validation fails
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf di = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If
        End If

        Me.DisplayData(EmployeeLoader.GetNextEmployee(Me))

        'renable your controls
        Me.Enabled = True
        Exit Sub
    End Sub
    Protected Overridable Sub SaveSettings()

    End Sub
    'For Audit History Form
    ''' <summary>
    ''' Called when a form is about to close. Not Used yet..
    ''' If no longer used, needs to be removed and reorganized.  was a base class template before
    ''' </summary>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Overridable Function CloseRecord(Optional ByVal data As Object = Nothing) As Boolean
        _CloseCancelled = False
        If Me.IsDirty Then
            Dim di As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If di = Windows.Forms.DialogResult.Cancel Then
                _CloseCancelled = True
                Return _CloseCancelled
            ElseIf di = Windows.Forms.DialogResult.Yes Then
                ' obviously validation guards from a bad save
                SaveData(data)
                If _IsSaved = False Then
                    _CloseCancelled = True
                    Return _CloseCancelled
                End If
            Else
                'resetting the is dirty flag becuase all changes RemainingDataIsAutosaved except for HRS with UpdateTerminated Checkbox which auto saves to server
                Me.ResetDirtyFlag()
                'Saving is not necessary but setting it as saved enables the fast Nav feature that closes form by the foreign form
                _IsSaved = True
            End If

        End If
        'Specific Cleanup / Save settings AFTER helping user make the right decision to save.
        SaveSettings()
        _InstanceCount -= 1
    End Function

    Public Overridable Property CurrentEmployee() As Employee
        Get
            Return _CurrentEmployee
        End Get
        Set(ByVal Value As Employee)
            _CurrentEmployee = Value
        End Set
    End Property

    ''' <summary>
    ''' To set the controls to LINK mode... regardless of whether or not they are linked, dirty and are beign managed by te WM
    ''' </summary>
    ''' <remarks>
    ''' 
    ''' DURING linking
    ''' CONDITION A) LINKED AND NOT DIRTY
    ''' if a form is linked and not dirty then it should be allowed to close off.  It might be coming out of dirty link state
    ''' or delete event has happend, or i have chosen not to save after i cancel the close
    ''' all these will force a reversion to link mode without setting dirty text and enforcing data changes.
    ''' CONDITION B) LINKED AND DIRTY
    ''' if the user has made changes to data and has chosen not to save out completely, then those changes are reneterd in dirty link state.
    ''' 
    ''' </remarks>
    Public Overridable Property IsLinked() As Boolean
        Get
            Return _IsLinked
        End Get
        Set(ByVal Value As Boolean)
            _IsLinked = Value

            'just disable the navigation controls
            EnableDisableEmployeeNavigation(Value)
        End Set
    End Property
    Public Overridable Property Mode() As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE Implements TELTANORSystem.TELTANORNetBase.IDataForm.Mode
        Get
            Return _MyMode
        End Get
        Set(ByVal Value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
            _MyMode = Value
            If Not (Value = DATA_FORM_MODE.DF_MODE_LINK) Then
                'just to make sure we distinguish between link mode and regular mode which is exclusively used for the audit history form
                _IsCachedMode = False
            End If

            SetFormMode(Value)
        End Set
    End Property

    Public Overridable ReadOnly Property CloseCancelled() As Boolean Implements TELTANORSystem.TELTANORNetBase.IDataForm.CloseCancelled
        Get
            Return _CloseCancelled
        End Get
    End Property

    Public Overridable ReadOnly Property ClosedBySpeedLinkTray() As Boolean
        Get
            Return _ClosedBySpeedLinkTray
        End Get
    End Property

    Public Overridable Sub CloseForm(ByVal caller As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.CloseForm
        _CloseCaller = caller
        Me.Close()
    End Sub

    Public Overridable Property CurrentDataObject() As Object Implements TELTANORSystem.TELTANORNetBase.IDataForm.CurrentDataObject
        Get
            Return _CurrentEmployee
        End Get
        Set(ByVal Value As Object)
            _CurrentEmployee = CType(Value, Employee)
        End Set
    End Property

    Public Overridable Sub DeleteData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.DeleteData
    End Sub

    Public Overridable Sub DisplayData() Implements TELTANORSystem.TELTANORNetBase.IDataForm.DisplayData
        ShowEmployee()
    End Sub
    Public Overridable Sub DisplayData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.DisplayData
        'the display routine must never GET DATA AND SET CONTROL PROPERTIES IN THE forms code, ( which defeates the purpose of teh base and derived classes )therefore, 
        'the goal is set the EARLY Binding module to say whether the presentaiton laywer piece is binding to the model
        'if we call getdata here, we are making sure that he datasourcec holds a teh latest object in the cache
        'not just what was related to the employee.
        If Me.Mode <> DATA_FORM_MODE.DF_MODE_LINK Then
            GetData(data)
        End If

        ShowEmployee(_CurrentEmployee)
        Me.Activate()
    End Sub
    Public Overridable Sub GetData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.GetData
        Dim emp As Employee = TryCast(data, Employee)
        If emp IsNot Nothing Then
            _CurrentEmployee.KeyCommentsString = Employee.GetEmployeeKeyComments(EntryPoint._MySocketProxy, emp.DI0SSNKey)
            _MyID = emp.DI0SSNKey & Me.Header & Me.Mode.ToString
            GetFormData()
        End If

    End Sub
    Public Overridable ReadOnly Property otherObsjDD() As ToolStripDropDownButton Implements TELTANORSystem.TELTANORNetBase.IDataForm.otherObsjDD
        Get
            If _FormControlsDictionary.ContainsKey("tsddOtherEmps") _
                    AndAlso TypeOf _FormControlsDictionary("tsddOtherEmps") Is ToolStripDropDownButton Then
                Return CType(_FormControlsDictionary("tsddOtherEmps"), ToolStripDropDownButton)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public Overridable ReadOnly Property switchToTSM() As ToolStripMenuItem Implements TELTANORSystem.TELTANORNetBase.IDataForm.switchToTSM
        Get
            If _FormControlsDictionary.ContainsKey("tsmJumpTo") _
                    AndAlso TypeOf _FormControlsDictionary("tsmJumpTo") Is ToolStripMenuItem Then
                Return CType(_FormControlsDictionary("tsmJumpTo"), ToolStripMenuItem)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public Overridable Sub ResetDirtyFlag() Implements TELTANORSystem.TELTANORNetBase.IDataForm.ResetDirtyFlag
        _IsDirty = False
    End Sub
    ''' <summary>
    ''' DONT SAVE DATA HERE... use ValidateDataAndSave instead in the derived forms
    ''' </summary>
    ''' <param name="data"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SaveData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.SaveData
    End Sub

    Public Overridable Sub ShowForm(ByVal caller As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.ShowForm
        Me.Show()
    End Sub
    Public Overridable Sub ValidateData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.ValidateData
        RemoveHandler Me.FormClosed, AddressOf frmBaseForm_FormClosed
        AddHandler Me.FormClosed, AddressOf frmBaseForm_FormClosed

    End Sub
    'you can access this timer yourself if you want to reset the timer time and status message like when the emp is terminated in budget read only mode
    Private Sub tmMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmMain.Tick
        tmMain.Enabled = False
        tslStatus.Text = ""
    End Sub
#Region " Property Event List"

    Public Overridable ReadOnly Property EmployeeStatusStripLabel() As System.Windows.Forms.ToolStripStatusLabel Implements IEmployeeStatusContainer.EmployeeStatusStripLabel
        Get
            Return tslEmployee
        End Get
    End Property
    Public Overridable Property WillListenForChanges() As Boolean Implements IEmployeeStatusContainer.WillListenForChanges
        Get
            Return _willListenForChanges
        End Get
        Set(ByVal value As Boolean)
            _willListenForChanges = value
        End Set
    End Property
    Public Overridable Property ID() As String Implements TELTANORSystem.TELTANORNetBase.IDataForm.ID
        Get
            Try
                Return String.Concat(Me._CurrentEmployee.DI0SSNKey, Me.Header, Me.Mode.ToString)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As String)
            _MyID = Value
        End Set
    End Property
    Public Overridable Property Header() As String Implements TELTANORSystem.TELTANORNetBase.IDataForm.Header
        Get
            'use derived class version when setting header becuase duplicate loads can occur from content controls 
            'setting the header when the controlls add repoistory is CLONED

            If _DerivedForm IsNot Nothing Then
                'so that refresh doesnt rest the header to Null if it isnt ready
                _Header = _DerivedForm._Header
            End If
            Return _Header
        End Get
        Set(ByVal Value As String)
            'use base class version when setting header because duplicate loads can occur from content controls 
            'setting the header when the controlls add repoistory is CLONED

            _Header = Value
            If _DerivedForm IsNot Nothing Then
                _DerivedForm._Header = _Header
            End If

        End Set
    End Property

    Public Overridable Property HatchColor() As Drawing.Color Implements TELTANORSystem.TELTANORNetBase.IDataForm.HatchColor
        Get
            Return Me._HatchColor
        End Get
        Set(ByVal Value As Drawing.Color)
            Me._HatchColor = Value
        End Set
    End Property
    Public Overridable ReadOnly Property IsDirty() As Boolean Implements TELTANORSystem.TELTANORNetBase.IDataForm.IsDirty
        Get
            Return _IsDirty
        End Get
    End Property
#End Region
End Class
