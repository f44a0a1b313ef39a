Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports System.Text
Imports System.Math
Imports TELTANORSystem.GUI.Controls

Partial Module modGlobal

    'stores control instances and associated auto complete custom sources
#Region "Class Variables"
#End Region

#Region "Public Shared Methods"
    'this enforces user security for the employee panel
    'it returns an array of strings
    'the first element is always the employee ID displayed
    'the second element is the external ID if displayed
    Public Function EnforceUserSecForDisplayPanel(ByVal e As Employee.EMP_DATA) As String()
        'GUIEMPID
        'Field No.	1
        'FldValue	AppIDNNDD

        'EMPMASK
        '= Mask spaces - #
        '= Clear mask and show ApplicantID - *
        '= Show last 4 of SSN - %
        'Def: TELTANORLib.Modules.Global.

        Dim arr(1) As String
        ' A width of 1 leaves every non-empty ID unpadded unless the setting supplies a digit.
        Dim nLength As Integer = 1 'default of 1
        Try
            'usec - user security for the employee display on Employee Panel.

            Dim usec As String
            'is set to GUIEMPID if exists, otherwise EMPMASK, if both do not exist application settings do not exist, return SSN
            'this is called after login (Logon is d.b completed thus the Security Settings are set already)

            usec = EntryPoint._SecuritySettings.Item("GUIEMPID")
            Dim id As String

            If e.IsApplicant Then
                ' From here on e's ID fields are overwritten. An empty ApplicantID takes ExtRef,
                ' and in the branches below a missing or non-numeric ID is set to "0".
                If String.IsNullOrEmpty(e.ApplicantID) Then e.ApplicantID = e.ExtRef

                ' TryParse leaves x at 0 when parsing fails, so a missing, non-numeric or zero
                ' SSN_Applicant is rebuilt from ApplicantID through GetFixedLengthString. The "%"
                ' mode and the applicant template masks below read SSN_Applicant.
                Dim x As Integer = 0
                Integer.TryParse(e.SSN_Applicant, x)
                If x = 0 Then e.SSN_Applicant = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(e.ApplicantID, 9, "0"c, False)
            End If


            If usec IsNot Nothing Then
                ' The eleventh character of the setting, when it is a digit, is the width IDs are
                ' zero-padded to. A digit 8 turns ID "123" into "00000123". PadLeft never
                ' shortens, so longer IDs show in full.
                If usec.Length > 10 AndAlso IsNumeric(usec.Substring(10, 1)) Then nLength = CInt(usec.Substring(10, 1))

                ' Ten leading spaces mean no mask at all. The employee SSN is shown whatever
                ' IsApplicant says, and the pad digit is ignored.
                If Mid$(usec, 1, 10) = Space(10) Then 'the whole ID, get the sr.no with padding
                    arr(0) = FormatSSN(e.SSN)
                    Return arr
                Else
                    ' The first character picks the display mode and characters 2 to 10 form the
                    ' mask template. Only modes "1" and "2" fill arr(1); every other mode leaves
                    ' it Nothing. An empty setting fails on this index and the method returns
                    ' Nothing.
                    Select Case usec(0).ToString
                        Case "#"
                            If e.IsApplicant Then
                                If e.ApplicantID Is Nothing Then
                                    e.ApplicantID = "0"
                                ElseIf IsNumeric(e.ApplicantID) = False Then
                                    e.ApplicantID = "0"
                                End If
                                ' CInt converts to Boolean here, so any nonzero ID counts as
                                ' present. IsNumeric also accepts values outside Integer range,
                                ' and those make CInt throw, so the whole method returns Nothing.
                                If CInt(e.ApplicantID) Then 'applicant exists 
                                    arr(0) = e.ApplicantID.PadLeft(nLength, "0"c)
                                Else 'applicant do not exists so show SSN
                                    arr(0) = FormatSSN(StrDup(9, "*"))
                                End If
                            Else
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                ElseIf IsNumeric(e.ExtRef) = False Then
                                    e.ExtRef = "0"
                                End If
                                If CInt(e.ExtRef) Then 'EXTREF exists 
                                    arr(0) = e.ExtRef.PadLeft(nLength, "0"c)
                                Else 'EXTRREF do not exists so show SSN
                                    arr(0) = FormatSSN(StrDup(9, "*"))
                                End If
                            End If

                        Case "*"
                            arr(0) = FormatSSN(StrDup(9, "*"))
                        ' Mid$ positions 6 to 9 are the last four of an unformatted nine-character
                        ' value, so "123456789" gives "6789". A shorter value yields fewer
                        ' characters rather than an error.
                        Case "%"
                            'show last 4 of SSN
                            If e.IsApplicant Then
                                arr(0) = "***-**-" & Mid$(e.SSN_Applicant, 6, 4)
                            Else
                                arr(0) = "***-**-" & Mid$(e.SSN, 6, 4)
                            End If
                        Case "S"
                            ' Each "@" in the template takes the SSN character at the same
                            ' position, and any other character is copied as is. Template
                            ' "*****@@@@" with SSN "123456789" gives "*****6789". This mode always
                            ' reads e.SSN, even for applicants. An SSN shorter than the last "@"
                            ' position throws and the method returns Nothing.
                            Dim userTemplate As String = Mid(usec, 2, 9)
                            Dim sb As New StringBuilder()
                            Dim uLen As Integer = userTemplate.Length
                            'join the two numbers - replacing @ with the user entered 
                            For i As Integer = 1 To uLen
                                If Mid(userTemplate, i, 1) = "@" Then
                                    sb.Append(e.SSN.Chars(i - 1))
                                Else
                                    sb.Append(userTemplate.Chars(i - 1))
                                End If
                            Next

                            arr(0) = FormatSSN(sb.ToString)
                        ' Mode "E" shows the padded ID when there is one and falls back to the
                        ' template-masked SSN otherwise.
                        Case "E"
                            If e.IsApplicant Then
                                If e.ApplicantID Is Nothing Then
                                    e.ApplicantID = "0"
                                ElseIf IsNumeric(e.ApplicantID) = False Then
                                    e.ApplicantID = "0"
                                End If
                                If CInt(e.ApplicantID) Then
                                    arr(0) = e.ApplicantID.PadLeft(nLength, "0"c)
                                Else

                                    Dim userTemplate As String = Mid(usec, 2, 9)
                                    Dim sb As New StringBuilder()
                                    Dim templateHasAt As Boolean = userTemplate.Contains("@")
                                    Dim uLen As Integer = userTemplate.Length
                                    'join the two numbers - replacing @ with the user entered 
                                    For i As Integer = 1 To uLen
                                        If Mid(userTemplate, i, 1) = "@" Then
                                            sb.Append(e.SSN_Applicant.Chars(i - 1))
                                        Else
                                            sb.Append(userTemplate.Chars(i - 1))
                                        End If
                                    Next
                                    arr(0) = FormatSSN(sb.ToString)
                                    If templateHasAt Then
                                        'remove the additional spaces due to the formatssn conversion join
                                        arr(0) = arr(0).Replace(Space(1), "*")
                                    End If
                                End If
                            Else
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                ElseIf IsNumeric(e.ExtRef) = False Then
                                    e.ExtRef = "0"
                                End If
                                If CInt(e.ExtRef) Then
                                    arr(0) = e.ExtRef.PadLeft(nLength, "0"c)
                                Else
                                    Dim userTemplate As String = Mid(usec, 2, 9)
                                    Dim sb As New StringBuilder()
                                    Dim templateHasAt As Boolean = userTemplate.Contains("@")
                                    Dim uLen As Integer = userTemplate.Length
                                    'join the two numbers - replacing @ with the user entered 
                                    For i As Integer = 1 To uLen
                                        If Mid(userTemplate, i, 1) = "@" Then
                                            sb.Append(e.SSN.Chars(i - 1))
                                        Else
                                            sb.Append(userTemplate.Chars(i - 1))
                                        End If
                                    Next
                                    arr(0) = FormatSSN(sb.ToString)
                                    If templateHasAt Then
                                        'remove the additional spaces due to the formatssn conversion join
                                        arr(0) = arr(0).Replace(Space(1), "*")
                                    End If
                                End If
                            End If
                        ' Mode "1" puts the template-masked SSN first and the padded ID, or
                        ' "NoAppID"/"NoExtRef", second.
                        Case "1"

                            If e.IsApplicant Then
                                Dim userTemplate As String = Mid(usec, 2, 9)
                                Dim sb As New StringBuilder()
                                Dim templateHasAt As Boolean = userTemplate.Contains("@")
                                Dim uLen As Integer = userTemplate.Length
                                'join the two numbers - replacing @ with the user entered 
                                For i As Integer = 1 To uLen
                                    If Mid(userTemplate, i, 1) = "@" Then
                                        sb.Append(e.SSN_Applicant.Chars(i - 1))
                                    Else
                                        sb.Append(userTemplate.Chars(i - 1))
                                    End If
                                Next
                                arr(0) = FormatSSN(sb.ToString)
                                If templateHasAt Then
                                    'remove the additional spaces due to the formatssn conversion join
                                    arr(0) = arr(0).Replace(Space(1), "*")
                                End If
                                If e.ApplicantID Is Nothing Then
                                    e.ApplicantID = "0"
                                ElseIf IsNumeric(e.ApplicantID) = False Then
                                    e.ApplicantID = "0"
                                End If
                                If CInt(e.ApplicantID) Then 'applicant exists 
                                    arr(1) = e.ApplicantID.PadLeft(nLength, "0"c)
                                Else
                                    arr(1) = "NoAppID"  'applicant do not exists 
                                End If
                            Else
                                Dim userTemplate As String = Mid(usec, 2, 9)
                                Dim sb As New StringBuilder()
                                Dim templateHasAt As Boolean = userTemplate.Contains("@")
                                Dim uLen As Integer = userTemplate.Length
                                'join the two numbers - replacing @ with the user entered 
                                For i As Integer = 1 To uLen
                                    If Mid(userTemplate, i, 1) = "@" Then
                                        sb.Append(e.SSN.Chars(i - 1))
                                    Else
                                        sb.Append(userTemplate.Chars(i - 1))
                                    End If
                                Next
                                arr(0) = FormatSSN(sb.ToString)
                                If templateHasAt Then
                                    'remove the additional spaces due to the formatssn conversion join
                                    arr(0) = arr(0).Replace(Space(1), "*")
                                End If
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                ElseIf IsNumeric(e.ExtRef) = False Then
                                    e.ExtRef = "0"
                                End If
                                If CInt(e.ExtRef) Then 'EXTREF exists 
                                    arr(1) = e.ExtRef.PadLeft(nLength, "0"c)
                                Else
                                    arr(1) = "NoExtRef"  'applicant do not exists 
                                End If
                            End If
                        ' Mode "2" is the reverse of mode "1": the ID or its placeholder goes
                        ' first and the masked SSN second.
                        Case "2"
                            If e.IsApplicant Then
                                'SSN = SSN user provided
                                If e.ApplicantID Is Nothing Then
                                    e.ApplicantID = "0"
                                ElseIf IsNumeric(e.ApplicantID) = False Then
                                    e.ApplicantID = "0"
                                End If
                                If CInt(e.ApplicantID) Then 'applicant exists 
                                    arr(0) = e.ApplicantID.PadLeft(nLength, "0"c)
                                Else
                                    arr(0) = "NoAppID"  'applicant do not exists 
                                End If
                                Dim userTemplate As String = Mid(usec, 2, 9)
                                Dim sb As New StringBuilder()
                                Dim templateHasAt As Boolean = userTemplate.Contains("@")
                                Dim uLen As Integer = userTemplate.Length
                                'join the two numbers - replacing @ with the user entered 
                                For i As Integer = 1 To uLen
                                    If Mid(userTemplate, i, 1) = "@" Then
                                        sb.Append(e.SSN_Applicant.Chars(i - 1))
                                    Else
                                        sb.Append(userTemplate.Chars(i - 1))
                                    End If
                                Next
                                arr(1) = FormatSSN(sb.ToString)
                                If templateHasAt Then
                                    'remove the additional spaces due to the formatssn conversion join
                                    arr(1) = arr(1).Replace(Space(1), "*")
                                End If
                            Else
                                'SSN = SSN user provided
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                ElseIf IsNumeric(e.ExtRef) = False Then
                                    e.ExtRef = "0"
                                End If
                                If CInt(e.ExtRef) Then
                                    arr(0) = e.ExtRef.PadLeft(nLength, "0"c)
                                Else
                                    arr(0) = "NoExtRef"
                                End If
                                Dim userTemplate As String = Mid(usec, 2, 9)
                                Dim sb As New StringBuilder()
                                Dim templateHasAt As Boolean = userTemplate.Contains("@")
                                Dim uLen As Integer = userTemplate.Length
                                'join the two numbers - replacing @ with the user entered 
                                For i As Integer = 1 To uLen
                                    If Mid(userTemplate, i, 1) = "@" Then
                                        sb.Append(e.SSN.Chars(i - 1))
                                    Else
                                        sb.Append(userTemplate.Chars(i - 1))
                                    End If
                                Next
                                arr(1) = FormatSSN(sb.ToString)
                                If templateHasAt Then
                                    'remove the additional spaces due to the formatssn conversion join
                                    arr(1) = arr(1).Replace(Space(1), "*")
                                End If
                            End If
                            'SSN as defined in the security template
                        Case Else
                            arr(0) = FormatSSN(StrDup(9, "*"))
                    End Select
                End If
            Else
                ' EMPMASK is read only when GUIEMPID is absent. It is compared as a whole string,
                ' not by its first character, and IDs in this branch are shown without padding.
                usec = EntryPoint._SecuritySettings.Item("EMPMASK")
                If usec IsNot Nothing Then
                    Select Case usec
                        Case "#"
                            If e.IsApplicant Then 'is not newlyadded 
                                If e.ApplicantID Is Nothing Then
                                    e.ApplicantID = "0"
                                ElseIf IsNumeric(e.ApplicantID) = False Then
                                    e.ApplicantID = "0"
                                End If
                                If CInt(e.ApplicantID) Then
                                    arr(0) = e.ApplicantID
                                Else
                                    arr(0) = FormatSSN(StrDup(9, "*"))
                                End If
                            Else
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                ElseIf IsNumeric(e.ExtRef) = False Then
                                    e.ExtRef = "0"
                                End If
                                If CInt(e.ExtRef) Then
                                    arr(0) = e.ExtRef
                                Else
                                    arr(0) = FormatSSN(StrDup(9, "*"))
                                End If
                            End If
                        Case "*"
                            arr(0) = FormatSSN(StrDup(9, "*"))
                        Case "%"
                            If e.IsApplicant Then
                                arr(0) = "***-**-" & Mid$(e.SSN_Applicant, 6, 4)
                            Else
                                arr(0) = "***-**-" & Mid$(e.SSN, 6, 4)
                            End If
                        Case Else
                            arr(0) = FormatSSN(StrDup(9, "*"))
                    End Select
                Else 'SSN as defined in the security template
                    ' With neither setting present the full SSN is shown.
                    If e.IsApplicant Then
                        arr(0) = FormatSSN(e.SSN_Applicant)
                    Else
                        arr(0) = FormatSSN(e.SSN)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure above returns the array as built so far, so callers must check each
            ' element for Nothing before reading it.
        End Try

        Return arr
    End Function

    ''' <summary>
    ''' Replaces mskLength characters with the first character of mskChar. They are counted from the
    ''' left when leftToRight is True and from the right otherwise. "123456789", "*", 4 gives
    ''' "****56789" left to right and "12345****" right to left. An empty mskChar masks with a
    ''' space, and a length beyond the text masks all of it. Zero or a negative length returns the
    ''' text unchanged.
    ''' </summary>
    Public Function GetMaskedExpression(ByVal exp As String, ByVal mskChar As String, ByVal mskLength As Integer, ByVal leftToRight As Boolean) As String

        If String.IsNullOrEmpty(exp) Then Return exp
        If mskLength = 0 Then Return exp 'if msklength =0, no masking required, return the original expression

        If String.IsNullOrEmpty(mskChar) Then mskChar = Space(1)
        If mskChar.Length > 1 Then mskChar = mskChar.Substring(0, 1)

        If mskLength > exp.Length Then mskLength = exp.Length

        Dim carr() As Char = exp.ToCharArray
        If carr Is Nothing Then Return exp

        ' Reversing, masking the front and reversing back masks the tail without separate index
        ' arithmetic.
        If leftToRight = False Then Array.Reverse(carr)
        For i As Integer = 0 To mskLength - 1
            carr(i) = CType(mskChar, Char)
        Next

        If leftToRight = False Then Array.Reverse(carr)

        Return New String(carr)

    End Function


    ''' <summary>
    ''' Each byte becomes exactly one character through Chr, so the result is always as long as the
    ''' array. Bytes above 127 map through the system ANSI code page. A Nothing array ends in the
    ''' Catch and returns Nothing.
    ''' </summary>
    Public Function ByteArrayToString(ByVal byteArray() As Byte) As String
        Try
            Dim numBytes As Integer = byteArray.Length

            If byteArray Is Nothing Then Return New String(CChar(Space(1)), numBytes)

            'in the backend, the string data is saved in bytes 'array', if this data was saved as integer - MathPak expects one byte
            'if we try to get the array data using the getstring method, the string read is longer than the original saved string (if actual string value is < 4 chars)
            'so we loop thru the array and add the for int they represent, only 1 byte, 
            Dim t As New StringBuilder
            For Each b As Byte In byteArray
                t.Append(Chr(b))
            Next
            Return t.ToString()

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' ASCIIEncoding turns every character above 127 into "?", so only ASCII text survives a round
    ''' trip through ByteArrayToString. A Nothing string throws.
    ''' </summary>
    Public Function StringToByteArray(ByVal str As String) As Byte()
        Dim enc As New System.Text.ASCIIEncoding()
        Return enc.GetBytes(str)
    End Function

    'adjusts the combo control dropped width 
    'to best fit the longest item in the list
    'without exceeding the current screen width
    'and also does not increase the width of the control itself if ResizeControl is False
    Friend Sub SetDroppedWidth(ByVal qdd As TELTANORSystem.GUI.Controls.TELTANORComboBox, _
        Optional ByVal WidenControl As Boolean = False)

        Try
            If qdd.IsDisposed Then Exit Sub

            'increase the default width slightly 
            Dim incr As Integer = 20
            Dim w As Integer = GetLongestItem(qdd) + incr
            With qdd
                ' The list and the control are only ever widened, never narrowed, and only when
                ' the content plus the 20-pixel margin is wider than the control. Any error leaves
                ' both widths unchanged.
                If w > 0 AndAlso w > .Width Then
                    .DropDownWidth = w
                    If WidenControl Then .Width = w
                End If
            End With
        Catch ex As Exception

        End Try

    End Sub

    'adjusts the combo control dropped width 
    'to best fit the longest item in the list
    'without exceeding the current screen width
    'and also does not increase the width of the control itself if ResizeControl is False
    Friend Sub SetDroppedWidth(ByVal qdd As TELTANORSystem.GUI.Controls.TELTANORComboBox, _
    ByVal ColumnName As String, _
    Optional ByVal ColumnIndex As Integer = 0, _
    Optional ByVal WidenControl As Boolean = False)

        Try
            'increase the default width slightly
            Dim incr As Integer = 20
            ' A DataSource that is not a DataTable throws here and nothing is resized.
            Dim dt As DataTable = CType(qdd.DataSource, DataTable)
            Dim w As Integer = GetLongestItem(qdd, dt, ColumnName, ColumnIndex) + incr
            With qdd
                If w > 0 AndAlso w > .Width Then
                    .DropDownWidth = w
                    If WidenControl Then .Width = w
                End If
            End With
        Catch ex As Exception

        End Try

    End Sub

    'gets the dropped-down combo control items with the longest width (in pixels)
    'in other words we want to know what is the width of the longest item in the dropped list
    Friend Function GetLongestItem(ByVal qdd As TELTANORSystem.GUI.Controls.TELTANORComboBox) As Integer
        ' Widths are measured in pixels in the control's own font. CInt rounds the final Single to
        ' even at halves, so 99.5 becomes 100 and 100.5 also becomes 100.
        Using g As Graphics = qdd.CreateGraphics()
        Dim strInput As String
        Dim sz As SizeF
        Dim LongestWidth As Single

        'we can change the font by changing the font style, font size
        With qdd
            For i As Integer = 0 To .Items.Count - 1
                strInput = .Items(i).ToString
                sz = g.MeasureString(strInput, .Font)

                If sz.Width > LongestWidth Then LongestWidth = sz.Width
            Next
        End With

        Return CInt(LongestWidth)
        End Using
    End Function

    'gets the dropped-down combo control items with the longest width (in pixels)
    'in other words we want to know what is the width of the longest item in the dropped list
    Friend Function GetLongestItem(ByVal cbo As ComboBox) As Integer
        Using g As Graphics = cbo.CreateGraphics()
        Dim strInput As String
        Dim sz As SizeF
        Dim LongestWidth As Single

        'we can change the font by changing the font style, font size
        With cbo
            For i As Integer = 0 To .Items.Count - 1
                strInput = .Items(i).ToString
                sz = g.MeasureString(strInput, .Font)

                If sz.Width > LongestWidth Then LongestWidth = sz.Width
            Next
        End With

        Return CInt(LongestWidth)
        End Using
    End Function

    'gets the dropped-down combo control items with the longest width (in pixels)
    'in other words we want to know what is the width of the longest item in the dropped list
    'if we have a datatableand datacolumnName, then we can get the longest string (text) in the specified Column
    'so this method actually computes the width of the longest string from a dataset
    Friend Function GetLongestItem(ByVal qdd As TELTANORSystem.GUI.Controls.TELTANORComboBox, _
        ByVal tbl As DataTable, _
        Optional ByVal ColumnName As String = "", _
        Optional ByVal ColumnIndex As Integer = 0) As Integer

        Dim LongestWidth As Single

        Try
            ' A named column overrides ColumnIndex. An unknown name or a missing table returns 0.
            If ColumnName <> "" Then
                If tbl Is Nothing Then Return 0
                If tbl.Columns.Contains(ColumnName) = False Then Return 0

                'see if we already have the column name
                ColumnIndex = tbl.Columns(ColumnName).Ordinal

            End If

            Using g As Graphics = qdd.CreateGraphics()
            Dim sz As SizeF
            Dim itemText As String
            'we can change the font by changing the font style, font size
            'loop thru the table values and produce its length and store max only
            With qdd
                ' Without a column name a Nothing table throws here and the Catch returns 0.
                ' DBNull cells are not Nothing and measure as empty text.
                For i As Integer = 0 To tbl.Rows.Count - 1
                    If tbl.Rows(i).Item(ColumnIndex) IsNot Nothing Then
                        itemText = tbl.Rows(i).Item(ColumnIndex).ToString
                        sz = g.MeasureString(itemText, .Font)

                        If sz.Width > LongestWidth Then LongestWidth = sz.Width
                    End If
                Next
            End With
            End Using

        Catch ex As Exception
            Return 0
        End Try

        Return CInt(LongestWidth)
    End Function

    Public Sub AutoSizeTextBox(ByVal tb As TextBox)

        Try
            If tb Is Nothing Then Exit Sub

            Dim nLength As Integer = 0
            Dim strCompute As String = Nothing
            Dim nWidth As Integer = 0
            Dim ch As Char = "W"c

            With tb
                ' The width is sized for the worst case of MaxLength copies of "W", a wide glyph.
                ' With the default MaxLength of 32767 the box becomes very wide. Borders and inner
                ' margins are not added.
                nLength = .MaxLength
                strCompute = New String(ch, nLength)
                Using g As Graphics = .CreateGraphics()
                    nWidth = CInt(Math.Ceiling(g.MeasureString(strCompute, .Font).Width))
                End Using
                .Width = nWidth
            End With
        Catch ex As Exception

        End Try


    End Sub


    Public Sub AutoSizeTextBox(ByVal tb As TELTANORSystem.GUI.Controls.TELTANORTextBox)

        Try
            If tb Is Nothing Then Exit Sub

            Dim nLength As Integer = 0
            Dim strCompute As String = Nothing
            Dim nWidth As Integer = 0
            Dim ch As Char = "W"c

            With tb
                Select Case .ContentSpec
                    Case TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.APPLICANTID, _
                    TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.INTEGER, _
                    TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NUMERIC
                        ' Numeric content specs measure with "0", which is narrower than "W", so
                        ' those boxes come out smaller for the same MaxLength.
                        ch = "0"c
                End Select

                nLength = .MaxLength
                strCompute = New String(ch, nLength)
                Using g As Graphics = .CreateGraphics()
                    nWidth = CInt(Math.Ceiling(g.MeasureString(strCompute, .Font).Width))
                End Using
                .Width = nWidth
            End With
        Catch ex As Exception

        End Try


    End Sub


    'changes the width of all the textboxes on a form to fit the Length specification
    Public Sub AutoSizeTextBoxesInForm(ByVal frm As Form)

        Try
            If frm Is Nothing Then Exit Sub
            Dim allCtls As ArrayList = getAllControlsOnForm(frm)
            If allCtls Is Nothing Then Exit Sub

            Dim qkb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Nothing
            Dim kb As TextBox = Nothing


            For Each ctrl As Control In allCtls
                ' GetType Is compares exact types, so controls derived from TELTANORTextBox or
                ' TextBox are skipped.
                If ctrl.GetType Is GetType(TELTANORTextBox) Then
                    qkb = CType(ctrl, TELTANORTextBox)
                    AutoSizeTextBox(qkb)
                ElseIf ctrl.GetType Is GetType(TextBox) Then
                    kb = CType(ctrl, TextBox)
                    AutoSizeTextBox(kb)
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

    ' stores the custom source for a text box
    ' theTextBox - text box for which the string needs to be added
    ' theString - string to be added to the custom source
    Public Sub AddStringToCustomSourceDicForTextBoxes(ByVal theTextBox As TELTANORSystem.GUI.Controls.TELTANORTextBox, _
        ByVal theString As String)
        'validate the input parameters
        Try
            If String.IsNullOrEmpty(theString) OrElse theTextBox Is Nothing Then Exit Sub
            ' if the text box exists then add the new string to the existing custom source
            ' else add a new entry in the dicitonary
            Dim textBoxCustomSource As AutoCompleteStringCollection = Nothing

            With CustomSourceDicForTextBoxes
                ' The first string for a box also switches it to SuggestAppend with a custom
                ' source. Later calls only append.
                If .ContainsKey(theTextBox) = False Then
                    textBoxCustomSource = New AutoCompleteStringCollection()

                    textBoxCustomSource.Add(theString)

                    theTextBox.AutoCompleteCustomSource = textBoxCustomSource
                    theTextBox.AutoCompleteMode = Windows.Forms.AutoCompleteMode.SuggestAppend
                    theTextBox.AutoCompleteSource = Windows.Forms.AutoCompleteSource.CustomSource
                    .Add(theTextBox, textBoxCustomSource)
                Else
                    textBoxCustomSource = theTextBox.AutoCompleteCustomSource
                    ' Later additions go to the collection the box holds now, not the dictionary
                    ' entry. IndexOf is case-sensitive, so "Smith" and "smith" are both kept.
                    If textBoxCustomSource.IndexOf(theString) >= 0 Then Exit Sub 'if the string already exists, don't add it again
                    textBoxCustomSource.Add(theString)
                End If

            End With
        Catch ex As Exception

        End Try

    End Sub

    ' stores the custom source for a text box
    ' theTextBox - text box for which the string needs to be added
    ' theString - string to be added to the custom source
    Public Sub AddStringToCustomSourceDicForTextBoxes(ByVal theTextBox As TextBox, _
        ByVal theString As String)
        'validate the input parameters
        Try
            If String.IsNullOrEmpty(theString) OrElse theTextBox Is Nothing Then Exit Sub
            ' if the text box exists then add the new string to the existing custom source
            ' else add a new entry in the dicitonary
            Dim textBoxCustomSource As AutoCompleteStringCollection = Nothing

            With CustomSourceDicForTextBoxes
                ' Same rules as the TELTANORTextBox overload: first string sets up autocomplete,
                ' later strings append once each.
                If .ContainsKey(theTextBox) = False Then
                    textBoxCustomSource = New AutoCompleteStringCollection()

                    textBoxCustomSource.Add(theString)

                    theTextBox.AutoCompleteCustomSource = textBoxCustomSource
                    theTextBox.AutoCompleteMode = Windows.Forms.AutoCompleteMode.SuggestAppend
                    theTextBox.AutoCompleteSource = Windows.Forms.AutoCompleteSource.CustomSource
                    .Add(theTextBox, textBoxCustomSource)
                Else
                    textBoxCustomSource = theTextBox.AutoCompleteCustomSource
                    If textBoxCustomSource.IndexOf(theString) >= 0 Then Exit Sub 'if the string already exists, don't add it again
                    textBoxCustomSource.Add(theString)
                End If

            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' True for every ServerDataType other than "MPE" after trimming, including an empty one. A
    ''' Nothing value throws.
    ''' </summary>
    Public Function IsQDBI() As Boolean
        'all internally developed database are denoted as "MPE" and have SQL as back-end
        Return EntryPoint._MySocketProxy.ServerDataType.Trim <> "MPE"
    End Function

    ''' <summary>
    ''' The two checks are exact complements, so exactly one of them is always true.
    ''' </summary>
    Public Function IsMPE() As Boolean
        Return Not IsQDBI()
    End Function

    'displays a message denoting that the functionality is under development
    Public Sub ShowUnderDevelopmentMsgBox()
        Try
            MsgBox("This feature is under development", MsgBoxStyle.Information, "Under construction")
        Catch ex As Exception

        End Try

    End Sub

    'gets all the nodes in a TreeView
    Public Function GetAllNodesOfTreeView(ByVal TV As TreeView) As TreeNode()

        'it recurses every child node so we don't need to pass a child node to this method

        Dim lstNodes As New ArrayList

        'this loop adds all the nodes
        For Each nd As TreeNode In TV.Nodes
            ' Each root precedes the nodes returned for it by getAllSubNodesOfTreeView. An empty
            ' tree returns an empty array, and a Nothing TV throws.
            lstNodes.Add(nd)
            lstNodes.AddRange(getAllSubNodesOfTreeView(nd, True))
        Next

        ' ToArray with a type builds a real TreeNode() array, so TryCast does not yield Nothing.
        Return TryCast(lstNodes.ToArray(GetType(TreeNode)), TreeNode())
    End Function

#End Region

End Module
