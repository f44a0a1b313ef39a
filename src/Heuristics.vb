' Keeps one shared set of usage counters for program features, employees and data forms, and moves
' it to and from remote storage. Load fetches a stored string under the key "USAGECOUNT", writes
' it to a temporary .fuc file in the user data folder, decrypts it, deserializes it through a
' binder that admits only the counter types, and then deletes the file. Save runs the reverse:
' serialize and encrypt to the same file, read the bytes back, record their count in a setting
' that the next Load passes to the retrieval, delete the file and send the string off. The
' increment methods change only the shared instance in memory, so counts are kept only when Save
' runs after them.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


''' <summary>
''' Heuristic collection of metrics.  Some metrics on features could be tracked for
''' future use and determining if the feature is helpful.
''' </summary>
Public Class Heuristics

    ''' <summary>
    ''' The explicit values 0 to 5 each select one counter in IncrementFeatureUsageCounter, and
    ''' every member has a matching case there.
    ''' </summary>
    Public Enum FeatureNames
        ProgramLaunched = 0
        QuikPeeksConfigured = 1
        QuikPeeksContextMenuConfigured = 2
        QuikPeekLaunched = 3
        GetEmployeeUsed = 4
        ExtendedSearchUsed = 5
    End Enum

    ''' <summary>
    ''' Serializable so BinaryFormatter can write the whole instance, both dictionaries included, to
    ''' the .fuc file.
    ''' </summary>
    <Serializable()>
    Public Class FeatureUseCounters

        Public Property ProgramLaunched As Integer
        Public Property QuikPeeksConfigured As Integer
        Public Property QuikPeeksContextMenuConfigured As Integer
        Public Property QuikPeekLaunched As Integer

        Public Property GetEmployeeUsed As Integer
        Public Property AdvancedSearchUsed As Integer
        Public Property ExtendedSearchUsed As Integer
        Public Property EnhancedPRScreenUsed As Integer
        Public Property AddRecentlyViwedEmployeesToGridUsed As Integer

        ''' <summary>
        ''' Keys are each employee's DI0SSNKey. A key holds 0 after its first recorded use and rises
        ''' by one on each later use, so a value of 2 means three uses.
        ''' </summary>
        Public Property EmployeeUsageDictionary As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()

        Public Property DataformUsageDictionary As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()

        Private Const MAX_EMP_DIC_SIZE As Integer = 100

        ''' <summary>
        ''' Counts distinct employees, not uses: two employees opened five times each give 2.
        ''' </summary>
        Public ReadOnly Property EmployeesLaunched As Integer

            Get
                Return EmployeeUsageDictionary.Count
            End Get

        End Property

        ''' <summary>
        ''' Likewise the number of distinct data form names recorded, not the sum of their counts.
        ''' </summary>
        Public ReadOnly Property DataFormsLaunched As Integer

            Get
                Return DataformUsageDictionary.Count
            End Get

        End Property

        ''' <summary>
        ''' A shared field is not part of instance serialization, so the file name stem never enters
        ''' the stored data.
        ''' </summary>
        <NonSerialized()>
        Private Shared ReadOnly SaveName As String = "FeatureUseCounters"

        ''' <summary>
        ''' Private so only code inside this class creates instances; BinaryFormatter builds
        ''' deserialized ones without calling it.
        ''' </summary>
        Private Sub New()
        End Sub

        'Maintains a static singleton object of the usage counters
        Private Shared _value As FeatureUseCounters = New FeatureUseCounters

        ''' <summary>
        ''' Replaces the shared instance with empty counters; the stored copy is unchanged until the
        ''' next Save.
        ''' </summary>
        Public Shared Sub ResetCounters()
            Try


                _value = New FeatureUseCounters()
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Returns the live shared instance, so any caller that changes its properties changes what
        ''' Save will store.
        ''' </summary>
        Public Shared ReadOnly Property Value() As FeatureUseCounters
            Get
                Return _value
            End Get
        End Property


        ''' <summary>
        ''' Depends on the byte count Save recorded, which is passed with the "USAGECOUNT" key. An
        ''' empty or missing result leaves the current counters untouched.
        ''' </summary>
        Public Shared Sub Load()

            'retrieves the saved usage counts
            Dim oSOSaver As New SerializedObjectSaver(EntryPoint._MySocketProxy)
            Dim sBinaryData As String = _
                oSOSaver.RetrieveSerializedObject( _
                    "USAGECOUNT", _
                    CInt(modGlobal.SettingsFeatureUseCountersSavedBytesCount) _
                    )

            'if it's got data for the heuristic, writes it to file
            If Not String.IsNullOrEmpty(sBinaryData) Then
                ' Same path that Save, Serialize and Deserialize build, so Deserialize finds the
                ' bytes written here.
                Dim sFile As String = String.Concat(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\", SaveName, ".fuc")
                Dim fs As FileStream

                ' If the file can't be created the method ends before any counters change.
                Try
                    fs = New FileStream(sFile, FileMode.Create)
                Catch ex As Exception
                    Return
                End Try

                ' The retrieved string becomes bytes through the system default encoding before
                ' being written.
                Dim byteArray As Byte() = System.Text.Encoding.Default.GetBytes(sBinaryData)


                Try
                    fs.Write(byteArray, 0, byteArray.Length)
                Catch
                End Try

                'decrypts file so it can be manipulated
                Try
                    ' Reverses the File.Encrypt done in Serialize. The Finally closes the stream
                    ' whether or not decryption fails, and Deserialize then reopens the file by
                    ' path.
                    File.Decrypt(sFile)
                Catch
                Finally
                    fs.Close()
                End Try

                'deserializes file contents to the heuristics object
                Dim loaded As FeatureUseCounters = Deserialize()
                ' A Nothing result, from a missing file or a stream the formatter or binder
                ' rejects, keeps the current counters.
                If loaded IsNot Nothing Then _value = loaded

                'deletes the file in the  userdata/data folder so that nobody sitting behind at the
                'desktop can open and manipulate the file contents...not a bug at all.  Intended behavior
                Try
                    ' Removes the on-disk copy once its contents are in memory.
                    File.Delete(sFile)
                Catch ex As Exception
                    'do nothing
                End Try

            End If


        End Sub

        ''' <summary>
        ''' Every exception here is swallowed, including one rethrown from Serialize, so a failed
        ''' save raises nothing to the caller.
        ''' </summary>
        Public Shared Sub Save()
            Try

                'serializes data to file
                Serialize()

                Dim sBinaryData As String = Nothing
                Dim sFile As String = String.Concat(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\", SaveName, ".fuc")


                'copies file into memory and then deletes
                Dim fs As FileStream
                Try
                    fs = New FileStream(sFile, FileMode.Open, FileAccess.Read)
                Catch ex As Exception
                    Return
                End Try

                ' The array spans exactly the file length: an n-byte file gives indices 0 to n-1.
                Dim byteArray(CInt(fs.Length - 1)) As Byte
                fs.Read(byteArray, 0, CInt(fs.Length))

                'sets property with byte count
                modGlobal.SettingsFeatureUseCountersSavedBytesCount = byteArray.Length.ToString

                'converts to string data
                sBinaryData = modGlobal.ByteArrayToString(byteArray)

                'Close and delete from folder
                Try
                    fs.Close()
                    ' The file exists only between Serialize and here; closing first releases the
                    ' handle before the delete.
                    File.Delete(sFile)
                Catch ex As Exception

                End Try

                Dim oSOSaver As New SerializedObjectSaver(EntryPoint._MySocketProxy)

                'forces save
                oSOSaver.SaveSerializedObject("USAGECOUNT", sBinaryData)

            Catch
            End Try

        End Sub


        ''' <summary>
        ''' Maps a feature to its integer property on the shared instance; a value outside the six
        ''' cases changes nothing.
        ''' </summary>
        Public Shared Sub IncrementFeatureUsageCounter(featureName As FeatureNames)
            Dim localHeuristic = Value

            Try
                Select Case featureName
                    Case SELVEVEL.Heuristics.FeatureNames.ProgramLaunched
                        localHeuristic.ProgramLaunched += 1
                    Case SELVEVEL.Heuristics.FeatureNames.QuikPeeksConfigured
                        localHeuristic.QuikPeeksConfigured += 1
                    Case SELVEVEL.Heuristics.FeatureNames.QuikPeeksContextMenuConfigured
                        localHeuristic.QuikPeeksContextMenuConfigured += 1
                    Case SELVEVEL.Heuristics.FeatureNames.QuikPeekLaunched
                        localHeuristic.QuikPeekLaunched += 1
                    Case SELVEVEL.Heuristics.FeatureNames.GetEmployeeUsed
                        localHeuristic.GetEmployeeUsed += 1
                    Case SELVEVEL.Heuristics.FeatureNames.ExtendedSearchUsed
                        localHeuristic.ExtendedSearchUsed += 1
                End Select
            Catch ex As Exception
                ' let's not worry about ithis
            End Try
            localHeuristic = Nothing
        End Sub

        ''' <summary>
        ''' Null or empty names are skipped. A name's first use adds it with 0 and each later use
        ''' adds 1, so three uses leave 2.
        ''' </summary>
        Public Shared Sub IncrementDataFormUsageCounter(dataformName As String)
            Dim localHeuristic = Value

            Try
                If String.IsNullOrEmpty(dataformName) Then Return

                If localHeuristic.DataformUsageDictionary.ContainsKey(dataformName) Then
                    localHeuristic.DataformUsageDictionary(dataformName) += 1
                Else
                    localHeuristic.DataformUsageDictionary.Add(dataformName, 0)
                End If

            Catch ex As Exception
                ' let's not worry about ithis
            End Try
            localHeuristic = Nothing
        End Sub

        ''' <summary>
        ''' Same counting rule as data forms, keyed by the employee's DI0SSNKey; a Nothing employee
        ''' is skipped.
        ''' </summary>
        Public Shared Sub IncrementEmployeeUsageCounter(emp As Employee)
            Dim localHeuristic = Value

            Try
                If emp Is Nothing Then Return

                If localHeuristic.EmployeeUsageDictionary.ContainsKey(emp.DI0SSNKey) Then
                    localHeuristic.EmployeeUsageDictionary(emp.DI0SSNKey) += 1
                Else
                    localHeuristic.EmployeeUsageDictionary.Add(emp.DI0SSNKey, 0)
                End If

            Catch ex As Exception
                ' let's not worry about ithis
            End Try
            localHeuristic = Nothing
        End Sub

        'Only the types that make up the usage counters may be read back
        Private Class CounterBinder
            Inherits SerializationBinder

            ''' <summary>
            ''' Resolves each type named in the stream and returns it only if it is the counters
            ''' class, the string-to-integer dictionary, its key/value pair or pair array, or the
            ''' default string comparer type the dictionary carries. Anything else throws, which
            ''' Deserialize catches and turns into Nothing.
            ''' </summary>
            Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
                Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
                If t Is GetType(FeatureUseCounters) OrElse _
                   t Is GetType(Dictionary(Of String, Integer)) OrElse _
                   t Is GetType(KeyValuePair(Of String, Integer)) OrElse _
                   t Is GetType(KeyValuePair(Of String, Integer)()) OrElse _
                   t Is EqualityComparer(Of String).Default.GetType() Then
                    Return t
                End If
                Throw New SerializationException("Unexpected type in usage counters.")
            End Function
        End Class

        ''' <summary>
        ''' One shared formatter carries the binder, so every read in Deserialize is checked by it.
        ''' </summary>
        <NonSerialized()>
        Private Shared BFormatter As New BinaryFormatter With {.Binder = New CounterBinder()}

        ''' <summary>
        ''' Writes the shared counters over any existing .fuc file, then encrypts the file with
        ''' File.Encrypt.
        ''' </summary>
        Private Shared Sub Serialize()
            Dim sFile As String = Nothing
            Dim fs As IO.FileStream = Nothing
            Try

                sFile = String.Concat(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\", SaveName, ".fuc")
                ' If building the path or creating the file fails, fs stays Nothing and the
                ' Serialize call below throws; that error is rethrown to Save.
                fs = System.IO.File.Create(sFile)

            Catch
            End Try

            Try
                BFormatter.Serialize(fs, _value)

            Catch
                Throw
            Finally
                If fs IsNot Nothing Then fs.Close()
                Try
                    ' Runs after the stream is closed; a failure here is ignored and the file
                    ' stays as written.
                    File.Encrypt(sFile)
                Catch

                End Try

            End Try

        End Sub


        Private Shared Function Deserialize() As FeatureUseCounters
            Dim sFile As String = String.Concat(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\", SaveName, ".fuc")

            Dim fs As FileStream = Nothing
            Dim counters As FeatureUseCounters = Nothing

            If File.Exists(sFile) Then
                Try
                    ' Give FileStream to the binary formatter.
                    fs = New FileStream(sFile, FileMode.Open)
                Catch
                    ' An existing file that can't be opened yields fresh empty counters rather
                    ' than Nothing, so Load replaces the current counters with zeros.
                    Return New FeatureUseCounters
                End Try

                Try
                    counters = DirectCast(BFormatter.Deserialize(fs), FeatureUseCounters)
                Catch
                    ' A stream the formatter can't read, or one naming a type the binder refuses,
                    ' gives Nothing.
                    counters = Nothing
                Finally
                    fs.Close()
                End Try
            Else
                counters = Nothing
            End If

            Return counters

        End Function

    End Class

End Class
