Imports System.IO
Imports System.Text

''' <summary>
''' Shared state and helpers used by the forms: license and startup values, file dialogs, grid
''' export, era dates and the update check.
''' </summary>
Module basCommon

#Region " 変数宣言（ライセンス・起動） "

    ' 1:登録済み 0:試用 -1:終了 (frmKaniPass が設定)
    Public intUserComplet As Integer = -1
    Public intDedbugMode As Integer = 0
    Public strStartUpCommand As String = ""
    ''' <summary>
    ''' Trial length in days; frmKaniPass subtracts the days since the first start from it.
    ''' </summary>
    Public intFreeDay As Integer = 0
    ''' <summary>
    ''' Passed with strProductID2 and intPassHoushiki to Check_Pass when a pass is registered.
    ''' </summary>
    Public strProductID1 As String = ""
    Public strProductID2 As String = ""
    Public intPassHoushiki As Integer = 0
    Public strMemberHP As String = ""
    ''' <summary>
    ''' Auto_Update downloads this page and also opens it in the browser when a newer version is
    ''' found.
    ''' </summary>
    Public strUpdateURL As String = ""
    ' ユーザー設定 (SaveSetting/GetSetting) のアプリケーション名
    Public Const strAppName As String = "ORCA_Byomei_ICD_Count"

#End Region '変数宣言

    Public Function Get_CommandLine() As String
        '-------------------------------------------
        ' 起動時のコマンドライン引数
        '-------------------------------------------
        Return Command()
    End Function

    Public Function Get_AppPath2() As String
        '-------------------------------------------
        ' プログラムのフォルダ
        '-------------------------------------------
        Return Path.GetDirectoryName(GetType(basCommon).Assembly.Location)
    End Function

    ''' <summary>
    ''' The dialog is disposed by Using before returning; strWFilter must use the pipe-separated
    ''' filter format or setting Filter throws.
    ''' </summary>
    Public Function Save_FileName(ByVal strWFileName As String, ByVal strWPath As String, ByVal strWFilter As String, ByVal strWTitle As String) As String
        '-------------------------------------------
        ' 保存ファイル名の選択 (キャンセル時は "")
        '-------------------------------------------
        Dim strRtn As String = ""
        Using dlgSave As New SaveFileDialog
            dlgSave.FileName = strWFileName
            dlgSave.InitialDirectory = strWPath
            dlgSave.Filter = strWFilter
            dlgSave.Title = strWTitle
            If dlgSave.ShowDialog() = DialogResult.OK Then
                strRtn = dlgSave.FileName
            End If
        End Using
        Return strRtn
    End Function

    ''' <summary>
    ''' Writes one header line of every column's HeaderText, then one line per grid row with Nothing
    ''' cells as empty text, overwriting the file. Returns -1 on any exception, such as a missing
    ''' folder, without showing a message.
    ''' </summary>
    Public Function DGV2CSV(ByVal dgvW As DataGridView, ByVal strWFileName As String) As Integer
        '-------------------------------------------
        ' 一覧をCSV出力 (Shift_JIS)
        '-------------------------------------------
        Dim intRtn As Integer = 0
        Dim strWLine As New List(Of String)
        Try
            Using swW As New StreamWriter(strWFileName, False, Encoding.GetEncoding("Shift_JIS"))
                For Each pColumn As DataGridViewColumn In dgvW.Columns
                    strWLine.Add(pColumn.HeaderText)
                Next
                swW.WriteLine(String.Join(",", strWLine))
                For Each pRow As DataGridViewRow In dgvW.Rows
                    strWLine.Clear()
                    For Each pCell As DataGridViewCell In pRow.Cells
                        strWLine.Add(If(pCell.Value Is Nothing, "", pCell.Value.ToString))
                    Next
                    swW.WriteLine(String.Join(",", strWLine))
                Next
            End Using
        Catch ex As Exception
            intRtn = -1
        End Try
        Return intRtn
    End Function

    Public Function DGV2EXCEL(ByVal xlsW As VBReport.XlsReportCtrl.XlsReportCtrl, ByVal dgvW As DataGridView, ByVal strWTemplate As String, ByVal strWSheet As String, ByVal intWPageRows As Integer) As Integer
        '-------------------------------------------
        ' 一覧をEXCELテンプレートに出力して印刷
        ' 1行目に見出し、intWPageRows 行ごとに改ページ
        '-------------------------------------------
        Dim intRtn As Integer = 0
        Dim intRow As Integer = 0
        Try
            ' Checked before opening, so a missing template ends in the error message and -1
            ' without touching the control.
            If Not File.Exists(strWTemplate) Then Throw New FileNotFoundException(strWTemplate & "がありません。")
            xlsW.Open(strWTemplate, strWSheet)
            For intCol As Integer = 0 To dgvW.Columns.Count - 1
                xlsW.SetCell(0, intCol, dgvW.Columns(intCol).HeaderText)
            Next
            For Each pRow As DataGridViewRow In dgvW.Rows
                intRow = intRow + 1
                For intCol As Integer = 0 To pRow.Cells.Count - 1
                    xlsW.SetCell(intRow, intCol, If(pRow.Cells(intCol).Value Is Nothing, "", pRow.Cells(intCol).Value.ToString))
                Next
                ' intRow counts data rows from 1, matching sheet rows below the header at row 0;
                ' with intWPageRows 50 and 62 rows a break is set only after row 50. An
                ' intWPageRows of 0 makes Mod throw on the first row, ending in the message and
                ' -1.
                If intRow Mod intWPageRows = 0 Then xlsW.SetPageBreak(intRow)
            Next
            xlsW.PrintOut()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "印刷エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try
        Return intRtn
    End Function

    Public Function Convert_ORCADate_Wareki2(ByVal strWDate As String) As String
        '-------------------------------------------
        ' ORCA日付 (yyyyMMdd) → 和暦 (S63.11.30)
        '-------------------------------------------
        Dim dtW As Date
        Dim strWEra As String
        Dim intWYear As Integer
        ' Anything that is not exactly a valid yyyyMMdd date, such as letters in the month,
        ' returns an empty string.
        If Not Date.TryParseExact(strWDate, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtW) Then
            Return ""
        End If
        ' Eight-digit yyyyMMdd strings sort like dates, so each test compares with the next era's
        ' first day; the year subtracts the year before the era began, so a 1989 date on the
        ' boundary day reaches the H branch and gives 1989 - 1988 = 1, shown as H01.
        If strWDate < "19120730" Then
            strWEra = "M" : intWYear = dtW.Year - 1867
        ElseIf strWDate < "19261225" Then
            strWEra = "T" : intWYear = dtW.Year - 1911
        ElseIf strWDate < "19890108" Then
            strWEra = "S" : intWYear = dtW.Year - 1925
        ElseIf strWDate < "20190501" Then
            strWEra = "H" : intWYear = dtW.Year - 1988
        Else
            strWEra = "R" : intWYear = dtW.Year - 2018
        End If
        Return strWEra & intWYear.ToString("00") & "." & dtW.ToString("MM.dd")
    End Function

    Public Function Auto_Update() As Integer
        '-------------------------------------------
        ' バージョンアップ確認 (strUpdateURL のページの版と比較)
        ' 1:新しい版あり 0:最新 -1:確認できない
        '-------------------------------------------
        Dim intRtn As Integer = -1
        Dim strWPage As String
        Dim mtW As RegularExpressions.Match
        Try
            Using wcW As New Net.WebClient
                wcW.Encoding = Encoding.UTF8
                ' Any download failure, including no reachable server, goes to the Catch and
                ' returns -1.
                strWPage = wcW.DownloadString(strUpdateURL)
            End Using
            mtW = RegularExpressions.Regex.Match(strWPage, "Ver(?:sion)?[\s:：]*(\d+(?:\.\d+){1,3})", RegularExpressions.RegexOptions.IgnoreCase)
            If Not mtW.Success Then Throw New Exception("バージョンが見つかりません。")
            If New Version(mtW.Groups(1).Value) > My.Application.Info.Version Then
                If MessageBox.Show("新しいバージョン " & mtW.Groups(1).Value & " があります。ダウンロードページを開きますか？", "バージョンアップ確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Process.Start(strUpdateURL)
                End If
                ' The result is 1 whether or not the user opens the page.
                intRtn = 1
            Else
                MessageBox.Show("最新バージョンです。", "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                intRtn = 0
            End If
        Catch ex As Exception
            MessageBox.Show("バージョンを確認できませんでした。" & vbCrLf & ex.Message, "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try
        Return intRtn
    End Function

End Module
