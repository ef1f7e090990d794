''' <summary>
''' A license dialog that leaves the shared intUserComplet at 1 when a pass is accepted, 0 when
''' Trial is clicked with days left, and -1 otherwise. Load records the first start day in user
''' settings once and derives the remaining trial days that the Trial button checks. Registration
''' hands the pass to Check_Pass with the product values from basCommon, so intFreeDay and those
''' values must be set before the form is shown.
''' </summary>
Public Class frmKaniPass

    ''' <summary>
    ''' Stays 0 if the stored first day doesn't parse, so Trial then refuses.
    ''' </summary>
    Private intDaysLeft As Integer = 0

    Private Sub frmKaniPass_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '-------------------------------------------
        ' ロード (試用の残り日数)
        '-------------------------------------------
        Dim strWFirstDay As String
        Dim dtWFirstDay As Date
        ' 試用・登録のボタンを押さずに閉じたときは終了
        intUserComplet = -1
        Try
            ' 初回起動日をユーザー設定に保存し、その日から intFreeDay 日間が試用期間
            strWFirstDay = GetSetting(strAppName, "Pass", "FirstDay", "")
            If strWFirstDay.Length = 0 Then
                strWFirstDay = Date.Today.ToString("yyyyMMdd")
                SaveSetting(strAppName, "Pass", "FirstDay", strWFirstDay)
            End If
            If Date.TryParseExact(strWFirstDay, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtWFirstDay) Then
                ' Both dates are at midnight, so the difference is whole days: with intFreeDay 7
                ' and a first day seven days ago, 7 - 7 = 0 and the trial has ended.
                intDaysLeft = intFreeDay - CInt((Date.Today - dtWFirstDay).TotalDays)
            End If
            ' Clamped so days past the end of the trial show as 0.
            If intDaysLeft < 0 Then intDaysLeft = 0
            Me.lblDays.Text = "試用期間の残り日数：" & intDaysLeft.ToString & "日"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub cmdRegist_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegist.Click
        '-------------------------------------------
        ' 登録ボタン
        '-------------------------------------------
        If Me.txtPass.Text.Trim.Length = 0 Then
            MessageBox.Show("パスを入力して下さい。", "登録", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' Only a Check_Pass result of 0 registers; otherwise the form stays open for another try.
        If Check_Pass(Me.txtPass.Text.Trim, strProductID1, strProductID2, intPassHoushiki) = 0 Then
            intUserComplet = 1
            Me.Close()
        Else
            MessageBox.Show("パスが違います。", "登録", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub cmdTrial_Click(sender As System.Object, e As System.EventArgs) Handles cmdTrial.Click
        '-------------------------------------------
        ' 試用ボタン
        '-------------------------------------------
        If intDaysLeft > 0 Then
            intUserComplet = 0
        Else
            MessageBox.Show("試用期間が終了しました。", "試用", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intUserComplet = -1
        End If
        Me.Close()
    End Sub

    Private Sub cmdEnd_Click(sender As System.Object, e As System.EventArgs) Handles cmdEnd.Click
        '-------------------------------------------
        ' 終了ボタン
        '-------------------------------------------
        intUserComplet = -1
        Me.Close()
    End Sub

    Private Sub lnkHP_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHP.LinkClicked
        '-------------------------------------------
        ' パスの取得ページ
        '-------------------------------------------
        Process.Start(strMemberHP)
    End Sub

End Class
