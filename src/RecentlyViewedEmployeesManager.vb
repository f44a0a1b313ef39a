''' <summary>
''' Tracks viewed employees on a stack with the newest on top, and derives from it a sub-queue
''' holding at most a configured number of distinct employees, keyed by DI0SSNKey. Each push
''' re-reads the size setting, rebuilds the sub-queue, trims the stack to match and raises
''' StackUpdated. The edit methods copy the stack to an array, change it and rebuild the stack in
''' its original order. Only the sub-queue is saved to disk. After loading, the stack is Nothing
''' until UpdateSubQueue runs, for example through the SubQueueSize setter, and rebuilds it from the
''' sub-queue.
''' </summary>
<Serializable()> Public Class RecentlyViewedEmployeesManager

    <NonSerialized()>
    Public Event StackUpdated(ByVal sender As Object, ByVal e As EventArgs)

    <NonSerialized()>
    Private _RecentlyViewedEmployees As New Generic.Stack(Of Employee)
    <NonSerialized()>
    Private _SubQueueSize As Integer
    ''' <summary>
    ''' This is the only instance field not marked NonSerialized, so it is the only state that
    ''' survives Serialize and Deserialize.
    ''' </summary>
    Private _SubQueue As New Generic.Queue(Of Employee)
    Private Shared _BFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter With {.Binder = New SavedListBinder()}
    Private Shared ReadOnly _SaveName As String = "RecentlyViewedEmployeesManager"

    Public Function ClearEmployee() As Boolean

        Try

            _RecentlyViewedEmployees.Clear()
            _SubQueue.Clear()

        Catch ex As Exception

            Return False

        End Try

        Return True

    End Function

    Public Function EnqueueEmployee(ByVal theEmployee As Employee) As Boolean

        If theEmployee Is Nothing Then Return False

        Try

            _RecentlyViewedEmployees.Push(theEmployee)
            ' Val returns 0 for text that does not start with a number. With a size of 0 or less,
            ' the size check in UpdateSubQueue still stops after the first distinct employee.
            _SubQueueSize = CInt(Val(SettingsNumberOfRecentlyViewedEmployees))
            UpdateSubQueue()
            RaiseEvent StackUpdated(Me, New EventArgs) 'so as not to updatesubqueue > 1 time before raiseevent

        Catch ex As Exception

            Return False

        End Try

        Return True

    End Function

    Public Function DequeueEmployee() As Employee

        Try
            ' Pop on an empty stack throws InvalidOperationException, which is caught here so the
            ' caller gets Nothing.
            Return _RecentlyViewedEmployees.Pop()
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function GetSubQueueAsDictionary() _
        As System.Collections.Generic.Dictionary(Of String, Employee)

        Dim subqueueEnum As Generic.Queue(Of Employee).Enumerator = _SubQueue.GetEnumerator()
        Dim dict As New Dictionary(Of String, Employee)

        While subqueueEnum.MoveNext()
            ' Add throws on a duplicate key, but UpdateSubQueue fills the queue from a dictionary,
            ' so its keys are distinct.
            dict.Add(subqueueEnum.Current.DI0SSNKey, subqueueEnum.Current)
        End While

        Return dict

    End Function

    Public Function GetSubQueueAsArray() As Employee()

        Return _SubQueue.ToArray()

    End Function

    Public Sub ChangeEmployeeName(ByVal theEmp As Employee)

        If _RecentlyViewedEmployees IsNot Nothing Then

            ' ToArray lists the top first, while the Stack constructor pushes elements in order,
            ' which leaves the last one on top. For a stack with C on top over B and A, ToArray
            ' gives [C,B,A], the reverse gives [A,B,C], and the rebuilt stack again has C on top.
            Dim emps() As Employee = _RecentlyViewedEmployees.ToArray()

            If emps IsNot Nothing Then

                For i As Integer = 0 To emps.Length - 1

                    If emps(i).DI0SSNKey = theEmp.DI0SSNKey Then

                        With emps(i)
                            .FirstName = theEmp.FirstName
                            .MiddleName = theEmp.MiddleName
                            .LastName = theEmp.LastName
                        End With

                        ' Only the first match from the top is updated, and _SubQueue is left as
                        ' it was until the next UpdateSubQueue.
                        Exit For

                    End If

                Next i

                Array.Reverse(emps)
                _RecentlyViewedEmployees = New Generic.Stack(Of Employee)(emps)

            End If

        End If

    End Sub

    Public Sub ChangeEmployeeSSN(ByVal oldSSN As String, ByVal newSSN As String)

        If _RecentlyViewedEmployees IsNot Nothing Then

            Dim emps() As Employee = _RecentlyViewedEmployees.ToArray()

            If emps IsNot Nothing Then

                For i As Integer = 0 To emps.Length - 1

                    ' Matches on SSN, whereas the other edit methods match on DI0SSNKey.
                    If emps(i).SSN = oldSSN Then

                        emps(i).SSN = newSSN

                        Exit For

                    End If

                Next i

                Array.Reverse(emps)
                _RecentlyViewedEmployees = New Generic.Stack(Of Employee)(emps)

            End If

        End If

    End Sub

    Public Sub ChangeEmployee(ByVal newEmp As Employee)

        If _RecentlyViewedEmployees IsNot Nothing Then

            Dim emps() As Employee = _RecentlyViewedEmployees.ToArray()

            If emps IsNot Nothing Then

                For i As Integer = 0 To emps.Length - 1

                    If emps(i).DI0SSNKey = newEmp.DI0SSNKey Then

                        ' Swaps in the new object for the stack only; the sub-queue still holds
                        ' the old one until it is rebuilt.
                        emps(i) = newEmp

                        Exit For

                    End If

                Next i

                Array.Reverse(emps)
                _RecentlyViewedEmployees = New Generic.Stack(Of Employee)(emps)

            End If

        End If

    End Sub

    Public Sub RemoveEmployee(ByVal theEmp As Employee)

        If _RecentlyViewedEmployees IsNot Nothing Then

            Dim emps() As Employee = _RecentlyViewedEmployees.ToArray()
            Dim newEmps() As Employee = Nothing
            Dim newEmpsIndex As Integer = 0
            If emps IsNot Nothing Then


                ' Unlike the change methods, this keeps scanning and drops every entry with a
                ' matching key.
                For i As Integer = 0 To emps.Length - 1
                    'filter out theEmp
                    If emps(i).DI0SSNKey <> theEmp.DI0SSNKey Then
                        ReDim Preserve newEmps(newEmpsIndex)
                        newEmps(newEmpsIndex) = emps(i)
                        newEmpsIndex += 1
                    End If
                Next i
                ' newEmps is still Nothing when every entry matched or the stack was empty.
                If newEmps IsNot Nothing Then
                    Array.Reverse(newEmps)
                    _RecentlyViewedEmployees = New Generic.Stack(Of Employee)(newEmps)
                Else
                    _RecentlyViewedEmployees = New Generic.Stack(Of Employee)   'Empty stack
                End If

            End If

        End If
    End Sub

    Private Sub UpdateSubQueue()

        ' The stack is Nothing after deserialization because BinaryFormatter does not run field
        ' initializers. Pushing from the back of the queue leaves its front element on top.
        If _RecentlyViewedEmployees Is Nothing Then

            _RecentlyViewedEmployees = New Generic.Stack(Of Employee)

            If _SubQueue.Count > 0 Then

                Dim emps() As Employee = New Employee(_SubQueue.Count - 1) {}
                _SubQueue.CopyTo(emps, 0)

                For i As Integer = emps.Length - 1 To 0 Step -1
                    _RecentlyViewedEmployees.Push(emps(i))
                Next i

            End If

        Else

            _SubQueue = New Generic.Queue(Of Employee)

            If _RecentlyViewedEmployees.Count >= 0 Then

                Dim s As Generic.Stack(Of Employee).Enumerator = _RecentlyViewedEmployees.GetEnumerator
                Dim dict As New Generic.Dictionary(Of String, Employee)

                ' The stack is walked from the top, so the dictionary keeps the most recent copy
                ' of each key and stops at the size limit. For example, with a top-down stack
                ' A,B,A,C and a size of 2, the dictionary holds A and B, and C is never reached.
                While s.MoveNext

                    If Not dict.ContainsKey(s.Current.DI0SSNKey) Then
                        dict.Add(s.Current.DI0SSNKey, s.Current)
                        If dict.Count >= _SubQueueSize Then
                            Exit While
                        End If
                    End If

                End While

                ' emps receives the same entries in the same order as the sub-queue, so the stack
                ' can be rebuilt from it.
                Dim emps() As Employee = New Employee(dict.Count - 1) {}
                Dim index As Integer = 0

                For Each i As KeyValuePair(Of String, Employee) In dict
                    _SubQueue.Enqueue(i.Value)
                    emps(index) = i.Value
                    index += 1
                Next

                ' The stack is trimmed to the sub-queue's contents, which drops older entries and
                ' duplicates. The backward push puts the first dictionary entry back on top.
                _RecentlyViewedEmployees.Clear()

                Try
                    For i As Integer = dict.Count - 1 To 0 Step -1
                        _RecentlyViewedEmployees.Push(emps(i))
                    Next i
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub

#Region " Properties "

    Public Shared ReadOnly Property SerializationFolder() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
        End Get
    End Property

    Public ReadOnly Property RecentlyViewedEmployees() As Generic.Stack(Of Employee)
        Get
            Return _RecentlyViewedEmployees
        End Get
    End Property

    Public ReadOnly Property SubQueue() As Generic.Queue(Of Employee)
        Get
            Return _SubQueue
        End Get
    End Property

    Public Property SubQueueSize() As Integer
        Get
            Return _SubQueueSize
        End Get
        Set(ByVal value As Integer)
            ' The sub-queue is rebuilt at once, but the next EnqueueEmployee overwrites the size
            ' from the setting.
            _SubQueueSize = value
            UpdateSubQueue()
        End Set
    End Property

#End Region

#Region " Serialization "

    ' Only the types that make up the saved list may be read back
    Private Class SavedListBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            ' Type.GetType returns Nothing for a name it cannot resolve. That fails every
            ' comparison and throws, so Deserialize ends up returning Nothing.
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
            If t Is GetType(RecentlyViewedEmployeesManager) OrElse t Is GetType(Generic.Queue(Of Employee)) OrElse t Is GetType(Employee) OrElse t Is GetType(Employee()) Then Return t
            Throw New System.Runtime.Serialization.SerializationException("Unexpected type in the recently viewed employees.")
        End Function
    End Class

    Public Shared Function Serialize(ByVal theRVEM As RecentlyViewedEmployeesManager) As Boolean

        Dim path As String = Nothing
        Dim fs As System.IO.FileStream = Nothing

        Try

            ' File.Create replaces any earlier save at this path.
            path = RecentlyViewedEmployeesManager.SerializationFolder & RecentlyViewedEmployeesManager._SaveName & ".rve"
            fs = System.IO.File.Create(path)

        Catch ex As Exception

            Return False

        End Try

        Try

            RecentlyViewedEmployeesManager._BFormatter.Serialize(fs, theRVEM)

        Catch ex As Exception

            Return False

        Finally

            fs.Close()
            ' Runs even when Serialize threw, and any failure to encrypt is ignored, so a saved
            ' but unencrypted file still returns True.
            Try : System.IO.File.Encrypt(path) : Catch exb As Exception : End Try

        End Try

        Return True

    End Function

    Public Shared Function Deserialize() As RecentlyViewedEmployeesManager

        Dim f As String = RecentlyViewedEmployeesManager.SerializationFolder & RecentlyViewedEmployeesManager._SaveName & ".rve"
        Dim fs As System.IO.FileStream = Nothing
        Dim rvem As RecentlyViewedEmployeesManager = Nothing

        If System.IO.File.Exists(f) Then

            Try

                fs = New System.IO.FileStream(f, System.IO.FileMode.Open)

            Catch ex As Exception

                ' A file that exists but cannot be opened yields a fresh, empty manager. A missing
                ' or unreadable file yields Nothing, so callers must handle both.
                Return New RecentlyViewedEmployeesManager

            End Try

            Try

                rvem = DirectCast(RecentlyViewedEmployeesManager._BFormatter.Deserialize(fs), RecentlyViewedEmployeesManager)

            Catch ex As Exception

                rvem = Nothing

            Finally

                fs.Close()

            End Try

        Else

            rvem = Nothing

        End If

        Return rvem

    End Function

#End Region

End Class
