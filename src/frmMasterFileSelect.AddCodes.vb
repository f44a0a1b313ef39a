' Lets the user pick codes from a source list bound to a DataTable and places each chosen code
' into one of up to twenty single-item target list boxes, qlstbx0 to qlstbx19.
' PopulateGenericDataTable drives setup: in the "useevents" case it raises SetupData to obtain the
' entries and a slot count, then hides the unused boxes. It binds and sorts the source list,
' pre-places the known entries through AddTo, and finishes with FillTo. The Add button also goes
' through AddTo, which fills the first empty box, while AddToLevel and AddToPlan overwrite a box's
' first item and rely on the " " placeholders seeded by AddItem5 and AddItem10. The methods share
' form state: CurrDataTable, CurrSortMode, the column-name fields,
' arrayEntryValue/arrayEntryFound, _itemCount and _SSManager, and SetUpStatusStrips must run
' before DisplayStatus can show anything.
Option Explicit On
Option Strict On
Imports TELTANORSystem.TELTANORNetBase
Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports System.Data.SqlClient
Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the toolbar and menu images and sets the toolbar tooltips, which state the keyboard
    ''' shortcut for each action.
    ''' </summary>
    Private Sub SetupIcons()

        ' Any failure, such as an icon that cannot be loaded, skips only that statement, so the
        ' remaining buttons still get their images and tooltips.
        On Error Resume Next

        'Let's use transparent icons for all forms 
        tlStrpBttnReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        ' Each toolbar button and its matching menu item get separate bitmaps built from the same
        ' named icon, so the toolbar and the menu look the same.
        tlStrpMnItmReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tlStrpBttnReturn.ToolTipText = "Return [Ctrl+R]"

        tlStrpBttnCancel.Image = TELTANORGlobal.GetTELTANORIcon("icoCANCEL24").ToBitmap
        tlStrpMnItmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoCANCEL24").ToBitmap
        tlStrpBttnCancel.ToolTipText = "Cancel [F12]"

        tlStrpBttnClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tlStrpMnItmClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tlStrpBttnClear.ToolTipText = "Clear Screen [Shift+F1]"

        'Changing Icon to Sort By Code from Sort By Alpha
        'This option sorts the from list by code and the data is displayed by description (sorted by description). 
        'Compared to the TELTANOR 3 version, the data that is displayed by description is shown as code followed by description.
        tlStrpBttnSortByAlpha.Image = TELTANORGlobal.GetTELTANORIcon("icoORDERAS24").ToBitmap
        tlStrpMnItmSortByAlpha.Image = TELTANORGlobal.GetTELTANORIcon("icoORDERAS24").ToBitmap
        tlStrpBttnSortByAlpha.ToolTipText = "Sort By Code [Ctrl+B]"


        'Changing Icon to Sort By Description from Sort By Alpha
        'This option sorts the from list by description and the data is displayed by description.
        tlStrpBttnSortbyDesc.Image = TELTANORGlobal.GetTELTANORIcon("icoFONTSML24").ToBitmap
        tlStrpMnItmSortByDesc.Image = TELTANORGlobal.GetTELTANORIcon("icoFONTSML24").ToBitmap
        tlStrpBttnSortbyDesc.ToolTipText = "Sort By Description [Ctrl+Shift+B]"

        tlStrpBttnPrtScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpMnItmPrtScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"

    End Sub
    ''' <summary>
    ''' Creates the status strip manager for this form and configures it in parent-form mode for
    ''' adding data; until this runs, _SSManager is Nothing and status messages are dropped.
    ''' </summary>
    Private Sub SetUpStatusStrips()
        ' The manager is built with a reference to this form so it can attach its strips to it.
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True,
                                     TELTANOREnumerations.TELTANORStatusStripMode.ParentForm,
                                     DATA_FORM_MODE.ADD_MODE)

    End Sub

    ''' <summary>
    ''' Shows a message in the status strip and never raises an error to the caller, which lets
    ''' click handlers call it freely.
    ''' </summary>
    Protected Friend Sub DisplayStatus(ByVal message As String)
        Try

            ' If this is called before SetUpStatusStrips, the message is discarded instead of
            ' failing.
            If _SSManager Is Nothing Then
                Exit Sub
            End If
            _SSManager.setStatusMessage(message)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Builds the screen: hides the plan-level labels, optionally gets the entries and slot count
    ''' from the caller, binds and sorts the source list, places the preset entries into the target
    ''' boxes and then runs FillTo. It always returns an empty string.
    ''' </summary>
    Private Function PopulateGenericDataTable() As String
        ' Generic mode never shows the level labels, so they are hidden before anything else is
        ' laid out.
        HidePlanCodes()
        ' The comparison is case-insensitive, so "UseEvents" also matches. Any other calling form
        ' skips the event and the box hiding and continues with whatever entries and count are
        ' already set.
        Select Case strCallingForm.ToLower
            Case "useevents"
                ' A one-element array (upper bound 1 - 1 = 0) is passed to the SetupData handlers,
                ' and SetValues then takes whatever the array holds after they return.
                Dim events(1 - 1) As String
                RaiseEvent SetupData(events, _itemCount)
                SetValues(events)
                ' Only the counts 1, 5, 6, 10 and 12 hide boxes, and each leaves boxes 0 to
                ' count-1 visible; for example, a count of 5 hides qlstbx5 to qlstbx19. Any other
                ' count leaves all twenty visible.
                If _itemCount = 5 Then
                    HideListBoxes5()
                ElseIf _itemCount = 1 Then
                    HideListBoxes1()
                ElseIf _itemCount = 6 Then
                    HideListBoxes6()
                ElseIf _itemCount = 10 Then
                    HideListBoxes10()
                ElseIf _itemCount = 12 Then
                    ' A count of 12 uses the name-driven routine, which hides qlstbx12 to
                    ' qlstbx19.
                    HideListBoxesGeneric()
                End If

        End Select

        With qlstBxFrom
            ' The view sorts ascending on the code column in code mode and on the description
            ' column otherwise. It is set before the binding so the list appears already ordered.
            CurrDataTable.DefaultView.Sort = CType(IIf(CurrSortMode = SortMode.ByCode, CodeColumnName & " ASC", DescColumnName & " ASC"), String)
            .DataSource = CurrDataTable
            ' The text shown follows the sort mode, but ValueMember stays the code column in both
            ' modes, so the selected value is always the code.
            .DisplayMember = CType(IIf(CurrSortMode = SortMode.ByCode, DescByCodeColumnName, DescByNameColumnName), String)
            .ValueMember = CodeColumnName

            Dim strCode As String
            Dim intCounter As Integer

            ' Holds the display text for each preset entry and runs parallel to arrayEntryValue,
            ' index for index. Entries with no matching row stay Nothing.
            Dim arrayEntryShowValue(arrayEntryValue.Length - 1) As String
            ' Each table row is checked against every preset entry so the entry can be marked as
            ' found and given a "code - description" label.
            For Each currRow As DataRow In CurrDataTable.Rows
                strCode = CType(currRow(CodeColumnName), String)

                For intCounter = 0 To arrayEntryValue.Length - 1
                    ' Blank entries are skipped, so they can never match a row and are never
                    ' marked found.
                    If Trim(arrayEntryValue(intCounter)) = "" Then Continue For
                    ' Both sides are trimmed before comparing, so "A " in the entries matches a
                    ' row code of "A".
                    If arrayEntryValue(intCounter).Trim = strCode.Trim Then
                        arrayEntryFound(intCounter) = True
                        ' The code is padded to at least two characters. For example, code "A"
                        ' with description "Alpha" gives "A  - Alpha", which is ten characters
                        ' long.
                        arrayEntryShowValue(intCounter) = CType(currRow(CodeColumnName), String).PadRight(2, " "c) + " - " + CType(currRow(DescColumnName), String)
                        ' This leaves only the inner loop, so a row marks only the first matching
                        ' entry; a later duplicate of the same code stays unfound.
                        Exit For
                    End If
                Next
            Next

            ' Entries are placed in the order of arrayEntryValue, not in the sorted table order,
            ' so preset boxes keep their given positions.
            For intCounter = 0 To arrayEntryValue.Length - 1
                If Trim(Format(arrayEntryValue(intCounter), "")) = "" Then Continue For
                ' When booUseOnlyExistingCodes is set, entries whose code has no row in the table
                ' are left out; otherwise they are still placed, as bare codes.
                If booUseOnlyExistingCodes And Not arrayEntryFound(intCounter) Then Continue For
                ' A built label is at least five characters long ("A " + " - "), so a length over
                ' five means a row supplied a non-empty description. For example, "A  - Alpha"
                ' (10) is used as is, while an unmatched "7" falls back to "7 ".
                If Format(arrayEntryShowValue(intCounter), "").Length > 5 Then
                    strCode = arrayEntryShowValue(intCounter)
                Else
                    strCode = arrayEntryValue(intCounter).PadRight(2, " "c)
                End If
                ' AddTo ignores a value that FindInTo already reports among the target boxes, and
                ' it drops the value once all twenty boxes are occupied.
                AddTo(strCode)
            Next

        End With
        ' Runs only after all preset entries have been placed.
        FillTo()
        ' The return value carries no information; callers always get an empty string.
        Return ""
    End Function

    ''' <summary>
    ''' Copies every selected source row into the target boxes; with nothing selected it only shows
    ''' a prompt in the status strip.
    ''' </summary>
    Private Sub qbttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbttnAdd.Click
        If qlstBxFrom.SelectedItems.Count = 0 Then
            DisplayStatus("Please select items")
            Exit Sub
        End If
        ' The code-first text column is always used, whatever the current sort mode, so target
        ' boxes hold the same text format in both modes.
        Dim strColumn As String = DescByCodeColumnName
        For Each selectedItem As Object In qlstBxFrom.SelectedItems
            ' Only items bound from the DataTable arrive as DataRowView; any other item is skipped
            ' without a message.
            Dim localItem As DataRowView = TryCast(selectedItem, DataRowView)
            If localItem IsNot Nothing Then
                AddTo(localItem(strColumn))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts a code into one of the first ten boxes by replacing that box's first item. A box with a
    ''' selected item wins first, checked from qlstbx0 upward; otherwise the first box still holding
    ''' the " " placeholder is used.
    ''' </summary>
    Private Sub AddToLevel(ByVal fromCode As Object)
        If qlstbx0.SelectedItem IsNot Nothing Then
            ' The first item is removed and the new code is appended, so a box that held one item
            ' ends up holding just the new code.
            qlstbx0.Items.Remove(qlstbx0.Items(0))
            qlstbx0.Items.Add(fromCode)
        Else
            If qlstbx1.SelectedItem IsNot Nothing Then
                qlstbx1.Items.Remove(qlstbx1.Items(0))
                qlstbx1.Items.Add(fromCode)
            Else
                If qlstbx2.SelectedItem IsNot Nothing Then
                    qlstbx2.Items.Remove(qlstbx2.Items(0))
                    qlstbx2.Items.Add(fromCode)
                Else
                    If qlstbx3.SelectedItem IsNot Nothing Then
                        qlstbx3.Items.Remove(qlstbx3.Items(0))
                        qlstbx3.Items.Add(fromCode)
                    Else
                        If qlstbx4.SelectedItem IsNot Nothing Then
                            qlstbx4.Items.Remove(qlstbx4.Items(0))
                            qlstbx4.Items.Add(fromCode)
                        Else
                            If qlstbx5.SelectedItem IsNot Nothing Then
                                qlstbx5.Items.Remove(qlstbx5.Items(0))
                                qlstbx5.Items.Add(fromCode)
                            Else
                                If qlstbx6.SelectedItem IsNot Nothing Then
                                    qlstbx6.Items.Remove(qlstbx6.Items(0))
                                    qlstbx6.Items.Add(fromCode)
                                Else
                                    If qlstbx7.SelectedItem IsNot Nothing Then
                                        qlstbx7.Items.Remove(qlstbx7.Items(0))
                                        qlstbx7.Items.Add(fromCode)
                                    Else
                                        If qlstbx8.SelectedItem IsNot Nothing Then
                                            qlstbx8.Items.Remove(qlstbx8.Items(0))
                                            qlstbx8.Items.Add(fromCode)
                                        Else
                                            If qlstbx9.SelectedItem IsNot Nothing Then
                                                qlstbx9.Items.Remove(qlstbx9.Items(0))
                                                qlstbx9.Items.Add(fromCode)
                                            Else
                                                ' This placeholder pass reads Items(0) of every box
                                                ' it reaches, so those boxes are expected to hold at
                                                ' least one item, as AddItem10 provides.
                                                If qlstbx0.Items(0).ToString = " " Then
                                                    qlstbx0.Items.Remove(qlstbx0.Items(0))
                                                    qlstbx0.Items.Add(fromCode)
                                                Else
                                                    If qlstbx1.Items(0).ToString = " " Then
                                                        qlstbx1.Items.Remove(qlstbx1.Items(0))
                                                        qlstbx1.Items.Add(fromCode)
                                                    Else
                                                        If qlstbx2.Items(0).ToString = " " Then
                                                            qlstbx2.Items.Remove(qlstbx2.Items(0))
                                                            qlstbx2.Items.Add(fromCode)
                                                        Else
                                                            If qlstbx3.Items(0).ToString = " " Then
                                                                qlstbx3.Items.Remove(qlstbx3.Items(0))
                                                                qlstbx3.Items.Add(fromCode)
                                                            Else
                                                                If qlstbx4.Items(0).ToString = " " Then
                                                                    qlstbx4.Items.Remove(qlstbx4.Items(0))
                                                                    qlstbx4.Items.Add(fromCode)
                                                                Else
                                                                    If qlstbx5.Items(0).ToString = " " Then
                                                                        qlstbx5.Items.Remove(qlstbx5.Items(0))
                                                                        qlstbx5.Items.Add(fromCode)
                                                                    Else
                                                                        If qlstbx6.Items(0).ToString = " " Then
                                                                            qlstbx6.Items.Remove(qlstbx6.Items(0))
                                                                            qlstbx6.Items.Add(fromCode)
                                                                        Else
                                                                            If qlstbx7.Items(0).ToString = " " Then
                                                                                qlstbx7.Items.Remove(qlstbx7.Items(0))
                                                                                qlstbx7.Items.Add(fromCode)
                                                                            Else
                                                                                If qlstbx8.Items(0).ToString = " " Then
                                                                                    qlstbx8.Items.Remove(qlstbx8.Items(0))
                                                                                    qlstbx8.Items.Add(fromCode)
                                                                                Else
                                                                                    ' If no box is selected and none still holds a
                                                                                    ' placeholder, the code is not placed anywhere.
                                                                                    If qlstbx9.Items(0).ToString = " " Then
                                                                                        qlstbx9.Items.Remove(qlstbx9.Items(0))
                                                                                        qlstbx9.Items.Add(fromCode)
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places a code in the first empty box, checking from qlstbx0 up to qlstbx19, so every box
    ''' holds at most one code.
    ''' </summary>
    Private Sub AddTo(ByVal fromCode As Object)
        ' Duplicate checking is left to FindInTo; a code it reports as present is not added a
        ' second time.
        If Not FindInTo(fromCode) Then
            ' A box holding only the " " placeholder counts as occupied here, because only a count
            ' of zero makes a box free.
            If qlstbx0.Items.Count = 0 Then
                qlstbx0.Items.Add(fromCode)
            Else
                If qlstbx1.Items.Count = 0 Then
                    qlstbx1.Items.Add(fromCode)
                Else
                    If qlstbx2.Items.Count = 0 Then
                        qlstbx2.Items.Add(fromCode)
                    Else
                        If qlstbx3.Items.Count = 0 Then
                            qlstbx3.Items.Add(fromCode)
                        Else
                            If qlstbx4.Items.Count = 0 Then
                                qlstbx4.Items.Add(fromCode)
                            Else
                                If qlstbx5.Items.Count = 0 Then
                                    qlstbx5.Items.Add(fromCode)
                                Else
                                    If qlstbx6.Items.Count = 0 Then
                                        qlstbx6.Items.Add(fromCode)
                                    Else
                                        If qlstbx7.Items.Count = 0 Then
                                            qlstbx7.Items.Add(fromCode)
                                        Else
                                            If qlstbx8.Items.Count = 0 Then
                                                qlstbx8.Items.Add(fromCode)
                                            Else
                                                If qlstbx9.Items.Count = 0 Then
                                                    qlstbx9.Items.Add(fromCode)
                                                Else
                                                    If qlstbx10.Items.Count = 0 Then
                                                        qlstbx10.Items.Add(fromCode)
                                                    Else
                                                        If qlstbx11.Items.Count = 0 Then
                                                            qlstbx11.Items.Add(fromCode)
                                                        Else
                                                            If qlstbx12.Items.Count = 0 Then
                                                                qlstbx12.Items.Add(fromCode)
                                                            Else
                                                                If qlstbx13.Items.Count = 0 Then
                                                                    qlstbx13.Items.Add(fromCode)
                                                                Else
                                                                    If qlstbx14.Items.Count = 0 Then
                                                                        qlstbx14.Items.Add(fromCode)
                                                                    Else
                                                                        If qlstbx15.Items.Count = 0 Then
                                                                            qlstbx15.Items.Add(fromCode)
                                                                        Else
                                                                            If qlstbx16.Items.Count = 0 Then
                                                                                qlstbx16.Items.Add(fromCode)
                                                                            Else
                                                                                If qlstbx17.Items.Count = 0 Then
                                                                                    qlstbx17.Items.Add(fromCode)
                                                                                Else
                                                                                    If qlstbx18.Items.Count = 0 Then
                                                                                        qlstbx18.Items.Add(fromCode)
                                                                                    Else
                                                                                        ' When all twenty boxes already hold an item, the
                                                                                        ' code is dropped without any message.
                                                                                        If qlstbx19.Items.Count = 0 Then
                                                                                            qlstbx19.Items.Add(fromCode)
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Replaces the first item of the box whose index is given, from 0 to 9. Any other index does
    ''' nothing, and the chosen box must already hold an item for Items(0) to exist.
    ''' </summary>
    Private Sub AddToPlan(ByVal fromCode As Object, ByVal index As Integer)
        Select Case index
            Case 0
                qlstbx0.Items.Remove(qlstbx0.Items(0))
                qlstbx0.Items.Add(fromCode)
            Case 1
                qlstbx1.Items.Remove(qlstbx1.Items(0))
                qlstbx1.Items.Add(fromCode)
            Case 2
                qlstbx2.Items.Remove(qlstbx2.Items(0))
                qlstbx2.Items.Add(fromCode)
            Case 3
                qlstbx3.Items.Remove(qlstbx3.Items(0))
                qlstbx3.Items.Add(fromCode)
            Case 4
                qlstbx4.Items.Remove(qlstbx4.Items(0))
                qlstbx4.Items.Add(fromCode)
            Case 5
                qlstbx5.Items.Remove(qlstbx5.Items(0))
                qlstbx5.Items.Add(fromCode)
            Case 6
                qlstbx6.Items.Remove(qlstbx6.Items(0))
                qlstbx6.Items.Add(fromCode)
            Case 7
                qlstbx7.Items.Remove(qlstbx7.Items(0))
                qlstbx7.Items.Add(fromCode)
            Case 8
                qlstbx8.Items.Remove(qlstbx8.Items(0))
                qlstbx8.Items.Add(fromCode)
            Case 9
                qlstbx9.Items.Remove(qlstbx9.Items(0))
                qlstbx9.Items.Add(fromCode)
        End Select
    End Sub


    ''' <summary>
    ''' Seeds qlstbx0 to qlstbx4 with one " " placeholder each, giving AddToLevel slots it can
    ''' overwrite.
    ''' </summary>
    Private Sub AddItem5()
        qlstbx0.Items.Add(" ")
        qlstbx1.Items.Add(" ")
        qlstbx2.Items.Add(" ")
        qlstbx3.Items.Add(" ")
        qlstbx4.Items.Add(" ")
    End Sub

    ''' <summary>
    ''' Seeds qlstbx0 to qlstbx9 with one " " placeholder each, covering every box that AddToLevel
    ''' and AddToPlan can reach.
    ''' </summary>
    Private Sub AddItem10()
        qlstbx0.Items.Add(" ")
        qlstbx1.Items.Add(" ")
        qlstbx2.Items.Add(" ")
        qlstbx3.Items.Add(" ")
        qlstbx4.Items.Add(" ")
        qlstbx5.Items.Add(" ")
        qlstbx6.Items.Add(" ")
        qlstbx7.Items.Add(" ")
        qlstbx8.Items.Add(" ")
        qlstbx9.Items.Add(" ")
    End Sub

    ''' <summary>
    ''' Empties all twenty target boxes, placeholders included, so afterwards AddTo treats every box
    ''' as free.
    ''' </summary>
    Private Sub ClearTo()
        qlstbx0.Items.Clear()
        qlstbx1.Items.Clear()
        qlstbx2.Items.Clear()
        qlstbx3.Items.Clear()
        qlstbx4.Items.Clear()
        qlstbx5.Items.Clear()
        qlstbx6.Items.Clear()
        qlstbx7.Items.Clear()
        qlstbx8.Items.Clear()
        qlstbx9.Items.Clear()
        qlstbx10.Items.Clear()
        qlstbx11.Items.Clear()
        qlstbx12.Items.Clear()
        qlstbx13.Items.Clear()
        qlstbx14.Items.Clear()
        qlstbx15.Items.Clear()
        qlstbx16.Items.Clear()
        qlstbx17.Items.Clear()
        qlstbx18.Items.Clear()
        qlstbx19.Items.Clear()
    End Sub


    ''' <summary>
    ''' Hides every box from index _itemCount through 19, leaving boxes 0 to _itemCount-1 visible.
    ''' </summary>
    Private Sub HideListBoxesGeneric()
        Dim intCount As Integer
        Dim strCtlName As String
        ' For a count of 12, boxes 12 to 19 are hidden; a count above 19 hides nothing.
        For intCount = _itemCount To 19            'added 4/6/2016
            strCtlName = "qlstbx" + intCount.ToString
            ' Each box is found by building its name and looking it up in the form's own Controls
            ' collection, so the boxes must be direct children of the form and keep their qlstbxN
            ' names.
            CType(Me.Controls(strCtlName), ListBox).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Hides qlstbx2 to qlstbx19, leaving only the first two boxes visible.
    ''' </summary>
    Private Sub HideListBoxes2()
        qlstbx2.Visible = False
        qlstbx3.Visible = False
        qlstbx4.Visible = False
        qlstbx5.Visible = False
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Hides qlstbx1 to qlstbx19, leaving only qlstbx0 for a single-item selection.
    ''' </summary>
    Private Sub HideListBoxes1()
        qlstbx1.Visible = False
        qlstbx2.Visible = False
        qlstbx3.Visible = False
        qlstbx4.Visible = False
        qlstbx5.Visible = False
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub


    ''' <summary>
    ''' Hides qlstbx5 to qlstbx19, leaving the first five boxes, the same ones AddItem5 seeds.
    ''' </summary>
    Private Sub HideListBoxes5()
        qlstbx5.Visible = False
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Hides qlstbx6 to qlstbx19, leaving the first six boxes visible.
    ''' </summary>
    Private Sub HideListBoxes6()
        qlstbx6.Visible = False
        qlstbx7.Visible = False
        qlstbx8.Visible = False
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub
    ''' <summary>
    ''' Hides qlstbx9 to qlstbx19, leaving the first nine boxes visible.
    ''' </summary>
    Private Sub HideListBoxes9()
        qlstbx9.Visible = False
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub
    ''' <summary>
    ''' Hides qlstbx10 to qlstbx19, leaving the first ten boxes, the same ones AddItem10 seeds.
    ''' </summary>
    Private Sub HideListBoxes10()
        qlstbx10.Visible = False
        qlstbx11.Visible = False
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Hides qlstbx12 to qlstbx19, which matches what the name-driven routine does for a count of
    ''' 12.
    ''' </summary>
    Private Sub HideListBoxes12()
        qlstbx12.Visible = False
        qlstbx13.Visible = False
        qlstbx14.Visible = False
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Hides qlstbx15 to qlstbx19, leaving the first fifteen boxes visible.
    ''' </summary>
    Private Sub HideListBoxes15()
        qlstbx15.Visible = False
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub
    ''' <summary>
    ''' Hides qlstbx16 to qlstbx19, leaving the first sixteen boxes visible.
    ''' </summary>
    Private Sub HideListBoxes16()
        qlstbx16.Visible = False
        qlstbx17.Visible = False
        qlstbx18.Visible = False
        qlstbx19.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the second column heading and all twenty level labels, whatever the number of boxes
    ''' still shown.
    ''' </summary>
    Private Sub HidePlanCodes()
        qlblColHeading2.Visible = False

        qlblLevel1.Visible = False
        qlblLevel2.Visible = False
        qlblLevel3.Visible = False
        qlblLevel4.Visible = False
        qlblLevel5.Visible = False
        qlblLevel6.Visible = False
        qlblLevel7.Visible = False
        qlblLevel8.Visible = False
        qlblLevel9.Visible = False
        qlblLevel10.Visible = False
        qlblLevel11.Visible = False
        qlblLevel12.Visible = False
        qlblLevel13.Visible = False
        qlblLevel14.Visible = False
        qlblLevel15.Visible = False
        qlblLevel16.Visible = False
        qlblLevel17.Visible = False
        qlblLevel18.Visible = False
        qlblLevel19.Visible = False
        qlblLevel20.Visible = False
    End Sub

End Class
