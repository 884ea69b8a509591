Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            '---whoops, let's reduce the rank of Plugin to System.Object... who knows what caused the error?---
            '---The stack trace could determine it of course, but that's more unusual... so we can
            '   assume in most cases the error is either caused by a method issued {sender}, or it's some type
            '   of runtime error which couldn't be defined.
            For Each o As Plugins.FreeShredPlugin In Plugins.Plugins
                ' Blame a plugin whose ToString text after its last dot equals the error source; a
                ' later match overrides an earlier one.
                If e.Exception.Source = System.IO.Path.GetExtension(o.ToString).TrimStart("."c) Then
                    sender = o
                End If
            Next
            If TypeOf sender Is Plugins.FreeShredPlugin AndAlso Plugins.Plugins.Contains(sender) Then
                ' Each step has its own Try so one failing step cannot skip the rest.
                Try : MsgBox("Plugin " & sender.Name & " encountered an error and is closing.", MsgBoxStyle.Critical, "ERROR") : Catch : End Try
                Try : sender.Close() : Catch : End Try
                Try : Plugins.Plugins.Remove(sender) : Catch : End Try
                e.ExitApplication = False
            Else
                MsgBox(e.Exception.Message, MsgBoxStyle.Critical, "ERROR")
                ' Either way the program keeps running after the error.
                e.ExitApplication = False
            End If
        End Sub
    End Class
End Namespace
