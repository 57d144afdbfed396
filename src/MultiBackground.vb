''' <summary>
''' Windows Forms window that measures the attached displays, builds one wallpaper image spanning
''' them from a user-chosen picture, and installs it as the desktop background. Load walks
''' Screen.AllScreens once and fills the shared fields with the combined canvas size, the screen
''' count and a left/above layout code. Every later drawing step reads those fields. Setting a
''' background runs in a fixed order: choosing a file enables Set, then the click copies the file to
''' a temporary path, reshapes it by the saved image mode in ChangeImageForImageMode, redraws it for
''' the layout, saves it as JPEG and passes that path to SystemParametersInfo. The radio buttons and
''' the colour button store the image mode and fill colour in My.Settings, where the drawing code
''' reads them, and two timers animate the window height between two limits.
''' </summary>
Public Class MultiBackground
    ''' <summary>
    ''' The ANSI alias is used, and lpvParam is declared as String, so the wallpaper path is
    ''' marshalled as ANSI text.
    ''' </summary>
    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    ''' <summary>
    ''' SPI_SETDESKWALLPAPER is the action that changes the wallpaper. SPIF_UPDATEINIFILE writes the
    ''' change to the user profile so that it persists.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER = 20
    Private Const SPIF_UPDATEINIFILE = &H1

    ''' <summary>
    ''' Last Wallpaper value read from the registry by GetWPFillTB. ButOpenCurrent_Click passes it
    ''' to the image viewer.
    ''' </summary>
    Public Shared RegistryDesktopBG As String
    ''' <summary>
    ''' Canvas size for every generated image, set in Load: the sum of all screen widths and the
    ''' height of the tallest screen. Example: 1920x1080 beside 1280x1024 gives 3200x1080.
    ''' </summary>
    Public Shared TotalResolutionWidth As Integer
    Public Shared TotalResolutionHeight As Integer
    ''' <summary>
    ''' Layout code built in Load. Each screen with a negative X adds 1 and each screen with a
    ''' negative Y adds 4.
    ''' </summary>
    Public Shared MinusScreenLayout As Integer
    ''' <summary>
    ''' Number of screens counted in Load. ButSetImg_Click divides the canvas width, or its height,
    ''' by this count to get the shift for layouts 1 and 2.
    ''' </summary>
    Public Shared ScreenCount As Integer
    ''' <summary>
    ''' Holds "shrunk" or "expanded". DoExpandOrShrink reads it to choose which timer to start, and
    ''' the timer ticks set it.
    ''' </summary>
    Public Shared HeightVariableForExpand As String

    'OPENS SCREEN NUMBERS
    Private Sub ButScreenNums_Click(sender As System.Object, e As System.EventArgs) Handles ButScreenNums.Click
        ' Numbering forms are closed, not kept hidden, as a new set is created each time numbering
        ' is shown. The loop runs over a copy, since closing removes a form from OpenForms.
        If NumberingFormsAreVisible() = False Then
            OpenTheForms()
            ButScreenNums.Text = "Close screen numbering"
        Else
            For Each Frm As Form In My.Application.OpenForms.Cast(Of Form).ToArray()
                If Frm.Name.Contains("ScreenNumberForm") Then Frm.Close()
            Next
            ButScreenNums.Text = "Open screen numbering"
        End If
    End Sub

    Public Sub OpenTheForms()
        ' Creates one numbering form per screen, placed at that screen's top-left corner and kept
        ' above other windows.
        For Each screen As Screen In Screen.AllScreens
            Dim SF As New ScreenNumberForm
            SF.Show()
            SF.Location = screen.Bounds.Location
            SF.TopMost = True
            ' The label is looked up by name among the form's controls. It shows the display
            ' number left after the device prefix is removed, then the screen's X,Y origin, so
            ' \\.\DISPLAY2 at -1920,0 shows "2" above "-1920,0".
            Dim LS As Label = SF.Controls.Item("LabScreenNum")
            LS.Text = screen.DeviceName.Replace("\\.\DISPLAY", "") & vbCrLf & screen.Bounds.X & "," & screen.Bounds.Y
        Next
    End Sub

    ''' <summary>
    ''' Returns True when at least one form whose Name contains ScreenNumberForm is visible.
    ''' </summary>
    Private Function NumberingFormsAreVisible()
        Dim count As Integer = 0
        For Each Frm As Form In My.Application.OpenForms
            If Frm.Name.Contains("ScreenNumberForm") Then
                If Frm.Visible = True Then
                    count = count + 1
                End If
            End If
        Next
        Return count >= 1
    End Function

    Private Sub MultiBackground_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            ' Maps the saved mode to the radio buttons: 1 is best fit, 2 is actual size, and any
            ' other value is shrink. Changing Checked here can raise the CheckedChanged handlers
            ' below, which write the mode back through SetImageMode.
            Select Case My.Settings.ImageMode
                Case 1
                    RBBestFit.Checked = True
                    RBActual.Checked = False
                    RBShrink.Checked = False
                Case 2
                    RBBestFit.Checked = False
                    RBActual.Checked = True
                    RBShrink.Checked = False
                Case Else
                    RBBestFit.Checked = False
                    RBActual.Checked = False
                    RBShrink.Checked = True
            End Select
        Catch Ex As Exception
            ' Errors here only go to debug output, and loading continues with the next step.
            Debug.Print("MultiBackground_Load Err1: " & Ex.ToString, "Error")
        End Try

        Try
            ' The swatch shows the saved fill colour. Graph.Clear uses the same colour in every
            ' drawing path.
            TBTestColour.BackColor = My.Settings.ImageBGCol
        Catch Ex As Exception
            Debug.Print("MultiBackground_Load Err2: " & Ex.ToString, "Error")
        End Try

        GetWPFillTB()

        ' Set stays disabled until the open dialog accepts a file.
        ButSetImg.Enabled = False
        ' These shared counters accumulate inside the loop below, so they are reset first. Without
        ' the reset, a second Load would add to the old totals.
        MinusScreenLayout = 0
        ScreenCount = 0
        HeightVariableForExpand = "shrunk"

        'USED TO DETERMINE WHAT ARRANGEMENT THE SCREENS ARE IN. 
        Dim CombinedResolutionWidth As Integer = 0
        Dim CombinedResolutionHeight As Integer = 0
        Dim CombinedScreenMetrics As String = ""
        For Each screen As Screen In Screen.AllScreens
            Dim ScreenIs As String = ""
            ScreenCount = ScreenCount + 1
            ' Widths are added as if all screens sat in one row, while only the tallest height is
            ' kept. Two stacked 1920x1080 screens therefore give a 3840x1080 canvas.
            CombinedResolutionWidth = CombinedResolutionWidth + screen.Bounds.Width
            If screen.Bounds.Height > CombinedResolutionHeight Then CombinedResolutionHeight = screen.Bounds.Height
            ' A minus sign in the text of X means the screen's origin is left of the primary. X =
            ' 0 is labelled middle/primary, and any other X is labelled right.
            If screen.Bounds.X.ToString.Contains("-") = True Then
                ScreenIs = "is on the left"
                MinusScreenLayout = MinusScreenLayout + 1
            ElseIf screen.Bounds.X = 0 Then
                ScreenIs = "is in the middle/primary"
            Else
                ScreenIs = "is on the right"
            End If
            If screen.Bounds.Y.ToString.Contains("-") = True Then
                MinusScreenLayout = MinusScreenLayout + 4
            End If
            ' The printed ratio is width divided by height in N3 format, so 1920x1080 shows
            ' 1:1.778.
            CombinedScreenMetrics = CombinedScreenMetrics & "Screen " & screen.DeviceName.Replace("\\.\DISPLAY", "") & " " & ScreenIs & " at " & screen.Bounds.X & "px," & screen.Bounds.Y & "px and has a ratio of: 1:" & (screen.Bounds.Width / screen.Bounds.Height).ToString("N3") & vbCrLf
        Next
        TotalResolutionWidth = CombinedResolutionWidth
        TotalResolutionHeight = CombinedResolutionHeight

        ' The total ratio uses N4 format, so a 3840x1080 canvas shows 1:3.5556.
        RichTextBox1.Text = "Total width: " & CombinedResolutionWidth.ToString & "px" & vbCrLf & "Heighest screen: " & CombinedResolutionHeight.ToString & "px" & vbCrLf & "Total screens ratio: 1:" & (CombinedResolutionWidth / CombinedResolutionHeight).ToString("N4") & vbCrLf & vbCrLf & CombinedScreenMetrics

    End Sub

    Private Sub GetWPFillTB()
        ' Opens the per-user Desktop key read-only and reads its Wallpaper value. Both the key and
        ' the value must exist, because the result of each call is used directly.
        RegistryDesktopBG = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", False).GetValue("Wallpaper").ToString
        TBForCurrentImg.Text = RegistryDesktopBG
    End Sub

    Private Sub ButLoImg_Click(sender As System.Object, e As System.EventArgs) Handles ButLoImg.Click
        ' The FileOk handler runs only when the user accepts a file, so cancelling leaves the Set
        ' button and the loaded path unchanged.
        OFDForNewImage.RestoreDirectory = True
        OFDForNewImage.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        OFDForNewImage.Title = "Please open a new background, so that MultiBackground can adjust automatically for your screen(s)"
        OFDForNewImage.ShowDialog()
    End Sub

    Private Sub ButOpenCurrent_Click(sender As System.Object, e As System.EventArgs) Handles ButOpenCurrent.Click
        ' Opens the current wallpaper full screen in the Windows picture viewer through rundll32,
        ' appending the path last read from the registry.
        Process.Start("c:\windows\system32\rundll32.exe", "C:\WINDOWS\System32\shimgvw.dll,ImageView_Fullscreen " & RegistryDesktopBG)
    End Sub

    Private Sub OFDForNewImage_FileOk(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles OFDForNewImage.FileOk
        TBForLoadedImg.Text = OFDForNewImage.FileName()
        ' Set is enabled only after a file is chosen and is disabled again after every attempt
        ' that gets as far as building the picture.
        ButSetImg.Enabled = True
    End Sub

    ''' <summary>
    ''' For modes 1 and 2 this returns a new canvas-sized bitmap, and for other modes a copy of the
    ''' picture at its own size. It disposes oldImage before returning, which releases the temporary
    ''' file that Image.FromFile opened, so callers must not use the passed image afterwards.
    ''' </summary>
    Private Function ChangeImageForImageMode(ByVal oldImage As Image)
        Dim newImage As Image
        Select Case My.Settings.ImageMode
            Case 1
                Dim SourceImage As New Bitmap(oldImage)
                Dim ResizedImage As New Bitmap(TotalResolutionWidth, TotalResolutionHeight)
                Dim ResizedRectangle As Rectangle
                ' Pictures narrower in aspect than the canvas are fitted to its height, others to
                ' its width, keeping the aspect ratio and drawing from the top-left corner.
                ' Example: 2000x500 on a 3840x1080 canvas becomes 3840x960.
                If SourceImage.Width / SourceImage.Height < TotalResolutionWidth / TotalResolutionHeight Then
                    ResizedRectangle.Height = TotalResolutionHeight
                    ResizedRectangle.Width = SourceImage.Width * (TotalResolutionHeight / SourceImage.Height)
                Else
                    ResizedRectangle.Height = SourceImage.Height * (TotalResolutionWidth / SourceImage.Width)
                    ResizedRectangle.Width = TotalResolutionWidth
                End If
                Dim Graph As Graphics = Graphics.FromImage(ResizedImage)
                Graph.Clear(My.Settings.ImageBGCol)
                Graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                Graph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                Graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                Graph.DrawImage(SourceImage, ResizedRectangle)
                Graph.Dispose()
                SourceImage.Dispose()
                newImage = ResizedImage
            Case 2
                Dim SourceImage As New Bitmap(oldImage)
                Dim ResizedImage As New Bitmap(TotalResolutionWidth, TotalResolutionHeight)
                Dim ResizedPoint As Point
                ' Centres the picture without scaling, rounding the half values into the Integer
                ' fields of Point. A 1000x800 picture on a 3840x1080 canvas lands at X=1420,
                ' Y=140. A larger picture gets negative offsets and is cropped on every side.
                ResizedPoint.Y = TotalResolutionHeight / 2 - SourceImage.Height / 2
                ResizedPoint.X = TotalResolutionWidth / 2 - SourceImage.Width / 2
                Dim Graph As Graphics = Graphics.FromImage(ResizedImage)
                Graph.Clear(My.Settings.ImageBGCol)
                Graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                Graph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                Graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                Graph.DrawImageUnscaled(SourceImage, ResizedPoint)
                Graph.Dispose()
                SourceImage.Dispose()
                newImage = ResizedImage
            Case Else
                ' Mode 0 keeps the picture at its own size. ButSetImg_Click stretches it to the
                ' canvas later.
                Dim SourceImage As New Bitmap(oldImage)
                newImage = SourceImage
        End Select
        oldImage.Dispose()
        Return newImage
    End Function

    Private Sub ButSetImg_Click(sender As System.Object, e As System.EventArgs) Handles ButSetImg.Click

        'IF YOU DON'T COPY THE IMAGE TO A NEW PLACE AND THEN DELETE IT AT THE END, SOME FILETYPES CAN BE REALLY ANNOYING...

        'TEMPORARILY STORES THE IMAGE ON THE SYSTEM
        Dim FileExtension As String = ""
        ' Takes everything from the last dot onwards, so "C:\pics\a.png" gives ".png". A name with
        ' no dot makes LastIndexOf return -1 and Substring throw.
        FileExtension = TBForLoadedImg.Text.Substring(TBForLoadedImg.Text.LastIndexOf("."), TBForLoadedImg.Text.Length - TBForLoadedImg.Text.LastIndexOf("."))

        ' The temporary copy keeps the original extension, so Image.FromFile still sees the right
        ' file type.
        Dim ImportLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\temporaryImage" & FileExtension

        Try
            ' File.Copy below does not overwrite, so an earlier copy is removed first. If that
            ' copy is still open, Delete fails and the click ends here.
            If IO.File.Exists(ImportLocation) = True Then IO.File.Delete(ImportLocation)
        Catch Ex As Exception
            MsgBox("Error ButSetImg_Click 0: " & Ex.ToString & " Please try again.")
            Exit Sub
        End Try

        Try
            IO.File.Copy(TBForLoadedImg.Text, ImportLocation)
        Catch Ex As Exception
            MsgBox("Error ButSetImg_Click 0: " & Ex.ToString & " Please try again.")
            Exit Sub
        End Try

        ' Image.FromFile holds the temporary file open until the image is disposed, and
        ' ChangeImageForImageMode does that dispose.
        Dim newInputImage As Image = ChangeImageForImageMode(Image.FromFile(ImportLocation))

        Dim ImageReadyToSave As Boolean
        ' MinusScreenLayout picks the layout. 0 means no screen lies left of or above the primary. 1
        ' or 2 means that many screens lie to its left. Any screen above adds 4, which falls
        ' through to Case Else.
        Select Case MinusScreenLayout
            Case 1
                Try

                    Dim SourceImage As New Bitmap(newInputImage)
                    Dim ResizedImage As New Bitmap(TotalResolutionWidth, TotalResolutionHeight)
                    ' For equal screens, XCorrection is one screen's width. With two 1920x1080
                    ' screens and one at X=-1920, the canvas is 3840 wide and XCorrection is 1920.
                    ' The picture is stretched to the full canvas and drawn twice: at -1920 its
                    ' right half fills the canvas's left half, and at 1920 its left half fills the
                    ' right half.
                    Dim XCorrection As Integer
                    If TotalResolutionWidth >= TotalResolutionHeight Then
                        XCorrection = TotalResolutionWidth / ScreenCount
                    Else
                        XCorrection = TotalResolutionHeight / ScreenCount
                    End If

                    Dim Graph As Graphics = Graphics.FromImage(ResizedImage)
                    Graph.Clear(My.Settings.ImageBGCol)
                    Graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    Graph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    Graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                    Graph.DrawImage(SourceImage, 0 - XCorrection, 0, TotalResolutionWidth, TotalResolutionHeight)
                    Graph.Dispose()

                    ' The second pass draws onto the same canvas without clearing it, so the first
                    ' pass's half stays.
                    Dim Graph2 As Graphics = Graphics.FromImage(ResizedImage)
                    Graph2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    Graph2.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    Graph2.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                    Graph2.DrawImage(SourceImage, TotalResolutionWidth - XCorrection, 0, TotalResolutionWidth, TotalResolutionHeight)
                    Graph2.Dispose()

                    SourceImage.Dispose()

                    ' The canvas is always JPEG-encoded, whatever extension the name carries, and
                    ' is saved under the temporaryImageNew name beside the copy.
                    ResizedImage.Save(ImportLocation.Replace("temporaryImage", "temporaryImageNew"), Imaging.ImageFormat.Jpeg)
                    ResizedImage.Dispose()
                    ImageReadyToSave = True

                Catch Ex As Exception
                    MsgBox("Error ButSetImg_Click 1: " & Ex.ToString & " Please try again.")
                    ImageReadyToSave = False
                End Try
            Case 2
                Try

                    Dim SourceImage As New Bitmap(newInputImage)
                    Dim ResizedImage As New Bitmap(TotalResolutionWidth, TotalResolutionHeight)
                    ' XCorrection is two screen widths here. With three 1920-wide screens, two of
                    ' them on the left, it is 5760/3*2 = 3840. The first pass at -3840 puts the
                    ' picture's right third at the canvas's left, and the second pass at 1920 puts
                    ' its left two thirds to the right.
                    Dim XCorrection As Integer
                    If TotalResolutionWidth >= TotalResolutionHeight Then
                        XCorrection = TotalResolutionWidth / ScreenCount * 2
                    Else
                        XCorrection = TotalResolutionHeight / ScreenCount * 2
                    End If

                    Dim Graph As Graphics = Graphics.FromImage(ResizedImage)
                    Graph.Clear(My.Settings.ImageBGCol)
                    Graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    Graph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    Graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                    Graph.DrawImage(SourceImage, 0 - XCorrection, 0, TotalResolutionWidth, TotalResolutionHeight)
                    Graph.Dispose()

                    Dim Graph2 As Graphics = Graphics.FromImage(ResizedImage)
                    Graph2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    Graph2.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    Graph2.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                    Graph2.DrawImage(SourceImage, TotalResolutionWidth - XCorrection, 0, TotalResolutionWidth, TotalResolutionHeight)
                    Graph2.Dispose()

                    SourceImage.Dispose()

                    ResizedImage.Save(ImportLocation.Replace("temporaryImage", "temporaryImageNew"), Imaging.ImageFormat.Jpeg)
                    ResizedImage.Dispose()
                    ImageReadyToSave = True

                Catch Ex As Exception
                    MsgBox("Error ButSetImg_Click 2: " & Ex.ToString & " Please try again.")
                    ImageReadyToSave = False
                End Try
            Case 0
                Try

                    Dim SourceImage As New Bitmap(newInputImage)
                    Dim ResizedImage As New Bitmap(TotalResolutionWidth, TotalResolutionHeight)
                    Dim Graph As Graphics = Graphics.FromImage(ResizedImage)
                    Graph.Clear(My.Settings.ImageBGCol)
                    Graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    Graph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    Graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                    ' Stretches the picture to the whole canvas without keeping its aspect ratio.
                    ' In mode 0 this is the only scaling step.
                    Graph.DrawImage(SourceImage, 0, 0, TotalResolutionWidth, TotalResolutionHeight)
                    Graph.Dispose()
                    SourceImage.Dispose()

                    ResizedImage.Save(ImportLocation.Replace("temporaryImage", "temporaryImageNew"), Imaging.ImageFormat.Jpeg)
                    ResizedImage.Dispose()
                    ImageReadyToSave = True

                Catch Ex As Exception
                    MsgBox("Error ButSetImg_Click 0: " & Ex.ToString & " Please try again.")
                    ImageReadyToSave = False
                End Try
            Case Else
                ' ImageReadyToSave keeps its default of False on this path, so no registry value
                ' is written and no wallpaper is set.
                MsgBox("Error ButSetImg_Click Else:" & vbCrLf & "Due to your screen set up, a background cannot be set." & vbCrLf & "Please let us know your set up and how you'd want your background so we can try and make it happen!")
        End Select
        ' Every branch drew from its own Bitmap copy, so the reshaped image can be released once
        ' the Select has finished.
        newInputImage.Dispose()

        If ImageReadyToSave = True Then

            Try

                ' Both style values are written before the wallpaper call so that Windows applies
                ' them together with the new image. TileWallpaper "1" with WallpaperStyle "0" asks
                ' for a tiled wallpaper.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Control Panel\Desktop", "TileWallpaper", "1")
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Control Panel\Desktop", "WallpaperStyle", "0")
                ' Passes the generated canvas file, not the user's original.
                SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, ImportLocation.Replace("temporaryImage", "temporaryImageNew"), SPIF_UPDATEINIFILE)
                ' Reads the registry again so that the text box shows the path Windows now holds.
                GetWPFillTB()

            Catch Ex As Exception
                MsgBox("Error ButSetImg_Click Save:" & vbCrLf & "An error occurred, please try again. Alternatively, try right clicking the application and running as Administrator.")
            End Try

        End If
        ' The loaded path is cleared and Set disabled whether or not the wallpaper was installed.
        TBForLoadedImg.Text = ""
        ButSetImg.Enabled = False

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
                                       Handles AboutToolStripMenuItem.Click
        MsgBox("Developed primarily for Windows 7, this little app shows you how Windows percieves your screens and can set up a background to fit your multi-display set up (works best when all screens are the same resolution and horizontal)!" & vbCrLf & "I saw a need for such an app when trying to sort out a desktop background for my mutli-diplay set up." & vbCrLf & vbCrLf & "Copyright © MultiBackground - Example Software - 2012")
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ProductWebpageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProductWebpageToolStripMenuItem.Click
        Process.Start("http://wallpapertool.example/MultiBackground")
    End Sub

    Private Sub SupportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SupportToolStripMenuItem.Click
        Process.Start("mailto:support@wallpapertool.example")
    End Sub

    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click
        ' The label and the picture box both run the same expand/shrink toggle.
        DoExpandOrShrink()
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click
        DoExpandOrShrink()
    End Sub

    Public Sub DoExpandOrShrink()
        ' Does nothing while the window is maximised. The opposite timer is stopped first so that
        ' two timers never change the height at once.
        If Me.WindowState <> Windows.Forms.FormWindowState.Maximized Then
            If HeightVariableForExpand = "shrunk" Then
                TimerForShrink.Stop()
                TimerForExpand.Interval = 1
                TimerForExpand.Start()
                PictureBox1.Image = My.Resources.downbut
            ElseIf HeightVariableForExpand = "expanded" Then
                TimerForExpand.Stop()
                TimerForShrink.Interval = 1
                TimerForShrink.Start()
                PictureBox1.Image = My.Resources.rightbut
            End If
        End If
    End Sub

    Private Sub TimerForExpand_Tick(sender As System.Object, e As System.EventArgs) Handles TimerForExpand.Tick
        ' Grows the window by 10 px per tick until it is 510 or more, so starting from 420 takes
        ' nine ticks. The state is set only on a tick that actually changes the height.
        If Me.Height >= 510 Then
            TimerForExpand.Stop()
        Else
            Me.Height = Me.Height + 10
            HeightVariableForExpand = "expanded"
        End If
    End Sub

    Private Sub TimerForShrink_Tick(sender As System.Object, e As System.EventArgs) Handles TimerForShrink.Tick
        ' Shrinks the window by 10 px per tick until it is 420 or less, mirroring the expand
        ' timer, and marks it "shrunk" only on a tick that changes the height.
        If Me.Height <= 420 Then
            TimerForShrink.Stop()
        Else
            Me.Height = Me.Height - 10
            HeightVariableForExpand = "shrunk"
        End If
    End Sub

    Private Sub RBShrink_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RBShrink.CheckedChanged
        ' Each handler acts only when its button becomes checked. Unchecking the previous button
        ' also raises an event, and that event is ignored here.
        If RBShrink.Checked = True Then SetImageMode(0)
    End Sub

    Private Sub RBBestFit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RBBestFit.CheckedChanged
        If RBBestFit.Checked = True Then SetImageMode(1)
    End Sub

    Private Sub RBActual_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RBActual.CheckedChanged
        If RBActual.Checked = True Then SetImageMode(2)
    End Sub

    ''' <summary>
    ''' If writing the setting fails, the previous mode stays in place. The function returns True in
    ''' every case.
    ''' </summary>
    Private Function SetImageMode(NewSetting As Integer)
        Try
            My.Settings.ImageMode = NewSetting
        Catch Ex As Exception
            Debug.Print("SetImageMode Err1: " & Ex.ToString, "Error")
        End Try
        Return True
    End Function

    Private Sub BTSetBG_Click(sender As System.Object, e As System.EventArgs) Handles BTSetBG.Click
        ' The dialog result is not checked. The swatch and the setting both take
        ' ColorDialog1.Color, whichever button closed the dialog.
        ColorDialog1.ShowDialog()
        TBTestColour.BackColor = ColorDialog1.Color
        Try
            My.Settings.ImageBGCol = ColorDialog1.Color
        Catch Ex As Exception
            Debug.Print("LBColorSelect Err1: " & Ex.ToString, "Error")
        End Try
    End Sub

End Class
