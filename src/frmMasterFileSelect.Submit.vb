' Collects the codes a user placed in up to twenty list boxes and returns them as fixed-width
' strings. When strCallingForm is "useevents", Submit uses strMFType to pick a field width and a
' fill style. It then reads the first item of each list box from 0 to _itemCount-1 through
' GetListBoxValue, raises ReturnData with the array and closes the form. SetValues loads entries
' into arrayEntryValue under the same mode check. A nested comparer orders strings by skipping a
' prefix whose width also depends on strMFType.
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

    Public Delegate Sub ReturnDataEventHandler(ByVal s() As String)
    ''' <summary>
    ''' Both parameters are ByRef, so a handler can replace the array and the count that the raising
    ''' code then reads.
    ''' </summary>
    Public Delegate Sub SetupDataEventHandler(ByRef s() As String, ByRef itemCount As Integer)

    Public Enum SortMode
        ByCode
        ByName
    End Enum

    Public Class MasterFileDescComparer
        Implements IComparer
        ''' <summary>
        ''' Skips a type-dependent prefix before comparing. With "field", 3 characters are dropped,
        ''' so "02 Alpha" sorts before "01 Zeta" because "Alpha" is compared with "Zeta". Types not
        ''' listed use nStart 0 and compare the whole string.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim nStart As Integer
            nStart = 0
            Select Case strMFType
                Case "pay type", "control group", "pay location", "leave group", "plan code", "level code",
                     "plan range", "package level code", "plan code from", "plan code new", "plan code add",
                     "paf actions", "work calendar", "pay type2", "deductions"
                    nStart = 7
                Case "field", "sort"
                    nStart = 3
                Case "pay code", "Emp Type", "bargaining unit", "ret system", "ret account", "comment type",
                     "report code", "package code", "benefit status", "dependent code", "salary schedule",
                     "pay line 1", "pay line 2", "pay line 3", "selections", "contract type"
                    nStart = 5
                Case "pay schedule", "Sta Ded", "job code", "pay schedule2", "Sta Ded2"
                    nStart = 9
                Case Else
            End Select
            ' VB's < and > on strings follow the file's Option Compare setting. A value shorter
            ' than nStart makes Substring throw.
            If CStr(x).Substring(nStart, CStr(x).Length - nStart) < CStr(y).Substring(nStart, CStr(y).Length - nStart) Then
                Return -1
            ElseIf CStr(x).Substring(nStart, CStr(x).Length - nStart) > CStr(y).Substring(nStart, CStr(y).Length - nStart) Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Only the "useevents" caller gets data back. For any other caller, or a type not listed, no
    ''' event is raised, but the form is still closed. An _itemCount of 0 yields an empty array.
    ''' </summary>
    Private Sub Submit()
        Select Case strCallingForm
            Case "useevents"
                Select Case strMFType
                    Case "EmpType", "emptype", "RepCode", "repcode", "LeaveGrp", "leavegrp", "EthnicCode", "ethniccode",
                         "BargainingUnit", "bargainingunit",
                         "TerminationReason", "terminationreason",
                         "PayCode", "paycode",
                         "RetSys", "retsys",
                         "BankTR", "banktr",
                         "pafcat", "raceethnic",
                         "salaryschedule", "dpo"
                        ' The last argument is the code width for this group of types: 2 here, and
                        ' 3, 4 or 6 in the branches below. That many characters are taken from the
                        ' start of each list box's first item.
                        Dim strMF(_itemCount - 1) As String
                        For i = 0 To strMF.Length - 1
                            strMF(i) = GetListBoxValue(i, False, 2)
                        Next
                        RaiseEvent ReturnData(strMF)
                    Case "race"
                        Dim strMF(_itemCount - 1) As String
                        For i = 0 To strMF.Length - 1
                            strMF(i) = GetListBoxValue(i, False, 3)
                        Next
                        RaiseEvent ReturnData(strMF)
                    Case "JobCat", "jobcat", "WorkLoc", "workloc", "PayLoc", "payloc", "ControlGrp", "controlgrp", "pafcode", "workcalendar", "pay type", "deductions"
                        Dim strMF(_itemCount - 1) As String
                        For i = 0 To strMF.Length - 1
                            strMF(i) = GetListBoxValue(i, False, 4)
                        Next
                        RaiseEvent ReturnData(strMF)
                    Case "JobCode", "jobcode", "payschedule", "statdedprofile", "payname"
                        Dim strMF(_itemCount - 1) As String
                        For i = 0 To strMF.Length - 1
                            strMF(i) = GetListBoxValue(i, False, 6)
                        Next
                        RaiseEvent ReturnData(strMF)
                    Case "comment type"
                        Dim strMF(_itemCount - 1) As String
                        For i = 0 To strMF.Length - 1
                            strMF(i) = GetListBoxValue(i, False, 2)
                        Next
                        RaiseEvent ReturnData(strMF)
                    Case "pay code"
                        Dim strMF(_itemCount - 1) As String
                        For i = 0 To strMF.Length - 1
                            ' Here True is passed, so the code is fitted through
                            ' GetFixedLengthString with "0" as the fill character and False as its
                            ' flag. The False flag replaces the space fill and True flag used by
                            ' the other branches.
                            strMF(i) = GetListBoxValue(i, True, 2)
                        Next
                        RaiseEvent ReturnData(strMF)
                    Case "ret system"
                        Dim strMF(_itemCount - 1) As String
                        For i = 0 To strMF.Length - 1
                            strMF(i) = GetListBoxValue(i, True, 2)
                        Next
                        RaiseEvent ReturnData(strMF)
                End Select
        End Select
        ' Reached on every path, including callers and types that raised nothing.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Trims the first item, splits it on delimiter and fits only the first piece to length. For
    ''' example, "7|Seven" with delimiter "|" and length 3 passes "7" on with the chosen fill. An
    ''' empty list box or a blank first item returns Space(length) unchanged.
    ''' </summary>
    Private Function GetListBoxValue(ByVal index As Integer, ByVal zeroes As Boolean, ByVal length As Integer,
                                     ByVal delimiter As String) As String
        Dim strReturnString As String = Space(length)
        Dim qlstbx As ListBox = qlstbx0
        Dim templist() As String

        ' Index 0 to 19 selects the matching list box. Any other index leaves the qlstbx0 default
        ' in place.
        Select Case index
            Case 0
                qlstbx = qlstbx0
            Case 1
                qlstbx = qlstbx1
            Case 2
                qlstbx = qlstbx2
            Case 3
                qlstbx = qlstbx3
            Case 4
                qlstbx = qlstbx4
            Case 5
                qlstbx = qlstbx5
            Case 6
                qlstbx = qlstbx6
            Case 7
                qlstbx = qlstbx7
            Case 8
                qlstbx = qlstbx8
            Case 9
                qlstbx = qlstbx9
            Case 10
                qlstbx = qlstbx10
            Case 11
                qlstbx = qlstbx11
            Case 12
                qlstbx = qlstbx12
            Case 13
                qlstbx = qlstbx13
            Case 14
                qlstbx = qlstbx14
            Case 15
                qlstbx = qlstbx15
            Case 16
                qlstbx = qlstbx16
            Case 17
                qlstbx = qlstbx17
            Case 18
                qlstbx = qlstbx18
            Case 19
                qlstbx = qlstbx19
            Case Else
        End Select
        If qlstbx.Items.Count = 0 Then
            Return strReturnString
        End If
        ' Only Items(0) of the chosen list box is ever read.
        If qlstbx.Items(0) Is Nothing OrElse Trim(qlstbx.Items(0).ToString()) = "" Then Return strReturnString
        strReturnString = Trim(qlstbx.Items(0).ToString())
        templist = Split(strReturnString, delimiter)
        If (zeroes) Then
            strReturnString = CoreRoutines.GetFixedLengthString(templist(0), length, "0"c, False)
        Else
            strReturnString = CoreRoutines.GetFixedLengthString(templist(0), length, " "c, True)
        End If
        Return strReturnString
    End Function

    ''' <summary>
    ''' Unlike the delimiter overload, this one cuts the first length characters of the untrimmed
    ''' item and trims them afterwards. The item must therefore hold at least length characters, or
    ''' Substring throws.
    ''' </summary>
    Private Function GetListBoxValue(ByVal index As Integer, ByVal zeroes As Boolean, ByVal length As Integer) _
        As String
        Dim strReturnString As String = Space(length)
        Dim qlstbx As ListBox = qlstbx0
        Select Case index
            Case 0
                qlstbx = qlstbx0
            Case 1
                qlstbx = qlstbx1
            Case 2
                qlstbx = qlstbx2
            Case 3
                qlstbx = qlstbx3
            Case 4
                qlstbx = qlstbx4
            Case 5
                qlstbx = qlstbx5
            Case 6
                qlstbx = qlstbx6
            Case 7
                qlstbx = qlstbx7
            Case 8
                qlstbx = qlstbx8
            Case 9
                qlstbx = qlstbx9
            Case 10
                qlstbx = qlstbx10
            Case 11
                qlstbx = qlstbx11
            Case 12
                qlstbx = qlstbx12
            Case 13
                qlstbx = qlstbx13
            Case 14
                qlstbx = qlstbx14
            Case 15
                qlstbx = qlstbx15
            Case 16
                qlstbx = qlstbx16
            Case 17
                qlstbx = qlstbx17
            Case 18
                qlstbx = qlstbx18
            Case 19
                qlstbx = qlstbx19
            Case Else
        End Select
        If qlstbx.Items.Count = 0 Then
            Return strReturnString
        End If
        If qlstbx.Items(0) Is Nothing OrElse Trim(qlstbx.Items(0).ToString()) = "" Then Return strReturnString
        If (zeroes) Then
            ' Because the cut happens before Trim, a leading space uses up width. With length 2, "
            ' AB" becomes " A" and then "A" before it is fitted back to width 2.
            strReturnString = CoreRoutines.GetFixedLengthString(Trim(qlstbx.Items(0).ToString().Substring(0, length)), length, "0"c,
                                                   False)
        Else
            strReturnString = CoreRoutines.GetFixedLengthString(Trim(qlstbx.Items(0).ToString().Substring(0, length)), length, " "c,
                                                   True)
        End If
        Return strReturnString
    End Function

    ''' <summary>
    ''' Ignored unless the form is in "useevents" mode. Values beyond arrayEntryValue's length are
    ''' dropped, and entries past the end of values keep their old contents.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        If values Is Nothing OrElse strCallingForm <> "useevents" Then Return
        For i As Integer = 0 To values.Length - 1
            If (arrayEntryValue.Length > i) Then
                arrayEntryValue(i) = values(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Plain accessor over _currDataTable, with no validation or side effects.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    ''' <summary>
    ''' Stores whether the list is meant to be ordered by code or by name. Nothing in this file
    ''' reads the value.
    ''' </summary>
    Public Property CurrSortMode() As SortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As SortMode)
            _currSortMode = value
        End Set
    End Property

    ''' <summary>
    ''' A double-click runs the same handler as the Add button, passing EventArgs.Empty. Any
    ''' exception it throws is swallowed, so a failed add leaves no message.
    ''' </summary>
    Private Sub qlstBxFrom_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles qlstBxFrom.MouseDoubleClick
        Try
            qbttnAdd_Click(sender, EventArgs.Empty)
        Catch ex As Exception
        End Try
    End Sub
End Class
