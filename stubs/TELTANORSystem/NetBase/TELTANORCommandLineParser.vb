' Stand-in for the maker's TELTANORSystem framework: the KEY=VALUE command-line parser.
Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORCommandLineParser
        Private Shared _pairs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Parses blank-separated KEY=VALUE pairs (e.g. "PORT=47400 SID=TELTANOR USER=JSMITH"); False when a word has no "=" or no key.</summary>
        Public Shared Function ParseCmdLineString(ByVal cmdLine As String) As Boolean
            Dim pairs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each word As String In cmdLine.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                Dim eq As Integer = word.IndexOf("="c)
                If eq <= 0 Then Return False
                pairs(word.Substring(0, eq).ToUpper()) = word.Substring(eq + 1)
            Next
            _pairs = pairs
            Return True
        End Function

        Public Shared Function GetCmdLineKeyPairs() As Dictionary(Of String, String)
            Return _pairs
        End Function
    End Class

End Namespace
