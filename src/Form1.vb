' Lets the user open a video, mark a crop rectangle by dragging four splitters over the preview,
' trim its start and end, and set brightness, saturation, speed and output size, then writes an
' ffmpeg command into a temporary batch file and runs it. Two PVS.MediaPlayer players share the
' form: one previews the video, the other plays an optional replacement audio track that
' position-change events keep in step with the video. SizeAdjust turns splitter positions into
' source-pixel crop values in the X, Y, Width and Height boxes. ConvertButton_Click_1 reads those
' boxes, the player's start time and duration, and the result of GetOutputHeight. Settings are
' restored on load and saved on closing.
Imports System.IO
Imports PVS.MediaPlayer
Imports System.Xml

Public Class Form1
   ''' <summary>
   ''' Previews the selected video in PictureBox1; its StartTime, Duration, Brightness and
   ''' Saturation are read back when the ffmpeg command is built.
   ''' </summary>
   Public MyPlayer As New Player
   ''' <summary>
   ''' Plays the external audio file chosen for replacement, paused and repositioned from MyPlayer's
   ''' position events.
   ''' </summary>
   Public MyAudioPlayer As New Player

   ''' <summary>
   ''' Tested in LocFileButton_Click but never changed, so file opening always proceeds.
   ''' </summary>
   Private ControlsEnabled As Boolean = True
   ''' <summary>
   ''' Filled by GetOutputHeight just before the command is built and used to pick the -s scaling
   ''' and to decide whether video must be re-encoded.
   ''' </summary>
   Private OutputHeight As Integer

   Private NewControl1 As New Control
   Private NewControl2 As New Control
   Private NewControl3 As New Control
   Private NewControl4 As New Control
   Private MyVersion As String

   ''' <summary>
   ''' Displayed length in seconds after any speed change, recomputed by Update_Videotime.
   ''' </summary>
   Public MediaDuration As Double
   Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      My.Application.ChangeCulture("en-US")

      Dim DocObj As New XmlDocument
      ' The version shown in the title and compared against the web version comes from the
      ' deployment manifest next to the executable, so loading fails if that file is missing.
      DocObj.Load(Application.ExecutablePath & ".manifest")
      MyVersion = DocObj.ChildNodes.Item(1).ChildNodes.Item(0).
       Attributes.GetNamedItem("version").Value

      Me.Left = My.Settings.FormX
      ' Negative saved coordinates are replaced with fixed offsets so the form does not open
      ' off-screen to the left or top.
      If Me.Left < 0 Then Me.Left = 150
      Me.Top = My.Settings.FormY
      If Me.Top < 0 Then Me.Top = 200
      ChangeFilmSpeedCheckBox.Checked = My.Settings.ChangeFPS
      NewFilmSpeedText.Text = My.Settings.NewFPS
      ChangeOutFPSCheckbox.Checked = My.Settings.ChangeOutFPS
      NewOutFPSText.Text = My.Settings.NewOutFPS

      PadCheckBox.Checked = My.Settings.Pad16x9
      DenoiseCheckBox.Checked = My.Settings.Denoise
      Denoise_Level.SelectedItem = My.Settings.DenoiseLevel
      RemoveAudio.Checked = My.Settings.RemoveAudio
      ' Chooses the output-height radio button from the saved Tag value; any value other than
      ' 1080, 720 or 480 falls back to the Adjust option, which keeps the cropped height.
      Select Case My.Settings.ResText
         Case 1080
            RB1080.Select()
         Case 720
            RB720.Select()
         Case 480
            RB480.Select()
         Case Else
            RBAdjust.Select()
      End Select

      Me.AllowTransparency = True

      MyPlayer.Display.Window = PictureBox1
      MyPlayer.Repeat = True

      NewControl1.Parent = Panel1
      NewControl2.Parent = Panel1
      NewControl3.Parent = Panel1
      NewControl4.Parent = Panel1

      NewControl1.Dock = DockStyle.Left
      NewControl2.Dock = DockStyle.Right
      NewControl3.Dock = DockStyle.Top
      NewControl4.Dock = DockStyle.Bottom

      NewControl1.BackColor = Color.Red
      ' A split position of 0 means nothing is trimmed from that edge, so a new session starts
      ' with the full frame as the crop.
      Splitter1.SplitPosition = 0
      Splitter2.SplitPosition = 0
      Splitter3.SplitPosition = 0
      Splitter4.SplitPosition = 0

      PictureBox1.Size = Panel1.Size
      ' The form is sized to fit the preview panel, the control panel below it and a 50-pixel
      ' margin, but never below its minimum height.
      Me.Height = Panel1.Top + Panel1.Height + Panel2.Height + 50
      If Me.Height < Me.MinimumSize.Height Then Me.Height = Me.MinimumSize.Height
      Me.Text = "Film_Crop " & MyVersion
      CheckForUpdate()

      ' Binding the trackbars lets the player read brightness, saturation and position straight
      ' from them, so the convert step can use MyPlayer.Video values rather than reading the bars.
      MyPlayer.Sliders.Brightness = BrightnessBar
      MyPlayer.Sliders.Saturation = SaturationBar
      MyPlayer.Sliders.Position.Mode = PositionSliderMode.Track
      MyPlayer.Sliders.Position.TrackBar = TrackBar1
      MyPlayer.Display.Hold = True

      '' Define subs to be called by handlers.
      AddHandler MyPlayer.Events.MediaPositionChanged, AddressOf MyPlayer_MediaPositionChanged
      AddHandler MyAudioPlayer.Events.MediaPositionChanged, AddressOf MyAudioPlayer_MediaPositionChanged
      ' The denoise option is offered only on a 64-bit operating system.
      If Environment.Is64BitOperatingSystem Then
         DenoiseCheckBox.Visible = True
      Else
         DenoiseCheckBox.Visible = False
      End If
   End Sub
   Private Sub LocFileButton_Click(sender As Object, e As EventArgs) Handles LocFileButton.Click
      If ControlsEnabled Then
         ' Clears the previous file's details and crop before the dialog opens, so a cancelled
         ' dialog leaves the form empty rather than half-reset.
         Me.Cursor = Cursors.WaitCursor
         MyPlayer.Reset()
         AudioFileTextBox.Text = ""
         FileFPSText.Text = ""
         FileWText.Text = ""
         FileHText.Text = ""
         Splitter1.SplitPosition = 0
         Splitter2.SplitPosition = 0
         Splitter3.SplitPosition = 0
         Splitter4.SplitPosition = 0
         DenoiseCheckBox.Checked = False

         My.Application.DoEvents()
         OpenFileDialog1.Title = "Select file:"
         OpenFileDialog1.InitialDirectory = My.Settings.LastFolder
         If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK And OpenFileDialog1.FileName <> "" Then
            Me.Cursor = Cursors.WaitCursor

            MyPlayer.Play(OpenFileDialog1.FileName)
            ' A length of zero or less means the player could not open the file, so the method
            ' stops before any field is filled.
            If MyPlayer.Media.Length.TotalMilliseconds <= 0 Then
               Me.Cursor = Cursors.Default
               Exit Sub
            End If
            ' The media is paused at zero with Display.Hold on, so the first frame stays visible
            ' as a still for cropping.
            MyPlayer.Pause()
            Play.BackgroundImage = My.Resources.play
            MyPlayer.Position.Current = TimeSpan.Zero
            MyPlayer.Display.Hold = True

            FileText.Text = ""
            FileText.Text = OpenFileDialog1.FileName
            ' Only the first five characters of the frame rate are kept, e.g. 23.976023 becomes
            ' 23.97, and this value is the base for every speed ratio.
            FileFPSText.Text = Val(Mid$(MyPlayer.Media.VideoFrameRate.ToString(), 1, 5))
            FileWText.Text = MyPlayer.Media.VideoSourceSize.Width
            FileHText.Text = MyPlayer.Media.VideoSourceSize.Height

            ' Scales the panel height to the source aspect ratio at the current width, e.g. a
            ' 960-wide panel with a 1440x1080 source becomes 720 high; Panel1_SizeChanged then
            ' resizes the picture box and moves Panel2.
            Panel1.Height = (Panel1.Width / MyPlayer.Media.VideoSourceSize.Width) * MyPlayer.Media.VideoSourceSize.Height
            Me.Height = Panel1.Top + Panel1.Height + Panel2.Height + 50
            If Me.Height < Me.MinimumSize.Height Then Me.Height = Me.MinimumSize.Height
            BrightnessBar.Value = 0
            SaturationBar.Value = 0

            ' Stored with the trailing separator.
            My.Settings.LastFolder = Strings.Left(FileText.Text, InStrRev(FileText.Text, Path.DirectorySeparatorChar))
            My.Settings.Save()
            Update_Videotime()
            SizeAdjust()
            If MyPlayer.Has.Audio Then
               RemoveAudio.Visible = True
            Else
               RemoveAudio.Visible = False
            End If
         End If
      End If
      Me.Cursor = Cursors.Default

   End Sub

   ''' <summary>
   ''' Converts the four splitter offsets, measured in preview pixels, into crop values in source
   ''' pixels. Each trim is scaled by source size over preview size and rounded up; e.g. source
   ''' width 1440 and preview width 960 give a factor of 1.5, so left 100 becomes 150 and right 35
   ''' becomes 53 (ceiling of 52.5), and the width 1440-150-53=1237 is reduced to 1236. Without
   ''' video, or before the file size is known, all four boxes are set to 0.
   ''' </summary>
   Private Sub SizeAdjust()
      ' Adjust size boxes to match size of splitter boxes.

      Dim TopNew As Integer
      Dim LeftNew As Integer

      If MyPlayer.Has.Video And FileWText.Text <> "" And FileHText.Text <> "" Then
         Dim SplitterLeft As Integer = Math.Ceiling(Splitter1.SplitPosition * CInt(FileWText.Text) / PictureBox1.Width)

         Dim SplitterRight As Integer = Math.Ceiling(Splitter2.SplitPosition * CInt(FileWText.Text) / PictureBox1.Width)

         LeftNew = CInt(FileWText.Text) - SplitterLeft - SplitterRight

         Dim SplitterTop As Integer = Math.Ceiling(Splitter3.SplitPosition * CInt(FileHText.Text) / PictureBox1.Height)

         Dim SplitterBottom As Integer = Math.Ceiling(Splitter4.SplitPosition * CInt(FileHText.Text) / PictureBox1.Height)

         TopNew = CInt(FileHText.Text) - SplitterTop - SplitterBottom

         ' .5.44 change to even dimensions.
         If LeftNew Mod 2 <> 0 Then LeftNew -= 1
         If TopNew Mod 2 <> 0 Then TopNew -= 1

         XText.Text = SplitterLeft
         YText.Text = SplitterTop
         WidthText.Text = LeftNew
         HeightText.Text = TopNew
      Else
         XText.Text = 0
         YText.Text = 0
         WidthText.Text = 0
         HeightText.Text = 0
      End If
   End Sub

   ''' <summary>
   ''' Builds the ffmpeg argument string in a fixed order: overwrite flag, rate and trim, inputs,
   ''' one quoted -vf filter chain, audio filter, codecs, output size and the output path. It then
   ''' writes the batch file and starts it. Nothing happens unless a file is loaded, and the user
   ''' may not choose the input file as the output.
   ''' </summary>
   Private Sub ConvertButton_Click_1(sender As Object, e As EventArgs) Handles ConvertButton.Click
      ' convert file to fpngs, then output to new video file in temp folder.
      Dim OutFile As String
      Dim TmpPath As String = Path.GetTempPath()
      ' Name and extension of the input file, used to name the temporary script that the denoise
      ' step reads.
      Dim FileName As String = Mid$(FileText.Text, InStrRev(FileText.Text, Path.DirectorySeparatorChar) + 1)

      If MyPlayer.Media.GetName(MediaName.FileNameWithoutExtension) <> "" Then
         ' User must supply filename to save as & verify save of file.

         SaveFileDialog1.InitialDirectory = My.Settings.LastSaveFolder
         SaveFileDialog1.FileName = MyPlayer.Media.GetName(MediaName.FileNameWithoutExtension)
         SaveFileDialog1.DefaultExt = MyPlayer.Media.GetName(MediaName.Extension)
         If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
         End If
         If SaveFileDialog1.FileName = "" Then Exit Sub
         If SaveFileDialog1.FileName = FileText.Text Then
            MsgBox("You can not overwrite input file.")
            Exit Sub
         End If

         My.Settings.LastSaveFolder = Strings.Left(SaveFileDialog1.FileName, InStrRev(SaveFileDialog1.FileName, Path.DirectorySeparatorChar))
         My.Settings.Save()
         OutFile = SaveFileDialog1.FileName
         Dim FFMpegArgs As String
         FFMpegArgs = "-y"
         ' OutputHeight must be current before the codec and -s decisions further down.
         GetOutputHeight()
         If ChangeFilmSpeedCheckBox.Checked Then
            ' With a speed change, -r gives the input the new frame rate, e.g. 18 for a 24 fps
            ' file.
            If Val(NewFilmSpeedText.Text) <> Val(FileFPSText.Text) Then
               FFMpegArgs &= " -r " & NewFilmSpeedText.Text
            End If

            ' Trim values are only written when start or end marks make the duration differ from
            ' the full length. With a speed change they are stretched by old over new fps, e.g. a
            ' 10 s start at 24 to 18 fps becomes -ss 13.33.
            If MyPlayer.Media.Duration <> MyPlayer.Media.Length Then
               FFMpegArgs &= " -ss " & MyPlayer.Media.StartTime.TotalSeconds * (Val(FileFPSText.Text) / Val(NewFilmSpeedText.Text)) &
                  " -t " & MyPlayer.Media.Duration.TotalSeconds * (Val(FileFPSText.Text) / Val(NewFilmSpeedText.Text))
            End If
         Else
            If MyPlayer.Media.Duration <> MyPlayer.Media.Length Then
               FFMpegArgs &= " -ss " & MyPlayer.Media.StartTime.TotalSeconds &
                  " -t " & MyPlayer.Media.Duration.TotalSeconds
            End If
         End If

         If DenoiseCheckBox.Checked Then
            ' When denoising, ffmpeg reads a script named after the input file in the temp folder
            ' rather than the input itself; the batch deletes that script after ffmpeg finishes.
            FFMpegArgs &= " -i ""%temp%\" & FileName & ".avs"""
         Else
            FFMpegArgs &= " -i """ & FileText.Text & """"
         End If

         If ChangeFilmSpeedCheckBox.Checked Then
            If AudioFileTextBox.Text <> "" Then
               ' An external audio file is added as a second input, with video taken from the
               ' first and audio from the second, and its length is limited to the video's
               ' duration, scaled by the speed ratio when speed changes.
               FFMpegArgs &= " -i """ & AudioFileTextBox.Text & """ -map 0:v -map 1:a" &
                  " -t " & MyPlayer.Media.Duration.TotalSeconds * (Val(FileFPSText.Text) / Val(NewFilmSpeedText.Text))
            End If
         Else
            If AudioFileTextBox.Text <> "" Then
               FFMpegArgs &= " -i """ & AudioFileTextBox.Text & """ -map 0:v -map 1:a" &
                  " -t " & MyPlayer.Media.Duration.TotalSeconds
            Else
               FFMpegArgs &= " -i """ & FileText.Text & """"
            End If
         End If
         '5.13    Find out if cropping needed.
         If CInt(WidthText.Text) + CInt(HeightText.Text) <> CInt(FileWText.Text) + CInt(FileHText.Text) Then
            FFMpegArgs &= " -vf ""crop='" & WidthText.Text & ":" & HeightText.Text & ":" & XText.Text & ":" & YText.Text & "'"
         End If

         '.5.44 leave byte aligned, ffmpeg can do without pad.
         If MyPlayer.Video.Brightness <> 0 Then
            If InStr(FFMpegArgs, "-vf") Then
               FFMpegArgs &= ","
            Else
               FFMpegArgs &= " -vf """
            End If
            FFMpegArgs &= "eq=brightness=" & MyPlayer.Video.Brightness * 0.4 '  .4 factor to compensate for ffmpeg.
         End If
         If MyPlayer.Video.Saturation <> 0 Then
            If InStr(FFMpegArgs, "-vf") Then
               FFMpegArgs &= ","
            Else
               FFMpegArgs &= " -vf """
            End If
            ' Player saturation of zero or below becomes an ffmpeg factor of 1 plus the value,
            ' e.g. -0.3 gives 0.7; positive values are multiplied by 9, e.g. 0.2 gives 1.8.
            If MyPlayer.Video.Saturation <= 0 Then
               FFMpegArgs &= "hue=s=" & 1 + MyPlayer.Video.Saturation
            Else
               FFMpegArgs &= "hue=s=" & (MyPlayer.Video.Saturation * 9) '   was 4
            End If
         End If

         If PadCheckBox.Checked Then
            If InStr(FFMpegArgs, "-vf") Then
               FFMpegArgs &= ","
            Else
               FFMpegArgs &= " -vf """
            End If
            ' Pads whichever side is short of 16:9. For a 1236x800 crop, 800/9*16 is about 1422,
            ' which is more than 1236, so the width is padded to ih/9*16; otherwise the height is
            ' padded to iw/16*9.
            If CInt(HeightText.Text) / 9 * 16 > CInt(WidthText.Text) Then
               FFMpegArgs &= "pad='ih/9*16:ih:-1:-1'"
            Else
               FFMpegArgs &= "pad='iw:iw/16*9:-1:-1'"
            End If
         End If

         If ChangeOutFPSCheckbox.Checked And NewOutFPSText.Text.Trim <> "" Then
            If InStr(FFMpegArgs, "-vf") Then
               FFMpegArgs &= ","
            Else
               FFMpegArgs &= " -vf """
            End If
            FFMpegArgs &= "framerate='fps=" & NewOutFPSText.Text & "'"
         End If

         If InStr(FFMpegArgs, "-vf") Then
            FFMpegArgs &= """"
         End If

         ' Audio is dropped by default. The file's own audio is stream-copied when speed is
         ' unchanged and audio is not removed. On a speed change it is slowed or sped up by atempo
         ' and re-encoded to MP3, e.g. 18/24 gives atempo=0.75. Ratios below 0.5, such as 10/24,
         ' are clamped to 0.5 after a warning.
         Dim audiocommand As String = " -an"
         If AudioFileTextBox.Text = "" Then
            If MyPlayer.Has.Audio And Not RemoveAudio.Checked Then
               If Val(NewFilmSpeedText.Text) = Val(FileFPSText.Text) Or Not ChangeFilmSpeedCheckBox.Checked Then   ' no speed change
                  audiocommand = " -acodec copy"
               Else
                  If Val(NewFilmSpeedText.Text) / Val(FileFPSText.Text) < 0.5 Then  ' ffmpeg can't support audio smaller then 2
                     MessageBox.Show("Audio speed canot be less than 1/2 original speed." & vbCrLf &
                                     "Defaulting to .5")
                     FFMpegArgs &= " -af ""atempo=.5""" '  Default to .5 speed.
                  Else
                     FFMpegArgs &= " -af ""atempo=" & Val(NewFilmSpeedText.Text) / Val(FileFPSText.Text) & """" '  Change speed of audio to match.

                  End If

                  audiocommand = " -acodec libmp3lame"
               End If
            End If
         Else
            ' An external MP3 is copied as is; any other extension is re-encoded to MP3.
            If UCase(MyAudioPlayer.Media.GetName(MediaName.Extension)) = ".MP3" Then
               audiocommand = " -acodec copy"
            Else
               audiocommand = " -acodec libmp3lame"
            End If
         End If
         ' Not going to change fps
         Dim vidcommand As String = "copy"
         ' Video is stream-copied only when no filter, no rate change, no height change and no
         ' denoise applies; any of these needs an x264 re-encode.
         If InStr(FFMpegArgs, "-vf") Or InStr(FFMpegArgs, "-r ") Or
            Not OutputHeight = CInt(FileHText.Text) Or DenoiseCheckBox.Checked Then
            'Need to reencode
            'To make better compatibility with encoder it needs to be copied into batfile.

            vidcommand = "libx264 -crf 23 -preset veryfast" &
               " -x264-params ref=1:bframes=0:keyint=12:min-keyint=1:qcomp=0.7:no-dct-decimate=1"
         End If
         If PadCheckBox.Checked Then

            ' 5.43 Minimum test needed
            Dim y As Integer = OutputHeight / 9 * 16
            If y Mod 2 <> 0 Then
               y -= 1
            End If
            FFMpegArgs &= " -vcodec " & vidcommand & audiocommand & " -s " & y & "x" & OutputHeight
         Else
            FFMpegArgs &= " -vcodec " & vidcommand & audiocommand
            ' Keeps the crop's aspect ratio at the chosen height, e.g. a 1236x800 crop at 720 high
            ' gives 1112, and -s is added only when this differs from the crop size.
            Dim x As Integer = (CInt(WidthText.Text) * OutputHeight) / CInt(HeightText.Text)
            If x Mod 2 <> 0 Then
               x -= 1
            End If
            ' 5.43
            If x <> CInt(WidthText.Text) Or OutputHeight <> CInt(HeightText.Text) Then FFMpegArgs &= " -s " & x.ToString & "x" & OutputHeight.ToString
         End If
         FFMpegArgs &= " """ & OutFile & """"
         ' Any earlier batch file is deleted with errors ignored, so a missing file does not stop
         ' the conversion.
         On Error Resume Next

            FileIO.FileSystem.DeleteFile(TmpPath & "Film_Crop_Bat.bat")
         On Error GoTo 0
         ' My computer.FileSystem.DeleteFile do not want to work after call.

         Dim BatchWriter As StreamWriter
         ' This method required wo delete file with datadeleted above.
         BatchWriter = My.Computer.FileSystem.OpenTextFileWriter(TmpPath & "Film_Crop_Bat.bat", True, New System.Text.UTF8Encoding(False))
         ' The lines are UTF-8, so cmd is switched to that code page first.
         BatchWriter.WriteLine("chcp 65001 > nul")
         If DenoiseCheckBox.Checked Then
            ' The denoise batch gets the level, input path and output path as quoted arguments and
            ' runs before ffmpeg.
            BatchWriter.WriteLine("call """ & Application.StartupPath & "\Denoise\Denoise.bat"" """ & Denoise_Level.SelectedItem & """ """ & FileText.Text & """ """ & OutFile & """")
         End If
         BatchWriter.WriteLine("""" & Application.StartupPath & "\ffmpeg.exe"" " & FFMpegArgs)
         If DenoiseCheckBox.Checked Then
            BatchWriter.WriteLine("del ""%temp%\" & FileName & ".avs""")
         End If
         ' The final pause keeps the console open so the ffmpeg output can be read once it
         ' finishes.
         BatchWriter.WriteLine("pause")
         BatchWriter.Close()
         With Process2.StartInfo
            .FileName = TmpPath & "Film_Crop_Bat.bat"
            ' Shell execution runs the batch in its own visible console, and the form does not
            ' wait for it to finish.
            .UseShellExecute = True 'started in BatFile
            .RedirectStandardError = False
            .CreateNoWindow = False 'need to see processing
         End With
         Process2.Start()
      End If
   End Sub

   Private Sub MyPlayer_MediaPositionChanged()
      'This event fires when the position of the media changes, if the media was running
      'This would also be a good place to update a position display
      'Another optio would be to use the status timer to update a position display, depending on how accurate 
      'you need your position display to be
      If MyPlayer.Position.FromStart >= MyPlayer.Media.Duration.Subtract(TimeSpan.FromMilliseconds(500)) Then
         MyPlayer.Pause()
         MyAudioPlayer.Pause()
         Play.BackgroundImage = My.Resources.play
      End If

      ' While an external track is shown and the video position is more than 500 ms before the
      ' audio's end, the audio is moved to the video position whenever they drift 500 ms or more
      ' apart, and resumed if the video is playing. Otherwise the audio is parked 600 ms before
      ' its end.
      If AudioFileTextBox.Visible And MyPlayer.Position.FromStart.TotalMilliseconds <= MyAudioPlayer.Media.Length.TotalMilliseconds - 500 Then
         If Math.Abs(MyPlayer.Position.FromStart.TotalMilliseconds -
                        MyAudioPlayer.Position.FromBegin.TotalMilliseconds) >= 500 Then
            If MyPlayer.Position.FromStart.TotalMilliseconds <= MyAudioPlayer.Media.Length.TotalMilliseconds - 500 Then
               MyAudioPlayer.Position.FromBegin = MyPlayer.Position.FromStart
               If Not MyPlayer.Paused And MyAudioPlayer.Paused Then
                  MyAudioPlayer.Resume()
               End If
            End If
         End If
      Else
         MyAudioPlayer.Position.Current = TimeSpan.FromMilliseconds(MyAudioPlayer.Media.Length.TotalMilliseconds - 600)
      End If
      ' Keeps the external audio from playing on after the video has been paused.
      If MyPlayer.Paused And Not MyAudioPlayer.Paused Then
         MyAudioPlayer.Pause()
      End If
      Update_Videotime()
   End Sub

   Private Sub MyAudioPlayer_MediaPositionChanged()
      ' Stops the external audio 500 ms before its end and holds it there, so it never runs out
      ' while the video keeps playing.
      If MyAudioPlayer.Position.Current >= MyAudioPlayer.Media.Length.Subtract(TimeSpan.FromMilliseconds(500)) Then
         MyAudioPlayer.Pause()
         MyAudioPlayer.Position.Current = MyAudioPlayer.Media.Length.Subtract(TimeSpan.FromMilliseconds(500))
      End If

   End Sub

   ''' <summary>
   ''' Shows position and length as hh:mm:ss, both scaled by old over new fps when speed changes.
   ''' For example, 60 s at 24 to 18 fps gives 60*1.333-0.5 = 79.5 s, shown as 00:01:19. The label
   ''' is left unchanged until a duration and both fps fields exist.
   ''' </summary>
   Private Sub Update_Videotime()

      If MyPlayer.Media.Duration.TotalSeconds > 0 And FileFPSText.Text <> "" And NewFilmSpeedText.Text <> "" Then
         Dim Position As Double

         ' Added call to set media time if film speed changed.
         '5.5.12 replaced position.current with position.fromstart
         Position = 0
         If ChangeFilmSpeedCheckBox.Checked Then
            MediaDuration = MyPlayer.Media.Duration.TotalSeconds * (Val(FileFPSText.Text) / Val(NewFilmSpeedText.Text)) - 0.5
            Position = MyPlayer.Position.FromStart.TotalSeconds * (Val(FileFPSText.Text) / Val(NewFilmSpeedText.Text))
         Else
            MediaDuration = MyPlayer.Media.Duration.TotalSeconds - 0.5
            Position = MyPlayer.Position.FromStart.TotalSeconds
         End If
         Dim ts As TimeSpan = TimeSpan.FromSeconds(MediaDuration)
         Dim tsnew As TimeSpan = TimeSpan.FromSeconds(Position)
         VideoTime.Text = Format(tsnew.Hours, "00") & ":" & Format(tsnew.Minutes, "00") & ":" & Format(tsnew.Seconds, "00") &
                          " / " & Format(ts.Hours, "00") & ":" & Format(ts.Minutes, "00") & ":" & Format(ts.Seconds, "00")
      End If
   End Sub
   Private Sub Splitter_Move(sender As Object, e As EventArgs) Handles Splitter1.Move, Splitter2.Move, Splitter3.Move, Splitter4.Move
      MyPlayer.Display.Update()
      SizeAdjust()
   End Sub

   ''' <summary>
   ''' Keeps the video surface the same size as its panel and places the control panel 2 pixels
   ''' below it.
   ''' </summary>
   Private Sub Panel1_SizeChanged(sender As Object, e As EventArgs) Handles Panel1.SizeChanged
      PictureBox1.Size = Panel1.Size
      Panel2.Top = Panel1.Bottom + 2

   End Sub

   Private Sub Play_Click(sender As Object, e As EventArgs) Handles Play.Click
      If MyPlayer.Paused Then
         ' Play is ignored within 300 ms of the end. The external audio resumes only if it is not
         ' within 300 ms of its own end.
         If MyPlayer.Position.FromStart < MyPlayer.Media.Duration.Subtract(TimeSpan.FromMilliseconds(300)) Then
            ' Resume sound when play pressed.
            MyPlayer.Resume()
            If MyAudioPlayer.Position.Current < MyAudioPlayer.Media.Length.Subtract(TimeSpan.FromMilliseconds(300)) Then
               MyAudioPlayer.Resume()
            End If
            Play.BackgroundImage = My.Resources.pause
         End If
      Else
         MyPlayer.Pause()
         MyAudioPlayer.Pause()
         Play.BackgroundImage = My.Resources.play
      End If
   End Sub

   ''' <summary>
   ''' Takes the Tag of the first checked radio button named with the RB prefix in Panel3. The
   ''' Adjust tag means the crop height in HeightText; any other tag is used as the height. If none
   ''' is checked, OutputHeight keeps its earlier value.
   ''' </summary>
   Private Sub GetOutputHeight()
      Dim x As Control
      For Each x In Panel3.Controls
         If Strings.Left(x.Name, 2) = "RB" Then
            With CType(x, RadioButton)
               If .Checked Then
                  If .Tag = "Adjust" Then
                     OutputHeight = HeightText.Text
                  Else
                     OutputHeight = .Tag
                  End If
                  Exit Sub
               End If
            End With
         End If
      Next

   End Sub

   Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
      If InStr(WebBrowser1.DocumentText, "version: ") Then
         Dim WebVersion As String =
            Mid$(WebBrowser1.DocumentText, InStr(WebBrowser1.DocumentText, "version:") + 9)

         Dim WebVersions As String() = WebVersion.Split(".")
         Dim VersionL As String() = MyVersion.Split(".")
         ' Convert version number to integer value.
         If CInt(WebVersions(0)) * 1000000 + CInt(WebVersions(1)) * 10000 + CInt(WebVersions(2)) * 100 + CInt(WebVersions(3)) >
            CInt(VersionL(0)) * 1000000 + CInt(VersionL(1)) * 10000 + CInt(VersionL(2)) * 100 + CInt(VersionL(3)) Then
            If vbYes = MsgBox("A new version " & WebVersion & " of Film_Crop is available." & vbCrLf &
               "You are currently running version " & MyVersion & "." & vbCrLf &
               "Do you want to download the new version?",
                              vbYesNo) Then
               ' Start your browser with the url
               Dim p As New Process()
               With p.StartInfo
                  .FileName = "http://www.videotools.example/Film_Crop/"
                  .Arguments = "" ' URL
                  .UseShellExecute = True
                  .RedirectStandardError = False
                  .CreateNoWindow = False
               End With
               p.Start()
               ' The application closes after the download page opens.
               Me.Close() ' Close the app.
            End If
         End If
      End If
   End Sub
   Private Sub CheckForUpdate()
      ' Only starts loading the version page; the comparison runs later in
      ' WebBrowser1_DocumentCompleted, once the page has arrived.
      WebBrowser1.Navigate("http://www.videotools.example/Film_Crop/version.htm")    '; Cache version file to see if a new version is available.
   End Sub
   Private Sub CombineFiles_Click(sender As Object, e As EventArgs) Handles CombineFiles.Click
      Form2.Show()
   End Sub

   ''' <summary>
   ''' Handles both the text and the checkbox, setting the preview rate to new over file fps, e.g.
   ''' 18/24 plays at 0.75, or back to 1 when speed change is off.
   ''' </summary>
   Private Sub NewFilmSpeed_TextChanged(sender As Object, e As EventArgs) Handles NewFilmSpeedText.TextChanged, ChangeFilmSpeedCheckBox.CheckedChanged
      If NewFilmSpeedText.Text <> "" And ChangeFilmSpeedCheckBox.Checked Then
         MyPlayer.Speed.Rate = Val(NewFilmSpeedText.Text) / Val(FileFPSText.Text)
      Else
         MyPlayer.Speed.Rate = 1
      End If
      Update_Videotime()
   End Sub

   Private Sub ChangeFilmSpeedCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ChangeFilmSpeedCheckBox.CheckedChanged
      FPSLabel.Enabled = ChangeFilmSpeedCheckBox.Checked
      NewFilmSpeedText.Enabled = ChangeFilmSpeedCheckBox.Checked
   End Sub
   Private Sub ChangeOutFPSCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ChangeOutFPSCheckbox.CheckedChanged
      FPSOutLabel.Enabled = ChangeOutFPSCheckbox.Checked
      NewOutFPSText.Enabled = ChangeOutFPSCheckbox.Checked

   End Sub
   Private Sub AddAudio_Click(sender As Object, e As EventArgs) Handles AddAudio.Click
      ' The button caption holds the state: Add Audio opens the picker form, and any other caption
      ' removes the external track and restores the video's own sound according to RemoveAudio.
      If AddAudio.Text = "Add Audio" Then
         Form3.Show()
      Else
         AudioFileLabel.Visible = False
         AudioFileTextBox.Text = ""
         AudioFileTextBox.Visible = False
         AddAudio.Text = "Add Audio"
         MyAudioPlayer.Reset()
         MyPlayer.Mute = RemoveAudio.Checked
         RemoveAudio.Visible = MyPlayer.Has.Audio
      End If
   End Sub

   ''' <summary>
   ''' A non-empty path loads the track paused at zero, rewinds the video and mutes its own sound so
   ''' only the external audio is heard. Clearing the path undoes all of this.
   ''' </summary>
   Private Sub AudioFileTextBox_TextChanged(sender As Object, e As EventArgs) Handles AudioFileTextBox.TextChanged
      ' Plays audiofile on load & different on select file.

      If AudioFileTextBox.Text <> "" Then
         ToolTip1.SetToolTip(AudioFileTextBox, AudioFileTextBox.Text)

         MyAudioPlayer.Play(AudioFileTextBox.Text)
         MyAudioPlayer.Pause()
         MyAudioPlayer.Position.Current = TimeSpan.Zero
         MyPlayer.Pause()
         Play.BackgroundImage = My.Resources.play
         MyPlayer.Position.FromStart = TimeSpan.Zero
         MyPlayer.Mute = True
         RemoveAudio.Visible = False
      Else
         MyAudioPlayer.Reset()
         AudioFileTextBox.Visible = False
         AudioFileLabel.Visible = False
         AddAudio.Text = "Add Audio"
         MyPlayer.Mute = RemoveAudio.Checked
         RemoveAudio.Visible = MyPlayer.Has.Audio
      End If

   End Sub

   Private Sub FileText_TextChanged(sender As Object, e As EventArgs) Handles FileText.TextChanged
      If FileText.Text <> "" Then
         AddAudio.Visible = True
         SetStart.Text = "Set Start"
         ToolTip1.SetToolTip(SetStart, "Set starting time of video.")
         SetEnd.Text = "Set End"
         ToolTip1.SetToolTip(SetEnd, "Set ending time of video.")
         SetStart.Visible = True
         SetEnd.Visible = True
      Else
         AddAudio.Visible = False
         SetStart.Visible = False
         SetEnd.Visible = False
      End If

   End Sub

   ''' <summary>
   ''' Setting the start reopens the file from the current position with the existing stop time, so
   ''' Position.FromStart zero now means the marked point and the tooltip shows it. Resetting
   ''' reopens from zero and returns to the same position.
   ''' </summary>
   Private Sub SetStart_Click(sender As Object, e As EventArgs) Handles SetStart.Click
      Me.Cursor = Cursors.WaitCursor
      ' Read before reopening, because Play resets the position.
      Dim CurrentPos As TimeSpan = MyPlayer.Position.Current

      If SetStart.Text = "Set Start" Then
         MyPlayer.Play(FileText.Text, CurrentPos, MyPlayer.Media.StopTime)
         MyPlayer.Display.Hold = True
         MyPlayer.Pause()
         MyPlayer.Position.FromStart = TimeSpan.Zero
         SetStart.Text = "Reset Start"
         ToolTip1.SetToolTip(SetStart, Format(MyPlayer.Media.StartTime.Hours, "00") & ":" & Format(MyPlayer.Media.StartTime.Minutes, "00") &
                     ":" & Format(MyPlayer.Media.StartTime.Seconds, "00"))
      Else
         MyPlayer.Play(FileText.Text, TimeSpan.Zero, MyPlayer.Media.StopTime)
         MyPlayer.Display.Hold = True
         MyPlayer.Pause()
         MyPlayer.Position.Current = CurrentPos
         SetStart.Text = "Set Start"
         ToolTip1.SetToolTip(SetStart, "Set starting time of video.")
      End If

      Me.Cursor = Cursors.Default
   End Sub

   Private Sub SetEnd_Click(sender As Object, e As EventArgs) Handles SetEnd.Click
      Me.Cursor = Cursors.WaitCursor

      Dim CurrentPos As TimeSpan = MyPlayer.Position.Current

      If SetEnd.Text = "Set End" Then
         ' Marks the current position as the stop time and steps back 556 ms from it, so the
         ' preview shows a frame inside the new range.
         MyPlayer.Play(FileText.Text, MyPlayer.Media.StartTime, CurrentPos)
         MyPlayer.Display.Hold = True
         MyPlayer.Pause()
         MyPlayer.Position.Current = CurrentPos.Subtract(TimeSpan.FromMilliseconds(556))
         SetEnd.Text = "Reset End"
         ToolTip1.SetToolTip(SetEnd, Format(CurrentPos.Hours, "00") & ":" & Format(CurrentPos.Minutes, "00") &
                                 ":" & Format(CurrentPos.Seconds, "00"))
      Else
         ' Reopens the file with the kept start and a zero stop time, then returns to the earlier
         ' position.
         MyPlayer.Play(FileText.Text, MyPlayer.Media.StartTime, TimeSpan.Zero)
         MyPlayer.Display.Hold = True
         MyPlayer.Pause()
         MyPlayer.Position.Current = CurrentPos
         SetEnd.Text = "Set End"
         ToolTip1.SetToolTip(SetEnd, "Set ending time of video.")
      End If

      Me.Cursor = Cursors.Default
   End Sub

   Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
      ' Reload drops unsaved in-memory setting changes first; the folders were already saved when
      ' set, so they survive.
      My.Settings.Reload()
      My.Settings.FormX = Me.Left
      My.Settings.FormY = Me.Top
      My.Settings.ChangeFPS = ChangeFilmSpeedCheckBox.Checked
      My.Settings.NewFPS = NewFilmSpeedText.Text
      My.Settings.ChangeOutFPS = ChangeOutFPSCheckbox.Checked
      My.Settings.NewOutFPS = NewOutFPSText.Text
      My.Settings.Pad16x9 = PadCheckBox.Checked
      My.Settings.Denoise = DenoiseCheckBox.Checked
      My.Settings.DenoiseLevel = Denoise_Level.SelectedItem
      My.Settings.RemoveAudio = RemoveAudio.Checked
      Dim x As Object
      ' Saves the Tag of the checked output-height radio button, which Form1_Load maps back with
      ' its Select Case.
      For Each x In Panel3.Controls
         With x
            If Strings.Left(.Name, 2) = "RB" Then
               With CType(x, RadioButton)
                  If .Checked Then
                     My.Settings.ResText = .Tag
                  End If
               End With

            End If
         End With
      Next

      My.Settings.Save()
   End Sub

   Private Sub BrightnessBar_ValueChanged(sender As Object, e As EventArgs) Handles BrightnessBar.ValueChanged
      ' Trackbar steps are shown in tenths, e.g. a value of 5 is shown as 0.5.
      BrightnessTextBox.Text = BrightnessBar.Value / 10
   End Sub

   Private Sub SaturationBar_ValueChanged(sender As Object, e As EventArgs) Handles SaturationBar.ValueChanged
      SaturationTextBox.Text = SaturationBar.Value / 10
   End Sub

   Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
      ' Start your browser with the url
      Dim p As New Process()
      With p.StartInfo
         .FileName = "http://www.videotools.example/"
         .Arguments = "" ' URL
         .UseShellExecute = True
         .RedirectStandardError = False
         .CreateNoWindow = False
      End With
      p.Start()
   End Sub

   Private Sub DenoiseCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DenoiseCheckBox.CheckedChanged
      If DenoiseCheckBox.Checked Then
         ' The add-on is detected only by its uninstaller under the 32-bit Program Files folder.
         ' If it is absent, the box is unchecked whether or not the download is chosen. Unchecking
         ' raises this handler again with the box off, which hides the level list.
         If Not My.Computer.FileSystem.FileExists(Environment.GetEnvironmentVariable("ProgramFiles(x86)") & "\AviSynth+\unins000.exe") Then
            Dim resp As DialogResult
            resp = MessageBox.Show("The Denoise function requires that" & vbCrLf &
                                   "AviSynthPlus be installed with" & vbCrLf &
                                   "several Plugins. Do you want to" & vbCrLf &
                                   "download and install AviSynthPlus?",
                                   "Enable Denoise",
                                   MessageBoxButtons.YesNo)
            If resp = DialogResult.No Then
               DenoiseCheckBox.Checked = False
            Else
               ' Start your browser with the url
               Dim p As New Process()
               With p.StartInfo
                  .FileName = "http://www.videotools.example/Film_Crop/Enable_Denoise.zip"
                  .Arguments = "" ' URL
                  .UseShellExecute = True
                  .RedirectStandardError = False
                  .CreateNoWindow = False
               End With
               p.Start()
            End If
            DenoiseCheckBox.Checked = False
            Exit Sub
         End If
      End If
      Denoise_Level.Visible = DenoiseCheckBox.Checked
   End Sub

   Private Sub RemoveAudio_CheckedChanged(sender As Object, e As EventArgs) Handles RemoveAudio.CheckedChanged
      ' Muting affects only the preview; the convert step reads RemoveAudio itself to choose -an.
      MyPlayer.Mute = RemoveAudio.Checked
   End Sub

End Class
