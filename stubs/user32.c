/* Stand-in for Windows' user32, which is not to be had off Windows: only the two calls
   that frmAvatar makes through Win32API. The OS window drag that Windows starts on
   SendMessage(hwnd, 161 = WM_NCLBUTTONDOWN, 2 = HTCAPTION, 0) is not rebuilt here. */

int ReleaseCapture(void)
{
    return 1;
}

int SendMessageA(int hwnd, int wMsg, int wParam, int lParam)
{
    return 0;
}
