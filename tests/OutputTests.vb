Imports System.IO
Imports NPOI.HSSF.UserModel

'-------------------------------------------
' CSV出力・印刷 (検索の後)、ヘルプ
'-------------------------------------------
Public Class OutputTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh trial user, a shown frmMain and its own random temp folder, which
    ''' Dispose deletes.
    ''' </summary>
    Private ReadOnly frm As frmMain
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        SetUser()
        frm = StartMain()
        Directory.CreateDirectory(strDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
        Directory.Delete(strDir, True)
    End Sub

    <Fact>
    Public Sub Csv_Summary_ShiftJis_UnwritablePathNonzero()
        Search(frm)
        Dim strFile As String = Path.Combine(strDir, "集計.csv")
        Assert.Equal(0, DGV2CSV(frm.dgvData, strFile))
        Dim strLines() As String = File.ReadAllLines(strFile, Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.Equal("ICD10,名称,病名,件数", strLines(0))
        ' Rows joins cells with |, so swapping in commas must give each CSV data line in order.
        Assert.Equal(Rows(frm.dgvData).Select(Function(r) r.Replace("|", ",")), strLines.Skip(1))
        ' The none subfolder never exists, so creating the writer fails and DGV2CSV returns
        ' nonzero.
        Assert.NotEqual(0, DGV2CSV(frm.dgvData, Path.Combine(strDir, "none", "x.csv")))
    End Sub

    <Fact>
    Public Sub Print_Detail_WorkbookWithBreaks_MissingTemplateNonzero()
        Search(frm)
        ' Selecting the third summary row is expected to fill dgvData2 with the 62 detail rows
        ' checked below.
        frm.dgvData.CurrentCell = frm.dgvData.Rows(2).Cells(0)
        ' The stub control's PrintOut saves <sheet>.xls into TempPath, so the printed workbook can
        ' be read back from strDir.
        frm.XlsReportCtrl1.TempPath = strDir
        frm.cmdPrint2.PerformClick()
        Using fsW As FileStream = File.OpenRead(Path.Combine(strDir, "病名ICD集計詳細.xls"))
            Dim shW = New HSSFWorkbook(fsW).GetSheet("病名ICD集計詳細")
            Dim rowText = Function(r As Integer) String.Join("|", shW.GetRow(r).Cells.Select(Function(c) c.StringCellValue))
            Assert.Equal(String.Join("|", frm.dgvData2.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)), rowText(0))
            ' With the header at row 0, the 62 data rows are sheet rows 1 to 62, and 50 rows per
            ' page give one break, at 50.
            Assert.Equal(Rows(frm.dgvData2), Enumerable.Range(1, 62).Select(rowText))
            Assert.Equal({50}, shW.RowBreaks)
        End Using
        Using ans As New Answerer
            ' A missing template must fail with the 印刷エラー message box, which the Answerer closes
            ' and records.
            Assert.NotEqual(0, DGV2EXCEL(frm.XlsReportCtrl1, frm.dgvData2, Path.Combine(strDir, "none.xls"), "病名ICD集計詳細", 50))
            Assert.Equal({"印刷エラー"}, ans.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub Help_ManualEnabled_AboutShowsVersion()
        Assert.True(frm.mnuHelpManual.Enabled)
        Using frmA As New frmAbout2
            frmA.Show()
            Assert.Equal("バージョン " & GetType(frmMain).Assembly.GetName().Version.ToString, frmA.lblVersion.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AutoUpdate_NewerOwnAndNoServer()
        Dim verW As Version = GetType(frmMain).Assembly.GetName().Version
        Dim strPage As String = Path.Combine(strDir, "update.html")
        ' Binding to port 0 picks a free port, which is released again for the server process.
        Dim lsnW As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lsnW.Start()
        Dim intPort As Integer = CType(lsnW.LocalEndpoint, Net.IPEndPoint).Port
        lsnW.Stop()
        ' バージョンアップ確認サーバーのスタブに http_proxy と同じくプロキシとして届く
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", intPort)
        strUpdateURL = "http://www.software-vendor.example/update/ORCA_Byomei_ICD_Count.html"
        File.WriteAllText(strPage, "<p>Ver " & New Version(verW.Major + 1, 0, 0, 0).ToString & "</p>")
        Dim prcW As Process = Process.Start("mono", String.Join(" ", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateServer.exe"), intPort, strPage))
        Try
            Threading.Thread.Sleep(3000)
            Using ans As New Answerer
                ' The page first names the next major version, giving 1, then the assembly's own
                ' version, giving 0.
                Assert.Equal(1, Auto_Update())
                File.WriteAllText(strPage, "<p>Version " & verW.ToString & "</p>")
                Assert.Equal(0, Auto_Update())
            End Using
        Finally
            prcW.Kill()
            prcW.WaitForExit()
        End Try
        Using ans As New Answerer
            ' Once the server is killed the proxy refuses connections, so the check returns -1.
            Assert.Equal(-1, Auto_Update())
        End Using
    End Sub

End Class
