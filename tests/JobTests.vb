''' <summary>
''' Tests that drive the running program's main window from the test thread through ProgramRun. The
''' window is opened with Start, reads and clicks are marshalled to its UI thread with OnUi, and
''' dialogs are opened with OpenModal so the test can keep acting while they block. The tests cover
''' the screen-number windows, choosing an image, the image-mode buttons, the background colour, the
''' advanced panel, the About box and closing. Where a setting must survive a restart, the test
''' calls Finish and then Start in one run, and the program saves and reloads My.Settings as a new
''' process would.
''' </summary>
Public Class JobTests
    Inherits ProgramRun

    ''' <summary>
    ''' Lists the visible numbering windows in open order; the test pairs them by index with
    ''' Screen.AllScreens, so it expects them to open in that order.
    ''' </summary>
    Private Shared Function VisibleNumbers() As ScreenNumberForm()
        Return Application.OpenForms.OfType(Of ScreenNumberForm)().Where(Function(f) f.Visible).ToArray()
    End Function

    <Fact>
    Public Sub ScreenNumberingShowsEachScreensNumberUntilClosed()
        Start()
        OnUi(Sub() Main.ButScreenNums.PerformClick())
        Dim numbers = VisibleNumbers()
        Assert.Equal(Screen.AllScreens.Length, numbers.Length)
        For i = 0 To numbers.Length - 1
            Dim s = Screen.AllScreens(i), number = numbers(i)
            Assert.Equal(s.Bounds.Location, OnUi(Function() number.Location))
            ' Expected label: the device name with the display prefix removed, a line break, then
            ' the screen's X,Y, so a screen named \\.\DISPLAY2 at -1920,0 reads 2, break, -1920,0.
            Assert.Equal(s.DeviceName.Replace("\\.\DISPLAY", "") & vbCrLf & s.Bounds.X & "," & s.Bounds.Y, OnUi(Function() number.LabScreenNum.Text))
        Next
        ' The same button toggles, and its caption tells which way the next click goes.
        Assert.Equal("Close screen numbering", OnUi(Function() Main.ButScreenNums.Text))

        OnUi(Sub() Main.ButScreenNums.PerformClick())
        Assert.Empty(VisibleNumbers())
        Assert.Equal("Open screen numbering", OnUi(Function() Main.ButScreenNums.Text))

        ' Clicking any one number closes them all and restores the main window's button.
        OnUi(Sub() Main.ButScreenNums.PerformClick())
        ' Labels have no PerformClick, so Click raises OnClick; the last window is used to show
        ' that a window other than the first also closes every one.
        Click(VisibleNumbers().Last().LabScreenNum)
        Assert.Empty(VisibleNumbers())
        Assert.Equal("Open screen numbering", OnUi(Function() Main.ButScreenNums.Text))
    End Sub

    <Fact>
    Public Sub LoadNewImageShowsTheChosenPathAndEnablesSet()
        Start()
        Dim path = Picture(40, 20, Color.Red)
        ChooseImage(path)
        Assert.Equal(path, OnUi(Function() Main.TBForLoadedImg.Text))
        Assert.True(OnUi(Function() Main.ButSetImg.Enabled))
    End Sub

    <Fact>
    Public Sub ImageModeButtonsStoreTheModeKeptAfterRestart()
        Start()
        OnUi(Sub() Main.RBBestFit.PerformClick())
        ' Each click stores its mode at once, as 1 for best fit, 0 for shrink and 2 for actual
        ' size, without waiting for the program to exit.
        Assert.Equal(1, Settings.ImageMode)
        OnUi(Sub() Main.RBShrink.PerformClick())
        Assert.Equal(0, Settings.ImageMode)
        OnUi(Sub() Main.RBActual.PerformClick())
        Assert.Equal(2, Settings.ImageMode)
        ' Restarting reloads the settings, so the checked button must come from the stored mode 2.
        Finish()
        Start()
        Assert.True(OnUi(Function() Main.RBActual.Checked))
        Assert.False(OnUi(Function() Main.RBShrink.Checked))
    End Sub

    <Fact>
    Public Sub AStoredModeChecksItsButtonAndAnUnknownOneBecomesShrink()
        ' Saved before Start, so the form reads it while loading.
        Settings.ImageMode = 1
        Settings.Save()
        Start()
        Assert.True(OnUi(Function() Main.RBBestFit.Checked))
        Finish()
        ' 7 matches no button, so loading checks Shrink and writes 0 back to the setting.
        Settings.ImageMode = 7
        Settings.Save()
        Start()
        Assert.True(OnUi(Function() Main.RBShrink.Checked))
        Assert.Equal(0, Settings.ImageMode)
    End Sub

    <Fact>
    Public Sub BackgroundColourIsPreviewedAndKeptAfterRestart()
        Start()
        ' The colour dialog blocks the UI thread, so it is opened with BeginInvoke, and its
        ' private panel and OK button are set from the dialog's own thread.
        Dim dialog = OpenModal(Sub() Main.BTSetBG.PerformClick())
        dialog.Invoke(Sub()
                          Part(Of Panel)(Main.ColorDialog1, "selectedColorPanel").BackColor = Color.Orange
                          Part(Of Button)(Main.ColorDialog1, "okButton").PerformClick()
                      End Sub)
        ' Once the dialog stops being modal, the click handler has gone on and applied the colour
        ' to the preview box.
        WaitUntil(Function() Not dialog.Modal)
        Assert.Equal(Color.Orange.ToArgb(), OnUi(Function() Main.TBTestColour.BackColor.ToArgb()))
        Finish()
        Start()
        Assert.Equal(Color.Orange.ToArgb(), Settings.ImageBGCol.ToArgb())
        Assert.Equal(Color.Orange.ToArgb(), OnUi(Function() Main.TBTestColour.BackColor.ToArgb()))
    End Sub

    <Fact>
    Public Sub AdvancedSettingsGrowAndShrink()
        Start()
        ' Keeps the arrow image so the test can check that expanding swaps it.
        Dim arrow = OnUi(Function() Main.PictureBox1.Image)
        Click(Main.Label5)
        ' Growing is animated by a timer, so the height is only final once the timer has turned
        ' itself off.
        WaitUntil(Function() Not OnUi(Function() Main.TimerForExpand.Enabled))
        Assert.InRange(OnUi(Function() Main.Height), 510, 519)
        Assert.NotSame(arrow, OnUi(Function() Main.PictureBox1.Image))
        Click(Main.PictureBox1)
        WaitUntil(Function() Not OnUi(Function() Main.TimerForShrink.Enabled))
        Assert.InRange(OnUi(Function() Main.Height), 411, 420)

    End Sub

    <Fact>
    Public Sub AboutShowsTheDescription()
        Start()
        Dim box = OpenModal(Sub() Main.AboutToolStripMenuItem.PerformClick())
        Assert.Contains("this little app shows you how Windows percieves your screens", Part(Of String)(box, "msgbox_text"))
        CloseModal(box)
    End Sub

    <Fact>
    Public Sub CloseEndsTheProgramAndSavesTheSettings()
        Start()
        OnUi(Sub() Main.RBBestFit.PerformClick())
        ' BeginInvoke lets the test thread return before the click ends the message loop and
        ' disposes Main.
        Main.BeginInvoke(Sub() Main.CloseToolStripMenuItem.PerformClick())
        WaitUntil(Function() Main.IsDisposed)
        ' Dispose runs Finish only while the program thread is still alive.
        Dispose()
        ' Reloading from storage shows that the value was written when the program closed, not
        ' merely held in memory.
        Settings.Reload()
        Assert.Equal(1, Settings.ImageMode)
    End Sub
End Class
