Public Class Avatar

    ' Where the avatar window was when it was last pressed.
    Public AvatarPosition As Point
    ' Whether the avatar window shows its frame, and for how long it has shown it.
    Public BorderVisibility As Boolean
    Public BorderHasBeenVisibleFor As Integer

End Class
