<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileList = New System.Windows.Forms.ListBox()
        Me.AddFilesButton = New System.Windows.Forms.Button()
        Me.AddFolderButton = New System.Windows.Forms.Button()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.AlgorthimBox = New System.Windows.Forms.ComboBox()
        Me.RandomizationBox = New System.Windows.Forms.ComboBox()
        Me.ShredButton = New System.Windows.Forms.Button()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExtrasToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(465, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Text = "Extras"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'FileList
        '
        Me.FileList.Location = New System.Drawing.Point(12, 27)
        Me.FileList.Name = "FileList"
        Me.FileList.Size = New System.Drawing.Size(360, 160)
        Me.FileList.TabIndex = 1
        '
        'AddFilesButton
        '
        Me.AddFilesButton.Location = New System.Drawing.Point(378, 27)
        Me.AddFilesButton.Name = "AddFilesButton"
        Me.AddFilesButton.Size = New System.Drawing.Size(75, 23)
        Me.AddFilesButton.TabIndex = 2
        Me.AddFilesButton.Text = "Add Files"
        '
        'AddFolderButton
        '
        Me.AddFolderButton.Location = New System.Drawing.Point(378, 56)
        Me.AddFolderButton.Name = "AddFolderButton"
        Me.AddFolderButton.Size = New System.Drawing.Size(75, 23)
        Me.AddFolderButton.TabIndex = 3
        Me.AddFolderButton.Text = "Add Folder"
        '
        'RemoveButton
        '
        Me.RemoveButton.Location = New System.Drawing.Point(378, 85)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(75, 23)
        Me.RemoveButton.TabIndex = 4
        Me.RemoveButton.Text = "Remove"
        '
        'AlgorthimBox
        '
        Me.AlgorthimBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AlgorthimBox.Location = New System.Drawing.Point(12, 193)
        Me.AlgorthimBox.Name = "AlgorthimBox"
        Me.AlgorthimBox.Size = New System.Drawing.Size(220, 21)
        Me.AlgorthimBox.TabIndex = 5
        '
        'RandomizationBox
        '
        Me.RandomizationBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RandomizationBox.Location = New System.Drawing.Point(238, 193)
        Me.RandomizationBox.Name = "RandomizationBox"
        Me.RandomizationBox.Size = New System.Drawing.Size(134, 21)
        Me.RandomizationBox.TabIndex = 6
        '
        'ShredButton
        '
        Me.ShredButton.Location = New System.Drawing.Point(378, 191)
        Me.ShredButton.Name = "ShredButton"
        Me.ShredButton.Size = New System.Drawing.Size(75, 23)
        Me.ShredButton.TabIndex = 7
        Me.ShredButton.Text = "Shred"
        '
        'StopButton
        '
        Me.StopButton.Enabled = False
        Me.StopButton.Location = New System.Drawing.Point(378, 220)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(75, 23)
        Me.StopButton.TabIndex = 8
        Me.StopButton.Text = "Stop"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 220)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(360, 23)
        Me.ProgressBar1.TabIndex = 9
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(12, 249)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(441, 13)
        Me.StatusLabel.TabIndex = 10
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 270)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StopButton)
        Me.Controls.Add(Me.ShredButton)
        Me.Controls.Add(Me.RandomizationBox)
        Me.Controls.Add(Me.AlgorthimBox)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.AddFolderButton)
        Me.Controls.Add(Me.AddFilesButton)
        Me.Controls.Add(Me.FileList)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.Text = "FreeShred"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileList As System.Windows.Forms.ListBox
    Friend WithEvents AddFilesButton As System.Windows.Forms.Button
    Friend WithEvents AddFolderButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents AlgorthimBox As System.Windows.Forms.ComboBox
    Friend WithEvents RandomizationBox As System.Windows.Forms.ComboBox
    Friend WithEvents ShredButton As System.Windows.Forms.Button
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
