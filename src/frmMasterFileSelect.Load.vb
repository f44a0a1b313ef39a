' Prepares a master-file selection form when it loads, driven entirely by the shared value
' strMFType. The handler sets the icon, status strips and icons, then picks a window caption from
' strMFType. It clears twenty entry slots in arrayEntryFound and arrayEntryValue. For a listed
' subset of types it loads the list through PopulateGenericDataTable. Finally it narrows the form
' when the second column heading is hidden. strMFType has to be set before the form loads, because
' every branch here reads it.
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs once on the form's Load event, so the caption, cleared slots and loaded data are all in
    ''' place before the user sees the form.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = GetTELTANORIcon("icoQSSPERSONNEL24")
        SetUpStatusStrips()
        SetupIcons()
        ' String cases compare exactly under the default Option Compare Binary, which is why
        ' several types list both a mixed-case and a lower-case spelling. A value matching no case
        ' leaves the caption as the designer set it.
        Select Case strMFType
            Case "EmpType", "emptype" : Text = "Employee type selection"
            Case "RepCode", "repcode" : Text = "Report code selection"
            Case "LeaveGrp", "leavegrp" : Text = "Leave group selection"
            Case "Ethniccode", "ethniccode" : Text = "Ethnic code selection"
            Case "BargainingUnit", "bargainingunit" : Text = "Bargaining unit selection"
            Case "TerminationReason", "terminationreason" : Text = "Termination reason selection"
            Case "PayCode", "paycode" : Text = "Pay code selection"
            Case "RetSys", "retsys" : Text = "Retirement system selection"
            Case "JobCat", "jobcat" : Text = "Job category selection"
            Case "WorkLoc", "workloc" : Text = "Work location selection"
            Case "PayLoc", "payloc" : Text = "Pay location selection"
            Case "ControlGrp", "controlgrp" : Text = "Control group selection"
            Case "BankTR", "banktr" : Text = "Bank transaction type selection"
            Case "JobCode", "jobcode" : Text = "Job code selection"
            Case "raceethnic" : Text = "Race ethnic selection"
            Case "race" : Text = "Race selection"
            Case "workcalendar" : Text = "Work calendar selection"
            Case "salaryschedule" : Text = "Salary schedule selection"
            Case "payschedule" : Text = "Pay schedule selection"
            Case "statdedprofile" : Text = "Stat-Ded profile selection"
            Case "dpo" : Text = "DPO selection"
            Case "payname" : Text = "Payname selection"
            Case "pay type", "pay type2" : Text = "Pay Type Selection"
            Case "pay code" : Text = "Pay Code Selection"
            Case "pay schedule", "pay schedule2" : Text = "Pay Schedule Selection"
            Case "Sta Ded", "Sta Ded2" : Text = "Sta Ded Selection"
            Case "field" : Text = "Field Selection"
            Case "bargaining unit" : Text = "Bargaining Unit Selection"
            Case "Emp Type" : Text = "Employee Type Selection"
            Case "control group" : Text = "Control Group Selection"
            Case "pay location" : Text = "Pay Location Selection"
            Case "ret system" : Text = "Ret System Selection"
            Case "comment type" : Text = "Comment Type Selection"
            Case "leave group" : Text = "Leave Group Selection"
            Case "report code" : Text = "Report Code Selection"
            Case "package code" : Text = "Package Code Selection"
            Case "benefit status" : Text = "Benefit Status Selection"
            Case "plan code" : Text = "Plan Code Selection"
            Case "level code", "package level code" : Text = "Level Code Selection"
            Case "plan range" : Text = "Plan Range Selection"
            Case "dependent code" : Text = "Dependent Code Selection"
            Case "plan code from" : Text = "Plan Code From Selection"
            Case "plan code new" : Text = "Plan Code New Selection"
            Case "plan code add" : Text = "Plan Code Add Selection"
            Case "paf actions", "pafcode" : Text = "PAF Action Code Selection"
            Case "job code" : Text = "Job Code Selection"
            Case "salary schedule" : Text = "Salary Schedule Selection"
            Case "pay line 1" : Text = "Pay Line 1 Selection"
            Case "pay line 2" : Text = "Pay Line 2 Selection"
            Case "pay line 3" : Text = "Pay Line 3 Selection"
            Case "selections" : Text = "Selections Selection"
            Case "contract type" : Text = "Contract Type Selection"
            Case "work calendar" : Text = "Work Calendar Selection"
            Case "sort" : Text = "Sort Sequence Selection"
            Case "pafcat" : Text = "PAF Category Selection"
            Case "deductions" : Text = "Vol Ded Selection"
        End Select
        ' Resets indexes 0 through 19, so both arrays need at least twenty elements or this loop
        ' throws IndexOutOfRangeException. Each value is reset to a single space rather than an
        ' empty string.
        For i As Integer = 0 To 19
            arrayEntryFound(i) = False
            arrayEntryValue(i) = " "
        Next
        ' Only the types listed here are filled through PopulateGenericDataTable. Types that have
        ' a caption but are not listed, such as "field" or "sort", get no data loaded by this
        ' handler.
        Select Case strMFType
            Case "EmpType", "emptype", "RepCode", "repcode", "LeaveGrp", "leavegrp", "EthnicCode", "ethniccode", "BargainingUnit", "bargainingunit",
                 "TerminationReason", "terminationreason", "PayCode", "paycode", "RetSys", "retsys", "JobCat", "jobcat", "PayLoc", "payloc", "WorkLoc", "workloc",
                 "ControlGrp", "controlgrp", "BankTR", "banktr", "JobCode", "jobcode", "pafcode", "pafcat", "raceethnic", "workcalendar", "salaryschedule",
                 "payschedule", "statdedprofile", "dpo", "payname", "race", "pay type", "deductions"
                PopulateGenericDataTable()
        End Select
        ' With the second heading hidden, the form width is set so it ends after qlstbx0 plus a
        ' margin equal to qlstBxFrom's left offset. For example, Left 12, Width 300 and
        ' qlstBxFrom.Left 8 give a width of 320. The resize is skipped when the form is maximized
        ' or minimized.
        If qlblColHeading2.Visible = False AndAlso WindowState = FormWindowState.Normal Then
            Width = qlstbx0.Left + qlstbx0.Width + qlstBxFrom.Left
        End If
    End Sub
#End Region 'Windows Form Designer generated code

End Class
