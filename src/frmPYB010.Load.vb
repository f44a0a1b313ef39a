' Sets up the pay batch form when it opens and chooses which of three profile views to show. The
' load handler reads the user's security flags to hide profile menus and pick a profile, builds
' the column layout of two in-memory tables, loads batches for the user's year, then runs the
' chosen profile's loader before applying toolbar icons and saved window size. A shared
' _CurrentProfile value picks both the profile loader here and the grid setup in
' SetupGridSettings. The formMode property also refreshes field enablement whenever it is
' assigned.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.DatabaseLayer
Imports TELTANORSystem.TELTANORGlobal
Imports TELTANORSystem.ConstantsAndStructures

Partial Public Class frmPYB010
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Setting the mode refreshes field enablement straight away through EnableDisableFields, so
    ''' callers never need a separate refresh step.
    ''' </summary>
    Friend Property formMode() As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
        Get

            Return _formMode
        End Get
        Set(ByVal Value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

            _formMode = Value
            Call EnableDisableFields()
        End Set
    End Property

    ''' <summary>
    ''' The PYB010 security string must be at least three characters long, or the third Substring
    ''' call throws.
    ''' </summary>
    Private Sub ucJH0010_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the security profile.
        If EntryPoint._SecuritySettings.Item("PYB010").ToString.Substring(0, 1) <> "Y" Then
            mnuProfile1.Enabled = False
            mnuProfile1.Visible = False
        Else
            _CurrentProfile = "0"
        End If

        ' Each allowed profile overwrites _CurrentProfile, so the highest allowed one wins. For
        ' example, "YYN" sets "0" and then "1", and "1" stays. If no flag is Y, nothing here sets
        ' it, and the Select below falls to LoadProfile0.
        If EntryPoint._SecuritySettings.Item("PYB010").ToString.Substring(1, 1) <> "Y" Then
            mnuProfile2.Enabled = False
            mnuProfile2.Visible = False
        Else
            _CurrentProfile = "1"
        End If
        If EntryPoint._SecuritySettings.Item("PYB010").ToString.Substring(2, 1) <> "Y" Then
            mnuProfile3.Enabled = False
            mnuProfile3.Visible = False
        Else
            _CurrentProfile = "2"
        End If
        _Mode = "1"

        'Set the Current Year to the Current Year.
        _CurrentYear = modGlobal.getFullYear(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)

        ' Columns must exist before GetPayBatch and the profile loaders run against these tables.
        Call SetupDataTables()
        Call LoadHardCodedDropDowns(False)

        ' The flag stays True only while the batch data and profile load, and is reset to False
        ' right after.
        _booLoadingOption = True
        Call GetPayBatch(EntryPoint._MySocketProxy, TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)


        Select Case _CurrentProfile
            Case "1"
                Call LoadProfile1()
            Case "2"
                Call LoadProfile2()
                ' Only profile "2" has its menu item checked here.
                mnuProfile3.Checked = True
            Case Else
                Call LoadProfile0()
        End Select
        _booLoadingOption = False

        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24")
        tlStrpBttnSave.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tlStrpBttnSave.ToolTipText = "Save [F9]"

        tlStrpBttnAdd.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tlStrpBttnAdd.ToolTipText = "Add Row [F6]"

        tlStrpBttnCopy.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoADDROW24").ToBitmap
        tlStrpBttnCopy.ToolTipText = "Batch Copy"

        tlsbReport.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoWRITE24").ToBitmap
        tlsbReport.ToolTipText = "Create Report"

        tlStrpBttnPrtScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"

        tlStrpBttnClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tlStrpBttnClose.ToolTipText = "Close Form [F12]"

        tsbGridoutput.ToolTipText = "Grid Output - Shift + F11 "

        tsbGridoutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()

        Call LoadFormDimensions()

        ' Setting TopMost on and then off brings the form to the front without leaving it pinned
        ' above other windows.
        Me.TopMost = True
        Me.TopMost = False
        ' Cleared last so that values set during loading do not count as unsaved edits.
        _IsDirty = False
    End Sub
    Private Sub LoadFormDimensions()
        ' 958 by 586 is the fallback size passed to both calls. Saved settings are applied first
        ' and then checked by ValidateFormSizing.
        Call TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 958, 586, "")
        Call TELTANORSystem.TELTANORNetBase.CoreRoutines.ValidateFormSizing(Me, 958, 586)
    End Sub

    ''' <summary>
    ''' Defines the schemas only; no rows are added. DataColumnCollection.Add throws on a duplicate
    ''' name, so this can run only once per table instance.
    ''' </summary>
    Private Function SetupDataTables() As String
        ' Each transaction row carries its batch's Pbc pay schedule and payroll begin and end
        ' fields alongside its own Pbs fields. Dates are DateTime columns while the matching times
        ' and ids are strings.
        With dtPayBatchTran
            .Columns.Add("PbsRefDist", Type.GetType("System.String"))
            .Columns.Add("PbsRefYear", Type.GetType("System.String"))
            .Columns.Add("PbsNo", Type.GetType("System.String"))
            .Columns.Add("PbsSite", Type.GetType("System.String"))
            .Columns.Add("PbsStatus", Type.GetType("System.String"))
            .Columns.Add("PbsBalanceFlag", Type.GetType("System.String"))
            .Columns.Add("PbsType", Type.GetType("System.String"))
            .Columns.Add("PbsDateOpen", Type.GetType("System.DateTime"))
            .Columns.Add("PbsDateClosed", Type.GetType("System.DateTime"))
            .Columns.Add("PbsDateReleased", Type.GetType("System.DateTime"))
            .Columns.Add("PbsDateProcessed", Type.GetType("System.DateTime"))
            .Columns.Add("PbsTimeOpen", Type.GetType("System.String"))
            .Columns.Add("PbsTimeClosed", Type.GetType("System.String"))
            .Columns.Add("PbsTimeReleased", Type.GetType("System.String"))
            .Columns.Add("PbsTimeProcessed", Type.GetType("System.String"))
            .Columns.Add("PbsIdOpen", Type.GetType("System.String"))
            .Columns.Add("PbsIdClosed", Type.GetType("System.String"))
            .Columns.Add("PbsIdReleased", Type.GetType("System.String"))
            .Columns.Add("PbsIdProcessed", Type.GetType("System.String"))
            .Columns.Add("PbsRecord", Type.GetType("System.String"))
            .Columns.Add("PbcPaySched", Type.GetType("System.String"))
            .Columns.Add("PbcPayrollBeg", Type.GetType("System.String"))
            .Columns.Add("PbcPayrollEnd", Type.GetType("System.String"))
        End With
        ' Beyond the batch fields, ComboboxDesc and RowChanged are extra string columns.
        ' dtPayBatch also has DateMod, TimeMod and IdMod fields that the transaction table lacks.
        With dtPayBatch
            .Columns.Add("PbcRefDist", Type.GetType("System.String"))
            .Columns.Add("PbcRefYear", Type.GetType("System.String"))
            .Columns.Add("PbcNo", Type.GetType("System.String"))
            .Columns.Add("PbcDesc", Type.GetType("System.String"))
            .Columns.Add("PbcPaySched", Type.GetType("System.String"))
            .Columns.Add("PbcPayrollBeg", Type.GetType("System.String"))
            .Columns.Add("PbcPayrollEnd", Type.GetType("System.String"))
            .Columns.Add("PbcStatus", Type.GetType("System.String"))
            .Columns.Add("PbcDateOpen", Type.GetType("System.DateTime"))
            .Columns.Add("PbcDateClosed", Type.GetType("System.DateTime"))
            .Columns.Add("PbcDateReleased", Type.GetType("System.DateTime"))
            .Columns.Add("PbcDateProcessed", Type.GetType("System.DateTime"))
            .Columns.Add("PbcDateMod", Type.GetType("System.DateTime"))
            .Columns.Add("PbcTimeOpen", Type.GetType("System.String"))
            .Columns.Add("PbcTimeClosed", Type.GetType("System.String"))
            .Columns.Add("PbcTimeReleased", Type.GetType("System.String"))
            .Columns.Add("PbcTimeProcessed", Type.GetType("System.String"))
            .Columns.Add("PbcTimeMod", Type.GetType("System.String"))
            .Columns.Add("PbcIdOpen", Type.GetType("System.String"))
            .Columns.Add("PbcIdClosed", Type.GetType("System.String"))
            .Columns.Add("PbcIdReleased", Type.GetType("System.String"))
            .Columns.Add("PbcIdProcessed", Type.GetType("System.String"))
            .Columns.Add("PbcIdMod", Type.GetType("System.String"))
            .Columns.Add("PbcRecord", Type.GetType("System.String"))
            .Columns.Add("ComboboxDesc", Type.GetType("System.String"))
            .Columns.Add("RowChanged", Type.GetType("System.String"))
        End With

        ' The return value is always an empty string.
        Return ""
    End Function
    ''' <summary>
    ''' Uses the same profile mapping as the Load handler: "1" and "2" get their own layouts, and
    ''' "0" or any other value gets Option0.
    ''' </summary>
    Private Function SetupGridSettings() As String
        Select Case _CurrentProfile
            Case "1"
                SetupGridSettingsOption1()
            Case "2"
                SetupGridSettingsOption2()
            Case Else
                SetupGridSettingsOption0()
        End Select

        Return ""
    End Function


End Class
