' Adds an Internet Eraser entry to the host's Extras menu and opens one shared eraser window from
' it. Start adds the menu item, and WithEvents routes its clicks to the handler below. Every click
' reuses the single form created with the plugin. Close removes the item and disposes that form.
Imports FreeShred.ShredAPI

Public Class InternetEraser
    Implements FreeShred.Plugins.FreeShredPlugin
    Private Path As String = ""
    Public WithEvents MenuItem As ToolStripMenuItem
    Private IEForm As New InternetEraserForm
    Public Sub Close() Implements FreeShred.Plugins.FreeShredPlugin.Close
        FreeShred.Plugins.ExtrasMenu.DropDownItems.Remove(MenuItem)
        IEForm.Dispose()
    End Sub
    Public Property FilePath() As String Implements FreeShred.Plugins.FreeShredPlugin.FilePath
        Get
            FilePath = Path
        End Get
        Set(ByVal value As String)
            Path = value
        End Set
    End Property

    Public Function MaxVersion() As System.Version Implements FreeShred.Plugins.FreeShredPlugin.MaxVersion
        Return New System.Version(2, 0, 0, 0)
    End Function

    Public Function MinVersion() As System.Version Implements FreeShred.Plugins.FreeShredPlugin.MinVersion
        Return New System.Version(1, 0, 0, 0)
    End Function

    Public Function Name() As String Implements FreeShred.Plugins.FreeShredPlugin.Name
        Name = "Internet Eraser"
    End Function

    Public Sub Start() Implements FreeShred.Plugins.FreeShredPlugin.Start
        MenuItem = FreeShred.Plugins.ExtrasMenu.DropDownItems.Add("Internet Eraser")
    End Sub
    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem.Click

        Try
            ' The host's main form is the owner. When Show throws, for example while the window is
            ' already open, the catch brings the existing window forward instead.
            IEForm.Show(FreeShred.Plugins.MainForm)
        Catch
            IEForm.Activate()
        End Try

    End Sub
End Class
