Public Class Form2

    ' Combine Video files into one
    Public OutFile As String
    Private FileContextItemTop As Integer
    Private FileContextItem As Label
    Private FileLabelForeColor As Color
    Private FileLabelBackColor As Color

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Move the window to the top of Form1
        Me.Top = Form1.Top + 20
        Me.Left = Form1.Left + 20

    End Sub

    Private Sub AddFileButton_Click(sender As Object, e As EventArgs) Handles AddFileButton.Click
        Dim InFile As String


        OpenFileDialog1.InitialDirectory = My.Settings.LastFolder
        If OpenFileDialog1.ShowDialog = DialogResult.OK And OpenFileDialog1.FileNames.Count > 0 Then
            'Select file(s) to open
            InFile = ""
            For Each InFile In OpenFileDialog1.FileNames
                Cursor = Cursors.WaitCursor
                CreateLabel(InFile)

            Next

            'Force flooring down to add all
            Panel1.ScrollControlIntoView(Panel1.Controls.Item(Panel1.Controls.Count - 1))

            ' The folder of the first selected file is saved, including the trailing separator.
            My.Settings.LastFolder = Microsoft.VisualBasic.Left(OpenFileDialog1.FileName, InStrRev(OpenFileDialog1.FileName, IO.Path.DirectorySeparatorChar))
            My.Settings.Save()

        End If

        Cursor = Cursors.Default

    End Sub

    Public Sub CreateLabel(InFile As Object)
        Dim NewItemLabel As New Label

        'Create a label of the file name
        With NewItemLabel
            .Font = New Font("Microsoft Sans Serif", 14)
            .BackColor = Panel1.BackColor
            .BorderStyle = BorderStyle.None
            .Parent = Panel1
            .Text = InFile
            .AutoEllipsis = True
            ' The fixed width with AutoEllipsis cuts long paths short, and the tooltip keeps the
            ' full path.
            .Width = 590
            .Parent = Panel1
            AddHandler NewItemLabel.Click, AddressOf FileLabel_Click

            'Tooltip
            ToolTip1.SetToolTip(NewItemLabel, NewItemLabel.Text)

        End With

        'Create a label for the length of the file
        Dim NewLengthLabel = New Label
        With NewLengthLabel
            .AutoSize = True
            .Font = New Font("Microsoft Sans Serif", 14)
            .Text = GetLength(InFile)
            .Parent = Panel1

            'Tooltip
            ToolTip1.SetToolTip(NewLengthLabel, NewLengthLabel.Text)

        End With

        ' Check position and put new item on bottom
        Panel1.AutoScrollPosition = New Point(0, 0)
        ' Each clip adds two labels that share one row: its name and its length. Controls.Count is
        ' therefore always even, so the division is exact. For example, after the third clip is
        ' added the count is 6, giving Top = 25 * (3 - 1) = 50.
        NewItemLabel.Top = 25 * (Panel1.Controls.Count / 2 - 1)
        NewItemLabel.Left = 5

        NewLengthLabel.Top = NewItemLabel.Top
        ' This right-aligns the length label on the same row as its file name.
        NewLengthLabel.Left = Panel1.Width - NewLengthLabel.Width - 15
    End Sub

    Private Function GetLength(InFile As String) As String
        Dim FoldObj As Shell32.Shell
        Dim FileFldr As Shell32.Folder
        Dim LengthColumn As Integer
        Dim InFileOnly As String

        ' This value is returned when the file is not found in its folder.
        GetLength = "00:00"

        FoldObj = New Shell32.Shell
        FileFldr = FoldObj.NameSpace(Mid(InFile, 1, InStrRev(InFile, IO.Path.DirectorySeparatorChar)))

        ' The Length column is found by its header text. An index that is not matched stays 0.
        For i As Integer = 0 To 34
            If FileFldr.GetDetailsOf(FileFldr.Items(), i) = "Length" Then
                LengthColumn = i
                Exit For
            End If
        Next

        InFileOnly = Mid(InFile, InStrRev(InFile, IO.Path.DirectorySeparatorChar) + 1)
        ' The item is matched by its path, since the Name column hides known extensions. Without a
        ' Length column (headers in another language) the default is kept.
        For Each f In FileFldr.Items()
            If LengthColumn > 0 AndAlso IO.Path.GetFileName(f.Path) = InFileOnly Then
                GetLength = FileFldr.GetDetailsOf(f, LengthColumn)
                Exit For
            End If
        Next
    End Function

    Private Sub FileLabel_Click(sender As Label, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            FileLabelForeColor = sender.ForeColor
            FileLabelBackColor = sender.BackColor
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
            ' The move and delete handlers find the chosen row by this Top value. The saved colors
            ' are restored when the menu closes.
            FileContextItemTop = sender.Top
            FileContextItem = sender
            Dim location As New Point(20, 0)

            FileContext.Show(sender, location)
            Exit Sub
        End If

    End Sub

    Private Sub CombineButton_Click(sender As Object, e As EventArgs) Handles CombineButton.Click
        Dim TempPath = IO.Path.GetTempPath
        Dim CombineLabel As Label

        ' Each row is two labels, so two rows are four controls.
        If Panel1.Controls.Count > 3 Then
            Dim CombineInput As System.IO.StreamWriter

            SaveFileDialog1.InitialDirectory = My.Settings.LastFolder
            If SaveFileDialog1.ShowDialog <> DialogResult.Cancel And SaveFileDialog1.FileName <> "" Then
                OutFile = SaveFileDialog1.FileName
                My.Settings.LastFolder = Microsoft.VisualBasic.Left(OutFile, InStrRev(OutFile, IO.Path.DirectorySeparatorChar))
                My.Settings.Save()

                'e.g. fmpeg.exe -f concat -i input.txt - c copy output.mp4
                'Multiple inputs will be read in a file
                'input.txt
                'file '/path/to/file1.mp4'
                'file '/path/to/file2.mp4'

                On Error Resume Next
                ' The writer below appends, so any old list is deleted first. A missing file is
                ' ignored.
                FileIO.FileSystem.DeleteFile(TempPath & "TempFileCombine.txt")
                On Error GoTo 0
                CombineInput = My.Computer.FileSystem.OpenTextFileWriter(TempPath & "TempFileCombine.txt", True, New System.Text.UTF8Encoding(False))

                'Loop through panel and get names of text files
                For Each CombineLabel In Panel1.Controls
                    ' Only name labels contain a path separator, so length labels are skipped. Files
                    ' are listed in panel order, which is the join order.
                    If InStr(CombineLabel.Text, IO.Path.DirectorySeparatorChar) Then
                        ' In the concat list, each single quote is closed, escaped and reopened so
                        ' paths containing quotes stay intact.
                        Dim text As String = "file '" & CombineLabel.Text.Replace("'", "'\''") & "'"
                        CombineInput.WriteLine(text)
                    End If
                Next
                CombineInput.Close()

                ' The option -safe 0 allows absolute paths in the list, -y overwrites the output,
                ' and -c copy joins without re-encoding, so the clips must share the same formats.
                Dim CombineLine As String = "-f concat -safe 0 -y -i """ & IO.Path.GetTempPath & "TempFileCombine.txt"" -c copy """ & OutFile & """"

                On Error Resume Next
                FileIO.FileSystem.DeleteFile(TempPath & "TempFileCombine.bat")
                On Error GoTo 0
                CombineInput = My.Computer.FileSystem.OpenTextFileWriter(TempPath & "TempFileCombine.bat", True, New System.Text.UTF8Encoding(False))
                ' The lines are UTF-8, so cmd is switched to that code page first.
                CombineInput.WriteLine("chcp 65001 > nul")
                ' Percent signs are doubled so the batch interpreter does not expand them inside
                ' paths.
                CombineInput.WriteLine(("""" & Application.StartupPath & "\ffmpeg.exe"" " & CombineLine).Replace("%", "%%"))
                ' This keeps the console open so the converter output can be read.
                CombineInput.WriteLine("pause")
                CombineInput.Close()

                With CombineProcess
                    With .StartInfo
                        .FileName = TempPath & "TempFileCombine.bat"
                        .UseShellExecute = True
                        .RedirectStandardError = False
                        .CreateNoWindow = False
                    End With
                    .EnableRaisingEvents = False
                    .Start()
                End With
                ' The converter runs in its own window, independent of this dialog.
                Me.Close()
            Else
                MsgBox("No output file selected.", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("There must be 2 or more files selected.", MsgBoxStyle.Information)

        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Exit button
        Me.Close()
    End Sub

    Private Sub MoveUp_Click(sender As Object, e As EventArgs) Handles MoveUp.Click
        ' Move File Up if not at top

        Dim FirstFile As String = ""
        Dim SecondFile As String = ""
        Dim FirstLabel = Nothing
        Dim SecondLabel = Nothing

        ' Row 0 has no row above it, so the top item never moves. The saved Top is on screen, so
        ' the scroll is taken off.
        If FileContextItemTop - Panel1.AutoScrollPosition.Y > 0 Then
            ' The previous row and the current row each hold a name label and a length label.
            ' Controls order pairs name with name and length with length. Only Text is swapped, so
            ' the labels keep their positions, and the loop stops after the second swap.
            For Each label As Label In Panel1.Controls
                If label.Top = FileContextItemTop - 25 Then
                    If FirstLabel Is Nothing Then
                        FirstFile = label.Text
                        FirstLabel = label
                    Else
                        SecondFile = label.Text
                        SecondLabel = label
                    End If
                End If

                If label.Top = FileContextItemTop Then
                    If Not (FirstLabel Is Nothing) Then
                        FirstLabel.text = label.Text
                        FirstLabel = Nothing
                        label.Text = FirstFile
                    Else
                        SecondLabel.text = label.Text
                        SecondLabel = Nothing
                        label.Text = SecondFile
                        Exit For
                    End If

                End If

            Next

        End If
        ' The tooltips follow the swapped texts.
        For Each label As Label In Panel1.Controls
            ToolTip1.SetToolTip(label, label.Text)
        Next
        Panel1.Refresh()

    End Sub

    Private Sub MoveDown_Click(sender As Object, e As EventArgs) Handles MoveDown.Click
        Dim FirstFile As String = ""
        Dim SecondFile As String = ""
        Dim FirstLabel = Nothing
        Dim SecondLabel = Nothing

        ' On the last row no label sits 25 lower, so nothing is swapped.
        For Each label As Label In Panel1.Controls
            If label.Top = FileContextItemTop Then
                If FirstLabel Is Nothing Then
                    FirstFile = label.Text
                    FirstLabel = label
                Else
                    SecondFile = label.Text
                    SecondLabel = label
                End If
            End If

            If label.Top = FileContextItemTop + 25 Then
                If Not (FirstLabel Is Nothing) Then
                    FirstLabel.text = label.Text
                    FirstLabel = Nothing
                    label.Text = FirstFile
                Else
                    SecondLabel.text = label.Text
                    SecondLabel = Nothing
                    label.Text = SecondFile
                    Exit For
                End If

            End If

        Next

        ' The tooltips follow the swapped texts.
        For Each label As Label In Panel1.Controls
            ToolTip1.SetToolTip(label, label.Text)
        Next
        Panel1.Refresh()

    End Sub

    Private Sub Delete_Click(sender As Object, e As EventArgs) Handles Delete.Click

        ' Each loop removes one label of the row, name or length. It stops right after Dispose so
        ' the loop never continues over the changed collection.
        For Each label As Label In Panel1.Controls
            If label.Top = FileContextItemTop Then

                label.Dispose()
                Exit For

            End If

        Next

        For Each label As Label In Panel1.Controls
            If label.Top = FileContextItemTop Then

                label.Dispose()
                Exit For

            End If

        Next

        ' Rows below the removed one move up one slot to keep the 25-pixel spacing with no gaps.
        For Each label As Label In Panel1.Controls
            If label.Top > FileContextItemTop Then
                label.Top -= 25
            End If

        Next
        Panel1.Refresh()

    End Sub

    Private Sub FileContext_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles FileContext.Closed
        FileContextItem.BackColor = FileLabelBackColor
        FileContextItem.ForeColor = FileLabelForeColor
    End Sub

    Private Sub Panel1_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter
        ' add files from drop

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Link is accepted because the files are only referenced by path, never moved or
            ' copied.
            e.Effect = DragDropEffects.Link
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Panel1_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop
        Dim InFiles As String()

        InFiles = e.Data.GetData(DataFormats.FileDrop)
        Dim InFile As String

        InFile = ""

        For Each InFile In InFiles
            Cursor = Cursors.WaitCursor
            ' Must be a video file
            If InStrRev(InFile, ".") > 0 AndAlso InStr(".mp4,.avi,.m4v,.mkv,.mov,.mpeg,.mpg,.wmv,", Mid(LCase(InFile), InStrRev(InFile, ".")) & ",") Then
                CreateLabel(InFile)
            End If

        Next

        ' A drop may add nothing, and an empty panel has no last control to scroll to.
        If Panel1.Controls.Count > 0 Then
            'Force flooring down to add all
            Panel1.ScrollControlIntoView(Panel1.Controls.Item(Panel1.Controls.Count - 1))
        End If
        Me.BringToFront()

        Cursor = Cursors.Default

    End Sub

End Class
