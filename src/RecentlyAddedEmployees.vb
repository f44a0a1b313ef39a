''' <summary>
''' Keeps a growing array of employee records added during the session, skipping any record without
''' an SSN, and after each add or clear rewrites the main form's "RECADDED" screen-node text with
''' the current count. Viewing sorts the array by name in place, shows it in a modal dialog owned by
''' the main form, and then reads the dialog's result. Depending on that result it passes the list
''' to the main form for display, empties it, or both.
''' </summary>
Public Class RecentlyAddedEmployees

    Dim Employees() As Employee.EMP_DATA

    Public ReadOnly Property Count() As Integer
        Get

            ' The array stays Nothing until the first add and again after Clear, so Count reports
            ' 0 in those states.
            If Employees Is Nothing Then
                Return 0
            Else
                Return Employees.Length
            End If

        End Get
    End Property

    Friend Sub AddEmployee(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal emp As Employee.EMP_DATA)

        If Not (emp.SSN Is Nothing) Then

            ' Count is read before the ReDim, so the array grows by exactly one. For example, with
            ' 2 items, ReDim Preserve Employees(2) gives 3 slots, and Count - 1 = 2 then addresses
            ' the new last slot.
            ReDim Preserve Employees(Count)
            Employees(Count - 1) = emp
            UpdateMenuItemInMainForm(sender, e)

        End If

    End Sub

    Friend Sub Clear(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Employees = Nothing
            UpdateMenuItemInMainForm(sender, e)
        Catch ex As Exception

        End Try

    End Sub

    Friend Sub ViewRecentlyAddedEmployees(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim f As frmRecentlyAddedEmployees = My.Forms.frmRecentlyAddedEmployees

        If Count >= 1 Then
            Array.Sort(Of Employee.EMP_DATA)(Employees, New Employee.EmployeeSorterByName) ' Sort After adding all employees
            f.Employees = Employees
            f.Result = New frmRecentlyAddedEmployees.ExportResult
            f.ShowDialog(_mainForm)

            Dim res As frmRecentlyAddedEmployees.ExportResult = f.Result
            If res.ExportData Then
                _mainForm.DisplayImportedEmployees(sender, e, Employees)
            End If
            If res.ClearList Then
                Clear(sender, e)
            End If

            f = Nothing
        End If

    End Sub

    Private Sub UpdateMenuItemInMainForm(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' With 3 items the text becomes "[3 item(s)]"; with none it becomes "[Empty]".
        Dim itemText As String = CStr(IIf(Count > 0, "[" & Count.ToString() & " item(s)]", "[Empty]"))
        itemText = "&View recently added employees " & itemText
        _mainForm.SetScreenNodeText("RECADDED", itemText)

    End Sub

End Class
