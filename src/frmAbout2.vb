Public Class frmAbout2

    Private Sub frmAbout2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblTitle.Text = My.Application.Info.Title
        ' Version.ToString gives every part set in the assembly version, such as 1.0.0.0.
        lblVersion.Text = "バージョン " & My.Application.Info.Version.ToString
        lblCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
