' Stand-in for the maker's back-end server: the program options (HRE/HRPPMN 03/01 and 03/02).
'
' Data: data/progopt.txt, one program-option record per line: KEY(8) then the option's value. The
' key is DISTRICT(2) (00 = every district) and the option's name(6), e.g. 00PP02W4 (seven Y/N
' flags of the W-4 screen: check sort 1, pay code, retirement system, pay schedule, statutory
' deduction profile, SUI code, control group required) or 01PP0002 (district 01's 57-character
' miscellaneous parameters: the district(2), column 11 X or Y = account classes are not unique,
' column 24 the old pay flag; blanks elsewhere).
Namespace StandInServer

    Partial Public Class CommandHandlers

        ''' <summary>The option record of key, Nothing when there is none.</summary>
        Private Shared Function ProgramOption(ByVal key As String) As String
            For Each line As String In DataStore.ReadLines("progopt.txt")
                If line.Length >= 8 AndAlso String.Equals(line.Substring(0, 8), key, StringComparison.OrdinalIgnoreCase) Then Return line
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' A program option: data = its key (8). Reply: the record (02), then the end (03); on a QDBI
        ''' server the record's key takes 9 characters. 04 when there is no such option.
        ''' </summary>
        <ServerCommand("HRE", "HRPPMN", "03", "01")>
        Public Function GetProgramOption(ByVal request As ServerRequest) As ServerReply
            Dim key As String = request.Data.PadRight(8).Substring(0, 8)
            Dim rec As String = ProgramOption(key)
            If rec Is Nothing Then Return ServerReply.Message(request, "04", "NO PROGRAM OPTION " & key)
            If DataStore.ServerDataType.Trim() <> "MPE" Then rec = key & " " & rec.Substring(8)
            Return New ServerReply(request).Add("02", rec.Length, 1, rec).Add("03", 0, 0, "")
        End Function

        ''' <summary>A district's miscellaneous parameters (its PP0002 option): data = district(2). Reply: the 57-character value (02), then the end (03).</summary>
        <ServerCommand("HRE", "HRPPMN", "03", "02")>
        Public Function GetMiscParameters(ByVal request As ServerRequest) As ServerReply
            Dim district As String = request.Data.Trim().PadLeft(2, "0"c)
            Dim rec As String = ProgramOption(district & "PP0002")
            If rec Is Nothing Then Return ServerReply.Message(request, "04", "NO PARAMETERS FOR DISTRICT " & district)
            Dim value As String = rec.Substring(8).PadRight(57).Substring(0, 57)
            Return New ServerReply(request).Add("02", 57, 1, value).Add("03", 0, 0, "")
        End Function

    End Class

End Namespace
