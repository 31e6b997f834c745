Imports System.Xml

''' <summary>
''' Each test drives a main window through settings, clicks and property reads, then checks text
''' boxes, checked states or saved settings against values worked out from the film's size, length
''' or rate.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartShowsTheManifestVersionAndRestoresOptions()
        ' Settings are written before the window is made, so the assertions below check what the
        ' window read from them at start: position 40,30, the speed option ticked with "16", and
        ' the 720 button chosen.
        Dim window = Ui.Fresh(Sub()
                                  My.Settings.FormX = 40
                                  My.Settings.FormY = 30
                                  My.Settings.ChangeFPS = True
                                  My.Settings.NewFPS = "16"
                                  My.Settings.ResText = "720"
                              End Sub)
        Dim manifest As New XmlDocument
        ' The expected title takes the version attribute of the first child of the manifest's root
        ' element, so the test follows whatever version that file holds.
        manifest.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Film_Crop.exe.manifest"))
        Dim version = manifest.DocumentElement.FirstChild.Attributes("version").Value
        Assert.Equal("Film_Crop " & version, Ui.Get(Function() window.Text))
        Assert.True(Ui.Get(Function() window.ChangeFilmSpeedCheckBox.Checked))
        Assert.Equal("16", Ui.Get(Function() window.NewFilmSpeedText.Text))
        Assert.True(Ui.Get(Function() window.RB720.Checked))
        Assert.Equal({40, 30}, Ui.Get(Function() {window.Left, window.Top}))
    End Sub

    <Fact>
    Public Sub CloseSavesTheOptions()
        Dim window = Ui.Fresh()
        ' Reload rereads the stored settings after Close, so the assertions see only what closing
        ' saved, not values still held in memory.
        Ui.Run(Sub()
                   window.PadCheckBox.Checked = True
                   window.NewOutFPSText.Text = "25"
                   window.RB480.Checked = True
                   window.Left = 70
                   window.Close()
                   My.Settings.Reload()
               End Sub)
        Assert.True(My.Settings.Pad16x9)
        Assert.Equal("25", My.Settings.NewOutFPS)
        ' Choosing the 480 button is expected to be stored as the text "480".
        Assert.Equal("480", My.Settings.ResText)
        Assert.Equal(70, My.Settings.FormX)
    End Sub

    <Fact>
    Public Sub OpeningAFilmFillsItsFactsAndANonMediaFileLeavesThemEmpty()
        Dim window = Ui.Fresh()
        Ui.Click(window.LocFileButton, Media.Film("open.mp4", 2, 320, 240, 25))
        Assert.Equal({"25", "320", "240"}, Ui.Get(Function() {window.FileFPSText.Text, window.FileWText.Text, window.FileHText.Text}))
        Assert.True(Ui.Get(Function() window.SetStart.Visible AndAlso window.AddAudio.Visible AndAlso window.RemoveAudio.Visible))
        ' Panel height must keep the film's aspect ratio: with 320 by 240, a panel 400 wide gives
        ' 400 * 240 / 320 = 300.
        Assert.Equal(CInt(Ui.Get(Function() window.Panel1.Width) * 240 / 320), Ui.Get(Function() window.Panel1.Height))

        ' A text file checks that a file with no video clears all three fact boxes instead of
        ' keeping the previous film's values.
        Dim text = Path.Combine(Media.Folder, "notes.txt")
        File.WriteAllText(text, "not a film")
        Ui.Click(window.LocFileButton, text)
        Assert.Equal({"", "", ""}, Ui.Get(Function() {window.FileFPSText.Text, window.FileWText.Text, window.FileHText.Text}))
    End Sub

    <Fact>
    Public Sub DraggingTheEdgesCropsInSourcePixels()
        Dim window = Ui.Fresh()
        Ui.Click(window.LocFileButton, Media.Film("crop.mp4", 2, 640, 480))
        ' Splitter positions are in screen pixels, and scale turns them into source pixels because
        ' the picture box shows the 640-wide film at its own width.
        Dim scale = Ui.Get(Function()
                               window.Splitter1.SplitPosition = 100
                               window.Splitter3.SplitPosition = 50
                               Return 640 / window.PictureBox1.Width
                           End Function)
        ' Offsets are rounded up, while the remaining width and height are rounded down to even
        ' numbers: left 151 gives (640 - 151) \ 2 * 2 = 488.
        Dim left = CInt(Math.Ceiling(100 * scale))
        Dim top = CInt(Math.Ceiling(50 * scale))
        Assert.Equal({left, top, ((640 - left) \ 2) * 2, ((480 - top) \ 2) * 2},
                     Ui.Get(Function() {CInt(window.XText.Text), CInt(window.YText.Text), CInt(window.WidthText.Text), CInt(window.HeightText.Text)}))
    End Sub

    <Fact>
    Public Sub PlayingMovesTheTimeAndTheBrightnessBarShowsTenths()
        Dim window = Ui.Fresh()
        Ui.Click(window.LocFileButton, Media.Film("play.mp4", 6))
        Ui.Click(window.Play)
        ' Playback must reach one second while the total reads five seconds.
        Ui.WaitFor(Function() window.VideoTime.Text = "00:00:01 / 00:00:05")
        ' A bar value of 50 shows as "5" in the box and 0.5 on the player, so the box shows tenths
        ' of the bar value.
        Ui.Run(Sub() window.BrightnessBar.Value = 50)
        Assert.Equal("5", Ui.Get(Function() window.BrightnessTextBox.Text))
        Assert.Equal(0.5, Ui.Get(Function() window.MyPlayer.Video.Brightness))
    End Sub

    <Fact>
    Public Sub SetStartAndSetEndTrimTheTotalTime()
        Dim window = Ui.Fresh()
        Ui.Click(window.LocFileButton, Media.Film("play.mp4", 6))
        ' Start at 2 s and end at 4.5 s leave 2.5 s, and the total reads 00:00:02, so the shown
        ' total drops the fraction.
        Ui.Run(Sub() window.MyPlayer.Position.Current = TimeSpan.FromSeconds(2))
        Ui.Click(window.SetStart)
        Ui.Run(Sub() window.MyPlayer.Position.Current = TimeSpan.FromSeconds(4.5))
        Ui.Click(window.SetEnd)
        Ui.Run(Sub() window.MyPlayer.Position.FromStart = TimeSpan.Zero)
        Ui.Click(window.Play)
        Ui.WaitFor(Function() window.VideoTime.Text.EndsWith(" / 00:00:02"))
        Assert.Equal({"Reset Start", "Reset End"}, Ui.Get(Function() {window.SetStart.Text, window.SetEnd.Text}))
    End Sub

    <Fact>
    Public Sub ChangingTheFilmSpeedScalesTheRateAndTheTimes()
        Dim window = Ui.Fresh()
        Ui.Click(window.LocFileButton, Media.Film("play.mp4", 6))
        Ui.Run(Sub()
                   window.NewFilmSpeedText.Text = "15"
                   window.ChangeFilmSpeedCheckBox.Checked = True
               End Sub)
        ' At the new speed of 15 the rate is 0.5, and the shown total grows from five to eleven
        ' seconds.
        Assert.Equal(0.5, Ui.Get(Function() window.MyPlayer.Speed.Rate))
        Assert.Equal("00:00:00 / 00:00:11", Ui.Get(Function() window.VideoTime.Text))
    End Sub

    <Fact>
    Public Sub WebsiteAndTheDenoiseOfferHandTheirAddressesToTheBrowser()
        Dim record = Media.Output("browser.txt")
        Dim browser = Path.Combine(Media.Folder, "browser.sh")
        ' BROWSER runs a shell script that appends each address it gets to the record, so the test
        ' can read which addresses were opened and in what order.
        File.WriteAllText(browser, $"echo ""$1"" >> ""{record}""{vbLf}")
        Environment.SetEnvironmentVariable("BROWSER", "sh " & browser)
        ' The variable is removed before the window is made, so the denoise check below runs with
        ' it unset.
        Environment.SetEnvironmentVariable("ProgramFiles(x86)", Nothing)
        Dim window = Ui.Fresh()
        Ui.Click(window.Button1)
        Ui.WaitFor(Function() File.Exists(record))
        ' Ticking denoise must raise the install question, and the record must then hold a second
        ' address.
        Assert.Contains("download and install AviSynthPlus?", String.Join("", Ui.Click(window.DenoiseCheckBox)))
        Ui.WaitFor(Function() File.ReadAllLines(record).Length = 2)
        Assert.Equal({"http://www.videotools.example/", "http://www.videotools.example/Film_Crop/Enable_Denoise.zip"}, File.ReadAllLines(record))
        ' After the offer the box must stay unticked and the window must stay open.
        Assert.False(Ui.Get(Function() window.DenoiseCheckBox.Checked OrElse window.IsDisposed))
    End Sub

End Class
