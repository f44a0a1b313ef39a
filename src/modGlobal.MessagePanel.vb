Imports System.Reflection
Imports System.Text
Imports TELTANORSystem.DataEvaluation
Imports TELTANORSystem.QSSNETControls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetShared
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports System.Windows.Forms
Imports System.Drawing
Imports TELTANORSystem.ConstantsAndStructures


Partial Module modGlobal


    '************************************************************************************************
    ' Function Name: PaintMessagePanel
    '
    ' Purpose: Draws information about the given Employee to the given status strip label. This
    '           routine should only be called for employees whose termination date is defined
    '           OR employees whose status is being used as a placeholder.
    '
    ' Parameters: tsl - A reference to the ToolStripLabel control that you wish to paint to.
    '
    '               NOTE: When calling this you need to supply a reference to the panel by EXPLICITLY
    '                       declaring this parameter byRef!  Working with strips and panels
    '                       will not work properly if this is not done.
    '
    ' Source: IA for PTA
    '
    ' Revision History:   Originally Created: 5/11/12
    '************************************************************************************************

    Public Sub PaintMessagePanel(sender As Object, e As PaintEventArgs, emp As Employee, hatchColor As Color, _
                                 mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE, _
                                 ByRef tsl As System.Windows.Forms.ToolStripStatusLabel)
        ' With no employee or no target there is nothing to paint, and the previous contents are
        ' left as they are.
        If emp Is Nothing OrElse tsl Is Nothing Then
            Exit Sub
        End If

        ' Any exception ends painting silently. Whatever was already drawn stays on the label.
        Dim hatchBrush As SolidBrush = Nothing
        Dim textBrush As SolidBrush = Nothing
        Try

            'Deal with hatch colors return a new brush
            hatchBrush = New SolidBrush(hatchColor)

            'Get the appropriate foreColor for the hatchColor that we have
            Dim foreColor As Color = EmployeeLoader.GetForeColorForHatchColor(hatchColor)

            'Get a brush for the useable text.
            textBrush = New SolidBrush(foreColor)

            'Get a Graphics object from the Event Argument
            Dim gr As Graphics = e.Graphics

            Dim rcBound As Rectangle        'this is the area to clip around

            'First we need to find out how much space this will take in the Panel ToolStripStatusLabel.
            Dim normTextString As String

            Dim strNT As New System.Text.StringBuilder

            With strNT
                'Check for indentation level greater than 1
                If SettingsEmployeePanelInfoIndentationSettings.EffectiveIndentationLevel > 1 Then

                    'Get one tab's width for the indentation.
                    Dim oneTabWidthString As String = String.Empty
                    Try
                        Dim oneTabSizeF As SizeF = gr.MeasureString(Constants.vbTab, tsl.Font)
                        Dim tabWidth As Single = oneTabSizeF.Width
                        Dim oneSpaceSizeF As SizeF = gr.MeasureString(Space(1), tsl.Font)
                        Dim spaceWidth As Single = oneSpaceSizeF.Width

                        ' One indent unit is half a tab, expressed in spaces. For example, a 40 px
                        ' tab and an 5 px space give 8, then 4 spaces. CInt rounds to even at .5.
                        ' If the measurement throws, the string stays empty and no indentation is
                        ' added.
                        Dim numOfSpaces As Integer = CInt(CInt(tabWidth / spaceWidth) / 2)
                        If numOfSpaces > 0 Then
                            oneTabWidthString = Space(numOfSpaces)
                        End If
                    Catch ex As Exception
                    End Try

                    'Indent as necessary
                    Dim indentFactor As Integer = SettingsEmployeePanelInfoIndentationSettings.EffectiveIndentationLevel - 1
                    For idx As Integer = 1 To indentFactor
                        .Append(oneTabWidthString)
                    Next
                End If
                .Append(Employee.getDisplayedName(emp))
            End With


            normTextString = strNT.ToString


            Dim xPos As Single

            Dim termString As String = Nothing
            Dim termBlinkString As String = String.Empty
            Dim termDisplayString As String = String.Empty

            'Let's determine if we are an applicant 
            Dim applicantChk As Boolean = emp.IsApplicant


            'get the SEID string
            Dim seidString As String = Nothing
            seidString = Employee.GetSEIDStringForEmployee(emp, False)

            'Get the termination string if we are not in edit mode

            If mode <> TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EditMode Then

                termString = Employee.GetTerminationString(emp)
                If Not String.IsNullOrEmpty(termString) Then
                    ' The hidden phase draws spaces of the same length rather than nothing. Key
                    ' comments are placed using the width of termString (szxT) in both phases, so
                    ' they do not jump sideways while blinking.
                    termBlinkString = Space(termString.Length)
                End If
            Else
                termString = Nothing
                termBlinkString = String.Empty
            End If

            Dim keyCmts As String = Nothing
            If Not emp.KeyCommentsString Is Nothing Then
                keyCmts = Trim(emp.KeyCommentsString)
            End If

            If Employee.IsExtRefDefined(emp) Then
                If emp.IsApplicant Then
                    ' The CLng round trip rewrites the values on emp itself, so later users see
                    ' them too; for example, "000123" is stored back as "123". A non-numeric value
                    ' throws here, and the outer Catch ends painting before anything is drawn.
                    emp.ExternalRefNumber = CLng(emp.ExternalRefNumber).ToString
                    emp.ApplicantID = CLng(emp.ApplicantID).ToString
                Else
                    emp.ExternalRefNumber = CLng(emp.ExternalRefNumber).ToString
                End If

            End If

            'Get a string with district and Fname | ExtRef
            strNT = New System.Text.StringBuilder

            With strNT
                'put in the district if it is necessary
                If emp.District <> TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo Then
                    .Append(emp.District)
                    .Append("/")
                End If


                ' Element 0 is appended whenever it is not Nothing. Element 1 is appended only
                ' while the main form shows its external reference caption.
                Dim sArray As String() = EnforceUserSecForDisplayPanel(Employee.ToStructure(emp))
                If Not sArray Is Nothing Then

                    'Add the name ALWAYS
                    If sArray(0) IsNot Nothing Then
                        .Append(sArray(0))
                    End If

                End If

                'Add the ExtRef only if it is showing in the app
                If _mainForm.lblExtRefCaption.Visible Then
                    .Append(Space(1))
                    .Append(sArray(1))
                End If


                If Not String.IsNullOrEmpty(seidString) Then
                    .Append(Space(1))
                    .Append(seidString)
                End If
            End With

            Dim formattedString As String = strNT.ToString

            ' ContentRectangle excludes the item's padding; the Label overload fills
            ' ClientRectangle instead.
            rcBound = tsl.ContentRectangle
            gr.FillRectangle(hatchBrush, rcBound)

            'This is the overall size of this text.
            Dim szxNTF As SizeF = gr.MeasureString(normTextString, tsl.Font)
            Dim szxF As SizeF = gr.MeasureString(formattedString, tsl.Font)
            Dim szxT As SizeF = gr.MeasureString(termString, tsl.Font)

            'Deal with blinking if necessary
            'We use a StaticProperty Dictionary to ensure that different Tool
            ' Strip Labels don't push each other's 'isBlink' state out of phase

            Dim blinkSuppressed As Boolean
            Static isBlink As Boolean = True


            'Get the static dictionary
            Static dic_StripItIn_BlinkState As New Dictionary(Of System.Windows.Forms.ToolStripStatusLabel, Boolean)

            'Let's make sure that the strip does not make false blinks
            ' in case of formActivation (timer wasn't active before since form is deactive, but the last blink status if!
            blinkSuppressed = False

            ' Blink phase is kept per label so that several labels sharing one timer do not toggle
            ' each other out of phase. The first paint of a label stores True, so its termination
            ' text starts out visible. Each later paint flips that label's stored phase. The
            ' dictionary and isBlink are Static, so they live for the whole session and are shared
            ' by every call. An entry is removed when its label is disposed.
            With dic_StripItIn_BlinkState
                If .ContainsKey(tsl) Then
                    isBlink = .Item(tsl)
                    isBlink = Not isBlink
                    Try
                        Dim frm As Form = tsl.Owner.FindForm
                        Static frm_FirstForm As Form = Nothing

                        'Make sure to deactivate blink on inactive forms
                        If frm Is Nothing OrElse Not frm Is Form.ActiveForm Then
                            isBlink = True
                            blinkSuppressed = True
                        ElseIf Not frm_FirstForm Is frm Then
                            isBlink = False
                            frm_FirstForm = frm
                        End If
                    Catch ex As Exception

                    End Try

                    .Item(tsl) = isBlink
                Else
                    isBlink = True
                    .Add(tsl, isBlink)
                    AddHandler tsl.Disposed, Sub(s As Object, a As EventArgs) dic_StripItIn_BlinkState.Remove(DirectCast(s, System.Windows.Forms.ToolStripStatusLabel))
                End If
            End With


            'Get the Blink Rate here
            'NOTE  The following code only affects the Termination display if
            ' the termination day has passed; thus we do not fool with the
            ' EmployeeLoader.blinkTimer.Interval property to (de)synchronize it
            ' with the other timers.  NO, Blinking on non-active forms was depriving 
            ' Timers of their CPU time, it doesn't seem to for VB6
            If Not blinkSuppressed Then
                If isBlink Then
                    'Use a scaled blink interval.
                    EmployeeLoader.blinkTimer.Interval = CInt(7500 / SettingsTerminatedEmployeeBlinkSettings.BlinkInterval)
                Else
                    EmployeeLoader.blinkTimer.Interval = 500
                End If
            End If

            ' With WillBlink off, or with no termination text, the termination string is shown
            ' steadily whatever the blink phase is.
            If Not String.IsNullOrEmpty(termString) AndAlso SettingsTerminatedEmployeeBlinkSettings.WillBlink Then
                termDisplayString = CStr(IIf(isBlink, termString, termBlinkString))
            Else
                termDisplayString = termString
            End If

            'Finally, draw the text to the ToolStripLabel
            xPos = 5

            'Print text
            If applicantChk Then
                ' Applicants are marked by a bold italic name. The font is created on every paint.
                Using fontF As New Font(tsl.Font.Name, tsl.Font.Size, FontStyle.Bold Or FontStyle.Italic)
                    gr.DrawString(normTextString, fontF, textBrush, xPos, (rcBound.Height - szxNTF.Height) / 2)
                End Using
            Else
                gr.DrawString(normTextString, tsl.Font, textBrush, xPos, (rcBound.Height - szxNTF.Height) / 2)
            End If


            ' The segments are laid left to right with a 5 px margin and 5 px gaps. For example, a
            ' name 80 px wide puts the next segment at x = 90. If that segment is 120 px wide, the
            ' termination text starts at x = 215.
            xPos = xPos + szxNTF.Width + 5
            gr.DrawString(formattedString, tsl.Font, textBrush, xPos, (rcBound.Height - szxF.Height) / 2)

            xPos = xPos + szxF.Width + 5
            gr.DrawString(termDisplayString, tsl.Font, textBrush, xPos, (rcBound.Height - szxF.Height) / 2)

            xPos = xPos + szxT.Width + 5
            gr.DrawString(keyCmts, tsl.Font, textBrush, xPos, (rcBound.Height - szxF.Height) / 2)

        Catch ex As Exception

        Finally
            If textBrush IsNot Nothing Then textBrush.Dispose()
            If hatchBrush IsNot Nothing Then hatchBrush.Dispose()
        End Try

    End Sub

    'Overloaded variant for a label
    Public Sub PaintMessagePanel(sender As Object, e As PaintEventArgs, emp As Employee, hatchColor As Color, _
                                        mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE, _
                                        ByRef tsl As System.Windows.Forms.Label)
        If emp Is Nothing OrElse tsl Is Nothing Then
            Exit Sub
        End If


        'Deal with hatch colors return a new brush
        Dim hatchBrush As SolidBrush = Nothing
        hatchBrush = New SolidBrush(hatchColor)

        'Get the appropriate foreColor for the hatchColor that we have
        Dim foreColor As Color = EmployeeLoader.GetForeColorForHatchColor(hatchColor)

        'Get a brush for the useable text.
        Dim textBrush As New SolidBrush(foreColor)

        'Get a Graphics object from the Event Argument
        Dim gr As Graphics = e.Graphics

        Dim rcBound As Rectangle        'this is the area to clip around

        'First we need to find out how much space this will take in the Panel ToolStripStatusLabel.
        Dim normTextString As String

        Dim strNT As New System.Text.StringBuilder

        With strNT
            'Check for indentation level greater than 1
            If SettingsEmployeePanelInfoIndentationSettings.EffectiveIndentationLevel > 1 Then

                'Get one tab's width for the indentation.
                Dim oneTabWidthString As String = String.Empty
                Try
                    Dim oneTabSizeF As SizeF = gr.MeasureString(Constants.vbTab, tsl.Font)
                    Dim tabWidth As Single = oneTabSizeF.Width
                    Dim oneSpaceSizeF As SizeF = gr.MeasureString(Space(1), tsl.Font)
                    Dim spaceWidth As Single = oneSpaceSizeF.Width

                    Dim numOfSpaces As Integer = CInt(CInt(tabWidth / spaceWidth) / 2)
                    If numOfSpaces > 0 Then
                        oneTabWidthString = Space(numOfSpaces)
                    End If
                Catch ex As Exception
                End Try

                'Indent as necessary
                Dim indentFactor As Integer = SettingsEmployeePanelInfoIndentationSettings.EffectiveIndentationLevel - 1
                For idx As Integer = 1 To indentFactor
                    .Append(oneTabWidthString)
                Next
            End If
            .Append(Employee.getDisplayedName(emp))
        End With


        normTextString = strNT.ToString


        Dim xPos As Single

        Dim termString As String = Nothing

        'get the SEID string
        Dim seidString As String = Nothing
        seidString = Employee.GetSEIDStringForEmployee(emp, False)

        'Get the termination string
        'We have to see if we are in edit mode and use a different method

        If mode <> TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EditMode Then

            termString = Employee.GetTerminationString(emp)

        Else
            termString = Nothing
        End If

        Dim keyCmts As String = Nothing
        If Not emp.KeyCommentsString Is Nothing Then
            keyCmts = Trim(emp.KeyCommentsString)
        End If

        If Employee.IsExtRefDefined(emp) Then
            ' As above, this writes the normalised reference back into emp. This overload has no
            ' Try, so a non-numeric value throws to the caller.
            emp.ExternalRefNumber = CLng(emp.ExternalRefNumber).ToString
        End If

        'Get a string with district and Fname | ExtRef
        strNT = New System.Text.StringBuilder

        With strNT
            'put in the district if it is necessary
            If emp.District <> TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo Then
                .Append(emp.District)
                .Append("/")
            End If


            Dim sArray As String() = EnforceUserSecForDisplayPanel(Employee.ToStructure(emp))
            If Not sArray Is Nothing Then

                'Add the name ALWAYS
                If sArray(0) IsNot Nothing Then
                    .Append(sArray(0))
                End If

            End If

            'Add the ExtRef only if it is showing in the app
            If _mainForm.lblExtRefCaption.Visible Then
                .Append(Space(1))
                .Append(sArray(1))
            End If


            If Not String.IsNullOrEmpty(seidString) Then
                .Append(Space(1))
                .Append(seidString)
            End If
        End With

        Dim formattedString As String = strNT.ToString

        rcBound = tsl.ClientRectangle
        gr.FillRectangle(hatchBrush, rcBound)

        'This is the overall size of this text.
        Dim szxNTF As SizeF = gr.MeasureString(normTextString, tsl.Font)
        Dim szxF As SizeF = gr.MeasureString(formattedString, tsl.Font)
        Dim szxT As SizeF = gr.MeasureString(termString, tsl.Font)

        'Finally, draw the text to the ToolStripLabel
        xPos = 5

        'Print text
        If emp.IsApplicant Then
            Using fontF As New Font(tsl.Font.Name, tsl.Font.Size, FontStyle.Bold Or FontStyle.Italic)
                gr.DrawString(normTextString, fontF, textBrush, xPos, (rcBound.Height - szxNTF.Height) / 2)
            End Using
        Else
            gr.DrawString(normTextString, tsl.Font, textBrush, xPos, (rcBound.Height - szxNTF.Height) / 2)
        End If

        xPos = xPos + szxNTF.Width + 5

        gr.DrawString(formattedString, tsl.Font, textBrush, xPos, (rcBound.Height - szxF.Height) / 2)
        xPos = xPos + szxF.Width + 5

        gr.DrawString(termString, tsl.Font, textBrush, xPos, (rcBound.Height - szxF.Height) / 2)
        xPos = xPos + szxT.Width + 5

        gr.DrawString(keyCmts, tsl.Font, textBrush, xPos, (rcBound.Height - szxF.Height) / 2)

        textBrush.Dispose()
        hatchBrush.Dispose()

    End Sub

    Public Sub UpdateFormCaption(ByVal sender As Object, ByVal e As EventArgs, emp As Employee, callingNode As LinkNode)
        Try
            If emp Is Nothing Then
                Exit Sub
            End If

            ' Without a calling node no caption is set, not even for a new employee.
            If callingNode Is Nothing Then
                Exit Sub
            End If


            'Make sure we have a form
            Dim formWithTitle As Form = TryCast(sender, Form)
            If formWithTitle Is Nothing Then Exit Sub


            Dim bigHdr As String = Nothing
            ' Forms that do not implement IDataForm pass a Nothing header.
            If TypeOf formWithTitle Is IDataForm Then
                bigHdr = DirectCast(formWithTitle, IDataForm).Header
            End If

            'Now set up the district qualifier
            Dim tempDistrict As New DISTRICT(Nothing)
            ' The caption starts as the user's own district, so a new employee (District Nothing)
            ' still shows a district.
            Dim districtCaption As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo 'Need to prefill this with *SOMETHING*
            Dim fullNameString As String = Employee.getDisplayedName(emp)
            ' An employee with no district is treated as a new record and titled "Add New
            ' Employee".
            If Not emp.District Is Nothing Then

                'Get the District Caption component (District Code)
                districtCaption = emp.District

                'Get the District Caption component (districtName)
                If _DistrictsDictionary.ContainsKey(districtCaption) Then
                    ' A district missing from the dictionary leaves tempDistrict with a Nothing
                    ' name, so the caption is just the code.
                    tempDistrict = CType(_DistrictsDictionary(districtCaption), DISTRICT)
                End If


                ' For example, code "12" with name "North" gives "12 - North".
                If Not tempDistrict.Name Is Nothing Then
                    districtCaption &= " - " & tempDistrict.Name
                End If

                'Set the form caption
                Dim callNodeTitleBarDesc As String = Trim(callingNode.TitleBarDescription)

                ' A blank title bar description on the calling node falls back to the form's own
                ' header.
                If String.IsNullOrEmpty(callNodeTitleBarDesc) Then
                    ' Minimized forms get a short "<header> for <name>" title without the
                    ' district.
                    If formWithTitle.WindowState <> FormWindowState.Minimized Then
                        CoreRoutines.SetupFormCaption(formWithTitle, bigHdr,
                                                  districtCaption, "TELTANOR/OASIS")
                    Else
                        Dim tString As String = bigHdr & " for " & fullNameString
                        formWithTitle.Text = tString
                    End If
                Else
                    If formWithTitle.WindowState <> FormWindowState.Minimized Then
                        CoreRoutines.SetupFormCaption(formWithTitle, callNodeTitleBarDesc,
                                                  districtCaption, "TELTANOR/OASIS")
                    Else
                        Dim tString As String = callNodeTitleBarDesc & " for " & fullNameString
                        formWithTitle.Text = tString
                    End If
                End If
            Else
                'Get the District Caption component (districtName)
                If _DistrictsDictionary.ContainsKey(districtCaption) Then
                    tempDistrict = CType(_DistrictsDictionary(districtCaption), DISTRICT)
                End If

                If Not tempDistrict.Name Is Nothing Then
                    districtCaption &= " - " & tempDistrict.Name

                End If

                CoreRoutines.SetupFormCaption(formWithTitle, "Add New Employee",
                                                  districtCaption, "TELTANOR/OASIS")

            End If


        Catch ex As Exception

        End Try

    End Sub

    Public Sub UpdateFormCaptionNoEmp(ByVal sender As Object, ByVal e As EventArgs, emp As Employee, callingNode As LinkNode)
        Try

            'We don't need to require a linknode to name this one as its
            'text is set in the ctrlModeBar, which we set up here for the ActiveDistrict.

            'Make sure we have a form
            Dim formWithTitle As Form = TryCast(sender, Form)
            If formWithTitle Is Nothing Then Exit Sub


            Dim bigHdr As String = Nothing
            If TypeOf formWithTitle Is IDataForm Then
                bigHdr = DirectCast(formWithTitle, IDataForm).Header
            End If

            'Now set up the district qualifier
            Dim tempDistrict As New DISTRICT(Nothing)
            ' With no district selected, SelectedItem is Nothing and ToString throws. The Catch
            ' then leaves the caption unchanged.
            Dim districtCaption As String = _mainForm.cboDistricts.SelectedItem.ToString 'Need to prefill this with *SOMETHING*

            'Get the District Caption component (districtName)
            If _DistrictsDictionary.ContainsKey(districtCaption) Then
                tempDistrict = CType(_DistrictsDictionary(districtCaption), DISTRICT)
            End If

            If Not tempDistrict.Name Is Nothing Then
                districtCaption &= " - " & tempDistrict.Name

            End If

            CoreRoutines.SetupFormCaption(formWithTitle, bigHdr,
                                          districtCaption, "TELTANOR/OASIS")


        Catch ex As Exception

        End Try

    End Sub
End Module
