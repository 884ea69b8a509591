''' <summary>
''' The plugin host: what the plugins implement and what they reach of the program.
''' </summary>
Public Module Plugins
    Public Interface FreeShredPlugin
        Sub Start()
        Sub Close()
        Function Name() As String
        Function MinVersion() As Version
        Function MaxVersion() As Version
        Property FilePath() As String
    End Interface
    Public ExtrasMenu As ToolStripMenuItem
    Public MainForm As Form
    Public Plugins As New List(Of FreeShredPlugin)

    ''' <summary>
    ''' Creates each FreeShredPlugin class in the folder's DLLs; only those whose version range
    ''' admits the program's version are started and added to Plugins.
    ''' </summary>
    Public Sub LoadPlugins(ByVal Folder As String)
        If Not IO.Directory.Exists(Folder) Then Exit Sub
        For Each File As String In IO.Directory.GetFiles(Folder, "*.dll")
            For Each PluginType As Type In Reflection.Assembly.LoadFrom(File).GetTypes()
                If PluginType.IsClass AndAlso GetType(FreeShredPlugin).IsAssignableFrom(PluginType) Then
                    Dim Plugin As FreeShredPlugin = Activator.CreateInstance(PluginType)
                    Plugin.FilePath = File
                    If Plugin.MinVersion() <= My.Application.Info.Version AndAlso My.Application.Info.Version <= Plugin.MaxVersion() Then
                        Plugin.Start()
                        Plugins.Add(Plugin)
                    End If
                End If
            Next
        Next
    End Sub
End Module
