Public Module myFormLibrary

    ' The avatar window that was constructed last (set in frmAvatar.New).
    Public frmAvatar As frmAvatar

End Module
