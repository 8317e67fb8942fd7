Partial Public Class frmAvatar

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Each new instance replaces the one stored here, so the last form constructed is the one
        ' others reach.
        myFormLibrary.frmAvatar = Me

        'Add any initialization after the InitializeComponent() call
    End Sub


    Private Sub frmAvatar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            Win32API.ReleaseCapture()
            ' Capture is released on the line above first so this message can take over the
            ' pressed button.
            Win32API.SendMessage(Me.Handle.ToInt32, 161, 2, 0)
            If Form.ActiveForm.Opacity < 100 Then Form.ActiveForm.Opacity = 100
            frmMain.CurrentAvatar.AvatarPosition.X = Me.Left
            frmMain.CurrentAvatar.AvatarPosition.Y = Me.Top
            ' Each left press flips the frame; showing it restarts the visible-time count at zero.
            If frmMain.CurrentAvatar.BorderVisibility Then
                frmMain.CurrentAvatar.BorderVisibility = False
                Me.FormBorderStyle = FormBorderStyle.None
            Else
                Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
                frmMain.CurrentAvatar.BorderVisibility = True
                frmMain.CurrentAvatar.BorderHasBeenVisibleFor = 0
            End If
        End If
    End Sub

    Private Sub frmAvatar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
    End Sub

    Private Sub frmAvatar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' Leaving hides the frame and resets the flag, so the next press shows the frame.
        Me.FormBorderStyle = FormBorderStyle.None
        frmMain.CurrentAvatar.BorderVisibility = False
        frmMain.CurrentAvatar.BorderHasBeenVisibleFor = 0
    End Sub
End Class
