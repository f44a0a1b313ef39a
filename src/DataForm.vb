' Hosts the data screen for one employee. The form keeps a current Employee, draws it in a
' custom-painted status label, and lets the user step through the shared employee pool held by
' EmployeeLoader from toolbar buttons or menu items. Navigation and closing both check one dirty
' flag, so unsaved changes bring up a save prompt before the form moves to another employee or
' closes, and every save runs data entry limit validation first. Load starts a clock timer and a
' header animation timer, sets up icons and registers the form with the field navigation and data
' entry managers. Closing stops the timers and keeps a shared count of open forms, while the
' DataFormShown and DataFormClosed events tell listeners which employee and header are involved.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures


''' <summary>
''' IDataForm members are routed to the private helpers below. Only the DisplayData overload that
''' takes an argument reloads the employee and its key comments; the parameterless one redisplays
''' what is already held.
''' </summary>
Public Class DataForm
    Implements IDataForm

#Region "Constructors"
    ''' <summary>
    ''' Header and Mode are assigned before CurrentEmployee because that setter builds the stored ID
    ''' from the employee key, Header and Mode. emp must not be Nothing, since the setter reads its
    ''' key. HatchColor starts as sky blue.
    ''' </summary>
    Public Sub New(pCallingNode As LinkNode, emp As Employee, header As String, mode As TELTANOREnumerations.DATA_FORM_MODE)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Header = header
        Me.Mode = mode
        Me.CurrentEmployee = emp
        Me.HatchColor = Drawing.Color.SkyBlue
        _CallingNode = pCallingNode
    End Sub

    ''' <summary>
    ''' Runs the basic constructor first, then replaces its default sky blue hatch colour with the
    ''' one given.
    ''' </summary>
    Public Sub New(pCallingNode As LinkNode, emp As Employee, header As String, _
        hatchcolor As Color, mode As TELTANOREnumerations.DATA_FORM_MODE)
        Me.New(pCallingNode, emp, header, mode)
        Me.HatchColor = hatchcolor
    End Sub

#End Region


#Region "Event Handlers"
    ''' <summary>
    ''' Each activation closes the global progress display, and any exception from that call is
    ''' swallowed so that activation cannot fail because of it.
    ''' </summary>
    Private Sub DataForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            TELTANORNetBase.TELTANORGlobal.CloseProgress()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Raised only after FormClosing let the close go ahead. It passes the employee and header so
    ''' listeners can tell which form has gone.
    ''' </summary>
    Private Sub DataForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RaiseEvent DataFormClosed(Me, _CurrentEmployee, _Header)
    End Sub

    ''' <summary>
    ''' The cancel flag is reset on every attempt, so CloseCancelled reflects only the latest close.
    ''' With unsaved changes, Cancel keeps the form open and leaves before the timers stop or the
    ''' count drops, Yes saves first, and No closes and drops the changes. Only a close that goes
    ''' ahead stops both timers and decrements the shared instance count, which balances the
    ''' increment in Load.
    ''' </summary>
    Private Sub DataForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _CloseCancelled = False

        If Me.IsDirty Then
            Dim message As String
            Dim result As DialogResult

            message = "You have unsaved changes in this form. Do you want to save them before closing?"

            result = MessageBox.Show(message, "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                _CloseCancelled = True
                Exit Sub
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                SaveData()
            End If

        End If

        tmrStatus.Enabled = False
        tmrRotate.Enabled = False
        _InstanceCount -= 1
        e.Cancel = False
    End Sub

    ''' <summary>
    ''' The status strip is filled at once rather than at the first clock tick, then both timers
    ''' start. The instance count added here is removed in FormClosing.
    ''' </summary>
    Private Sub DataForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        UpdateDateTimeInfo()

        tmrStatus.Enabled = True
        tmrRotate.Enabled = True

        SetupMenuIcons()
        SetupToolbar()
        RegisterWithTools()

        _InstanceCount += 1
    End Sub

    ''' <summary>
    ''' Activating on Shown brings the new form to the front and fires Activated, which closes the
    ''' progress display.
    ''' </summary>
    Private Sub DataForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Activate()
    End Sub

#End Region

#Region "Properties"
    Private _IsLinked As Boolean

    ''' <summary>
    ''' Setting IsLinked also switches the navigation controls: True disables them and False enables
    ''' them.
    ''' </summary>
    Public Property IsLinked As Boolean

        Get
            Return _IsLinked
        End Get
        Set(value As Boolean)
            _IsLinked = value
            EnableDisableEmployeeNavigation(value)
        End Set
    End Property

    Private _ClosedBySpeedLinkTray As Boolean
    Public ReadOnly Property ClosedBySpeedLinkTray() As Boolean
        Get
            Return _ClosedBySpeedLinkTray
        End Get
    End Property

#End Region

#Region "User Defined Events"

    Public Event DataFormClosed(sender As IDataForm, emp As Object, header As String) Implements IDataForm.DataFormClosed
    Public Event DataFormShown(sender As IDataForm, emp As Object, header As String) Implements IDataForm.DataFormShown

    ' Fired when a new reference to an Employee object is obtained for the DataForm's CurrentEmployee object.
    Public Event DataObjectChanged(sender As IDataForm, DataObj As Object) Implements IDataForm.DataObjectChanged

#End Region

#Region "Properties"
    Private _CallingNode As LinkNode

    ''' <summary>
    ''' Holds the LinkNode given to the constructor. The form stores it but does not read it itself.
    ''' </summary>
    Public Property CallingNode As LinkNode

        Get
            Return _CallingNode
        End Get
        Set(value As LinkNode)
            _CallingNode = value
        End Set
    End Property


    ''' <summary>
    ''' Shared by all DataForm instances. Load adds one and a completed FormClosing removes one, so
    ''' it counts forms that are loaded and not yet closed; the public setter lets outside code
    ''' overwrite it.
    ''' </summary>
    Private Shared _InstanceCount As Integer = 0

    Public Shared Property InstanceCount As Integer

        Get
            Return _InstanceCount
        End Get
        Set(value As Integer)
            _InstanceCount = value
        End Set
    End Property

    Dim _CurrentEmployee As Employee
    ''' <summary>
    ''' The setter also rebuilds the stored ID from the employee key, Header and Mode, so those two
    ''' should already hold their final values. Assigning Nothing throws, because the key is read
    ''' from the value.
    ''' </summary>
    Public Property CurrentEmployee As Employee

        Get
            Return _CurrentEmployee
        End Get
        Set(value As Employee)
            _CurrentEmployee = value
            _MyID = value.DI0SSNKey & Header & Mode.ToString
        End Set
    End Property

    Private _MyMode As TELTANOREnumerations.DATA_FORM_MODE
    ''' <summary>
    ''' Mode is part of the ID and also decides whether navigation asks to save: in Print mode no
    ''' save prompt appears.
    ''' </summary>
    Public Property Mode As TELTANOREnumerations.DATA_FORM_MODE Implements IDataForm.Mode

        Get
            Return _MyMode
        End Get
        Set(value As TELTANOREnumerations.DATA_FORM_MODE)
            _MyMode = value
        End Set
    End Property

    Private _MyID As String
    ''' <summary>
    ''' The getter does not read _MyID. It recomputes the ID from the live values, concatenated with
    ''' no separators, so key "K", header "H" and a mode named "M" give "KHM".
    ''' </summary>
    Public Property ID As String Implements IDataForm.ID

        Get
            Dim strID As String
            Try
                strID = CurrentEmployee.DI0SSNKey & Header & Mode.ToString

                ' A Nothing value for CurrentEmployee is handled here without throwing an exception.
            Catch ex As Exception
                strID = Nothing
            End Try

            Return strID
        End Get
        Set(value As String)
            _MyID = value
        End Set
    End Property


#End Region

    Private _Header As String
    ''' <summary>
    ''' _IsDirty marks unsaved changes. Button1 sets it, SaveData and ResetDirtyFlag clear it, and
    ''' FormClosing and the four navigation routines prompt to save while it is set.
    ''' </summary>
    Private _IsDirty As Boolean

#Region "Form Methods"

    'Set Resize properties
    Private m_Middle As Single = 0.0
    ''' <summary>
    ''' m_Middle is the position of the middle colour in the header gradient and m_Delta is the step
    ''' added on each repaint; the sign of m_Delta flips to reverse the sweep.
    ''' </summary>
    Private m_Delta As Single = 0.1

#Region "Form Events"

    ' Handles Timer ticks to update Date/Time info in the Status Strip
    Private Sub tmrStatus_Tick(sender As System.Object, e As System.EventArgs) Handles tmrStatus.Tick
        UpdateDateTimeInfo()
    End Sub

    'Scroll the colors in the picCanvas control
    Private Sub picCanvas_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles picCanvas.Paint

        ' The Brush
        Dim Br As New Drawing2D.LinearGradientBrush _
                (New Point(0, 0), New Point(ClientSize.Width, 0), _
                Color.Blue, Color.DarkBlue)

        'Hatch Brush used to paint the Background
        Dim hBr As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalBrick, Color.White, Color.Silver)

        'Define the foreground colors
        e.Graphics.FillRectangle(hBr, picCanvas.ClientRectangle)

        ' Define the ColorBlend of colors and positions.
        Dim cb2 As New Drawing2D.ColorBlend
        cb2.Colors = {Color.Blue, Color.SkyBlue, Color.DarkBlue}
        ' The blend positions must start at 0 and end at 1, which is why m_Middle is kept between
        ' them. The value used here is the one from before this paint's step is added.
        cb2.Positions = {0.0F, m_Middle, 1.0F}
        ' The three-colour blend replaces the two colours given to the brush constructor. The text
        ' therefore runs from blue, through sky blue at m_Middle, to dark blue, across a span as
        ' wide as the form's client area rather than the canvas.
        Br.InterpolationColors = cb2

        ' Draw the string.
        If _Header IsNot Nothing Then
            ' Center the string in the target rectangle.
            Dim sf As New StringFormat
            ' Centring both ways puts the header in the middle of picCanvas. AddString builds the
            ' bold text at size 14 as a path, so FillPath can paint it with the gradient brush.
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            ' Create a GraphicsPath object.
            Dim path As New Drawing2D.GraphicsPath

            ' Add the string to the path.
            path.AddString(_Header, picCanvas.Font.FontFamily, CInt(FontStyle.Bold), _
                   14, picCanvas.ClientRectangle, sf)

            ' Draw the path.
            e.Graphics.FillPath(Br, path)
        End If

        'Clean up
        hBr.Dispose()

        'Update resize properties
        m_Middle += m_Delta
        ' The middle moves 0.1 on each paint and reverses before it would pass 0 or 1, so the
        ' middle colour of the header text sweeps back and forth.
        If m_Middle + m_Delta > 1.0 OrElse m_Middle + m_Delta < 0.0 Then
            m_Delta = -m_Delta
        End If
    End Sub

    'Make the form rotate
    Private Sub tmrRotate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRotate.Tick
        ' Each tick only invalidates picCanvas. The repaint that follows advances m_Middle, so the
        ' timer interval sets the speed of the animation.
        picCanvas.Invalidate()
    End Sub

#End Region

#Region "Form Methods"
    Private _HatchColor As Drawing.Color

    ''' <summary>
    ''' Called from Load and on each status timer tick, so the date, the time and the user's year,
    ''' district and site selection stay current in the status strip.
    ''' </summary>
    Private Sub UpdateDateTimeInfo()
        ' Set the Short Date
        tslDate.Text = Now.ToShortDateString

        ' Set the current time in "Long" format which includes AM/PM 
        tslTime.Text = Date.Now.ToLongTimeString

        ' Set the current Site Selection info (e.g. "Yr: 2013 Dist: 733 Site: 105")
        Dim strInfo As String
        strInfo = "Yr: " _
                & getFullYear(TELTANORClass.UserYear) _
                & " Dist: " _
                & TELTANORClass.UserDiNo _
                & " Site: " _
                & ProcessSiteNumber(TELTANORClass.UserSite)
        tslInfo.Text = strInfo
    End Sub

#End Region

#End Region

#Region "Tool-strip Event Handlers"

#Region "Employee Label Display"
    ''' <summary>
    ''' Draws the employee label by hand. It fills the label with the hatch colour, then writes the
    ''' name, the identifier text and any key comments from left to right with 5-pixel gaps, each
    ''' vertically centred. For example, a name 120 wide starts at x 5 and the identifier then
    ''' starts at 5 + 120 + 5 = 130. CurrentEmployee is read on every paint, so it must be set
    ''' before the label paints.
    ''' </summary>
    Private Sub tslEmployee_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
            tslEmployee.Paint

        Dim backBrush As New SolidBrush(HatchColor)
        ' The text colour is not fixed; EmployeeLoader derives it from the hatch colour.
        Dim textColor As Drawing.Color = EmployeeLoader.GetForeColorForHatchColor(HatchColor)
        Dim forebrush As New SolidBrush(textColor)

        ' Determine the name of the employee to display
        Dim sb As System.Text.StringBuilder

        Dim strFullName As String
        sb = New System.Text.StringBuilder
        sb.Append(getDisplayedName(CurrentEmployee))
        strFullName = sb.ToString

        ' Get the SSN or External Reference Number for the employee to display
        sb = New System.Text.StringBuilder
        Dim strFormatedSSN As String
        Dim strComments As String

        ' The identifier goes through security masking on every paint, and the employee is
        ' converted to its structure for each call. Slot 0 is always appended; slot 1 is appended
        ' after one space only when the main form's external reference caption is visible.
        sb.Append(EnforceUserSecForDisplayPanel(Employee.ToStructure(CurrentEmployee))(0))
        If EntryPoint._mainForm.lblExtRefCaption.Visible Then
            sb.Append(Space(1))
            sb.Append(EnforceUserSecForDisplayPanel(Employee.ToStructure(CurrentEmployee))(1))
        End If

        strFormatedSSN = sb.ToString

        strComments = Nothing
        ' Get the comments for this employee
        ' Key Comments are saved in ZA0.ZA0_STR4 field
        If CurrentEmployee.KeyCommentsString IsNot Nothing Then
            strComments = Trim(CurrentEmployee.KeyCommentsString)
        End If

        ' Cleanup empty objects
        sb = Nothing
        Dim gr As Graphics = e.Graphics

        With tslEmployee
            gr.FillRectangle(backBrush, .ContentRectangle)

            Dim sizeName As SizeF = gr.MeasureString(strFullName, tslEmployee.Font)
            Dim sizeSSN As SizeF = gr.MeasureString(strFormatedSSN, tslEmployee.Font)

            Dim x As Single = 5

            gr.DrawString(strFullName, tslEmployee.Font, forebrush, x, (.ContentRectangle.Height - sizeName.Height) / 2)
            x += sizeName.Width + 5
            gr.DrawString(strFormatedSSN, tslEmployee.Font, forebrush, x, (.ContentRectangle.Height - sizeSSN.Height) / 2)
            x += sizeSSN.Width + 5

            gr.DrawString(strComments, tslEmployee.Font, forebrush, x, (.ContentRectangle.Height - sizeSSN.Height) / 2)

            ' The window title is refreshed on every label paint, so header "H" and name "A, B"
            ' give "H for A, B".
            Me.Text = Header & " for " & strFullName
        End With
        backBrush.Dispose()
        forebrush.Dispose()
    End Sub

#End Region

#Region "Closing form"
    ''' <summary>
    ''' Passes the menu item as the caller, so CloseForm records it as the close requester before
    ''' closing.
    ''' </summary>
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        CloseForm(sender)
    End Sub
#End Region


#Region "Display Employee Information"

    ''' <summary>
    ''' HatchColor is only stored here. The employee label paint reads it for its background and its
    ''' text colour, and the constructors set it to sky blue unless a colour is given.
    ''' </summary>
    Public Property HatchColor As Color Implements IDataForm.HatchColor

        Get
            Return _HatchColor
        End Get
        Set(value As Color)
            _HatchColor = value
        End Set
    End Property

#Region "Toolbar Navigation"
    ''' <summary>
    ''' Toolbar and menu navigation items share the four Show*Employee routines, so the boundary
    ''' checks and the save prompt behave the same from either.
    ''' </summary>
    Private Sub tsbLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLast.Click
        ShowLastEmployee()
    End Sub
    Private Sub tsbFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFirst.Click
        ShowFirstEmployee()
    End Sub

    Private Sub tsbNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNext.Click
        ShowNextEmployee()
    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrevious.Click
        ShowPreviousEmployee()
    End Sub

    ''' <summary>
    ''' This button calls Close directly, unlike the Close menu item, which goes through CloseForm
    ''' and records a caller.
    ''' </summary>
    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

#End Region
#End Region

#Region "Menu Event Handlers"

#Region "Menu Navigation"
    Private Sub tsmFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFirst.Click
        ShowFirstEmployee()
    End Sub

    Private Sub tsmPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrevious.Click
        ShowPreviousEmployee()
    End Sub

    Private Sub tsmNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNext.Click
        ShowNextEmployee()
    End Sub

    Private Sub tsmLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmLast.Click
        ShowLastEmployee()
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Saving first clears the dirty flag, so FormClosing then closes without asking.
    ''' </summary>
    Private Sub tsbSaveClose_Click(sender As Object, e As EventArgs) Handles tsbSaveClose.Click
        SaveData()
        Me.Close()
    End Sub
    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        SaveData()
    End Sub
#End Region

#Region "Print"
    Private Sub tsbPrintForm_Click(sender As Object, e As EventArgs) Handles tsbPrintForm.Click
        PrintForm()
    End Sub

    Private Sub tsmPrint_Click(sender As Object, e As EventArgs) Handles tsmPrint.Click
        PrintForm()
    End Sub

#End Region

    ''' <summary>
    ''' Clicking Button1 is what marks the form dirty. Its text changes as a visible marker, and
    ''' SaveData and ResetDirtyFlag restore it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button1.Text = "Data Changed!!"
        _IsDirty = True
    End Sub
    Private Sub tsmSave_Click(sender As Object, e As EventArgs) Handles tsmSave.Click
        SaveData()
    End Sub
    Private Sub tsmSaveClose_Click(sender As Object, e As EventArgs) Handles tsmSaveClose.Click
        SaveData()
        Me.Close()
    End Sub


#End Region


#Region "Menu and Toolbar Mouse Moves"
    'Handles ToolBar onmouse enter behavior
    Private Sub tsbPrintForm_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            tsbFirst.MouseEnter, tsbPrevious.MouseEnter, tsbNext.MouseEnter, tsbLast.MouseEnter, _
            tsbPrintForm.MouseEnter, tsbSave.MouseEnter, tsbSaveClose.MouseEnter, tsbClose.MouseEnter, _
            tsddOtherEmps.MouseEnter, tsmOptions.MouseEnter, tsmFile.MouseEnter

        ' Hovering over any of these toolbar and menu items activates the form only when the
        ' SettingsActivateWindowOnMouseHover setting is on.
        If SettingsActivateWindowOnMouseHover Then
            Me.Activate()
        End If

    End Sub

#End Region


#Region "Window Menu Options"
    ''' <summary>
    ''' The window menu items pass the current employee to EmployeeLoader, which acts on the data
    ''' forms for this employee or for other employees. RearrangeDataForms takes no employee.
    ''' </summary>
    Private Sub tsmShowThis_Click(sender As Object, e As EventArgs) Handles tsmShowThis.Click
        EmployeeLoader.ShowAllDataFormsForEmployee(CurrentEmployee)
    End Sub
    Private Sub tsmShowOthers_Click(sender As Object, e As EventArgs) Handles tsmShowOthers.Click
        EmployeeLoader.ShowAllDataFormsForOtherEmployees(CurrentEmployee)
    End Sub
    Private Sub tsmCloseEmpThis_Click(sender As Object, e As EventArgs) Handles tsmCloseEmpThis.Click
        EmployeeLoader.CloseAllDataFormsForEmployee(CurrentEmployee)
    End Sub
    Private Sub tsmCloseEmpOthers_Click(sender As Object, e As EventArgs) Handles tsmCloseEmpOthers.Click
        EmployeeLoader.CloseAllDataFormsForOtherEmployees(CurrentEmployee)
    End Sub
    Private Sub tsmMinimizeThis_Click(sender As Object, e As EventArgs) Handles tsmMinimizeThis.Click
        EmployeeLoader.MinimizeAllDataFormsForEmployee(CurrentEmployee)
    End Sub

    Private Sub tsmMinimizeOthers_Click(sender As Object, e As EventArgs) Handles tsmMinimizeOthers.Click
        EmployeeLoader.MinimizeAllDataFormsForOtherEmployees(CurrentEmployee)
    End Sub
    Private Sub RearrangeAllScreensToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles RearrangeAllScreensToolStripMenuItem.Click
        EmployeeLoader.RearrangeDataForms()
    End Sub
#End Region

#End Region

#Region "Tools"
    ''' <summary>
    ''' Shared by all instances, so only the first form to run RegisterWithTools deserializes and
    ''' loads the saved navigation settings.
    ''' </summary>
    Private Shared _NavigationLoaded As Boolean

    ' Registers the form with the field navigation and data entry limit managers (the saved
    ' navigation settings are loaded before the first registration).
    Private Sub RegisterWithTools()
        If Not _NavigationLoaded Then FieldNavigationManager.LoadSavedData(FieldNavigationManager.Deserialize())
        _NavigationLoaded = True
        ' Button1 is both the only configurable field and the default home field. The info object
        ' is registered new, then read back through GetFieldNavigationInfo. Zone home fields are
        ' created only when that info has none, as ten slots with indices 0 to 9.
        Dim home As New FieldNavigationManager.DataFormFieldInfo(Button1, "Make some change")
        FieldNavigationManager.RegisterDataForm(Me, New FieldNavigationManager.FieldNavigationInfo)
        With FieldNavigationManager.GetFieldNavigationInfo(Me)
            .DefaultHomeField = home
            .AllConfigurableFields = {home}
            If .ZoneHomeFields Is Nothing Then ReDim .ZoneHomeFields(9)
        End With
        ' Registers one constraint named District, alphanumeric with a code length of 3, tied to
        ' picCanvas. The value lambda reads CurrentEmployee.District each time it is evaluated, so
        ' validation checks whichever employee is current at that moment, not the one present at
        ' load.
        Dim district As New DataEntryManager.DataEntryConstraint With {.DefaultFieldName = "District", .EditType = DataEntryManager.DataEntryEditType.AlphaNumeric, .AlphanumericCodeLength = 3}
        DataEntryManager.RegisterDataform(Me, {New DataEntryManager.DataEntryConstraintDataFormMappingInfo(Me, picCanvas, Function(c, p) CurrentEmployee.District, district)})
    End Sub

    ''' <summary>
    ''' Key handling for the form is left entirely to the field navigation manager.
    ''' </summary>
    Private Sub DataForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        FieldNavigationManager.ProcessKeyStroke(Me, e)
    End Sub

    Private Sub tsmFieldNavigation_Click(sender As Object, e As EventArgs) Handles tsmFieldNavigation.Click
        ' Opens the configuration dialog on the navigation info registered for this form and
        ' passes the header along with it.
        FieldNavigationManager.LaunchFieldNavigationInfoConfigurationDialog(Me, FieldNavigationManager.GetFieldNavigationInfo(Me), Header)
    End Sub

    Private Sub tsmDataEntryLimits_Click(sender As Object, e As EventArgs) Handles tsmDataEntryLimits.Click
        ' The Using block disposes the dialog as soon as Launch returns; the screenshot dialog
        ' below is handled the same way.
        Using dlg As New dlgConfigureDataEntryLimits
            dlg.Launch(Me, e)
        End Using
    End Sub

    Private Sub tsmScreenShot_Click(sender As Object, e As EventArgs) Handles tsmScreenShot.Click
        Using dlg As New dlgScreenShot
            dlg.DisplayScreenshot(Me, e, Me, Header)
        End Using
    End Sub
#End Region

#Region "IDataForm Implementations"


#Region "Delete"
    ' Currently, the DataForm does not Delete data
    Public Sub DeleteData(data As Object) Implements IDataForm.DeleteData
    End Sub
#End Region

#Region "Display"

    ''' <summary>
    ''' Loads the given object as the current employee, though input that is not an Employee leaves
    ''' the current one in place. It then refreshes the label, raises DataFormShown and brings the
    ''' form forward. Navigation calls this with the employee that EmployeeLoader returns.
    ''' </summary>
    Public Sub DisplayData(data As Object) Implements IDataForm.DisplayData
        GetData(data)
        ShowEmployee(CurrentEmployee)
        Me.Activate()
    End Sub

#End Region

#Region "Retrieve"
    ''' <summary>
    ''' Only an Employee is accepted; Nothing or any other type leaves the form unchanged. The field
    ''' is set directly rather than through CurrentEmployee, so the stored ID is rebuilt here. Key
    ''' comments are fetched through the socket proxy by the employee key on every call and stored
    ''' on the employee, where the label paint reads them.
    ''' </summary>
    Public Sub GetData(data As Object) Implements IDataForm.GetData
        Dim emp As Employee
        emp = TryCast(data, Employee)
        If emp IsNot Nothing Then
            _CurrentEmployee = emp

            Dim strSSN As String
            strSSN = emp.DI0SSNKey

            _CurrentEmployee.KeyCommentsString = Employee.GetEmployeeKeyComments(EntryPoint._MySocketProxy, strSSN)

            _MyID = emp.DI0SSNKey & Header & Mode.ToString
        End If
    End Sub
#End Region

#Region "Validate"


    ' The form's data is checked against the limits set in the data entry limits dialog.
    Public Sub ValidateData(data As Object) Implements IDataForm.ValidateData
        ' Validation uses the constraints registered in RegisterWithTools and ignores the data
        ' argument. With no exceptions nothing is shown. Otherwise there is one line per row, so
        ' row values E, F, V and C give "E: F V - C". The icon is Error when any error occurred
        ' and Warning otherwise.
        Dim info As DataEntryManager.DataEntryConstraintValidationInfo = DataEntryManager.GetDataEntryConstraintValidationForDataForm(Me)
        If info.ValidationExceptionCount = 0 Then Exit Sub
        Dim msg As String = String.Empty
        For Each row As DataRow In info.ValidationInfoTable.Rows
            msg &= row("Exception") & ": " & row("FieldName") & " " & row("Value") & " - " & row("Comment") & vbCrLf
        Next
        MessageBox.Show(msg, "Data Entry Limits", MessageBoxButtons.OK, If(info.ErrorsOccurred, MessageBoxIcon.Error, MessageBoxIcon.Warning))
    End Sub

#End Region

#Region "Save"

    ' Currently, the DataForm has no data to save
    Private Sub SaveData()
        ' Parameterless overload used by the buttons, the menus and the save prompts.
        SaveData(Nothing)
    End Sub
    ''' <summary>
    ''' Validation only reports problems. The dirty flag is cleared and _IsSaved is set whatever it
    ''' reports, and Button1 gets its clean caption back.
    ''' </summary>
    Public Sub SaveData(data As Object) Implements IDataForm.SaveData
        ValidateData(data)
        _IsDirty = False

        _IsSaved = True

        Button1.Text = "Make some change"
    End Sub

#End Region

#Region "Close"

    Private _CloseCaller As Object
    Private _CloseCancelled As Boolean

    ''' <summary>
    ''' Records the caller, then starts a normal close, so the save prompt in FormClosing can still
    ''' cancel it; check CloseCancelled afterwards.
    ''' </summary>
    Public Sub CloseForm(caller As Object) Implements IDataForm.CloseForm
        _CloseCaller = caller
        Me.Close()
    End Sub

#End Region

#Region "Show"

    ''' <summary>
    ''' Shows the form, then raises DataFormShown through ShowEmployee. CurrentEmployee must be set,
    ''' because the label paint reads its name.
    ''' </summary>
    Public Sub ShowForm(caller As Object) Implements IDataForm.ShowForm
        Me.Show()
        ShowEmployee(CurrentEmployee)
    End Sub

#End Region

#End Region

#Region "Properties"
    Public ReadOnly Property IsDirty As Boolean Implements IDataForm.IsDirty

        Get
            Return _IsDirty
        End Get
    End Property

    Private _IsSaved As Boolean

    ''' <summary>
    ''' Set goes through CurrentEmployee, so the ID is rebuilt. A value that is not an Employee
    ''' throws InvalidCastException, and Nothing fails inside that setter when the key is read.
    ''' </summary>
    Public Property CurrentDataObject As Object Implements IDataForm.CurrentDataObject

        Get
            Return _CurrentEmployee
        End Get
        Set(value As Object)
            CurrentEmployee = DirectCast(value, Employee)
        End Set
    End Property

    ''' <summary>
    ''' Drops pending changes without saving. Navigation calls it when the user answers No to the
    ''' save prompt.
    ''' </summary>
    Public Sub ResetDirtyFlag() Implements IDataForm.ResetDirtyFlag
        _IsDirty = False
        Me.Button1.Text = "Make some change"
    End Sub

    ''' <summary>
    ''' Redisplays the current employee without reloading it or its comments, and does nothing when
    ''' no employee is set.
    ''' </summary>
    Public Sub DisplayData() Implements IDataForm.DisplayData
        ShowEmployee()
    End Sub

    Public Property Header As String Implements IDataForm.Header
        Get
            Return _Header
        End Get
        Set(value As String)
            _Header = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the other-employees drop-down and, below, the jump-to menu item through IDataForm,
    ''' so callers outside the form can reach those controls.
    ''' </summary>
    Public ReadOnly Property otherObsjDD As ToolStripDropDownButton Implements IDataForm.otherObsjDD
        Get
            Return tsddOtherEmps
        End Get
    End Property

    Public ReadOnly Property switchToTSM As ToolStripMenuItem Implements IDataForm.switchToTSM
        Get
            Return tsmJumpTo
        End Get
    End Property

    ''' <summary>
    ''' True only when the latest close attempt ended with the user choosing Cancel in the save
    ''' prompt.
    ''' </summary>
    Public ReadOnly Property CloseCancelled As Boolean Implements IDataForm.CloseCancelled
        Get
            Return _CloseCancelled
        End Get
    End Property
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Skips when there is no employee and swallows any exception from the shared painter, so a
    ''' failure leaves the panel unpainted instead of throwing during paint.
    ''' </summary>
    Private Sub PaintMessagePanel(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        Try
            If CurrentEmployee Is Nothing Then Exit Sub

            modGlobal.PaintMessagePanel(sender, e, CurrentEmployee, HatchColor, Mode, Me.tslEmployee)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The label text is set from emp, but the paint handler draws the visible content from
    ''' CurrentEmployee; Invalidate forces that repaint. DataFormShown carries emp and the header.
    ''' </summary>
    Friend Sub ShowEmployee(emp As Employee)
        tslEmployee.Text = getDisplayedName(emp)
        tslEmployee.Invalidate()
        RaiseEvent DataFormShown(Me, emp, _Header)
    End Sub

    Friend Sub ShowEmployee()
        If CurrentEmployee IsNot Nothing Then
            ShowEmployee(CurrentEmployee)
        End If
    End Sub

    ''' <summary>
    ''' Disables the form while it works and re-enables it on every exit. It moves only when the
    ''' current employee is found in the pool at index 1 or later. If the employee is not found, is
    ''' already first, or there is no pool, it returns with nothing changed. Then, outside Print
    ''' mode, unsaved changes bring a prompt: Yes saves and goes on, Cancel stays, and No drops the
    ''' changes and goes on.
    ''' </summary>
    Private Sub ShowFirstEmployee()
        Me.Enabled = False

        Dim intIndex As Integer = -1

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                ' IndexOf matches with Equals. Any exception it raises leaves intIndex at -1,
                ' which is treated as not found.
                intIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception

            End Try
            If intIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf intIndex = 0 Then
                Me.Enabled = True
                Exit Sub
            Else
                ' Get the First employee from the pool
            End If
        Else
            Me.Enabled = True
            Exit Sub
        End If

        ' In Print mode there is no prompt and the dirty flag stays set while the form moves on.
        If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.Print AndAlso _IsDirty Then
            Dim message As String
            Dim result As DialogResult

            message = "You have unsaved changes in this form. Do you want to save them before closing?"

            result = MessageBox.Show(message, "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Yes Then
                SaveData()
                ' If _IsSaved is False after SaveData, the move is abandoned and the form is
                ' re-enabled.
                If Not _IsSaved Then
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If
        End If

        ' Get the FIRST employee from the pool
        DisplayData(EmployeeLoader.GetFirstEmployee(Me))

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Follows the same flow as ShowFirstEmployee, with the same lower bound that keeps index 0 in
    ''' place. In a pool of 5 with the current employee at index 2, the prompt runs and then the
    ''' employee returned by GetPreviousEmployee is displayed.
    ''' </summary>
    Private Sub ShowPreviousEmployee()

        Me.Enabled = False

        Dim intIndex As Integer = -1

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                intIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception

            End Try
            If intIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf intIndex = 0 Then
                Me.Enabled = True
                Exit Sub
            Else
                ' Get the PREVIOUS employee from the pool
            End If
        Else
            Me.Enabled = True
            Exit Sub
        End If

        If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.Print AndAlso _IsDirty Then
            Dim message As String
            Dim result As DialogResult

            message = "You have unsaved changes in this form. Do you want to save them before closing?"

            result = MessageBox.Show(message, "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Yes Then
                SaveData()
                If Not _IsSaved Then
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If
        End If

        ' EmployeeLoader receives the form, not the index computed above.
        DisplayData(EmployeeLoader.GetPreviousEmployee(Me))

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Mirrors ShowFirstEmployee at the upper end. It stays put when the current employee is at the
    ''' last index, Length - 1, for example index 4 in a pool of 5.
    ''' </summary>
    Private Sub ShowLastEmployee()
        Me.Enabled = False

        Dim intIndex As Integer = -1

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                intIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception

            End Try
            If intIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf intIndex >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                Me.Enabled = True
                Exit Sub
            Else
                ' Get the LAST employee from the pool
            End If
        Else
            Me.Enabled = True
            Exit Sub
        End If

        If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.Print AndAlso _IsDirty Then
            Dim message As String
            Dim result As DialogResult

            message = "You have unsaved changes in this form. Do you want to save them before closing?"

            result = MessageBox.Show(message, "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Yes Then
                SaveData()
                If Not _IsSaved Then
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If

        End If

        DisplayData(EmployeeLoader.GetLastEmployee(Me))

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Uses the same upper bound as ShowLastEmployee. In a pool of 5, index 3 moves to the employee
    ''' GetNextEmployee returns, while index 4 does nothing.
    ''' </summary>
    Private Sub ShowNextEmployee()

        Me.Enabled = False

        Dim intIndex As Integer = -1

        If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
            Try
                intIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, _CurrentEmployee)
            Catch ex As Exception

            End Try
            If intIndex < 0 Then
                Me.Enabled = True
                Exit Sub
            ElseIf intIndex >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                Me.Enabled = True
                Exit Sub
            Else


            End If
        Else
            Me.Enabled = True
            Exit Sub
        End If

        If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.Print AndAlso _IsDirty Then
            Dim message As String
            Dim result As DialogResult

            message = "You have unsaved changes in this form. Do you want to save them before closing?"

            result = MessageBox.Show(message, "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Yes Then
                SaveData()
                If Not _IsSaved Then
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                ResetDirtyFlag()
            End If
        End If

        '' Get the Next employee from the pool
        DisplayData(EmployeeLoader.GetNextEmployee(Me))

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds the identification text for the employee panel from the user's security settings.
    ''' Index 0 is always drawn. Index 1 is drawn only when the main form shows the external
    ''' reference caption. Any exception inside returns the array as built so far, where a value
    ''' not reached stays Nothing.
    ''' </summary>
    Private Function EnforceUserSecForDisplayPanel(e As Employee.EMP_DATA) As String()

        Dim tmp As String
        ' Two slots: slot 0 holds the main identifier, and slot 1 is filled only by the "1" and
        ' "2" rules.
        Dim ssnwithdashes(1) As String
        ' Pad width for external references. It stays 1 unless the setting's eleventh character is
        ' a digit; a "7" there pads "123" to "0000123".
        Dim length As Integer = 1

        Try
            ' Set the flag to display the full SSN depending on the user's
            tmp = EntryPoint._SecuritySettings("GUIEMPID")

            If Not String.IsNullOrEmpty(Trim(tmp)) Then
                If tmp.Length > 10 AndAlso IsNumeric(tmp.Substring(10, 1)) Then
                    length = CInt(tmp.Substring(10, 1))
                End If
                ' The first ten characters form the rule and mask section. When they are all
                ' blank, the method returns at once with only slot 0 set.
                If (Mid(tmp, 1, 10) = Space(10)) Then  'No restrictions, display 1234-56-3298
                    ssnwithdashes(0) = FormatSSN(e.SSN)
                    Return ssnwithdashes
                Else
                    ' Otherwise the first character picks the rule, and in the mask rules
                    ' characters 2 to 10 (Mid(tmp, 2, 9)) act as a nine-character mask.
                    Select Case tmp.Chars(0)
                        Case "#"c           'Always display External reference number (if any - otherwise asteriks)
                            ' A missing or non-numeric external reference is treated as "0" so
                            ' that CInt does not fail on it; zero then falls back to the
                            ' all-asterisk form.
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            ElseIf Not IsNumeric(e.ExtRef) Then
                                e.ExtRef = "0"
                            End If
                            If CInt(e.ExtRef) <> 0 Then
                                ssnwithdashes(0) = e.ExtRef.PadLeft(length, "0")
                            Else
                                ssnwithdashes(0) = FormatSSN(New String("*", 9))
                            End If
                        Case "*"c           'Never display, use asteriks
                            ssnwithdashes(0) = FormatSSN(New String("*", 9))
                        Case "%"c           'Always display last 4 digits only
                            ' Mid takes characters 6 to 9, so SSN "123456789" shows as
                            ' "***-**-6789".
                            ssnwithdashes(0) = "***-**-" & Mid(e.SSN, 6, 4)
                        Case "S"c
                            ' Each "@" in the mask copies the SSN character at the same position,
                            ' and any other mask character is copied as is. Mask "*****@@@@" with
                            ' SSN "123456789" gives "*****6789" before formatting. The SSN must be
                            ' at least as long as the mask, or Chars throws and the Catch returns
                            ' slot 0 as Nothing.
                            Dim MaskString As String = Mid(tmp, 2, 9)
                            Dim sb = New StringBuilder()

                            For j As Integer = 1 To MaskString.Length()
                                If Mid(MaskString, j, 1) = "@"c Then
                                    sb.Append(e.SSN.Chars(j - 1))
                                Else
                                    sb.Append(MaskString.Chars(j - 1))
                                End If
                            Next

                            ssnwithdashes(0) = FormatSSN(sb.ToString())
                        Case "E"c
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            ElseIf Not IsNumeric(e.ExtRef) Then
                                e.ExtRef = "0"
                            End If
                            If CInt(e.ExtRef) <> 0 Then
                                ssnwithdashes(0) = e.ExtRef.PadLeft(length, "0")
                            Else
                                Dim MaskString As String = Mid(tmp, 2, 9)
                                Dim sb = New StringBuilder()
                                ' When the mask holds any "@", spaces in the formatted result are
                                ' replaced with asterisks.
                                Dim replacetoken As Boolean = MaskString.Contains("@")

                                For j As Integer = 1 To MaskString.Length()
                                    If Mid(MaskString, j, 1) = "@"c Then
                                        sb.Append(e.SSN.Chars(j - 1))
                                    Else
                                        sb.Append(MaskString.Chars(j - 1))
                                    End If
                                Next

                                ssnwithdashes(0) = FormatSSN(sb.ToString())
                                If replacetoken Then
                                    ssnwithdashes(0) = ssnwithdashes(0).Replace(Space(1), "*")
                                End If
                            End If
                        ' The "1" rule puts the masked SSN in slot 0 and the padded external
                        ' reference in slot 1, or "NoExtRef" when the reference is zero. The "2"
                        ' rule below swaps the two slots.
                        Case "1"c
                            Dim MaskString As String = Mid(tmp, 2, 9)
                            Dim sb = New StringBuilder()
                            Dim replacetoken As Boolean = MaskString.Contains("@")

                            For j As Integer = 1 To MaskString.Length()
                                If Mid(MaskString, j, 1) = "@"c Then
                                    sb.Append(e.SSN.Chars(j - 1))
                                Else
                                    sb.Append(MaskString.Chars(j - 1))
                                End If
                            Next
                            ssnwithdashes(0) = FormatSSN(sb.ToString())
                            If replacetoken Then
                                ssnwithdashes(0) = ssnwithdashes(0).Replace(Space(1), "*")
                            End If
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            ElseIf Not IsNumeric(e.ExtRef) Then
                                e.ExtRef = "0"
                            End If
                            If CInt(e.ExtRef) <> 0 Then
                                ssnwithdashes(1) = e.ExtRef.PadLeft(length, "0")
                            Else
                                ssnwithdashes(1) = "NoExtRef"
                            End If
                        Case "2"c
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            ElseIf Not IsNumeric(e.ExtRef) Then
                                e.ExtRef = "0"
                            End If
                            If CInt(e.ExtRef) <> 0 Then
                                ssnwithdashes(0) = e.ExtRef.PadLeft(length, "0")
                            Else
                                ssnwithdashes(0) = "NoExtRef"
                            End If

                            Dim MaskString As String = Mid(tmp, 2, 9)
                            Dim sb = New StringBuilder()
                            Dim replacetoken As Boolean = MaskString.Contains("@")

                            For j As Integer = 1 To MaskString.Length()
                                If Mid(MaskString, j, 1) = "@"c Then
                                    sb.Append(e.SSN.Chars(j - 1))
                                Else
                                    sb.Append(MaskString.Chars(j - 1))
                                End If
                            Next
                            ssnwithdashes(1) = FormatSSN(sb.ToString())
                            If replacetoken Then
                                ssnwithdashes(1) = ssnwithdashes(1).Replace(Space(1), "*")
                            End If
                        Case Else           'If someone makes a mistake in the def file
                            ssnwithdashes(0) = FormatSSN(New String("*", 9))
                    End Select
                End If
            Else
                ' When GUIEMPID is blank, the EMPMASK setting applies instead. Select Case
                ' compares the whole string with one character, so only a setting of exactly "#",
                ' "*" or "%" picks a rule, and anything else gets asterisks. A blank setting shows
                ' the full formatted SSN, and "#" here shows the external reference without
                ' padding.
                tmp = EntryPoint._SecuritySettings("EMPMASK")
                If Not String.IsNullOrEmpty(Trim(tmp)) Then
                    Select Case tmp
                        Case "#"c           'EXTNR
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            ElseIf Not IsNumeric(e.ExtRef) Then
                                e.ExtRef = "0"
                            End If
                            If CInt(e.ExtRef) <> 0 Then
                                ssnwithdashes(0) = e.ExtRef
                            Else
                                ssnwithdashes(0) = FormatSSN(New String("*", 9))
                            End If
                        Case "*"c           'Never display, use asteriks
                            ssnwithdashes(0) = FormatSSN(New String("*", 9))
                        Case "%"c
                            ssnwithdashes(0) = "***-**-" & Mid(e.SSN, 6, 4)
                        Case Else           'If someone makes a mistake in the def file
                            ssnwithdashes(0) = FormatSSN(New String("*", 9))
                    End Select
                Else
                    ssnwithdashes(0) = FormatSSN(e.SSN)
                End If
            End If
        Catch
            Return ssnwithdashes
        End Try
        Return ssnwithdashes

    End Function

    ''' <summary>
    ''' Prints this form through TELTANORFormPrinter, with both Boolean options passed as True.
    ''' </summary>
    Private Sub PrintForm()
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub
    ''' <summary>
    ''' Menu items reuse the named icons of the matching toolbar buttons, and each icon is converted
    ''' to a bitmap for the item image.
    ''' </summary>
    Private Sub SetupMenuIcons()
        tsmSave.ToolTipText = "Save"
        tsmSave.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap


        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap


        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsmFirst.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        tsmNext.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsmPrevious.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsmLast.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
    End Sub

    ''' <summary>
    ''' The shortcut keys named in these tooltips are text only; this method binds no keys.
    ''' </summary>
    Private Sub SetupToolbar()
        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap


        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap


        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap


        tsbFirst.ToolTipText = "First employee [Shift + F5]"
        tsbFirst.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap

        tsbNext.ToolTipText = "Next employee [F6]"
        tsbNext.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap

        tsbPrevious.ToolTipText = "Previous employee [F5]"
        tsbPrevious.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap

        tsbLast.ToolTipText = "Last employee [Shift + F6]"
        tsbLast.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        tsddOtherEmps.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSSSS24").ToBitmap
    End Sub

    ''' <summary>
    ''' Header is assigned before CurrentEmployee so that the ID rebuilt by that setter includes the
    ''' new header. The form is then shown and DataFormShown is raised.
    ''' </summary>
    Public Sub ShowForm(caller As Object, emp As Employee, header As String)
        Me.Header = header
        CurrentEmployee = emp
        ShowForm(caller)
    End Sub

    ''' <summary>
    ''' Builds "Last, First", with " M" added when a middle initial is present, every part trimmed.
    ''' LastName "A ", FirstName "B" and a blank initial give "A, B". emp must not be Nothing.
    ''' </summary>
    Private Function getDisplayedName(emp As Employee) As String
        ' Full Name
        Dim sb = New System.Text.StringBuilder
        sb.Append(Trim(emp.LastName))
        sb.Append(",")
        sb.Append(Space(1))
        sb.Append(Trim(emp.FirstName))

        If Not String.IsNullOrEmpty(Trim(emp.MiddleInitial)) Then
            sb.Append(Space(1))
            sb.Append(Trim(emp.MiddleInitial))
        End If

        Return sb.ToString

    End Function

    ''' <summary>
    ''' A True argument disables, and False enables, all the employee navigation menu items and
    ''' buttons, along with the options menu, the other-employees drop-down and the window menu.
    ''' </summary>
    Private Sub EnableDisableEmployeeNavigation(disable As Boolean)
        tsmOptions.Enabled = Not disable
        tsmFirst.Enabled = Not disable
        tsmPrevious.Enabled = Not disable
        tsmNext.Enabled = Not disable
        tsmLast.Enabled = Not disable
        tsbFirst.Enabled = Not disable
        tsbPrevious.Enabled = Not disable
        tsbNext.Enabled = Not disable
        tsbLast.Enabled = Not disable
        tsddOtherEmps.Enabled = Not disable
        tsmWindow.Enabled = Not disable
    End Sub
#End Region


End Class
