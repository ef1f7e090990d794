Imports System.Drawing

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'-------------------------------------------
' テスト共通: 開いたモーダル画面に答えるタイマーと、試用ユーザーでの起動
'-------------------------------------------
Friend Class Answerer
    Implements IDisposable

    ' 答えた画面のタイトル (MessageBox はキャプション)
    Public ReadOnly Seen As New List(Of String)
    ''' <summary>
    ''' Optional handler; returning True means it dealt with the form itself.
    ''' </summary>
    Private ReadOnly actW As Func(Of Form, Boolean)
    ''' <summary>
    ''' Forms queued for handling, so later ticks don't answer a form twice while its action is
    ''' pending.
    ''' </summary>
    Private ReadOnly busyW As New HashSet(Of Form)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, including while a modal dialog runs its
    ''' message loop.
    ''' </summary>
    Private WithEvents tmrW As New Timer With {.Interval = 150}

    ' act が True を返した画面はそれに任せる。パス画面は「試用」、他は閉じる
    Public Sub New(Optional act As Func(Of Form, Boolean) = Nothing)
        actW = act
        tmrW.Start()
    End Sub

    Private Sub tmrW_Tick(sender As Object, e As EventArgs) Handles tmrW.Tick
        ' The last modal, visible form in OpenForms is taken as the one to answer.
        Dim frmW As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If frmW Is Nothing OrElse busyW.Contains(frmW) Then Return
        busyW.Add(frmW)
        Seen.Add(frmW.Text)
        ' タイマーは自分の Tick 中は動かないので、画面の操作は後で (その中の MessageBox にも答えられる)
        frmW.BeginInvoke(New MethodInvoker(
            Sub()
                If actW Is Nothing OrElse Not actW(frmW) Then
                    If TypeOf frmW Is frmKaniPass Then
                        CType(frmW, frmKaniPass).cmdTrial.PerformClick()
                    Else
                        frmW.Close()
                    End If
                End If
                ' Released after handling, so a form that stays open, like the pass form after a
                ' refused pass, is answered again on a later tick.
                busyW.Remove(frmW)
            End Sub))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrW.Stop()
    End Sub
End Class

Friend Module TestHelper

    ' 新しい試用ユーザーで、ORCA スタブ (このマシンの PostgreSQL) を設定する
    Public Sub SetUser(Optional strPort As String = "5432")
        ' DeleteSetting throws ArgumentException when nothing is saved yet, which is ignored.
        Try
            DeleteSetting(strAppName)
        Catch ex As ArgumentException
        End Try
        ' The port parameter lets a test aim at a port with nothing listening.
        strORCAIPAddress = "127.0.0.1" : strORCAPort = strPort
        strORCADBName = "orca" : strORCAUser = "orca" : strORCAPassword = "orca"
        ' With the settings just deleted, the pass form records today as the first day when it
        ' loads, leaving seven trial days.
        intFreeDay = 7
        Put_Sys_ORCA2()
    End Sub

    ' プログラムと同じく frmMain を表示する (パス画面は「試用」)
    Public Function StartMain(Optional ans As Answerer = Nothing) As frmMain
        Dim frm As New frmMain
        ' The Answerer is active only while Show runs and is disposed afterwards, including one
        ' passed in.
        Using a As Answerer = If(ans, New Answerer)
            frm.Show()
        End Using
        Return frm
    End Function

    ' 開始日・外来/入院・ICD10 範囲を入れて「検索」(試用の MessageBox に答える)
    Public Sub Search(frm As frmMain, Optional strGainyu As String = "", Optional strICD As String = "", Optional dtFrom As Date = #11/1/2026#, Optional dtTo As Date = #11/30/2026#)
        frm.txtSDay1.Value = dtFrom
        frm.txtSDay2.Value = dtTo
        frm.cmbSGainyu.Text = strGainyu
        frm.cmbSICD1.Text = strICD
        frm.cmbSICD2.Text = strICD
        Using a As New Answerer
            frm.cmdSearch.PerformClick()
        End Using
    End Sub

    ' 一覧の各行を "|" でつないだ文字列
    Public Function Rows(dgv As DataGridView) As List(Of String)
        ' Nothing values become empty strings, so rows compare as plain text.
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) If(c.Value, "").ToString))).ToList()
    End Function

End Module
