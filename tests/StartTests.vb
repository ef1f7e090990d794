Imports System.IO

'-------------------------------------------
' 起動・パス画面・ORCA接続
'-------------------------------------------
Public Class StartTests

    <Fact>
    Public Sub Start_TrialUser_ConnectsAndFillsIcdLists()
        ' A fresh trial user; the Answerer in StartMain clicks Trial on the pass form, so
        ' intUserComplet is expected to be 0.
        SetUser()
        Dim frm As frmMain = StartMain()
        Try
            Assert.EndsWith(" - 試用中", frm.Text)
            Assert.Equal(0, intUserComplet)
            Assert.Equal(Data.ConnectionState.Open, NpgsqlConn.State)
            ' Each line of icd.dat in the program folder is expected to become one item in both
            ' ICD10 range boxes.
            Dim intLines As Integer = File.ReadAllLines(Path.Combine(Get_AppPath2(), "icd.dat")).Length
            Assert.Equal(intLines, frm.cmbSICD1.Items.Count)
            Assert.Equal(intLines, frm.cmbSICD2.Items.Count)
            Assert.Equal("A00-コレラ", frm.cmbSICD1.Items(0))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Pass_EmptyAndWrongPass_StayOpen_NotRegistered()
        SetUser()
        ' Whether the pass form is still visible after each refused Register click.
        Dim lstOpen As New List(Of Boolean)
        ' Given to the Answerer, it handles the pass form only: an empty pass, then a wrong one,
        ' then End.
        Dim act = Function(f As Form)
                      If Not TypeOf f Is frmKaniPass Then Return False
                      Dim frmP As frmKaniPass = f
                      For Each strPass As String In {"", "ABCD-1234"}
                          frmP.txtPass.Text = strPass
                          frmP.cmdRegist.PerformClick()
                          lstOpen.Add(frmP.Visible)
                      Next
                      frmP.cmdEnd.PerformClick()
                      Return True
                  End Function
        Using ans As New Answerer(act), frmPass As New frmKaniPass
            frmPass.ShowDialog()
            ' Seen lists the pass form title, then the 登録 message box after each click; Check_Pass
            ' here never accepts, so the wrong pass is refused too.
            Assert.Equal({"ORCA 傷病名ICD10集計 - パス登録", "登録", "登録"}, ans.Seen)
        End Using
        Assert.Equal({True, True}, lstOpen)
        Assert.Equal(-1, intUserComplet)
    End Sub

    <Fact>
    Public Sub Pass_TrialEnded_GivesMinusOne()
        SetUser()
        ' A first day seven days back with a seven-day trial leaves 7 - 7 = 0 days, so the default
        ' Trial click is refused with the 試用 message box.
        intFreeDay = 7
        SaveSetting(strAppName, "Pass", "FirstDay", Date.Today.AddDays(-7).ToString("yyyyMMdd"))
        Using ans As New Answerer, frmPass As New frmKaniPass
            frmPass.ShowDialog()
            Assert.Contains("試用", ans.Seen)
            Assert.Contains("0日", frmPass.lblDays.Text)
        End Using
        Assert.Equal(-1, intUserComplet)
    End Sub

    <Fact>
    Public Sub FirstStart_SettingsTypedAreSavedAndUsed()
        SetUser()
        ' With the ORCA section deleted, the test expects the settings form at startup, answered
        ' by act below.
        DeleteSetting(strAppName, "ORCA")
        Dim act = Function(f As Form)
                      If Not TypeOf f Is frmORCASetting2_2 Then Return False
                      Dim frmS As frmORCASetting2_2 = f
                      frmS.txtIPAddress.Text = "127.0.0.1"
                      frmS.txtPassword.Text = "orca"
                      frmS.cmdSave.PerformClick()
                      Return True
                  End Function
        Dim frm As frmMain = StartMain(New Answerer(act))
        Try
            Assert.Equal(Data.ConnectionState.Open, NpgsqlConn.State)
            ' Clearing the shared values first shows that the asserted ones come back from the
            ' saved settings.
            strORCAIPAddress = "" : strORCAPassword = ""
            Get_Sys_ORCA2()
            Assert.Equal({"127.0.0.1", "5432", "orca", "orca", "orca"}, {strORCAIPAddress, strORCAPort, strORCADBName, strORCAUser, strORCAPassword})
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Query_AfterSearchWithNoRows_StillRuns()
        SetUser()
        Dim frm As frmMain = StartMain()
        Try
            ' A range with no records comes first; the normal search after it must still fill
            ' rows.
            Search(frm, dtFrom:=#1/1/2020#, dtTo:=#1/2/2020#)
            Assert.Empty(Rows(frm.dgvData))
            Search(frm)
            Assert.NotEmpty(Rows(frm.dgvData))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Unreachable_Server_IsReported_NoData()
        ' Nothing is expected to listen on port 1 here, so startup should show an error message
        ' box and load no ICD10 list or rows.
        SetUser("1")
        Dim ans As New Answerer
        Dim frm As frmMain = StartMain(ans)
        Try
            Assert.Contains(ans.Seen, Function(s) s.Contains("エラー"))
            Assert.False(frm.cmbSICD1.Items.Contains("A00-コレラ"))
            Search(frm)
            Assert.Empty(Rows(frm.dgvData))
        Finally
            frm.Close()
        End Try
    End Sub

End Class
