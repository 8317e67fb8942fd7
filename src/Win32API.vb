''' <summary>
''' Declares the user32 ReleaseCapture and ANSI SendMessage functions, passing the window handle and
''' every argument as Integer.
''' </summary>
Public Module Win32API

    Public Declare Function ReleaseCapture Lib "user32" () As Integer
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

End Module
