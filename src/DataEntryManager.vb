' Keeps data entry constraints for form controls and checks control values against them. A
' constraint can be a numeric range, a date range, a string range, a value list or a fixed-length
' code, and each failure becomes a row in a DataTable. RegisterDataform resets each constraint of
' a form to its defaults, overlays settings loaded at start-up and stores the array in
' ResolvedDataEntryLimitsInfo, which both validators read. Save writes that store with
' BinaryFormatter to a temporary file, uploads it as text through SerializedObjectSaver and
' records its byte count in settings. The shared constructor reverses this through Load, and a
' binder limits which types can be read back.
Imports System.IO
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Public Class DataEntryManager
    ''' <summary>
    ''' Used when a mapping has no PropertyName. The validators invoke it with the mapped control
    ''' and the constraint's DefaultFieldName, and take the returned string as the field value.
    ''' </summary>
    Public Delegate Function FieldValueRetriever(targetControl As Object, PropName As String) As String

    ''' <summary>
    ''' Keyed by form Name and holding each registered form's live mapping array. RegisterDataform
    ''' fills it, DeRegisterDataform removes entries, the validators read it and Serialize writes
    ''' it, so only forms registered in this session are saved.
    ''' </summary>
    Public Shared ResolvedDataEntryLimitsInfo As New DataEntryConstraintsInfo
    ''' <summary>
    ''' Replaced by Load's result in the shared constructor when that result isn't Nothing.
    ''' RegisterDataform reads it for saved overrides and writes merged clones back into its
    ''' entries.
    ''' </summary>
    Public Shared RetrievedDataEntryLimitsInfo As New DataEntryConstraintsInfo

    Public Enum DataEntryValueListDataType
        Numeric = 0
        Alphanumeric = 1
    End Enum

    ''' <summary>
    ''' One field's rule. Most user-adjustable settings have a Default twin. RegisterDataform and
    ''' ResetDataEntryConstraintDataFormMappingInfoForDataForm copy the Default values into the live
    ''' ones, and validation reads only the live values. It is marked Serializable so it can be
    ''' saved inside DataEntryConstraintsInfo.
    ''' </summary>
    <Serializable()>
    Public Class DataEntryConstraint
        Implements ICloneable
        ''' <summary>
        ''' Validation messages use FieldName, but registration always sets FieldName back to
        ''' DefaultFieldName, even when merging saved settings. A saved FieldName therefore never
        ''' reaches the messages.
        ''' </summary>
        Public Property DefaultFieldName As String
        Public Property FieldName As String
        Public Property EditType As DataEntryEditType
        Public Property DefaultEnforcementType As DataEntryEditEnforcementType
        Public Property EnforcementType As DataEntryEditEnforcementType
        Public Property DefaultValidationScope As DataEntryValidationScope
        ''' <summary>
        ''' The two digit counts are read only by GetFormattedString, and only for Numeric
        ''' constraints, to build the display format of bounds and list items.
        ''' </summary>
        Public Property DigitsLeftOfDecimal As Integer
        Public Property DigitsRightOfDecimal As Integer
        Public Property ValidationScope As DataEntryValidationScope
        ''' <summary>
        ''' For FixedNumeric this is the exact length a value must have and the zero-padding width
        ''' in GetFormattedString. For AlphaNumeric it is the fixed width passed to
        ''' CoreRoutines.GetFixedLengthString.
        ''' </summary>
        Public Property AlphanumericCodeLength As Integer
        ''' <summary>
        ''' The bounds are typed Object, so their runtime type depends on how they were set. Clone
        ''' normalises them by EditType, and the validators convert them with CStr before parsing or
        ''' comparing.
        ''' </summary>
        Public Property LowValue As Object
        Public Property HighValue As Object
        Public Property DefaultLowValue As Object
        Public Property DefaultHighValue As Object
        ''' <summary>
        ''' Registration assigns DefaultValueList by reference, so both properties then point to one
        ''' list until Clone replaces ValueList with a new list. Clone does not rebuild
        ''' DefaultValueList, so a clone shares it with its source.
        ''' </summary>
        Public Property ValueList As New List(Of Object)
        Public Property DefaultValueList As New List(Of Object)
        ''' <summary>
        ''' The defaults allow 0 and negatives at the low end but not at the high end. In
        ''' validation, an in-range value of 0 is reported only when AllowZeroForLowValue is False.
        ''' </summary>
        Public Property DefaultAllowZeroForHighValue As Boolean = False
        Public Property DefaultAllowZeroForLowValue As Boolean = True
        Public Property DefaultAllowNegativeForHighValue As Boolean = False
        Public Property DefaultAllowNegativeForLowValue As Boolean = True
        Public Property AllowZeroForHighValue As Boolean = False
        Public Property AllowZeroForLowValue As Boolean = True
        Public Property AllowNegativeForHighValue As Boolean = False
        Public Property AllowNegativeForLowValue As Boolean = True

        ''' <summary>
        ''' Starts from MemberwiseClone and then rebuilds the bounds in the type that matches
        ''' EditType, giving the copy its own ValueList. Any exception is swallowed, so a partly
        ''' normalised copy can be returned.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim DE As DataEntryConstraint = DirectCast(MemberwiseClone(), DataEntryConstraint)

            With DE
                Try
                    ' For text edit types the bounds become strings, and Nothing stays Nothing.
                    ' CStr of a Double bound 5 gives "5".
                    If .EditType = DataEntryEditType.AlphaNumeric OrElse .EditType = DataEntryEditType.FixedNumeric Then
                        If Not IsNothing(LowValue) Then .LowValue = CStr(LowValue)
                        If Not IsNothing(HighValue) Then .HighValue = CStr(HighValue)
                        If Not IsNothing(DefaultLowValue) Then .DefaultLowValue = CStr(DefaultLowValue)
                        If Not IsNothing(DefaultHighValue) Then .DefaultHighValue = CStr(DefaultHighValue)
                    ' A bound that IsDate rejects becomes New Date, the default DateTime, rather
                    ' than Nothing.
                    ElseIf .EditType = DataEntryEditType.DateField Then
                        If IsDate(LowValue) Then
                            .LowValue = CDate(LowValue)
                        Else
                            .LowValue = New Date
                        End If
                        If IsDate(HighValue) Then
                            .HighValue = CDate(HighValue)
                        Else
                            .HighValue = New Date
                        End If

                        If IsDate(DefaultLowValue) Then
                            .DefaultLowValue = CDate(DefaultLowValue)
                        Else
                            .DefaultLowValue = New Date
                        End If
                        If IsDate(DefaultHighValue) Then
                            .DefaultHighValue = CDate(DefaultHighValue)
                        Else
                            .DefaultHighValue = New Date
                        End If
                    ' IsNumeric("12.5") gives the Double 12.5. A non-numeric or Nothing bound
                    ' gives the Integer literal 0, so the result is not always boxed as a Double.
                    ElseIf .EditType = DataEntryEditType.Numeric Then
                        If IsNumeric(LowValue) Then
                            .LowValue = CDbl(LowValue)
                        Else
                            .LowValue = 0
                        End If

                        If IsNumeric(HighValue) Then
                            .HighValue = CDbl(HighValue)
                        Else
                            .HighValue = 0
                        End If

                        If IsNumeric(DefaultLowValue) Then
                            .DefaultLowValue = CDbl(DefaultLowValue)
                        Else
                            .DefaultLowValue = 0
                        End If

                        If IsNumeric(DefaultHighValue) Then
                            .DefaultHighValue = CDbl(DefaultHighValue)
                        Else
                            .DefaultHighValue = 0
                        End If
                    End If

                    ' Items are stored as strings because the validators call ValueList.Contains
                    ' with a string, and List(Of Object).Contains uses Equals. An Integer 5 would
                    ' not match "5", but the rebuilt string item "5" does.
                    If Not IsNothing(ValueList) Then
                        .ValueList = New List(Of Object)
                        For Each item In ValueList
                            .ValueList.Add(CStr(item))
                        Next
                    End If
                Catch ex As Exception

                End Try
            End With

            Return DE
        End Function
    End Class

    ''' <summary>
    ''' Ties one constraint to a live form, a control and a way to read the control's value. The
    ''' form, control and delegate are NonSerialized, so a deserialised copy keeps only the names,
    ''' PropertyName and the constraint. RegisterDataform therefore matches saved entries to live
    ''' ones through DataFormControlKey.
    ''' </summary>
    <Serializable()>
    Public Class DataEntryConstraintDataFormMappingInfo
        Implements ICloneable
        ''' <summary>
        ''' The value will be read by reflection from the named public property of fieldControl.
        ''' Both form and control must be non-Nothing because their Name is read here.
        ''' </summary>
        Public Sub New(dataForm As Form, fieldControl As Control, propName As String, constraint As DataEntryConstraint)
            _actualForm = dataForm
            _actualControl = fieldControl
            DataFormName = dataForm.Name
            ControlName = fieldControl.Name
            PropertyName = propName
            Me.EntryConstraint = constraint
        End Sub

        ''' <summary>
        ''' PropertyName stays Nothing, which makes both validators call the delegate instead of
        ''' using reflection.
        ''' </summary>
        Public Sub New(dataForm As Form, fieldControl As Control, customValueRetriever As FieldValueRetriever, constraint As DataEntryConstraint)
            _actualForm = dataForm
            _actualControl = fieldControl
            DataFormName = dataForm.Name
            ControlName = fieldControl.Name
            _customValueRetrieverDelegate = customValueRetriever
            Me.EntryConstraint = constraint
        End Sub

        Public Property PropertyName As String
        Public Property EntryConstraint As DataEntryConstraint
        ''' <summary>
        ''' Left Nothing after deserialisation. The per-control validator matches mappings by
        ''' reference to this control, so only live, registered mappings can match.
        ''' </summary>
        <NonSerialized()> Private _actualControl As Control
        Public ReadOnly Property ActualControl As Control
            Get
                Return _actualControl
            End Get
        End Property
        <NonSerialized()> Private _actualForm As Form
        Public ReadOnly Property ActualForm As Form
            Get
                Return _actualForm
            End Get
        End Property
        <NonSerialized()> Private _customValueRetrieverDelegate As FieldValueRetriever
        Public ReadOnly Property CustomValueRetrieverDelegate As FieldValueRetriever
            Get
                Return _customValueRetrieverDelegate
            End Get
        End Property
        ''' <summary>
        ''' Example: form "frmOrder" and control "txtQty" give "frmOrder.txtQty". The equality
        ''' operators compare only this key.
        ''' </summary>
        Public ReadOnly Property DataFormControlKey As String
            Get
                Return DataFormName & "." & ControlName
            End Get
        End Property
        ''' <summary>
        ''' Set only by the constructors. The backing fields are ordinary fields, so the names
        ''' survive serialisation, unlike the NonSerialized references.
        ''' </summary>
        Public Property DataFormName As String
            Get
                Return _dataFormName
            End Get
            Private Set(value As String)
                _dataFormName = value
            End Set
        End Property
        Public Property ControlName As String
            Get
                Return _controlName
            End Get
            Private Set(value As String)
                _controlName = value
            End Set
        End Property
        Private _dataFormName, _controlName As String

        ''' <summary>
        ''' Equality means the same form and control names, whatever the constraints. Both operands
        ''' must be non-Nothing, because each is dereferenced.
        ''' </summary>
        Public Overloads Shared Operator =(obj1 As DataEntryConstraintDataFormMappingInfo, obj2 As DataEntryConstraintDataFormMappingInfo) As Boolean
            Return obj1.DataFormControlKey = obj2.DataFormControlKey
        End Operator
        Public Overloads Shared Operator <>(obj1 As DataEntryConstraintDataFormMappingInfo, obj2 As DataEntryConstraintDataFormMappingInfo) As Boolean
            Return Not obj1 = obj2
        End Operator

        ''' <summary>
        ''' The control, form and delegate references are shared with the source through
        ''' MemberwiseClone, while the constraint is deep-copied. EntryConstraint must not be
        ''' Nothing.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim DEM As DataEntryConstraintDataFormMappingInfo = DirectCast(MemberwiseClone(), DataEntryConstraintDataFormMappingInfo)
            DEM.EntryConstraint = DirectCast(Me.EntryConstraint.Clone(), DataEntryConstraint)
            Return DEM
        End Function
    End Class

    ''' <summary>
    ''' Maps a form Name to the mapping array for that form's controls. Both the live store and the
    ''' loaded store use this type, and it is the root object written by BinaryFormatter.
    ''' </summary>
    <Serializable()>
    Public Class DataEntryConstraintsInfo
        Implements ICloneable

        Public Sub New()
            _dataConstraintsDictionary = New Dictionary(Of String, DataEntryConstraintDataFormMappingInfo())
        End Sub

        ''' <summary>
        ''' Builds a new dictionary with the same keys and a new array of cloned mappings for each
        ''' key. A Nothing array is copied as Nothing.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim DEI As New DataEntryConstraintsInfo
            If Not IsNothing(DataConstraintsDictionary) Then
                For Each item In DataConstraintsDictionary
                    Dim newProperty As DataEntryConstraintDataFormMappingInfo() = Nothing
                    If Not item.Value Is Nothing Then
                        ' ReDim to Length - 1 gives an array of the same length. An empty source
                        ' array gives ReDim(-1), which is a zero-length array.
                        ReDim newProperty(item.Value.Length - 1)
                        Dim i As Integer = 0
                        For Each prop In item.Value
                            newProperty(i) = DirectCast(prop.Clone(), DataEntryConstraintDataFormMappingInfo)
                            i += 1
                        Next
                    End If
                    DEI.DataConstraintsDictionary.Add(item.Key, newProperty)
                Next
            End If
            Return DEI
        End Function
        Private _dataConstraintsDictionary As Dictionary(Of String, DataEntryConstraintDataFormMappingInfo())
        Public ReadOnly Property DataConstraintsDictionary As Dictionary(Of String, DataEntryConstraintDataFormMappingInfo())
            Get
                Return _dataConstraintsDictionary
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ValidationExceptionCount counts every row, warnings included, so it can be above 0 while
    ''' ErrorsOccurred is False. A table of Nothing means nothing was checked.
    ''' </summary>
    Public Class DataEntryConstraintValidationInfo
        Public Sub New(errorsOccurred As Boolean, info As DataTable)
            Me.ErrorsOccurred = errorsOccurred
            Me.ValidationInfoTable = info
        End Sub

        Public Property ErrorsOccurred As Boolean
        Public Property ValidationInfoTable As DataTable
        Public ReadOnly Property ValidationExceptionCount As Integer
            Get
                If Not ValidationInfoTable Is Nothing Then
                    Return ValidationInfoTable.Rows.Count
                Else
                    Return 0
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Installed on BFormatter, so every Deserialize in this class passes each type name in the
    ''' stream through BindToType before any object is built.
    ''' </summary>
    Private NotInheritable Class DataEntrySettingsBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Entries are full type names matched by exact string equality through Array.IndexOf. The
        ''' same list serves top-level mscorlib names in BindToType and type arguments in Admits.
        ''' </summary>
        Private Shared ReadOnly AllowedSystemTypes As String() = {"System.String", "System.Object", "System.Boolean", "System.Int16", "System.Int32", "System.Int64", "System.Single", "System.Double", "System.Decimal", "System.DateTime", "System.DBNull", "System.Object[]", "System.String[]"}

        ''' <summary>
        ''' Returning Nothing lets the formatter resolve the type as usual. Only types from this
        ''' assembly, generic collections from mscorlib whose type arguments are themselves
        ''' accepted, and the listed mscorlib types are accepted; any other type throws
        ''' SerializationException.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            ' Parsing through AssemblyName drops version, culture and public key token, so only
            ' the simple assembly name is compared.
            Dim asmName As String = New System.Reflection.AssemblyName(assemblyName).Name
            If asmName = GetType(DataEntryManager).Assembly.GetName().Name Then Return Nothing
            If asmName = "mscorlib" Then
                ' For a generic name such as Dictionary`2 with String and mapping-array arguments,
                ' Type.GetType resolves the full name. Admits then accepts it because String is
                ' listed and the array's element type comes from this assembly. An unresolvable
                ' name gives Nothing, which Admits refuses.
                If (typeName.StartsWith("System.Collections.Generic.", StringComparison.Ordinal) AndAlso Admits(Type.GetType(typeName & ", " & assemblyName))) OrElse Array.IndexOf(AllowedSystemTypes, typeName) >= 0 Then Return Nothing
            End If
            Throw New System.Runtime.Serialization.SerializationException("Unexpected type in saved data entry settings: " & typeName)
        End Function

        ''' <summary>
        ''' A type argument is accepted by the same rules, so a collection can't bring in a type
        ''' the binder would refuse on its own.
        ''' </summary>
        Private Shared Function Admits(t As Type) As Boolean
            If t Is Nothing Then Return False
            ' An array is judged by its element type, so an array of a class in this assembly is
            ' admitted through the assembly rule.
            If t.IsArray Then Return Admits(t.GetElementType())
            If t.Assembly Is GetType(DataEntryManager).Assembly Then Return True
            ' mscorlib is identified as the assembly that defines String.
            If t.Assembly IsNot GetType(String).Assembly Then Return False
            If Array.IndexOf(AllowedSystemTypes, t.FullName) >= 0 Then Return True
            ' Every type argument must pass Admits in turn, so nested generics are checked all the
            ' way down.
            Return t.IsGenericType AndAlso t.Namespace = "System.Collections.Generic" AndAlso Array.TrueForAll(t.GetGenericArguments(), AddressOf Admits)
        End Function
    End Class

    ''' <summary>
    ''' Private, so the class can't be instantiated and is used only through its shared members.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Gives the temporary file name DataEntryManager.dem in the Data folder under
    ''' TELTANORPathDataQCCUser. Serialize, Save, Load and Deserialize all build the same path from
    ''' it.
    ''' </summary>
    Private Shared ReadOnly SaveName As String = "DataEntryManager"
    Private Shared SLO As SerializedObjectSaver

    ''' <summary>
    ''' Runs once before any shared member is first used. Load returns an empty store when nothing
    ''' is saved and Nothing when deserialising fails; in that case, or on any exception, the empty
    ''' store from the field initialiser stays.
    ''' </summary>
    Shared Sub New()
        Try
            Dim loaded As DataEntryConstraintsInfo = Load()
            If loaded IsNot Nothing Then RetrievedDataEntryLimitsInfo = loaded
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads a public instance property by name. A missing property makes GetProperty return
    ''' Nothing, and that exception, like one for a Nothing obj, is swallowed, so the result is
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetPropertyValue(obj As Object, PropName As String) As Object
        Dim PropValue As Object = Nothing
        Try
            PropValue = obj.GetType().GetProperty(PropName).GetValue(obj, Reflection.BindingFlags.GetProperty, Nothing, Nothing, System.Globalization.CultureInfo.CurrentCulture)
        Catch ex As Exception

        End Try
        Return PropValue
    End Function

    ''' <summary>
    ''' Returns False on any exception, such as a Nothing form or a mapping without a constraint.
    ''' Items processed before the failure keep their changes, but the resolved store is not
    ''' updated.
    ''' </summary>
    Public Shared Function RegisterDataform(df As Form, mappingInfo() As DataEntryConstraintDataFormMappingInfo) As Boolean
        Dim regAOK As Boolean = False
        Try
            Dim dfName As String = df.Name
            Dim existingControlDataConstraints() As DataEntryConstraintDataFormMappingInfo = Nothing
            If RetrievedDataEntryLimitsInfo.DataConstraintsDictionary.ContainsKey(dfName) Then
                existingControlDataConstraints = RetrievedDataEntryLimitsInfo.DataConstraintsDictionary(dfName)
            End If

            ' Resetting first means a re-registration starts from the developer defaults, not from
            ' values left by an earlier registration.
            For Each item In mappingInfo
                With item.EntryConstraint
                    .FieldName = .DefaultFieldName
                    .EnforcementType = .DefaultEnforcementType
                    .ValidationScope = .DefaultValidationScope
                    .HighValue = .DefaultHighValue
                    .LowValue = .DefaultLowValue
                    .ValueList = .DefaultValueList
                    .AllowZeroForLowValue = .DefaultAllowZeroForLowValue
                    .AllowZeroForHighValue = .DefaultAllowZeroForHighValue
                    .AllowNegativeForLowValue = .DefaultAllowNegativeForLowValue
                    .AllowNegativeForHighValue = .DefaultAllowNegativeForHighValue
                End With
                ' Saved overrides, when present, are layered over the defaults just applied.
                If Not existingControlDataConstraints Is Nothing Then
                    For Each ec In existingControlDataConstraints
                        ' Matches on form and control name; the first saved entry with the same
                        ' key wins.
                        If item = ec Then
                            With item.EntryConstraint
                                ' Cloning normalises the saved bounds by EditType. For example, a
                                ' Numeric HighValue saved as the string "100" becomes the Double
                                ' 100.
                                Dim constraint As DataEntryConstraint = DirectCast(ec.EntryConstraint.Clone(), DataEntryConstraint)
                                ' Only enforcement, scope, the zero and negative flags, the bounds
                                ' and the value list come from the saved entry. EditType, digit
                                ' counts, code length and all Default values stay as the form
                                ' supplied them.
                                .FieldName = .DefaultFieldName
                                .EnforcementType = constraint.EnforcementType
                                .ValidationScope = constraint.ValidationScope
                                .AllowNegativeForHighValue = constraint.AllowNegativeForHighValue
                                .AllowNegativeForLowValue = constraint.AllowNegativeForLowValue
                                .AllowZeroForHighValue = constraint.AllowZeroForHighValue
                                .AllowZeroForLowValue = constraint.AllowZeroForLowValue
                                .HighValue = constraint.HighValue
                                .LowValue = constraint.LowValue
                                .ValueList = constraint.ValueList
                                ' The saved entry is replaced by a clone of the merged constraint.
                                ' The loaded store then matches what was registered, without
                                ' sharing objects with it.
                                ec.EntryConstraint = DirectCast(.Clone(), DataEntryConstraint)
                            End With
                            Exit For
                        End If
                    Next
                End If
            Next

            ' The caller's array itself is stored, not a copy. Later changes to its constraints
            ' are therefore seen by validation and written by Save. Registering the same form name
            ' again replaces the array.
            If ResolvedDataEntryLimitsInfo.DataConstraintsDictionary.ContainsKey(dfName) Then
                ResolvedDataEntryLimitsInfo.DataConstraintsDictionary(dfName) = mappingInfo
            Else
                ResolvedDataEntryLimitsInfo.DataConstraintsDictionary.Add(dfName, mappingInfo)
            End If

            regAOK = True

        Catch ex As Exception

        End Try

        Return regAOK
    End Function


    ''' <summary>
    ''' Returns True only when the form was registered. The loaded store is untouched, so
    ''' registering again overlays the values cloned into it at the earlier registration, not edits
    ''' made since.
    ''' </summary>
    Public Shared Function DeRegisterDataform(df As Form) As Boolean
        Dim regAOK As Boolean = False
        Try
            Dim dfName As String = df.Name
            If ResolvedDataEntryLimitsInfo.DataConstraintsDictionary.ContainsKey(dfName) Then
                ResolvedDataEntryLimitsInfo.DataConstraintsDictionary.Remove(dfName)
                regAOK = True
            End If
        Catch ex As Exception

        End Try

        Return regAOK
    End Function


    ''' <summary>
    ''' Returns the stored array itself, so changes to its constraints take effect at once. It
    ''' returns Nothing when the form isn't registered or df is Nothing.
    ''' </summary>
    Public Shared Function GetDataEntryConstraintDataFormMappingInfoForDataForm(df As Form) As DataEntryConstraintDataFormMappingInfo()
        Dim dataEntryControlMappingInfo() As DataEntryConstraintDataFormMappingInfo = Nothing

        Try
            Dim dfName As String = df.Name

            If ResolvedDataEntryLimitsInfo.DataConstraintsDictionary.ContainsKey(dfName) Then
                dataEntryControlMappingInfo = ResolvedDataEntryLimitsInfo.DataConstraintsDictionary(dfName)
            End If

        Catch ex As Exception

        End Try

        Return dataEntryControlMappingInfo
    End Function


    ''' <summary>
    ''' Restores the defaults in place on the live constraints, so validation sees them immediately.
    ''' The loaded store is not changed, and the reset is only kept if Save runs afterwards.
    ''' </summary>
    Public Shared Function ResetDataEntryConstraintDataFormMappingInfoForDataForm(df As Form) As DataEntryConstraintDataFormMappingInfo()
        Dim dataEntryControlMappingInfo() As DataEntryConstraintDataFormMappingInfo = Nothing

        Try
            Dim dfName As String = df.Name

            If ResolvedDataEntryLimitsInfo.DataConstraintsDictionary.ContainsKey(dfName) Then
                dataEntryControlMappingInfo = ResolvedDataEntryLimitsInfo.DataConstraintsDictionary(dfName)
                If Not dataEntryControlMappingInfo Is Nothing Then
                    For Each item In dataEntryControlMappingInfo
                        With item.EntryConstraint
                            .FieldName = .DefaultFieldName
                            .EnforcementType = .DefaultEnforcementType
                            .ValidationScope = .DefaultValidationScope
                            .HighValue = .DefaultHighValue
                            .LowValue = .DefaultLowValue
                            .ValueList = .DefaultValueList
                            .AllowZeroForLowValue = .DefaultAllowZeroForLowValue
                            .AllowZeroForHighValue = .DefaultAllowZeroForHighValue
                            .AllowNegativeForLowValue = .DefaultAllowNegativeForLowValue
                            .AllowNegativeForHighValue = .DefaultAllowNegativeForHighValue
                        End With
                    Next
                End If
            End If

        Catch ex As Exception

        End Try

        Return dataEntryControlMappingInfo
    End Function



    ''' <summary>
    ''' Checks the mappings whose ActualControl is this exact control object. Most outcomes leave
    ''' the loop after the first such mapping that is checked, while Continue For paths (no
    ''' checking, an empty value, missing bounds or a zero date) move on to the next mapping.
    ''' Returns a table of Nothing when the form isn't registered.
    ''' </summary>
    Public Shared Function GetDataEntryConstraintValidationForControl(df As Form, ctrl As Control, val As Object) As DataEntryConstraintValidationInfo
        Dim errTbl As DataTable = Nothing
        Dim errOccurred As Boolean = False
        Try
            Dim allEntryConstraintMapping() As DataEntryConstraintDataFormMappingInfo = GetDataEntryConstraintDataFormMappingInfoForDataForm(df)
            If allEntryConstraintMapping Is Nothing Then Exit Try
            errTbl = New DataTable
            With errTbl
                ' "Exception" holds "Error" or "Warning", and "Failed" is True only for errors.
                ' "Enforced" is always True, and "Constraint" carries the constraint object so a
                ' caller can show or edit it.
                .Columns.Add("Exception", GetType(String))
                .Columns.Add("FieldName", GetType(String))
                .Columns.Add("Enforced", GetType(Boolean))
                .Columns.Add("Value", GetType(String))
                .Columns.Add("Comment", GetType(String))
                .Columns.Add("Failed", GetType(Boolean))
                .Columns.Add("Constraint", GetType(DataEntryConstraint))
                .AcceptChanges()
            End With

            For Each item In allEntryConstraintMapping
                If item.ActualControl Is ctrl Then
                    With item.EntryConstraint
                        ' A NoChecking mapping is skipped, and a later mapping for the same
                        ' control can still be checked.
                        If .EnforcementType = DataEntryEditEnforcementType.NoChecking Then
                            Continue For
                        Else
                            Dim fieldVal As Object = val
                            ' A non-empty PropertyName selects reflection, and otherwise the
                            ' delegate is used. The delegate must be non-Nothing, or the outer
                            ' Catch ends the scan.
                            If Not String.IsNullOrEmpty(item.PropertyName) Then
                                fieldVal = DataEntryManager.GetPropertyValue(item.ActualControl, item.PropertyName)
                            Else
                                fieldVal = item.CustomValueRetrieverDelegate.Invoke(item.ActualControl, .DefaultFieldName)
                            End If
                            ' Worked case: Low 10, High 100, value "5" is below Low. HardError
                            ' adds an Error row and sets errOccurred, while Warning adds a Warning
                            ' row with Failed False. Range is tested before zero, so 0 with Low 10
                            ' is reported as below Low.
                            If .EditType = DataEntryEditType.Numeric Then
                                Dim lowVal As Double = 0D
                                Dim highVal As Double = 0D
                                ' A bound that doesn't parse, including Nothing, stays 0. A
                                ' Numeric constraint without bounds therefore has the range 0 to
                                ' 0.
                                Double.TryParse(CStr(.LowValue), lowVal)
                                Double.TryParse(CStr(.HighValue), highVal)
                                Try

                                    Dim numVal As Double = 0D
                                    ' Nothing or empty text also fails TryParse. This case is
                                    ' always recorded as an Error, whatever the enforcement type.
                                    If Double.TryParse(CStr(fieldVal), numVal) = False Then
                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Non-numeric value.", True, item.EntryConstraint)
                                        errOccurred = True
                                    Else
                                        ' The formatted bounds are used only in the message text,
                                        ' not in the comparison.
                                        Dim highValueStr As String = GetFormattedString(.HighValue, item.EntryConstraint)
                                        Dim lowValueStr As String = GetFormattedString(.LowValue, item.EntryConstraint)
                                        If numVal < lowVal Then
                                            If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                                errOccurred = True
                                            Else
                                                errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                            End If
                                        ElseIf numVal > highVal Then
                                            If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                                errOccurred = True
                                            Else
                                                errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                            End If
                                        Else
                                            ' Reached only for values within range. With Low -5,
                                            ' High 5 and AllowZeroForLowValue False, "0" is
                                            ' reported.
                                            If numVal = 0 AndAlso .AllowZeroForLowValue = False AndAlso .AllowZeroForLowValue = False Then
                                                If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value can't be 0.", True, item.EntryConstraint)
                                                    errOccurred = True
                                                Else
                                                    errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value can't be 0.", False, item.EntryConstraint)
                                                End If
                                            End If

                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                ' Only the first checked Numeric mapping for this control is
                                ' evaluated.
                                Exit For
                            ElseIf .EditType = DataEntryEditType.DateField Then
                                ' An empty date is not validated here, and the loop goes on to the
                                ' next mapping.
                                If fieldVal Is Nothing OrElse CStr(fieldVal) = "" Then Continue For
                                Dim dateFieldVal As DateTime = TELTANORDateTimePicker.ZERO_DATE
                                If Date.TryParse(CStr(fieldVal), dateFieldVal) = False Then
                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Invalid Date value.", True, item.EntryConstraint)
                                    errOccurred = True
                                Else
                                    Dim lowDateVal As DateTime = TELTANORDateTimePicker.ZERO_DATE
                                    Dim highDateVal As DateTime = TELTANORDateTimePicker.ZERO_DATE
                                    Date.TryParse(CStr(.LowValue), lowDateVal)
                                    Date.TryParse(CStr(.HighValue), highDateVal)
                                    ' When isZeroDate reports either bound, no range check is made
                                    ' for this mapping.
                                    If isZeroDate(lowDateVal) OrElse isZeroDate(highDateVal) Then Continue For

                                    Dim highValueStr As String = CDate(.HighValue).ToShortDateString()
                                    Dim lowValueStr As String = CDate(.LowValue).ToShortDateString()

                                    ' Comparison uses the full DateTime, so the time part counts,
                                    ' while the message shows only the short date of each bound.
                                    If dateFieldVal < lowDateVal Then
                                        If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                            errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                            errOccurred = True
                                        Else
                                            errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                        End If
                                    ElseIf dateFieldVal > highDateVal Then
                                        If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                            errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                            errOccurred = True
                                        Else
                                            errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                        End If
                                    End If
                                End If
                                Exit For
                            ' ValueList scope needs an exact, case-sensitive match because
                            ' List.Contains uses String.Equals, so "AB" doesn't match "ab". Range
                            ' scope uses String.Compare with the current culture.
                            ElseIf .EditType = DataEntryEditType.AlphaNumeric Then
                                Dim txtFieldVal As String = String.Empty
                                Try
                                    txtFieldVal = CStr(fieldVal)
                                Catch ex As Exception

                                End Try
                                If String.IsNullOrEmpty(txtFieldVal) Then
                                    Continue For
                                Else
                                    If .ValidationScope = DataEntryValidationScope.ValueList Then
                                        If .ValueList.Contains(txtFieldVal) Then
                                            Exit For
                                        Else
                                            If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", True, item.EntryConstraint)
                                                errOccurred = True
                                            Else
                                                errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", False, item.EntryConstraint)
                                            End If
                                            Exit For
                                        End If
                                    Else
                                        Dim lowStr As String = String.Empty
                                        Dim highStr As String = String.Empty
                                        Try
                                            lowStr = CStr(.LowValue)
                                            highStr = CStr(.HighValue)
                                            ' An empty Low or High turns the range check off for
                                            ' this mapping, and the loop continues.
                                            If String.IsNullOrEmpty(lowStr) OrElse String.IsNullOrEmpty(highStr) Then
                                                Continue For
                                            Else
                                                Dim highValueStr As String = GetFormattedString(.HighValue, item.EntryConstraint)
                                                Dim lowValueStr As String = GetFormattedString(.LowValue, item.EntryConstraint)
                                                ' Example: Low "B" and High "M". "A" is below, "N"
                                                ' is above, and "Bz" lies inside because it sorts
                                                ' after "B" and before "M".
                                                If String.Compare(lowStr, txtFieldVal) > 0 Then
                                                    If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                                        errOccurred = True
                                                    Else
                                                        errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                                    End If
                                                ElseIf String.Compare(txtFieldVal, highStr) > 0 Then
                                                    If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                                        errOccurred = True
                                                    Else
                                                        errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                                    End If
                                                End If
                                            End If
                                            Exit For
                                        Catch ex As Exception
                                            Exit For
                                        End Try
                                    End If
                                End If

                            ' Length is checked first in both scopes. Example with length 4: "123"
                            ' fails on length. With Low "0100" and High "0500", "0123" passes,
                            ' because zero-padded codes of equal length compare like numbers.
                            ElseIf .EditType = DataEntryEditType.FixedNumeric Then
                                Dim txtFieldVal As String = String.Empty
                                Try
                                    txtFieldVal = CStr(fieldVal)
                                Catch ex As Exception

                                End Try
                                If String.IsNullOrEmpty(txtFieldVal) Then
                                    Continue For
                                Else
                                    If .ValidationScope = DataEntryValidationScope.ValueList Then
                                        ' A length mismatch gives one row and ends the loop, so
                                        ' the list isn't consulted for that value.
                                        If txtFieldVal.Length <> .AlphanumericCodeLength Then
                                            If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, True, item.EntryConstraint)
                                                errOccurred = True
                                            Else
                                                errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, False, item.EntryConstraint)
                                            End If
                                            Exit For
                                        End If
                                        If .ValueList.Contains(txtFieldVal) Then
                                            Exit For
                                        Else
                                            If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", True, item.EntryConstraint)
                                                errOccurred = True
                                            Else
                                                errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", False, item.EntryConstraint)
                                            End If
                                            Exit For
                                        End If
                                    Else
                                        Dim lowStr As String = String.Empty
                                        Dim highStr As String = String.Empty
                                        Try
                                            lowStr = CStr(.LowValue)
                                            highStr = CStr(.HighValue)
                                            If String.IsNullOrEmpty(lowStr) OrElse String.IsNullOrEmpty(highStr) Then
                                                Continue For
                                            Else
                                                Dim highValueStr As String = GetFormattedString(.HighValue, item.EntryConstraint)
                                                Dim lowValueStr As String = GetFormattedString(.LowValue, item.EntryConstraint)
                                                ' In range scope the bounds must both be non-empty
                                                ' before even the length is checked.
                                                If txtFieldVal.Length <> .AlphanumericCodeLength Then
                                                    If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, True, item.EntryConstraint)
                                                        errOccurred = True
                                                    Else
                                                        errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, False, item.EntryConstraint)
                                                    End If
                                                ElseIf String.Compare(lowStr, txtFieldVal) > 0 Then
                                                    If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                                        errOccurred = True
                                                    Else
                                                        errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                                    End If
                                                ElseIf String.Compare(txtFieldVal, highStr) > 0 Then
                                                    If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                                        errOccurred = True
                                                    Else
                                                        errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                                    End If
                                                End If
                                            End If
                                            Exit For
                                        Catch ex As Exception
                                            Exit For
                                        End Try
                                    End If
                                End If
                            Else
                                ' An EditType that no branch handles stops the scan without adding
                                ' a row.
                                Exit For
                            End If
                        End If
                    End With
                End If
            Next
        Catch ex As Exception

        End Try
        ' Always returns an object. The table is Nothing when the form isn't registered or an
        ' exception came before the table was built; otherwise it holds the rows added so far.
        Return New DataEntryConstraintValidationInfo(errOccurred, errTbl)
    End Function


    ''' <summary>
    ''' Checks every mapping of the form, with no early exit, so each control's constraints all run
    ''' and each mapping adds at most one row. Exceptions inside the numeric and text branches are
    ''' swallowed per mapping. Others, such as a Nothing delegate or a failing date conversion, end
    ''' the scan with the rows added so far.
    ''' </summary>
    Public Shared Function GetDataEntryConstraintValidationForDataForm(df As Form) As DataEntryConstraintValidationInfo
        Dim errTbl As DataTable = Nothing
        Dim errOccurred As Boolean = False
        Try
            Dim allEntryConstraintMapping() As DataEntryConstraintDataFormMappingInfo = GetDataEntryConstraintDataFormMappingInfoForDataForm(df)
            If allEntryConstraintMapping Is Nothing Then Exit Try
            errTbl = New DataTable
            With errTbl
                .Columns.Add("Exception", GetType(String))
                .Columns.Add("FieldName", GetType(String))
                .Columns.Add("Enforced", GetType(Boolean))
                .Columns.Add("Value", GetType(String))
                .Columns.Add("Comment", GetType(String))
                .Columns.Add("Failed", GetType(Boolean))
                .Columns.Add("Constraint", GetType(DataEntryConstraint))
                .AcceptChanges()
            End With

            For Each item In allEntryConstraintMapping
                With item.EntryConstraint
                    If .EnforcementType = DataEntryEditEnforcementType.NoChecking Then
                        Continue For
                    Else
                        ' Unlike the per-control version, the value always comes from the control
                        ' through reflection or the delegate.
                        Dim fieldVal As Object = Nothing
                        If Not String.IsNullOrEmpty(item.PropertyName) Then
                            fieldVal = DataEntryManager.GetPropertyValue(item.ActualControl, item.PropertyName)
                        Else
                            fieldVal = item.CustomValueRetrieverDelegate.Invoke(item.ActualControl, .DefaultFieldName)
                        End If
                        If .EditType = DataEntryEditType.Numeric Then
                            Dim lowVal As Double = 0D
                            Dim highVal As Double = 0D
                            Double.TryParse(CStr(.LowValue), lowVal)
                            Double.TryParse(CStr(.HighValue), highVal)
                            Try

                                Dim numVal As Double = 0D
                                If Double.TryParse(CStr(fieldVal), numVal) = False Then
                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Non-numeric value.", True, item.EntryConstraint)
                                    errOccurred = True
                                Else
                                    Dim highValueStr As String = GetFormattedString(.HighValue, item.EntryConstraint)
                                    Dim lowValueStr As String = GetFormattedString(.LowValue, item.EntryConstraint)
                                    If numVal < lowVal Then
                                        If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                            errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                            errOccurred = True
                                        Else
                                            errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                        End If
                                    ElseIf numVal > highVal Then
                                        If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                            errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                            errOccurred = True
                                        Else
                                            errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                        End If
                                    Else
                                        If numVal = 0 AndAlso .AllowZeroForLowValue = False AndAlso .AllowZeroForLowValue = False Then
                                            If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value can't be 0.", True, item.EntryConstraint)
                                                errOccurred = True
                                            Else
                                                errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value can't be 0.", False, item.EntryConstraint)
                                            End If
                                        End If

                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        ElseIf .EditType = DataEntryEditType.DateField Then
                            ' An empty date skips only this mapping.
                            If fieldVal Is Nothing OrElse CStr(fieldVal) = "" Then Continue For
                            Dim dateFieldVal As DateTime = TELTANORDateTimePicker.ZERO_DATE
                            If Date.TryParse(CStr(fieldVal), dateFieldVal) = False Then
                                errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Invalid Date value.", True, item.EntryConstraint)
                                errOccurred = True
                            Else
                                Dim lowDateVal As DateTime = TELTANORDateTimePicker.ZERO_DATE
                                Dim highDateVal As DateTime = TELTANORDateTimePicker.ZERO_DATE
                                Date.TryParse(CStr(.LowValue), lowDateVal)
                                Date.TryParse(CStr(.HighValue), highDateVal)
                                ' When isZeroDate reports either bound, this mapping is skipped
                                ' without a row.
                                If isZeroDate(lowDateVal) OrElse isZeroDate(highDateVal) Then Continue For

                                Dim highValueStr As String = CDate(.HighValue).ToShortDateString()
                                Dim lowValueStr As String = CDate(.LowValue).ToShortDateString()

                                If dateFieldVal < lowDateVal Then
                                    If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                        errOccurred = True
                                    Else
                                        errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                    End If
                                ElseIf dateFieldVal > highDateVal Then
                                    If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                        errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                        errOccurred = True
                                    Else
                                        errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                    End If
                                End If
                            End If
                        ElseIf .EditType = DataEntryEditType.AlphaNumeric Then
                            Dim txtFieldVal As String = String.Empty
                            Try
                                txtFieldVal = CStr(fieldVal)
                            Catch ex As Exception

                            End Try
                            ' An empty value passes silently in both scopes.
                            If Not String.IsNullOrEmpty(txtFieldVal) Then
                                If .ValidationScope = DataEntryValidationScope.ValueList Then
                                    If Not .ValueList.Contains(txtFieldVal) Then

                                        If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                            errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", True, item.EntryConstraint)
                                            errOccurred = True
                                        Else
                                            errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", False, item.EntryConstraint)
                                        End If

                                    End If
                                Else
                                    Dim lowStr As String = String.Empty
                                    Dim highStr As String = String.Empty
                                    Try
                                        lowStr = CStr(.LowValue)
                                        highStr = CStr(.HighValue)
                                        If String.IsNullOrEmpty(lowStr) OrElse String.IsNullOrEmpty(highStr) Then
                                            Continue For
                                        Else
                                            Dim highValueStr As String = GetFormattedString(.HighValue, item.EntryConstraint)
                                            Dim lowValueStr As String = GetFormattedString(.LowValue, item.EntryConstraint)
                                            If String.Compare(lowStr, txtFieldVal) > 0 Then
                                                If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                                    errOccurred = True
                                                Else
                                                    errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                                End If
                                            ElseIf String.Compare(txtFieldVal, highStr) > 0 Then
                                                If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                                    errOccurred = True
                                                Else
                                                    errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        ElseIf .EditType = DataEntryEditType.FixedNumeric Then
                            Dim txtFieldVal As String = String.Empty
                            Try
                                txtFieldVal = CStr(fieldVal)
                            Catch ex As Exception

                            End Try
                            If Not String.IsNullOrEmpty(txtFieldVal) Then
                                ' A length mismatch and a missing list entry are exclusive here,
                                ' so a value gets at most one of the two rows.
                                If .ValidationScope = DataEntryValidationScope.ValueList Then
                                    If txtFieldVal.Length <> .AlphanumericCodeLength Then
                                        If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                            errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, True, item.EntryConstraint)
                                            errOccurred = True
                                        Else
                                            errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, False, item.EntryConstraint)
                                        End If
                                    ElseIf Not .ValueList.Contains(txtFieldVal) Then
                                        If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                            errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", True, item.EntryConstraint)
                                            errOccurred = True
                                        Else
                                            errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value was not found in the Value List", False, item.EntryConstraint)
                                        End If
                                    End If
                                Else
                                    Dim lowStr As String = String.Empty
                                    Dim highStr As String = String.Empty
                                    Try
                                        lowStr = CStr(.LowValue)
                                        highStr = CStr(.HighValue)
                                        ' An empty bound skips this mapping, including its length
                                        ' check.
                                        If String.IsNullOrEmpty(lowStr) OrElse String.IsNullOrEmpty(highStr) Then
                                            Continue For
                                        Else
                                            Dim highValueStr As String = GetFormattedString(.HighValue, item.EntryConstraint)
                                            Dim lowValueStr As String = GetFormattedString(.LowValue, item.EntryConstraint)
                                            If txtFieldVal.Length <> .AlphanumericCodeLength Then
                                                If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, True, item.EntryConstraint)
                                                    errOccurred = True
                                                Else
                                                    errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Code length doesn't match specified length of " & .AlphanumericCodeLength.ToString, False, item.EntryConstraint)
                                                End If
                                            ElseIf String.Compare(lowStr, txtFieldVal) > 0 Then
                                                If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", True, item.EntryConstraint)
                                                    errOccurred = True
                                                Else
                                                    errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value is less than specified Low Value (" & lowValueStr & ")", False, item.EntryConstraint)
                                                End If
                                            ElseIf String.Compare(txtFieldVal, highStr) > 0 Then
                                                If .EnforcementType = DataEntryEditEnforcementType.HardError Then
                                                    errTbl.Rows.Add("Error", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", True, item.EntryConstraint)
                                                    errOccurred = True
                                                Else
                                                    errTbl.Rows.Add("Warning", .FieldName.Trim(), True, CStr(fieldVal), "Value exceeds specified High Value (" & highValueStr & ")", False, item.EntryConstraint)
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                    End If
                End With
            Next
        Catch ex As Exception

        End Try
        Return New DataEntryConstraintValidationInfo(errOccurred, errTbl)
    End Function

    ''' <summary>
    ''' Used for message text and value lists. Numeric example with 5 digits left and 2 right:
    ''' maxDispLen is 8 and the format is "####0.00". 1234.5 gives "1234.50", while 123456.789 gives
    ''' "123456.79", cut to its last 8 characters "23456.79". A DateField constraint, any exception
    ''' or a Nothing dc gives String.Empty.
    ''' </summary>
    Public Shared Function GetFormattedString(actualVal As Object, dc As DataEntryConstraint) As String
        Dim formattedStr As String = String.Empty
        Dim actualStr As String = String.Empty
        Try
            actualStr = CStr(actualVal)
        Catch ex As Exception

        End Try
        Try
            If dc.EditType = DataEntryEditType.Numeric Then
                Dim dblVal As Double = 0
                Double.TryParse(actualStr, dblVal)
                Dim maxDispLen As Integer = 0
                ' The length limit counts the decimal point when there are fractional digits: 3
                ' left and 1 right give 5.
                If dc.DigitsRightOfDecimal = 0 Then
                    maxDispLen = dc.DigitsLeftOfDecimal
                Else
                    maxDispLen = dc.DigitsLeftOfDecimal + dc.DigitsRightOfDecimal + 1
                End If
                Dim formatStr As String = String.Empty
                ' With 1 right digit the format stays "0.0". The "#" prefix only adds optional
                ' places, so DigitsLeftOfDecimal 0 with 2 or more right digits makes New String
                ' throw, and the result is String.Empty.
                If dc.DigitsRightOfDecimal > 0 Then
                    formatStr = "0." & New String("0"c, dc.DigitsRightOfDecimal)
                    If dc.DigitsRightOfDecimal > 1 Then
                        formatStr = New String("#"c, dc.DigitsLeftOfDecimal - 1) & formatStr
                    End If
                Else
                    formatStr = "0"
                    If dc.DigitsRightOfDecimal > 1 Then
                        formatStr = New String("#"c, dc.DigitsLeftOfDecimal - 1) & formatStr
                    End If
                End If
                ' Format follows the current culture, so the decimal separator may be a comma.
                actualStr = Format(dblVal, formatStr)
                ' Truncation drops leading characters. With 0 right digits and 3 left, 12345
                ' becomes "345", and a minus sign can be cut off.
                If actualStr.Length > maxDispLen Then
                    actualStr = actualStr.Substring(actualStr.Length - maxDispLen)
                End If
                formattedStr = actualStr
            ElseIf dc.EditType = DataEntryEditType.FixedNumeric Then
                Dim dblVal As Double = 0
                Double.TryParse(actualStr, dblVal)
                ' The value is zero-padded to the code length. With length 4, "42" gives "0042"
                ' and "4.6" is rounded to "0005". Text that doesn't parse gives "0000".
                Dim formatStr As String = New String("0"c, dc.AlphanumericCodeLength)
                actualStr = Format(dblVal, formatStr)
                formattedStr = actualStr
            ElseIf dc.EditType = DataEntryEditType.AlphaNumeric Then
                ' Padding and cutting are left to CoreRoutines.GetFixedLengthString, which gets
                ' the code length, a space fill character and True.
                actualStr = CoreRoutines.GetFixedLengthString(actualStr, dc.AlphanumericCodeLength, " "c, True)
                formattedStr = actualStr
            End If

        Catch ex As Exception

        End Try
        Return formattedStr
    End Function

    ''' <summary>
    ''' Joins the formatted items with commas and trims the trailing comma. FixedNumeric with length
    ''' 3 and items 7 and 12 gives "007,012", and a Nothing list gives String.Empty.
    ''' </summary>
    Public Shared Function ValueListToString(vl As IList(Of Object), dc As DataEntryConstraint) As String
        Dim valListStr As String = String.Empty
        Try
            If Not vl Is Nothing Then
                For Each itm In vl
                    valListStr &= GetFormattedString(itm, dc) & ","
                Next
                If String.IsNullOrEmpty(valListStr) = False Then
                    valListStr = valListStr.Substring(0, valListStr.Length - 1)
                End If
            End If
        Catch ex As Exception

        End Try
        Return valListStr
    End Function

    ''' <summary>
    ''' The inverse of ValueListToString. It returns Nothing for Nothing or blank input, and
    ''' otherwise splits on commas, formats each part and drops duplicates after formatting.
    ''' FixedNumeric with length 3 turns "7,007,12" into "007" and "012", as strings that match the
    ''' validators' Contains test.
    ''' </summary>
    Public Shared Function ObjectToValueList(obj As Object, dc As DataEntryConstraint) As List(Of Object)
        Dim vl As List(Of Object) = Nothing
        Try
            If Not obj Is Nothing Then
                Dim valStr As String = CStr(obj)
                If String.IsNullOrWhiteSpace(valStr) = False Then
                    vl = New List(Of Object)
                    Dim arr() As String = Split(valStr, ",")
                    If Not arr Is Nothing Then
                        For Each itm In arr
                            valStr = GetFormattedString(itm, dc)
                            If vl.Contains(valStr) = False Then
                                vl.Add(valStr)
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        Return vl
    End Function

    ''' <summary>
    ''' Shared by Serialize and Deserialize. The binder is attached here, so each deserialisation in
    ''' this class is filtered.
    ''' </summary>
    Private Shared BFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter With {.Binder = New DataEntrySettingsBinder()}

    ''' <summary>
    ''' Fetches the saved text under "DATAEM", using the byte count Save recorded, and returns an
    ''' empty store when there is none. Otherwise the text is turned back into bytes, written to the
    ''' temporary file and deserialised, and the file is deleted. Returns Nothing when Deserialize
    ''' fails.
    ''' </summary>
    Public Shared Function Load() As DataEntryConstraintsInfo
        Dim dem As DataEntryConstraintsInfo = Nothing

        Dim sr As New SerializedObjectSaver(EntryPoint._MySocketProxy)
        ' CInt of a non-numeric count throws out of Load, and the shared constructor catches it.
        Dim serVar As String = sr.RetrieveSerializedObject("DATAEM", CInt(SettingsDataEntryMgrSavedBytesCount))

        If String.IsNullOrEmpty(serVar) Then
            Return New DataEntryConstraintsInfo
        End If

        Dim filenameonly As String = String.Concat(SaveName, ".dem")
        Dim filename As String = String.Concat(TELTANORGlobal.TELTANORPathDataQCCUser, "\Data\", filenameonly)
        Dim fs As FileStream
        Try
            ' FileMode.Create replaces any leftover temporary file from an earlier run.
            fs = New FileStream(filename, FileMode.Create)
        Catch ex As Exception
            Return New DataEntryConstraintsInfo
        End Try
        ' This must turn the text back into exactly the bytes that ByteArrayToString encoded in
        ' Save, or deserialisation fails: Chr there uses the culture's ANSI code page.
        Dim bytes() As Byte = System.Text.Encoding.GetEncoding(System.Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage).GetBytes(serVar)
        Try
            fs.Write(bytes, 0, bytes.Length)
        Catch ex As Exception

        End Try
        Try
            ' Reverses the File.Encrypt applied in Serialize, and a failure is ignored. The stream
            ' is closed in Finally before Deserialize opens the file again.
            File.Decrypt(filename)
        Catch ex As Exception

        Finally
            fs.Close()
        End Try

        ' Deserialize reads the file by path, so the bytes must already be written and the stream
        ' closed.
        dem = Deserialize()

        Try
            ' The temporary file is removed whatever Deserialize returned, and a failed delete is
            ' ignored.
            File.Delete(filename)
        Catch ex As Exception

        End Try

        Return dem
    End Function

    ''' <summary>
    ''' Serialize writes the resolved store to the temporary file. The file is read back whole, its
    ''' length kept as the saved byte count, converted to text and deleted, then uploaded and its
    ''' count recorded in settings. Any failure stops the save silently.
    ''' </summary>
    Public Shared Sub Save()
        Try
            Serialize()

            Dim fs As FileStream
            Dim bytes() As Byte
            Dim serVar As String = Nothing
            Dim filenameonly As String = String.Concat(SaveName, ".dem")
            Dim filename As String = String.Concat(TELTANORGlobal.TELTANORPathDataQCCUser, "\Data\", filenameonly)
            Try
                fs = New FileStream(filename, FileMode.Open, FileAccess.Read)
            Catch ex As Exception
                ' With no file to read, nothing is uploaded and the settings are left unchanged.
                Exit Sub
            End Try
            ' ReDim to Length - 1 gives exactly Length bytes, and a zero-length file gives an
            ' empty array.
            ReDim bytes(CInt(fs.Length - 1))
            fs.Read(bytes, 0, CInt(fs.Length))
            ' Stored as text because Load converts it back with CInt before fetching the saved
            ' object.
            SettingsDataEntryMgrSavedBytesCount = bytes.Length.ToString
            serVar = ByteArrayToString(bytes)

            Try
                fs.Close()
                File.Delete(filename)
            Catch ex As Exception
            End Try

            Dim sr As New SerializedObjectSaver(EntryPoint._MySocketProxy)
            sr.SaveSerializedObject("DATAEM", serVar)
            ' Load reads the count back from GENERAL/DATAEM at the next start.
            QSSXDSProxy.AddSettingsUpdate("GENERAL", "DATAEM", SettingsDataEntryMgrSavedBytesCount, "DATAEM", False)
            ' The settings change queued just above is applied here.
            QSSXDSProxy.UpdateSettings()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any failure here is passed on and caught by Save, which then uploads nothing. That
    ''' includes a file that could not be created, where fs is Nothing.
    ''' </summary>
    Private Shared Sub Serialize()
        ' Writes ResolvedDataEntryLimitsInfo only, so a form not registered during this session is
        ' absent from what Save uploads, even if it was in the loaded store.
        Dim filename As String = Nothing
        Dim fs As System.IO.FileStream = Nothing

        Try
            Dim filenameonly As String = String.Concat(SaveName, ".dem")
            filename = String.Concat(TELTANORGlobal.TELTANORPathDataQCCUser, "\Data\", filenameonly)
            ' File.Create overwrites any earlier temporary file.
            fs = System.IO.File.Create(filename)
        Catch ex As Exception

        End Try

        ' Serialize 
        Try
            BFormatter.Serialize(fs, ResolvedDataEntryLimitsInfo)
        Catch ex As Exception
            Throw
        Finally
            If fs IsNot Nothing Then fs.Close()
            Try
                ' Runs even after a failed write, because it sits in Finally. A failed encryption
                ' is ignored, and the file stays as written.
                File.Encrypt(filename)
            Catch ex As Exception

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or deserialisation fails, including a type the
    ''' binder refuses. It returns an empty store when the file exists but can't be opened.
    ''' </summary>
    Private Shared Function Deserialize() As DataEntryConstraintsInfo
        Dim filenameonly As String = String.Concat(SaveName, ".dem")
        Dim filename As String = String.Concat(TELTANORGlobal.TELTANORPathDataQCCUser, "\Data\", filenameonly)

        Dim fs As FileStream = Nothing
        Dim result As DataEntryConstraintsInfo = Nothing

        If File.Exists(filename) Then
            Try
                fs = New FileStream(filename, FileMode.Open)
            Catch ex As Exception
                Return New DataEntryConstraintsInfo
            End Try

            Try
                ' CType throws for a root object of another type, and that is handled like any
                ' other failure, as Nothing.
                result = CType(BFormatter.Deserialize(fs), DataEntryConstraintsInfo)
            Catch ex As Exception
                result = Nothing
            Finally
                fs.Close()
            End Try

        Else
            result = Nothing
        End If

        Return result

    End Function

    ''' <summary>
    ''' Selects the branch in both validators, in DataEntryConstraint.Clone and in
    ''' GetFormattedString. Saved settings hold these numeric values, so renumbering members changes
    ''' the meaning of stored constraints.
    ''' </summary>
    Public Enum DataEntryEditType
        Numeric = 0
        FixedNumeric = 1
        AlphaNumeric = 2
        DateField = 3
    End Enum

    ''' <summary>
    ''' NoChecking skips a mapping and HardError produces Error rows that set ErrorsOccurred.
    ''' Warning, and any other value, produces Warning rows with Failed False.
    ''' </summary>
    Public Enum DataEntryEditEnforcementType
        NoChecking = 0
        Warning = 1
        HardError = 2
    End Enum

    ''' <summary>
    ''' Consulted only for AlphaNumeric and FixedNumeric constraints, since Numeric and DateField
    ''' are always checked as ranges. ValueList compares against ValueList, and Range against
    ''' LowValue and HighValue.
    ''' </summary>
    Public Enum DataEntryValidationScope
        Range = 0
        ValueList = 1
    End Enum

End Class
