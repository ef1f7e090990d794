Public Class frmAbout2

    Private Sub frmAbout2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '-------------------------------------------
        ' ロード (アセンブリの製品名・バージョン・著作権)
        '-------------------------------------------
        Me.lblTitle.Text = My.Application.Info.Title
        ' Version.ToString includes all four parts, as the about test expects.
        Me.lblVersion.Text = "バージョン " & My.Application.Info.Version.ToString
        Me.lblCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
