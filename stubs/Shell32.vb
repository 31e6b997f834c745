' Stand-in for Shell32, Windows' Shell automation COM library (there is no COM here). It holds
' only what Film_Crop calls: a folder's files and their Name and Length details, the length read
' with Debian's ffprobe.
Imports System.Collections.Generic
Imports System.IO

Namespace Shell32

    Public Class Shell
        ' A Folder for an existing folder, Nothing otherwise.
        Public Function [NameSpace](folder As Object) As Folder
            If Not Directory.Exists(CStr(folder)) Then Return Nothing
            Return New Folder(CStr(folder))
        End Function
    End Class

    Public Class Folder
        ' The detail columns. Asked with anything but one of its items, GetDetailsOf gives these headers.
        Private Shared ReadOnly Columns As String() = {"Name", "Length"}
        Private ReadOnly Location As String

        Friend Sub New(location As String)
            Me.Location = location
        End Sub

        Public Function Items() As List(Of FolderItem)
            Dim files As New List(Of FolderItem)
            For Each file In Directory.GetFiles(Location)
                files.Add(New FolderItem(file))
            Next
            Return files
        End Function

        Public Function GetDetailsOf(item As Object, column As Integer) As String
            Dim file = TryCast(item, FolderItem)
            If column < 0 OrElse column >= Columns.Length Then Return ""
            If file Is Nothing Then Return Columns(column)
            If Columns(column) = "Name" Then Return Path.GetFileName(file.Path)
            ' Whole seconds as hh:mm:ss; empty for a file that is not media.
            Dim seconds = Tools.Seconds(Tools.Probe(file.Path, "format=duration"))
            If seconds <= 0 Then Return ""
            Return TimeSpan.FromSeconds(Math.Floor(seconds)).ToString("hh\:mm\:ss")
        End Function
    End Class

    Public Class FolderItem
        Public ReadOnly Property Path As String

        Friend Sub New(path As String)
            Me.Path = path
        End Sub
    End Class

End Namespace
