''' <summary>
''' Drives the real program rather than isolated forms. A shared field starts the program once, and
''' every test then reaches the avatar window and the main window's Avatar state through Invoke on
''' the avatar window's thread. Presses and leaves are simulated by calling Control's protected
''' mouse handlers through reflection. The tests then check opacity, border style and the stored
''' state. Because all tests share one running instance, each test first sets or resets the values
''' it later asserts, usually by calling Leave.
''' </summary>
Public Class AvatarTests

    ' The running main window, started once through evveTo's own entry point as mono starts the exe.
    Private Shared ReadOnly Main As Object = StartProgram()

    Private Shared Function StartProgram() As Object
        Dim ui As New Thread(Sub() GetType(frmAvatar).Assembly.EntryPoint.Invoke(Nothing, Nothing))
        ' WinForms needs a single-threaded apartment. The thread is a background thread so that
        ' the still-running message loop does not keep the test process alive.
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ' Invoke needs a window handle, so nothing is marshalled until the avatar window has one.
        WaitFor(Function() myFormLibrary.frmAvatar IsNot Nothing AndAlso myFormLibrary.frmAvatar.IsHandleCreated)
        Dim found As Form = Nothing
        ' The open forms are read on the UI thread. SingleOrDefault throws if two frmMain forms
        ' are open, and the wait ends only once the one found is visible.
        WaitFor(Function() OnAvatar(Function()
                                        found = Application.OpenForms.Cast(Of Form).SingleOrDefault(Function(f) f.GetType().Name = "frmMain")
                                        Return found IsNot Nothing AndAlso found.Visible
                                    End Function))
        Return found
    End Function

    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        ' Polls every 50 ms, about 400 checks, before giving up with a TimeoutException.
        Dim deadline = DateTime.Now.AddSeconds(20)
        Do Until condition()
            If DateTime.Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Invoke blocks until the UI thread has run the work, and it returns the work's result as
    ''' Object.
    ''' </summary>
    Private Shared Function OnAvatar(ByVal work As Func(Of Object)) As Object
        Return myFormLibrary.frmAvatar.Invoke(work)
    End Function

    Private Shared Sub OnAvatar(ByVal work As MethodInvoker)
        myFormLibrary.frmAvatar.Invoke(work)
    End Sub

    Private ReadOnly Property Avatar As frmAvatar
        Get
            Return myFormLibrary.frmAvatar
        End Get
    End Property

    Private ReadOnly Property State As Avatar
        Get
            ' Main is typed Object, so CurrentAvatar is resolved by late binding at run time.
            Return Main.CurrentAvatar
        End Get
    End Property

    ' Presses a button on the active avatar window, as a user does, and gives its place at that moment.
    Private Function Press(ByVal button As MouseButtons) As Point
        ' Retries until the avatar window really is the active form.
        WaitFor(Function() OnAvatar(Function()
                                        Avatar.Activate()
                                        Return Form.ActiveForm Is Avatar
                                    End Function))
        ' The location is read in the same UI call, directly after the handler has run.
        Return OnAvatar(Function()
                            Raise("OnMouseDown", New MouseEventArgs(button, 1, 5, 5, 0))
                            Return Avatar.Location
                        End Function)
    End Function

    Private Sub Leave()
        OnAvatar(Sub() Raise("OnMouseLeave", EventArgs.Empty))
    End Sub

    Private Sub Raise(ByVal handler As String, ByVal e As EventArgs)
        ' The handlers are protected members of Control, so they are reached by reflection. This
        ' still dispatches to any override in frmAvatar and raises the form's events.
        GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Avatar, {e})
    End Sub

    <Fact>
    Public Sub StartShowsTheAvatarAndStoresIt()
        Assert.True(OnAvatar(Function() Main.Visible AndAlso Avatar.Visible AndAlso Application.OpenForms.Cast(Of Form).Contains(Avatar)))
    End Sub

    <Fact>
    Public Sub LeftPressBringsFullOpacityAndStoresThePosition()
        OnAvatar(Sub()
                     Avatar.Opacity = 0.5
                     Avatar.Location = New Point(120, 90)
                 End Sub)
        Dim pressedAt = Press(MouseButtons.Left)
        Assert.Equal(1.0, OnAvatar(Function() Avatar.Opacity))
        Assert.Equal(pressedAt, State.AvatarPosition)
    End Sub

    <Fact>
    Public Sub EachLeftPressTogglesTheFrame()
        Leave()
        ' A nonzero value, so the test can see the first left press set it to 0.
        State.BorderHasBeenVisibleFor = 7
        Press(MouseButtons.Left)
        Assert.Equal(FormBorderStyle.SizableToolWindow, OnAvatar(Function() Avatar.FormBorderStyle))
        Assert.True(State.BorderVisibility)
        Assert.Equal(0, State.BorderHasBeenVisibleFor)
        Press(MouseButtons.Left)
        Assert.Equal(FormBorderStyle.None, OnAvatar(Function() Avatar.FormBorderStyle))
        Assert.False(State.BorderVisibility)
    End Sub

    <Fact>
    Public Sub RightPressChangesNothing()
        Leave()
        OnAvatar(Sub()
                     Avatar.Opacity = 0.5
                     Avatar.FormBorderStyle = FormBorderStyle.None
                 End Sub)
        ' Point.Empty works as a marker that a right press must leave untouched.
        State.AvatarPosition = Point.Empty
        Press(MouseButtons.Right)
        ' Compared to two decimal places, so an opacity read back slightly off 0.5 still passes.
        Assert.Equal(0.5, OnAvatar(Function() Avatar.Opacity), 2)
        Assert.Equal(FormBorderStyle.None, OnAvatar(Function() Avatar.FormBorderStyle))
        Assert.False(State.BorderVisibility)
        Assert.Equal(Point.Empty, State.AvatarPosition)
    End Sub

    <Fact>
    Public Sub LeavingResetsTheFrameStateSoTheNextPressShowsIt()
        Leave()
        Press(MouseButtons.Left)
        ' Set after the press and nonzero, so the following Leave must be what resets it.
        State.BorderHasBeenVisibleFor = 3
        Leave()
        Assert.Equal(FormBorderStyle.None, OnAvatar(Function() Avatar.FormBorderStyle))
        Assert.False(State.BorderVisibility)
        Assert.Equal(0, State.BorderHasBeenVisibleFor)
        ' After the reset, the next left press shows the frame instead of toggling it off.
        Press(MouseButtons.Left)
        Assert.Equal(FormBorderStyle.SizableToolWindow, OnAvatar(Function() Avatar.FormBorderStyle))
    End Sub

End Class
