' Keeps one shared registry that maps each form's Name to the navigation settings for that form,
' and moves keyboard focus to the fields those settings name. Forms register and de-register
' themselves. The GoTo methods look up a form's settings, find the live control by its stored
' name, and call Focus on the field, which picks a focus technique from the control's exact type.
' ProcessKeyStroke turns Ctrl plus a number-pad digit into a zone hop, and Ctrl+Alt plus a digit
' into a field hop. The whole registry is written to one file with a DataContractSerializer and
' then encrypted. LoadSavedData swaps a loaded registry in, so it must run before forms register
' or their entries are lost.
Imports System.IO
Imports System.Runtime.Serialization
Imports TELTANORSystem.GUI.Controls

''' <summary>
''' This is a SINGLETON class....its sole instance can be accessed via the SingletonInstance shared member
''' Its responsibilities are to coordinate the various forms that interact with it. 
''' The interface into this class is threefold:
'''     1. Register/De-Register relevant datagrid forms. 
'''     2. Provide field navigation services.
'''     3. Serialize and deserialize itself.
''' </summary>
<Serializable> _
Public Class FieldNavigationManager
    ''' <summary>
    ''' Keyed by Form.Name, not by form instance, so two forms with the same Name share one entry.
    ''' Being the only instance field, it is what Serialize writes.
    ''' </summary>
    Private DataFormFieldNavigationInfoMappingDictionary As Dictionary(Of String, FieldNavigationInfo)
    ''' <summary>
    ''' Ordered so that each key's index equals its digit, NumPad0 at 0 through NumPad9 at 9;
    ''' ProcessKeyStroke uses that index directly as the slot number.
    ''' </summary>
    Public Shared ReadOnly NumpadKeys() As System.Windows.Forms.Keys = _
    {Keys.NumPad0, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9}


    ''' <summary>
    ''' Private, so instances are made only inside this class: the shared SingletonInstance and the
    ''' empty manager Deserialize can return.
    ''' </summary>
    Private Sub New()
        DataFormFieldNavigationInfoMappingDictionary = New Dictionary(Of String, FieldNavigationInfo)
    End Sub

    ''' <summary>
    ''' Every shared method reads through this field, so when LoadSavedData replaces it the new
    ''' registry takes effect on the next call.
    ''' </summary>
    Private Shared SingletonInstance As New FieldNavigationManager()
    ''' <summary>
    ''' Built once for the manager type; it writes only fields not marked NonSerialized, which is
    ''' why control references and several slot arrays never reach the file.
    ''' </summary>
    Private Shared NavSerializer As New DataContractSerializer(GetType(FieldNavigationManager))
    ''' <summary>
    ''' Computed when the type is first used, and computed again at the start of Serialize and
    ''' Deserialize so a changed base path is picked up.
    ''' </summary>
    Private Shared SerializationFolder As String = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
    Private Shared ReadOnly SaveName As String = "FieldNavigationManager"

    ''' <summary>
    ''' Called by child forms so they can assign the appropriate FieldNavigationInfo class to anticipate events 
    ''' whereby they are marked for field navigation action.
    ''' </summary>
    Public Shared Function RegisterDataForm(ByVal df As Form, ByVal info As FieldNavigationInfo) As Boolean
        With SingletonInstance
            Dim success As Boolean = False
            Try
                If df Is Nothing Then Return False
                ' A missing info becomes a fresh one with ten empty zone and go-to slots, so every
                ' registered form has a non-Nothing entry.
                If info Is Nothing Then info = New FieldNavigationInfo
                With .DataFormFieldNavigationInfoMappingDictionary
                    Dim key As String = df.Name
                    ' An already registered Name is left untouched and the call returns False, so
                    ' the first registration's settings win.
                    If Not IsDataFormRegistered(df) Then
                        .Add(key, info)
                        success = True
                    End If
                End With
            Catch ex As Exception

            End Try

            ' False covers a Nothing form, a duplicate Name and any swallowed exception alike.
            Return success
        End With
    End Function

    ''' <summary>
    ''' Called by a form to de-register itself from the field navigation manager. This is typically done when a form closes.
    ''' Its associated FieldNavigationInfo class is removed from the internal mapping dictionary. Typically, this method is
    ''' called on the forms closing event so that the FieldNavigationInfo serialization happens when the form leaves.
    ''' </summary>
    Public Shared Function DeRegisterDataForm(ByVal df As Form) As Boolean
        With SingletonInstance
            Dim success As Boolean = False
            Try
                If df Is Nothing Then Return False
                With .DataFormFieldNavigationInfoMappingDictionary
                    Dim key As String = df.Name
                    ' Removing by Name also drops the entry any other open form with that Name
                    ' relies on; nothing is written to disk here, settings persist only through
                    ' Serialize.
                    If .ContainsKey(key) Then
                        .Remove(key)
                        success = True
                    End If
                End With
            Catch ex As Exception

            End Try

            Return success
        End With
    End Function

    ''' <summary>
    ''' Confirms whether or not the given form is registered with the singleton.
    ''' </summary>
    Public Shared Function IsDataFormRegistered(ByVal df As Form) As Boolean
        With SingletonInstance
            Try
                If df Is Nothing Then Return False
                Return .DataFormFieldNavigationInfoMappingDictionary.ContainsKey(df.Name)

            Catch ex As Exception

            End Try
        End With
        Return False
    End Function

    Public Shared Function GetFieldNavigationInfo(ByVal df As Form) As FieldNavigationInfo
        With SingletonInstance
            ' Returns the stored object itself, not a copy, so changes a caller makes to it change
            ' the registry entry directly; a Nothing or unregistered form yields Nothing.
            Dim info As FieldNavigationInfo = Nothing
            If df Is Nothing Then Exit Function
            With .DataFormFieldNavigationInfoMappingDictionary
                If .ContainsKey(df.Name) Then info = .Item(df.Name)
            End With
            Return info
        End With
    End Function

    Private Shared Function GetResolvedControl(ByVal df As Form, ByVal ctrlName As String) As System.Windows.Forms.Control
        If df Is Nothing Then Return Nothing
        Dim controlsList As System.Collections.ArrayList = getAllControlsOnForm(df)
        If controlsList Is Nothing Then Return Nothing
        Dim desiredControl As System.Windows.Forms.Control = Nothing
        ' Takes the first control in list order whose Name matches, so duplicate names resolve to
        ' the earliest one; Nothing when the form, the list or a match is missing.
        For Each ctrl As System.Windows.Forms.Control In controlsList
            If ctrl.Name = ctrlName Then
                desiredControl = ctrl
                Exit For
            End If
        Next
        Return desiredControl
    End Function

    Public Shared Function SetFieldNavigationInfo(ByVal df As Form, ByVal info As FieldNavigationInfo) As Boolean
        With SingletonInstance
            Dim opSuccess As Boolean = False
            If df Is Nothing Then Exit Function
            With .DataFormFieldNavigationInfoMappingDictionary
                ' Only replaces an existing entry: an unregistered form gets False and is not
                ' added, so RegisterDataForm must come first. Exit Function on a Nothing form
                ' returns False.
                If .ContainsKey(df.Name) Then
                    .Item(df.Name) = info
                    opSuccess = True
                End If
            End With
            Return opSuccess
        End With
    End Function

    Public Shared Sub GoToDefaultHomeField(ByVal df As Form)
        Dim DefaultInfo As FieldNavigationInfo = GetFieldNavigationInfo(df)
        If DefaultInfo Is Nothing Then Exit Sub
        With DefaultInfo
            If .DefaultHomeField Is Nothing Then Exit Sub
            With .DefaultHomeField
                ' The control is looked up again by name on every jump because the control
                ' reference is never saved; if no control matches, TheControl becomes Nothing but
                ' ControlName is kept, and Focus then does nothing.
                .TheControl = GetResolvedControl(df, .ControlName)
                .Focus()
            End With
        End With
    End Sub

    Public Shared Sub GoToCustomHomeField(ByVal df As Form)
        Dim CustomInfo As FieldNavigationInfo = GetFieldNavigationInfo(df)
        If CustomInfo Is Nothing Then Exit Sub
        With CustomInfo
            If .CustomHomeField Is Nothing Then Exit Sub
            With .CustomHomeField
                ' Same name-based resolution as the default home field, applied to the custom
                ' choice.
                .TheControl = GetResolvedControl(df, .ControlName)
                .Focus()
            End With
        End With
    End Sub

    Public Shared Sub GoToHomeField(ByVal df As Form)
        Dim info As FieldNavigationInfo = GetFieldNavigationInfo(df)
        If info Is Nothing Then Exit Sub
        ' The custom field wins only when it is both enabled and set; UseCustomHomeField True with
        ' CustomHomeField Nothing still goes to the default home field.
        If info.UseCustomHomeField AndAlso info.CustomHomeField IsNot Nothing Then
            GoToCustomHomeField(df)
        Else
            GoToDefaultHomeField(df)
        End If
    End Sub

    Public Shared Sub GoToZoneHomeField(ByVal df As Form, ByVal zoneIdx As Integer)
        Dim info As FieldNavigationInfo = GetFieldNavigationInfo(df)
        If info Is Nothing Then Exit Sub
        ' Out-of-range indexes are clamped to the ten slots: -3 becomes 0 and 12 becomes 9.
        If zoneIdx < 0 Then zoneIdx = 0
        If zoneIdx > 9 Then zoneIdx = 9
        With info
            ' ZoneHomeFields is not saved, so on settings loaded from disk the array can be
            ' Nothing, and then no jump happens.
            If .ZoneHomeFields Is Nothing Then Exit Sub
            Dim field As DataFormFieldInfo = .ZoneHomeFields(zoneIdx)
            If field Is Nothing Then Exit Sub
            With field
                .TheControl = GetResolvedControl(df, .ControlName)
                .Focus()
            End With
        End With
    End Sub

    Public Shared Sub GoToField(ByVal df As Form, ByVal fieldIdx As Integer)
        Dim info As FieldNavigationInfo = GetFieldNavigationInfo(df)
        If info Is Nothing Then Exit Sub
        If fieldIdx < 0 Then fieldIdx = 0
        If fieldIdx > 9 Then fieldIdx = 9
        With info
            If .GoToFields Is Nothing Then Exit Sub
            Dim field As DataFormFieldInfo = .GoToFields(fieldIdx)
            ' Empty slots hold Nothing and are skipped silently.
            If field Is Nothing Then Exit Sub
            With field
                .TheControl = GetResolvedControl(df, .ControlName)
                .Focus()
            End With
        End With
    End Sub

    ''' <summary>
    ''' Processes the given keystroke for the given form including field navigation anticipation.
    ''' </summary>
    Public Shared Sub ProcessKeyStroke(ByVal df As Form, ByVal e As KeyEventArgs)
        ' Any Shift excludes the combination. The key's position in NumpadKeys is its digit:
        ' Ctrl+NumPad3 gives 3 and jumps to zone home 3, while Ctrl+Alt+NumPad3 jumps to go-to
        ' field 3. Other keys give -1 and nothing happens; e.Handled is never set here.
        If e.Control AndAlso (Not e.Shift) Then
            Dim keyDown As Keys = e.KeyCode
            Dim keyPosition As Integer = Array.IndexOf(Of Keys)(NumpadKeys, keyDown)
            ' as long as keyPosition is >= 0 then we are dealing with a number pad key depression combination
            If keyPosition >= 0 Then
                If e.Alt Then
                    ' perform field hop
                    FieldNavigationManager.GoToField(df, keyPosition)
                Else
                    ' perform zone hop
                    FieldNavigationManager.GoToZoneHomeField(df, keyPosition)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Brings up a dialog which allows the user to configure the FieldNavigationInfo class for the calling form.....
    ''' </summary>
    Public Shared Function LaunchFieldNavigationInfoConfigurationDialog(ByVal df As Form, ByVal defaultInfo As FieldNavigationInfo, ByVal dataFormDescription As String) As Boolean
        ' Only registered forms can be configured; an unregistered form returns False without
        ' showing the dialog.
        Dim info As FieldNavigationInfo = GetFieldNavigationInfo(df)
        If info Is Nothing Then
            Return False
        End If

        With dlgFieldNavigationEditor
            ' The dialog receives the form's live settings plus the caller's defaults; on OK its
            ' CurrFieldNavigationInfo replaces the registry entry and the whole registry, every
            ' form's entry, is written to disk.
            .DisplayDialog(df, EventArgs.Empty, df, info, defaultInfo, dataFormDescription)

            ' Any result other than OK falls off the end of the function and returns False,
            ' without replacing the entry or writing the file.
            If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                ' Replace the given field navigation info for the given df
                FieldNavigationManager.SetFieldNavigationInfo(df, .CurrFieldNavigationInfo)
                Serialize()
                Return True
            End If
        End With
    End Function

#Region "Serialization"

    Public Shared Sub Serialize()
        Dim fileName As String = Nothing
        Dim fileStream As FileStream = Nothing
        Try
            ' The file is FieldNavigationManager.fnm in that folder, and File.Create overwrites
            ' any earlier save.
            SerializationFolder = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
            fileName = SerializationFolder & SaveName & ".fnm"
            fileStream = File.Create(fileName)
        Catch ex As Exception

        End Try

        Try
            ' If creating the file failed, fileStream is Nothing, WriteObject throws and the error
            ' is swallowed, so a failed save gives no sign to the caller.
            NavSerializer.WriteObject(fileStream, SingletonInstance)
        Catch ex As Exception

        Finally
            Try
                ' The stream is closed before File.Encrypt so the file is no longer held open;
                ' encryption errors are swallowed too, and the repeated Close in the inner Finally
                ' does no harm on a closed stream.
                If fileStream IsNot Nothing Then fileStream.Close()
                File.Encrypt(fileName)
            Catch ex As Exception

            Finally
                If fileStream IsNot Nothing Then fileStream.Close()
            End Try
        End Try
    End Sub

    Public Shared Function Deserialize() As FieldNavigationManager
        SerializationFolder = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
        Dim fileName As String = SerializationFolder & SaveName & ".fnm"

        Dim fileStream As FileStream = Nothing

        Dim MyDeserialization As FieldNavigationManager = Nothing

        ' Three outcomes: a missing file or unreadable content gives Nothing, which LoadSavedData
        ' ignores, while a file that exists but cannot be opened gives a new, empty manager, which
        ' LoadSavedData would install in place of the current one.
        If System.IO.File.Exists(fileName) = True Then
            'try to deserialize
            Try
                fileStream = New FileStream(fileName, FileMode.Open)
            Catch ex As Exception
                Return New FieldNavigationManager
            End Try

            Try
                ' Fields marked NonSerialized come back as Nothing, so loaded settings have no
                ' controls, default home fields or zone home fields until code assigns them.
                MyDeserialization = DirectCast(NavSerializer.ReadObject(fileStream), FieldNavigationManager)
            Catch ex As Exception
                MyDeserialization = Nothing
            Finally
                fileStream.Close()
            End Try
        Else
            MyDeserialization = Nothing
        End If

        Return MyDeserialization

    End Function

    Public Shared Sub LoadSavedData(ByVal data As FieldNavigationManager)
        If data Is Nothing Then Exit Sub
        ' The swap replaces the whole registry, so forms registered before this call lose their
        ' entries; load saved data first, then register forms.
        SingletonInstance = data
    End Sub
#End Region

    Public Shared Sub UpdateNavigationToolStripMenu(ByVal df As Form, ByVal tsm As ToolStripMenuItem)
        Try
            Dim info As FieldNavigationInfo = GetFieldNavigationInfo(df)
            If info Is Nothing Then Exit Sub
            With info
                ' Submenu items are found by Name; a missing one makes CType return Nothing, the
                ' next access throws, and the outer Catch leaves the menu partly updated.
                Dim tsmDefault As ToolStripMenuItem = CType(tsm.DropDownItems("tsmDefaultHomeField"), ToolStripMenuItem)
                Dim caption As String = "Default Home Field: "
                ' With no default home field the item keeps whatever text it had.
                If .DefaultHomeField IsNot Nothing Then
                    tsmDefault.Text = caption & .DefaultHomeField.ToString
                End If

                Dim tsmCustom As ToolStripMenuItem = CType(tsm.DropDownItems("tsmCustomHomeField"), ToolStripMenuItem)
                caption = "Custom Home Field: "
                ' The check mark reflects the flag only when a custom field exists; otherwise it
                ' is cleared and the caption reads unassigned.
                If .CustomHomeField IsNot Nothing Then
                    tsmCustom.Text = caption & .CustomHomeField.ToString
                    tsmCustom.Checked = .UseCustomHomeField
                Else
                    tsmCustom.Text = caption & "<unassigned>"
                    tsmCustom.Checked = False
                End If

                Dim tsmZones As ToolStripMenuItem = CType(tsm.DropDownItems("tsmRegionHomeFields"), ToolStripMenuItem)
                Dim tsmGoTos As ToolStripMenuItem = CType(tsm.DropDownItems("tsmQuikTabFields"), ToolStripMenuItem)
                ' Both submenus must hold at least ten items in slot order; item idx shows slot
                ' idx, and empty slots are hidden rather than removed.
                For idx As Integer = 0 To 9
                    Dim field As DataFormFieldInfo = Nothing
                    ' ZoneHomeFields can be Nothing after loading, in which case every zone item
                    ' is hidden.
                    If .ZoneHomeFields IsNot Nothing Then field = .ZoneHomeFields(idx)
                    With tsmZones.DropDownItems(idx)
                        If field IsNot Nothing Then
                            .Text = field.ToString
                            .Visible = True
                        Else
                            .Visible = False
                        End If
                    End With
                    field = .GoToFields(idx)
                    With tsmGoTos.DropDownItems(idx)
                        If field IsNot Nothing Then
                            .Text = field.ToString
                            .Visible = True
                        Else
                            .Visible = False
                        End If
                    End With
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Describes one navigation target: the control's Name, which is saved, a live control
    ''' reference, which is not, a display description and, for grids, a cell position.
    ''' </summary>
    <Serializable()> _
    Public Class DataFormFieldInfo
        Implements System.ICloneable

        <Serializable()> _
        Public Structure GridCellCoordinates
            ''' <summary>
            ''' Row and column default to 0 when no coordinates are given, pointing at the top-left
            ''' cell.
            ''' </summary>
            Public RowIdx As Integer
            Public ColIdx As Integer

            Public Sub New(ByVal rowIdx As Integer, ByVal colIdx As Integer)
                Me.RowIdx = rowIdx
                Me.ColIdx = colIdx
            End Sub
        End Structure

        ''' <summary>
        ''' Not saved, so after loading only ControlName survives and the GoTo methods look the
        ''' control up again by that name.
        ''' </summary>
        <NonSerialized()> _
        Private _theControl As System.Windows.Forms.Control
        Private _controlName As String
        Private _theDescription As String
        Private _theGridCoordinates As GridCellCoordinates

        Public Sub New(ByVal ctrl As System.Windows.Forms.Control, _
                       ByVal desc As String)
            ' Setting TheControl here also records its Name in ControlName; a Nothing control
            ' leaves the name Nothing.
            Me.TheControl = ctrl
            Me.TheDescription = desc
        End Sub

        Public Sub New(ByVal ctrl As System.Windows.Forms.Control, _
                       ByVal desc As String, _
                       ByVal gridCoordinates As GridCellCoordinates)
            Me.TheControl = ctrl
            Me.TheDescription = desc
            Me.TheGridCoordinates = gridCoordinates
        End Sub

        Public Property ControlName() As String
            Get
                Return _controlName
            End Get
            Private Set(ByVal value As String)
                _controlName = value
            End Set
        End Property

        Public ReadOnly Property ControlType() As System.Type
            Get
                ' Nothing when no control is attached, which matches none of the type checks in
                ' Focus.
                If Me.TheControl Is Nothing Then Return Nothing
                Return Me.TheControl.GetType
            End Get
        End Property

        Public Sub Focus()
            If Me.TheControl Is Nothing Then Exit Sub
            ' From here any failing statement is skipped and execution continues with the next
            ' one, so a failed focus step never raises to the caller.
            On Error Resume Next
            ' Types are compared exactly with Is, so a class derived from, say, ComboBox fails
            ' every branch and ends in the plain Focus call at the bottom.
            If Me.ControlType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker) Then
                ' For both date picker types the inner text box takes focus rather than the outer
                ' control.
                Dim dp As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker = DirectCast(Me.TheControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker)
                With dp
                    With .MaskedTB
                        .Focus()
                    End With
                End With
            ElseIf Me.ControlType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2) Then
                Dim dp2 As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2 = DirectCast(Me.TheControl, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2)
                With dp2
                    With .DateTextBox
                        .Focus()
                    End With
                End With
            ElseIf Me.ControlType Is GetType(System.Windows.Forms.RadioButton) Then
                ' do not bother setting the focus on a radio button....
                Exit Sub
            ElseIf Me.ControlType Is GetType(TELTANORSystem.GUI.Controls.TELTANORCheckBox) Then
                ' To set the focus of a TELTANORCheckBox, the form hosting the checkbox must also gain the focus
                ' Thus, in order to guarantee the checkbox can take focus, its parent form must break from 
                ' the child class and take the focus momentarily....this means explicitly sending tab 
                ' keystrokes which means that you are tabbing off of the checkbox in question landing on
                ' the parent form....a shift tab is then executed which re-sets the focus on the check box.....
                ' the alternative is leaving whatever parent form has the focus....calling .focus
                ' on the checkbox in question and setting its formsubfocus property (which is not automatically
                ' done when calling the normal focus command...the form subfocus is autosettable only when
                ' the form has focus and redundantly calling focus on a control already on the form that has focus
                ' doesn't reset the formsubfocus property.
                Dim cb As TELTANORSystem.GUI.Controls.TELTANORCheckBox = TheControl
                ' The check box and combo box branches below all share this sequence: tab off and
                ' back, focus the owning form, then focus the control itself.
                System.Windows.Forms.SendKeys.Send("{TAB}")
                System.Windows.Forms.SendKeys.Send("+{TAB}")
                Dim parentForm As System.Windows.Forms.Form = cb.FindForm
                ' the parent form must take the focus and declare its subfocus
                If Not parentForm Is Nothing Then
                    parentForm.Focus()
                End If
                With cb
                    .Focus()
                End With
            ElseIf Me.ControlType Is GetType(System.Windows.Forms.CheckBox) Then
                Dim cb As System.Windows.Forms.CheckBox = TheControl
                System.Windows.Forms.SendKeys.Send("{TAB}")
                System.Windows.Forms.SendKeys.Send("+{TAB}")
                Dim parentForm As System.Windows.Forms.Form = cb.FindForm
                ' the parent form must take the focus and declare its subfocus
                If Not parentForm Is Nothing Then
                    parentForm.Focus()
                End If
                With cb
                    .Focus()
                End With
            ElseIf Me.ControlType Is GetType(TELTANORSystem.GUI.Controls.TELTANORComboBox) Then
                Dim cb As TELTANORSystem.GUI.Controls.TELTANORComboBox = TheControl
                System.Windows.Forms.SendKeys.Send("{TAB}")
                System.Windows.Forms.SendKeys.Send("+{TAB}")
                Dim parentForm As System.Windows.Forms.Form = cb.FindForm
                ' the parent form must take the focus and declare its subfocus
                If Not parentForm Is Nothing Then
                    parentForm.Focus()
                End If
                With cb
                    .Focus()
                End With
            ElseIf Me.ControlType Is GetType(System.Windows.Forms.ComboBox) Then
                Dim cb As System.Windows.Forms.ComboBox = TheControl
                System.Windows.Forms.SendKeys.Send("{TAB}")
                System.Windows.Forms.SendKeys.Send("+{TAB}")
                Dim parentForm As System.Windows.Forms.Form = cb.FindForm
                ' the parent form must take the focus and declare its subfocus
                If Not parentForm Is Nothing Then
                    parentForm.Focus()
                End If
                With cb
                    .Focus()
                End With
            ElseIf Me.ControlType Is GetType(TELTANORSystem.GUI.Controls.TELTANORGridNET) Then
                Dim qGrid As TELTANORSystem.GUI.Controls.TELTANORGridNET = CType(Me.TheControl, TELTANORSystem.GUI.Controls.TELTANORGridNET)
                With qGrid
                    ' An empty grid is not touched at all.
                    If .RowCount <= 0 Then Exit Sub
                    Dim parentForm As System.Windows.Forms.Form = .FindForm
                    If Not parentForm Is Nothing Then
                        parentForm.Focus()
                    End If
                    .Focus()
                    ' Item takes the column first, then the row. Coordinates outside the grid
                    ' raise an error that Resume Next skips, leaving cell Nothing so no edit
                    ' starts; a read-only cell gets grid focus but no current-cell change.
                    Dim cell As System.Windows.Forms.DataGridViewCell = .Item(Me.TheGridCoordinates.ColIdx, Me.TheGridCoordinates.RowIdx)
                    If cell IsNot Nothing Then
                        If Not cell.ReadOnly Then
                            .ClearSelection()
                            ' Clearing CurrentCell first ends any edit in progress before the
                            ' stored cell becomes current; BeginEdit(True) then opens it with its
                            ' contents selected.
                            .CurrentCell = Nothing
                            .CurrentCell = cell
                            .BeginEdit(True)
                        End If
                    End If
                End With
            Else
                ' All other control types, including subclasses of the types above, get a plain
                ' Focus.
                TheControl.Focus()
            End If

        End Sub

        Public Property TheControl() As System.Windows.Forms.Control
            Get
                Return _theControl
            End Get
            Set(ByVal value As System.Windows.Forms.Control)
                _theControl = value
                ' A Nothing value clears the reference but keeps the last ControlName, so a failed
                ' lookup in the GoTo methods does not forget which control was meant.
                If Not value Is Nothing Then
                    ControlName = value.Name
                End If
            End Set
        End Property

        Public Property TheDescription() As String
            Get
                Return _theDescription
            End Get
            Set(ByVal value As String)
                _theDescription = value
            End Set
        End Property

        Public Property TheGridCoordinates() As GridCellCoordinates
            Get
                Return _theGridCoordinates
            End Get
            Set(ByVal value As GridCellCoordinates)
                _theGridCoordinates = value
            End Set
        End Property

        ''' <summary>
        ''' Equality compares ControlName only, so two fields for the same control with different
        ''' descriptions or cells are equal. Nothing on either side gives False, even Nothing =
        ''' Nothing, and so &lt;&gt; returns True in those cases.
        ''' </summary>
        Public Overloads Shared Operator =(ByVal a As DataFormFieldInfo, _
                                           ByVal b As DataFormFieldInfo) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return False
            Return a.ControlName = b.ControlName
        End Operator

        Public Overloads Shared Operator <>(ByVal a As DataFormFieldInfo, _
                                            ByVal b As DataFormFieldInfo) As Boolean
            Return Not a = b
        End Operator

        Public Overrides Function ToString() As String
            Dim locString As String = "<unassigned>"
            ' Nothing and empty descriptions both show as <unassigned> in the menu.
            If Not String.IsNullOrEmpty(Me.TheDescription) Then
                locString = Me.TheDescription
            End If
            Return locString
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' A shallow copy: the clone refers to the same control, while the coordinate structure
            ' is copied by value.
            Return Me.MemberwiseClone
        End Function
    End Class

    ''' <summary>
    ''' Holds one form's navigation settings; fields marked NonSerialized are skipped on save, so
    ''' only CustomHomeField, UseCustomHomeField and GoToFields come back from disk.
    ''' </summary>
    <Serializable()> _
    Public Class FieldNavigationInfo
        Implements System.ICloneable

        ' location captured from user manipulating a mouse....
        <NonSerialized()> _
        Public DefaultHomeField As DataFormFieldInfo
        Public CustomHomeField As DataFormFieldInfo
        Public UseCustomHomeField As Boolean
        ' locations captured from the user navigating the form via the keyboard
        <NonSerialized()> _
        Public ZoneHomeFields() As DataFormFieldInfo
        Public GoToFields() As DataFormFieldInfo
        <NonSerialized()> _
        Public AllConfigurableFields() As DataFormFieldInfo

        ''' <summary>
        ''' Ten slots each, indexes 0 to 9, matching the clamping in the GoTo methods and the ten
        ''' entries of NumpadKeys.
        ''' </summary>
        Public Sub New()
            ReDim ZoneHomeFields(9)
            ReDim GoToFields(9)
        End Sub

        ''' <summary>
        ''' MemberwiseClone shares the slot arrays and field objects, so changing a slot in the
        ''' clone's ZoneHomeFields or GoToFields also changes the original's.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone
        End Function

    End Class
End Class
