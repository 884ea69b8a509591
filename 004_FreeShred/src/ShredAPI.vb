''' <summary>
''' Overwrites single files or whole folder trees with multi-pass patterns from algorithm
''' definitions, then blanks their attributes and timestamps, renames them to runs of "A" and
''' deletes them permanently. The constructor loads every algorithm file from the ShredAlgorthims
''' folder beside the executable, and callers pick one of the loaded algorithms to pass to WipeFile
''' or WipeFolder. WipeFolder walks the tree recursively and hands each file to WipeFile as a
''' sub-task, so only the top-level call raises WipeStarted and WipeFinished and clears the stop
''' flag. Progress, status text and errors are reported through events and shared fields, and
''' StopShred sets a flag that the loops poll between files, folders and 75600-byte blocks.
''' </summary>
Public Module ShredAPI

Public Class Shredder
    ''' <summary>
    ''' A named set of passes; the loader sizes Pass to PassNumber elements, and WipeFile uses
    ''' PassNumber both in its progress total and in the pass label.
    ''' </summary>
    Public Structure ShredAlgorthim
        Dim Name As String
        Dim PassNumber As Integer
        Dim Pass() As ShredPass
    End Structure
    ''' <summary>
    ''' For ByteData passes, Bytes holds ByteCount pattern bytes that are repeated across the whole
    ''' buffer; other pass types carry a one-element placeholder array.
    ''' </summary>
    Public Structure ShredPass
        Dim Type As PassType
        Dim ByteCount As Integer
        Dim Bytes() As Byte
    End Structure
    Public Enum PassType
        RandomData = 0
        ByteData = 1
        Opposite = 2
    End Enum
    Public Enum RandomizationType
        Fast = 0
        Intermittent = 1
        Dynamic = 2
        Cryptographic = 3
    End Enum
    Public Event ProgressUpdate(ByVal Progress As ULong)
    Public Event MaximumProgressFound(ByVal MaxProgress As ULong)
    Public Event WipeStarted()
    Public Event WipeFinished()
    Public Event BeginAlgorthimUpdate()
    Public Event EndAlgorthimUpdate()
    Public Event AlgorthimFound(ByVal Algorthim As ShredAlgorthim)
    Public Event ErrorOccured(ByVal Message As String)
    Public Event StatusUpdate()
    Public Event WipeAbort()
    ''' <summary>
    ''' Filled by RefreshAlgorthimList with one slot per definition file; slots after a parse
    ''' failure keep default values.
    ''' </summary>
    Private Algorthims() As ShredAlgorthim
    ''' <summary>
    ''' Starts at 1 and is recalculated for each file, so a progress bar can use it as a maximum
    ''' before any wipe.
    ''' </summary>
    Private MaximumProgress As ULong = 1
    Private CurrentProgress As ULong = 0
    Private Rand As New System.Random
    Private CryptoRandom As New System.Security.Cryptography.RNGCryptoServiceProvider
    Private Stat As String = ""
    Private Errors As ULong = 0
    ''' <summary>
    ''' Set by StopShred and polled by the wipe loops; only a call made with Maintask True clears
    ''' it, so a stop during a nested call still unwinds every level.
    ''' </summary>
    Private Stopping As Boolean = False

    ''' <summary>
    ''' Loads the algorithm list at construction, so events raised here fire before any handler can
    ''' be attached.
    ''' </summary>
    Public Sub New()
        Stat = "Initialising..."
        RefreshAlgorthimList()
        Stat = "Idle"
    End Sub
    Public Sub WipeFolder(ByVal Folder As String, ByVal Algorthim As ShredAlgorthim, ByVal RandomType As RandomizationType, Optional ByVal Maintask As Boolean = True)
        If Maintask = True Then Stopping = False
        Stat = "Wiping folder " & Folder & " ..."
        If Maintask = True Then RaiseEvent WipeStarted()
        RaiseEvent StatusUpdate()
        Try
            ' Application.DoEvents keeps the UI responsive between files so a StopShred click can
            ' be processed before the flag is checked.
            For Each File As String In My.Computer.FileSystem.GetFiles(Folder)
                Application.DoEvents()
                ' Messages are suppressed and Maintask is False, so a failing file only raises
                ' ErrorOccured and adds to Errors, and the folder walk continues.
                WipeFile(File, Algorthim, RandomType, True, False)
                If Stopping = True Then
                    Stat = ""
                    RaiseEvent WipeAbort()
                    If Maintask = True Then Stopping = False
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            RaiseEvent ErrorOccured("Could not access files in folder " & Folder & ".")
            Errors = Errors + 1
        End Try
        Try
            For Each SubFolder As String In My.Computer.FileSystem.GetDirectories(Folder)
                Application.DoEvents()
                WipeFolder(SubFolder, Algorthim, RandomType, False)
                If Stopping = True Then
                    Stat = ""
                    RaiseEvent WipeAbort()
                    If Maintask = True Then Stopping = False
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            RaiseEvent ErrorOccured("Could not access subfolders in folder " & Folder & ".")
            Errors = Errors + 1
        End Try
        Try
            ' Blanks the folder's attributes and sets all three timestamps to 1900-01-01 before
            ' the rename, so the renamed entry does not keep the old values.
            Dim DirectoryTime As New Date(1900, 1, 1)
            Dim DirectoryInfo As System.IO.DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(Folder)
            DirectoryInfo.Attributes = IO.FileAttributes.Normal
            DirectoryInfo.CreationTime = DirectoryTime
            DirectoryInfo.LastAccessTime = DirectoryTime
            DirectoryInfo.LastWriteTime = DirectoryTime
            DirectoryInfo.Refresh()
            ' The new name is a run of "A" as long as the old name, for example "Docs" becomes
            ' "AAAA" in the same parent folder.
            My.Computer.FileSystem.RenameDirectory(Folder, StrDup(IO.Path.GetFileName(Folder).Length, "A"))
            DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(IO.Path.Combine(IO.Path.GetDirectoryName(Folder), StrDup(IO.Path.GetFileName(Folder).Length, "A")))
            DirectoryInfo.Refresh()
            DirectoryInfo.Delete()
        Catch ex As Exception
            RaiseEvent ErrorOccured("Attribute overwrite failed.")
            Errors = Errors + 1
        End Try
        Try
            ' Fallback deletion when the earlier step failed: it removes whichever name still
            ' exists, permanently and bypassing the recycle bin.
            If My.Computer.FileSystem.DirectoryExists(IO.Path.Combine(IO.Path.GetDirectoryName(Folder), StrDup(IO.Path.GetFileName(Folder).Length, "A"))) Then My.Computer.FileSystem.DeleteDirectory(IO.Path.Combine(IO.Path.GetDirectoryName(Folder), StrDup(IO.Path.GetFileName(Folder).Length, "A")), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            If My.Computer.FileSystem.DirectoryExists(Folder) Then My.Computer.FileSystem.DeleteDirectory(Folder, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        Catch ex As Exception
            RaiseEvent ErrorOccured("Could not delete folder " & Folder & ".")
            Errors = Errors + 1
        End Try
        Stat = "Finished"
        If Maintask = True Then RaiseEvent WipeFinished()
    End Sub
    ''' <summary>
    ''' Opens the file exclusively with write-through, runs every pass over it block by block,
    ''' truncates it, scrubs metadata, then renames and deletes it. Any failure before truncation
    ''' leaves the file in place, resets progress to 0 and exits early.
    ''' </summary>
    Public Sub WipeFile(ByVal File As String, ByVal Algorthim As ShredAlgorthim, Optional ByVal RandomType As RandomizationType = RandomizationType.Intermittent, Optional ByVal SupressMessages As Boolean = False, Optional ByVal Maintask As Boolean = True)
        If Maintask = True Then Stopping = False
        Stat = "Wiping file " & File & " ..."
        Dim FileStream As System.IO.FileStream = Nothing
        If Maintask = True Then RaiseEvent WipeStarted()
        RaiseEvent StatusUpdate()
        Try
            ' Clears read-only and other attributes first so the exclusive open below can succeed;
            ' a failure here is reported but the wipe still goes on.
            Dim FileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(File)
            FileInfo.IsReadOnly = False
            FileInfo.Attributes = IO.FileAttributes.Normal
        Catch ex As Exception
            RaiseEvent ErrorOccured("Unlock failed.")
            Errors = Errors + 1
        End Try
        Try
            FileStream = New System.IO.FileStream(File, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None, 75600, IO.FileOptions.WriteThrough)
            ' Writes a zero over the last byte. On an empty file the seek to -1 throws, so empty
            ' files take the "Could not overwrite file" path.
            FileStream.Seek(-1, IO.SeekOrigin.[End])
            FileStream.WriteByte(0)
            ' One progress unit per block per pass. For example, a 200000-byte file gives
            ' Int(2.64)+1 = 3 blocks, and 3 passes give 9.
            MaximumProgress = ((Int(FileStream.Length / 75600) + 1) * Algorthim.PassNumber)
            RaiseEvent MaximumProgressFound(MaximumProgress)
            Dim Buffer(75599) As Byte
            Dim BufferProgress As Long = 0
            Dim RandomNumbers As New System.Random
            Dim PassCounter As Integer = 0
            ' BufferProgress is not reset between passes, so it climbs through the whole
            ' MaximumProgress total across all passes.
            For Each Pass As ShredPass In Algorthim.Pass
                PassCounter = PassCounter + 1
                Stat = "Wiping file " & File & " ...  Pass#" & PassCounter & "/" & Algorthim.PassNumber
                RaiseEvent StatusUpdate()
                ' The random types differ only in where Randomize or a generator is called: Fast
                ' once per pass, Intermittent once per block, Dynamic once per byte, and
                ' Cryptographic uses RNGCryptoServiceProvider instead.
                If RandomType = RandomizationType.Fast Then Randomize()
                Dim ByteCounter As Integer = 0
                ' The pattern buffer is filled once per pass and reused for every block. For
                ' example, Bytes {&H55,&HAA} with ByteCount 2 gives 55 AA 55 AA... through all
                ' 75600 bytes.
                If Pass.Type = PassType.ByteData Then
                    For BytesCounter As Integer = 0 To 75599
                        Buffer(BytesCounter) = Pass.Bytes(ByteCounter)
                        ByteCounter = ByteCounter + 1
                        If ByteCounter >= Pass.ByteCount Then ByteCounter = 0
                    Next
                End If
                FileStream.Seek(0, IO.SeekOrigin.Begin)
                Dim BytesWrote As Double
                ' Block indexes run from 0 to Int(Length/75600), which is one more than the full
                ' blocks. With a length that is an exact multiple, such as 151200, the last block
                ' writes 0 bytes.
                For BytesWrote = 0 To (Int(FileStream.Length / 75600))
                    ' The stream is closed before aborting so the exclusive handle is released;
                    ' the file is left partly overwritten and is not deleted.
                    If Stopping = True Then
                        Try
                            FileStream.Close()
                            FileStream.Dispose()
                        Catch ex As Exception
                            Errors = Errors + 1
                        End Try
                        Stat = ""
                        RaiseEvent WipeAbort()
                        If Maintask = True Then Stopping = False
                        Exit Sub
                    End If
                    If Pass.Type = PassType.RandomData Then
                        If RandomType = RandomizationType.Dynamic Then
                            For BytesCounter As Integer = 0 To 75599
                                Randomize()
                                Buffer(BytesCounter) = RandomNumbers.Next(0, 255)
                            Next
                        ElseIf RandomType = RandomizationType.Cryptographic Then
                            CryptoRandom.GetBytes(Buffer)
                        Else
                            If RandomType = RandomizationType.Intermittent Then Randomize()
                            RandomNumbers.NextBytes(Buffer)
                        End If
                    End If
                    ' Reads the current block, flips every bit, then seeks back by the count
                    ' actually read so the write lands on the same bytes.
                    If Pass.Type = PassType.Opposite Then
                        Dim BytesRead As Integer = FileStream.Read(Buffer, 0, Buffer.Count())
                        For BytesCounter As Integer = 0 To 75599
                            Buffer(BytesCounter) = Not Buffer(BytesCounter)
                        Next
                        FileStream.Seek(-BytesRead, IO.SeekOrigin.Current)
                    End If
                    ' The final block writes only the remainder. For 200000 bytes, block 2 writes
                    ' 200000 - 2*75600 = 48800 bytes.
                    If BytesWrote = Int(FileStream.Length / 75600) Then
                        FileStream.Write(Buffer, 0, (FileStream.Length - BytesWrote * 75600))
                    Else
                        FileStream.Write(Buffer, 0, Buffer.Count())
                    End If
                    BufferProgress = BufferProgress + 1
                    CurrentProgress = BufferProgress
                    RaiseEvent ProgressUpdate(BufferProgress)
                    Application.DoEvents()
                Next
            Next
            FileStream.Flush()
            ' Truncating to zero length before closing leaves an empty file for the metadata and
            ' rename steps that follow.
            FileStream.SetLength(0)
            FileStream.Close()
            FileStream.Dispose()
        Catch ex As Exception
            RaiseEvent ErrorOccured("Could not overwrite file.")
            Errors = Errors + 1
            ' The stream may never have been opened (Nothing), which is why closing it is guarded
            ' separately.
            Try
                FileStream.Close()
                FileStream.Dispose()
            Catch ex2 As Exception
                Errors = Errors + 1
            End Try
            CurrentProgress = 0
            RaiseEvent ProgressUpdate(0)
            If SupressMessages = False Then MsgBox("Could not overwrite file.", MsgBoxStyle.Critical, "ERROR")
            If Maintask = True Then RaiseEvent WipeFinished()
            Exit Sub
        End Try
        Try
            Dim FileTime As New Date(1900, 1, 1)
            Dim FileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(File)
            FileInfo.Attributes = IO.FileAttributes.Normal
            FileInfo.CreationTime = FileTime
            FileInfo.IsReadOnly = False
            FileInfo.LastAccessTime = FileTime
            FileInfo.LastWriteTime = FileTime
            FileInfo.Refresh()
            ' RenameFile takes only the new name, so the file stays in its folder under a
            ' same-length run of "A".
            My.Computer.FileSystem.RenameFile(File, StrDup(IO.Path.GetFileName(File).Length, "A"))
            FileInfo.Refresh()
            FileInfo.Delete()
        Catch ex As Exception
            RaiseEvent ErrorOccured("Attributes could not be overwritten.")
            Errors = Errors + 1
            If SupressMessages = False Then MsgBox("Attributes could not be overwritten.", MsgBoxStyle.Critical, "ERROR")
        End Try
        Try
            ' Deletes the renamed copy if it is still present, then the original name if it is
            ' still present, so whichever step failed earlier is covered.
            If My.Computer.FileSystem.FileExists(IO.Path.Combine(IO.Path.GetDirectoryName(File), StrDup(IO.Path.GetFileName(File).Length, "A"))) Then
                FileIO.FileSystem.DeleteFile(IO.Path.Combine(IO.Path.GetDirectoryName(File), StrDup(IO.Path.GetFileName(File).Length, "A")), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If
            If My.Computer.FileSystem.FileExists(File) Then FileIO.FileSystem.DeleteFile(File, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        Catch ex As Exception
            If Maintask = True Then RaiseEvent ErrorOccured("File could not be deleted.")
            Errors = Errors + 1
            If SupressMessages = False Then MsgBox("File was overwritten, but not deleted.", MsgBoxStyle.Critical, "ERROR")
        End Try
        Stat = "Finished"
        If Maintask = True Then RaiseEvent WipeFinished()
    End Sub
    ''' <summary>
    ''' Rebuilds Algorthims from every file in ShredAlgorthims under the startup path, raising
    ''' AlgorthimFound for each one. A missing folder or a malformed file ends the whole refresh
    ''' through the catch block.
    ''' </summary>
    Public Sub RefreshAlgorthimList()
        Try
            Stat = "Refreshing the algorthim list..."
            RaiseEvent BeginAlgorthimUpdate()
            Dim Counter As Integer = 0
            ' The array is sized to the file count before parsing, and Counter fills it in
            ' directory order.
            ReDim Algorthims(My.Computer.FileSystem.GetFiles(IO.Path.Combine(Application.StartupPath, "ShredAlgorthims")).Count - 1)
            For Each File As String In My.Computer.FileSystem.GetFiles(IO.Path.Combine(Application.StartupPath, "ShredAlgorthims"))
                Using FileReader As New System.IO.StreamReader(File, System.Text.Encoding.UTF7)
                    Dim NewAlgorthim As New ShredAlgorthim
                    NewAlgorthim.Name = FileReader.ReadLine()
                    ' Read returns a single character's code, so the pass count, pass types, byte
                    ' counts and pattern bytes are each stored as one character in the definition
                    ' file.
                    NewAlgorthim.PassNumber = FileReader.Read()
                    ReDim NewAlgorthim.Pass(NewAlgorthim.PassNumber - 1)
                    Dim PassCounter, ByteCounter As Integer
                    For PassCounter = 0 To NewAlgorthim.PassNumber - 1
                        ' The character code is stored directly as the PassType, so codes 0, 1 and
                        ' 2 select random data, byte pattern and opposite.
                        NewAlgorthim.Pass(PassCounter).Type = FileReader.Read
                        If NewAlgorthim.Pass(PassCounter).Type = PassType.ByteData Then
                            NewAlgorthim.Pass(PassCounter).ByteCount = FileReader.Read
                            ReDim NewAlgorthim.Pass(PassCounter).Bytes(NewAlgorthim.Pass(PassCounter).ByteCount - 1)
                            For ByteCounter = 0 To NewAlgorthim.Pass(PassCounter).ByteCount - 1
                                NewAlgorthim.Pass(PassCounter).Bytes(ByteCounter) = FileReader.Read
                            Next
                        Else
                            ReDim NewAlgorthim.Pass(PassCounter).Bytes(0)
                        End If
                    Next
                    Stat = "Refreshing the algorthim list...  FOUND " & NewAlgorthim.Name
                    RaiseEvent AlgorthimFound(NewAlgorthim)
                    Algorthims(Counter) = NewAlgorthim
                    Counter = Counter + 1
                End Using
            Next
        Catch ex As Exception
            RaiseEvent ErrorOccured("Refreshing algorthim list failed.")
            Errors = Errors + 1
        End Try
        Stat = "Finished"
        RaiseEvent EndAlgorthimUpdate()
    End Sub
    ''' <summary>
    ''' Only sets the flag; the running wipe notices it at its next poll, so blocks and files
    ''' already under way finish first.
    ''' </summary>
    Public Sub StopShred()
        Stopping = True
        Stat = "Stopping..."
        RaiseEvent StatusUpdate()
    End Sub
    Public ReadOnly Property AlgorthimList() As ShredAlgorthim()
        Get
            Return Algorthims
        End Get
    End Property
    Public ReadOnly Property Status() As String
        Get
            Return Stat
        End Get
    End Property
    Public ReadOnly Property MaxProgress() As Long
        Get
            Return MaximumProgress
        End Get
    End Property
    Public ReadOnly Property CurrProgress() As Long
        Get
            Return CurrentProgress
        End Get
    End Property
    ''' <summary>
    ''' Writable so a caller can reset the counter between runs; every caught failure in this class
    ''' increments it.
    ''' </summary>
    Public Property ErrorCount() As Long
        Get
            Return Errors
        End Get
        Set(ByVal v As Long)
            Errors = v
        End Set
    End Property
End Class

End Module
