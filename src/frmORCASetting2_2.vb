''' <summary>
''' Edits the five connection settings held in basORCA: load copies the shared values into the
''' boxes, Save writes them back and persists them with Put_Sys_ORCA2, and Cancel closes with
''' nothing changed.
''' </summary>
Public Class frmORCASetting2_2

    Private Sub frmORCASetting2_2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '-------------------------------------------
        ' ロード (現在のORCA接続設定)
        '-------------------------------------------
        Me.txtIPAddress.Text = strORCAIPAddress
        Me.txtPort.Text = strORCAPort
        Me.txtDBName.Text = strORCADBName
        Me.txtUser.Text = strORCAUser
        Me.txtPassword.Text = strORCAPassword
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        '-------------------------------------------
        ' 保存ボタン
        '-------------------------------------------
        Dim intset As Integer
        strORCAIPAddress = Me.txtIPAddress.Text.Trim
        strORCAPort = Me.txtPort.Text.Trim
        strORCADBName = Me.txtDBName.Text.Trim
        strORCAUser = Me.txtUser.Text.Trim
        ' The password alone is not trimmed, so its leading or trailing spaces are kept.
        strORCAPassword = Me.txtPassword.Text
        ' Put_Sys_ORCA2 shows its own message on failure; the form closes either way.
        intset = Put_Sys_ORCA2()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        '-------------------------------------------
        ' キャンセルボタン
        '-------------------------------------------
        Me.Close()
    End Sub

End Class
