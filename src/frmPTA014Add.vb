' Lets a user choose an employee and add them to an absence batch. The chosen employee is kept in
' _CurrEmp and can be set three ways: by the lookup button, by pressing Enter in txtID, or when
' txtID is validated after an edit. Each way also shows the employee's name and leave group. The
' caller must set FormNumber, BatchNumber and SiteNumber before saving, and ScreenTitle before the
' form loads. Saving first checks that txtID still matches _CurrEmp, then passes one record to
' PTA014Manager.AddEmployee and closes the form on success. Messages go through the status strip
' manager that Load creates.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Public Class frmPTA014Add

#Region " Member Variables "

    Private _SSManager As TELTANORStatusStripManager

    ''' <summary>
    ''' Holds the employee most recently resolved by a lookup; SaveData uses it only while its
    ''' ExternalRefNumber still equals txtID.Text.
    ''' </summary>
    Private _CurrEmp As Employee
    Private _InitialLoad As Boolean

#End Region

#Region " Properties "

    Public Property InitialLoad() As Boolean
        Get
            Return _InitialLoad
        End Get
        Set(ByVal value As Boolean)
            _InitialLoad = value
        End Set
    End Property

    Public Property ScreenTitle As String
    Public Property FormNumber As String
    Public Property BatchNumber As String
    Public Property SiteNumber As String

#End Region

#Region " Form Functions "

    Private Sub frmPTA014Add_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs first because it creates _SSManager, which DisplayMsg needs, and builds the caption
        ' from ScreenTitle.
        SetUpStatusStrips()
        SetupIcons()
        LoadFormDimensions()
        txtID.Text = ""
        lblEmployeeName.Text = ""
        lblLG.Text = ""
        Me.InitialLoad = False
    End Sub

    Private Sub frmPTA014Add_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Failures while saving the window position are ignored so they never stop the form
            ' from closing.
            SaveSettings()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmPTA014Add_Keypreview(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Any keystroke clears the status message, so an old error does not stay on screen while
        ' the user types.
        Call DisplayMsg("")
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub btnLookupEmp_Click(sender As System.Object, e As System.EventArgs) Handles btnLookupEmp.Click

        ' On success the text box and labels are rewritten from the found record, so txtID matches
        ' _CurrEmp and ValidData will pass.
        Dim foundEmp As Employee = Employee.GetEmployeeByID(Me, e)

        If Not foundEmp Is Nothing Then
            _CurrEmp = foundEmp
            txtID.Text = _CurrEmp.ExternalRefNumber
            lblEmployeeName.Text = Employee.getDisplayedName(_CurrEmp)
            lblLG.Text = "LG: " & _CurrEmp.LeaveGroup

        End If

    End Sub

    Private Sub txtID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtID.KeyDown
        If e.KeyCode = Keys.Return Then
            ' Searches again only when nothing is loaded yet or the typed ID differs; pressing
            ' Enter on the current employee's ID does nothing.
            If _CurrEmp Is Nothing OrElse txtID.Text <> _CurrEmp.ExternalRefNumber Then
                ' When no employee matches, _CurrEmp is left as Nothing, so ValidData rejects a
                ' save until a lookup succeeds.
                _CurrEmp = Employee.GetEmployeeFromID(txtID.Text)
                If Not _CurrEmp Is Nothing Then
                    txtID.Text = _CurrEmp.ExternalRefNumber
                    lblEmployeeName.Text = Employee.getDisplayedName(_CurrEmp)
                    lblLG.Text = "LG: " & _CurrEmp.LeaveGroup
                End If

            End If
        End If

    End Sub

    Private Sub txtID_Validated(sender As Object, e As EventArgs) Handles txtID.Validated
        ' Runs only after an employee was loaded and the ID was then edited. For example, if
        ' "1234" was loaded and the text is now "12345", the button's lookup runs again; if it
        ' finds nothing, the mismatch stays and saving is refused.
        If Not _CurrEmp Is Nothing AndAlso txtID.Text <> _CurrEmp.ExternalRefNumber Then
            Dim foundEmp As Employee = Employee.GetEmployeeByID(Me, e)
            If Not foundEmp Is Nothing Then
                _CurrEmp = foundEmp
                txtID.Text = _CurrEmp.ExternalRefNumber
                lblEmployeeName.Text = Employee.getDisplayedName(_CurrEmp)
                lblLG.Text = "LG: " & _CurrEmp.LeaveGroup
            End If
        End If

    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click, tsbClose.Click

        ' The wait cursor acts as a busy flag, so a second click while a handler is running is
        ' ignored; the same check guards print and save.
        If Me.Cursor <> Cursors.WaitCursor Then

            Try
                Me.Cursor = Cursors.WaitCursor

                ' Closing raises FormClosing, which saves the form's settings.
                Me.Close()

            Catch ex As Exception
                ' since we are going down this path... just exit
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End If

    End Sub

    Private Sub mnuPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintScreen.Click, tsbPrintScreen.Click

        If Me.Cursor <> Cursors.WaitCursor Then

            Try
                Me.Cursor = Cursors.WaitCursor

                ' Now print the screen... 
                TELTANORFormPrinter.PrintForm(Me, True, True)

            Catch ex As Exception
                ' don't worry about it if it fails
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End If

    End Sub

    Private Sub mnuSave_Click(sender As Object, e As EventArgs) Handles mnuSave.Click, tsbSave.Click
        If Me.Cursor <> Cursors.WaitCursor Then
            Try

                Me.Cursor = Cursors.WaitCursor
                ' The form closes only when the add succeeds; on failure it stays open with the
                ' error shown in the status strip.
                If SaveData() Then
                    Me.Close()
                End If
            Catch ex As Exception
                ' can ignore
            Finally

                Me.Cursor = Cursors.Default

            End Try

        End If
    End Sub

#End Region

#Region " Private Methods "

    Private Sub SetupIcons()

        ' Each toolbar button and its menu item share one icon, so both places look the same.
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24")
        Me.tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsbSave.ToolTipText = "Save [F9]"
        Me.mnuSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.mnuSave.ToolTipText = "Save"


        ' Use the system icon for PrintScreen
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        Me.mnuPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.mnuPrintScreen.ToolTipText = "Print Screen"

        ' Use the system icon for exit
        Me.tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbClose.ToolTipText = "Close Form [F12]"
        Me.mnuClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.mnuClose.ToolTipText = "Close Form"

        Me.btnLookupEmp.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
        Me.btnLookupEmp.Text = ""

    End Sub

    Private Sub LoadFormDimensions()
        ' Call the routine for loading the form at it's previous form location - if any
        SaveCustomSettings.LoadFormSettings(Me, 513, 286, "")
    End Sub

    Private Sub SaveSettings()
        ' Call the routine for Saving the form location on close...
        SaveCustomSettings.SaveFormSettings(Me, "")
    End Sub

    Private Sub SetUpStatusStrips()

        ' Must run before any call to DisplayMsg, which writes through this manager.
        Me._SSManager = New TELTANORStatusStripManager(Me)

        ' Call the System Routine for the Statusstrips...
        Me._SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.Edit, TELTANOREnumerations.DATA_FORM_MODE.fmEdit)

        ' Set the Caption for the form
        Call CoreRoutines.SetupFormCaption(Me, Me.ScreenTitle, TELTANORClass.UserDiNo & " - " & EntryPoint.CurrentDistRecord.Name, "TELTANOR/OASIS")

    End Sub

    Private Function SaveData() As Boolean
        ' ValidData shows its own message, so returning False here needs no further reporting.
        If ValidData() = False Then
            Return False
        End If

        ' After ValidData passes, _CurrEmp is known to be set and to match txtID.
        If Not _CurrEmp Is Nothing Then
            Dim newEmp As New PTA014Manager.AddEmployee
            Try
                With newEmp
                    ' District and year come from the logged-in user, the SSN and leave group from
                    ' the chosen employee, and the form, batch and site numbers from properties
                    ' set by the caller.
                    .District = TELTANORClass.UserDiNo
                    .Year = TELTANORClass.UserYear
                    .EmpSSN = _CurrEmp.SSN
                    .EmpLG = _CurrEmp.LeaveGroup
                    .EmpFormNo = FormNumber
                    .EmpBatchNo = BatchNumber
                    .EmpSiteNo = SiteNumber
                End With
            Catch ex As Exception
            End Try

            ' On failure the manager leaves its error text in newEmp.DBError, which is shown to
            ' the user.
            If (PTA014Manager.AddEmployee.AbseneceAddEmployee(newEmp)) Then
                Return True
            Else
                DisplayMsg(newEmp.DBError)
                Return False
            End If
        End If


    End Function

    Private Function ValidData() As Boolean
        ' A blank or whitespace-only ID is rejected before the employee check runs.
        If txtID.Text.Trim = "" Then
            DisplayMsg("A valid employee must be entered")
            Return False
        End If
        ' Catches an ID that was typed but never looked up, or that was edited after a successful
        ' lookup.
        If _CurrEmp Is Nothing OrElse txtID.Text <> _CurrEmp.ExternalRefNumber Then
            DisplayMsg("A valid employee must be entered")
            Return False
        End If

        Return True
    End Function

    Friend Sub DisplayMsg(ByVal msg As String)
        Me._SSManager.setStatusMessage(msg)
    End Sub

#End Region

End Class
