Imports Layout = MultiBackground.MultiBackground

''' <summary>
''' Tests that the Set button composes the chosen picture into one canvas, saves it and points the
''' desktop wallpaper at it.
''' </summary>
Public Class SetBackgroundTests
    Inherits ProgramRun

    ''' <summary>
    ''' The canvas file that Set writes, compared as this exact string with the registry value and
    ''' the current-image box.
    ''' </summary>
    Private ReadOnly SavedPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\temporaryImageNew.png"

    ''' <summary>Sets the fill colour, image mode and screen layout, hands the picture on as FileOk does, clicks Set and returns the saved canvas.</summary>
    Private Function SetOnLayout(mode As Integer, width As Integer, height As Integer, minusScreenLayout As Integer, screens As Integer, picturePath As String) As Bitmap
        ' Everything runs in one UI call, so the handler sees the shared Layout values this test
        ' chose rather than those measured from the real screens.
        OnUi(Sub()
                 Settings.ImageBGCol = Color.Lime
                 Settings.ImageMode = mode
                 Layout.TotalResolutionWidth = width
                 Layout.TotalResolutionHeight = height
                 Layout.MinusScreenLayout = minusScreenLayout
                 Layout.ScreenCount = screens
                 Main.TBForLoadedImg.Text = picturePath
                 Main.ButSetImg.Enabled = True
                 Main.ButSetImg.PerformClick()
             End Sub)
        ' A Bitmap opened from a file keeps that file locked, so a copy is returned and the next
        ' Set can overwrite it.
        Using saved As New Bitmap(SavedPath)
            Return New Bitmap(saved)
        End Using
    End Function

    Private Shared Sub AssertColour(expected As Color, image As Bitmap, x As Integer, y As Integer)
        Dim actual = image.GetPixel(x, y)
        ' Each channel may differ by up to 39, because the canvas is saved as JPEG and its colours
        ' drift.
        Assert.True(Math.Abs(CInt(actual.R) - expected.R) < 40 AndAlso Math.Abs(CInt(actual.G) - expected.G) < 40 AndAlso Math.Abs(CInt(actual.B) - expected.B) < 40,
                    $"at {x},{y}: expected {expected}, found {actual}")
    End Sub

    <Fact>
    Public Sub SetMakesTheChosenPictureTheTiledWallpaper()
        Start("/pictures/old.jpg")
        ' Red left half and blue right half.
        ChooseImage(Picture(320, 200, Color.Red, Color.Blue))
        OnUi(Sub() Main.ButSetImg.PerformClick())

        Using saved As New Bitmap(SavedPath)
            Assert.Equal(New Size(Layout.TotalResolutionWidth, Layout.TotalResolutionHeight), saved.Size)
            Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, saved.RawFormat.Guid)
            ' Sampling at a quarter and three quarters of the width shows that the red half stays
            ' on the left and the blue half on the right.
            AssertColour(Color.Red, saved, saved.Width \ 4, saved.Height \ 2)
            AssertColour(Color.Blue, saved, saved.Width * 3 \ 4, saved.Height \ 2)
        End Using
        ' TileWallpaper 1 with WallpaperStyle 0 makes Windows tile the image.
        Assert.Equal("1", Microsoft.Win32.Registry.GetValue(DesktopKey, "TileWallpaper", Nothing))
        Assert.Equal("0", Microsoft.Win32.Registry.GetValue(DesktopKey, "WallpaperStyle", Nothing))
        Assert.Equal(SavedPath, Microsoft.Win32.Registry.GetValue(DesktopKey, "Wallpaper", Nothing))
        Assert.Equal(SavedPath, OnUi(Function() Main.TBForCurrentImg.Text))
        ' After a Set, the loaded path is cleared and Set stays disabled until another image is
        ' chosen.
        Assert.Equal("", OnUi(Function() Main.TBForLoadedImg.Text))
        Assert.False(OnUi(Function() Main.ButSetImg.Enabled))
    End Sub

    <Fact>
    Public Sub ImageModesFitOrCentreThePictureOnTheFillColour()
        Start()
        ' Best fit: a portrait picture takes the canvas height, a landscape one its width.
        Dim canvas = SetOnLayout(1, 400, 200, 0, 1, Picture(100, 200, Color.Red))
        ' 100x200 on 400x200 scales by 1, so it fills x 0 to 100 at the left, and x 300 shows the
        ' lime fill.
        AssertColour(Color.Red, canvas, 50, 100)
        AssertColour(Color.Lime, canvas, 300, 100)
        ' 200x50 scales by 2 to 400x100 at the top, so y 50 is red and y 150 is fill.
        canvas = SetOnLayout(1, 400, 200, 0, 1, Picture(200, 50, Color.Red))
        AssertColour(Color.Red, canvas, 200, 50)
        AssertColour(Color.Lime, canvas, 200, 150)
        ' A landscape picture narrower in aspect than the canvas (4:3 on 2:1) takes its height.
        canvas = SetOnLayout(1, 400, 200, 0, 1, Picture(160, 120, Color.Red))
        ' 160x120 scales by 200/120 to about 267x200, so point 130,190 lies inside and x 350 lies
        ' beyond it.
        AssertColour(Color.Red, canvas, 130, 190)
        AssertColour(Color.Lime, canvas, 350, 100)
        ' Actual size: centred, and cropped evenly when larger than the canvas.
        canvas = SetOnLayout(2, 400, 200, 0, 1, Picture(100, 50, Color.Red))
        AssertColour(Color.Red, canvas, 200, 100)
        AssertColour(Color.Lime, canvas, 100, 100)
        AssertColour(Color.Lime, canvas, 200, 40)
        ' Four 400-pixel stripes centred on 400 pixels drop 600 from each side, so canvas x 0 to
        ' 200 shows the blue stripe's right half and x 200 to 400 the yellow stripe's left half.
        canvas = SetOnLayout(2, 400, 200, 0, 1, Picture(1600, 400, Color.Red, Color.Blue, Color.Yellow, Color.White))
        AssertColour(Color.Blue, canvas, 100, 100)
        AssertColour(Color.Yellow, canvas, 300, 100)
    End Sub

    <Fact>
    Public Sub ScreensLeftOfThePrimaryShowThePicturesLeftPart()
        Start()
        ' One screen to the left: the primary (0 to 200) shows the right half, the tile's repeat the left half.
        Dim canvas = SetOnLayout(0, 400, 100, 1, 2, Picture(400, 100, Color.Red, Color.Blue))
        AssertColour(Color.Blue, canvas, 100, 50)
        AssertColour(Color.Red, canvas, 300, 50)
        ' Two screens to the left: the primary shows the last third, the repeat the first two.
        canvas = SetOnLayout(0, 600, 100, 2, 3, Picture(600, 100, Color.Red, Color.Yellow, Color.Blue))
        AssertColour(Color.Blue, canvas, 100, 50)
        AssertColour(Color.Red, canvas, 300, 50)
        AssertColour(Color.Yellow, canvas, 500, 50)
    End Sub

    <Fact>
    Public Sub APictureThatCannotBeCopiedLeavesTheWallpaperAlone()
        Start("/pictures/old.jpg")
        OnUi(Sub()
                 ' No file exists at this path, so the copy the handler makes fails.
                 Main.TBForLoadedImg.Text = "/pictures/moved-away.png"
                 Main.ButSetImg.Enabled = True
             End Sub)
        Dim box = OpenModal(Sub() Main.ButSetImg.PerformClick())
        Assert.Contains("Please try again", Part(Of String)(box, "msgbox_text"))
        CloseModal(box)
        Assert.Equal("/pictures/old.jpg", OnUi(Function() Main.TBForCurrentImg.Text))
        Assert.Equal("/pictures/old.jpg", Microsoft.Win32.Registry.GetValue(DesktopKey, "Wallpaper", Nothing))
        ' A null failure shows that the handler reported the error in its message box instead of
        ' throwing it.
        Assert.Null(ModalActionFailure)
    End Sub

    <Fact>
    Public Sub AScreenAboveThePrimaryLeavesTheWallpaperAlone()
        Start("/pictures/old.jpg")
        OnUi(Sub()
                 ' With this layout value, the handler refuses to compose a canvas.
                 Layout.MinusScreenLayout = 4
                 Main.TBForLoadedImg.Text = Picture(40, 20, Color.Red)
                 Main.ButSetImg.Enabled = True
             End Sub)
        Dim box = OpenModal(Sub() Main.ButSetImg.PerformClick())
        Assert.Contains("a background cannot be set", Part(Of String)(box, "msgbox_text"))
        CloseModal(box)
        ' The refusal also disables Set, so the same layout cannot be tried again without choosing
        ' a new image.
        Assert.False(OnUi(Function() Main.ButSetImg.Enabled))
        Assert.Equal("/pictures/old.jpg", Microsoft.Win32.Registry.GetValue(DesktopKey, "Wallpaper", Nothing))
    End Sub
End Class
