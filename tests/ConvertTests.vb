' Convert writes Film_Crop_Bat.bat and starts it through the shell; ffmpeg writes the film.
Public Class ConvertTests
    ''' <summary>
    ''' Tests read this batch file to check the ffmpeg arguments Convert wrote.
    ''' </summary>
    Private ReadOnly Batch As String = Path.Combine(Path.GetTempPath(), "Film_Crop_Bat.bat")

    ''' <summary>
    ''' Answers the save dialog with the film's path, requires that no message box appear, waits up
    ''' to 120 s for Process2 to exit, and returns ffprobe's facts on the output.
    ''' </summary>
    Private Function Convert(window As Form1, name As String) As String
        Dim film = Media.Output(name)
        Dim messages = Ui.Click(window.ConvertButton, film)
        Assert.Empty(messages)
        Ui.WaitFor(Function() window.Process2.HasExited, 120)
        Return Media.Probe(film)
    End Function

    ' The main window anew, with a 3 s film opened.
    Private Function Opened() As Form1
        Dim window = Ui.Fresh()
        Ui.Click(window.LocFileButton, Media.Film("convert.mp4", 3))
        Return window
    End Function

    ''' <summary>
    ''' Each mark reads the position set by the seek just before it.
    ''' </summary>
    Private Sub Trim(window As Form1, start As Double, [end] As Double)
        Ui.Run(Sub() window.MyPlayer.Position.Current = TimeSpan.FromSeconds(start))
        Ui.Click(window.SetStart)
        Ui.Run(Sub() window.MyPlayer.Position.Current = TimeSpan.FromSeconds([end]))
        Ui.Click(window.SetEnd)
    End Sub

    <Fact>
    Public Sub AdjustedSizeKeepsTheCropAndTheTrimAndRemoveAudioDropsTheSound()
        Dim window = Opened()
        Ui.Run(Sub()
                   ' The splitters move the crop edges; the output is compared with the width and
                   ' height texts the window shows, whatever values those take.
                   window.Splitter1.SplitPosition = 100
                   window.Splitter4.SplitPosition = 60
                   window.RemoveAudio.Checked = True
               End Sub)
        Trim(window, 0.5, 2)
        Dim facts = Convert(window, "adjusted.mp4")
        Assert.Contains("width=" & Ui.Get(Function() window.WidthText.Text), facts)
        Assert.Contains("height=" & Ui.Get(Function() window.HeightText.Text), facts)
        Assert.DoesNotContain("codec_type=audio", facts)
        ' Trimming from 0.5 to 2 s leaves 1.5 s.
        Assert.InRange(Media.Seconds(Path.Combine(Media.Folder, "adjusted.mp4")), 1.4, 1.6)
    End Sub

    <Fact>
    Public Sub Output480PTakesTheOutputRateAndTheBrightnessAndSaturationFilters()
        Dim window = Opened()
        Ui.Run(Sub()
                   window.RB480.Checked = True
                   window.ChangeOutFPSCheckbox.Checked = True
                   window.NewOutFPSText.Text = "15"
                   ' The bars run from -100 to 100; in the batch, 50 comes out as brightness=0.2
                   ' and -50 as hue s=0.5, followed by the output rate.
                   window.BrightnessBar.Value = 50
                   window.SaturationBar.Value = -50
               End Sub)
        Dim facts = Convert(window, "480.mp4")
        Assert.Equal(480, Media.Value(facts, "height"))
        ' Only the width's evenness is checked, not its value.
        Assert.Equal(0, Media.Value(facts, "width") Mod 2)
        Assert.Contains("r_frame_rate=15/1", facts)
        Assert.Contains(",eq=brightness=0.2,hue=s=0.5,framerate='fps=15'""", File.ReadAllText(Batch))
    End Sub

    <Fact>
    Public Sub PadTo16x9WidensTheFrameAndNamesBeyondAsciiReachFfmpeg()
        Dim window = Ui.Fresh()
        Ui.Click(window.LocFileButton, Media.Film("filmé.mp4", 2))
        Ui.Run(Sub() window.PadCheckBox.Checked = True)
        Dim facts = Convert(window, "paddé.mp4")
        ' 16:9 is about 1.778.
        Assert.InRange(Media.Value(facts, "width") / Media.Value(facts, "height"), 1.76, 1.79)
    End Sub

    <Fact>
    Public Sub FilmSpeedScalesTheTrimmedDuration()
        Dim window = Opened()
        Ui.Run(Sub()
                   ' A speed of 15 against the 30 fps film halves the speed, so the 1 s trim lasts
                   ' about 2 s and the sound is slowed with atempo=0.5.
                   window.NewFilmSpeedText.Text = "15"
                   window.ChangeFilmSpeedCheckBox.Checked = True
               End Sub)
        Trim(window, 1, 2)
        Dim facts = Convert(window, "slow.mp4")
        Assert.Contains("codec_name=mp3", facts)
        Assert.InRange(Media.Seconds(Path.Combine(Media.Folder, "slow.mp4")), 1.9, 2.2)
        Assert.Contains("-af ""atempo=0.5""", File.ReadAllText(Batch))
    End Sub

    <Fact>
    Public Sub SavingOverTheInputGivesAMessageAndWritesNothing()
        Dim window = Ui.Fresh()
        Dim film = Media.Film("convert.mp4", 3)
        Ui.Click(window.LocFileButton, film)
        ' Deleting the batch first lets the last check show that this click wrote none.
        File.Delete(Batch)
        Assert.Contains("You can not overwrite input file.", Ui.Click(window.ConvertButton, film))
        Assert.False(File.Exists(Batch))
    End Sub

    <Fact>
    Public Sub DenoiseCallsTheAddOnAndReadsItsScript()
        ' A folder holding an AviSynth+ uninstaller, found through ProgramFiles(x86), is what
        ' makes the level list appear.
        Dim programs = Path.Combine(Media.Folder, "Program Files (x86)")
        Directory.CreateDirectory(Path.Combine(programs, "AviSynth+"))
        File.WriteAllText(Path.Combine(programs, "AviSynth+", "unins000.exe"), "")
        Environment.SetEnvironmentVariable("ProgramFiles(x86)", programs)
        Dim window = Ui.Fresh()
        Dim film = Media.Film("convert.mp4", 3)
        Ui.Click(window.LocFileButton, film)
        Ui.Run(Sub()
                   window.DenoiseCheckBox.Checked = True
                   window.Denoise_Level.SelectedItem = "High"
               End Sub)
        Assert.True(Ui.Get(Function() window.Denoise_Level.Visible))
        Dim output = Media.Output("denoised.mp4")
        Ui.Click(window.ConvertButton, output)
        Ui.WaitFor(Function() window.Process2.HasExited, 120)
        Dim lines = File.ReadAllLines(Batch)
        ' The second line calls the Denoise batch beside the program with the level, input and
        ' output; the third feeds ffmpeg the .avs script from %temp%, and the fourth deletes that
        ' script.
        Assert.Equal($"call ""{Application.StartupPath}\Denoise\Denoise.bat"" ""High"" ""{film}"" ""{output}""", lines(1))
        Assert.Contains(" -i ""%temp%\convert.mp4.avs"" ", lines(2))
        Assert.Equal("del ""%temp%\convert.mp4.avs""", lines(3))
    End Sub

    <Fact>
    Public Sub AddedAudioReplacesTheSoundUntilItIsDeleted()
        Dim window = Ui.Fresh()
        Dim audio = AudioWindowTests.OpenAudioWindow(window)
        Ui.Click(audio.AddFilesButton, Media.Sound("one.mp3", 3))
        ' AddToVideo hands the sound to the main window, whose button then reads Del Audio.
        Ui.Click(audio.AddToVideo)
        Assert.Equal("Del Audio", Ui.Get(Function() window.AddAudio.Text))
        ' From a start past the sound's length, the sound plays in step with the film from its own start.
        Ui.Run(Sub() window.MyPlayer.Position.Current = TimeSpan.FromSeconds(3))
        Ui.Click(window.SetStart)
        Ui.Click(window.Play)
        Ui.WaitFor(Function() window.VideoTime.Text.StartsWith("00:00:01"))
        ' One second after the start, the audio should also be near 1 s; the range allows for the
        ' 100 ms steps of the clock.
        Assert.InRange(Ui.Get(Function() window.MyAudioPlayer.Position.Current.TotalSeconds), 0.5, 2)
        ' The output's mp3 sound is the added file, copied in: video from input 0 and audio from
        ' input 1.
        Assert.Contains("codec_name=mp3", Convert(window, "dubbed.mp4"))
        Assert.Contains(" -map 0:v -map 1:a -t ", File.ReadAllText(Batch))
        Assert.Contains(" -acodec copy ", File.ReadAllText(Batch))

        ' A second click removes the added sound, and the film's own aac sound comes back.
        Ui.Click(window.AddAudio)
        Assert.Equal({"Add Audio", ""}, Ui.Get(Function() {window.AddAudio.Text, window.AudioFileTextBox.Text}))
        Assert.Contains("codec_name=aac", Convert(window, "undubbed.mp4"))
    End Sub

End Class
