''' <summary>
''' Shows application details on load and closes from either button, reporting OK or Cancel to
''' whoever opened it with ShowDialog.
''' </summary>
Public Class AboutBox

#Region "My Constructs"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the first image in the list, so the list must hold at least one.
        PictureBox1.Image = ImageList1.Images(0)
        ' Minor is padded to two digits, so version 2.5 shows as "Version 2.05".
        Me.VersionLabel.Text = System.String.Format("Version {0}.{1:00}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        ' Appends to the label's designer text rather than replacing it.
        Me.Developers.Text &= My.Application.Info.Copyright
    End Sub
End Class
