''' <summary>
''' Lets the user pick one of the sixteen basic colours (the 16-colour mode of the employee
''' settings). SixteenBasicColors is read by modGlobal's field initialisers, so it is a plain
''' array built from constants that cannot throw.
''' </summary>
Public Class frm16ColorPicker

    Public Shared ReadOnly SixteenBasicColors() As Color = { _
        Color.FromArgb(255, 0, 0, 0), Color.FromArgb(255, 128, 0, 0), Color.FromArgb(255, 0, 128, 0), Color.FromArgb(255, 128, 128, 0), _
        Color.FromArgb(255, 0, 0, 128), Color.FromArgb(255, 128, 0, 128), Color.FromArgb(255, 0, 128, 128), Color.FromArgb(255, 192, 192, 192), _
        Color.FromArgb(255, 128, 128, 128), Color.FromArgb(255, 255, 0, 0), Color.FromArgb(255, 0, 255, 0), Color.FromArgb(255, 255, 255, 0), _
        Color.FromArgb(255, 0, 0, 255), Color.FromArgb(255, 255, 0, 255), Color.FromArgb(255, 0, 255, 255), Color.FromArgb(255, 255, 255, 255)}

    Private _SelectedColor As Color = SixteenBasicColors(0)
    Private _Buttons(15) As Button

    ''' <summary>
    ''' The colour shown as chosen when the form opens, and the one picked when it closes with OK.
    ''' Cancel leaves it as it was set.
    ''' </summary>
    Public Property SelectedColor As Color
        Get
            Return _SelectedColor
        End Get
        Set(value As Color)
            _SelectedColor = value
        End Set
    End Property

    Public Sub ShowForm(owner As Object)
        Dim win As IWin32Window = TryCast(owner, IWin32Window)
        If win IsNot Nothing Then
            Me.ShowDialog(win)
        Else
            Me.ShowDialog()
        End If
    End Sub

    Private Sub frm16ColorPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _Buttons(0) Is Nothing Then
            For i As Integer = 0 To 15
                Dim btn As New Button
                btn.FlatStyle = FlatStyle.Flat
                btn.Size = New Size(32, 32)
                btn.Location = New Point(8 + (i Mod 8) * 36, 8 + (i \ 8) * 36)
                btn.BackColor = SixteenBasicColors(i)
                btn.Tag = i
                AddHandler btn.Click, AddressOf ColorButton_Click
                pnlColors.Controls.Add(btn)
                _Buttons(i) = btn
            Next
        End If
        ShowSelection(_SelectedColor)
    End Sub

    Private _Picked As Color

    Private Sub ShowSelection(clr As Color)
        _Picked = clr
        lblSelected.BackColor = clr
        For Each btn As Button In _Buttons
            btn.FlatAppearance.BorderSize = IIf(btn.BackColor.ToArgb = clr.ToArgb, 3, 1)
        Next
    End Sub

    Private Sub ColorButton_Click(sender As Object, e As EventArgs)
        ShowSelection(SixteenBasicColors(CInt(CType(sender, Button).Tag)))
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        _SelectedColor = _Picked
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
