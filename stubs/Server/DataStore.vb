' Stand-in for the maker's back-end server: its data, kept as plain text files in the data folder.
'
' data/server.txt           KEY=VALUE lines: SERVERTYPE (the record format, MPE or QDBI), NAME.
' data/users.txt            who may sign in: USER(20) DISTRICT(2) YEAR(2) SITE(4); the line for
'                           DEFAULT serves any user not listed.
' data/rights/<USER>.txt    the user's rights: ID(10) then the rights string (up to 70 characters);
'                           DEFAULT.txt serves a user without a file.
' data/settings/<USER>.txt  the user's settings, written by the server: APP, MODULE, SECTION, KEY,
'                           DESCRIPTION, VALUE separated by tabs (\t, \n, \r and \\ escaped).
' data/mf/<FILE>.txt        master files (e.g. PERPAY.DISTRICT.txt): one fixed-width record per line,
'                           in the layout of the record class TELTANORSystem.Databases.<FILE>.
' data/menu.txt             the program's menu: 160-character menu records (HRE/HRPTA 10/01).
' data/glaccounts/DDYY.txt  a district's (DD) ledger accounts of fiscal year YY: ACCOUNT(20) DESCRIPTION(30).
Imports System.IO
Imports TELTANORSystem.Databases

Namespace StandInServer

    Public Module DataStore

        Public Property Folder As String
        ''' <summary>Held while reading or changing the files.</summary>
        Public ReadOnly Gate As New Object

        Public Function PathOf(ByVal relative As String) As String
            Return Path.Combine(Folder, relative.Replace("/"c, Path.DirectorySeparatorChar))
        End Function

        ''' <summary>The file's lines (none when it is missing).</summary>
        Public Function ReadLines(ByVal relative As String) As List(Of String)
            SyncLock Gate
                Dim p As String = PathOf(relative)
                If Not File.Exists(p) Then Return New List(Of String)
                Return File.ReadAllLines(p, TELTANORSystem.TELTANORNetBase.TELTANORWire.Latin1).Where(Function(l) l.Length > 0).ToList()
            End SyncLock
        End Function

        Public Sub WriteLines(ByVal relative As String, ByVal lines As IEnumerable(Of String))
            SyncLock Gate
                Dim p As String = PathOf(relative)
                Directory.CreateDirectory(Path.GetDirectoryName(p))
                File.WriteAllLines(p, lines, TELTANORSystem.TELTANORNetBase.TELTANORWire.Latin1)
            End SyncLock
        End Sub

        Public Function Config(ByVal key As String, ByVal defaultValue As String) As String
            For Each line As String In ReadLines("server.txt")
                Dim eq As Integer = line.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return line.Substring(eq + 1).Trim()
            Next
            Return defaultValue
        End Function

        Public ReadOnly Property ServerDataType As String
            Get
                Return Config("SERVERTYPE", "MPE")
            End Get
        End Property

        ''' <summary>The record class of a master file ("PERPAY.DISTRICT" = TELTANORSystem.Databases.PERPAY.DISTRICT), Nothing when there is none.</summary>
        Public Function RecordClass(ByVal fileName As String) As Type
            Return GetType(RecordCodec).Assembly.GetType("TELTANORSystem.Databases." & fileName.Trim(), False, True)
        End Function

        ''' <summary>The record length of a master file: its record class's size, else its longest line.</summary>
        Public Function RecordSize(ByVal fileName As String, ByVal lines As List(Of String)) As Integer
            Dim t As Type = RecordClass(fileName)
            If t IsNot Nothing Then Return RecordCodec.GetSize(t, ServerDataType)
            Return If(lines.Count = 0, 0, lines.Max(Function(l) l.Length))
        End Function

        ''' <summary>The user's line of users.txt (the DEFAULT line for an unlisted user), Nothing when neither exists.</summary>
        Public Function UserLine(ByVal user As String) As String
            Dim lines As List(Of String) = ReadLines("users.txt")
            For Each who As String In New String() {user, "DEFAULT"}
                For Each line As String In lines
                    If String.Equals(line.PadRight(20).Substring(0, 20).Trim(), who, StringComparison.OrdinalIgnoreCase) Then Return line.PadRight(28)
                Next
            Next
            Return Nothing
        End Function

        Public Function SafeFileName(ByVal name As String) As String
            For Each c As Char In Path.GetInvalidFileNameChars()
                name = name.Replace(c, "_"c)
            Next
            Return name.ToUpperInvariant()
        End Function

        Public Function Escape(ByVal s As String) As String
            Return If(s, "").Replace("\", "\\").Replace(vbTab, "\t").Replace(vbLf, "\n").Replace(vbCr, "\r")
        End Function

        Public Function Unescape(ByVal s As String) As String
            Dim sb As New Text.StringBuilder
            Dim i As Integer = 0
            While i < s.Length
                If s(i) = "\"c AndAlso i + 1 < s.Length Then
                    Select Case s(i + 1)
                        Case "t"c : sb.Append(vbTab)
                        Case "n"c : sb.Append(vbLf)
                        Case "r"c : sb.Append(vbCr)
                        Case Else : sb.Append(s(i + 1))
                    End Select
                    i += 2
                Else
                    sb.Append(s(i))
                    i += 1
                End If
            End While
            Return sb.ToString()
        End Function

    End Module

End Namespace
