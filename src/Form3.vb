' Keeps a list of audio files, shows each file's length and the total, previews one file at a
' time, and joins the list into one file with FFmpeg. Panel1 holds the list as label pairs, a path
' label followed by its length label, with rows 25 pixels apart; row moves, deletes, clicks and
' the total all depend on that order and spacing. CreateLabel adds rows, UpdateAudioDuration
' re-reads the panel and drops rows with no length, and LoadAudio loads one path into MyPlayer3.
' Combining writes a concat list and a batch file to the temp folder and runs them. When the batch
' file exits, the output is added as a new row and loaded.
Imports System.IO
Imports System.Diagnostics.Process
Imports System.Windows.Forms
Imports PVS.MediaPlayer

Public Class Form3
    ''' <summary>
    ''' Set by the combine button and read again when the combine process exits, so it names the
    ''' file the Exited handler adds and loads.
    ''' </summary>
    Public OutFile As String
    Public MyPlayer3 As New Player
    ''' <summary>
    ''' Both lists are rebuilt from the panel on every UpdateAudioDuration call, one entry per kept
    ''' row and in row order.
    ''' </summary>
    Private Plist As List(Of String)
    Private TList As List(Of TimeSpan)
    ''' <summary>
    ''' Top of the right-clicked label as shown on screen (scroll included); the move and delete
    ''' handlers find the row's two labels by this value.
    ''' </summary>
    Private FileContextItemTop As Integer
    Private FileContextItem As Label
    ''' <summary>
    ''' Colours saved on right-click so FileContext_Closed can undo the blue highlight.
    ''' </summary>
    Private FileLabelForeColor As Color
    Private FileLabelBackColor As Color

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ts As TimeSpan

        ' Form1.MediaDuration is taken as seconds; only the hour, minute and second parts are
        ' shown.
        ts = TimeSpan.FromSeconds(Form1.MediaDuration)
        VideoDuration.Text = "Video Duration: " & Format(ts.Hours, "00") & ":" & Format(ts.Minutes, "00") & ":" & Format(ts.Seconds, "00")

        ' Each position change updates the time text and pauses near the end of the media.
        AddHandler MyPlayer3.Events.MediaPositionChanged, AddressOf MyPlayer3_MediaPositionChanged
        MyPlayer3.Sliders.Position.TrackBar = TrackBar1

        Me.Top = Form1.Top + 20
        Me.Left = Form1.Left + 20
    End Sub

    Private Sub AddFilesButton_Click(sender As Object, e As EventArgs) Handles AddFilesButton.Click
        Dim FilePath As String
        OpenFileDialog1.InitialDirectory = My.Settings.LastAudioFolder

        ' With And, both sides are checked even when the dialog is cancelled.
        If OpenFileDialog1.ShowDialog = DialogResult.OK And OpenFileDialog1.FileNames.Count > 0 Then
            Dim LastFile As String = ""
            For Each FilePath In OpenFileDialog1.FileNames
                LastFile = FilePath
                Me.Cursor = Cursors.WaitCursor
                CreateLabel(FilePath)
            Next
            ' Every selected file gets a row, but only the last one is loaded for preview.
            LoadAudio(LastFile)
            If Panel1.Controls.Count > 0 Then Panel1.ScrollControlIntoView(Panel1.Controls(Panel1.Controls.Count - 1))

            ' FileName is the first selected file; the folder is kept up to and including its last
            ' separator.
            My.Settings.LastAudioFolder = Strings.Left(OpenFileDialog1.FileName, InStrRev(OpenFileDialog1.FileName, Path.DirectorySeparatorChar))
            My.Settings.Save()
        End If
        ' Runs even on cancel, so the total is always shown again.
        UpdateAudioDuration()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The path label is added before the length label, so even control indexes are paths and odd
    ''' ones are lengths; other methods depend on this.
    ''' </summary>
    Public Sub CreateLabel(InFile)
        'creates a new label
        Dim FileLabel As New Label
        FileLabel.Font = New Font("Microsoft Sans Serif", 14)
        FileLabel.BackColor = Panel1.BackColor
        FileLabel.BorderStyle = BorderStyle.None
        FileLabel.Parent = Panel1
        FileLabel.Text = InFile
        FileLabel.AutoEllipsis = True
        FileLabel.Width = 590
        FileLabel.Parent = Panel1    'add new label to controls in panel1
        ToolTip1.SetToolTip(FileLabel, FileLabel.Text)

        Dim LengthLabel As New Label
        LengthLabel.AutoSize = True
        LengthLabel.Font = New Font("Microsoft Sans Serif", 14)
        ' The Shell lookup can take a while, and the text can be empty for a file with no length,
        ' which UpdateAudioDuration later removes.
        LengthLabel.Text = GetLength(InFile)
        LengthLabel.Parent = Panel1    'add new label to controls in panel1
        ToolTip1.SetToolTip(LengthLabel, LengthLabel.Text)

        ' Scrolling back to the top makes the Top values set below unscrolled positions.
        Panel1.AutoScrollPosition = New Point(0, 0)
        ' Both labels are already in the panel, so the count is twice the row count. With a third
        ' file, Count is 6, giving 25 * (3 - 1) = 50.
        FileLabel.Top = 25 * (Panel1.Controls.Count / 2 - 1)
        FileLabel.Left = 5
        LengthLabel.Top = FileLabel.Top
        ' AutoSize has set the width from the text, so the length sits 15 pixels in from the
        ' panel's right edge.
        LengthLabel.Left = Panel1.Width - LengthLabel.Width - 15
        AddHandler FileLabel.Click, AddressOf FileLabel_Click

    End Sub

    Private Function GetLength(InFile As String) As String
        Dim objShell As New Shell32.Shell
        Dim objFolder As Shell32.Folder
        Dim item As Object
        Dim LengthColumn As Integer
        Dim InFileOnly As String
        Dim counter As Integer

        ' Kept when no item matches. UpdateAudioDuration passes this text to TimeSpan.Parse.
        GetLength = "00:00"

        ' The folder part keeps its trailing separator, for example C:\Music\ from C:\Music\a.mp3.
        objFolder = objShell.NameSpace(Mid(InFile, 1, InStrRev(InFile, Path.DirectorySeparatorChar)))

        ' Searches the first 35 Shell detail column headers for the English text "Length".
        For counter = 0 To 34

            If objFolder.GetDetailsOf(objFolder.Items, counter) = "Length" Then
                LengthColumn = counter
                Exit For
            End If
        Next counter
        ' The file name after the last separator, for example a.mp3.
        InFileOnly = Mid(InFile, InStrRev(InFile, Path.DirectorySeparatorChar) + 1)

        ' The item is matched by its path, since the Name column hides known extensions. Without a
        ' Length column (headers in another language) the default is kept.
        For Each item In objFolder.Items
            If LengthColumn > 0 AndAlso Path.GetFileName(item.Path) = InFileOnly Then
                GetLength = objFolder.GetDetailsOf(item, LengthColumn)
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Loads a path into the player paused at its start, so Play resumes from zero.
    ''' </summary>
    Private Sub LoadAudio(InFile As String)

        AudioFile.Text = InFile
        AudioFile.Visible = True

        ToolTip1.SetToolTip(AudioFile, AudioFile.Text)

        MyPlayer3.Stop()
        MyPlayer3.Reset()
        ' Media is opened by playing it muted and pausing at once; this loads its length without
        ' any sound before the user presses Play.
        MyPlayer3.Mute = True

        MyPlayer3.Play(InFile)
        MyPlayer3.Pause()
        MyPlayer3.Position.Current = TimeSpan.Zero
        MyPlayer3.Mute = False

        Play.BackgroundImage = My.Resources.play

        UpdateAudioDuration()

    End Sub

    Public Sub UpdateAudioDuration()

        Plist = New List(Of String)
        TList = New List(Of TimeSpan)
        Dim AudioLength As TimeSpan = TimeSpan.Zero
        Dim FileLabel As Label
        Dim LengthLabel As Label

        ' Even index means path label and odd index means length label, following the order used
        ' by CreateLabel.
        For Cnt = 0 To Panel1.Controls.Count - 1

            If Panel1.Controls(Cnt).Text <> "" Then
                If (Cnt Mod 2) = 0 Then
                    FileLabel = Panel1.Controls(Cnt)
                    Plist.Add(FileLabel.Text)
                Else
                    LengthLabel = Panel1.Controls(Cnt)
                    ' Lengths such as 00:03:00 and 00:01:30 add up to 00:04:30.
                    AudioLength = AudioLength.Add(TimeSpan.Parse(LengthLabel.Text))
                    TList.Add(TimeSpan.Parse(LengthLabel.Text))
                End If
            Else
                ' No length was found: the pair is removed, the rows below it move up, and the
                ' panel is read again, since its indexes have changed.
                Dim EmptyTop As Integer = Panel1.Controls(Cnt).Top
                ' The length label at Cnt is removed first; removing Cnt - 1 first would shift the
                ' length label down to that index.
                Panel1.Controls(Cnt).Dispose()
                Panel1.Controls(Cnt - 1).Dispose()
                Plist.RemoveAt(Plist.Count - 1)
                For Each FileItem As Label In Panel1.Controls
                    If FileItem.Top > EmptyTop Then FileItem.Top -= 25
                Next
                UpdateAudioDuration()
                Exit Sub
            End If

        Next
        ' TimeSpan.ToString gives hh:mm:ss, with a day part in front past 24 hours.
        AudioDuration.Text = "Total Audio Duration: " & AudioLength.ToString
    End Sub

    Private Sub FileLabel_Click(sender As Object, e As MouseEventArgs)

        ' AutoScrollPosition.Y is zero or negative, so subtracting it gives the unscrolled Top.
        ' With a shown Top of 25 and a scroll of -50, the row is (25 + 50) / 25 = 3, and control 6
        ' is its path label.
        Dim CNum As Integer = ((sender.top - Panel1.AutoScrollPosition.Y) / 25) * 2

        If e.Button = MouseButtons.Right Then

            FileLabelForeColor = sender.ForeColor
            FileLabelBackColor = sender.BackColor
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
            ' The on-screen Top is saved; the move and delete handlers compare it with the labels'
            ' on-screen Tops.
            FileContextItemTop = sender.top
            FileContextItem = sender
            Dim location As Point = New Point(20, 0)
            FileContext.Show(sender, location)
        Else
            ' A left click previews the row's file.
            LoadAudio(Panel1.Controls(CNum).Text)
        End If

    End Sub

    Private Sub CombineFilesButton_Click(sender As Object, e As EventArgs) Handles CombineFilesButton.Click

        Dim temp = Path.GetTempPath()

        ' Each row is two labels, so two rows are four controls.
        If Panel1.Controls.Count > 3 Then
            Dim Contents As String
            SaveFileDialog1.InitialDirectory = My.Settings.LastAudioFolder
            ' With And, both the result and the name are checked even on cancel.
            If SaveFileDialog1.ShowDialog() <> DialogResult.Cancel And SaveFileDialog1.FileName <> "" Then
                Me.Cursor = Cursors.WaitCursor
                OutFile = SaveFileDialog1.FileName
                My.Settings.LastAudioFolder = Strings.Left(OutFile, InStrRev(OutFile, Path.DirectorySeparatorChar))
                My.Settings.Save()
                'create content lines for file input
                On Error Resume Next
                ' The writer below appends, so an old list would otherwise be kept; a failed
                ' delete, such as for a missing file, is ignored.
                FileIO.FileSystem.DeleteFile(temp & "TempFileCombine.txt")
                On Error GoTo 0

                Dim ListWriter As System.IO.StreamWriter
                ' UTF-8 is written without a byte-order mark, so the first line is read exactly as
                ' written.
                ListWriter = My.Computer.FileSystem.OpenTextFileWriter(temp & "TempFileCombine.txt", True, New System.Text.UTF8Encoding(False))
                For Each ctl In Panel1.Controls
                    ' Case is ignored. Length labels never match a path, so only the path labels
                    ' can stop the combine.
                    If UCase(ctl.text) = UCase(OutFile) Then   ' check for output file name the same as input name
                        Me.Cursor = Cursors.Default
                        MsgBox("Output file can not have the same name as an input file.")
                        ListWriter.Close()
                        Exit Sub
                    End If

                    ' Only path labels contain a path separator, so length labels are skipped. A single
                    ' quote is written as '\'' to fit the FFmpeg concat list quoting.
                    If InStr(ctl.Text, Path.DirectorySeparatorChar) Then
                        ListWriter.WriteLine("file '" & ctl.Text.Replace("'", "'\''") & "'")
                    End If
                Next

                ListWriter.Close()

                ' The FFmpeg concat demuxer reads the list. -safe 0 allows absolute paths, -y
                ' overwrites the output, and -c copy joins the streams without re-encoding.
                Contents = "-f concat -safe 0 -y -i " & Chr(34) & Path.GetTempPath() & "TempFileCombine.txt" & Chr(34) & " -c copy " & Chr(34) & OutFile & Chr(34)
                'Create a clip batch file
                On Error Resume Next
                FileIO.FileSystem.DeleteFile(temp & "TempFileCombine.bat")
                On Error GoTo 0
                'write batch file with contents
                Dim BatchWriter As System.IO.StreamWriter
                BatchWriter = My.Computer.FileSystem.OpenTextFileWriter(temp & "TempFileCombine.bat", True, New System.Text.UTF8Encoding(False))
                ' The lines are UTF-8, so cmd is switched to that code page first.
                BatchWriter.WriteLine("chcp 65001 > nul")
                ' cmd expands % in batch files, so each % is doubled to keep it literal.
                ' ffmpeg.exe is expected in the application's startup folder.
                BatchWriter.WriteLine((Chr(34) & Application.StartupPath & "\ffmpeg.exe" & Chr(34) & " " & Contents).Replace("%", "%%"))
                BatchWriter.Close()
                With CombineProcess
                    With .StartInfo
                        .FileName = temp & "TempFileCombine.bat"
                        .UseShellExecute = True
                        .RedirectStandardError = False
                        .CreateNoWindow = True
                    End With
                    ' Needed so CombineProcess_Exited runs when the batch file ends. The wait
                    ' cursor stays until then.
                    .EnableRaisingEvents = True
                    .Start()
                End With
            Else
                MsgBox("No output file selected.", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("There must be 2 or more files selected.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub Play_Click(sender As Object, e As EventArgs) Handles Play.Click

        If MyPlayer3.Paused Then
            ' Resume only if more than 300 ms remain. A paused position near the end stays paused
            ' until the trackbar moves it back.
            If MyPlayer3.Position.Current < (MyPlayer3.Media.Length.Subtract(TimeSpan.FromMilliseconds(300))) Then
                MyPlayer3.Resume()
                Play.BackgroundImage = My.Resources.pause
            End If
        Else
            MyPlayer3.Pause()
            Play.BackgroundImage = My.Resources.play
        End If

    End Sub

    Private Sub MyPlayer3_MediaPositionChanged()
        ' Pausing within the last 500 ms keeps the player from reaching the end of the media.
        If MyPlayer3.Position.Current >= MyPlayer3.Media.Length.Subtract(TimeSpan.FromMilliseconds(500)) Then
            MyPlayer3.Pause()

            Play.BackgroundImage = My.Resources.play
        End If

        Update_AudioTime()

    End Sub

    Private Sub Update_AudioTime()

        ' Duration is zero until media is loaded, so the text stays unchanged before that.
        If MyPlayer3.Media.Duration.TotalSeconds > 0 Then
            VideoTime.Text = Format(MyPlayer3.Position.Current.Hours, "00") & ":" & Format(MyPlayer3.Position.Current.Minutes, "00") & ":" & Format(MyPlayer3.Position.Current.Seconds, "00") & " / " & Format(MyPlayer3.Media.Duration.Hours, "00") & ":" & Format(MyPlayer3.Media.Duration.Minutes, "00") & ":" & Format(MyPlayer3.Media.Duration.Seconds, "00")
        End If

    End Sub

    Private Sub CombineProcess_Exited(sender As Object, e As EventArgs) Handles CombineProcess.Exited

        ' Adds the combined output as a new row, loads it for preview and recalculates the total.
        CreateLabel(OutFile)
        LoadAudio(OutFile)
        UpdateAudioDuration()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub AddToVideo_Click(sender As Object, e As EventArgs) Handles AddToVideo.Click
        ' Form1's default instance takes the loaded path, and its button text changes to the
        ' remove action.
        Form1.AudioFileLabel.Visible = True
        Form1.AudioFileTextBox.Visible = True
        Form1.AudioFileTextBox.Text = AudioFile.Text
        Form1.AddAudio.Text = "Del Audio"
        Me.Close()

    End Sub

    Private Sub AudioFile_TextChanged(sender As Object, e As EventArgs) Handles AudioFile.TextChanged
        ' Add to Video is only offered once a file has been loaded.
        If AudioFile.Text = "" Then
            AddToVideo.Visible = False
        Else
            AddToVideo.Visible = True
        End If
    End Sub

    Private Sub MoveUp_Click(sender As Object, e As EventArgs) Handles MoveUp.Click
        Dim Temp1 As String = ""
        Dim Temp2 As String = ""
        Dim Swap1 As Object = Nothing
        Dim Swap2 As Object = Nothing

        ' The top row has no row above it. The saved Top is on screen, so the scroll is taken off.
        If FileContextItemTop - Panel1.AutoScrollPosition.Y > 0 Then
            ' Controls come in row order, so the row above is met first. Its path label is stored
            ' as Swap1 and its length label as Swap2.
            For Each FileItem As Label In Panel1.Controls
                If FileItem.Top = FileContextItemTop - 25 Then
                    If Swap1 Is Nothing Then
                        Temp1 = FileItem.Text
                        Swap1 = FileItem
                    Else
                        Temp2 = FileItem.Text
                        Swap2 = FileItem
                    End If
                End If
                If FileItem.Top = FileContextItemTop Then
                    ' Only the texts are swapped, path with path and length with length. The
                    ' controls keep their indexes, so the even/odd pairing and the Tops stay
                    ' valid.
                    If Not Swap1 Is Nothing Then
                        Swap1.text = FileItem.Text
                        Swap1 = Nothing
                        FileItem.Text = Temp1
                    Else
                        Swap2.text = FileItem.Text
                        Swap2 = Nothing
                        FileItem.Text = Temp2
                        Exit For
                    End If
                End If
            Next
        End If

        ' The tooltips follow the swapped texts.
        For Each FileItem As Label In Panel1.Controls
            ToolTip1.SetToolTip(FileItem, FileItem.Text)
        Next
        Panel1.Refresh()
    End Sub

    Private Sub MoveDown_Click(sender As Object, e As EventArgs) Handles MoveDown.Click
        Dim Temp1 As String = ""
        Dim Temp2 As String = ""
        Dim Swap1 As Object = Nothing
        Dim Swap2 As Object = Nothing

        ' Also works on the bottom row: nothing is found at +25, so nothing is swapped.
        For Each FileItem As Label In Panel1.Controls
            If FileItem.Top = FileContextItemTop Then
                If Swap1 Is Nothing Then
                    Temp1 = FileItem.Text
                    Swap1 = FileItem
                Else
                    Temp2 = FileItem.Text
                    Swap2 = FileItem
                End If
            End If
            If FileItem.Top = FileContextItemTop + 25 Then
                If Not Swap1 Is Nothing Then
                    Swap1.text = FileItem.Text
                    Swap1 = Nothing
                    FileItem.Text = Temp1
                Else
                    Swap2.text = FileItem.Text
                    Swap2 = Nothing
                    FileItem.Text = Temp2
                    Exit For
                End If
            End If
        Next

        ' The tooltips follow the swapped texts.
        For Each FileItem As Label In Panel1.Controls
            ToolTip1.SetToolTip(FileItem, FileItem.Text)
        Next
        Panel1.Refresh()
    End Sub

    Private Sub Delete_Click(sender As Object, e As EventArgs) Handles Delete.Click

        ' Disposing removes the label from the collection, so each loop stops at once and the next
        ' loop starts over. The first match is the path label and the second is the length label.
        For Each FileItem As Label In Panel1.Controls
            If FileItem.Top = FileContextItemTop Then
                FileItem.Dispose()
                Exit For
            End If
        Next
        For Each FileItem As Label In Panel1.Controls
            If FileItem.Top = FileContextItemTop Then
                FileItem.Dispose()
                Exit For
            End If
        Next
        ' Rows below the deleted one move up by one row to close the gap.
        For Each FileItem As Label In Panel1.Controls
            If FileItem.Top > FileContextItemTop Then
                FileItem.Top -= 25
            End If
        Next
        Panel1.Refresh()
        UpdateAudioDuration()

    End Sub

    Private Sub FileContext_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles FileContext.Closed

        ' Uses the label and colours saved by the right-click in FileLabel_Click.
        FileContextItem.BackColor = FileLabelBackColor
        FileContextItem.ForeColor = FileLabelForeColor

    End Sub

    Private Sub Panel1_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops are accepted.
            e.Effect = DragDropEffects.Link
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Panel1_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop
        Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim FilePath As String
        For Each FilePath In files
            Me.Cursor = Cursors.WaitCursor
            ' The text from the last dot is lowercased and given a trailing comma, so
            ' C:\a\Song.MP3 gives ".mp3," and matches. The comma stops ".mp" from matching. A dot
            ' found only in a folder name gives text with a separator, which never matches.
            If InStrRev(FilePath, ".") > 0 AndAlso InStr(".mp3,.wav,.wma,.avi,", Mid(LCase(FilePath), InStrRev(FilePath, ".")) & ",") <> 0 Then
                CreateLabel(FilePath)
            End If
        Next
        UpdateAudioDuration()
        If Panel1.Controls.Count > 0 Then Panel1.ScrollControlIntoView(Panel1.Controls(Panel1.Controls.Count - 1))

        ' Brings the form to the front after a drop from another window. Dropped files are listed
        ' but not loaded for preview.
        Me.BringToFront()
        Me.Cursor = Cursors.Default
    End Sub
End Class
