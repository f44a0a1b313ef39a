' Hosts any one of eight batch-job request screens in a single form. The shared selTree key, set
' by LoadSelection before the form loads, picks which lazily built user control is added, sized
' and titled. Every toolbar and menu action (clear, save preset, retrieve preset, submit) then
' switches on that same key. Submit runs ValidateChildren and a per-screen Check function, and
' passes a payload string through the control type's Send method. It then sends that string under
' a fixed server task and waits, pumping messages, until ProcessReport or HandleTimeout clears the
' shared _IsSearching and _IsProcessing flags. ProcessReport cuts the server text into fixed-width
' job-script lines kept in holdJobScript, and window position and size are read at load and
' written at closing under names built from the key.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.QSSXDSProxy
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures


''' <summary>
''' One instance shows one screen for its whole life, because the screen is chosen once in
''' frmReport_Load and kept in formTree.
''' </summary>
Public Class frmReport
    Inherits System.Windows.Forms.Form
    Private usersecPRD010 As String
    ''' <summary>
    ''' Filled in frmReport_Load from the PAYEIS entry of _SecuritySettings, held as a string.
    ''' </summary>
    Private usersecPAYEIS As String
    ''' <summary>
    ''' Must be set through LoadSelection before the form loads. Each form copies it when it
    ''' loads, so a later call does not change forms that are already open.
    ''' </summary>
    Public Shared selTree As String
    ''' <summary>
    ''' Per-instance copy of selTree taken at load. Load, submit, clear, save, retrieve and the
    ''' settings names all switch on it. A key outside the eight handled cases adds no control and
    ''' leaves clear, save and retrieve without effect.
    ''' </summary>
    Private formTree As String
    ''' <summary>
    ''' Shared by all instances and overwritten at each load from the settings. The values are held
    ''' as strings and converted with CInt only when they are applied to the form.
    ''' </summary>
    Private Shared FormLocationX As String
    Private Shared FormLocationY As String
    ''' <summary>
    ''' 906 by 788 is the default size, used both as the settings default and as the fallback when a
    ''' stored value cannot be converted.
    ''' </summary>
    Private Shared FormWidth As String = "906"
    Private Shared FormHeight As String = "788"
    ''' <summary>
    ''' Submit sets this before sending and spins on it with DoEvents. ProcessReport clears it on
    ''' status "03" or "04", and HandleTimeout clears it. Being Shared, its value is common to every
    ''' open instance.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    ''' <summary>
    ''' Submit waits on this after _IsSearching. ProcessReport and HandleTimeout clear it together
    ''' with _IsSearching.
    ''' </summary>
    Private Shared _IsProcessing As Boolean = False


    ''' <summary>
    ''' Job-script lines from the current submit, grown with ReDim Preserve as each chunk arrives in
    ''' ProcessReport, and read back by the View Job Script menu item. It starts with two slots and
    ''' is shared across instances.
    ''' </summary>
    Public Shared holdJobScript(1) As String
    Dim c As Integer
    Friend snapshotFile As String()
    Friend snapshotSize As Integer
    Friend retrieveClick As Boolean = False

    ''' <summary>
    ''' Created in the constructor by SetUpStatusStrips. DisplayMsg writes through it, so it must
    ''' exist before any Check function, CheckGenericRange or ProcessReport runs.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    Friend errorMsg As String
    Private Shared booFoundSSN As Boolean
    Private Shared booValidCTCFile As Boolean
    Private Shared booValidFile As Boolean
    ''' <summary>
    ''' These flags and counters are set back to their starting values each time ProcessReport runs.
    ''' </summary>
    Dim lvGpSartFlag As Boolean = False
    Dim lvGpEndFlag As Boolean = False
    Dim flagC As Integer = 0
    Dim checkE As Integer = 0
    Dim bucketPreStart As Boolean
    Dim bucketStart As Boolean
    Dim flagB As Integer
    Dim repFlag400 As Integer = 0
    Dim repFlag920 As Boolean = False
    ''' <summary>
    ''' Number of job-script lines stored so far for the current submit. Submit sets it to zero, and
    ''' ProcessReport uses it as the offset for the next chunk's lines, then adds that chunk's
    ''' count.
    ''' </summary>
    Dim intJobScriptEntries As Integer
    Dim booFilesInvalid As Boolean
    Dim booPayrollInvalid As Boolean
    Dim holdfiles As String()
    Dim filesnotfound As String()

    Dim booOptionSelected As Boolean

    ''' <summary>
    ''' Backing fields for the screen controls. Each one stays Nothing until its property below is
    ''' first read.
    ''' </summary>
    Private _PYB000 As ucPYB000
    Private _PYB400 As ucPYB400
    Private _PYB010 As ucPYB010
    Private _PYB200 As ucPYB200

    Private _PTA200 As ucPTA200
    Private _PTA210 As ucPTA210
    Private _PTA400 As ucPTA400
    Private _PTA910 As ucPTA910

    ''' <summary>
    ''' Creates the control on first access and returns the same instance afterwards. The other
    ''' seven properties work the same way, so reading any of them creates that control even if it
    ''' is never added to the form.
    ''' </summary>
    Friend ReadOnly Property PYB000 As ucPYB000
        Get
            If _PYB000 Is Nothing Then
                _PYB000 = New ucPYB000
            End If
            Return _PYB000
        End Get
    End Property

    Friend ReadOnly Property PYB400 As ucPYB400
        Get
            If _PYB400 Is Nothing Then
                _PYB400 = New ucPYB400
            End If
            Return _PYB400
        End Get
    End Property

    Friend ReadOnly Property PYB010 As ucPYB010
        Get
            If _PYB010 Is Nothing Then
                _PYB010 = New ucPYB010
            End If
            Return _PYB010
        End Get
    End Property

    Friend ReadOnly Property PYB200 As ucPYB200
        Get
            If _PYB200 Is Nothing Then
                _PYB200 = New ucPYB200
            End If
            Return _PYB200
        End Get
    End Property

    Friend ReadOnly Property PTA200 As ucPTA200
        Get
            If _PTA200 Is Nothing Then
                _PTA200 = New ucPTA200
            End If
            Return _PTA200
        End Get
    End Property

    Friend ReadOnly Property PTA210 As ucPTA210
        Get
            If _PTA210 Is Nothing Then
                _PTA210 = New ucPTA210
            End If
            Return _PTA210
        End Get
    End Property

    Friend ReadOnly Property PTA400 As ucPTA400
        Get
            If _PTA400 Is Nothing Then
                _PTA400 = New ucPTA400
            End If
            Return _PTA400
        End Get
    End Property

    Friend ReadOnly Property PTA910 As ucPTA910
        Get
            If _PTA910 Is Nothing Then
                _PTA910 = New ucPTA910
            End If
            Return _PTA910
        End Get
    End Property

    ''' <summary>
    ''' Sets the toolbar icons and tips and hides the clear dropdown. It then copies selTree into
    ''' formTree and mounts the matching control at (40, 80), sizing the form 100 wider and 170
    ''' taller than the control. Finally it restores the saved position and size for that screen key
    ''' and lets ValidateFormSizing pull the form back onto the screen.
    ''' </summary>
    Private Sub frmReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Icon = GetTELTANORIcon("icoQSSJOBMENU24")
        tlStrpBttnSave.Image = GetTELTANORIcon("icoDISJ24").ToBitmap
        tlStrpBttnSave.ToolTipText = "Save Preset [Ctrl+A]"
        tlStrpBttnRetrieve.Image = GetTELTANORIcon("icoOPEN24").ToBitmap
        tlStrpBttnRetrieve.ToolTipText = "Retrieve Preset [Ctrl+T]"
        tlStrpBttnClear.Image = GetTELTANORIcon("icoERASE24").ToBitmap
        tlStrpBttnClear.ToolTipText = "Clear Screen [Shift+F1]"
        tlStrpBttnSubmit.Image = GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tlStrpBttnSubmit.ToolTipText = "Submit [Ctrl+S]"
        tlStrpBttnPrtScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"
        tlStrpBttnClose.Image = GetTELTANORIcon("icoEXITS24").ToBitmap
        tlStrpBttnClose.ToolTipText = "Close Form [F12]"
        tsddClear.Image = GetTELTANORIcon("icoERASE24").ToBitmap
        mnuClearMenu.Visible = False
        tsddClear.Visible = False

        usersecPAYEIS = _SecuritySettings("PAYEIS").ToString
        formTree = selTree
        Select Case formTree
            Case "pyb005"
                With PYB000
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PYB000)
                    ' Anchored on all four sides with AutoScroll and AutoSize on, so the control
                    ' follows the form as it is resized. The same settings are repeated for every
                    ' screen except PTA910.
                    PYB000.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    PYB000.AutoScroll = True
                    PYB000.AutoScrollMargin = New Size(0, 0)
                    PYB000.AutoSize = True


                    ' For example, a control 700 wide and 500 tall gives a form of 800 by 670
                    ' here. The width and height applied from the settings further down then
                    ' replace this size.
                    Me.Size = New System.Drawing.Size(PYB000.Width + 100, PYB000.Height + 170)

                    Me.Text = "Update Payroll Batching Definition File ( PYB000 )"
                End With

            Case "pyb400"
                With PYB400
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PYB400)
                    PYB400.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    PYB400.AutoScroll = True
                    PYB400.AutoScrollMargin = New Size(0, 0)
                    PYB400.AutoSize = True


                    Me.Size = New System.Drawing.Size(PYB400.Width + 100, PYB400.Height + 170)

                    Me.Text = "Update Payroll From Payroll Batching ( PYB400 )"
                End With
            ' Two keys share PYB010. Save, retrieve and the window settings all use formTree, so
            ' pyb100 and pyb110 keep separate presets and separate positions and sizes.
            Case "pyb100", "pyb110"
                With PYB010
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PYB010)
                    PYB010.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    PYB010.AutoScroll = True
                    PYB010.AutoScrollMargin = New Size(0, 0)
                    PYB010.AutoSize = True


                    Me.Size = New System.Drawing.Size(PYB010.Width + 100, PYB010.Height + 170)

                    Me.Text = "Request Payroll Batch Report ( PYB010 )"
                End With
            Case "pyb200"
                With PYB200
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PYB200)
                    PYB200.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    PYB200.AutoScroll = True
                    PYB200.AutoScrollMargin = New Size(0, 0)
                    PYB200.AutoSize = True


                    Me.Size = New System.Drawing.Size(PYB200.Width + 100, PYB200.Height + 170)

                    Me.Text = "Request Transaction Report ( PYB200 )"
                End With
            Case "pta200"
                With PTA200
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PTA200)
                    PTA200.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    PTA200.AutoScroll = True
                    PTA200.AutoScrollMargin = New Size(0, 0)
                    PTA200.AutoSize = True


                    Me.Size = New System.Drawing.Size(PTA200.Width + 100, PTA200.Height + 170)

                    Me.Text = "Request Turnaround Report ( PTA200 )"
                End With
            Case "pta210"
                With PTA210
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PTA210)
                    PTA210.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    PTA210.AutoScroll = True
                    PTA210.AutoScrollMargin = New Size(0, 0)
                    PTA210.AutoSize = True


                    Me.Size = New System.Drawing.Size(PTA210.Width + 100, PTA210.Height + 170)

                    Me.Text = "Site Batch Transaction Report ( PTA210 )"
                End With
            Case "pta400"
                With PTA400
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PTA400)
                    PTA400.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    PTA400.AutoScroll = True
                    PTA400.AutoScrollMargin = New Size(0, 0)
                    PTA400.AutoSize = True


                    Me.Size = New System.Drawing.Size(PTA400.Width + 100, PTA400.Height + 170)

                    Me.Text = "Post Time and Attendance Batch Report ( PTA400 )"
                End With
            Case "pta910"
                With PTA910
                    .Left = 40
                    .Top = 80
                    Me.Controls.Add(PTA910)
                    ' PTA910 alone is anchored only top-left, with no AutoScroll or AutoSize. The
                    ' form's minimum size is held at the control plus the same margins, so the
                    ' form cannot be shrunk below its contents.
                    PTA910.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                    Me.Size = New System.Drawing.Size(PTA910.Width + 100, PTA910.Height + 170)
                    Me.MinimumSize = New Size(PTA910.Width + 100, PTA910.Height + 170)

                    Me.Text = "Purge Unused Time and Attendance Forms ( PTA910 )"
                End With
        End Select

        ' The names are the screen key followed by LocX, LocY, Width or Height in the GENERAL
        ' section, the same names SaveSettings writes. The defaults are 0, 0 and 906 by 788.
        FormLocationX = SettingValue("GENERAL", (formTree & "LocX"), "0")
        FormLocationY = SettingValue("GENERAL", (formTree & "LocY"), "0")

        FormWidth = SettingValue("GENERAL", (formTree & "Width"), "906")
        FormHeight = SettingValue("GENERAL", (formTree & "Height"), "788")

        ' CInt throws on a stored value it cannot convert, and the catch then places the form at
        ' (0, 0). For example, a stored "abc" for either coordinate gives the top-left corner.
        Try
            Dim PointX As Integer = CInt(FormLocationX)
            Dim PointY As Integer = CInt(FormLocationY)
            Dim MyPoint As New Point(PointX, PointY)
            Me.Location = MyPoint
        Catch ex As Exception
            Me.Location = New Point(0, 0)
        End Try

        ' Because the setting defaults are 906 and 788, this always replaces the control-based
        ' size set earlier. A stored value CInt cannot convert falls back to the same 906 by 788.
        Try
            Dim iWidth As Integer = CInt(FormWidth)
            Dim iHeight As Integer = CInt(FormHeight)
            Me.Width = iWidth
            Me.Height = iHeight
        Catch ex As Exception
            Me.Width = 906
            Me.Height = 788
        End Try

        'Validate form sizes by setting to default bounds
        'if the form is not visible on the screen
        CoreRoutines.ValidateFormSizing(Me, 906, 788, 0, 0, -1, -1, -1, -1)
    End Sub
    Public Shared Sub LoadSelection(ByVal selectTree As String)
        selTree = selectTree
    End Sub

    ''' <summary>
    ''' Puts msg on the status strip. The Check functions and CheckGenericRange report every failure
    ''' this way, and it is called with an empty string before each send and on every key press.
    ''' </summary>
    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub
    ''' <summary>
    ''' The wait cursor doubles as a reentrancy guard. A click while a submit is in progress returns
    ''' at once. Exceptions from Submit are shown in a message box, and Finally always restores
    ''' the default cursor.
    ''' </summary>
    Private Sub tlStrpBttnSubmit_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnSubmit.Click, SubmitToolStripMenuItem.Click
        Try

            If Me.Cursor Is Cursors.WaitCursor Then
                Exit Sub
            Else
                Me.Cursor = Cursors.WaitCursor

            End If
            Submit()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QSSNETHRXLaunch")

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Runs one validate, send and wait cycle. It clears the line count and the job-script box,
    ''' checks the active screen, and gets the payload from the control type's Send. It then sends
    ''' the command, blocks in DoEvents loops until a reply or timeout clears the flags, and finally
    ''' puts the saved task information back.
    ''' </summary>
    Private Sub Submit()
        Dim s As String = ""
        intJobScriptEntries = 0
        ' Cleared before sending because ProcessReport appends every received chunk of lines to
        ' this box.
        frmJobScript.RichTextBox1.Clear()

        ' Moving focus to the dummy box makes the control being edited lose focus, so its own
        ' validation runs before ValidateChildren and the checks read the values.
        txtfocusdummy.Focus()
        Select Case formTree
            Case "pyb005"
                ' ValidateChildren returns False when a Validating handler cancels. A Check
                ' function returns True when it has already shown a message and focused the field.
                ' Either result stops the submit before anything is sent, and the same pattern
                ' repeats for every screen.
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPYB000() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ' The payload s starts empty and is passed to the control type's shared Send.
                ' Whatever s holds afterwards is the text sent below.
                ucPYB000.Send(s)
            Case "pyb400"
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPYB400() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ucPYB400.Send(s)
            Case "pyb100", "pyb110"
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPYB010() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ucPYB010.Send(s)
            Case "pyb200"
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPYB200() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ucPYB200.Send(s)
            Case "pta200"
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPTA200() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ucPTA200.Send(s)
            Case "pta210"
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPTA210() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ucPTA210.Send(s)
            Case "pta400"
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPTA400() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ucPTA400.Send(s)
            Case "pta910"
                If ValidateChildren() = False Then
                    Exit Sub
                End If
                If CheckPTA910() = True Then
                    Exit Sub
                End If
                DisplayMsg("")
                ucPTA910.Send(s)
        End Select

        Dim strStatus As String = "04"
        Dim strCommand As String = "01"
        ' Every job type is submitted under the same task, HRE/HRXSUB/GENERAL, with status "04"
        ' and command "01". Only the payload s differs. The shared task is put back afterwards.
        Dim holdTask As ServerTaskInfo = _TaskInformation
        With _TaskInformation
            .Task_App = "HRE"
            .Task_Module = "HRXSUB"
            .Task_Task = "GENERAL"

        End With
        ' The proxy receives the changed task before sending, because the command below is built
        ' from _MySocketProxy.TaskInfo.
        _MySocketProxy.TaskInfo = _TaskInformation

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()

        ' Set before the handlers are attached and the command is sent, so a quick reply that
        ' clears it cannot be overwritten by this line afterwards.
        _IsSearching = True
        ' These handlers are added on every submit. ProcessReport removes both on status "03" or
        ' "04", and HandleTimeout removes both.
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessReport
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, strStatus, strCommand, "00", "Y", s))

        ' Busy-waits while pumping messages, so replies and timeouts can reach the handlers on
        ' this thread. Other UI events, including another click on Submit, are also processed
        ' during the wait, and the click handler's wait-cursor check covers that case.
        While _IsSearching : Application.DoEvents() : End While
        'Loop until the Processing is done
        While _IsProcessing
            Application.DoEvents()
        End While
        ' The task is put back only after both loops end, so it stays HRE/HRXSUB/GENERAL for the
        ' whole exchange with the server.
        _TaskInformation = holdTask
        _MySocketProxy.TaskInfo = holdTask
    End Sub
    ''' <summary>
    ''' Returns True when the check fails, the opposite sense to CheckGenericRange. The year must be
    ''' exactly two characters, so "5" or "2025" fails, and so does "  " after trimming. The message
    ''' is shown and focus moves to the box.
    ''' </summary>
    Private Function CheckPYB000() As Boolean
        Dim result As Boolean = False
        With PYB000
            If Trim(.qtxtBxYr.Text) = "" OrElse .qtxtBxYr.Text.Length <> 2 Then
                DisplayMsg("Fiscal Year is required.")
                .qtxtBxYr.Focus()
                result = True
            End If
        End With

        Return result
    End Function

    ''' <summary>
    ''' Same two-character year rule, applied to txtFiscalYear. It returns True at once on failure
    ''' and False otherwise.
    ''' </summary>
    Private Function CheckPYB400() As Boolean
        Dim result As Boolean = False
        With PYB400
            If Trim(.txtFiscalYear.Text) = "" OrElse .txtFiscalYear.Text.Length <> 2 Then
                DisplayMsg("Year is required.")
                .txtFiscalYear.Focus()
                Return True
            End If
        End With

        Return result
    End Function
    ''' <summary>
    ''' Checks in order and stops at the first failure. The rules are: a two-character year, Batch
    ''' From present and not zero, and Batch To present. CheckGenericRange then pads both batch
    ''' values to From's MaxLength and compares them. Returns True on failure.
    ''' </summary>
    Private Function CheckPYB010() As Boolean

        Dim result As Boolean = False
        With PYB010
            If Trim(.qtxtBxYr.Text) = "" OrElse .qtxtBxYr.Text.Length <> 2 Then
                DisplayMsg("Year is required.")
                .qtxtBxYr.Focus()
                Return True
            ElseIf Trim(.txtBatchFrom.Text) = "" Then
                DisplayMsg("Batch From is required.")
                .txtBatchFrom.Focus()
                Return True
            ElseIf CInt(.txtBatchFrom.Text) = 0 Then
                DisplayMsg("Batch From must be greater than 0.")
                .txtBatchFrom.Focus()
                Return True
            ElseIf Trim(.txtBatchTo.Text) = "" Then
                DisplayMsg("Batch To is required.")
                .txtBatchTo.Focus()
                Return True
            ElseIf CheckGenericRange(.txtBatchFrom, .txtBatchTo, True) = False Then
                Return True
            Else
                Return result 'false
            End If
        End With
    End Function
    ''' <summary>
    ''' Same sequence as CheckPYB010, applied to PYB200's year and batch range.
    ''' </summary>
    Private Function CheckPYB200() As Boolean

        Dim result As Boolean = False
        With PYB200
            If Trim(.qtxtBxYr.Text) = "" OrElse .qtxtBxYr.Text.Length <> 2 Then
                DisplayMsg("Year is required.")
                .qtxtBxYr.Focus()
                Return True
            ElseIf Trim(.txtBatchFrom.Text) = "" Then
                DisplayMsg("Batch From is required.")
                .txtBatchFrom.Focus()
                Return True
            ElseIf CInt(.txtBatchFrom.Text) = 0 Then
                DisplayMsg("Batch From must be greater than 0.")
                .txtBatchFrom.Focus()
                Return True
            ElseIf Trim(.txtBatchTo.Text) = "" Then
                DisplayMsg("Batch To is required.")
                .txtBatchTo.Focus()
                Return True
            ElseIf CheckGenericRange(.txtBatchFrom, .txtBatchTo, True) = False Then
                Return True
            Else
                Return result 'false
            End If
        End With
    End Function
    ''' <summary>
    ''' Requires a batch, then a start date and an end date. Each date must not be the zero date and
    ''' must fall in fiscal year UserYear. CheckGenericRange then rejects a start later than the
    ''' end. Returns True on failure.
    ''' </summary>
    Private Function CheckPTA200() As Boolean
        Dim result As Boolean = False
        With PTA200
            If .qtxtBatch.Text = "" Then
                DisplayMsg("Batch is required")
                .qtxtBatch.Focus()
                Return True
            ElseIf isZeroDate(.qdateStart.DateOnScreen) Then
                DisplayMsg("Start Date is required")
                .qdateStart.Focus()
                Return True
            ElseIf InCurrentFiscalYear(.qdateStart.DateOnScreen, UserYear) = False Then
                DisplayMsg("Start Date must be in fiscal year " & UserYear)
                .qdateStart.Focus()
                Return True
            ElseIf isZeroDate(.qdateEnd.DateOnScreen) Then
                DisplayMsg("End Date is required")
                Return True
            ElseIf InCurrentFiscalYear(.qdateEnd.DateOnScreen, UserYear) = False Then
                DisplayMsg("End Date must be in fiscal year " & UserYear)
                .qdateEnd.Focus()
                Return True
            ElseIf CheckGenericRange(.qdateStart, .qdateEnd, True) = False Then
                Return True
            Else
                Return result 'false
            End If
        End With
    End Function
    ''' <summary>
    ''' Only the batch is required. Returns True when it is empty and False otherwise.
    ''' </summary>
    Private Function CheckPTA210() As Boolean
        Dim result As Boolean = False
        With PTA210
            If .qtxtBatch.Text = "" Then
                DisplayMsg("Batch is required")
                .qtxtBatch.Focus()
                Return True
            Else
                Return result 'false
            End If
        End With
    End Function
    ''' <summary>
    ''' Same single batch rule as CheckPTA210.
    ''' </summary>
    Private Function CheckPTA400() As Boolean
        Dim result As Boolean = False
        With PTA400
            If .qtxtBatch.Text = "" Then
                DisplayMsg("Batch is required")
                .qtxtBatch.Focus()
                Return True
            Else
                Return result 'false
            End If
        End With
    End Function
    ''' <summary>
    ''' From and To must both be non-blank after trimming, and CheckGenericRange with numeric
    ''' padding must accept the pair. Returns True on failure.
    ''' </summary>
    Private Function CheckPTA910() As Boolean

        Dim result As Boolean = False
        With PTA910
            If Trim(.qtxtFrom.Text) = "" Then
                DisplayMsg("From value is required.")
                .qtxtFrom.Focus()
                Return True 'True
            ElseIf Trim(.qtxtTo.Text) = "" Then
                DisplayMsg("To value is required")
                .qtxtTo.Focus()
                Return True
            ElseIf CheckGenericRange(.qtxtFrom, .qtxtTo, True) = False Then
                Return True
            Else
                Return result 'false
            End If
        End With
    End Function
    ''' <summary>
    ''' Returns True when the pair is acceptable. It returns False after showing a message and
    ''' focusing the offending control. Text boxes are compared as strings, left-padded with zeros
    ''' to From's MaxLength when booIsnumeric is set. Date pickers are compared by DateOnScreen
    ''' against the zero date and against each other. Any exception ends the checks, and the method
    ''' then returns True.
    ''' </summary>
    Public Function CheckGenericRange(ByVal FromControl As Control, ByVal ToControl As Control, Optional ByVal booIsnumeric As Boolean = False) As Boolean

        Try
            'Determine what we are dealing with so we only need one function!
            If TypeOf (FromControl) Is TELTANORTextBox Then
                ' Both boxes empty passes. If only one side is filled, the check fails with a
                ' message naming the missing side and focuses that box.
                If Not (FromControl.Text Is Nothing) AndAlso FromControl.Text.Length <> 0 Then
                    If Not (ToControl.Text Is Nothing) AndAlso ToControl.Text.Length <> 0 Then
                        ' For numeric values we need to pad zeros to the left.
                        If booIsnumeric = True Then
                            Dim tmpFromControl As TELTANORTextBox = CType(FromControl, TELTANORTextBox)
                            Dim tmpToControl As TextBox = CType(ToControl, TELTANORTextBox)
                            ' The padding is written back into the boxes, so the user sees the
                            ' zero-filled values. Both boxes use From's MaxLength, so equal
                            ' lengths make the string order match numeric order. For example, "9"
                            ' and "10" with MaxLength 4 become "0009" and "0010".
                            tmpFromControl.Text = tmpFromControl.Text.PadLeft(tmpFromControl.MaxLength, CChar("0"))
                            tmpToControl.Text = tmpToControl.Text.PadLeft(tmpFromControl.MaxLength, CChar("0"))
                        End If
                        ' This is a string comparison. Without the padding above, "9" would sort
                        ' after "10" and the check would fail.
                        If (FromControl.Text > ToControl.Text) Then
                            DisplayMsg("From may not be greater than To")
                            FromControl.Focus()
                            Return (False)
                        End If
                    Else
                        DisplayMsg("To is required when From is entered")
                        ToControl.Focus()
                        Return False
                    End If
                ElseIf Not (ToControl.Text Is Nothing) AndAlso ToControl.Text.Length <> 0 Then
                    DisplayMsg("From is required when To is entered")
                    FromControl.Focus()
                    Return (False)

                End If

            End If
            ' Tested separately from the text box case. ToControl is cast to the picker type as
            ' well, so both controls of a pair are expected to be pickers.
            If TypeOf (FromControl) Is TELTANORDateTimePicker2 Then
                Dim FromPicker As TELTANORDateTimePicker2 = CType(FromControl, TELTANORDateTimePicker2)
                Dim ToPicker As TELTANORDateTimePicker2 = CType(ToControl, TELTANORDateTimePicker2)

                ' Both dates zero passes. From zero with To set fails, and To zero with From set
                ' fails. From later than To also fails; for example, From on the 10th and To on
                ' the 1st of the same month fails on the last test.
                If FromPicker.DateOnScreen = TELTANORDateTimePicker2.ZERO_DATE Then
                    If ToPicker.DateOnScreen <> TELTANORDateTimePicker2.ZERO_DATE Then

                        DisplayMsg("From date is required when To date is entered")
                        FromControl.Focus()
                        Return (False)
                    End If
                ElseIf ToPicker.DateOnScreen = TELTANORDateTimePicker2.ZERO_DATE Then
                    DisplayMsg("To date is required when From date is entered")
                    ToControl.Focus()
                    Return (False)
                ElseIf (FromPicker.DateOnScreen > ToPicker.DateOnScreen) Then
                    DisplayMsg("From date may not be greater than To date")
                    FromControl.Focus()
                    Return (False)
                End If
            End If
        Catch ex As Exception

        End Try
        Return (True)
    End Function

    ''' <summary>
    ''' Callback for NotifyProcessCommand. On status "03" it detaches both handlers, reports the job
    ''' and shows "Last Job" on the status strip. On "04" it detaches both handlers and shows the
    ''' server text. On "01" or "02" the handlers stay attached for further replies. In every case
    ''' it then appends strInfo to the job script as fixed-width lines.
    ''' </summary>
    Protected Friend Sub ProcessReport(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)

        Dim s As String
        Select Case MH.strStatus
            Case "03"
                RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                Dim msg As String = ""
                MessageBox.Show("Job Submission Successful " & strInfo, "QSSNETHRXLaunch")
                ' For a QDBI server the whole text follows "Last Job"; for any other server, only
                ' its first eight characters do.
                If _MySocketProxy.ServerDataType = "QDBI" Then
                    msg = "Last Job " & strInfo
                Else
                    msg = "Last Job " & strInfo.Substring(0, 8)
                End If
                DisplayMsg(msg)
                ' Clearing both flags ends Submit's wait loops once this handler returns.
                _IsProcessing = False
                _IsSearching = False


            Case "04"
                RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                MessageBox.Show(strInfo, "QSSNETHRXLaunch")
                _IsProcessing = False
                _IsSearching = False

            Case "01", "02"

        End Select

        lvGpSartFlag = False
        lvGpEndFlag = False
        flagC = 0
        c = 0
        checkE = 0
        bucketPreStart = False
        bucketStart = False
        flagB = 0
        repFlag400 = 0
        repFlag920 = False
        ' The sender is cast to the socket proxy to read ServerDataType. MPE servers send
        ' 72-character lines, and all others send 128-character lines.
        If CType(sender, TELTANORNetBase.TELTANORSocketProxy).ServerDataType = "MPE" Then
            'Get Job Script
            Dim i As Double = strInfo.Length / 72
            ' ReDim Preserve keeps the lines from earlier chunks. The new upper bound is the
            ' chunk's count plus the offset.
            ReDim Preserve holdJobScript(CInt(i) + intJobScriptEntries)
            For a As Double = 1 To i
                s = getJobScriptLine(Mid(strInfo, 1 + (CInt(a) - 1) * 72, 72))
                frmJobScript.RichTextBox1.Text &= s
                holdJobScript(CInt(a - 1) + intJobScriptEntries) = s
            Next
            intJobScriptEntries += CInt(i)
        Else
            ' Here a partial last line is kept, because a remainder adds one. For example, 300
            ' characters gives 2.34 + 1 = 3.34. The loop runs b = 1 to 3, and the third line is
            ' the last 44 characters. CInt(3.34) = 3 is the count added.
            Dim i1 As Double = strInfo.Length / 128
            If strInfo.Length Mod 128 <> 0 Then i1 += 1
            ReDim Preserve holdJobScript(CInt(i1) + intJobScriptEntries)
            For b As Double = 1 To i1
                s = getJobScriptLine(Mid(strInfo, 1 + (CInt(b) - 1) * 128, 128))
                frmJobScript.RichTextBox1.Text &= s
                holdJobScript(CInt(b - 1) + intJobScriptEntries) = s
            Next
            intJobScriptEntries += CInt(i1)
        End If
    End Sub

    ''' <summary>
    ''' A chunk equal to exactly "PACT" becomes " !PACT" with no line break. Any other chunk is
    ''' trimmed, prefixed with a space and ends with a newline.
    ''' </summary>
    Private Function getJobScriptLine(ByVal s1 As String) As String
        Dim s As String = ""
        If s1 = "PACT" Then
            s &= " !" & s1.Trim
        Else
            s &= " " & s1.Trim & System.Environment.NewLine
        End If
        Return s
    End Function
    ''' <summary>
    ''' Calls ClearField on the active screen's control. ClearScreenToolStripMenuItem_Click does the
    ''' same dispatch from the menu.
    ''' </summary>
    Private Sub tlStrpBttnClear_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnClear.Click, mnuClearTab.Click, tsbClearTab.Click
        Select Case formTree
            Case "pyb005"
                PYB000.ClearField()
            Case "pyb400"
                PYB400.ClearField()
            Case "pyb100", "pyb110"
                PYB010.ClearField()
            Case "pyb200"
                PYB200.ClearField()
            Case "pta200"
                PTA200.ClearField()
            Case "pta210"
                PTA210.ClearField()
            Case "pta400"
                PTA400.ClearField()
            Case "pta910"
                PTA910.ClearField()
        End Select


    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    ''' <summary>
    ''' Each Save method adds the active control's fields as bulk tags. It stores them under
    ''' PresetSystem, the upper-cased screen key and the fixed "00" and "0001", which are the same
    ''' keys its Retrieve method reads.
    ''' </summary>
    Private Sub tlStrpBttnSave_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnSave.Click, SavePresetsToolStripMenuItem.Click
        Select Case formTree
            Case "pyb005"
                SavePYB000()
            Case "pyb400"
                SavePYB400()
            Case "pyb100", "pyb110"
                SavePYB010()
            Case "pyb200"
                SavePYB200()
            Case "pta200"
                SavePTA200()
            Case "pta210"
                SavePTA210()
            Case "pta400"
                SavePTA400()
            Case "pta910"
                SavePTA910()
        End Select
    End Sub

#Region "Save Functions"
    ''' <summary>
    ''' ValidateChildren runs first so pending edits are validated, but its result is not checked
    ''' and the values are saved either way. The tag names here must match those read in
    ''' RetrievePYB000.
    ''' </summary>
    Public Sub SavePYB000()
        With PYB000
            ValidateChildren()
            Preset.AddBulkTagValue("Title", .qtxtBxRepTitle3.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtBxYr.Text, False)
            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub
    Public Sub SavePYB010()
        With PYB010

            ValidateChildren()
            Preset.AddBulkTagValue("Title", .qtxtBxRepTitle3.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtBxYr.Text, False)
            Preset.AddBulkTagValue("Select", .qcmbMode.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("From", .txtBatchFrom.Text, False)
            Preset.AddBulkTagValue("To", .txtBatchTo.Text, False)

            'SAVE DISTRICTS HERE
            Dim q As Integer
            Dim ss As Integer
            ' Each grid cell (q, ss) is stored as "Site" followed by ss and then q, for ss 0 to 5
            ' and q 0 to 15. ss is always one digit, so the names stay distinct; for example, ss 2
            ' and q 11 give "Site211". Empty cells are skipped, and RetrievePYB010 reads the same
            ' names.
            For ss = 0 To 5
                For q = 0 To 15
                    If .qgrdSites(q, ss).Value IsNot Nothing Then
                        Preset.AddBulkTagValue("Site" & ss.ToString & q.ToString, .qgrdSites(q, ss).Value.ToString, False)
                    End If
                Next
            Next

            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub

    Public Sub SavePYB200()
        With PYB200

            ValidateChildren()
            Preset.AddBulkTagValue("Title", .qtxtBxRepTitle3.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtBxYr.Text, False)
            Preset.AddBulkTagValue("Sort", .qcmbSort.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("From", .txtBatchFrom.Text, False)
            Preset.AddBulkTagValue("To", .txtBatchTo.Text, False)
            ' Dates are saved with DateOnScreen.ToString, and RetrievePYB200 turns them back with
            ' CDate. The saved text must therefore be in a form CDate accepts under the current
            ' culture.
            Preset.AddBulkTagValue("DateFrom", .qdateTransactionFrom.DateOnScreen.ToString, False)
            Preset.AddBulkTagValue("DateTo", .qdateTransactionTo.DateOnScreen.ToString, False)
            'check if any codes exist
            Dim c As Integer
            Dim codename As String
            Dim codeBox As TELTANORTextBox
            ' The code boxes are looked up by name, qtxtCode1 to qtxtCode10. Only names found
            ' among the control's direct children are saved, because ContainsKey does not search
            ' nested containers.
            For c = 1 To 10
                codename = "qtxtCode" & c.ToString
                If .Controls.ContainsKey(codename) Then
                    codeBox = CType(.Controls(codename), TELTANORTextBox)
                    Preset.AddBulkTagValue("Code" & c.ToString, codeBox.Text, False)
                End If
            Next

            Preset.AddBulkTagValue("Option", .qcmbOption.SelectedValue.ToString, False)

            'SAVE DISTRICTS HERE
            Dim q As Integer
            Dim ss As Integer
            For ss = 0 To 5
                For q = 0 To 15
                    If .qgrdSites(q, ss).Value IsNot Nothing Then
                        Preset.AddBulkTagValue("Site" & ss.ToString & q.ToString, .qgrdSites(q, ss).Value.ToString, False)
                    End If
                Next
            Next

            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub

    Public Sub SavePTA200()
        With PTA200

            ValidateChildren()
            Preset.AddBulkTagValue("Batch", .qtxtBatch.Text, False)
            Preset.AddBulkTagValue("Site", .qcmbSite.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("Start", .qdateStart.DateOnScreen.ToString, False)
            Preset.AddBulkTagValue("End", .qdateEnd.DateOnScreen.ToString, False)
            Preset.AddBulkTagValue("Type", .qcmbTransactionType.SelectedValue.ToString, False)
            Dim vals As String()
            ' GetValues(True) supplies one value per item, and the loop runs to Count - 1. The
            ' tags are named PT10, PT11 and so on in item order; the PT2 and PS lists below follow
            ' the same scheme.
            vals = .UcMFPayType1.GetValues(True)
            Dim i As Integer
            For i = 0 To .UcMFPayType1.Count - 1
                Preset.AddBulkTagValue("PT1" & i.ToString, vals(i), False)
            Next
            vals = .UcMFPayType2.GetValues(True)
            For i = 0 To .UcMFPayType2.Count - 1
                Preset.AddBulkTagValue("PT2" & i.ToString, vals(i), False)
            Next

            vals = .UcPaySchedule1.GetValues(True)
            For i = 0 To .UcPaySchedule1.Count - 1
                Preset.AddBulkTagValue("PS" & i.ToString, vals(i), False)
            Next

            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub

    Public Sub SavePTA210()
        With PTA210
            ValidateChildren()
            Preset.AddBulkTagValue("Batch", .qtxtBatch.Text, False)
            Preset.AddBulkTagValue("Site", .qcmbSite.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("Title", .txtReportTitle.Text, False)
            Preset.AddBulkTagValue("Type", .qcmbTransactionType.SelectedValue.ToString, False)
            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub

    Public Sub SavePTA400()
        With PTA400

            ValidateChildren()
            Preset.AddBulkTagValue("Batch", .qtxtBatch.Text, False)
            Preset.AddBulkTagValue("FY", .txtFY.Text, False)
            Preset.AddBulkTagValue("Title", .txtReportTitle.Text, False)
            Preset.AddBulkTagValue("Option", .qcmbReportOptions.SelectedValue.ToString, False)

            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub
    Public Sub SavePTA910()
        With PTA910
            ValidateChildren()
            Preset.AddBulkTagValue("From", .qtxtFrom.Text, False)
            Preset.AddBulkTagValue("To", .qtxtTo.Text, False)
            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub

    Public Sub SavePYB400()
        With PYB400

            ValidateChildren()
            ' The check box is saved as "True" or "False", which RetrievePYB400 turns back into a
            ' Boolean with CBool.
            Preset.AddBulkTagValue("Title", .qtxtBxRpTitle.Text, False)
            Preset.AddBulkTagValue("Year", .txtFiscalYear.Text, False)
            Preset.AddBulkTagValue("Load", .qcmbLoadOption.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("PaySched", .qcmbPaySchedule.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("W4SDP", .qchkUseW4.Checked.ToString, False)


            Preset.SaveBulkTags(PresetSystem, formTree.ToUpper, "00", "0001")
        End With
    End Sub
    ''' <summary>
    ''' Walks the control's children through up to four nested TabControl or TabPage levels.
    ''' Anything found at a fifth level is passed on as it is. Every control that is not a container
    ''' goes to ProcessField, which fills the local SaveFields array in visit order.
    ''' </summary>
    Public Sub SaveFieldsNewWay(ByVal IncomingUC As Control)
        Dim c As Control
        Dim c1 As Control
        Dim c2 As Control
        Dim c3 As Control

        '--------- default controls -------------
        Dim SaveFields(300) As String 'Maximum fields on a form is (3 x 100) 
        Dim SaveFieldCount As Integer = 0

        For Each c In IncomingUC.Controls

            If TypeOf (c) Is TabControl Or TypeOf (c) Is TabPage Then
                For Each c1 In c.Controls
                    If TypeOf (c1) Is TabControl Or TypeOf (c1) Is TabPage Then
                        For Each c2 In (c1.Controls)
                            If TypeOf (c2) Is TabControl Or TypeOf (c2) Is TabPage Then
                                For Each c3 In (c2.Controls)
                                    If TypeOf (c3) Is TabControl Or TypeOf (c3) Is TabPage Then
                                        For Each c4 As Control In (c3.Controls)
                                            ProcessField(c4, SaveFields, SaveFieldCount)
                                        Next
                                    Else
                                        ProcessField(c3, SaveFields, SaveFieldCount)
                                    End If

                                Next
                            Else
                                ProcessField(c2, SaveFields, SaveFieldCount)
                            End If

                        Next
                    Else
                        ProcessField(c1, SaveFields, SaveFieldCount)
                    End If

                Next
            Else
                ProcessField(c, SaveFields, SaveFieldCount)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Stores the text of TextBox, MaskedTextBox and TELTANORComboBox controls at SaveFieldCount
    ''' and advances the count. A CheckBox only advances the count, leaving its slot empty. Other
    ''' control types leave both the array and the count unchanged.
    ''' </summary>
    Public Sub ProcessField(ByVal ControlIN As Control, ByRef SaveFields() As String, ByRef SaveFieldCount As Integer)
        If TypeOf (ControlIN) Is TextBox Then
            SaveFields(SaveFieldCount) = ControlIN.Text
            SaveFieldCount += 1
        Else
            If TypeOf (ControlIN) Is CheckBox Then
                SaveFieldCount += 1
            Else
                If TypeOf (ControlIN) Is MaskedTextBox Then
                    SaveFields(SaveFieldCount) = ControlIN.Text
                    SaveFieldCount += 1
                Else
                    ' TELTANORComboBox is tested before the plain ComboBox branch, so it stores
                    ' Text. The plain ComboBox branch stores ToString() instead.
                    If TypeOf (ControlIN) Is TELTANORComboBox Then
                        SaveFields(SaveFieldCount) = ControlIN.Text
                        SaveFieldCount += 1
                    Else
                        If TypeOf (ControlIN) Is ComboBox Then
                            SaveFields(SaveFieldCount) = ControlIN.ToString()
                            SaveFieldCount += 1
                        End If
                    End If

                End If
            End If
        End If
    End Sub
    Public Sub RetrieveFieldsNewWay(ByVal IncomingUC As Control)

        Dim c As Control
        Dim cnt As Integer = 0

        For Each c In IncomingUC.Controls

            If Not TypeOf (c) Is TextBox Then
                If Not TypeOf (c) Is CheckBox Then
                End If
            End If

            cnt += 1
        Next
    End Sub
#End Region
#Region "Retrieve Functions"
    ''' <summary>
    ''' Calls the active screen's Retrieve method. An exception, for example CDate on a value it
    ''' cannot convert, stops the retrieve at that field. Fields set before it keep their new
    ''' values, and no message is shown.
    ''' </summary>
    Private Sub tlStrpBttnRetrieve_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnRetrieve.Click, RetrievePresetsToolStripMenuItem.Click
        Try

            Select Case formTree
                Case "pyb005"
                    RetrievePYB000()
                Case "pyb400"
                    RetrievePYB400()
                Case "pyb100", "pyb110"
                    RetrievePYB010()
                Case "pyb200"
                    RetrievePYB200()
                Case "pta200"
                    RetrievePTA200()
                Case "pta210"
                    RetrievePTA210()
                Case "pta400"
                    RetrievePTA400()
                Case "pta910"
                    RetrievePTA910()


            End Select
        Catch ex As Exception

        End Try
    End Sub
    Public Sub RetrievePYB000()
        With PYB000

            ' Fields change only when GetBulkTags returns True. The second argument to
            ' BulkTagsValue is what a field receives when that tag is absent.
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtBxRepTitle3.Text = Preset.BulkTagsValue("Title", "")
                .qtxtBxYr.Text = Preset.BulkTagsValue("Year", "")
            End If

        End With
    End Sub
    Public Sub RetrievePYB400()
        With PYB400
            'load date for previous preset
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title", "")
                .txtFiscalYear.Text = Preset.BulkTagsValue("Year", "")
                .qcmbLoadOption.SelectedValue = Preset.BulkTagsValue("Load", "")
                .qcmbPaySchedule.SelectedValue = Preset.BulkTagsValue("PaySched", "")
                .qchkUseW4.Checked = CBool(Preset.BulkTagsValue("W4SDP", ""))


            End If
        End With
    End Sub
    Public Sub RetrievePYB010()
        With PYB010
            'load date for previous preset
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtBxRepTitle3.Text = Preset.BulkTagsValue("Title", "")
                .qtxtBxYr.Text = Preset.BulkTagsValue("Year", "")
                .qcmbMode.SelectedValue = Preset.BulkTagsValue("Select", "")
                .txtBatchFrom.Text = Preset.BulkTagsValue("From", "")
                .txtBatchTo.Text = Preset.BulkTagsValue("To", "")

                'LOAD DISTRICTS HERE
                Dim q As Integer
                Dim ss As Integer
                For ss = 0 To 5
                    For q = 0 To 15
                        ' Every cell is assigned, so a cell with no saved tag receives the empty
                        ' string and loses whatever the grid held before.
                        .qgrdSites(q, ss).Value = Preset.BulkTagsValue("Site" & ss.ToString & q.ToString, "")
                    Next
                Next


            End If
        End With
    End Sub
    Public Sub RetrievePYB200()
        With PYB200
            'load date for previous preset
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtBxRepTitle3.Text = Preset.BulkTagsValue("Title", "")
                .qtxtBxYr.Text = Preset.BulkTagsValue("Year", "")
                .qcmbSort.SelectedValue = Preset.BulkTagsValue("Sort", "")
                .txtBatchFrom.Text = Preset.BulkTagsValue("From", "")
                .txtBatchTo.Text = Preset.BulkTagsValue("To", "")
                .qdateTransactionFrom.Value = CDate(Preset.BulkTagsValue("DateFrom", ""))
                .qdateTransactionTo.Value = CDate(Preset.BulkTagsValue("DateTo", ""))

                'check if any codes exist
                Dim c As Integer
                Dim codename As String
                Dim codeBox As TELTANORTextBox
                For c = 1 To 10
                    codename = "qtxtCode" & c.ToString
                    If .Controls.ContainsKey(codename) Then
                        codeBox = CType(.Controls(codename), TELTANORTextBox)
                        ' Uses the same name lookup as SavePYB200, so a code box that exists now
                        ' but had no tag at save time is set to the empty string.
                        codeBox.Text = Preset.BulkTagsValue("Code" & c.ToString, "")
                    End If
                Next

                .qcmbOption.SelectedValue = Preset.BulkTagsValue("Option", "")

                'LOAD DISTRICTS HERE
                Dim q As Integer
                Dim ss As Integer
                For ss = 0 To 5
                    For q = 0 To 15
                        .qgrdSites(q, ss).Value = Preset.BulkTagsValue("Site" & ss.ToString & q.ToString, "")
                    Next
                Next

            End If
        End With
    End Sub
    Public Sub RetrievePTA200()
        With PTA200
            'load date for previous preset
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtBatch.Text = Preset.BulkTagsValue("Batch", "")
                .qcmbSite.SelectedValue = Preset.BulkTagsValue("Site", "")
                .qdateStart.Value = CDate(Preset.BulkTagsValue("Start", ""))
                .qdateEnd.Value = CDate(Preset.BulkTagsValue("End", ""))
                .qcmbTransactionType.SelectedValue = Preset.BulkTagsValue("Type", "")

                ' One 13-element buffer, indices 0 to 12, is filled for each list in turn and
                ' passed whole to SetValues. For each list only the first Count entries are
                ' written.
                Dim vals1(12) As String
                Dim i As Integer
                For i = 0 To .UcMFPayType1.Count - 1
                    vals1(i) = Preset.BulkTagsValue("PT1" & i.ToString, "")
                Next
                .UcMFPayType1.SetValues(vals1)
                For i = 0 To .UcMFPayType2.Count - 1
                    vals1(i) = Preset.BulkTagsValue("PT2" & i.ToString, "")
                Next

                .UcMFPayType2.SetValues(vals1)
                For i = 0 To .UcPaySchedule1.Count - 1
                    vals1(i) = Preset.BulkTagsValue("PS" & i.ToString, "")
                Next
                .UcPaySchedule1.SetValues(vals1)
            End If
        End With
    End Sub
    Public Sub RetrievePTA210()
        With PTA210
            'load date for previous preset
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtBatch.Text = Preset.BulkTagsValue("Batch", "")
                .qcmbSite.SelectedValue = Preset.BulkTagsValue("Site", "")
                .txtReportTitle.Text = Preset.BulkTagsValue("Title", "")
                .qcmbTransactionType.SelectedValue = Preset.BulkTagsValue("Type", "")
            End If
        End With
    End Sub

    Public Sub RetrievePTA400()
        With PTA400
            ' With On Error Resume Next, a failing assignment is skipped and the next one still
            ' runs. One bad value therefore does not stop the rest, unlike the other Retrieve
            ' methods, which leave the error to the click handler.
            On Error Resume Next
            'load date for previous preset
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtBatch.Text = Preset.BulkTagsValue("Batch", "")
                .txtFY.Text = Preset.BulkTagsValue("FY", "")
                .txtReportTitle.Text = Preset.BulkTagsValue("Title", "")
                .qcmbReportOptions.SelectedValue = Preset.BulkTagsValue("Option", "")
            End If
        End With
    End Sub
    Public Sub RetrievePTA910()
        With PTA910
            If Preset.GetBulkTags(PresetSystem, formTree.ToUpper, "00", "0001") Then
                .qtxtFrom.Text = Preset.BulkTagsValue("From", "")
                .qtxtTo.Text = Preset.BulkTagsValue("To", "")
            End If
        End With
    End Sub
#End Region

#Region "Set Combo Boxes To User District Functions"
    ''' <summary>
    ''' Selects the first item whose first two characters equal the stored value for fieldname,
    ''' formatted as two digits. UserDiNo is used when the tag is absent. For example, a stored "7"
    ''' becomes "07" and matches an item starting with "07". A disabled combo is left alone, and an
    ''' exception ends the search with the selection unchanged.
    ''' </summary>
    Public Sub SetDistrictCombo(ByRef combo As TELTANORComboBox, ByVal fieldname As String)
        Try
            If combo.Enabled Then
                For i As Integer = 0 To combo.Items.Count
                    If (combo.Items(i).ToString().Substring(0, 2) = String.Format("{0:00}", Val(Preset.BulkTagsValue(fieldname, UserDiNo)))) Then
                        combo.SelectedIndex = i
                        Exit For
                    End If

                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Three-character variant of the same search. Each item's first three characters are trimmed
    ''' and zero-padded back to three characters. For example, an item starting "7  " becomes "007"
    ''' and matches a stored "7" formatted as "007".
    ''' </summary>
    Public Sub SetDistrictComboQDBI(ByRef combo As TELTANORComboBox, ByVal fieldname As String)
        Try
            If combo.Enabled Then
                For i As Integer = 0 To combo.Items.Count
                    If combo.Items(i).ToString().Substring(0, 3).Trim.PadLeft(3, "0"c) = String.Format("{0:000}", Val(Preset.BulkTagsValue(fieldname, UserDiNo))) Then
                        combo.SelectedIndex = i
                        Exit For
                    End If

                Next
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region


    Private Sub CancelCloseF12ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same dispatch as tlStrpBttnClear_Click, reached from this menu item.
    ''' </summary>
    Private Sub ClearScreenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClearScreenToolStripMenuItem.Click
        Select Case formTree
            Case "pyb005"
                PYB000.ClearField()
            Case "pyb400"
                PYB400.ClearField()
            Case "pyb100", "pyb110"
                PYB010.ClearField()
            Case "pyb200"
                PYB200.ClearField()
            Case "pta200"
                PTA200.ClearField()
            Case "pta210"
                PTA210.ClearField()
            Case "pta400"
                PTA400.ClearField()
            Case "pta910"
                PTA910.ClearField()
        End Select
    End Sub

    Private Sub PrintScreenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintScreenToolStripMenuItem.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnClose_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the stored lines once: the box, which ProcessReport filled as they arrived, is
    ''' cleared first. Index i - 1 runs from 0 to UBound - 1.
    ''' </summary>
    Private Sub ViewJobScriptToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ViewJobScriptToolStripMenuItem.Click
        frmJobScript.RichTextBox1.Clear()
        For i = 1 To UBound(holdJobScript)
            If i = 95 Then
                i = 95
            End If
            frmJobScript.RichTextBox1.Text &= holdJobScript(i - 1)
        Next
        frmJobScript.Show()
    End Sub

    ''' <summary>
    ''' SetUpStatusStrips runs right after InitializeComponent, so _SSManager exists before Load and
    ''' before any DisplayMsg call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        SetUpStatusStrips()
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub SetUpStatusStrips()


        _SSManager = New TELTANORStatusStripManager(Me)

        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.Normal, TELTANOREnumerations.DATA_FORM_MODE.MenuMode)


    End Sub


    ''' <summary>
    ''' Any key press the form receives clears the status message. Keys typed in child controls
    ''' reach this handler only when KeyPreview is on.
    ''' </summary>
    Private Sub Form_Keypreview(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        DisplayMsg("")
    End Sub



    ''' <summary>
    ''' Runs on every close, including the close button and the menu item, both of which call
    ''' Me.Close, so position and size are saved each time.
    ''' </summary>
    Private Sub frmCSI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Queues the position and size under the same GENERAL names that frmReport_Load reads, then
    ''' commits them with UpdateSettings. When ClearSettingsOnExit is set, it queues the single
    ''' update shown instead of these four.
    ''' </summary>
    Private Sub SaveSettings()
        If ClearSettingsOnExit Then
            AddSettingsUpdate("", "", "", CStr(True), False)
            UpdateSettings()
        Else

            AddSettingsUpdate("GENERAL", formTree & "LocX", Me.Location.X.ToString, formTree & "LocX", False)
            AddSettingsUpdate("GENERAL", formTree & "LocY", Me.Location.Y.ToString, formTree & "LocY", False)

            AddSettingsUpdate("GENERAL", formTree & "Width", Me.Width.ToString, formTree & "Width", False)
            AddSettingsUpdate("GENERAL", formTree & "Height", Me.Height.ToString, formTree & "Height", False)
            UpdateSettings()

        End If
    End Sub


    ''' <summary>
    ''' Callback for NotifyServerTimeout. It detaches both handlers, each in its own Try so a
    ''' failure on one does not skip the other. It then clears both flags so Submit's wait loops
    ''' end. No message is shown, and no job-script lines are added.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessReport

        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Catch ex As Exception

        End Try

        _IsSearching = False
        _IsProcessing = False

    End Sub

    ''' <summary>
    ''' Brings the form to the front and gives it focus when it first appears.
    ''' </summary>
    Private Sub frmReport_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        Me.Activate()
    End Sub
End Class
