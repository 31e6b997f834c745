''' <summary>
''' Checks the combine window (Form2), opened from the main window's CombineFiles button. It covers
''' which dropped files get rows, how rows move up, move down and are deleted, and joining the
''' listed clips into one film in row order. OpenWithThreeClips starts fresh and adds 1, 2 and 3 s
''' clips in a single dialog answer, so each clip's number matches its length. A join is judged by
''' the output's duration and by the list file written to the temp folder.
''' </summary>
Public Class CombineWindowTests

    Private Function OpenWithThreeClips() As Form2
        Dim window = Ui.Fresh()
        Ui.Click(window.CombineFiles)
        Dim combine = Ui.Get(Function() My.Forms.Form2)
        ' The three quoted paths, joined by spaces, form one multi-file answer.
        Ui.Click(combine.AddFileButton, String.Join(" ", {1, 2, 3}.Select(Function(n) $"""{Media.Film($"clip{n}.mp4", n)}""")))
        Return combine
    End Function

    <Fact>
    Public Sub AddedFilesAreListedWithTheirLengths()
        Dim combine = OpenWithThreeClips()
        Assert.Equal({"clip1.mp4", "00:00:01", "clip2.mp4", "00:00:02", "clip3.mp4", "00:00:03"}, Ui.Rows(combine.Panel1))
    End Sub

    <Fact>
    Public Sub DroppedVideoFilesAreListedAndOthersLeftOut()
        Ui.Click(Ui.Fresh().CombineFiles)
        Dim combine = Ui.Get(Function() My.Forms.Form2)
        Ui.Drop(combine.Panel1, Media.Sound("one.mp3", 3), Media.Film("clip2.mp4", 2))
        Assert.Equal({"clip2.mp4", "00:00:02"}, Ui.Rows(combine.Panel1))
    End Sub

    <Fact>
    Public Sub RowsMoveUpMoveDownAndAreDeleted()
        Dim combine = OpenWithThreeClips()
        ' The name label at Top 25 is the second row, which is clip2.mp4 at first.
        Dim second = Ui.Get(Function() combine.Panel1.Controls.Cast(Of Label).First(Function(l) l.Top = 25))
        Ui.Press(second, MouseButtons.Right)
        Ui.Run(Sub() combine.MoveUp.PerformClick())
        Assert.Equal({"clip2.mp4", "00:00:02", "clip1.mp4", "00:00:01", "clip3.mp4", "00:00:03"}, Ui.Rows(combine.Panel1))
        ' The label keeps its place while the texts move, so this press now selects clip1.
        Ui.Press(second, MouseButtons.Right)
        Ui.Run(Sub() combine.MoveDown.PerformClick())
        Assert.Equal({"clip2.mp4", "00:00:02", "clip3.mp4", "00:00:03", "clip1.mp4", "00:00:01"}, Ui.Rows(combine.Panel1))
        ' After the move down, the second row shows clip3, and that is the row deleted.
        Ui.Press(second, MouseButtons.Right)
        Ui.Run(Sub() combine.Delete.PerformClick())
        Assert.Equal({"clip2.mp4", "00:00:02", "clip1.mp4", "00:00:01"}, Ui.Rows(combine.Panel1))
    End Sub

    <Fact>
    Public Sub CombiningJoinsTheClipsInRowOrderAndOneRowGivesAMessage()
        Dim combine = OpenWithThreeClips()
        ' CombineProcess is read before the click and waited on after it, so the test relies on
        ' the click starting this same object.
        Dim joining = Ui.Get(Function() combine.CombineProcess)
        Dim joined = Media.Output("joined.mp4")
        Assert.Empty(Ui.Click(combine.CombineButton, joined))
        Ui.WaitFor(Function() joining.HasExited, 120)
        ' 1 + 2 + 3 s gives about 6 s.
        Assert.InRange(Media.Seconds(joined), 5.9, 6.2)
        ' The list file holds one file '…' line for each row, in row order.
        Assert.Equal({1, 2, 3}.Select(Function(n) $"file '{Media.Film($"clip{n}.mp4", n)}'"),
                     File.ReadAllLines(Path.Combine(Path.GetTempPath(), "TempFileCombine.txt")))
        Assert.False(Ui.Get(Function() combine.Visible))

        Ui.Click(Ui.Fresh().CombineFiles)
        combine = Ui.Get(Function() My.Forms.Form2)
        Ui.Click(combine.AddFileButton, Media.Film("clip1.mp4", 1))
        Assert.Equal({"There must be 2 or more files selected."}, Ui.Click(combine.CombineButton, Media.Output("alone.mp4")))

        ' Names beyond ASCII reach the list and the batch file whole.
        Ui.Click(combine.AddFileButton, Media.Film("clipé.mp4", 2))
        joining = Ui.Get(Function() combine.CombineProcess)
        joined = Media.Output("joinedé.mp4")
        Assert.Empty(Ui.Click(combine.CombineButton, joined))
        Ui.WaitFor(Function() joining.HasExited, 120)
        ' clip1 (1 s) plus clipé (2 s) gives about 3 s.
        Assert.InRange(Media.Seconds(joined), 2.9, 3.2)
    End Sub

End Class
