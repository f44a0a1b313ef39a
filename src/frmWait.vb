' A waiting form that shows a message held in a shared field. Setting WaitMessage stores the text
' and invalidates the default My.Forms instance. Its next Paint calls LoadText, which copies the
' stored text into the label.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetShared

Public Class frmWait


    ''' <summary>
    ''' Shared so the text can be set before any instance exists; every paint reads it again.
    ''' </summary>
    Private Shared _waitMessage As String = Nothing
    Private WithEvents BW As New System.ComponentModel.BackgroundWorker()

    Public Sub New()
        Me.InitializeComponent()
        Try

            Me.lblMessage.Text = String.Empty
            System.Windows.Forms.Application.DoEvents()


        Catch ex As System.Exception
        End Try
    End Sub

    Public Shared Property WaitMessage() As String
        Set(ByVal value As String)
            _waitMessage = value
            System.Windows.Forms.Application.DoEvents()
            ' Only the default My.Forms instance is invalidated, so a separately created frmWait
            ' picks up new text only when it repaints for some other reason.
            My.Forms.frmWait.Invalidate()
        End Set
        Get
            Return _waitMessage
        End Get

    End Property

    Private Sub frmWait_FormClosing(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Visible = False
        ' A user close is cancelled and the form only hidden, so the same instance can be shown again.
        e.Cancel = (e.CloseReason = System.Windows.Forms.CloseReason.UserClosing)
    End Sub

    Private Sub frmWait_Paint(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Call LoadText()

    End Sub


    Private Sub picMessage_Paint(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.PaintEventArgs) Handles picMessage.Paint

    End Sub


    Private Sub frmWait_Load(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")

    End Sub


    Private Sub BW_RunWorkerCompleted(ByVal sender As Object, _
                                      ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW.RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' Errors while setting the label are swallowed, so a failed update leaves the previous text
    ''' showing.
    ''' </summary>
    Private Sub LoadText()
        Try
            Me.lblMessage.Text = frmWait._waitMessage
            System.Windows.Forms.Application.DoEvents()
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub LoadGif()

        ' Builds a new PictureBox with picIcon's image and position; BringToFront is called before
        ' the box is added to Controls.
        Dim MyPictureBox As New System.Windows.Forms.PictureBox()
        MyPictureBox.Image = picIcon.Image
        MyPictureBox.Location = picIcon.Location
        MyPictureBox.BringToFront()

        Me.Controls.Add(MyPictureBox)

    End Sub

    Private Sub frmWait_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

    End Sub
End Class
