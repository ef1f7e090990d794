'-------------------------------------------
' 検索 (集計と小計) と詳細データ: 試用ユーザー、ORCA スタブの 2026/11 の記録
'-------------------------------------------
Public Class SearchTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts a fresh trial user with a shown frmMain, which Dispose closes.
    ''' </summary>
    Private ReadOnly frm As frmMain

    ''' <summary>
    ''' Shared starts of summary rows: the ICD10 code and its name, followed by the disease and the
    ''' count.
    ''' </summary>
    Private Const J06 As String = "J06|多部位及び部位不明の急性上気道感染症|"
    Private Const K29 As String = "K29|胃炎及び十二指腸炎|"

    Public Sub New()
        SetUser()
        frm = StartMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
    End Sub

    <Fact>
    Public Sub Search_Trial_SummaryCountsAndSubtotals_EvenDaysOnly()
        ' Each ICD10 group ends in a subtotal row with empty code and name whose count sums the
        ' group, such as 1 + 62 = 63 for J06.
        Search(frm)
        ' 奇数日 (急性喉頭咽頭炎 11/07)・削除・ICD10 なしは数えない。最後の K29 にも小計
        Assert.Equal({"E11|２型糖尿病|２型糖尿病|1",
                      J06 & "急性喉頭咽頭炎|1", J06 & "急性上気道炎|62", "||　　＜＜　J06 小計　＞＞|63",
                      "J20|急性気管支炎|急性気管支炎|1",
                      K29 & "慢性胃炎|1", K29 & "胃炎|1", "||　　＜＜　K29 小計　＞＞|2"}, Rows(frm.dgvData))
    End Sub

    <Fact>
    Public Sub Search_OutpatientAndIcdRange_Narrow()
        ' Limiting to outpatients is expected to drop one J06 record, giving 61 and a subtotal of
        ' 62, and both K29 rows.
        Search(frm, strGainyu:="外来")
        Assert.Equal({"E11|２型糖尿病|２型糖尿病|1",
                      J06 & "急性喉頭咽頭炎|1", J06 & "急性上気道炎|61", "||　　＜＜　J06 小計　＞＞|62",
                      "J20|急性気管支炎|急性気管支炎|1"}, Rows(frm.dgvData))
        ' The same entry in both range boxes limits the summary to that one code.
        Search(frm, strICD:="K29-胃炎及び十二指腸炎")
        Assert.Equal({K29 & "慢性胃炎|1", K29 & "胃炎|1", "||　　＜＜　K29 小計　＞＞|2"}, Rows(frm.dgvData))
    End Sub

    <Fact>
    Public Sub Detail_SelectedDisease_FillsRecords()
        Search(frm)
        ' dgvData2 is expected to follow the selected summary row, listing one record per
        ' occurrence of that disease.
        frm.dgvData.CurrentCell = frm.dgvData.Rows(1).Cells(0)
        Assert.Equal({"00003|鈴木　一郎|男|S25.05.05||急性喉頭咽頭炎|R08.11.06|死亡|R08.11.20|急性|J06|スズキ　イチロウ|外来"}, Rows(frm.dgvData2))
        frm.dgvData.CurrentCell = frm.dgvData.Rows(2).Cells(0)
        Dim lstW As List(Of String) = Rows(frm.dgvData2)
        Assert.Equal(62, lstW.Count)
        Assert.Equal({"00002|佐藤　花子|女|H01.01.08||急性上気道炎|R08.11.04|||疑い|J06|サトウ　ハナコ|入院",
                      "00001|山田　太郎|男|S63.11.30|主|急性上気道炎|R08.11.02|治癒|R08.11.10||J06|ヤマダ　タロウ|外来"}, lstW.Skip(60))
        frm.dgvData.CurrentCell = frm.dgvData.Rows(6).Cells(0)
        Assert.Equal({"00002|佐藤　花子|女|H01.01.08||胃炎|R08.11.08|中止|R08.11.12||K29|サトウ　ハナコ|入院"}, Rows(frm.dgvData2))
        ' 小計の行では詳細は空
        frm.dgvData.CurrentCell = frm.dgvData.Rows(7).Cells(0)
        Assert.Empty(Rows(frm.dgvData2))
    End Sub

End Class

''' <summary>
''' Inputs sit on both sides of the era changes and include empty and non-numeric strings.
''' </summary>
Public Class WarekiTests

    <Fact>
    Public Sub Wareki_EraBoundaries_AndMalformed()
        Assert.Equal({"S63.11.30", "H01.01.08", "H31.04.30", "R01.05.01", "", ""},
                     {"19881130", "19890108", "20190430", "20190501", "", "2019AB01"}.Select(Function(s) Convert_ORCADate_Wareki2(s)))
    End Sub

End Class
