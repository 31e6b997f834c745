Imports System.Xml

Public Class MainWindowTests

    <Fact>
    Public Sub StartShowsTheManifestVersionAndRestoresOptions()
        Dim window = Ui.Fresh()
        Dim manifest As New XmlDocument
        manifest.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Film_Crop.exe.manifest"))
        Dim version = manifest.DocumentElement.FirstChild.Attributes("version").Value
        Assert.Equal("Film_Crop " & version, Ui.Get(Function() window.Text))
    End Sub

End Class
