' Stand-in for the maker's TELTANORSystem framework: the phone, address and contact structures.
' They are value types with public fields, so the program can set Number.AreaCode or
' ADDRESS.Line1 in place on a local variable.
Namespace TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

    Public Structure PHONENUMBER
        Public AreaCode As String
        Public Number As String
        Public Extension As String

        ''' <summary>
        ''' "(AAA) NNN-NNNN", with " x" and the extension when there is one; an empty or all-zero
        ''' number gives its digits as they are.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim raw As String = If(AreaCode, "").Trim & If(Number, "").Trim & If(Extension, "").Trim
            If raw.Trim("0"c) = "" Then Return raw
            Dim n As String = If(Number, "").Trim
            If n.Length = 7 Then n = n.Substring(0, 3) & "-" & n.Substring(3)
            Dim s As String = n
            If If(AreaCode, "").Trim <> "" Then s = "(" & AreaCode.Trim & ") " & n
            If If(Extension, "").Trim <> "" Then s &= " x" & Extension.Trim
            Return s
        End Function
    End Structure

    Public Structure PHONEINFO
        Public Number As PHONENUMBER
        Public PhoneType As String
    End Structure

    Public Structure ADDRESSINFO
        Public Line1 As String
        Public Line2 As String
        Public City As String
        Public State As String
        Public ZIP As String
    End Structure

    Public Structure CONTACTINFO
        Public ADDRESS As ADDRESSINFO
        Public HomeEmail As String
        Public WorkEmail As String
    End Structure

End Namespace
