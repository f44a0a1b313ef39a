' Stand-in for the maker's TELTANORSystem framework: the XDS service client (master files and per-user settings, fetched from the server).
Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Requests run one after another on a worker thread, each on its own connection to the server
    ''' (task QSYSTEM/QCC/XDS); their results come to the registered IXDSCallBacks on the UI thread.
    ''' XDS commands: 01/01 master file (data = file name): records in one reply;
    ''' 02/01 get settings (data = user(20) app(10) module(10) section(32) key), 02/02 update settings
    ''' (data = user(20) app(10) module(10) entries); entries are Section, Key, Value, Description joined by Chr(31), entries by Chr(30).
    ''' </summary>
    Public Class QSSXDSProxy

        Public Class SettingsEntryNET
            Public Section As String
            Public Key As String
            Public Value As String
            Public Description As String
            ''' <summary>Update only: remove the section's stored Key and Key.* entries first.</summary>
            Public ClearPrevious As Boolean

            Public Sub New()
            End Sub

            Public Sub New(ByVal section As String, ByVal key As String, ByVal value As String, ByVal description As String)
                Me.Section = section
                Me.Key = key
                Me.Value = value
                Me.Description = description
            End Sub
        End Class

        ''' <summary>How a master file's dictionary key is made (see SetListDisplay and SetupMF).</summary>
        Private Class KeyPart
            Public FieldName As String
            Public Start As Integer
            Public Length As Integer
            Public Separator As String
            Public Format As String
        End Class

        Private Class MFSetup
            Public FileName As String
            Public AliasName As String
            Public KeyFields As New List(Of String)
        End Class

        Public Shared Property ServerIP As String
        Public Shared Property ServerPort As Integer

        Private Shared ReadOnly _requested As New List(Of String)
        Private Shared ReadOnly _masterFiles As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _setups As New Dictionary(Of Object, MFSetup)
        Private Shared ReadOnly _settings As New List(Of SettingsEntryNET)
        Private Shared ReadOnly _pendingUpdates As New List(Of SettingsEntryNET)
        Private Shared _settingsUser, _settingsApp, _settingsModule As String
        ' The user/application/module a section was last fetched under: its changes go back there.
        Private Shared ReadOnly _sectionHomes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private Shared _jobs As BlockingCollection(Of Action)

        Private Shared ReadOnly XDSTask As New ServerTaskInfo("QSYSTEM", "QCC", "XDS")
        Private Const US As Char = ChrW(31)
        Private Const RS As Char = ChrW(30)

#Region "Plumbing"
        Private Shared Sub Queue(ByVal job As Action)
            If _jobs Is Nothing Then
                _jobs = New BlockingCollection(Of Action)
                Dim worker As New Thread(Sub()
                                             For Each j As Action In _jobs.GetConsumingEnumerable()
                                                 j()
                                             Next
                                         End Sub) With {.IsBackground = True, .Name = "QSSXDSProxy"}
                worker.Start()
            End If
            _jobs.Add(job)
        End Sub

        Private Shared Function Ask(ByVal cmd As String, ByVal opt As String, ByVal data As String, ByRef info As String) As TELTANORSocketProxy.MessageHeaderNET
            Dim replies As List(Of String) = TELTANORWire.Exchange(ServerIP, ServerPort, XDSTask, New ServerCommandInfo(XDSTask, cmd, opt, "00", "N", data))
            Dim mh As New TELTANORSocketProxy.MessageHeaderNET With {.strStatus = "05"}
            info = ""
            If replies.Count > 0 Then mh = TELTANORWire.ParseReply(replies(replies.Count - 1), info)
            Return mh
        End Function

        Private Shared Sub ToCallBacks(ByVal ui As SynchronizationContext, ByVal notify As Action(Of IXDSCallBack))
            ui.Post(Sub(state As Object)
                        For Each cb As IXDSCallBack In TELTANORGlobal.XDSCallBacks.ToArray()
                            notify(cb)
                        Next
                    End Sub, Nothing)
        End Sub

        ''' <summary>A value may hold any character: the separators and the escape itself travel as \1, \0 and \\.</summary>
        Private Shared Function Escape(ByVal value As String) As String
            Return If(value, "").Replace("\", "\\").Replace(US, "\1").Replace(RS, "\0")
        End Function

        Private Shared Function Unescape(ByVal value As String) As String
            Dim sb As New System.Text.StringBuilder(value.Length)
            Dim i As Integer = 0
            While i < value.Length
                If value(i) = "\"c AndAlso i + 1 < value.Length Then
                    i += 1
                    sb.Append(If(value(i) = "1"c, US, If(value(i) = "0"c, RS, value(i))))
                Else
                    sb.Append(value(i))
                End If
                i += 1
            End While
            Return sb.ToString()
        End Function

        Private Shared Function UserAppModule() As String
            Return TELTANORWire.Fixed(_settingsUser, 20) & TELTANORWire.Fixed(_settingsApp, 10) & TELTANORWire.Fixed(_settingsModule, 10)
        End Function
#End Region

#Region "Master files"
        ''' <summary>Queues a master file (e.g. "PERPAY.DISTRICT") for the next GetRequestedMF.</summary>
        Public Shared Sub ADDMF(ByVal fileName As String, ByVal selection As String)
            SyncLock _requested
                If Not _requested.Contains(fileName) Then _requested.Add(fileName)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Fetches the queued master files; XDS_CB_MFStatus follows each file and XDS_CB_DoneGettingMF the last.
        ''' </summary>
        Public Shared Sub GetRequestedMF(ByVal showProgress As Boolean)
            Dim files As String()
            SyncLock _requested
                files = _requested.ToArray()
                _requested.Clear()
            End SyncLock
            Dim ui As SynchronizationContext = TELTANORWire.UIContext()
            Queue(Sub()
                      For i As Integer = 0 To files.Length - 1
                          Dim name As String = files(i)
                          Dim info As String = Nothing
                          Dim mh As TELTANORSocketProxy.MessageHeaderNET = Ask("01", "01", name, info)
                          Dim records As New List(Of String)
                          If mh.strStatus = "03" Then
                              Dim size As Integer = CInt(mh.strRec_Size)
                              For k As Integer = 0 To CInt(mh.strNum_Recs) - 1
                                  records.Add(info.Substring(k * size, size))
                              Next
                          End If
                          SyncLock _masterFiles
                              _masterFiles(name) = records
                          End SyncLock
                          Dim pct As Integer = CInt((i + 1) / files.Length * 100)
                          If showProgress Then ui.Post(Sub(s As Object) TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " & name, pct, False, False, 0), Nothing)
                          ToCallBacks(ui, Sub(cb As IXDSCallBack) cb.XDS_CB_MFStatus(Nothing, name))
                      Next
                      If showProgress Then ui.Post(Sub(s As Object) TELTANORGlobal.CloseProgress(), Nothing)
                      ToCallBacks(ui, Sub(cb As IXDSCallBack) cb.XDS_CB_DoneGettingMF(Nothing))
                  End Sub)
        End Sub

        ''' <summary>
        ''' A key made of up to four fields: for each, the field name, the 1-based start and length of
        ''' the part taken, a separator put after it and a number format ("00") for numeric values.
        ''' </summary>
        Public Shared Function SetListDisplay(ByVal field1 As String, ByVal start1 As Integer, ByVal length1 As Integer, ByVal separator1 As String, ByVal format1 As String,
                                              ByVal field2 As String, ByVal start2 As Integer, ByVal length2 As Integer, ByVal separator2 As String, ByVal format2 As String,
                                              ByVal field3 As String, ByVal start3 As Integer, ByVal length3 As Integer, ByVal separator3 As String, ByVal format3 As String,
                                              ByVal field4 As String, ByVal start4 As Integer, ByVal length4 As Integer, ByVal separator4 As String, ByVal format4 As String) As Object
            Dim parts As New List(Of KeyPart)
            Dim f As String() = {field1, field2, field3, field4}
            Dim st As Integer() = {start1, start2, start3, start4}
            Dim ln As Integer() = {length1, length2, length3, length4}
            Dim sp As String() = {separator1, separator2, separator3, separator4}
            Dim fm As String() = {format1, format2, format3, format4}
            For i As Integer = 0 To 3
                If Not String.IsNullOrEmpty(f(i)) Then parts.Add(New KeyPart With {.FieldName = f(i), .Start = st(i), .Length = ln(i), .Separator = sp(i), .Format = fm(i)})
            Next
            Return parts
        End Function

        ''' <summary>
        ''' Sets up how the next ReturnMFAs* calls with selection read fileName: the key is selection's
        ''' "KeyFieldsNET" entry (SetListDisplay) when there is one, else keyField1..4 joined
        ''' ("NO VALUE!" = unused). The Yes/No flags are the display options of each field.
        ''' </summary>
        Public Shared Sub SetupMF(ByVal fileName As String, ByVal aliasName As String, ByVal selection As Dictionary(Of String, Object),
                                  ByVal keyField1 As String, ByVal display1 As String, ByVal include1 As String,
                                  ByVal keyField2 As String, ByVal display2 As String, ByVal include2 As String,
                                  ByVal keyField3 As String, ByVal display3 As String, ByVal include3 As String,
                                  ByVal keyField4 As String, ByVal extra As String)
            Dim setup As New MFSetup With {.FileName = fileName, .AliasName = aliasName}
            For Each k As String In New String() {keyField1, keyField2, keyField3, keyField4}
                If Not String.IsNullOrEmpty(k) AndAlso k <> "NO VALUE!" Then setup.KeyFields.Add(k)
            Next
            _setups(selection) = setup
        End Sub

        Private Shared Function FieldValue(ByVal record As Object, ByVal fieldName As String) As Object
            Dim flags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
            Dim p As PropertyInfo = record.GetType().GetProperty(fieldName, flags)
            If p IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 Then Return p.GetValue(record, Nothing)
            Dim fi As FieldInfo = record.GetType().GetField(fieldName, flags)
            If fi IsNot Nothing Then Return fi.GetValue(record)
            Throw New MissingMemberException(record.GetType().FullName, fieldName)
        End Function

        Private Shared Function KeyOf(ByVal record As Object, ByVal selection As Dictionary(Of String, Object), ByVal setup As MFSetup) As String
            Dim spec As List(Of KeyPart) = Nothing
            For Each kv As KeyValuePair(Of String, Object) In selection
                If String.Equals(kv.Key, "KeyFieldsNET", StringComparison.OrdinalIgnoreCase) Then spec = TryCast(kv.Value, List(Of KeyPart))
            Next
            Dim key As New System.Text.StringBuilder
            If spec IsNot Nothing Then
                For Each part As KeyPart In spec
                    Dim v As Object = FieldValue(record, part.FieldName)
                    Dim s As String
                    If Not String.IsNullOrEmpty(part.Format) AndAlso v IsNot Nothing AndAlso IsNumeric(v) Then
                        s = CDec(v).ToString(part.Format)
                    Else
                        s = If(v Is Nothing, "", v.ToString())
                    End If
                    If part.Length > 0 Then s = Mid(s.PadRight(part.Start + part.Length - 1), part.Start, part.Length)
                    key.Append(s).Append(part.Separator)
                Next
            Else
                For Each f As String In setup.KeyFields
                    Dim v As Object = FieldValue(record, f)
                    key.Append(If(v Is Nothing, "", v.ToString()))
                Next
            End If
            Return key.ToString()
        End Function

        Private Shared Function ParseRecord(ByVal template As Object, ByVal record As String, ByVal serverDataType As String) As Object
            Dim m As MethodInfo = template.GetType().GetMethod("FromString", BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.FlattenHierarchy, Nothing, New Type() {GetType(String), GetType(String)}, Nothing)
            If m Is Nothing Then Throw New MissingMethodException(template.GetType().FullName, "FromString")
            Return m.Invoke(If(m.IsStatic, Nothing, template), New Object() {record, serverDataType})
        End Function

        Private Shared Function RecordsOf(ByVal selection As Dictionary(Of String, Object)) As List(Of String)
            Dim setup As MFSetup = _setups(selection)
            SyncLock _masterFiles
                Dim recs As List(Of String) = Nothing
                If _masterFiles.TryGetValue(setup.FileName, recs) Then Return New List(Of String)(recs)
            End SyncLock
            Return New List(Of String)
        End Function

        ''' <summary>The master file set up with selection, as records (made from template's type) by key.</summary>
        Public Shared Function ReturnMFAsObjectDictionary(ByVal selection As Dictionary(Of String, Object), ByVal template As IMasterfileRetriever, ByVal serverDataType As String) As Dictionary(Of String, IMasterfileRetriever)
            Dim result As New Dictionary(Of String, IMasterfileRetriever)
            Dim setup As MFSetup = _setups(selection)
            For Each rec As String In RecordsOf(selection)
                Dim obj As IMasterfileRetriever = CType(ParseRecord(template, rec, serverDataType), IMasterfileRetriever)
                result(KeyOf(obj, selection, setup)) = obj
            Next
            Return result
        End Function

        ''' <summary>
        ''' The master file as a DataTable. request is the program's settings object with SelectionParms
        ''' (as given to SetupMF), targetObject, ServerDataType, FieldsToBeIncluded, CreateDisplayColumn,
        ''' ReturnTheObject, ReturnObjectColumnName and Sorted. Columns: Key, each included field,
        ''' Display (the included fields joined by " - ") when asked, and the record object when asked.
        ''' </summary>
        Public Shared Function ReturnMFAsDataTable(ByVal request As Object) As DataTable
            Dim selection As Dictionary(Of String, Object) = request.SelectionParms
            Dim setup As MFSetup = _setups(selection)
            Dim fields As String() = request.FieldsToBeIncluded
            If fields Is Nothing Then fields = New String() {}
            Dim table As New DataTable(setup.AliasName)
            table.Columns.Add("Key", GetType(String))
            For Each f As String In fields
                table.Columns.Add(f, GetType(Object))
            Next
            If request.CreateDisplayColumn Then table.Columns.Add("Display", GetType(String))
            Dim objectColumn As String = Nothing
            If request.ReturnTheObject Then
                objectColumn = request.ReturnObjectColumnName
                table.Columns.Add(objectColumn, GetType(Object))
            End If
            For Each rec As String In RecordsOf(selection)
                Dim obj As Object = ParseRecord(request.targetObject, rec, request.ServerDataType)
                Dim row As DataRow = table.NewRow()
                row("Key") = KeyOf(obj, selection, setup)
                Dim shown As New List(Of String)
                For Each f As String In fields
                    Dim v As Object = FieldValue(obj, f)
                    row(f) = If(v, DBNull.Value)
                    shown.Add(If(v Is Nothing, "", v.ToString().Trim()))
                Next
                If request.CreateDisplayColumn Then row("Display") = String.Join(" - ", shown)
                If objectColumn IsNot Nothing Then row(objectColumn) = obj
                table.Rows.Add(row)
            Next
            If request.Sorted Then
                table.DefaultView.Sort = "Key ASC"
                table = table.DefaultView.ToTable()
            End If
            Return table
        End Function
#End Region

#Region "Settings"
        ''' <summary>Fetches the settings (see TELTANORStartup.GetSettings).</summary>
        Friend Shared Sub RequestSettings(ByVal userName As String, ByVal appName As String, ByVal moduleName As String, ByVal section As String, ByVal key As String, ByVal wait As Boolean)
            _settingsUser = userName
            _settingsApp = appName
            _settingsModule = moduleName
            If Not String.IsNullOrWhiteSpace(section) Then _sectionHomes(section.Trim) = UserAppModule()
            Dim data As String = UserAppModule() & TELTANORWire.Fixed(section, 32) & key
            Dim done As Boolean = False
            Dim ui As SynchronizationContext = TELTANORWire.UIContext()
            Queue(Sub()
                      Dim info As String = Nothing
                      Dim mh As TELTANORSocketProxy.MessageHeaderNET = Ask("02", "01", data, info)
                      Dim got As New List(Of SettingsEntryNET)
                      If mh.strStatus = "03" Then
                          For Each line As String In info.Split(RS)
                              If line.Length = 0 Then Continue For
                              Dim f As String() = line.Split(US)
                              got.Add(New SettingsEntryNET(f(0), f(1), Unescape(f(2)), f(3)))
                          Next
                      End If
                      SyncLock _settings
                          _settings.RemoveAll(Function(e) (String.IsNullOrWhiteSpace(section) OrElse String.Equals(e.Section, section, StringComparison.OrdinalIgnoreCase)) AndAlso
                                                          (String.IsNullOrWhiteSpace(key) OrElse String.Equals(e.Key, key, StringComparison.OrdinalIgnoreCase)))
                          _settings.AddRange(got)
                      End SyncLock
                      done = True
                      ToCallBacks(ui, Sub(cb As IXDSCallBack) cb.XDS_CB_DoneGettingSettings(Nothing, got.ToArray()))
                  End Sub)
            If wait Then
                While Not done
                    Application.DoEvents()
                End While
            End If
        End Sub

        ''' <summary>The fetched value of section/key, else defaultValue.</summary>
        Public Shared Function SettingValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            SyncLock _settings
                For Each e As SettingsEntryNET In _settings
                    If String.Equals(e.Section, section, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(e.Key, key, StringComparison.OrdinalIgnoreCase) Then Return e.Value
                Next
            End SyncLock
            Return defaultValue
        End Function

        ''' <summary>
        ''' Queues a change for UpdateSettings. A blank section and key remove all the user's settings of
        ''' this application and module; a blank key alone changes nothing. clearPrevious removes
        ''' the stored key and its numbered parts (key.1, key.2 ...) first.
        ''' </summary>
        Public Shared Sub AddSettingsUpdate(ByVal section As String, ByVal key As String, ByVal value As String, ByVal description As String, ByVal clearPrevious As Boolean)
            SyncLock _pendingUpdates
                _pendingUpdates.Add(New SettingsEntryNET(If(section, ""), If(key, ""), If(value, ""), If(description, "")) With {.ClearPrevious = clearPrevious})
            End SyncLock
        End Sub

        ''' <summary>
        ''' Sends the queued changes to the server (XDS_CB_DoneUpdatingSettings follows) and applies
        ''' them to the fetched settings. Each change goes to where its section was last fetched from
        ''' (else to where the last fetch was made).
        ''' </summary>
        Public Shared Sub UpdateSettings()
            Dim updates As SettingsEntryNET()
            SyncLock _pendingUpdates
                updates = _pendingUpdates.ToArray()
                _pendingUpdates.Clear()
            End SyncLock
            For Each home As IGrouping(Of String, SettingsEntryNET) In updates.GroupBy(Function(u) If(_sectionHomes.ContainsKey(u.Section.Trim), _sectionHomes(u.Section.Trim), UserAppModule()))
                SendUpdates(home.Key, home.ToArray())
            Next
        End Sub

        Private Shared Sub SendUpdates(ByVal home As String, ByVal updates As SettingsEntryNET())
            Dim sb As New System.Text.StringBuilder(home)
            For Each u As SettingsEntryNET In updates
                sb.Append(u.Section).Append(US).Append(u.Key).Append(US).Append(Escape(u.Value)).Append(US).Append(u.Description).Append(US).Append(If(u.ClearPrevious, "Y", "N")).Append(RS)
                SyncLock _settings
                    ApplyUpdate(_settings, u)
                End SyncLock
            Next
            Dim data As String = sb.ToString()
            Dim ui As SynchronizationContext = TELTANORWire.UIContext()
            Queue(Sub()
                      Dim info As String = Nothing
                      Dim mh As TELTANORSocketProxy.MessageHeaderNET = Ask("02", "02", data, info)
                      If mh.strStatus = "03" Then ToCallBacks(ui, Sub(cb As IXDSCallBack) cb.XDS_CB_DoneUpdatingSettings(Nothing))
                  End Sub)
        End Sub

        ''' <summary>The rules of AddSettingsUpdate, applied to a list of entries (the server applies the same).</summary>
        Public Shared Sub ApplyUpdate(ByVal entries As List(Of SettingsEntryNET), ByVal u As SettingsEntryNET)
            If u.Section = "" AndAlso u.Key = "" Then
                entries.Clear()
                Exit Sub
            End If
            If u.Key = "" Then Exit Sub
            If u.ClearPrevious Then
                entries.RemoveAll(Function(e) String.Equals(e.Section, u.Section, StringComparison.OrdinalIgnoreCase) AndAlso
                                              e.Key.StartsWith(u.Key & ".", StringComparison.OrdinalIgnoreCase))
            End If
            entries.RemoveAll(Function(e) String.Equals(e.Section, u.Section, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(e.Key, u.Key, StringComparison.OrdinalIgnoreCase))
            entries.Add(New SettingsEntryNET(u.Section, u.Key, u.Value, u.Description))
        End Sub
#End Region

    End Class

End Namespace
