<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CombineFilesButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.AddFilesButton = New System.Windows.Forms.Button()
        Me.VideoDuration = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.AudioDuration = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.CombineProcess = New System.Diagnostics.Process()
        Me.AudioFile = New System.Windows.Forms.Label()
        Me.AddToVideo = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Play = New System.Windows.Forms.Button()
        Me.VideoTime = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FileContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FileContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(160, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(358, 24)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "* Selected file will replace audio on video."
        '
        'CombineFilesButton
        '
        Me.CombineFilesButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CombineFilesButton.Location = New System.Drawing.Point(12, 390)
        Me.CombineFilesButton.Name = "CombineFilesButton"
        Me.CombineFilesButton.Size = New System.Drawing.Size(119, 38)
        Me.CombineFilesButton.TabIndex = 11
        Me.CombineFilesButton.Text = "Combine Files"
        Me.CombineFilesButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Location = New System.Drawing.Point(614, 12)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(70, 38)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.CloseButton, "Close Audio Function")
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(160, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(430, 24)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "* Left click to select  * Right click to move or delete."
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(4, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(688, 320)
        Me.Panel1.TabIndex = 8
        '
        'AddFilesButton
        '
        Me.AddFilesButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFilesButton.Location = New System.Drawing.Point(12, 12)
        Me.AddFilesButton.Name = "AddFilesButton"
        Me.AddFilesButton.Size = New System.Drawing.Size(86, 38)
        Me.AddFilesButton.TabIndex = 7
        Me.AddFilesButton.Text = "Add Files"
        Me.AddFilesButton.UseVisualStyleBackColor = True
        '
        'VideoDuration
        '
        Me.VideoDuration.AutoSize = True
        Me.VideoDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideoDuration.Location = New System.Drawing.Point(170, 390)
        Me.VideoDuration.Name = "VideoDuration"
        Me.VideoDuration.Size = New System.Drawing.Size(215, 24)
        Me.VideoDuration.TabIndex = 13
        Me.VideoDuration.Text = "Video Duration: 00:00:00"
        Me.ToolTip1.SetToolTip(Me.VideoDuration, "Duration Of Video File")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Audio Files| *.mp3; *.wav; *.wma;*.avi"
        Me.OpenFileDialog1.Multiselect = True
        '
        'AudioDuration
        '
        Me.AudioDuration.AutoSize = True
        Me.AudioDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AudioDuration.Location = New System.Drawing.Point(427, 390)
        Me.AudioDuration.Name = "AudioDuration"
        Me.AudioDuration.Size = New System.Drawing.Size(261, 24)
        Me.AudioDuration.TabIndex = 14
        Me.AudioDuration.Text = "Total Audio Duration: 00:00:00"
        Me.ToolTip1.SetToolTip(Me.AudioDuration, "Total Duration Of Files In Collection")
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "mp4"
        Me.SaveFileDialog1.Filter = "Audio Files| *.mp3; *.wav; *.wma;*.aac"
        '
        'CombineProcess
        '
        Me.CombineProcess.StartInfo.Domain = ""
        Me.CombineProcess.StartInfo.LoadUserProfile = False
        Me.CombineProcess.StartInfo.Password = Nothing
        Me.CombineProcess.StartInfo.StandardErrorEncoding = Nothing
        Me.CombineProcess.StartInfo.StandardOutputEncoding = Nothing
        Me.CombineProcess.StartInfo.UserName = ""
        Me.CombineProcess.SynchronizingObject = Me
        '
        'AudioFile
        '
        Me.AudioFile.AutoSize = True
        Me.AudioFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AudioFile.Location = New System.Drawing.Point(141, 497)
        Me.AudioFile.Name = "AudioFile"
        Me.AudioFile.Size = New System.Drawing.Size(96, 24)
        Me.AudioFile.TabIndex = 15
        Me.AudioFile.Text = "Audio File"
        Me.ToolTip1.SetToolTip(Me.AudioFile, "Selectted Audio File")
        Me.AudioFile.Visible = False
        '
        'AddToVideo
        '
        Me.AddToVideo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddToVideo.Location = New System.Drawing.Point(12, 496)
        Me.AddToVideo.Name = "AddToVideo"
        Me.AddToVideo.Size = New System.Drawing.Size(116, 25)
        Me.AddToVideo.TabIndex = 16
        Me.AddToVideo.Text = "Add To Video"
        Me.ToolTip1.SetToolTip(Me.AddToVideo, "Add Selected Audio File To Video")
        Me.AddToVideo.UseVisualStyleBackColor = True
        Me.AddToVideo.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Play)
        Me.Panel2.Controls.Add(Me.VideoTime)
        Me.Panel2.Controls.Add(Me.TrackBar1)
        Me.Panel2.Location = New System.Drawing.Point(145, 444)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(547, 52)
        Me.Panel2.TabIndex = 60
        '
        'Play
        '
        Me.Play.BackgroundImage = My.Resources.Resources.play
        Me.Play.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Play.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Play.Location = New System.Drawing.Point(0, -1)
        Me.Play.Name = "Play"
        Me.Play.Size = New System.Drawing.Size(34, 34)
        Me.Play.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.Play, "Play / Pause")
        Me.Play.UseVisualStyleBackColor = True
        '
        'VideoTime
        '
        Me.VideoTime.AutoSize = True
        Me.VideoTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideoTime.Location = New System.Drawing.Point(385, 28)
        Me.VideoTime.Name = "VideoTime"
        Me.VideoTime.Size = New System.Drawing.Size(145, 20)
        Me.VideoTime.TabIndex = 83
        Me.VideoTime.Text = "00:00:00 / 00:00:00"
        Me.VideoTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.VideoTime, "Elapsed Audio Time / Duration Of Audio File")
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 0
        Me.TrackBar1.Location = New System.Drawing.Point(38, -1)
        Me.TrackBar1.Maximum = 100000
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(509, 45)
        Me.TrackBar1.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.TrackBar1, "Position In Selected Audio File")
        '
        'FileContext
        '
        Me.FileContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveUp, Me.MoveDown, Me.Delete})
        Me.FileContext.Name = "FileContext"
        Me.FileContext.ShowImageMargin = False
        Me.FileContext.Size = New System.Drawing.Size(171, 94)
        Me.FileContext.Text = "File Option"
        '
        'MoveUp
        '
        Me.MoveUp.Name = "MoveUp"
        Me.MoveUp.Size = New System.Drawing.Size(170, 30)
        Me.MoveUp.Text = "↑ Move Up"
        '
        'MoveDown
        '
        Me.MoveDown.Name = "MoveDown"
        Me.MoveDown.Size = New System.Drawing.Size(170, 30)
        Me.MoveDown.Text = "↓ Move Down"
        '
        'Delete
        '
        Me.Delete.Name = "Delete"
        Me.Delete.Size = New System.Drawing.Size(170, 30)
        Me.Delete.Text = "X Delete"
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 524)
        Me.Controls.Add(Me.AddToVideo)
        Me.Controls.Add(Me.AudioFile)
        Me.Controls.Add(Me.AudioDuration)
        Me.Controls.Add(Me.VideoDuration)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CombineFilesButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.AddFilesButton)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Form3"
        Me.Text = "Add Audio To Replace Audio On Video"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FileContext.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents CombineFilesButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents AddFilesButton As Button
    Friend WithEvents VideoDuration As Label
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents AudioDuration As Label
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents CombineProcess As Process
    Friend WithEvents AddToVideo As Button
    Friend WithEvents AudioFile As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Play As Button
    Friend WithEvents VideoTime As Label
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents FileContext As ContextMenuStrip
    Friend WithEvents MoveUp As ToolStripMenuItem
    Friend WithEvents MoveDown As ToolStripMenuItem
    Friend WithEvents Delete As ToolStripMenuItem
End Class
