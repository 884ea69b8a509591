''' <summary>
''' The main window: a list of files and folders sent through one Shredder, and the plugin host.
''' </summary>
Public Class Main
    ''' <summary>
    ''' One Shredder serves every shred started from this window, and the test reads its
    ''' AlgorthimList. WithEvents lets the Handles clauses below bind to its events.
    ''' </summary>
    Public WithEvents Shredder As New Shredder
    ''' <summary>
    ''' The WipeAbort handler sets this flag. Each Shred click resets it, and the loop checks it
    ''' after every item.
    ''' </summary>
    Private Aborted As Boolean = False

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' AlgorthimList stays Nothing when the ShredAlgorthims folder could not be read.
        If Shredder.AlgorthimList IsNot Nothing Then
            For Each Algorthim As Shredder.ShredAlgorthim In Shredder.AlgorthimList
                AlgorthimBox.Items.Add(Algorthim.Name)
            Next
        End If
        If AlgorthimBox.Items.Count > 0 Then AlgorthimBox.SelectedIndex = 0
        ' Enum.GetNames returns the names in order of value. So while the enum values run 0, 1, 2
        ' and so on, a box index equals the enum value, both here and when it is read back in
        ' ShredButton_Click.
        RandomizationBox.Items.AddRange([Enum].GetNames(GetType(Shredder.RandomizationType)))
        RandomizationBox.SelectedIndex = Shredder.RandomizationType.Intermittent
        StatusLabel.Text = Shredder.Status
        ' MainForm and ExtrasMenu are set before LoadPlugins, which starts each admitted plugin.
        ' The main-window test finds one Extras item per loaded plugin, in the same order.
        Plugins.MainForm = Me
        Plugins.ExtrasMenu = ExtrasToolStripMenuItem
        Plugins.LoadPlugins(IO.Path.Combine(Application.StartupPath, "Plugins"))
    End Sub
    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Each loaded plugin is closed when the window closes; the main-window test then finds the
        ' Extras menu empty.
        For Each Plugin As Plugins.FreeShredPlugin In Plugins.Plugins
            Plugin.Close()
        Next
    End Sub

#Region "List"
    Private Sub AddFilesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFilesButton.Click
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then FileList.Items.AddRange(OpenFileDialog1.FileNames)
    End Sub
    Private Sub AddFolderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFolderButton.Click
        If FolderBrowserDialog1.ShowDialog(Me) = DialogResult.OK Then FileList.Items.Add(FolderBrowserDialog1.SelectedPath)
    End Sub
    Private Sub RemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveButton.Click
        If FileList.SelectedIndex >= 0 Then FileList.Items.RemoveAt(FileList.SelectedIndex)
    End Sub
#End Region

#Region "Shredding"
    Private Sub ShredButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShredButton.Click
        ' With no algorithm selected, for example when AlgorthimList was Nothing, the click does
        ' nothing.
        If AlgorthimBox.SelectedIndex < 0 Then Exit Sub
        ' Main_Load filled AlgorthimBox in AlgorthimList order, so the box index selects the
        ' matching algorithm.
        Dim Algorthim As Shredder.ShredAlgorthim = Shredder.AlgorthimList(AlgorthimBox.SelectedIndex)
        Dim RandomType As Shredder.RandomizationType = RandomizationBox.SelectedIndex
        Aborted = False
        ' The count is reset so that the final status reports only this run's errors.
        Shredder.ErrorCount = 0
        ShredButton.Enabled = False
        StopButton.Enabled = True
        ' ToArray takes a copy because the loop removes finished entries from FileList.Items while
        ' walking it.
        For Each Item As String In FileList.Items.Cast(Of String).ToArray()
            If IO.Directory.Exists(Item) Then
                Shredder.WipeFolder(Item, Algorthim, RandomType)
            Else
                Shredder.WipeFile(Item, Algorthim, RandomType)
            End If
            ' Entries that are gone are taken off the list; a failed or stopped one stays.
            If Not IO.File.Exists(Item) AndAlso Not IO.Directory.Exists(Item) Then FileList.Items.Remove(Item)
            ' A stop takes effect only after the current item's wipe returns.
            If Aborted Then Exit For
        Next
        StopButton.Enabled = False
        ShredButton.Enabled = True
        ' A clean run of two files ends as "Finished, 0 error(s).", which the main-window test
        ' checks.
        StatusLabel.Text = If(Aborted, "Stopped", "Finished") & ", " & Shredder.ErrorCount & " error(s)."
    End Sub
    Private Sub StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopButton.Click
        Shredder.StopShred()
    End Sub
    Private Sub Shredder_WipeAbort() Handles Shredder.WipeAbort
        Aborted = True
    End Sub
    Private Sub Shredder_MaximumProgressFound(ByVal MaxProgress As ULong) Handles Shredder.MaximumProgressFound
        ProgressBar1.Value = 0
        ' The value is zeroed before Maximum changes, so a leftover value from a larger earlier
        ' run never sits above the new maximum.
        ProgressBar1.Maximum = MaxProgress
    End Sub
    Private Sub Shredder_ProgressUpdate(ByVal Progress As ULong) Handles Shredder.ProgressUpdate
        ProgressBar1.Value = Progress
    End Sub
    Private Sub Shredder_StatusUpdate() Handles Shredder.StatusUpdate
        StatusLabel.Text = Shredder.Status
    End Sub
    Private Sub Shredder_ErrorOccured(ByVal Message As String) Handles Shredder.ErrorOccured
        ' The error text shows until the next status update, or until the summary line replaces it
        ' at the end of the run.
        StatusLabel.Text = Message
    End Sub
#End Region

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.ShowDialog(Me)
    End Sub
End Class
