''' <summary>
''' Keeps the pool of employees that the data forms page through (first, previous, next, last),
''' and acts on the open data forms of one employee or of the other employees: show, close,
''' minimize, rearrange. A data form is any open form implementing IDataForm whose
''' CurrentDataObject is an Employee. Gives a new data form its employee's slot colour, and
''' owns the timer that makes the terminated-employee text blink on the forms' status labels.
''' </summary>
Public Class EmployeeLoader

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The employees that the data forms page through, in the order the user picked them.
    ''' </summary>
    Friend Shared Property EmployeePoolArray As Employee()

    Friend Shared WithEvents blinkTimer As New System.Windows.Forms.Timer

#Region "Pool navigation"

    Private Shared Function CurrentEmployeeOf(form As Object) As Employee
        Dim df As IDataForm = TryCast(form, IDataForm)
        If df Is Nothing Then Return Nothing
        Return TryCast(df.CurrentDataObject, Employee)
    End Function

    Private Shared Function PoolIndexOf(emp As Employee) As Integer
        If EmployeePoolArray Is Nothing OrElse emp Is Nothing Then Return -1
        Return Array.IndexOf(EmployeePoolArray, emp)
    End Function

    Private Shared Function PoolItem(index As Integer) As Employee
        If EmployeePoolArray Is Nothing OrElse EmployeePoolArray.Length = 0 Then Return Nothing
        If index < 0 Then index = 0
        If index > EmployeePoolArray.Length - 1 Then index = EmployeePoolArray.Length - 1
        Return EmployeePoolArray(index)
    End Function

    ''' <summary>
    ''' The pool's entry for emp (the same employee by DI0SSNKey), or emp itself when it is not in
    ''' the pool.
    ''' </summary>
    Friend Shared Function GetEmployee(form As Object, emp As Employee) As Employee
        Dim idx As Integer = PoolIndexOf(emp)
        If idx < 0 Then Return emp
        Return EmployeePoolArray(idx)
    End Function

    Friend Shared Function GetFirstEmployee(form As Object) As Employee
        Return PoolItem(0)
    End Function

    Friend Shared Function GetLastEmployee(form As Object) As Employee
        If EmployeePoolArray Is Nothing Then Return Nothing
        Return PoolItem(EmployeePoolArray.Length - 1)
    End Function

    ''' <summary>
    ''' The employee before the form's current one; the first one when the form's employee is
    ''' not in the pool.
    ''' </summary>
    Friend Shared Function GetPreviousEmployee(form As Object) As Employee
        Dim idx As Integer = PoolIndexOf(CurrentEmployeeOf(form))
        If idx < 0 Then Return PoolItem(0)
        Return PoolItem(idx - 1)
    End Function

    Friend Shared Function GetNextEmployee(form As Object) As Employee
        Dim idx As Integer = PoolIndexOf(CurrentEmployeeOf(form))
        If idx < 0 Then Return PoolItem(0)
        Return PoolItem(idx + 1)
    End Function

#End Region

#Region "Data forms of an employee"

    ''' <summary>
    ''' The open data forms showing emp (sameEmployee True) or showing another employee (False).
    ''' The list is taken first, so the caller may close forms while going through it.
    ''' </summary>
    Private Shared Function DataForms(emp As Employee, sameEmployee As Boolean) As List(Of Form)
        Dim result As New List(Of Form)
        For Each frm As Form In Application.OpenForms
            Dim formEmp As Employee = CurrentEmployeeOf(frm)
            If formEmp Is Nothing Then Continue For
            Dim isSame As Boolean = (emp IsNot Nothing AndAlso formEmp = emp)
            If isSame = sameEmployee Then result.Add(frm)
        Next
        Return result
    End Function

    Private Shared Sub ShowForms(forms As List(Of Form))
        For Each frm As Form In forms
            If frm.WindowState = FormWindowState.Minimized Then frm.WindowState = FormWindowState.Normal
            frm.Show()
            frm.BringToFront()
        Next
    End Sub

    Private Shared Sub CloseForms(forms As List(Of Form))
        For Each frm As Form In forms
            CType(frm, IDataForm).CloseForm(GetType(EmployeeLoader))
        Next
    End Sub

    Private Shared Sub MinimizeForms(forms As List(Of Form))
        For Each frm As Form In forms
            frm.WindowState = FormWindowState.Minimized
        Next
    End Sub

    Friend Shared Sub ShowAllDataFormsForEmployee(emp As Employee)
        ShowForms(DataForms(emp, True))
    End Sub

    Friend Shared Sub ShowAllDataFormsForOtherEmployees(emp As Employee)
        ShowForms(DataForms(emp, False))
    End Sub

    Friend Shared Sub CloseAllDataFormsForEmployee(emp As Employee)
        CloseForms(DataForms(emp, True))
    End Sub

    Friend Shared Sub CloseAllDataFormsForOtherEmployees(emp As Employee)
        CloseForms(DataForms(emp, False))
    End Sub

    Friend Shared Sub MinimizeAllDataFormsForEmployee(emp As Employee)
        MinimizeForms(DataForms(emp, True))
    End Sub

    Friend Shared Sub MinimizeAllDataFormsForOtherEmployees(emp As Employee)
        MinimizeForms(DataForms(emp, False))
    End Sub

    ''' <summary>
    ''' Restores every open data form and cascades them over the screen's working area, one
    ''' employee's forms after the other's, in the pool's order.
    ''' </summary>
    Friend Shared Sub RearrangeDataForms()
        Dim forms As List(Of Form) = DataForms(Nothing, False)
        forms.Sort(Function(a As Form, b As Form) PoolIndexOf(CurrentEmployeeOf(a)).CompareTo(PoolIndexOf(CurrentEmployeeOf(b))))
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim offset As Integer = SystemInformation.CaptionHeight + 8
        Dim pos As Point = area.Location
        For Each frm As Form In forms
            If frm.WindowState <> FormWindowState.Normal Then frm.WindowState = FormWindowState.Normal
            If pos.X + frm.Width > area.Right OrElse pos.Y + frm.Height > area.Bottom Then pos = area.Location
            frm.Location = pos
            frm.Show()
            frm.BringToFront()
            pos.Offset(offset, offset)
        Next
    End Sub

#End Region

#Region "Colours and blinking"

    ''' <summary>
    ''' The font colour the user set for a hatch colour: the matching slot of the Windows colour
    ''' set or of the 16-colour set; for a colour in neither set, black or white, whichever reads
    ''' better on it.
    ''' </summary>
    Friend Shared Function GetForeColorForHatchColor(hatchColor As Color) As Color
        Dim idx As Integer = IndexOfColor(_HatchColors, hatchColor)
        If idx >= 0 AndAlso _HatchForeColors IsNot Nothing AndAlso idx < _HatchForeColors.Length Then Return _HatchForeColors(idx)
        idx = IndexOfColor(_Hatch16Colors, hatchColor)
        If idx >= 0 AndAlso _Hatch16ForeColors IsNot Nothing AndAlso idx < _Hatch16ForeColors.Length Then Return _Hatch16ForeColors(idx)
        If hatchColor.GetBrightness < 0.45 Then Return Color.White
        Return Color.Black
    End Function

    ''' <summary>
    ''' The hatch colour of a new screen for emp: that of emp's open data forms, else the first slot
    ''' colour (of the colour mode set) that no other employee's data form has. Color.Empty when
    ''' SettingsMaxEmployees employees already have data forms open.
    ''' </summary>
    Friend Shared Function GetSlotColor(emp As Employee) As Color
        Dim same As List(Of Form) = DataForms(emp, True)
        If same.Count > 0 Then Return CType(same(0), IDataForm).HatchColor
        Dim others As List(Of Form) = DataForms(emp, False)
        If others.Select(Function(f As Form) CurrentEmployeeOf(f).DI0SSNKey).Distinct.Count >= CInt(Val(SettingsMaxEmployees)) Then Return Color.Empty
        Dim slots() As Color = If(CInt(Val(SettingsEmployeeColorMode)) = ColorMode.BasicColors, _Hatch16Colors, _HatchColors)
        For Each c As Color In slots
            If Not others.Any(Function(f As Form) CType(f, IDataForm).HatchColor.ToArgb = c.ToArgb) Then Return c
        Next
        Return slots(0)
    End Function

    Private Shared Function IndexOfColor(colors() As Color, clr As Color) As Integer
        If colors Is Nothing Then Return -1
        For i As Integer = 0 To colors.Length - 1
            If colors(i).ToArgb = clr.ToArgb Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Starts or stops the blink of the terminated-employee text and sets its period: 7500 ms
    ''' divided by the interval setting (1 to 5).
    ''' </summary>
    Friend Shared Sub SetBlinkTimer(blinkSettings As BlinkSetting)
        If blinkSettings Is Nothing Then Exit Sub
        blinkTimer.Interval = CInt(7500 / blinkSettings.BlinkInterval)
        blinkTimer.Enabled = blinkSettings.WillBlink
    End Sub

    ''' <summary>
    ''' Each tick repaints the employee status label of the open forms that listen for changes;
    ''' their paint code toggles the terminated text.
    ''' </summary>
    Private Shared Sub blinkTimer_Tick(sender As Object, e As EventArgs) Handles blinkTimer.Tick
        For Each frm As Form In Application.OpenForms
            Dim container As IEmployeeStatusContainer = TryCast(frm, IEmployeeStatusContainer)
            If container Is Nothing OrElse Not container.WillListenForChanges Then Continue For
            If container.EmployeeStatusStripLabel IsNot Nothing Then container.EmployeeStatusStripLabel.Invalidate()
        Next
    End Sub

#End Region

End Class
