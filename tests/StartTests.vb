''' <summary>
''' Starts the program with a known Wallpaper value and checks what its first window shows: a
''' summary of the screens worked out from Screen.AllScreens, and the wallpaper path in the
''' current-image box, with Set disabled.
''' </summary>
Public Class StartTests
    Inherits ProgramRun

    <Fact>
    Public Sub StartShowsTheScreensAndTheCurrentWallpaper()
        Start("/pictures/current.jpg")
        Dim screens = Screen.AllScreens
        Dim width = screens.Sum(Function(s) s.Bounds.Width)
        Dim height = screens.Max(Function(s) s.Bounds.Height)
        Dim info = OnUi(Function() Main.RichTextBox1.Text)
        ' Width is the sum of all screen widths and height is the tallest screen, so two 1920x1080
        ' screens give 3840, 1080 and a ratio of 1:3.5556.
        Assert.StartsWith("Total width: " & width & "px" & vbCrLf & "Heighest screen: " & height & "px" & vbCrLf &
                          "Total screens ratio: 1:" & (width / height).ToString("N4") & vbCrLf & vbCrLf, info)
        For Each s In screens
            Assert.Contains(" at " & s.Bounds.X & "px," & s.Bounds.Y & "px and has a ratio of: 1:" & (s.Bounds.Width / s.Bounds.Height).ToString("N3"), info)
        Next
        Assert.Equal("/pictures/current.jpg", OnUi(Function() Main.TBForCurrentImg.Text))
        Assert.False(OnUi(Function() Main.ButSetImg.Enabled))
    End Sub
End Class
