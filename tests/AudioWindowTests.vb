''' <summary>
''' Drives the audio window (Form3), reached through the main window's AddAudio button, using sounds
''' and films that ffmpeg makes on demand. The tests cover adding files by dialog, dropping them,
''' loading and playing a row, moving and deleting rows, and combining the listed files into one.
''' Each test begins with Ui.Fresh, which closes earlier windows and resets settings.
''' OpenAudioWindow opens a 6 s film first. Ui.Rows reads the list as name and length texts, ordered
''' by each control's place on the panel.
''' </summary>
Public Class AudioWindowTests

    ' Opens a film, then the audio window from the main window.
    Friend Shared Function OpenAudioWindow(window As Form1) As Form3
        ' The film's path is the answer Ui.Click types into the open dialog before pressing Open.
        Ui.Click(window.LocFileButton, Media.Film("play.mp4", 6))
        Ui.Click(window.AddAudio)
        ' My.Forms.Form3 is the default instance, so it is read on the forms' thread through
        ' Ui.Get.
        Return Ui.Get(Function() My.Forms.Form3)
    End Function

    Private Function OpenWithTwoSounds(window As Form1) As Form3
        Dim audio = OpenAudioWindow(window)
        ' These are two separate dialogs of one file each; the one added last, two.mp3, is the
        ' file the window ends up loading.
        Ui.Click(audio.AddFilesButton, Media.Sound("one.mp3", 3))
        Ui.Click(audio.AddFilesButton, Media.Sound("two.mp3", 2))
        Return audio
    End Function

    <Fact>
    Public Sub AddedFilesAreListedWithTheTotalAndTheLastIsLoaded()
        Dim audio = OpenWithTwoSounds(Ui.Fresh())
        ' The lengths are whole seconds as hh:mm:ss, so 3 s reads 00:00:03.
        Assert.Equal({"one.mp3", "00:00:03", "two.mp3", "00:00:02"}, Ui.Rows(audio.Panel1))
        ' The total is the sum of the rows: 3 + 2 gives 00:00:05.
        Assert.Equal({"Total Audio Duration: 00:00:05", "Video Duration: 00:00:05", Media.Sound("two.mp3", 2)},
                     Ui.Get(Function() {audio.AudioDuration.Text, audio.VideoDuration.Text, audio.AudioFile.Text}))
    End Sub

    <Fact>
    Public Sub DroppedAudioFilesAreListedAndOthersLeftOut()
        Dim audio = OpenAudioWindow(Ui.Fresh())
        Ui.Drop(audio.Panel1, Media.Film("clip2.mp4", 2), Media.Sound("two.mp3", 2))
        Assert.Equal({"two.mp3", "00:00:02"}, Ui.Rows(audio.Panel1))
    End Sub

    <Fact>
    Public Sub FilesWithNoLengthAreLeftOutAndTheRowsBelowMoveUp()
        Dim audio = OpenAudioWindow(Ui.Fresh())
        Dim notes = Path.Combine(Media.Folder, "notes.mp3")
        ' The file has an mp3 name but text inside, so ffprobe finds no duration, its length is
        ' empty and it gets no row.
        File.WriteAllText(notes, "not a sound")
        Ui.Click(audio.AddFilesButton, notes)
        Assert.Empty(Ui.Rows(audio.Panel1))
        ' Both paths go in one quoted, space-separated answer, with the unreadable file first;
        ' two.mp3 must still take the top row, which the press on Controls(0) then confirms.
        Ui.Click(audio.AddFilesButton, $"""{notes}"" ""{Media.Sound("two.mp3", 2)}""")
        Assert.Equal({"two.mp3", "00:00:02"}, Ui.Rows(audio.Panel1))
        Assert.Equal("Total Audio Duration: 00:00:02", Ui.Get(Function() audio.AudioDuration.Text))
        Ui.Press(Ui.Get(Function() audio.Panel1.Controls(0)), MouseButtons.Left)
        Assert.Equal(Media.Sound("two.mp3", 2), Ui.Get(Function() audio.AudioFile.Text))
    End Sub

    <Fact>
    Public Sub LeftClickLoadsARowAndPlayPlaysIt()
        Dim audio = OpenWithTwoSounds(Ui.Fresh())
        Dim first = Ui.Get(Function() audio.Panel1.Controls(0))
        ' The press goes through OnClick with a MouseEventArgs, because the rows act on the button
        ' their Click event reports.
        Ui.Press(first, MouseButtons.Left)
        Assert.Equal(Media.Sound("one.mp3", 3), Ui.Get(Function() audio.AudioFile.Text))
        Ui.Click(audio.Play)
        ' The time text reads position / length, so it shows 00:00:01 only after about a second of
        ' the 3 s sound has played.
        Ui.WaitFor(Function() audio.VideoTime.Text = "00:00:01 / 00:00:03")
    End Sub

    <Fact>
    Public Sub RowsMoveAndDeleteAndTheTotalFollows()
        Dim audio = OpenWithTwoSounds(Ui.Fresh())
        Dim first = Ui.Get(Function() audio.Panel1.Controls(0))
        ' first is the top label control; it stays at the top while row texts move, so after the
        ' move it names two.mp3 and the delete removes that file.
        Ui.Press(first, MouseButtons.Right)
        Ui.Run(Sub() audio.MoveDown.PerformClick())
        Assert.Equal({"two.mp3", "00:00:02", "one.mp3", "00:00:03"}, Ui.Rows(audio.Panel1))
        Ui.Press(first, MouseButtons.Right)
        Ui.Run(Sub() audio.Delete.PerformClick())
        Assert.Equal({"one.mp3", "00:00:03"}, Ui.Rows(audio.Panel1))
        Assert.Equal("Total Audio Duration: 00:00:03", Ui.Get(Function() audio.AudioDuration.Text))
    End Sub

    <Fact>
    Public Sub CombiningAddsTheJoinedFileAsALoadedRowAndRefusesAnInputName()
        Dim audio = OpenWithTwoSounds(Ui.Fresh())
        Dim joined = Media.Output("joined.mp3")
        ' An empty list means no message box came up; the joined file then becomes a third row,
        ' which makes 6 controls.
        Assert.Empty(Ui.Click(audio.CombineFilesButton, joined))
        Ui.WaitFor(Function() audio.Panel1.Controls.Count = 6, 120)
        ' Skip(4) passes over the two input rows' texts.
        Assert.Equal({"joined.mp3", "00:00:05"}, Ui.Rows(audio.Panel1).Skip(4))
        Assert.Equal(joined, Ui.Get(Function() audio.AudioFile.Text))

        ' joined.mp3 is now one of the listed inputs, so saving to that name is refused.
        Assert.Contains("Output file can not have the same name as an input file.", Ui.Click(audio.CombineFilesButton, joined))

        Ui.Press(Ui.Get(Function() audio.Panel1.Controls(2)), MouseButtons.Right)
        Ui.Run(Sub() audio.Delete.PerformClick())
        Ui.Press(Ui.Get(Function() audio.Panel1.Controls(2)), MouseButtons.Right)
        Ui.Run(Sub() audio.Delete.PerformClick())
        ' After the two deletes, only one row is left.
        Assert.Equal({"There must be 2 or more files selected."}, Ui.Click(audio.CombineFilesButton, Media.Output("alone.mp3")))

        ' Names beyond ASCII reach the list and the batch file whole.
        Ui.Click(audio.AddFilesButton, Media.Sound("deuxé.mp3", 2))
        Assert.Empty(Ui.Click(audio.CombineFilesButton, Media.Output("jointé.mp3")))
        Ui.WaitFor(Function() audio.Panel1.Controls.Count = 6, 120)
        ' The new total of 00:00:05 shows that the row left was the 3 s one.mp3, joined with the 2
        ' s deuxé.mp3.
        Assert.Equal({"jointé.mp3", "00:00:05"}, Ui.Rows(audio.Panel1).Skip(4))
    End Sub

End Class
