<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()>
   Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Me.Panel2 = New System.Windows.Forms.Panel()
      Me.SetEnd = New System.Windows.Forms.Button()
      Me.SetStart = New System.Windows.Forms.Button()
      Me.AudioFileLabel = New System.Windows.Forms.Label()
      Me.AudioFileTextBox = New System.Windows.Forms.TextBox()
      Me.Play = New System.Windows.Forms.Button()
      Me.VideoTime = New System.Windows.Forms.Label()
      Me.TrackBar1 = New System.Windows.Forms.TrackBar()
      Me.HeightText = New System.Windows.Forms.TextBox()
      Me.WidthText = New System.Windows.Forms.TextBox()
      Me.YText = New System.Windows.Forms.TextBox()
      Me.XText = New System.Windows.Forms.TextBox()
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.Splitter4 = New System.Windows.Forms.Splitter()
      Me.Splitter3 = New System.Windows.Forms.Splitter()
      Me.Splitter2 = New System.Windows.Forms.Splitter()
      Me.Splitter1 = New System.Windows.Forms.Splitter()
      Me.PictureBox1 = New System.Windows.Forms.PictureBox()
      Me.Label9 = New System.Windows.Forms.Label()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.FileHText = New System.Windows.Forms.TextBox()
      Me.FileWText = New System.Windows.Forms.TextBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.FileFPSText = New System.Windows.Forms.TextBox()
      Me.FileText = New System.Windows.Forms.TextBox()
      Me.LocFileButton = New System.Windows.Forms.Button()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
      Me.Process2 = New System.Diagnostics.Process()
      Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
      Me.BrightnessBar = New System.Windows.Forms.TrackBar()
      Me.Label11 = New System.Windows.Forms.Label()
      Me.Label12 = New System.Windows.Forms.Label()
      Me.Label13 = New System.Windows.Forms.Label()
      Me.Label14 = New System.Windows.Forms.Label()
      Me.Label15 = New System.Windows.Forms.Label()
      Me.Label16 = New System.Windows.Forms.Label()
      Me.SaturationBar = New System.Windows.Forms.TrackBar()
      Me.PictureBox5 = New System.Windows.Forms.PictureBox()
      Me.PictureBox2 = New System.Windows.Forms.PictureBox()
      Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
      Me.AddAudio = New System.Windows.Forms.Button()
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.CombineFiles = New System.Windows.Forms.Button()
      Me.Panel3 = New System.Windows.Forms.Panel()
      Me.Label10 = New System.Windows.Forms.Label()
      Me.RB1080 = New System.Windows.Forms.RadioButton()
      Me.RB720 = New System.Windows.Forms.RadioButton()
      Me.RB480 = New System.Windows.Forms.RadioButton()
      Me.RBAdjust = New System.Windows.Forms.RadioButton()
      Me.PadCheckBox = New System.Windows.Forms.CheckBox()
      Me.ConvertButton = New System.Windows.Forms.Button()
      Me.NewFilmSpeedText = New System.Windows.Forms.TextBox()
      Me.ChangeFilmSpeedCheckBox = New System.Windows.Forms.CheckBox()
      Me.BrightnessTextBox = New System.Windows.Forms.TextBox()
      Me.SaturationTextBox = New System.Windows.Forms.TextBox()
      Me.NewOutFPSText = New System.Windows.Forms.TextBox()
      Me.ChangeOutFPSCheckbox = New System.Windows.Forms.CheckBox()
      Me.DenoiseCheckBox = New System.Windows.Forms.CheckBox()
      Me.Denoise_Level = New System.Windows.Forms.ComboBox()
      Me.Panel4 = New System.Windows.Forms.Panel()
      Me.FPSOutLabel = New System.Windows.Forms.Label()
      Me.Label17 = New System.Windows.Forms.Label()
      Me.FPSLabel = New System.Windows.Forms.Label()
      Me.Button1 = New System.Windows.Forms.Button()
      Me.RemoveAudio = New System.Windows.Forms.CheckBox()
      Me.Panel2.SuspendLayout()
      CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Panel1.SuspendLayout()
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.BrightnessBar, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.SaturationBar, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Panel3.SuspendLayout()
      Me.Panel4.SuspendLayout()
      Me.SuspendLayout()
      '
      'Panel2
      '
      Me.Panel2.Controls.Add(Me.SetEnd)
      Me.Panel2.Controls.Add(Me.SetStart)
      Me.Panel2.Controls.Add(Me.AudioFileLabel)
      Me.Panel2.Controls.Add(Me.AudioFileTextBox)
      Me.Panel2.Controls.Add(Me.Play)
      Me.Panel2.Controls.Add(Me.VideoTime)
      Me.Panel2.Controls.Add(Me.TrackBar1)
      Me.Panel2.Location = New System.Drawing.Point(358, 472)
      Me.Panel2.Name = "Panel2"
      Me.Panel2.Size = New System.Drawing.Size(756, 91)
      Me.Panel2.TabIndex = 59
      '
      'SetEnd
      '
      Me.SetEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SetEnd.Location = New System.Drawing.Point(656, 57)
      Me.SetEnd.Name = "SetEnd"
      Me.SetEnd.Size = New System.Drawing.Size(93, 28)
      Me.SetEnd.TabIndex = 90
      Me.SetEnd.Text = "Set End"
      Me.ToolTip1.SetToolTip(Me.SetEnd, "Set ending time of video.")
      Me.SetEnd.UseVisualStyleBackColor = True
      Me.SetEnd.Visible = False
      '
      'SetStart
      '
      Me.SetStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SetStart.Location = New System.Drawing.Point(10, 57)
      Me.SetStart.Name = "SetStart"
      Me.SetStart.Size = New System.Drawing.Size(102, 28)
      Me.SetStart.TabIndex = 89
      Me.SetStart.Text = "Set Start"
      Me.ToolTip1.SetToolTip(Me.SetStart, "Set starting time of video.")
      Me.SetStart.UseVisualStyleBackColor = True
      Me.SetStart.Visible = False
      '
      'AudioFileLabel
      '
      Me.AudioFileLabel.AutoSize = True
      Me.AudioFileLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.AudioFileLabel.Location = New System.Drawing.Point(3, 34)
      Me.AudioFileLabel.Name = "AudioFileLabel"
      Me.AudioFileLabel.Size = New System.Drawing.Size(83, 20)
      Me.AudioFileLabel.TabIndex = 84
      Me.AudioFileLabel.Text = "Audio File:"
      Me.AudioFileLabel.Visible = False
      '
      'AudioFileTextBox
      '
      Me.AudioFileTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.AudioFileTextBox.Location = New System.Drawing.Point(84, 30)
      Me.AudioFileTextBox.Name = "AudioFileTextBox"
      Me.AudioFileTextBox.ReadOnly = True
      Me.AudioFileTextBox.Size = New System.Drawing.Size(515, 26)
      Me.AudioFileTextBox.TabIndex = 84
      Me.AudioFileTextBox.Text = "AudioFileTextBox"
      Me.ToolTip1.SetToolTip(Me.AudioFileTextBox, "Selected Audio File For Video")
      Me.AudioFileTextBox.Visible = False
      '
      'Play
      '
      Me.Play.BackgroundImage = Global.Film_Crop.My.Resources.Resources.play
      Me.Play.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
      Me.Play.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Play.Location = New System.Drawing.Point(0, -1)
      Me.Play.Name = "Play"
      Me.Play.Size = New System.Drawing.Size(34, 34)
      Me.Play.TabIndex = 29
      Me.Play.UseVisualStyleBackColor = True
      '
      'VideoTime
      '
      Me.VideoTime.AutoSize = True
      Me.VideoTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.VideoTime.Location = New System.Drawing.Point(604, 28)
      Me.VideoTime.Name = "VideoTime"
      Me.VideoTime.Size = New System.Drawing.Size(145, 20)
      Me.VideoTime.TabIndex = 83
      Me.VideoTime.Text = "00:00:00 / 00:00:00"
      Me.VideoTime.TextAlign = System.Drawing.ContentAlignment.TopRight
      Me.ToolTip1.SetToolTip(Me.VideoTime, "Time Elapsed / Total Time")
      '
      'TrackBar1
      '
      Me.TrackBar1.LargeChange = 0
      Me.TrackBar1.Location = New System.Drawing.Point(34, 3)
      Me.TrackBar1.Maximum = 100000
      Me.TrackBar1.Name = "TrackBar1"
      Me.TrackBar1.Size = New System.Drawing.Size(721, 45)
      Me.TrackBar1.TabIndex = 24
      '
      'HeightText
      '
      Me.HeightText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.HeightText.Location = New System.Drawing.Point(266, 134)
      Me.HeightText.Name = "HeightText"
      Me.HeightText.ReadOnly = True
      Me.HeightText.Size = New System.Drawing.Size(64, 26)
      Me.HeightText.TabIndex = 58
      Me.HeightText.Text = "0"
      Me.ToolTip1.SetToolTip(Me.HeightText, "Cropped Height")
      '
      'WidthText
      '
      Me.WidthText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.WidthText.Location = New System.Drawing.Point(266, 102)
      Me.WidthText.Name = "WidthText"
      Me.WidthText.ReadOnly = True
      Me.WidthText.Size = New System.Drawing.Size(64, 26)
      Me.WidthText.TabIndex = 57
      Me.WidthText.Text = "0"
      Me.ToolTip1.SetToolTip(Me.WidthText, "Cropped Width")
      '
      'YText
      '
      Me.YText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.YText.Location = New System.Drawing.Point(266, 70)
      Me.YText.Name = "YText"
      Me.YText.ReadOnly = True
      Me.YText.Size = New System.Drawing.Size(64, 26)
      Me.YText.TabIndex = 56
      Me.YText.Text = "0"
      Me.ToolTip1.SetToolTip(Me.YText, "Crop Top")
      '
      'XText
      '
      Me.XText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.XText.Location = New System.Drawing.Point(266, 38)
      Me.XText.Name = "XText"
      Me.XText.ReadOnly = True
      Me.XText.Size = New System.Drawing.Size(64, 26)
      Me.XText.TabIndex = 55
      Me.XText.Text = "0"
      Me.ToolTip1.SetToolTip(Me.XText, "Crop Left")
      '
      'Panel1
      '
      Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
      Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.Panel1.Controls.Add(Me.Splitter4)
      Me.Panel1.Controls.Add(Me.Splitter3)
      Me.Panel1.Controls.Add(Me.Splitter2)
      Me.Panel1.Controls.Add(Me.Splitter1)
      Me.Panel1.Controls.Add(Me.PictureBox1)
      Me.Panel1.Location = New System.Drawing.Point(357, 44)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(759, 427)
      Me.Panel1.TabIndex = 54
      '
      'Splitter4
      '
      Me.Splitter4.BackColor = System.Drawing.Color.Red
      Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.Splitter4.Location = New System.Drawing.Point(3, 422)
      Me.Splitter4.MinSize = 0
      Me.Splitter4.Name = "Splitter4"
      Me.Splitter4.Size = New System.Drawing.Size(751, 3)
      Me.Splitter4.TabIndex = 4
      Me.Splitter4.TabStop = False
      Me.ToolTip1.SetToolTip(Me.Splitter4, "Crop Bottom")
      '
      'Splitter3
      '
      Me.Splitter3.BackColor = System.Drawing.Color.Red
      Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
      Me.Splitter3.Location = New System.Drawing.Point(3, 0)
      Me.Splitter3.MinSize = 0
      Me.Splitter3.Name = "Splitter3"
      Me.Splitter3.Size = New System.Drawing.Size(751, 3)
      Me.Splitter3.TabIndex = 3
      Me.Splitter3.TabStop = False
      Me.ToolTip1.SetToolTip(Me.Splitter3, "Crop Top")
      '
      'Splitter2
      '
      Me.Splitter2.BackColor = System.Drawing.Color.Red
      Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
      Me.Splitter2.Location = New System.Drawing.Point(754, 0)
      Me.Splitter2.MinSize = 0
      Me.Splitter2.Name = "Splitter2"
      Me.Splitter2.Size = New System.Drawing.Size(3, 425)
      Me.Splitter2.TabIndex = 2
      Me.Splitter2.TabStop = False
      Me.ToolTip1.SetToolTip(Me.Splitter2, "Crop Right")
      '
      'Splitter1
      '
      Me.Splitter1.BackColor = System.Drawing.Color.Red
      Me.Splitter1.Location = New System.Drawing.Point(0, 0)
      Me.Splitter1.MinSize = 0
      Me.Splitter1.Name = "Splitter1"
      Me.Splitter1.Size = New System.Drawing.Size(3, 425)
      Me.Splitter1.TabIndex = 1
      Me.Splitter1.TabStop = False
      Me.ToolTip1.SetToolTip(Me.Splitter1, "Crop Left")
      '
      'PictureBox1
      '
      Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
      Me.PictureBox1.Name = "PictureBox1"
      Me.PictureBox1.Size = New System.Drawing.Size(207, 130)
      Me.PictureBox1.TabIndex = 5
      Me.PictureBox1.TabStop = False
      '
      'Label9
      '
      Me.Label9.AutoSize = True
      Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label9.Location = New System.Drawing.Point(200, 140)
      Me.Label9.Name = "Label9"
      Me.Label9.Size = New System.Drawing.Size(60, 20)
      Me.Label9.TabIndex = 52
      Me.Label9.Text = "Height:"
      Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label8
      '
      Me.Label8.AutoSize = True
      Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label8.Location = New System.Drawing.Point(206, 108)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(54, 20)
      Me.Label8.TabIndex = 51
      Me.Label8.Text = "Width:"
      Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label7
      '
      Me.Label7.AutoSize = True
      Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label7.Location = New System.Drawing.Point(236, 76)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(24, 20)
      Me.Label7.TabIndex = 50
      Me.Label7.Text = "Y:"
      Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label6
      '
      Me.Label6.AutoSize = True
      Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label6.Location = New System.Drawing.Point(236, 44)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(24, 20)
      Me.Label6.TabIndex = 49
      Me.Label6.Text = "X:"
      Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label5.Location = New System.Drawing.Point(2, 108)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(89, 20)
      Me.Label5.TabIndex = 48
      Me.Label5.Text = "File Height:"
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label4.Location = New System.Drawing.Point(8, 76)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(83, 20)
      Me.Label4.TabIndex = 47
      Me.Label4.Text = "File Width:"
      '
      'FileHText
      '
      Me.FileHText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FileHText.Location = New System.Drawing.Point(97, 105)
      Me.FileHText.Name = "FileHText"
      Me.FileHText.ReadOnly = True
      Me.FileHText.Size = New System.Drawing.Size(64, 26)
      Me.FileHText.TabIndex = 46
      Me.FileHText.Text = "0"
      Me.ToolTip1.SetToolTip(Me.FileHText, "Height Of Selected File")
      '
      'FileWText
      '
      Me.FileWText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FileWText.Location = New System.Drawing.Point(97, 73)
      Me.FileWText.Name = "FileWText"
      Me.FileWText.ReadOnly = True
      Me.FileWText.Size = New System.Drawing.Size(64, 26)
      Me.FileWText.TabIndex = 45
      Me.FileWText.Text = "0"
      Me.ToolTip1.SetToolTip(Me.FileWText, "Width Of Selected File")
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label2.Location = New System.Drawing.Point(18, 41)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(73, 20)
      Me.Label2.TabIndex = 38
      Me.Label2.Text = "File FPS:"
      '
      'FileFPSText
      '
      Me.FileFPSText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FileFPSText.Location = New System.Drawing.Point(97, 41)
      Me.FileFPSText.Name = "FileFPSText"
      Me.FileFPSText.ReadOnly = True
      Me.FileFPSText.Size = New System.Drawing.Size(64, 26)
      Me.FileFPSText.TabIndex = 36
      Me.FileFPSText.Text = "0"
      Me.ToolTip1.SetToolTip(Me.FileFPSText, "FPS Of Selected File")
      '
      'FileText
      '
      Me.FileText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FileText.Location = New System.Drawing.Point(38, 1)
      Me.FileText.Name = "FileText"
      Me.FileText.ReadOnly = True
      Me.FileText.Size = New System.Drawing.Size(547, 26)
      Me.FileText.TabIndex = 33
      Me.ToolTip1.SetToolTip(Me.FileText, "Input File Name")
      '
      'LocFileButton
      '
      Me.LocFileButton.Font = New System.Drawing.Font("Wingdings", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LocFileButton.Location = New System.Drawing.Point(586, 1)
      Me.LocFileButton.Name = "LocFileButton"
      Me.LocFileButton.Size = New System.Drawing.Size(47, 26)
      Me.LocFileButton.TabIndex = 35
      Me.LocFileButton.Text = "···"
      Me.ToolTip1.SetToolTip(Me.LocFileButton, "Select Input File")
      Me.LocFileButton.UseVisualStyleBackColor = True
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.Location = New System.Drawing.Point(1, 1)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(38, 20)
      Me.Label1.TabIndex = 34
      Me.Label1.Text = "File:"
      '
      'OpenFileDialog1
      '
      Me.OpenFileDialog1.Filter = "Video Files| *.mp4; *.mkv; *.mov; *.wmv|All Files|*.*"
      '
      'Process2
      '
      Me.Process2.StartInfo.Domain = ""
      Me.Process2.StartInfo.LoadUserProfile = False
      Me.Process2.StartInfo.Password = Nothing
      Me.Process2.StartInfo.StandardErrorEncoding = Nothing
      Me.Process2.StartInfo.StandardOutputEncoding = Nothing
      Me.Process2.StartInfo.UserName = ""
      Me.Process2.SynchronizingObject = Me
      '
      'WebBrowser1
      '
      Me.WebBrowser1.Location = New System.Drawing.Point(931, -2)
      Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
      Me.WebBrowser1.Name = "WebBrowser1"
      Me.WebBrowser1.Size = New System.Drawing.Size(58, 40)
      Me.WebBrowser1.TabIndex = 61
      Me.WebBrowser1.Visible = False
      '
      'BrightnessBar
      '
      Me.BrightnessBar.BackColor = System.Drawing.SystemColors.Control
      Me.BrightnessBar.LargeChange = 2
      Me.BrightnessBar.Location = New System.Drawing.Point(213, 194)
      Me.BrightnessBar.Maximum = 200
      Me.BrightnessBar.Name = "BrightnessBar"
      Me.BrightnessBar.Orientation = System.Windows.Forms.Orientation.Vertical
      Me.BrightnessBar.Size = New System.Drawing.Size(45, 163)
      Me.BrightnessBar.TabIndex = 62
      Me.BrightnessBar.TickFrequency = 30
      Me.BrightnessBar.TickStyle = System.Windows.Forms.TickStyle.Both
      Me.ToolTip1.SetToolTip(Me.BrightnessBar, "Adjust Brightness Of Video Display And Output")
      Me.BrightnessBar.Value = 100
      '
      'Label11
      '
      Me.Label11.AutoSize = True
      Me.Label11.Location = New System.Drawing.Point(197, 198)
      Me.Label11.Name = "Label11"
      Me.Label11.Size = New System.Drawing.Size(19, 13)
      Me.Label11.TabIndex = 71
      Me.Label11.Text = "10"
      '
      'Label12
      '
      Me.Label12.AutoSize = True
      Me.Label12.Location = New System.Drawing.Point(200, 269)
      Me.Label12.Name = "Label12"
      Me.Label12.Size = New System.Drawing.Size(13, 13)
      Me.Label12.TabIndex = 72
      Me.Label12.Text = "0"
      '
      'Label13
      '
      Me.Label13.AutoSize = True
      Me.Label13.Location = New System.Drawing.Point(195, 341)
      Me.Label13.Name = "Label13"
      Me.Label13.Size = New System.Drawing.Size(22, 13)
      Me.Label13.TabIndex = 73
      Me.Label13.Text = "-10"
      '
      'Label14
      '
      Me.Label14.AutoSize = True
      Me.Label14.Location = New System.Drawing.Point(296, 341)
      Me.Label14.Name = "Label14"
      Me.Label14.Size = New System.Drawing.Size(25, 13)
      Me.Label14.TabIndex = 76
      Me.Label14.Text = " -10"
      '
      'Label15
      '
      Me.Label15.AutoSize = True
      Me.Label15.Location = New System.Drawing.Point(302, 268)
      Me.Label15.Name = "Label15"
      Me.Label15.Size = New System.Drawing.Size(13, 13)
      Me.Label15.TabIndex = 75
      Me.Label15.Text = "0"
      '
      'Label16
      '
      Me.Label16.AutoSize = True
      Me.Label16.Location = New System.Drawing.Point(303, 198)
      Me.Label16.Name = "Label16"
      Me.Label16.Size = New System.Drawing.Size(19, 13)
      Me.Label16.TabIndex = 74
      Me.Label16.Text = "10"
      '
      'SaturationBar
      '
      Me.SaturationBar.BackColor = System.Drawing.SystemColors.Control
      Me.SaturationBar.LargeChange = 2
      Me.SaturationBar.Location = New System.Drawing.Point(260, 194)
      Me.SaturationBar.Margin = New System.Windows.Forms.Padding(0)
      Me.SaturationBar.Maximum = 100
      Me.SaturationBar.Minimum = -100
      Me.SaturationBar.Name = "SaturationBar"
      Me.SaturationBar.Orientation = System.Windows.Forms.Orientation.Vertical
      Me.SaturationBar.Size = New System.Drawing.Size(45, 163)
      Me.SaturationBar.TabIndex = 80
      Me.SaturationBar.TickFrequency = 30
      Me.SaturationBar.TickStyle = System.Windows.Forms.TickStyle.Both
      Me.ToolTip1.SetToolTip(Me.SaturationBar, "Adjust Saturation Of Video Display And Output")
      '
      'PictureBox5
      '
      Me.PictureBox5.Image = Global.Film_Crop.My.Resources.Resources.Saturation
      Me.PictureBox5.Location = New System.Drawing.Point(273, 360)
      Me.PictureBox5.Name = "PictureBox5"
      Me.PictureBox5.Size = New System.Drawing.Size(27, 68)
      Me.PictureBox5.TabIndex = 81
      Me.PictureBox5.TabStop = False
      '
      'PictureBox2
      '
      Me.PictureBox2.Image = Global.Film_Crop.My.Resources.Resources.Bright
      Me.PictureBox2.Location = New System.Drawing.Point(224, 362)
      Me.PictureBox2.Name = "PictureBox2"
      Me.PictureBox2.Size = New System.Drawing.Size(23, 68)
      Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.PictureBox2.TabIndex = 77
      Me.PictureBox2.TabStop = False
      '
      'SaveFileDialog1
      '
      Me.SaveFileDialog1.Filter = "Video Files| *.mp4; *.mkv; *.mov; *.wmv; .avi"
      '
      'AddAudio
      '
      Me.AddAudio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.AddAudio.Location = New System.Drawing.Point(213, 489)
      Me.AddAudio.Name = "AddAudio"
      Me.AddAudio.Size = New System.Drawing.Size(93, 28)
      Me.AddAudio.TabIndex = 83
      Me.AddAudio.Text = "Add Audio"
      Me.ToolTip1.SetToolTip(Me.AddAudio, "Add Or Delete Audio File")
      Me.AddAudio.UseVisualStyleBackColor = True
      Me.AddAudio.Visible = False
      '
      'ToolTip1
      '
      Me.ToolTip1.AutomaticDelay = 0
      '
      'CombineFiles
      '
      Me.CombineFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CombineFiles.Location = New System.Drawing.Point(28, 579)
      Me.CombineFiles.Name = "CombineFiles"
      Me.CombineFiles.Size = New System.Drawing.Size(118, 31)
      Me.CombineFiles.TabIndex = 88
      Me.CombineFiles.Text = "Combine Files"
      Me.ToolTip1.SetToolTip(Me.CombineFiles, "Combine Multiple Files Into Single Video File")
      Me.CombineFiles.UseVisualStyleBackColor = True
      '
      'Panel3
      '
      Me.Panel3.Controls.Add(Me.Label10)
      Me.Panel3.Controls.Add(Me.RB1080)
      Me.Panel3.Controls.Add(Me.RB720)
      Me.Panel3.Controls.Add(Me.RB480)
      Me.Panel3.Controls.Add(Me.RBAdjust)
      Me.Panel3.Location = New System.Drawing.Point(14, 39)
      Me.Panel3.Name = "Panel3"
      Me.Panel3.Size = New System.Drawing.Size(152, 134)
      Me.Panel3.TabIndex = 87
      Me.ToolTip1.SetToolTip(Me.Panel3, "Output Resolution")
      '
      'Label10
      '
      Me.Label10.AutoSize = True
      Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label10.Location = New System.Drawing.Point(3, 8)
      Me.Label10.Name = "Label10"
      Me.Label10.Size = New System.Drawing.Size(138, 20)
      Me.Label10.TabIndex = 33
      Me.Label10.Text = "Output Resolution"
      '
      'RB1080
      '
      Me.RB1080.AutoSize = True
      Me.RB1080.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.RB1080.Location = New System.Drawing.Point(7, 104)
      Me.RB1080.Name = "RB1080"
      Me.RB1080.Size = New System.Drawing.Size(73, 24)
      Me.RB1080.TabIndex = 3
      Me.RB1080.Tag = "1080"
      Me.RB1080.Text = "1080P"
      Me.RB1080.UseVisualStyleBackColor = True
      '
      'RB720
      '
      Me.RB720.AutoSize = True
      Me.RB720.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.RB720.Location = New System.Drawing.Point(7, 81)
      Me.RB720.Name = "RB720"
      Me.RB720.Size = New System.Drawing.Size(64, 24)
      Me.RB720.TabIndex = 2
      Me.RB720.Tag = "720"
      Me.RB720.Text = "720P"
      Me.RB720.UseVisualStyleBackColor = True
      '
      'RB480
      '
      Me.RB480.AutoSize = True
      Me.RB480.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.RB480.Location = New System.Drawing.Point(7, 58)
      Me.RB480.Name = "RB480"
      Me.RB480.Size = New System.Drawing.Size(64, 24)
      Me.RB480.TabIndex = 1
      Me.RB480.Tag = "480"
      Me.RB480.Text = "480P"
      Me.RB480.UseVisualStyleBackColor = True
      '
      'RBAdjust
      '
      Me.RBAdjust.AutoSize = True
      Me.RBAdjust.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.RBAdjust.Location = New System.Drawing.Point(7, 31)
      Me.RBAdjust.Name = "RBAdjust"
      Me.RBAdjust.Size = New System.Drawing.Size(125, 24)
      Me.RBAdjust.TabIndex = 0
      Me.RBAdjust.Tag = "Adjust"
      Me.RBAdjust.Text = "Adjusted Size"
      Me.RBAdjust.UseVisualStyleBackColor = True
      '
      'PadCheckBox
      '
      Me.PadCheckBox.AutoSize = True
      Me.PadCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.PadCheckBox.Location = New System.Drawing.Point(7, 183)
      Me.PadCheckBox.Name = "PadCheckBox"
      Me.PadCheckBox.Size = New System.Drawing.Size(170, 24)
      Me.PadCheckBox.TabIndex = 86
      Me.PadCheckBox.Text = "Pad To 16x9 Aspect"
      Me.ToolTip1.SetToolTip(Me.PadCheckBox, "Pad to 16x9 Aspect Ratio")
      Me.PadCheckBox.UseVisualStyleBackColor = True
      '
      'ConvertButton
      '
      Me.ConvertButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ConvertButton.Location = New System.Drawing.Point(40, 387)
      Me.ConvertButton.Name = "ConvertButton"
      Me.ConvertButton.Size = New System.Drawing.Size(79, 26)
      Me.ConvertButton.TabIndex = 85
      Me.ConvertButton.Text = "Convert"
      Me.ToolTip1.SetToolTip(Me.ConvertButton, "Create Output File")
      Me.ConvertButton.UseVisualStyleBackColor = True
      '
      'NewFilmSpeedText
      '
      Me.NewFilmSpeedText.Enabled = False
      Me.NewFilmSpeedText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.NewFilmSpeedText.Location = New System.Drawing.Point(75, 234)
      Me.NewFilmSpeedText.Name = "NewFilmSpeedText"
      Me.NewFilmSpeedText.Size = New System.Drawing.Size(64, 26)
      Me.NewFilmSpeedText.TabIndex = 6
      Me.NewFilmSpeedText.Text = "18"
      Me.ToolTip1.SetToolTip(Me.NewFilmSpeedText, "Change speed of input video. Typically 16fps for Standard 8mm or 18fps for Super " &
        "8mm.")
      '
      'ChangeFilmSpeedCheckBox
      '
      Me.ChangeFilmSpeedCheckBox.AutoSize = True
      Me.ChangeFilmSpeedCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ChangeFilmSpeedCheckBox.Location = New System.Drawing.Point(6, 208)
      Me.ChangeFilmSpeedCheckBox.Name = "ChangeFilmSpeedCheckBox"
      Me.ChangeFilmSpeedCheckBox.Size = New System.Drawing.Size(168, 24)
      Me.ChangeFilmSpeedCheckBox.TabIndex = 88
      Me.ChangeFilmSpeedCheckBox.Text = "Change Film Speed"
      Me.ToolTip1.SetToolTip(Me.ChangeFilmSpeedCheckBox, "Change speed of input video. Typically 16fps for Standard 8mm or 18fps for Super " &
        "8mm.")
      Me.ChangeFilmSpeedCheckBox.UseVisualStyleBackColor = True
      '
      'BrightnessTextBox
      '
      Me.BrightnessTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.BrightnessTextBox.Location = New System.Drawing.Point(216, 433)
      Me.BrightnessTextBox.Name = "BrightnessTextBox"
      Me.BrightnessTextBox.ReadOnly = True
      Me.BrightnessTextBox.Size = New System.Drawing.Size(38, 26)
      Me.BrightnessTextBox.TabIndex = 89
      Me.BrightnessTextBox.Text = "0"
      Me.BrightnessTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      Me.ToolTip1.SetToolTip(Me.BrightnessTextBox, "Brightness")
      '
      'SaturationTextBox
      '
      Me.SaturationTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.SaturationTextBox.Location = New System.Drawing.Point(264, 433)
      Me.SaturationTextBox.Name = "SaturationTextBox"
      Me.SaturationTextBox.ReadOnly = True
      Me.SaturationTextBox.Size = New System.Drawing.Size(38, 26)
      Me.SaturationTextBox.TabIndex = 90
      Me.SaturationTextBox.Text = "0"
      Me.SaturationTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      Me.ToolTip1.SetToolTip(Me.SaturationTextBox, "Saturation")
      '
      'NewOutFPSText
      '
      Me.NewOutFPSText.Enabled = False
      Me.NewOutFPSText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.NewOutFPSText.Location = New System.Drawing.Point(76, 288)
      Me.NewOutFPSText.Name = "NewOutFPSText"
      Me.NewOutFPSText.Size = New System.Drawing.Size(64, 26)
      Me.NewOutFPSText.TabIndex = 89
      Me.NewOutFPSText.Text = "24"
      Me.ToolTip1.SetToolTip(Me.NewOutFPSText, "Change output fps to smooth video without changing playback speed.")
      '
      'ChangeOutFPSCheckbox
      '
      Me.ChangeOutFPSCheckbox.AutoSize = True
      Me.ChangeOutFPSCheckbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ChangeOutFPSCheckbox.Location = New System.Drawing.Point(7, 262)
      Me.ChangeOutFPSCheckbox.Name = "ChangeOutFPSCheckbox"
      Me.ChangeOutFPSCheckbox.Size = New System.Drawing.Size(172, 24)
      Me.ChangeOutFPSCheckbox.TabIndex = 91
      Me.ChangeOutFPSCheckbox.Text = "Change Output FPS"
      Me.ToolTip1.SetToolTip(Me.ChangeOutFPSCheckbox, "Change output fps to smooth video without changing playback speed.")
      Me.ChangeOutFPSCheckbox.UseVisualStyleBackColor = True
      '
      'DenoiseCheckBox
      '
      Me.DenoiseCheckBox.AutoSize = True
      Me.DenoiseCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.DenoiseCheckBox.Location = New System.Drawing.Point(6, 317)
      Me.DenoiseCheckBox.Name = "DenoiseCheckBox"
      Me.DenoiseCheckBox.Size = New System.Drawing.Size(169, 24)
      Me.DenoiseCheckBox.TabIndex = 92
      Me.DenoiseCheckBox.Text = "Denoise Output File"
      Me.ToolTip1.SetToolTip(Me.DenoiseCheckBox, "Enable Denoise On Output File")
      Me.DenoiseCheckBox.UseVisualStyleBackColor = True
      '
      'Denoise_Level
      '
      Me.Denoise_Level.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.Denoise_Level.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Denoise_Level.FormattingEnabled = True
      Me.Denoise_Level.Items.AddRange(New Object() {"Low", "Medium", "High", "Very High", "Max"})
      Me.Denoise_Level.Location = New System.Drawing.Point(32, 342)
      Me.Denoise_Level.Name = "Denoise_Level"
      Me.Denoise_Level.Size = New System.Drawing.Size(97, 28)
      Me.Denoise_Level.TabIndex = 92
      Me.ToolTip1.SetToolTip(Me.Denoise_Level, "Amount of Denoise to apply.")
      Me.Denoise_Level.Visible = False
      '
      'Panel4
      '
      Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.Panel4.Controls.Add(Me.Denoise_Level)
      Me.Panel4.Controls.Add(Me.DenoiseCheckBox)
      Me.Panel4.Controls.Add(Me.NewOutFPSText)
      Me.Panel4.Controls.Add(Me.ChangeOutFPSCheckbox)
      Me.Panel4.Controls.Add(Me.FPSOutLabel)
      Me.Panel4.Controls.Add(Me.NewFilmSpeedText)
      Me.Panel4.Controls.Add(Me.ChangeFilmSpeedCheckBox)
      Me.Panel4.Controls.Add(Me.Label17)
      Me.Panel4.Controls.Add(Me.Panel3)
      Me.Panel4.Controls.Add(Me.PadCheckBox)
      Me.Panel4.Controls.Add(Me.ConvertButton)
      Me.Panel4.Controls.Add(Me.FPSLabel)
      Me.Panel4.Location = New System.Drawing.Point(5, 149)
      Me.Panel4.Name = "Panel4"
      Me.Panel4.Size = New System.Drawing.Size(184, 424)
      Me.Panel4.TabIndex = 84
      '
      'FPSOutLabel
      '
      Me.FPSOutLabel.AutoSize = True
      Me.FPSOutLabel.Enabled = False
      Me.FPSOutLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FPSOutLabel.Location = New System.Drawing.Point(30, 264)
      Me.FPSOutLabel.Name = "FPSOutLabel"
      Me.FPSOutLabel.Size = New System.Drawing.Size(44, 20)
      Me.FPSOutLabel.TabIndex = 90
      Me.FPSOutLabel.Text = "FPS:"
      '
      'Label17
      '
      Me.Label17.AutoSize = True
      Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label17.Location = New System.Drawing.Point(5, 10)
      Me.Label17.Name = "Label17"
      Me.Label17.Size = New System.Drawing.Size(161, 20)
      Me.Label17.TabIndex = 6
      Me.Label17.Text = "Output Parameters"
      '
      'FPSLabel
      '
      Me.FPSLabel.AutoSize = True
      Me.FPSLabel.Enabled = False
      Me.FPSLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FPSLabel.Location = New System.Drawing.Point(29, 210)
      Me.FPSLabel.Name = "FPSLabel"
      Me.FPSLabel.Size = New System.Drawing.Size(44, 20)
      Me.FPSLabel.TabIndex = 84
      Me.FPSLabel.Text = "FPS:"
      '
      'Button1
      '
      Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Button1.Location = New System.Drawing.Point(1032, 8)
      Me.Button1.Name = "Button1"
      Me.Button1.Size = New System.Drawing.Size(75, 28)
      Me.Button1.TabIndex = 91
      Me.Button1.Text = "Website"
      Me.Button1.UseVisualStyleBackColor = True
      '
      'RemoveAudio
      '
      Me.RemoveAudio.AutoSize = True
      Me.RemoveAudio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.RemoveAudio.Location = New System.Drawing.Point(663, 4)
      Me.RemoveAudio.Name = "RemoveAudio"
      Me.RemoveAudio.Size = New System.Drawing.Size(132, 24)
      Me.RemoveAudio.TabIndex = 92
      Me.RemoveAudio.Text = "Remove Audio"
      Me.RemoveAudio.UseVisualStyleBackColor = True
      Me.RemoveAudio.Visible = False
      '
      'Form1
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(1124, 617)
      Me.Controls.Add(Me.RemoveAudio)
      Me.Controls.Add(Me.Button1)
      Me.Controls.Add(Me.SaturationTextBox)
      Me.Controls.Add(Me.BrightnessTextBox)
      Me.Controls.Add(Me.Label14)
      Me.Controls.Add(Me.Label15)
      Me.Controls.Add(Me.Label16)
      Me.Controls.Add(Me.CombineFiles)
      Me.Controls.Add(Me.Panel4)
      Me.Controls.Add(Me.AddAudio)
      Me.Controls.Add(Me.PictureBox5)
      Me.Controls.Add(Me.SaturationBar)
      Me.Controls.Add(Me.PictureBox2)
      Me.Controls.Add(Me.Label13)
      Me.Controls.Add(Me.Label12)
      Me.Controls.Add(Me.Label11)
      Me.Controls.Add(Me.BrightnessBar)
      Me.Controls.Add(Me.WebBrowser1)
      Me.Controls.Add(Me.HeightText)
      Me.Controls.Add(Me.WidthText)
      Me.Controls.Add(Me.YText)
      Me.Controls.Add(Me.XText)
      Me.Controls.Add(Me.Panel1)
      Me.Controls.Add(Me.Label9)
      Me.Controls.Add(Me.Label8)
      Me.Controls.Add(Me.Label7)
      Me.Controls.Add(Me.Label6)
      Me.Controls.Add(Me.Label5)
      Me.Controls.Add(Me.Label4)
      Me.Controls.Add(Me.FileHText)
      Me.Controls.Add(Me.FileWText)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.FileFPSText)
      Me.Controls.Add(Me.FileText)
      Me.Controls.Add(Me.LocFileButton)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.Panel2)
      Me.MinimumSize = New System.Drawing.Size(1140, 656)
      Me.Name = "Form1"
      Me.Text = "Film_Crop"
      Me.Panel2.ResumeLayout(False)
      Me.Panel2.PerformLayout()
      CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Panel1.ResumeLayout(False)
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.BrightnessBar, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.SaturationBar, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Panel3.ResumeLayout(False)
      Me.Panel3.PerformLayout()
      Me.Panel4.ResumeLayout(False)
      Me.Panel4.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

   Friend WithEvents Panel2 As Panel
   Friend WithEvents TrackBar1 As TrackBar
   Friend WithEvents Play As Button
   Friend WithEvents HeightText As TextBox
   Friend WithEvents WidthText As TextBox
   Friend WithEvents YText As TextBox
   Friend WithEvents XText As TextBox
   Friend WithEvents Panel1 As Panel
   Friend WithEvents Splitter4 As Splitter
   Friend WithEvents Splitter3 As Splitter
   Friend WithEvents Splitter2 As Splitter
   Friend WithEvents Splitter1 As Splitter
   Friend WithEvents Label9 As Label
   Friend WithEvents Label8 As Label
   Friend WithEvents Label7 As Label
   Friend WithEvents Label6 As Label
   Friend WithEvents Label5 As Label
   Friend WithEvents Label4 As Label
   Friend WithEvents FileHText As TextBox
   Friend WithEvents FileWText As TextBox
   Friend WithEvents Label2 As Label
   Friend WithEvents FileFPSText As TextBox
   Friend WithEvents FileText As TextBox
   Friend WithEvents LocFileButton As Button
   Friend WithEvents Label1 As Label
   Friend WithEvents OpenFileDialog1 As OpenFileDialog
   Friend WithEvents Process2 As Process
   Friend WithEvents WebBrowser1 As WebBrowser
   Friend WithEvents BrightnessBar As TrackBar
   Friend WithEvents Label14 As Label
   Friend WithEvents Label15 As Label
   Friend WithEvents Label16 As Label
   Friend WithEvents Label13 As Label
   Friend WithEvents Label12 As Label
   Friend WithEvents Label11 As Label
   Friend WithEvents PictureBox2 As PictureBox
   Friend WithEvents SaturationBar As TrackBar
   Friend WithEvents PictureBox5 As PictureBox
   Friend WithEvents SaveFileDialog1 As SaveFileDialog
   Friend WithEvents VideoTime As Label
   Friend WithEvents AddAudio As Button
   Friend WithEvents AudioFileLabel As Label
   Friend WithEvents AudioFileTextBox As TextBox
   Friend WithEvents ToolTip1 As ToolTip
   Friend WithEvents CombineFiles As Button
   Friend WithEvents Panel4 As Panel
   Friend WithEvents Panel3 As Panel
   Friend WithEvents Label10 As Label
   Friend WithEvents RB1080 As RadioButton
   Friend WithEvents RB720 As RadioButton
   Friend WithEvents RB480 As RadioButton
   Friend WithEvents RBAdjust As RadioButton
   Friend WithEvents PadCheckBox As CheckBox
   Friend WithEvents ConvertButton As Button
   Friend WithEvents FPSLabel As Label
   Friend WithEvents Label17 As Label
   Friend WithEvents SetEnd As Button
   Friend WithEvents SetStart As Button
   Friend WithEvents NewFilmSpeedText As TextBox
   Friend WithEvents ChangeFilmSpeedCheckBox As CheckBox
   Friend WithEvents SaturationTextBox As TextBox
   Friend WithEvents BrightnessTextBox As TextBox
   Friend WithEvents PictureBox1 As PictureBox
   Friend WithEvents Button1 As Button
   Friend WithEvents NewOutFPSText As TextBox
   Friend WithEvents ChangeOutFPSCheckbox As CheckBox
   Friend WithEvents FPSOutLabel As Label
   Friend WithEvents DenoiseCheckBox As CheckBox
   Friend WithEvents Denoise_Level As ComboBox
   Friend WithEvents RemoveAudio As CheckBox
End Class
