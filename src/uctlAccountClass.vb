' Wraps an account-number editing control in a user control that exposes its Text and ClipText,
' raises AccountTextChanged on each text change, and switches editability from a form mode. The
' district given to the second constructor drives the control's setup and the GL lookup requests.
' A lookup starts from the button or the inner control's RequestLookUp event: the shared
' GLLookupWrapper is configured and shown. BackgroundWorker1 then polls the wrapper for the chosen
' account and passes the result back to the UI thread through UpdateAccountClass and
' UpdateClipText. UpdateClipText also stores the account as item 0, which acctAccount_Leave
' restores while the control is not editable.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Imports System.ComponentModel

Public Class uctlAccountClass

    ''' <summary>
    ''' Raised for every TextChanged of the inner control, including changes made through Text,
    ''' ClipText, Clear and the lookup result.
    ''' </summary>
    Public Event AccountTextChanged(sender As Object, newAccountText As String)
    Private Delegate Sub UpdateAcctClassClipText(clipText As String)
    Private _mode As TELTANOREnumerations.DATA_FORM_MODE
    Private _editable As Boolean = True
    ''' <summary>
    ''' Set only by the district constructor; SetUp and both lookup paths read its No and YrNo, so
    ''' with the parameterless constructor it keeps its default value.
    ''' </summary>
    Private _district As GLDSYS.DISTRICT

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Assigned through the Mode property so Editable and the inner control are updated
        ' together.
        Mode = TELTANOREnumerations.DATA_FORM_MODE.TELTANORBrowseData
    End Sub

    Public Sub New(district As GLDSYS.DISTRICT, mode As TELTANOREnumerations.DATA_FORM_MODE)
        Me.New()

        _district = district
        SetUp()
        ' A blank district number or year forces browse mode. It is assigned through the Mode
        ' property, so Editable is recomputed here.
        If district.No.Trim() = String.Empty Or district.YrNo.Trim() = String.Empty Then
            mode = TELTANOREnumerations.DATA_FORM_MODE.TELTANORBrowseData
        End If
        Me.Mode = mode

    End Sub

    Public Property Editable() As Boolean
        Get
            Return _editable
        End Get
        Set(ByVal Value As Boolean)
            _editable = Value
            setEditable()
        End Set
    End Property

    Public Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _mode
        End Get
        Set(ByVal Value As TELTANOREnumerations.DATA_FORM_MODE)
            _mode = Value
            ' CBool turns any nonzero mode value into True (editable) and zero into False; the
            ' Editable setter then pushes the result to the inner control.
            Editable = CBool(_mode)
        End Set
    End Property

    Public Property ClipText As String
        Get
            Return acctAccount.ClipText
        End Get
        Set(value As String)
            acctAccount.ClipText = value
        End Set
    End Property
    Public Overrides Property Text As String
        Get
            Return acctAccount.Text
        End Get
        Set(value As String)
            acctAccount.Text = value
        End Set
    End Property

    Friend Sub Clear()
        acctAccount.Clear()

        ' The list is emptied first, then the displayed text, so acctAccount_Leave has no item 0
        ' to restore afterwards.
        acctAccount.Text = Nothing
    End Sub
    Public Sub SetUp()
        modGlobal.SetUpAccountClass(acctAccount, _district)

        Try
            ' Any exception from this 28-character assignment is swallowed, leaving the control as
            ' the setup call configured it.
            acctAccount.ClipText = New String("?", 28)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Called on the BackgroundWorker thread; BeginInvoke queues UpdateClipText on the control's UI
    ''' thread without waiting for it to run.
    ''' </summary>
    Private Sub UpdateAccountClass(clipText As String)
        BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)
        Application.DoEvents()
    End Sub
    Private Sub UpdateClipText(clipText As String)

        ' Pseudo mode is toggled off before the new clip text is assigned.
        If acctAccount.PseudoMode Then
            acctAccount.ToggleAccountMode()
        End If
        acctAccount.ClipText = clipText

        ' The list is reduced to the single formatted account and selected, making it item 0 for
        ' acctAccount_Leave.
        acctAccount.Clear()
        acctAccount.AddItem(acctAccount.Text)
        acctAccount.SelectedIndex = 0
    End Sub

    Friend Sub SetUpAccountClass(ByRef actin As TELTANORAccountClassEditingControl, Districtin As GLDSYS.DISTRICT)
        ' Any failing assignment is skipped and the rest of the layout is still applied.
        On Error Resume Next
        Dim I As Integer

        ' Nine numeric fields: 2 digits, three of 4, one of 1 followed by ".", then four of 3 with
        ' no delimiter after the last, giving NN-NNNN-NNNN-NNNN-N.NNN-NNN-NNN-NNN, 27 digits in
        ' all.
        actin.FldCount = 9

        For I = 0 To 8
            If I = 0 Then
                actin.FldLen(I) = 2
                actin.FldDelimiter(I) = "-"
            ElseIf I <= 3 Then
                actin.FldLen(I) = 4
                actin.FldDelimiter(I) = "-"
            ElseIf I = 4 Then
                actin.FldLen(I) = 1
                actin.FldDelimiter(I) = "."
            Else
                actin.FldLen(I) = 3
                If I <> 8 Then
                    actin.FldDelimiter(I) = "-"
                Else
                    actin.FldDelimiter(I) = vbNullChar
                End If
            End If
            actin.FldNumeric(I) = True
        Next

        actin.AcctTitle = Nothing
        actin.AllowLookUp = False
        ' The data name comes from TELTANORClass.UserDiNo and UserYear, not from Districtin.
        actin.DataName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear
        actin.Setup()

    End Sub

    Private Sub setEditable()

        ' AllowLookUp is forced off whenever editability changes, and again on Enter and GotFocus.
        acctAccount.Editable = Editable
        acctAccount.AllowLookUp = False

    End Sub

    Private Sub acctAccount_Enter(sender As Object, e As EventArgs) Handles acctAccount.Enter
        On Error Resume Next
        acctAccount.AllowLookUp = False
    End Sub
    Private Sub acctAccount_TextChanged(sender As Object, e As EventArgs) Handles acctAccount.TextChanged
        RaiseEvent AccountTextChanged(Me, acctAccount.Text)
    End Sub

    Private Sub uctlAccountClass_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub acctAccount_Leave(sender As Object, e As EventArgs) Handles acctAccount.Leave

        ' When read-only, leaving the control puts back item 0, the value last loaded by
        ' UpdateClipText, discarding typed text; with no items the text is left as is.
        If Not Editable Then
            Try
                If acctAccount.Items.Count >= 1 Then
                    acctAccount.Text = acctAccount.Items(0).ToString
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub acctAccount_RequestLookUp(sender As Object, e As EventArgs) Handles acctAccount.RequestLookUp
        Try
            Dim Success As Integer
            GLLookupWrapper.DontReturnAcct = False
            GLLookupWrapper.SessionID = TELTANORClass.SessionID
            GLLookupWrapper.UserDI = _district.No
            GLLookupWrapper.UserYR = _district.YrNo
            GLLookupWrapper.UserSite = TELTANORClass.UserSite
            GLLookupWrapper.DATAName = "AccountEntryList" & _district.No & _district.YrNo
            Try
                ' A nonzero result means a lookup session is already open; if InitLookup throws,
                ' Success stays 0 and the lookup is still shown.
                Success = GLLookupWrapper.InitLookup
            Catch ex As Exception

            End Try

            If Success Then
                MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
            Else
                Try
                    GLLookupWrapper.ShowLookUp(acctAccount.Text)
                    ' Only one poller runs at a time; a request made while it is busy relies on
                    ' the one already running.
                    If Not BackgroundWorker1.IsBusy Then
                        BackgroundWorker1.RunWorkerAsync()
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim newAccountText As String = ""
        ' Polls every 100 ms, and the loop ends only once AccountReturned holds a non-blank value.
        While newAccountText.Trim.Length <= 0
            newAccountText = GLLookupWrapper.AccountReturned
            System.Threading.Thread.Sleep(100)
        End While
        UpdateAccountClass(newAccountText)
    End Sub

    ''' <summary>
    ''' Same sequence as acctAccount_RequestLookUp, started from the button instead.
    ''' </summary>
    Private Sub btnLookup_Click(sender As Object, e As EventArgs) Handles btnLookup.Click
        Try
            Dim Success As Integer
            GLLookupWrapper.DontReturnAcct = False
            GLLookupWrapper.SessionID = TELTANORClass.SessionID
            GLLookupWrapper.UserDI = _district.No
            GLLookupWrapper.UserYR = _district.YrNo
            GLLookupWrapper.UserSite = TELTANORClass.UserSite
            GLLookupWrapper.DATAName = "AccountEntryList" & _district.No & _district.YrNo
            Try
                Success = GLLookupWrapper.InitLookup
            Catch ex As Exception

            End Try

            If Success Then
                MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
            Else
                Try
                    GLLookupWrapper.ShowLookUp(acctAccount.Text)
                    If Not BackgroundWorker1.IsBusy Then
                        BackgroundWorker1.RunWorkerAsync()
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub acctAccount_GotFocus(sender As Object, e As EventArgs) Handles acctAccount.GotFocus
        On Error Resume Next

        acctAccount.AllowLookUp = False

    End Sub

End Class
