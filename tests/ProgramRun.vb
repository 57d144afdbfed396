<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its WindowsForms start does (My.Application.Run, which shows the My.Forms
''' default instance) on a thread of its own, and acts on its forms from the test's thread.
''' </summary>
Public MustInherit Class ProgramRun
    Implements IDisposable

    Public Const DesktopKey As String = "HKEY_CURRENT_USER\Control Panel\Desktop"
    Protected Main As Global.MultiBackground.MultiBackground
    Private program As Thread
    ''' <summary>What the action given to OpenModal threw: BeginInvoke would lose it.</summary>
    Protected ModalActionFailure As Exception

    Shared Sub New()
        ' tests.runsettings gives the run a home of its own: it starts empty, and no other home is used.
        Dim home = Environment.GetEnvironmentVariable("HOME")
        If Not home.EndsWith("/multibackground-tests-home") Then Throw New InvalidOperationException("HOME is " & home & ": run the tests with tests.runsettings")
        If IO.Directory.Exists(home) Then IO.Directory.Delete(home, True)
    End Sub

    Friend Shared ReadOnly Property Settings As Global.MultiBackground.My.MySettings
        Get
            Return Global.MultiBackground.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Gives the user profile its Wallpaper value, starts the program and waits for its window.</summary>
    Protected Sub Start(Optional wallpaper As String = "")
        Microsoft.Win32.Registry.SetValue(DesktopKey, "Wallpaper", wallpaper)
        ' As in a new process: the stored settings are read again, and the program's first use of
        ' My.Settings hooks their save on exit to this run.
        Settings.Reload()
        GetType(Global.MultiBackground.My.MySettings).GetField("addedHandler", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, False)
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
        program = New Thread(Sub() Global.MultiBackground.My.MyProject.Application.Run(New String() {}))
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        WaitUntil(Function()
                      Main = Application.OpenForms.OfType(Of Global.MultiBackground.MultiBackground)().FirstOrDefault()
                      Return Main IsNot Nothing AndAlso Main.Visible
                  End Function)
        ' Loaded once the screen information, the last thing MultiBackground_Load fills in, shows.
        WaitUntil(Function() OnUi(Function() Main.RichTextBox1.Text) <> "")
    End Sub

    ''' <summary>Closes the main window, as File > Close does, and waits for the program to end.</summary>
    Protected Sub Finish()
        For Each other As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
            CloseModal(other)
        Next
        OnUi(Sub() Main.Close())
        Assert.True(program.Join(10000), "the program did not end")
        Assert.Null(ModalActionFailure)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If program IsNot Nothing AndAlso program.IsAlive Then Finish()
    End Sub

    Protected Sub OnUi(act As Action)
        Main.Invoke(act)
    End Sub

    Protected Function OnUi(Of T)(read As Func(Of T)) As T
        Return CType(Main.Invoke(read), T)
    End Function

    ''' <summary>Starts an action that opens a modal window and returns that window once it shows.</summary>
    Protected Function OpenModal(act As Action) As Form
        Main.BeginInvoke(Sub()
                             Try
                                 act()
                             Catch ex As Exception
                                 ModalActionFailure = ex
                             End Try
                         End Sub)
        Dim modal As Form = Nothing
        WaitUntil(Function()
                      modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                      Return modal IsNot Nothing
                  End Function)
        Return modal
    End Function

    ''' <summary>Closes a modal window and waits until the code that opened it goes on.</summary>
    Protected Shared Sub CloseModal(modal As Form)
        modal.Invoke(Sub() modal.Close())
        WaitUntil(Function() Not modal.Modal)
    End Sub

    ''' <summary>Clicks a control that has no PerformClick, as the mouse does.</summary>
    Protected Sub Click(target As Control)
        OnUi(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty}))
    End Sub

    ''' <summary>A PNG of side-by-side stripes, one per colour, in the temporary folder.</summary>
    Protected Shared Function Picture(width As Integer, height As Integer, ParamArray stripes As Color()) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "multibackground-picture.png")
        Using bmp As New Bitmap(width, height), g = Graphics.FromImage(bmp)
            For i = 0 To stripes.Length - 1
                Using brush As New SolidBrush(stripes(i))
                    g.FillRectangle(brush, width * i \ stripes.Length, 0, width \ stripes.Length + 1, height)
                End Using
            Next
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>Picks a file in the "Load new image" dialog as a user does: its name, then Open.</summary>
    Protected Sub ChooseImage(path As String)
        Dim dialog = OpenModal(Sub() Main.ButLoImg.PerformClick())
        dialog.Invoke(Sub()
                          Part(Of ComboBox)(Main.OFDForNewImage, "fileNameComboBox").Text = path
                          Part(Of Button)(Main.OFDForNewImage, "openSaveButton").PerformClick()
                      End Sub)
        WaitUntil(Function() Not dialog.Modal)
    End Sub

    ''' <summary>A control or value that a Mono dialog keeps in a private field.</summary>
    Protected Shared Function Part(Of T)(owner As Object, field As String) As T
        Dim type = owner.GetType()
        Do While type.GetField(field, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            type = type.BaseType
        Loop
        Return CType(type.GetField(field, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    Protected Shared Sub WaitUntil(condition As Func(Of Boolean))
        Dim deadline = DateTime.Now.AddSeconds(20)
        Do Until condition()
            Assert.True(DateTime.Now < deadline, "timed out")
            Thread.Sleep(50)
        Loop
    End Sub
End Class
