' Stand-in for the maker's TELTANORSystem framework: the fixed-width record codec behind every
' TELTANORSystem.Databases record. A record is a class or structure whose public fields carry a
' <Fld(width)> attribute; the fields, in the order they are declared, make up the record text.
Imports System.Globalization
Imports System.Reflection

Namespace TELTANORSystem.Databases

    ''' <summary>
    ''' Width of one record field. Width is the width on an MPE server; QDBI, when set, is the width
    ''' on a QDBI server. A width of 0 leaves the field out of that layout (it reads as blank/zero).
    ''' Decimals are the implied decimal places of a number; Count makes the field an array of that
    ''' many slots of Width each.
    ''' Field kinds: String (kept without trailing blanks), Integer/Long/Short/Double/Decimal (digits,
    ''' zero-filled, a leading "-" when negative), Date (CCYYMMDD, "00000000" = Date.MinValue).
    ''' </summary>
    <AttributeUsage(AttributeTargets.Field)>
    Public NotInheritable Class FldAttribute
        Inherits Attribute
        Public ReadOnly Width As Integer
        Public ReadOnly Decimals As Integer
        Public Count As Integer = 1
        Public QDBI As Integer = -1

        Public Sub New(ByVal width As Integer)
            Me.Width = width
        End Sub

        Public Sub New(ByVal width As Integer, ByVal decimals As Integer)
            Me.Width = width
            Me.Decimals = decimals
        End Sub

        Friend Function WidthFor(ByVal serverDataType As String) As Integer
            If QDBI >= 0 AndAlso serverDataType IsNot Nothing AndAlso serverDataType.Trim.ToUpperInvariant = "QDBI" Then Return QDBI
            Return Width
        End Function
    End Class

    ''' <summary>
    ''' Reads and writes any record type's text from its field table. The stand-in server uses the
    ''' same calls to write its data files, so both sides share one layout.
    ''' </summary>
    Public NotInheritable Class RecordCodec

        Private Shared ReadOnly _Layouts As New Dictionary(Of Type, KeyValuePair(Of FieldInfo, FldAttribute)())

        Private Sub New()
        End Sub

        ''' <summary>The record's fields with their widths, in declaration order.</summary>
        Public Shared Function Layout(ByVal recordType As Type) As KeyValuePair(Of FieldInfo, FldAttribute)()
            SyncLock _Layouts
                Dim fields As KeyValuePair(Of FieldInfo, FldAttribute)() = Nothing
                If Not _Layouts.TryGetValue(recordType, fields) Then
                    Dim list As New List(Of KeyValuePair(Of FieldInfo, FldAttribute))
                    For Each fi As FieldInfo In recordType.GetFields(BindingFlags.Public Or BindingFlags.Instance)
                        Dim fa As FldAttribute = CType(Attribute.GetCustomAttribute(fi, GetType(FldAttribute)), FldAttribute)
                        If fa IsNot Nothing Then list.Add(New KeyValuePair(Of FieldInfo, FldAttribute)(fi, fa))
                    Next
                    list.Sort(Function(a, b) a.Key.MetadataToken.CompareTo(b.Key.MetadataToken))
                    fields = list.ToArray
                    _Layouts(recordType) = fields
                End If
                Return fields
            End SyncLock
        End Function

        Public Shared Function GetSize(ByVal recordType As Type, ByVal serverDataType As String) As Integer
            Dim size As Integer = 0
            For Each f In Layout(recordType)
                size += f.Value.WidthFor(serverDataType) * f.Value.Count
            Next
            Return size
        End Function

        ''' <summary>A new record of the type read from the text (short text reads as blanks).</summary>
        Public Shared Function FromString(ByVal recordType As Type, ByVal str As String, ByVal serverDataType As String) As Object
            Return Fill(Activator.CreateInstance(recordType), str, serverDataType)
        End Function

        ''' <summary>
        ''' Sets every field of rec from the text and returns it. A structure arrives as a boxed copy
        ''' (VB copies boxed values passed as Object), so use the returned box.
        ''' </summary>
        Public Shared Function Fill(ByVal rec As Object, ByVal str As String, ByVal serverDataType As String) As Object
            ' Held as ValueType, a boxed structure is changed in place instead of copied again.
            Dim box As ValueType = TryCast(rec, ValueType)
            If str Is Nothing Then str = ""
            Dim pos As Integer = 0
            For Each f In Layout(rec.GetType)
                Dim w As Integer = f.Value.WidthFor(serverDataType)
                Dim fi As FieldInfo = f.Key
                If fi.FieldType.IsArray Then
                    Dim elementType As Type = fi.FieldType.GetElementType
                    Dim arr As Array = Array.CreateInstance(elementType, f.Value.Count)
                    For i As Integer = 0 To f.Value.Count - 1
                        arr.SetValue(ParseValue(Slice(str, pos, w), elementType, f.Value.Decimals), i)
                        pos += w
                    Next
                    SetValue(fi, rec, box, arr)
                Else
                    SetValue(fi, rec, box, ParseValue(Slice(str, pos, w), fi.FieldType, f.Value.Decimals))
                    pos += w
                End If
            Next
            If box IsNot Nothing Then Return box
            Return rec
        End Function

        Private Shared Sub SetValue(ByVal fi As FieldInfo, ByVal rec As Object, ByVal box As ValueType, ByVal value As Object)
            If box IsNot Nothing Then
                fi.SetValue(box, value)
            Else
                fi.SetValue(rec, value)
            End If
        End Sub

        ''' <summary>The record's text: every field at its width, blanks for unset values.</summary>
        Public Shared Function AsString(ByVal rec As Object, ByVal serverDataType As String) As String
            Dim sb As New System.Text.StringBuilder
            For Each f In Layout(rec.GetType)
                Dim w As Integer = f.Value.WidthFor(serverDataType)
                Dim fi As FieldInfo = f.Key
                Dim value As Object = fi.GetValue(rec)
                If fi.FieldType.IsArray Then
                    Dim arr As Array = CType(value, Array)
                    Dim elementType As Type = fi.FieldType.GetElementType
                    For i As Integer = 0 To f.Value.Count - 1
                        Dim v As Object = Nothing
                        If arr IsNot Nothing AndAlso i < arr.Length Then v = arr.GetValue(i)
                        sb.Append(FormatValue(v, elementType, w, f.Value.Decimals))
                    Next
                Else
                    sb.Append(FormatValue(value, fi.FieldType, w, f.Value.Decimals))
                End If
            Next
            Return sb.ToString
        End Function

        ''' <summary>A field's value by name.</summary>
        Public Shared Function GetField(ByVal rec As Object, ByVal fieldName As String) As Object
            Return rec.GetType.GetField(fieldName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase).GetValue(rec)
        End Function

        ''' <summary>Sets a field by name and returns rec (for a structure, use the returned box).</summary>
        Public Shared Function SetField(ByVal rec As Object, ByVal fieldName As String, ByVal value As Object) As Object
            Dim box As ValueType = TryCast(rec, ValueType)
            Dim fi As FieldInfo = rec.GetType.GetField(fieldName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            SetValue(fi, rec, box, ParseOrConvert(value, fi.FieldType))
            If box IsNot Nothing Then Return box
            Return rec
        End Function

        Private Shared Function ParseOrConvert(ByVal value As Object, ByVal fieldType As Type) As Object
            If value Is Nothing OrElse fieldType.IsInstanceOfType(value) Then Return value
            Return Convert.ChangeType(value, fieldType, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Slice(ByVal str As String, ByVal pos As Integer, ByVal width As Integer) As String
            If pos >= str.Length Then Return Space(width)
            If pos + width > str.Length Then Return str.Substring(pos).PadRight(width)
            Return str.Substring(pos, width)
        End Function

        Private Shared Function ParseValue(ByVal s As String, ByVal t As Type, ByVal decimals As Integer) As Object
            If t Is GetType(String) Then Return s.TrimEnd(" "c)
            Dim text As String = s.Trim
            If t Is GetType(Date) Then
                Dim d As Date
                If text.Trim("0"c) = "" OrElse Not Date.TryParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return Date.MinValue
                Return d
            End If
            Dim negative As Boolean = text.Contains("-")
            text = text.Replace("-", "").Replace("+", "")
            Dim n As Decimal = 0D
            If text <> "" AndAlso Decimal.TryParse(text, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, n) Then
                If Not text.Contains(".") Then n /= CDec(10 ^ decimals)
            End If
            If negative Then n = -n
            Return Convert.ChangeType(n, t, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function FormatValue(ByVal value As Object, ByVal t As Type, ByVal width As Integer, ByVal decimals As Integer) As String
            If width <= 0 Then Return ""
            Dim text As String
            If t Is GetType(String) Then
                text = If(CStr(value), "")
                If text.Length > width Then Return text.Substring(0, width)
                Return text.PadRight(width)
            ElseIf t Is GetType(Date) Then
                Dim d As Date = If(value Is Nothing, Date.MinValue, CDate(value))
                text = If(d = Date.MinValue, "", d.ToString("yyyyMMdd", CultureInfo.InvariantCulture))
                Return text.PadLeft(width, "0"c).Substring(0, width)
            End If
            Dim n As Decimal = If(value Is Nothing, 0D, Convert.ToDecimal(value, CultureInfo.InvariantCulture))
            n = Math.Round(n * CDec(10 ^ decimals), 0, MidpointRounding.AwayFromZero)
            text = Math.Abs(n).ToString("0", CultureInfo.InvariantCulture)
            If n < 0 Then
                text = "-" & text.PadLeft(width - 1, "0"c)
            Else
                text = text.PadLeft(width, "0"c)
            End If
            ' A number too wide for its field keeps its low-order digits.
            Return text.Substring(text.Length - width)
        End Function
    End Class

    ''' <summary>
    ''' Base of the record classes: GetSize and FromString (Shared, so they can be called through a
    ''' variable that holds Nothing, as the program does) and AsString. New() leaves every field
    ''' unset (Nothing); New(record) reads the record text in the MPE layout, Nothing giving a
    ''' blank record.
    ''' </summary>
    Public MustInherit Class FixedRecord(Of T As {FixedRecord(Of T), New})
        Implements TELTANORSystem.TELTANORNetBase.IMasterfileRetriever

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal record As String)
            RecordCodec.Fill(Me, record, "MPE")
        End Sub

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordCodec.GetSize(GetType(T), serverDataType)
        End Function

        Public Shared Function FromString(ByVal str As String, ByVal serverDataType As String) As T
            Return CType(RecordCodec.FromString(GetType(T), str, serverDataType), T)
        End Function

        Public Function AsString(ByVal serverDataType As String) As String
            Return RecordCodec.AsString(Me, serverDataType)
        End Function
    End Class

End Namespace
