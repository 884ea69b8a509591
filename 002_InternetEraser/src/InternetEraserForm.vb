' Wipes browser history, temporary Internet file and cookie folders for the current Windows user
' when the button is clicked. The click handler builds a single-pass random-data algorithm. Then,
' for each ticked checkbox, it passes every matching folder that exists to the shared Shredder
' field.
Imports FreeShred.ShredAPI
Public Class InternetEraserForm
    ''' <summary>
    ''' One Shredder instance serves every click of the button for the life of the form.
    ''' </summary>
    Public Shredder As New Shredder
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' This is built afresh on each click as one pass whose type selects random data, so the
        ' pass's byte count and byte array stay empty.
        Dim Algorthim As Shredder.ShredAlgorthim
        Algorthim.Name = "Random"
        Algorthim.PassNumber = 1
        ReDim Algorthim.Pass(0)
        Algorthim.Pass(0).ByteCount = 0
        Algorthim.Pass(0).Bytes = Nothing
        Algorthim.Pass(0).Type = Shredder.PassType.RandomData
        ' Marquee style shows the form is busy without a measured value, and the end of the
        ' handler returns it to Continuous.
        ProgressBar1.Style = ProgressBarStyle.Marquee
        Label1.Text = ""
        Label1.Show()
        ' The three checkboxes are independent and run in a fixed order: history, temporary files,
        ' then cookies. Label1 shows the category currently being wiped. Each location is tried in
        ' both the Documents and Settings profile layout and the Users\...\AppData layout, and any
        ' folder missing on this machine is skipped. For example, for user name guest the second
        ' history path is C:\Users\guest\AppData\Local\Microsoft\Windows\History.
        If CheckBox1.Checked Then
            Label1.Text = "Deleting Internet History..."
            If My.Computer.FileSystem.DirectoryExists("C:\Documents and settings\" & Environment.UserName & "\Local Settings\History") Then
                ' Every call passes the same algorithm, cryptographic randomization and True, so
                ' all folders are handled alike.
                Shredder.WipeFolder("C:\Documents and settings\" & Environment.UserName & "\Local Settings\History", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Users\" & Environment.UserName & "\AppData\Local\Microsoft\Windows\History") Then
                Shredder.WipeFolder("C:\Users\" & Environment.UserName & "\AppData\Local\Microsoft\Windows\History", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\PrivacIE") Then
                Shredder.WipeFolder("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\PrivacIE", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
        End If
        If CheckBox2.Checked Then
            Label1.Text = "Deleting Temporary Internet Files..."
            If My.Computer.FileSystem.DirectoryExists("C:\Documents and settings\" & Environment.UserName & "\Local Settings\Temporary Internet Files") Then
                Shredder.WipeFolder("C:\Documents and settings\" & Environment.UserName & "\Local Settings\Temporary Internet Files", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Users\" & Environment.UserName & "\AppData\Local\Microsoft\Windows\Temporary Internet Files") Then
                Shredder.WipeFolder("C:\Users\" & Environment.UserName & "\AppData\Local\Microsoft\Windows\Temporary Internet Files", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\IECompactCache") Then
                Shredder.WipeFolder("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\IECompactCache", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\IETldCache") Then
                Shredder.WipeFolder("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\IETldCache", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
        End If
        If CheckBox3.Checked Then
            Label1.Text = "Deleting Cookies..."
            If My.Computer.FileSystem.DirectoryExists("C:\Documents and settings\" & Environment.UserName & "\Cookies") Then
                Shredder.WipeFolder("C:\Documents and settings\" & Environment.UserName & "\Cookies", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\Cookies") Then
                Shredder.WipeFolder("C:\Users\" & Environment.UserName & "\AppData\Roaming\Microsoft\Windows\Cookies", Algorthim, Shredder.RandomizationType.Cryptographic, True)
            End If
        End If
        ' All the work runs synchronously on the UI thread inside this handler. If any WipeFolder
        ' call throws, the handler exits before this reset, and the label and marquee stay as they
        ' were.
        Label1.Hide()
        Label1.Text = ""
        ProgressBar1.Style = ProgressBarStyle.Continuous
    End Sub

   
    ''' <summary>
    ''' Cancelling a user's close keeps this instance alive so the plugin's menu entry can show it
    ''' again; a close by the owner or at shutdown goes through.
    ''' </summary>
    Private Sub InternetEraserForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        Me.Hide()
        e.Cancel = True
    End Sub
End Class
