''' <summary>
''' A user control for choosing a time of day from three combo boxes: hour 1 to 12, minute 00 to 59,
''' and AM/PM, each headed by a blank row. The constructor builds a two-column string DataTable for
''' each box and binds it. While that binding runs, _LoadingForm is set so that selection changes do
''' not raise EventFieldChanged. FullTime converts between the 12-hour selections and an
''' eight-character string whose first four characters hold the 24-hour hour and the minutes.
''' IsValidTime gates the FullTime getter, and Hour, Minutes and AMPM read or write the raw bound
''' values.
''' </summary>
Public Class uctlTime

    ''' <summary>
    ''' True only while LoadComboBoxes is binding data, so the SelectedIndexChanged handlers stay
    ''' silent during setup. Assignments made at any other time, including by the property setters,
    ''' raise EventFieldChanged.
    ''' </summary>
    Private _LoadingForm As Boolean = False
    Private _HourDataSet As DataTable = New DataTable("HourDataSet")
    Private _MinDataSet As DataTable = New DataTable("MinDataSet")
    Private _AMPMDataSet As DataTable = New DataTable("AMPMDataSet")


#Region "Events"
    ''' <summary>
    ''' The sender passed on is the combo box whose selection changed, not this control.
    ''' </summary>
    Public Event EventFieldChanged(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region " New "

    ''' <summary>
    ''' LoadComboBoxes must follow InitializeComponent because the combo boxes it binds are created
    ''' there.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DoubleBuffered = True

        'Load the combo boxes
        LoadComboBoxes()

    End Sub

#End Region

#Region " User Control Form Events"
    Private Sub uctlTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try 'Crashes if Result is 0 rows
            ' Selects the blank row when the control is shown with nothing selected. _LoadingForm
            ' is False here, so a selection change raises EventFieldChanged.
            If Me.cboHour.SelectedIndex < 0 Then Me.cboHour.SelectedValue = " "
        Catch ex As Exception
        End Try

        Try 'Crashes if Result is 0 rows
            ' Same blank-row fallback as for the hour box, with the same exception swallowing.
            If Me.cboMin.SelectedIndex < 0 Then Me.cboMin.SelectedValue = " "
        Catch ex As Exception
        End Try

        Try 'Crashes if Result is 0 rows
            If Me.cboAMPM.SelectedIndex < 0 Then Me.cboAMPM.SelectedValue = " "
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Control Level Events"

    Private Sub cboHour_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHour.SelectedIndexChanged
        ' Each of the three handlers forwards its own sender and event args unchanged.
        If _LoadingForm = False Then RaiseEvent EventFieldChanged(sender, e)
    End Sub

    Private Sub cboMin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMin.SelectedIndexChanged
        If _LoadingForm = False Then RaiseEvent EventFieldChanged(sender, e)
    End Sub

    Private Sub cboAMPM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAMPM.SelectedIndexChanged
        If _LoadingForm = False Then RaiseEvent EventFieldChanged(sender, e)
    End Sub


#End Region

#Region " Functions "

    Public ReadOnly Property IsValidTime() As Boolean
        Get
            Dim bRetval As Boolean = False

            Try
                ' Uses And rather than AndAlso, so all three SelectedValue.ToString calls run. If
                ' any box has no selection, SelectedValue is Nothing, and the resulting exception
                ' leaves the result False. The blank row's value " " trims to "", so it also
                ' counts as invalid.
                If Me.cboHour.SelectedValue.ToString.Trim <> "" And Me.cboMin.SelectedValue.ToString.Trim <> "" And Me.cboAMPM.SelectedValue.ToString.Trim <> "" Then
                    bRetval = True
                End If
            Catch ex As Exception
                'Doesnt matter
            End Try

            Return bRetval

        End Get

    End Property

    ''' <summary>
    ''' Returns "" unless IsValidTime holds. Otherwise it returns eight characters: 24-hour hour,
    ''' then minutes, then "0000". For example, 3 PM with minute "45" gives "15450000".
    ''' </summary>
    Public Property FullTime() As String
        Get
            'This is in HHNNTT format
            Dim sRetval, sHH, sTT As String
            If Me.IsValidTime = False Then
                sRetval = ""
            Else
                'THis pads the empty hh
                sRetval = "00000000"

                ' Mid replaces characters 3 and 4 in place; minute values are already two digits
                ' because LoadComboBoxes pads them. The hour is written into characters 1 and 2
                ' after the AM/PM branch chooses it.
                Mid(sRetval, 3, 2) = Me.cboMin.SelectedValue.ToString
                sHH = Me.cboHour.SelectedValue.ToString
                sTT = Me.cboAMPM.SelectedValue.ToString
                ' AM maps 12 to "00" and 1 to 11 to "01" to "11"; PM maps 12 to "12" and 1 to 11
                ' to 13 to 23. The cases match the unpadded hour values "1" to "12" that
                ' LoadComboBoxes stores.
                If sTT = "AM" Then
                    Select Case sHH
                        Case "12"
                            Mid(sRetval, 1, 2) = "00"
                        Case "1"
                            Mid(sRetval, 1, 2) = "01"
                        Case "2"
                            Mid(sRetval, 1, 2) = "02"
                        Case "3"
                            Mid(sRetval, 1, 2) = "03"
                        Case "4"
                            Mid(sRetval, 1, 2) = "04"
                        Case "5"
                            Mid(sRetval, 1, 2) = "05"
                        Case "6"
                            Mid(sRetval, 1, 2) = "06"
                        Case "7"
                            Mid(sRetval, 1, 2) = "07"
                        Case "8"
                            Mid(sRetval, 1, 2) = "08"
                        Case "9"
                            Mid(sRetval, 1, 2) = "09"
                        Case "10"
                            Mid(sRetval, 1, 2) = "10"
                        Case "11"
                            Mid(sRetval, 1, 2) = "11"
                    End Select
                ElseIf sTT = "PM" Then
                    Select Case sHH
                        Case "12"
                            Mid(sRetval, 1, 2) = "12"
                        Case "1"
                            Mid(sRetval, 1, 2) = "13"
                        Case "2"
                            Mid(sRetval, 1, 2) = "14"
                        Case "3"
                            Mid(sRetval, 1, 2) = "15"
                        Case "4"
                            Mid(sRetval, 1, 2) = "16"
                        Case "5"
                            Mid(sRetval, 1, 2) = "17"
                        Case "6"
                            Mid(sRetval, 1, 2) = "18"
                        Case "7"
                            Mid(sRetval, 1, 2) = "19"
                        Case "8"
                            Mid(sRetval, 1, 2) = "20"
                        Case "9"
                            Mid(sRetval, 1, 2) = "21"
                        Case "10"
                            Mid(sRetval, 1, 2) = "22"
                        Case "11"
                            Mid(sRetval, 1, 2) = "23"
                    End Select

                End If

            End If

            Return sRetval

        End Get
        Set(ByVal Value As String)
            Try
                Dim sHH, sMM As String

                ' The hour and minutes are read from the first four characters after left-padding
                ' to eight. A value shorter than eight characters therefore gets zeros there:
                ' "1430" becomes "00001430", which reads as hour "00" and minutes "00". A Nothing
                ' value throws here, and the Catch leaves all boxes unchanged.
                Value = Value.PadLeft(8, "0")

                sHH = Mid(Value, 1, 2)
                sMM = Mid(Value, 3, 2)


                ' Minutes are assigned before the hour. Each assignment can raise
                ' EventFieldChanged, so a handler may observe a partly updated time.
                Me.cboMin.SelectedValue = sMM 'Minutes
                ' Only "00" to "23" match. Any other hour leaves the hour and AM/PM boxes as they
                ' were, even though the minutes were already set. For example, "17050000" selects
                ' 5, PM and minute "05".
                Select Case sHH
                    Case "00" 'Midnight
                        Me.cboHour.SelectedValue = "12"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "01"
                        Me.cboHour.SelectedValue = "1"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "02"
                        Me.cboHour.SelectedValue = "2"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "03"
                        Me.cboHour.SelectedValue = "3"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "04"
                        Me.cboHour.SelectedValue = "4"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "05"
                        Me.cboHour.SelectedValue = "5"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "06"
                        Me.cboHour.SelectedValue = "6"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "07"
                        Me.cboHour.SelectedValue = "7"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "08"
                        Me.cboHour.SelectedValue = "8"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "09"
                        Me.cboHour.SelectedValue = "9"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "10"
                        Me.cboHour.SelectedValue = "10"
                        Me.cboAMPM.SelectedValue = "AM"
                    Case "11"
                        Me.cboHour.SelectedValue = "11"
                        Me.cboAMPM.SelectedValue = "AM"

                    Case "12"
                        Me.cboHour.SelectedValue = "12"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "13"
                        Me.cboHour.SelectedValue = "1"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "14"
                        Me.cboHour.SelectedValue = "2"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "15"
                        Me.cboHour.SelectedValue = "3"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "16"
                        Me.cboHour.SelectedValue = "4"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "17"
                        Me.cboHour.SelectedValue = "5"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "18"
                        Me.cboHour.SelectedValue = "6"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "19"
                        Me.cboHour.SelectedValue = "7"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "20"
                        Me.cboHour.SelectedValue = "8"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "21"
                        Me.cboHour.SelectedValue = "9"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "22"
                        Me.cboHour.SelectedValue = "10"
                        Me.cboAMPM.SelectedValue = "PM"
                    Case "23"
                        Me.cboHour.SelectedValue = "11"
                        Me.cboAMPM.SelectedValue = "PM"

                End Select
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the raw bound value, which is " " for the blank row and "" only when
    ''' nothing is selected. The setter must match a Value entry exactly, such as "5", not "05".
    ''' </summary>
    Public Property Hour() As String
        Get
            Try
                Return Me.cboHour.SelectedValue.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.cboHour.SelectedValue = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Minute values are two-digit strings, so setting "5" does not match the row "05".
    ''' </summary>
    Public Property Minutes() As String
        Get
            Try
                Return Me.cboMin.SelectedValue.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.cboMin.SelectedValue = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Valid bound values are " ", "AM" and "PM", compared exactly as stored.
    ''' </summary>
    Public Property AMPM() As String
        Get
            Try
                Return Me.cboAMPM.SelectedValue.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.cboAMPM.SelectedValue = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Runs once, from the constructor. Clear removes rows but not columns, and the columns are
    ''' added on every call. The return value is always "".
    ''' </summary>
    Private Function LoadComboBoxes() As String

        _LoadingForm = True

        Dim oDataRow As DataRow

        ' Each table gets a Value column bound as ValueMember and a Description column bound as
        ' DisplayMember. Both columns hold the same text in every row.
        _HourDataSet.Clear()
        _HourDataSet.Columns.Add("Value", System.Type.GetType("System.String"))
        _HourDataSet.Columns.Add("Description", System.Type.GetType("System.String"))

        ' The leading blank row with value " " lets the box show no choice. IsValidTime treats it
        ' as empty after trimming, and the Load handler selects it when nothing else is selected.
        oDataRow = _HourDataSet.NewRow
        oDataRow("Value") = " "
        oDataRow("Description") = " "
        _HourDataSet.Rows.Add(oDataRow)

        For iX As Integer = 1 To 12
            oDataRow = _HourDataSet.NewRow
            ' Hours are stored without padding ("1" to "12") because the Select Case strings in
            ' FullTime expect that form.
            oDataRow("Value") = iX.ToString
            oDataRow("Description") = iX.ToString
            _HourDataSet.Rows.Add(oDataRow)
        Next iX
        Me.cboHour.DataSource = _HourDataSet
        Me.cboHour.DisplayMember = "Description"
        Me.cboHour.ValueMember = "Value"

        _MinDataSet.Clear()
        _MinDataSet.Columns.Add("Value", System.Type.GetType("System.String"))
        _MinDataSet.Columns.Add("Description", System.Type.GetType("System.String"))

        oDataRow = _MinDataSet.NewRow
        oDataRow("Value") = " "
        oDataRow("Description") = " "
        _MinDataSet.Rows.Add(oDataRow)

        For iX As Integer = 0 To 59
            oDataRow = _MinDataSet.NewRow
            ' Minutes are zero-padded to two characters ("00" to "59"), so FullTime can copy them
            ' straight into characters 3 and 4.
            oDataRow("Value") = iX.ToString.PadLeft(2, "0")
            oDataRow("Description") = iX.ToString.PadLeft(2, "0")
            _MinDataSet.Rows.Add(oDataRow)
        Next iX

        Me.cboMin.DataSource = _MinDataSet
        Me.cboMin.DisplayMember = "Description"
        Me.cboMin.ValueMember = "Value"

        _AMPMDataSet.Clear()
        _AMPMDataSet.Columns.Add("Value", System.Type.GetType("System.String"))
        _AMPMDataSet.Columns.Add("Description", System.Type.GetType("System.String"))

        oDataRow = _AMPMDataSet.NewRow
        oDataRow("Value") = " "
        oDataRow("Description") = " "
        _AMPMDataSet.Rows.Add(oDataRow)

        oDataRow = _AMPMDataSet.NewRow
        oDataRow("Value") = "AM"
        oDataRow("Description") = "AM"
        _AMPMDataSet.Rows.Add(oDataRow)

        oDataRow = _AMPMDataSet.NewRow
        oDataRow("Value") = "PM"
        oDataRow("Description") = "PM"
        _AMPMDataSet.Rows.Add(oDataRow)

        Me.cboAMPM.DataSource = _AMPMDataSet
        Me.cboAMPM.DisplayMember = "Description"
        Me.cboAMPM.ValueMember = "Value"

        ' From here on, every selection change, whether by the user or by a property setter,
        ' raises EventFieldChanged.
        _LoadingForm = False

        Return ""
    End Function

#End Region

End Class
