Imports System.IO
Imports System.Reflection

''' <summary>A plugin for a later program version; Start must never run.</summary>
Public Class FuturePlugin
    Implements Plugins.FreeShredPlugin
    ''' <summary>
    ''' Close sets this flag, which the error-handler test checks.
    ''' </summary>
    Public Closed As Boolean
    Public Property FilePath As String Implements Plugins.FreeShredPlugin.FilePath
    Public Sub Start() Implements Plugins.FreeShredPlugin.Start
        ' A Start that throws fails any test in which this plugin gets started.
        Throw New InvalidOperationException("started")
    End Sub
    Public Sub Close() Implements Plugins.FreeShredPlugin.Close
        Closed = True
    End Sub
    Public Function Name() As String Implements Plugins.FreeShredPlugin.Name
        Return "Future"
    End Function
    Public Function MinVersion() As Version Implements Plugins.FreeShredPlugin.MinVersion
        ' A range of 3.0 to 4.0 lies above the 1.05 shown by the About box, so LoadPlugins finds
        ' MinVersion greater than the program version and skips the plugin.
        Return New Version(3, 0)
    End Function
    Public Function MaxVersion() As Version Implements Plugins.FreeShredPlugin.MaxVersion
        Return New Version(4, 0)
    End Function
End Class

''' <summary>
''' The shredder's jobs, through ShredAPI, the main window, the About box and the plugin host.
''' </summary>
Public Class ShredTests
    Implements IDisposable
    ''' <summary>
    ''' Each test instance gets its own fresh random temp folder. Several tests assert it is empty
    ''' to prove a shred removed everything.
    ''' </summary>
    Private ReadOnly Work As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ' Starts Mono's timer thread now: xunit's runner makes its first timer as the process
    ' exits, and Mono crashes (SIGABRT) when it must start that thread during shutdown.
    Shared Sub New()
        Threading.Tasks.Task.Delay(1).Wait()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete clears whatever a test left behind, including a stopped shred's
        ' file.
        Directory.Delete(Work, True)
    End Sub

    Private Function MakeFile(ByVal Name As String, ByVal Length As Integer) As String
        Dim File As String = Path.Combine(Work, Name)
        ' Every byte is 7, so bytes a pass has overwritten can be told apart from untouched ones.
        IO.File.WriteAllBytes(File, Enumerable.Repeat(CByte(7), Length).ToArray())
        Return File
    End Function

    Private Function ThreePasses(ByVal Shred As Shredder) As Shredder.ShredAlgorthim
        ' The shipped list holds exactly one three-pass algorithm, as the algorithm test asserts.
        Return Shred.AlgorthimList.First(Function(Algorthim) Algorthim.PassNumber = 3)
    End Function

    <Fact>
    Public Sub ShreddingAFileOverwritesItAndDeletesItUnderItsNewName()
        Dim Shred As New Shredder
        ' The file is 226,900 bytes: three full 75,600-byte blocks plus 100. That makes four
        ' blocks per pass, and 3 passes times 4 gives the asserted maximum of 12.
        Dim File As String = MakeFile("secret.txt", 3 * 75600 + 100)
        Dim Maximum, Progress As ULong
        AddHandler Shred.MaximumProgressFound, Sub(Value) Maximum = Value
        AddHandler Shred.ProgressUpdate, Sub(Value) Progress = Value
        Shred.WipeFile(File, ThreePasses(Shred), Shredder.RandomizationType.Fast, True)
        Assert.Equal(Of ULong)(12, Maximum)
        Assert.Equal(Maximum, Progress)
        ' An empty Work folder shows that no file is left under either the old name or a new one.
        Assert.Empty(Directory.GetFileSystemEntries(Work))
        Assert.Equal(0, Shred.ErrorCount)
    End Sub

    <Fact>
    Public Sub ShreddingAFolderRemovesTheWholeTreeWithoutErrors()
        Dim Shred As New Shredder
        Directory.CreateDirectory(Path.Combine(Work, "tree", "sub"))
        MakeFile(Path.Combine("tree", "a.txt"), 1000)
        MakeFile(Path.Combine("tree", "sub", "b.txt"), 80000)
        Shred.WipeFolder(Path.Combine(Work, "tree"), ThreePasses(Shred), Shredder.RandomizationType.Intermittent)
        Assert.Empty(Directory.GetFileSystemEntries(Work))
        Assert.Equal(0, Shred.ErrorCount)
    End Sub

    <Fact>
    Public Sub StoppingAShredLeavesThePartlyOverwrittenFile()
        Dim Shred As New Shredder
        Dim File As String = MakeFile("large.bin", 20 * 75600)
        Dim Aborted As Boolean
        ' The handler stops the shred once progress reaches 2, early in the first pass of a
        ' 20-block file.
        AddHandler Shred.ProgressUpdate, Sub(Value) If Value = 2 Then Shred.StopShred()
        AddHandler Shred.WipeAbort, Sub() Aborted = True
        Shred.WipeFile(File, ThreePasses(Shred), Shredder.RandomizationType.Fast, True)
        Assert.True(Aborted)
        Dim Bytes As Byte() = IO.File.ReadAllBytes(File)
        Assert.Equal(20 * 75600, Bytes.Length)
        ' The first pass writes the 55 AA pattern (see the algorithm test), so the start carries
        ' it. The middle byte, at offset 756,000, is still the original 7.
        Assert.Equal(New Byte() {&H55, &HAA, 7}, {Bytes(0), Bytes(1), Bytes(Bytes.Length \ 2)})
    End Sub

    <Fact>
    Public Sub TheShippedAlgorthimsAreReadWithTheirPasses()
        Dim List As Shredder.ShredAlgorthim() = New Shredder().AlgorthimList
        ' The names are sorted before comparing, so the order in which the folder is read does not
        ' matter.
        Assert.Equal({"Pattern, Complement, Random (3 passes)", "Random Data (1 pass)", "Zero Fill (1 pass)"}, List.Select(Function(Algorthim) Algorthim.Name).OrderBy(Function(Name) Name))
        Dim Passes As Shredder.ShredPass() = List.First(Function(Algorthim) Algorthim.PassNumber = 3).Pass
        Assert.Equal({Shredder.PassType.ByteData, Shredder.PassType.Opposite, Shredder.PassType.RandomData}, Passes.Select(Function(Pass) Pass.Type).ToArray())
        Assert.Equal(New Byte() {&H55, &HAA}, Passes(0).Bytes)
    End Sub

    <Fact>
    Public Sub TheMainWindowOffersTheAlgorthimsShredsItsListAndHostsThePlugins()
        Dim Window As New Main
        ' Show raises Load, which fills the boxes and loads the plugins from the startup Plugins
        ' folder.
        Window.Show()
        Dim Find = Function(Name As String) Window.Controls.Find(Name, True)(0)
        Assert.Equal(Window.Shredder.AlgorthimList.Select(Function(Algorthim) Algorthim.Name), CType(Find("AlgorthimBox"), ComboBox).Items.Cast(Of String))
        Assert.Equal({"Free Disk Space Cleaner", "Internet Eraser", "Plugin Manager"}, Plugins.Plugins.Select(Function(Plugin) Plugin.Name()).OrderBy(Function(Name) Name))
        Assert.Equal(Plugins.Plugins.Select(Function(Plugin) Plugin.Name()), Plugins.ExtrasMenu.DropDownItems.Cast(Of ToolStripItem).Select(Function(Item) Item.Text))
        Assert.All(Plugins.Plugins, Sub(Plugin) Assert.Equal(Path.Combine(Application.StartupPath, "Plugins"), Path.GetDirectoryName(Plugin.FilePath)))
        ' The files are added straight into the list, bypassing the dialogs.
        CType(Find("FileList"), ListBox).Items.AddRange({MakeFile("one.txt", 100), MakeFile("two.txt", 80000)})
        CType(Find("ShredButton"), Button).PerformClick()
        Assert.Empty(Directory.GetFileSystemEntries(Work))
        ' Both entries are gone from disk, so the shred loop took both off the list.
        Assert.Empty(CType(Find("FileList"), ListBox).Items)
        Dim Progress As ProgressBar = Find("ProgressBar1")
        Assert.Equal(Progress.Maximum, Progress.Value)
        Assert.Equal("Finished, 0 error(s).", Find("StatusLabel").Text)
        Window.Close()
        ' Closing the window runs each plugin's Close, and afterwards the Extras menu has no
        ' items.
        Assert.Empty(Plugins.ExtrasMenu.DropDownItems)
    End Sub

    <Fact>
    Public Sub TheAboutBoxShowsTheVersionTheTextWithCopyrightAndThePicture()
        Using Box As New AboutBox
            Box.Show()
            Assert.Equal("Version 1.05", Box.Controls.Find("VersionLabel", True)(0).Text)
            Dim Copyright As String = GetType(Main).Assembly.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright
            Assert.EndsWith(Environment.NewLine & Copyright, Box.Controls.Find("Developers", True)(0).Text)
            Assert.NotNull(CType(Box.Controls.Find("PictureBox1", True)(0), PictureBox).Image)
        End Using
    End Sub

    <Fact>
    Public Sub AZeroLengthFileIsReportedAndKept()
        Dim Shred As New Shredder
        Dim Message As String = ""
        AddHandler Shred.ErrorOccured, Sub(Text) Message = Text
        Dim File As String = MakeFile("empty.txt", 0)
        Shred.WipeFile(File, ThreePasses(Shred), Shredder.RandomizationType.Fast, True)
        ' The zero-length file is reported through ErrorOccured and left in place.
        Assert.Equal("Could not overwrite file.", Message)
        Assert.True(IO.File.Exists(File))
    End Sub

    <Fact>
    Public Sub AMissingAlgorthimFolderLeavesNoListAndCountsAnError()
        Dim Folder As String = Path.Combine(Application.StartupPath, "ShredAlgorthims")
        ' The algorithm folder is moved aside, and Finally moves it back so other tests still find
        ' it.
        Directory.Move(Folder, Folder & ".away")
        Try
            Dim Shred As New Shredder
            Assert.Null(Shred.AlgorthimList)
            ' Creating the Shredder counted the unreadable folder as one error.
            Assert.Equal(1, Shred.ErrorCount)
        Finally
            Directory.Move(Folder & ".away", Folder)
        End Try
    End Sub

    <Fact>
    Public Sub APluginOutsideItsVersionRangeIsNotStarted()
        Dim Folder As String = Directory.CreateDirectory(Path.Combine(Work, "Plugins")).FullName
        ' The test assembly itself is copied in, so FuturePlugin is found in Future.dll. Had it
        ' been started, its Start would have thrown.
        IO.File.Copy(GetType(FuturePlugin).Assembly.Location, Path.Combine(Folder, "Future.dll"))
        Plugins.LoadPlugins(Folder)
        Assert.DoesNotContain(Plugins.Plugins, Function(Plugin) TypeOf Plugin Is FuturePlugin)
    End Sub

    <Fact>
    Public Sub AnErrorClosesThePluginItCameFromAndTheProgramGoesOn()
        Dim Plugin As New FuturePlugin
        Plugins.Plugins.Add(Plugin)
        ' Reflection reaches the non-public handler of the application class, which is then called
        ' directly.
        Dim Application As Type = GetType(Main).Assembly.GetType("FreeShred.My.MyApplication")
        Dim Handler As MethodInfo = Application.GetMethod("MyApplication_UnhandledException", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim Instance As Object = Activator.CreateInstance(Application, True)
        Dim Boxes As Integer = 0
        ' A message box is modal, but its message loop still runs this Windows Forms timer, so the
        ' Tick handler can close the box and the handler call returns.
        Using Closer As New Timer With {.Interval = 200}
            ' Answers each message box the handler shows.
            AddHandler Closer.Tick, Sub()
                                        For Each Box As Form In Windows.Forms.Application.OpenForms.Cast(Of Form).Where(Function(Form) Form.Text = "ERROR").ToArray()
                                            Boxes += 1
                                            Box.Close()
                                        Next
                                    End Sub
            Closer.Start()
            ' The Source matches the plugin's type name. The handler closes that plugin, removes
            ' it from Plugins and keeps the program running.
            Dim FromPlugin As New ApplicationServices.UnhandledExceptionEventArgs(True, New InvalidOperationException("failed") With {.Source = "FuturePlugin"})
            Handler.Invoke(Instance, {Nothing, FromPlugin})
            Assert.False(FromPlugin.ExitApplication)
            Assert.True(Plugin.Closed)
            Assert.DoesNotContain(Plugin, Plugins.Plugins)
            ' An exception with no plugin Source still leaves the program running.
            Dim FromNoPlugin As New ApplicationServices.UnhandledExceptionEventArgs(True, New InvalidOperationException("failed"))
            Handler.Invoke(Instance, {Nothing, FromNoPlugin})
            Assert.False(FromNoPlugin.ExitApplication)
        End Using
        ' Each exception produced one box titled "ERROR".
        Assert.Equal(2, Boxes)
    End Sub
End Class
