' Holds the program's shared Avatar state and shows the avatar window once this form loads.
Partial Class frmMain

    Public CurrentAvatar As New Avatar

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmAvatar.Show()
    End Sub

End Class
