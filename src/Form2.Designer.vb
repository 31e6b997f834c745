<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.AddFileButton = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CombineButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.CombineProcess = New System.Diagnostics.Process()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FileContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'AddFileButton
        '
        Me.AddFileButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFileButton.Location = New System.Drawing.Point(20, 12)
        Me.AddFileButton.Name = "AddFileButton"
        Me.AddFileButton.Size = New System.Drawing.Size(79, 38)
        Me.AddFileButton.TabIndex = 1
        Me.AddFileButton.Text = "Add File"
        Me.AddFileButton.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Video Files|*.mp4; *.avi; *.m4v; *.mkv; *.mov; *.mpeg; *.mpg; *.wmv|All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(12, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(688, 320)
        Me.Panel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(157, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(445, 24)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "* Right click on a file to move or delete it from the list."
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(618, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 38)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.Button2, "Close /Exit Combine Function")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CombineButton
        '
        Me.CombineButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CombineButton.Location = New System.Drawing.Point(23, 400)
        Me.CombineButton.Name = "CombineButton"
        Me.CombineButton.Size = New System.Drawing.Size(171, 38)
        Me.CombineButton.TabIndex = 5
        Me.CombineButton.Text = "Combine Video Files"
        Me.ToolTip1.SetToolTip(Me.CombineButton, "Combine Files In Order Selected")
        Me.CombineButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(157, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(361, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "* All files should have the same formatting."
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "mp4"
        Me.SaveFileDialog1.Filter = "Video Files|*.mp4; *.avi; *.m4v; *.mkv; *.mov; *.mpeg; *.mpg; *.wmv|All Files|*.*"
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
        'FileContext
        '
        Me.FileContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveUp, Me.MoveDown, Me.Delete})
        Me.FileContext.Name = "FileContext"
        Me.FileContext.ShowImageMargin = False
        Me.FileContext.Size = New System.Drawing.Size(123, 70)
        Me.FileContext.Text = "File Option"
        '
        'MoveUp
        '
        Me.MoveUp.Name = "MoveUp"
        Me.MoveUp.Size = New System.Drawing.Size(122, 22)
        Me.MoveUp.Text = "↑ Move Up"
        '
        'MoveDown
        '
        Me.MoveDown.Name = "MoveDown"
        Me.MoveDown.Size = New System.Drawing.Size(122, 22)
        Me.MoveDown.Text = "↓ Move Down"
        '
        'Delete
        '
        Me.Delete.Name = "Delete"
        Me.Delete.Size = New System.Drawing.Size(122, 22)
        Me.Delete.Text = "X Delete"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(712, 450)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CombineButton)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.AddFileButton)
        Me.Name = "Form2"
        Me.Text = "Combine  Video Files"
        Me.FileContext.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AddFileButton As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents CombineButton As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents CombineProcess As Process
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents FileContext As ContextMenuStrip
    Friend WithEvents MoveUp As ToolStripMenuItem
    Friend WithEvents MoveDown As ToolStripMenuItem
    Friend WithEvents Delete As ToolStripMenuItem
End Class
