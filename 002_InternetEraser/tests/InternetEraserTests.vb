Imports System.IO

''' <summary>
''' Extras > Internet Eraser, opened from the main window as a user opens it.
''' </summary>
Public Class InternetEraserTests
    ' Starts Mono's timer thread now: xunit's runner makes its first timer as the process
    ' exits, and Mono crashes (SIGABRT) when it must start that thread during shutdown.
    Shared Sub New()
        Threading.Tasks.Task.Delay(1).Wait()
    End Sub

    ' On this machine the Windows profile folders are relative names in the working directory.
    Private ReadOnly Profile As String = "C:\Users\" & Environment.UserName & "\AppData\"
    Private ReadOnly History As String = Profile & "Local\Microsoft\Windows\History"
    Private ReadOnly Cookies As String = Profile & "Roaming\Microsoft\Windows\Cookies"

    <Fact>
    Public Sub EraseWipesTheTickedKindsOnlyAndTheWindowOpensAgain()
        Directory.CreateDirectory(Path.Combine(History, "sub"))
        File.WriteAllText(Path.Combine(History, "a.dat"), "visited")
        File.WriteAllText(Path.Combine(History, "sub", "b.dat"), "visited")
        Directory.CreateDirectory(Cookies)
        File.WriteAllText(Path.Combine(Cookies, "c.txt"), "cookie")
        Try
            Dim Window As New FreeShred.Main
            Window.Show()
            Dim MenuItem As ToolStripItem = FreeShred.Plugins.ExtrasMenu.DropDownItems.Cast(Of ToolStripItem).First(Function(Item) Item.Text = "Internet Eraser")
            MenuItem.PerformClick()
            Dim Eraser As Form = Application.OpenForms("InternetEraserForm")
            CType(Eraser.Controls("CheckBox1"), CheckBox).Checked = True
            CType(Eraser.Controls("Button1"), Button).PerformClick()
            Assert.False(Directory.Exists(History))
            Assert.Equal("cookie", File.ReadAllText(Path.Combine(Cookies, "c.txt")))
            Eraser.Close()
            Assert.False(Eraser.Visible)
            MenuItem.PerformClick()
            Assert.True(Eraser.Visible)
            ' Only a user's close is turned into a hide: the open window lets the program exit.
            Dim Exiting As New ComponentModel.CancelEventArgs
            Application.Exit(Exiting)
            Assert.False(Exiting.Cancel)
        Finally
            If Directory.Exists(History) Then Directory.Delete(History, True)
            Directory.Delete(Cookies, True)
        End Try
    End Sub
End Class
