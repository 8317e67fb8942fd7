Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkMouseSlide As System.Windows.Forms.CheckBox
    Friend WithEvents grpAttentionMode As System.Windows.Forms.GroupBox
    Friend WithEvents lblDictateUntil As System.Windows.Forms.Label
    Friend WithEvents grpMouseCommands As System.Windows.Forms.GroupBox
    Friend WithEvents lblProductID As System.Windows.Forms.Label
    Friend WithEvents pctMouseBase As System.Windows.Forms.PictureBox
    Friend WithEvents pctKeyboardBase As System.Windows.Forms.PictureBox
    Friend WithEvents pctMouseBar As System.Windows.Forms.PictureBox
    Friend WithEvents pctKeyboardBar As System.Windows.Forms.PictureBox
    Friend WithEvents chkProgressBars As System.Windows.Forms.CheckBox
    Friend WithEvents cmdProgressReport As System.Windows.Forms.Button
    Friend WithEvents pctMouseClickBar As System.Windows.Forms.PictureBox
    Friend WithEvents pctMouseClickBase As System.Windows.Forms.PictureBox
    Friend WithEvents pctKeyboardNavBar As System.Windows.Forms.PictureBox
    Friend WithEvents pctKeyboardNavBase As System.Windows.Forms.PictureBox
    Friend WithEvents numProgressBarPixels As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblProgBarPixels As System.Windows.Forms.Label
    Friend WithEvents chkStartAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTrainWord As System.Windows.Forms.Button
    Friend WithEvents chkStopOnAudio As System.Windows.Forms.CheckBox
    Friend WithEvents numStopOnAudio As System.Windows.Forms.NumericUpDown
    Friend WithEvents SystemTrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents SystemTrayMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSysTrayOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSysTrayClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSysTrayMicOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSysTrayMicOn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInTaskBar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStartAutomatically As System.Windows.Forms.MenuItem
    Public WithEvents mnuStayOnTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowProgressBars As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents chkAttentionSpanRepeat As System.Windows.Forms.CheckBox
End Class
