' Manages the twenty positional selection list boxes qlstbx0 to qlstbx19 of the master file
' selection form, along with its sort and toolstrip commands. Removal takes one of two paths,
' chosen from strMFType and strCallingForm: positional types blank one slot in place, while all
' other types remove every selected entry and let Reorder pack the remaining values toward slot 0.
' Reorder reads each box through FillArray into a twenty-entry array, calls ClearTo, and then adds
' the values back in order. Sorting stores CurrSortMode, sets the sort string on CurrDataTable's
' default view and repopulates the dropdown data, with the form disabled and a status message
' shown meanwhile.
Option Explicit On

Imports System.Windows.Forms
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORBaseSQL = TELTANORSystem.TELTANORNetDatabases.TELTANORBaseSQL

Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

#Region "Common Procedures"
    ''' <summary>
    ''' Hides level labels 6 through 20 and leaves labels 1 to 5 unchanged, so at most the first
    ''' five levels can remain visible.
    ''' </summary>
    Private Sub HidePlanCodes5()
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
    ''' <summary>
    ''' Hides level labels 11 through 20; labels 1 to 10 keep whatever visibility they already had.
    ''' </summary>
    Private Sub HidePlanCodes10()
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
    ''' <summary>
    ''' Adds every slot value that was not found and is not blank after Trim. Both arrays must hold
    ''' at least twenty entries. A Nothing value in an unfound slot throws on Trim.
    ''' </summary>
    Private Sub FillTo()
        For arrayCounter As Integer = 0 To 19
            If arrayEntryFound(arrayCounter) = False Then
                ' AddTo receives only the value, so the slot index is dropped here; FillToPos is
                ' the variant that passes it along.
                If arrayEntryValue(arrayCounter).Trim <> "" Then AddTo(arrayEntryValue(arrayCounter))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Works like FillTo but gives AddToPlan the slot index together with the value, so the value
    ''' can be placed by its position rather than appended. The same twenty-entry and non-Nothing
    ''' requirements on arrayEntryFound and arrayEntryValue apply.
    ''' </summary>
    Private Sub FillToPos()
        For arrayCounter As Integer = 0 To 19
            If arrayEntryFound(arrayCounter) = False Then
                If arrayEntryValue(arrayCounter).Trim <> "" Then AddToPlan(arrayEntryValue(arrayCounter), arrayCounter)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns through toArray the text of the last non-Nothing item in the box; when a box has
    ''' several items, each one overwrites the one before, and if none qualifies the target keeps
    ''' its prior value. Reorder passes an array element ByRef, so that element itself is filled.
    ''' </summary>
    Private Sub FillArray(ByRef toArray As String, ByVal listB As ListBox)
        For Each lstItem As Object In listB.Items
            If lstItem IsNot Nothing Then
                toArray = lstItem.ToString
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the first item of listB into target, cut by Mid to its first length characters; an
    ''' item shorter than length comes through whole. With leadingZeros, the cut text is trimmed and
    ''' passed to GetFixedLengthString with the arguments 2, "0"c and False. Any exception, such as
    ''' Items(0) failing on an empty box, blanks the target instead.
    ''' </summary>
    Private Sub FillBox(ByVal target As TELTANORTextBox, ByVal listB As ListBox, ByVal length As Integer, Optional ByVal leadingZeros As Boolean = False)
        Try
            If leadingZeros Then
                target.Text = GetFixedLengthString(Trim(Mid(listB.Items(0).ToString, 1, length)), 2, "0"c, False)
            Else
                target.Text = Mid(listB.Items(0).ToString, 1, length)
            End If
        Catch ex As Exception
            target.Text = ""
        End Try
    End Sub
    ''' <summary>
    ''' Same as the non-padding path of FillBox, but for a plain Windows Forms TextBox; an empty box
    ''' or any other failure leaves the text empty.
    ''' </summary>
    Private Sub FillBoxWin(ByVal target As System.Windows.Forms.TextBox, ByVal listB As ListBox, ByVal length As Integer)
        Try
            target.Text = Mid(listB.Items(0).ToString, 1, length)
        Catch ex As Exception
            target.Text = ""
        End Try
    End Sub
    ''' <summary>
    ''' Chooses the removal style. The listed plan and level types, and package code when the
    ''' calling form is bm0230, keep every slot in place; any type not listed here falls to
    ''' RemoveGeneral and compacts the lists.
    ''' </summary>
    Private Sub qbttnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbttnRemove.Click
        Select Case strMFType
            Case "plan code", "level code", "plan range", "package level code", "plan code from", "plan code new", "plan code add"
                RemoveSpecific()
            Case "package code"
                Select Case strCallingForm
                    Case "bm0230"
                        RemoveSpecific()
                    Case Else
                        RemoveGeneral()
                End Select
            Case Else
                RemoveGeneral()
        End Select
    End Sub
    ''' <summary>
    ''' Checks boxes 0 to 19 in order, removes the selection from the first box that has one, and
    ''' stops, so one click clears at most one slot even if several boxes show a selection. A single
    ''' space is added in place of the removed item, so the box keeps a count above zero and holds
    ''' its slot position; no Reorder runs on this path.
    ''' </summary>
    Private Sub RemoveSpecific()
        If qlstbx0.SelectedItem IsNot Nothing Then
            qlstbx0.Items.Remove(qlstbx0.SelectedItem)
            qlstbx0.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx1.SelectedItem IsNot Nothing Then
            qlstbx1.Items.Remove(qlstbx1.SelectedItem)
            qlstbx1.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx2.SelectedItem IsNot Nothing Then
            qlstbx2.Items.Remove(qlstbx2.SelectedItem)
            qlstbx2.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx3.SelectedItem IsNot Nothing Then
            qlstbx3.Items.Remove(qlstbx3.SelectedItem)
            qlstbx3.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx4.SelectedItem IsNot Nothing Then
            qlstbx4.Items.Remove(qlstbx4.SelectedItem)
            qlstbx4.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx5.SelectedItem IsNot Nothing Then
            qlstbx5.Items.Remove(qlstbx5.SelectedItem)
            qlstbx5.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx6.SelectedItem IsNot Nothing Then
            qlstbx6.Items.Remove(qlstbx6.SelectedItem)
            qlstbx6.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx7.SelectedItem IsNot Nothing Then
            qlstbx7.Items.Remove(qlstbx7.SelectedItem)
            qlstbx7.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx8.SelectedItem IsNot Nothing Then
            qlstbx8.Items.Remove(qlstbx8.SelectedItem)
            qlstbx8.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx9.SelectedItem IsNot Nothing Then
            qlstbx9.Items.Remove(qlstbx9.SelectedItem)
            qlstbx9.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx10.SelectedItem IsNot Nothing Then
            qlstbx10.Items.Remove(qlstbx10.SelectedItem)
            qlstbx10.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx11.SelectedItem IsNot Nothing Then
            qlstbx11.Items.Remove(qlstbx11.SelectedItem)
            qlstbx11.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx12.SelectedItem IsNot Nothing Then
            qlstbx12.Items.Remove(qlstbx12.SelectedItem)
            qlstbx12.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx13.SelectedItem IsNot Nothing Then
            qlstbx13.Items.Remove(qlstbx13.SelectedItem)
            qlstbx13.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx14.SelectedItem IsNot Nothing Then
            qlstbx14.Items.Remove(qlstbx14.SelectedItem)
            qlstbx14.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx15.SelectedItem IsNot Nothing Then
            qlstbx15.Items.Remove(qlstbx15.SelectedItem)
            qlstbx15.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx16.SelectedItem IsNot Nothing Then
            qlstbx16.Items.Remove(qlstbx16.SelectedItem)
            qlstbx16.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx17.SelectedItem IsNot Nothing Then
            qlstbx17.Items.Remove(qlstbx17.SelectedItem)
            qlstbx17.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx18.SelectedItem IsNot Nothing Then
            qlstbx18.Items.Remove(qlstbx18.SelectedItem)
            qlstbx18.Items.Add(" ")
            Exit Sub
        End If
        If qlstbx19.SelectedItem IsNot Nothing Then
            qlstbx19.Items.Remove(qlstbx19.SelectedItem)
            qlstbx19.Items.Add(" ")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected item from every box in one pass; a box with no selection passes Nothing
    ''' to Remove. Reorder then packs what remains: with A, B, C in boxes 0 to 2 and B selected, the
    ''' collected array is A, C, and those values are written back to boxes 0 and 1.
    ''' </summary>
    Private Sub RemoveGeneral()
        qlstbx0.Items.Remove(qlstbx0.SelectedItem)
        qlstbx1.Items.Remove(qlstbx1.SelectedItem)
        qlstbx2.Items.Remove(qlstbx2.SelectedItem)
        qlstbx3.Items.Remove(qlstbx3.SelectedItem)
        qlstbx4.Items.Remove(qlstbx4.SelectedItem)
        qlstbx5.Items.Remove(qlstbx5.SelectedItem)
        qlstbx6.Items.Remove(qlstbx6.SelectedItem)
        qlstbx7.Items.Remove(qlstbx7.SelectedItem)
        qlstbx8.Items.Remove(qlstbx8.SelectedItem)
        qlstbx9.Items.Remove(qlstbx9.SelectedItem)
        qlstbx10.Items.Remove(qlstbx10.SelectedItem)
        qlstbx11.Items.Remove(qlstbx11.SelectedItem)
        qlstbx12.Items.Remove(qlstbx12.SelectedItem)
        qlstbx13.Items.Remove(qlstbx13.SelectedItem)
        qlstbx14.Items.Remove(qlstbx14.SelectedItem)
        qlstbx15.Items.Remove(qlstbx15.SelectedItem)
        qlstbx16.Items.Remove(qlstbx16.SelectedItem)
        qlstbx17.Items.Remove(qlstbx17.SelectedItem)
        qlstbx18.Items.Remove(qlstbx18.SelectedItem)
        qlstbx19.Items.Remove(qlstbx19.SelectedItem)
        Reorder()
    End Sub
    ''' <summary>
    ''' Checks boxes 0 to 19 in turn and returns True as soon as one holds an item equal to
    ''' fromCode; if none does, the unassigned function result gives False. fromCode has no declared
    ''' type, so it is an Object, and Contains compares by Equals, meaning a string with extra
    ''' spaces will not match.
    ''' </summary>
    Private Function FindInTo(ByVal fromCode) As Boolean
        If qlstbx0.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx1.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx2.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx3.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx4.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx5.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx6.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx7.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx8.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx9.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx10.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx11.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx12.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx13.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx14.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx15.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx16.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx17.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx18.Items.Contains(fromCode) = True Then
            FindInTo = True
        ElseIf qlstbx19.Items.Contains(fromCode) = True Then
            FindInTo = True
        End If
    End Function
    ''' <summary>
    ''' Collects one value from each non-empty box into arrayReorder and advances arrayCounter only
    ''' for boxes that had items, so the values land in consecutive entries with the gaps removed.
    ''' Because there are only twenty boxes, arrayCounter is at most 19 whenever it is used as an
    ''' index. A box holding more than one item contributes only its last one, via FillArray.
    ''' </summary>
    Private Sub Reorder()
        'TRANSFER VALUES FROM LISTBOXES TO ARRAY
        Dim arrayReorder(19) As String, arrayCounter As Integer = 0
        If qlstbx0.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx0)
            arrayCounter += 1
        End If
        If qlstbx1.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx1)
            arrayCounter += 1
        End If
        If qlstbx2.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx2)
            arrayCounter += 1
        End If
        If qlstbx3.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx3)
            arrayCounter += 1
        End If
        If qlstbx4.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx4)
            arrayCounter += 1
        End If
        If qlstbx5.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx5)
            arrayCounter += 1
        End If
        If qlstbx6.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx6)
            arrayCounter += 1
        End If
        If qlstbx7.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx7)
            arrayCounter += 1
        End If
        If qlstbx8.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx8)
            arrayCounter += 1
        End If
        If qlstbx9.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx9)
            arrayCounter += 1
        End If
        If qlstbx10.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx10)
            arrayCounter += 1
        End If
        If qlstbx11.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx11)
            arrayCounter += 1
        End If
        If qlstbx12.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx12)
            arrayCounter += 1
        End If
        If qlstbx13.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx13)
            arrayCounter += 1

        End If
        If qlstbx14.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx14)
            arrayCounter += 1
        End If
        If qlstbx15.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx15)
            arrayCounter += 1
        End If
        If qlstbx16.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx16)
            arrayCounter += 1
        End If
        If qlstbx17.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx17)
            arrayCounter += 1
        End If
        If qlstbx18.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx18)
            arrayCounter += 1
        End If
        If qlstbx19.Items.Count > 0 Then
            FillArray(arrayReorder(arrayCounter), qlstbx19)
            arrayCounter += 1
        End If
        ' ClearTo has to come after every box has been read and before the refill, because the
        ' boxes are the only source of the array's values.
        ClearTo()
        ' Only entries that received a value are added back, starting at box 0; trailing entries
        ' stay Nothing and are skipped, so for example three collected values refill only boxes 0
        ' to 2.
        If arrayReorder(0) IsNot Nothing Then qlstbx0.Items.Add(arrayReorder(0))
        If arrayReorder(1) IsNot Nothing Then qlstbx1.Items.Add(arrayReorder(1))
        If arrayReorder(2) IsNot Nothing Then qlstbx2.Items.Add(arrayReorder(2))
        If arrayReorder(3) IsNot Nothing Then qlstbx3.Items.Add(arrayReorder(3))
        If arrayReorder(4) IsNot Nothing Then qlstbx4.Items.Add(arrayReorder(4))
        If arrayReorder(5) IsNot Nothing Then qlstbx5.Items.Add(arrayReorder(5))
        If arrayReorder(6) IsNot Nothing Then qlstbx6.Items.Add(arrayReorder(6))
        If arrayReorder(7) IsNot Nothing Then qlstbx7.Items.Add(arrayReorder(7))
        If arrayReorder(8) IsNot Nothing Then qlstbx8.Items.Add(arrayReorder(8))
        If arrayReorder(9) IsNot Nothing Then qlstbx9.Items.Add(arrayReorder(9))
        If arrayReorder(10) IsNot Nothing Then qlstbx10.Items.Add(arrayReorder(10))
        If arrayReorder(11) IsNot Nothing Then qlstbx11.Items.Add(arrayReorder(11))
        If arrayReorder(12) IsNot Nothing Then qlstbx12.Items.Add(arrayReorder(12))
        If arrayReorder(13) IsNot Nothing Then qlstbx13.Items.Add(arrayReorder(13))
        If arrayReorder(14) IsNot Nothing Then qlstbx14.Items.Add(arrayReorder(14))
        If arrayReorder(15) IsNot Nothing Then qlstbx15.Items.Add(arrayReorder(15))
        If arrayReorder(16) IsNot Nothing Then qlstbx16.Items.Add(arrayReorder(16))
        If arrayReorder(17) IsNot Nothing Then qlstbx17.Items.Add(arrayReorder(17))
        If arrayReorder(18) IsNot Nothing Then qlstbx18.Items.Add(arrayReorder(18))
        If arrayReorder(19) IsNot Nothing Then qlstbx19.Items.Add(arrayReorder(19))
    End Sub
#End Region
#Region "Sorting"
    ''' <summary>
    ''' Writes theMsg to the message panel of _SSManager; any exception, for instance from
    ''' _SSManager being Nothing, is ignored, so a status update never interrupts the caller.
    ''' </summary>
    Private Sub DisplayMessage(ByVal theMsg As String)
        Try
            _SSManager.MessagePanel.Text = theMsg
        Catch ex As Exception
            'swallow exceptions from this method
        End Try
    End Sub
    ''' <summary>
    ''' Clears the panel by sending Nothing through DisplayMessage, so the same exception handling
    ''' applies.
    ''' </summary>
    Private Sub ClearMessage()
        DisplayMessage(Nothing)
    End Sub
    ''' <summary>
    ''' Disables the whole form while the dropdown data is rebuilt, so no input arrives mid-sort,
    ''' and re-enables it afterwards. CurrSortMode is stored even when CurrDataTable is Nothing, so
    ''' the chosen mode is kept while no table is present.
    ''' </summary>
    Private Sub HandleSortModeChange(ByVal theSortMode As SortMode)
        Enabled = False
        DisplayMessage("Sorting dropdown data. Please wait...")
        CurrSortMode = theSortMode
        If CurrDataTable IsNot Nothing Then
            ' Produces CodeColumnName & " ASC" for ByCode and DescColumnName & " ASC" otherwise,
            ' so both modes sort ascending. IIf evaluates both branches before choosing, which
            ' does no harm here because both are plain string concatenations; the Object result is
            ' cast back to String.
            CurrDataTable.DefaultView.Sort = CType(IIf(CurrSortMode = SortMode.ByCode, CodeColumnName & " ASC", DescColumnName & " ASC"), String)
            PopulateGenericDataTable()
        End If
        ClearMessage()
        Enabled = True
    End Sub
    ''' <summary>
    ''' Sorts by the code column, despite the method name, and returns early when that order is
    ''' already active, so repeated clicks do not redo the sort.
    ''' </summary>
    Private Sub SortByAlpha()
        If CurrSortMode = SortMode.ByCode Then
            Exit Sub
        End If
        HandleSortModeChange(SortMode.ByCode)
    End Sub
    ''' <summary>
    ''' Sorts by the description column and skips the work when ByName is already the current mode.
    ''' </summary>
    Private Sub SortByDesc()
        If CurrSortMode = SortMode.ByName Then
            Exit Sub
        End If
        HandleSortModeChange(SortMode.ByName)
    End Sub
#End Region


#Region "Toolstrip"

    ''' <summary>
    ''' The toolbar button and the menu item both close the form without calling Submit.
    ''' </summary>
    Private Sub tlStrpBttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnCancel.Click, tlStrpMnItmClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs ClearTo, the same routine Reorder calls before it refills the boxes.
    ''' </summary>
    Private Sub tlStrpBttnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpMnItmClear.Click, tlStrpBttnClear.Click
        ClearTo()
    End Sub

    ''' <summary>
    ''' The toolbar and menu share this handler; SortByAlpha ignores the click when code order is
    ''' already in effect.
    ''' </summary>
    Private Sub tlStrpBttnSortByAlpha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnSortByAlpha.Click, tlStrpMnItmSortByAlpha.Click
        SortByAlpha()
    End Sub

    ''' <summary>
    ''' The toolbar and menu share this handler; SortByDesc ignores the click when description order
    ''' is already in effect.
    ''' </summary>
    Private Sub tsbSortbyDesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlStrpBttnSortbyDesc.Click, tlStrpMnItmSortByDesc.Click
        SortByDesc()
    End Sub


    ''' <summary>
    ''' The toolbar button and menu item both print the current form through
    ''' TELTANORFormPrinter.PrintForm, passing True for both of its flags.
    ''' </summary>
    Private Sub tlStrpBttnPrtScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click, tlStrpMnItmPrtScreen.Click
        Call TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    ''' <summary>
    ''' Hands the current selections to Submit; unlike Cancel, this handler does not call Close
    ''' itself.
    ''' </summary>
    Private Sub tlStrpBttnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnReturn.Click, tlStrpMnItmReturn.Click
        Call Submit()
    End Sub

#End Region

End Class
