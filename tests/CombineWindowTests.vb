Public Class CombineWindowTests

    Private Function OpenWithThreeClips() As Form2
        Dim window = Ui.Fresh()
        Ui.Click(window.CombineFiles)
        Dim combine = Ui.Get(Function() My.Forms.Form2)
        For Each length In {1, 2, 3}
            Ui.Click(combine.AddFileButton, Media.Film($"clip{length}.mp4", length))
        Next
        Return combine
    End Function

    <Fact>
    Public Sub AddedFilesAreListedWithTheirLengths()
        Dim combine = OpenWithThreeClips()
        Assert.Equal({"clip1.mp4", "00:00:01", "clip2.mp4", "00:00:02", "clip3.mp4", "00:00:03"}, Ui.Rows(combine.Panel1))
    End Sub

    <Fact>
    Public Sub RowsMoveUpMoveDownAndAreDeleted()
        Dim combine = OpenWithThreeClips()
        Dim second = Ui.Get(Function() combine.Panel1.Controls.Cast(Of Label).First(Function(l) l.Top = 25))
        Ui.Press(second, MouseButtons.Right)
        Ui.Run(Sub() combine.MoveUp.PerformClick())
        Assert.Equal({"clip2.mp4", "00:00:02", "clip1.mp4", "00:00:01", "clip3.mp4", "00:00:03"}, Ui.Rows(combine.Panel1))
        Ui.Press(second, MouseButtons.Right)
        Ui.Run(Sub() combine.MoveDown.PerformClick())
        Assert.Equal({"clip2.mp4", "00:00:02", "clip3.mp4", "00:00:03", "clip1.mp4", "00:00:01"}, Ui.Rows(combine.Panel1))
        Ui.Press(second, MouseButtons.Right)
        Ui.Run(Sub() combine.Delete.PerformClick())
        Assert.Equal({"clip2.mp4", "00:00:02", "clip1.mp4", "00:00:01"}, Ui.Rows(combine.Panel1))
    End Sub

End Class
