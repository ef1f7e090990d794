' Drives a Windows Forms screen that counts patient disease records from a PostgreSQL database by
' ICD10 code and disease name, and lists the patients behind a chosen name. On load the form shows
' a pass dialog, reads settings, builds both grids, opens the shared Npgsql connection and fills
' the ICD10 range combos from a local file. The search button builds a SQL query from the date,
' inpatient/outpatient and ICD range controls and hands it to Set_Data, which writes one row per
' name plus a subtotal per three-character code. Moving the selection then calls Set_Detail, which
' queries that name's records and fills the second grid through Set_Data2. Both grids can be saved
' as CSV or printed through an Excel template, and trial mode limits both queries to even start
' days.
Imports System.IO
Imports Npgsql

Public Class frmMain

    ''' <summary>
    ''' Closes the form; the File menu's end item does the same.
    ''' </summary>
    Private Sub cmdEnd_Click(sender As System.Object, e As System.EventArgs) Handles cmdEnd.Click
        '-------------------------------------------
        ' 終了ボタン
        '-------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the summary grid as CSV. Nothing happens when the grid is empty or the save dialog
    ''' returns an empty name. A DGV2CSV result of 0 means success, and any other value shows the
    ''' failure message.
    ''' </summary>
    Private Sub cmdOUT_Click(sender As System.Object, e As System.EventArgs) Handles cmdOUT.Click
        '-------------------------------------------
        ' CSV出力ボタン
        '-------------------------------------------
        Dim intcsv As Integer
        Dim strWFileName As String
        Dim strWCSVFileName As String
        Try
            If dgvData.Rows.Count > 0 Then
                ' The suggested name is a leading space, the title text, the current time as
                ' yyyyMMdd-hhmmss, and .csv. It is offered in the application folder.
                strWCSVFileName = " 病名ICD10集計-" & Date.Now.ToString("yyyyMMdd-hhmmss") & ".csv"

                strWFileName = Save_FileName(strWCSVFileName, Get_AppPath2, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存ファイル名")
                If strWFileName.Length > 0 Then
                    intcsv = DGV2CSV(Me.dgvData, strWFileName)
                    If intcsv = 0 Then
                        MessageBox.Show(strWFileName & "に保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("保存できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the detail grid as CSV. The guard checks the detail grid's row count, but the file
    ''' name parts come from the summary grid's current row: column 0 gives the group code and
    ''' column 1 the ICD name, followed by the time stamp.
    ''' </summary>
    Private Sub cmdOut2_Click(sender As System.Object, e As System.EventArgs) Handles cmdOut2.Click
        ' CSV出力ボタン
        Dim intcsv As Integer
        Dim intcsvRow As Integer = 0
        Dim strWFileName As String
        Dim strWCSVFileName As String
        Dim strWCode As String = ""
        Dim strWname As String = ""
        Try
            If dgvData2.Rows.Count > 0 Then
                ' CurrentCellAddress.Y is the index of the summary grid's current row.
                intcsvRow = dgvData.CurrentCellAddress.Y
                strWCode = dgvData.Rows(intcsvRow).Cells(0).Value.ToString
                strWname = dgvData.Rows(intcsvRow).Cells(1).Value.ToString

                strWCSVFileName = " ICD病名" & strWCode & "-" & strWname & "詳細-" & Date.Now.ToString("yyyyMMdd-hhmmss") & ".csv"
                strWFileName = Save_FileName(strWCSVFileName, Get_AppPath2, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存ファイル名")
                If strWFileName.Length > 0 Then
                    intcsv = DGV2CSV(Me.dgvData2, strWFileName)
                    If intcsv = 0 Then
                        MessageBox.Show(strWFileName & "に保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("保存できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the summary query from five pieces (select, joins, where, group, order) and runs it
    ''' through Set_Data, then shows the detail for the current summary row. Slashes are stripped
    ''' from the date pickers' text so the dates compare as digit strings against sryymd.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        '------------------------------------------------------------
        ' 検索ボタン
        '------------------------------------------------------------
        Dim intset As Integer
        Dim strWWSQL As String
        Dim strWWDay1 As String
        Dim strWWDay2 As String
        Dim strWWSQL1 As String
        Dim strWWSQL2 As String
        Dim strWWSQL3 As String
        Dim strWWGroup As String = ""
        Dim strWWOrder As String = ""
        Dim strWWICD1() As String
        Dim strWWICD2() As String
        '
        strWWDay1 = Me.txtSDay1.Text.Replace("/", "")
        strWWDay2 = Me.txtSDay2.Text.Replace("/", "")

        ' icdLT takes the first non-empty icd10_1_2 among the record's three disease codes. Code 1
        ' uses an inner join, so a record appears only if its code 1 exists in tbl_byomei. Codes 2
        ' and 3 use left joins; a NULL from a missing match fails the <>'' test and falls through
        ' to the next choice.
        strWWSQL1 = "SELECT tbl_ptbyomei.byomei,CASE WHEN tbl_byomei.icd10_1_2<>'' THEN tbl_byomei.icd10_1_2 ELSE CASE WHEN tbl_byomei_1.icd10_1_2<>'' THEN tbl_byomei_1.icd10_1_2 ELSE tbl_byomei_2.icd10_1_2 END END AS icdLT, tbl_ptbyomei.ptid, tbl_ptbyomei.sryymd, tbl_ptbyomei.tenkiymd"
        strWWSQL2 = " FROM tbl_ptbyomei INNER JOIN tbl_byomei ON tbl_ptbyomei.byomeicd_1 = tbl_byomei.byomeicd LEFT JOIN tbl_byomei AS tbl_byomei_1 ON tbl_ptbyomei.byomeicd_2 = tbl_byomei_1.byomeicd  LEFT JOIN tbl_byomei AS tbl_byomei_2 ON tbl_ptbyomei.byomeicd_3 = tbl_byomei_2.byomeicd"
        strWWSQL3 = " Where dltflg<>'1' AND sryymd Between '" + strWWDay1 + "' And '" + strWWDay2 + "'"

        ' Grouping on name, icdLT, patient, start day and outcome day collapses repeated rows for
        ' the same combination. Set_Data therefore counts each distinct combination once.
        strWWGroup = " GROUP BY tbl_ptbyomei.byomei, CASE WHEN tbl_byomei.icd10_1_2<>'' THEN tbl_byomei.icd10_1_2 ELSE CASE WHEN tbl_byomei_1.icd10_1_2<>'' THEN tbl_byomei_1.icd10_1_2 ELSE tbl_byomei_2.icd10_1_2 END END, tbl_ptbyomei.ptid, tbl_ptbyomei.sryymd, tbl_ptbyomei.tenkiymd"
        ' Ordering by icdLT and then by name keeps each name's rows together inside its code. The
        ' control-break logic in Set_Data depends on that order.
        strWWOrder = " ORDER BY CASE WHEN tbl_byomei.icd10_1_2<>'' THEN tbl_byomei.icd10_1_2 ELSE CASE WHEN tbl_byomei_1.icd10_1_2<>'' THEN tbl_byomei_1.icd10_1_2 ELSE tbl_byomei_2.icd10_1_2 END END,tbl_ptbyomei.byomei"

        '外来/入院
        If Me.cmbSGainyu.Text.Length > 0 Then
            If Me.cmbSGainyu.Text = "外来" Then
                strWWSQL3 = strWWSQL3 + " AND nyugaikbn='2'"
            ElseIf Me.cmbSGainyu.Text = "入院" Then
                strWWSQL3 = strWWSQL3 + " AND nyugaikbn='1'"
            End If
        End If

        ' The ICD range applies only when both combos have text. Each item reads code-name, so
        ' element 0 of the split is the code. Appending 0 to the lower code and 9 to the upper one
        ' widens the text comparison to the four-character codes under them: J00 to J06 becomes
        ' J000 to J069, so a code such as J061 falls inside.
        If Me.cmbSICD1.Text.Length > 0 AndAlso Me.cmbSICD2.Text.Length > 0 Then
            strWWICD1 = Me.cmbSICD1.Text.Split("-"c)
            strWWICD2 = Me.cmbSICD2.Text.Split("-"c)

            strWWICD1(0) = strWWICD1(0) + "0"
            strWWICD2(0) = strWWICD2(0) + "9"

            strWWSQL3 = strWWSQL3 + " AND CASE WHEN tbl_byomei.icd10_1_2<>'' THEN tbl_byomei.icd10_1_2 ELSE CASE WHEN tbl_byomei_1.icd10_1_2<>'' THEN tbl_byomei_1.icd10_1_2 ELSE tbl_byomei_2.icd10_1_2 END END Between '" + strWWICD1(0).Replace("'", "''") + "' AND '" + strWWICD2(0).Replace("'", "''") + "'"
        End If

        ' Trial mode (intUserComplet 0) shows a notice on every search. It keeps only records
        ' whose characters 7 and 8 of the yyyyMMdd start date form an even day. A sryymd ending in
        ' 15 is dropped and one ending in 14 is kept; day 31 is not in the list.
        If intUserComplet = 0 Then
            MessageBox.Show("試用中は、病名開始日が偶数日のみが対象となります。", "試用制限", MessageBoxButtons.OK, MessageBoxIcon.Information)

            strWWSQL3 = strWWSQL3 + " AND substr(sryymd,7,2) IN ('02','04','06','08','10','12','14','16','18','20','22','24','26','28','30')"
        End If


        ' Set_Data empties both grids and refills the summary. Set_Detail is called only when rows
        ' came back, because it indexes the current summary row.
        strWWSQL = strWWSQL1 + strWWSQL2 + strWWSQL3 + strWWGroup + strWWOrder
        intset = Set_Data(strWWSQL)
        '
        If dgvData.Rows.Count > 0 Then
            intset = Set_Detail()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the detail grid whenever the summary selection moves. The row-count guard keeps
    ''' Set_Detail from indexing an empty grid, which happens while Set_Data clears it.
    ''' </summary>
    Private Sub dgvData_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dgvData.SelectionChanged
        Dim intset As Integer
        If dgvData.Rows.Count <= 0 Then Return
        intset = Set_Detail()

    End Sub

    ''' <summary>
    ''' Order matters here. The pass dialog runs first, then intUserComplet is checked. Settings are
    ''' read before the server address is tested, and the connection is opened before the date
    ''' pickers and ICD list are filled.
    ''' </summary>
    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' ロード
        Dim intset As Integer
        Dim strcmd As String
        Try
            ' These shared values are set before the pass dialog is created, so they are in place
            ' when it opens.
            intFreeDay = 7
            strProductID1 = "F7U"
            strProductID2 = "ZC"
            intPassHoushiki = 1
            strMemberHP = "http://www.software-vendor.example/pass/member_orca_byomei_icd10_count.htm"

            Dim frmPass As New frmKaniPass
            frmPass.ShowInTaskbar = False
            frmPass.ShowDialog(Me)
            frmPass.Dispose()

            ' A command line containing Debug55 sets full and debug mode, and the token is removed
            ' before the rest is kept.
            strcmd = Get_CommandLine()
            If strcmd.Length > 0 AndAlso strcmd.IndexOf("Debug55") >= 0 Then
                intUserComplet = 1
                intDedbugMode = 1
                strcmd = strcmd.Replace("Debug55", "").Trim
            End If

            strStartUpCommand = strcmd

            ' A value of -1 ends the whole program at once through End, without the normal form
            ' closing.
            If intUserComplet = -1 Then
                End
            End If

            If intUserComplet = 0 Then
                Me.Text = Me.Text + " - 試用中"
            End If

            intset = Get_Sys()
            intset = Set_Grid()
            intset = Set_Grid2()

            intset = Get_Sys_ORCA2()

            ' The manual menu is enabled only when manual.pdf sits in the application folder, the
            ' same path mnuHelpManual_Click opens.
            mnuHelpManual.Enabled = IO.File.Exists(Get_AppPath2() + "\manual.pdf")

            ' An empty server address after Get_Sys_ORCA2 opens the connection settings dialog
            ' before the connection string is built, so a first run can still configure the
            ' connection.
            If strORCAIPAddress.Length = 0 Then
                MessageBox.Show("ORCAの接続設定を行って下さい。", "初回起動", MessageBoxButtons.OK, MessageBoxIcon.Information)
                My.Forms.frmORCASetting2_2.ShowDialog(Me)
            End If

            ' The connection and command go into shared fields. If Open throws, control jumps to
            ' the Catch below, and the date and ICD setup after it is skipped.
            strNpgsqlConnection = Create_Connection_Npgsql2()
            NpgsqlConn = New NpgsqlConnection(strNpgsqlConnection)
            NpgsqlCmd = New NpgsqlCommand
            NpgsqlConn.Open()

            ' Both dates start at today, so a search with no changes covers a single day.
            Me.txtSDay1.Value = Date.Today
            Me.txtSDay2.Value = Date.Today
            intset = Set_ICD10()

        Catch ex As Exception
            ' A failed connection is recognized by text inside the exception message, and only
            ' then is NpgsqlConnOpen set False. Any other error just shows its message. In both
            ' cases the date pickers and ICD combos keep their designer state.
            If ex.Message.IndexOf("接続の確立に失敗") >= 0 Then
                MessageBox.Show("ORCAに接続できません。", "ORCA接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                NpgsqlConnOpen = False
            Else
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try

    End Sub

    Private Sub mnuFileEnd_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileEnd.Click
        '-------------------------------------------
        ' 終了
        '-------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of these menu handlers creates its dialog, shows it modally over this form and disposes
    ''' it after it closes.
    ''' </summary>
    Private Sub mnuHelpAbout_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpAbout.Click
        '-------------------------------------------
        ' バージョン情報
        '-------------------------------------------
        Dim frmSub As New frmAbout2
        frmSub.ShowInTaskbar = False
        frmSub.ShowDialog(Me)
        frmSub.Dispose()
    End Sub

    Private Sub mnuHelpManual_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpManual.Click
        ' Opens the PDF with the shell's default handler for that file type.
        Process.Start(Get_AppPath2() + "\manual.pdf")
    End Sub

    Private Sub mnuHelpVerUp_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpVerUp.Click
        ' バージョンアップチェック
        Dim intAutoUpdate As Integer = 0

        ' The shared update address is set before Auto_Update runs. Its return value is not used
        ' further here.
        strUpdateURL = "http://www.software-vendor.example/update/ORCA_Byomei_ICD_Count.html"

        intAutoUpdate = Auto_Update()

    End Sub

    Private Sub mnuToolOption_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolOption.Click
        '-------------------------------------------
        ' オプション
        '-------------------------------------------
        Dim frmSub As New frmOption
        frmSub.ShowInTaskbar = False
        frmSub.ShowDialog(Me)
        frmSub.Dispose()
    End Sub

    Private Sub mnuToolORCA_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolORCA.Click
        '-------------------------------------------
        ' ORCA接続設定
        '-------------------------------------------
        Dim frmSub As New frmORCASetting2_2
        frmSub.ShowInTaskbar = False
        frmSub.ShowDialog(Me)
        frmSub.Dispose()
    End Sub

    ''' <summary>
    ''' Searches slots 1 to intICDCount of the arrays filled by Set_ICD10 one by one. Returns the
    ''' first matching name, or an empty string when the code is absent or the lookup throws. An
    ''' empty name has an effect: Set_Detail treats a summary row with an empty column 1 like a
    ''' subtotal row.
    ''' </summary>
    Private Function Get_ICD10_Name(ByVal strWCode As String) As String
        '-----------------------------------------
        ' ICD10名称取得
        '-----------------------------------------
        Dim strWName As String = ""
        Dim intCnt As Integer = 0
        Try
            For intCnt = 1 To intICDCount
                If strICDCode(intCnt) = strWCode Then
                    strWName = strICDName(intCnt)
                    Exit For
                End If
            Next
        Catch ex As Exception
            strWName = ""
        End Try
        Return strWName
    End Function

    ''' <summary>
    ''' Runs the summary query and writes a control-break report into dgvData: one row per disease
    ''' name with its count, and after each three-character ICD group a subtotal row. intKensu
    ''' counts the current name's records and intWKensu those of the current group. Records with an
    ''' empty icdLT are not counted. Returns 0 after a completed run.
    ''' </summary>
    Private Function Set_Data(ByVal strWWSQL As String) As Integer
        '-----------------------------------
        '集計表示
        '-----------------------------------
        Dim intRtn As Integer = 0
        Dim intRow As Integer = 0
        Dim intCnt1 As Integer = 0
        Dim intByomeiCnt As Integer = 0
        Dim strWIcd10Nm As String = ""
        Dim strWIcd10CommFirst As String = ""
        Dim intKensu As Integer = 0
        Dim intWKensu As Integer = 0
        Dim strWByomeiOld As String = ""

        Try
            Cursor.Current = Cursors.WaitCursor
            With dgvData
                .Visible = False

                ' Both grids are emptied before the query, so a failed or empty search leaves no
                ' rows from an earlier search.
                ' Mono の DataGridView は RemoveAt で現在行の位置を直さず、SelectionChanged の
                ' Set_Detail が範囲外の行を読むので、先に Clear で空にする
                .Rows.Clear()
                If .Rows.Count > 0 Then
                    For intCnt1 = 1 To .Rows.Count
                        Me.dgvData.Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With
            With dgvData2
                .Visible = False
                ' The For bound is read once, so RemoveAt(0) runs exactly as many times as there
                ' were rows at the start.
                If .Rows.Count > 0 Then
                    For intCnt1 = 1 To .Rows.Count
                        Me.dgvData2.Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            ' Execute_QueryNpgSQL leaves its result in the shared NpgsqlDataRdr, which is read
            ' here. A Nothing reader or one with no rows leaves both grids empty.
            intRtn = Execute_QueryNpgSQL(strWWSQL, 1)
            If Not NpgsqlDataRdr Is Nothing Then
                If NpgsqlDataRdr.HasRows = True Then
                    ' intRow starts at -1 and is raised before each Rows.Add, so it always equals
                    ' the index of the row just added. This relies on the grid having been emptied
                    ' above.
                    intRow = -1

                    With dgvData
                        .Visible = False
                        Do While NpgsqlDataRdr.Read()

                            ' Records whose icdLT is empty or NULL are skipped entirely and
                            ' counted neither for a name nor for a group.
                            If NpgsqlDataRdr("icdLT").ToString.Trim.Length > 0 Then
                                ' A name change first writes the finished previous name, still
                                ' with the old group code and ICD name, before the group test
                                ' below can replace them. The very first record writes nothing
                                ' because strWByomeiOld is still empty.
                                If strWByomeiOld <> NpgsqlDataRdr("byomei").ToString.Trim Then

                                    If strWByomeiOld.Length > 0 Then
                                        intRow = intRow + 1

                                        .Rows.Add()
                                        .Rows(intRow).Cells(0).Value = strWIcd10CommFirst
                                        .Rows(intRow).Cells(1).Value = strWIcd10Nm
                                        .Rows(intRow).Cells(2).Value = strWByomeiOld
                                        .Rows(intRow).Cells(3).Value = intKensu.ToString

                                    End If
                                    intKensu = 0
                                    strWByomeiOld = NpgsqlDataRdr("byomei").ToString.Trim
                                    intByomeiCnt = intByomeiCnt + 1

                                End If

                                intKensu = intKensu + 1
                                ' Groups use only the first three characters of icdLT, so J060 and
                                ' J069 fall into one J06 group. A value shorter than three
                                ' characters makes Substring throw, and the read ends in the
                                ' Catch.
                                If strWIcd10CommFirst <> NpgsqlDataRdr("icdLT").ToString.Trim.Substring(0, 3) Then

                                    ' intByomeiCnt is reset to 0 when a code group starts and raised at
                                    ' each later name change. Inside the loop, a subtotal row is
                                    ' therefore written only for a group that held at least two
                                    ' disease names. Example: J00 with one name gets no subtotal;
                                    ' J06 with names A and B reaches 2 when the next group's first
                                    ' name arrives, and then gets one.
                                    If strWIcd10CommFirst.Length > 0 AndAlso intByomeiCnt > 1 Then
                                        intRow = intRow + 1


                                        .Rows.Add()
                                        .Rows(intRow).Cells(0).Value = ""
                                        .Rows(intRow).Cells(1).Value = ""
                                        .Rows(intRow).Cells(2).Value = "　　＜＜　" + strWIcd10CommFirst + " 小計　＞＞"
                                        .Rows(intRow).Cells(3).Value = intWKensu.ToString
                                    End If
                                    intWKensu = 0
                                    strWIcd10CommFirst = NpgsqlDataRdr("icdLT").ToString.Trim.Substring(0, 3)
                                    ' The group's display name is looked up once per group from
                                    ' the table loaded by Set_ICD10.
                                    strWIcd10Nm = Get_ICD10_Name(strWIcd10CommFirst)
                                    intByomeiCnt = 0
                                End If

                                ' Worked count: names A with 2 records and B with 3 records in
                                ' group J06 give the rows A 2 and B 3, then a subtotal of 5.
                                intWKensu = intWKensu + 1
                            End If

                            ' DoEvents lets the window repaint and handle input while many records
                            ' are read.
                            Application.DoEvents()
                        Loop
                        .Visible = True
                    End With

                    ' 最終行

                    If strWByomeiOld.Length > 0 Then
                        ' After the loop the last name is still pending and is written here,
                        ' because a name row is written only when a following name arrives.
                        intRow = intRow + 1

                        With dgvData
                            .Rows.Add()
                            .Rows(intRow).Cells(0).Value = strWIcd10CommFirst
                            .Rows(intRow).Cells(1).Value = strWIcd10Nm
                            .Rows(intRow).Cells(2).Value = strWByomeiOld
                            .Rows(intRow).Cells(3).Value = intKensu.ToString
                        End With
                    End If
                    ' The closing subtotal tests >0 rather than the loop's >1 because no next name
                    ' has raised intByomeiCnt. After the reset at the start of a group, each
                    ' further name adds one, so a value of 1 already means two names.
                    If strWIcd10CommFirst.Length > 0 AndAlso intByomeiCnt > 0 Then
                        intRow = intRow + 1
                        With dgvData
                            .Rows.Add()
                            .Rows(intRow).Cells(0).Value = ""
                            .Rows(intRow).Cells(1).Value = ""
                            .Rows(intRow).Cells(2).Value = "　　＜＜　" + strWIcd10CommFirst + " 小計　＞＞"
                            .Rows(intRow).Cells(3).Value = intWKensu.ToString
                            intWKensu = 0
                        End With
                    End If

                    NpgsqlDataRdr.Close()
                End If
            End If

            ' intRtn becomes 0 only on the normal path. After an exception it keeps the value
            ' Execute_QueryNpgSQL returned, or 0 if the failure came earlier.
            intRtn = 0

        Catch ex As Exception
            dgvData.Visible = True
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Cursor.Current = Cursors.Default

        Return intRtn
    End Function

    ''' <summary>
    ''' Fills the detail grid with one row per record from Set_Detail's query, turning stored codes
    ''' into labels, and shows the record count in the GroupBox3 caption. Cells are written by index
    ''' in the column order set in Set_Grid2.
    ''' </summary>
    Private Function Set_Data2(ByVal strWWSQL As String) As Integer
        '-----------------------------------
        '集計表示
        '-----------------------------------
        Dim intRtn As Integer = 0
        Dim intRow As Integer = 0
        Dim intCnt1 As Integer = 0
        Dim strWTenki As String = ""
        Dim strWSex As String = ""
        Dim intCnt As Integer = 0
        Try
            Cursor.Current = Cursors.WaitCursor

            With dgvData2
                .Visible = False

                ' The bound is read once, so this removes exactly the starting row count; Set_Data
                ' has usually emptied the grid already.
                If .Rows.Count > 0 Then
                    For intCnt1 = 1 To .Rows.Count
                        Me.dgvData2.Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With


            intRtn = Execute_QueryNpgSQL(strWWSQL, 1)
            If Not NpgsqlDataRdr Is Nothing Then
                If NpgsqlDataRdr.HasRows = True Then
                    intRow = -1
                    With dgvData2
                        .Visible = False
                        Do While NpgsqlDataRdr.Read()

                            intRow = intRow + 1
                            .Rows.Add()

                            .Rows(intRow).Cells(0).Value = NpgsqlDataRdr("ptnum").ToString.Trim                   '患者番号
                            .Rows(intRow).Cells(1).Value = NpgsqlDataRdr("name").ToString.Trim                    '氏名
                            ' Sex is shown as male for any value other than 2.
                            strWSex = "男"
                            If NpgsqlDataRdr("sex").ToString = "2" Then strWSex = "女"
                            .Rows(intRow).Cells(2).Value = strWSex                                                '性別
                            .Rows(intRow).Cells(3).Value = Convert_ORCADate_Wareki2(NpgsqlDataRdr("birthday").ToString.Trim)         '生年月日
                            ' The main-disease cell is left unset unless syubyoflg is 1.
                            If NpgsqlDataRdr("syubyoflg").ToString.Trim = "1" Then
                                .Rows(intRow).Cells(4).Value = "主"                                               '主病フラグ
                            End If
                            .Rows(intRow).Cells(5).Value = NpgsqlDataRdr("byomei").ToString.Trim                 '病名
                            .Rows(intRow).Cells(6).Value = Convert_ORCADate_Wareki2(NpgsqlDataRdr("sryymd").ToString.Trim)           '開始日
                            ' strWSex is reused for the outcome code. Codes 1, 2 and 3 map to the
                            ' three outcome labels, and anything else shows blank.
                            strWSex = NpgsqlDataRdr("tenkikbn").ToString.Trim
                            If strWSex = "1" Then
                                strWTenki = "治癒"
                            ElseIf strWSex = "2" Then
                                strWTenki = "死亡"
                            ElseIf strWSex = "3" Then
                                strWTenki = "中止"
                            Else
                                strWTenki = ""
                            End If
                            .Rows(intRow).Cells(7).Value = strWTenki        '転帰
                            .Rows(intRow).Cells(8).Value = Convert_ORCADate_Wareki2(NpgsqlDataRdr("tenkiymd").ToString.Trim)    '転帰日

                            ' utagaiflg 1 and 2 map to the suspected and acute labels; other
                            ' values give an empty cell.
                            If NpgsqlDataRdr("utagaiflg").ToString = "1" Then
                                .Rows(intRow).Cells(9).Value = "疑い"
                            ElseIf NpgsqlDataRdr("utagaiflg").ToString = "2" Then
                                .Rows(intRow).Cells(9).Value = "急性"
                            Else
                                .Rows(intRow).Cells(9).Value = ""
                            End If
                            ' The ICD10 column shows strNowICD10Code, the three-character group
                            ' code Set_Detail took from the summary row, not a value from the
                            ' record.
                            .Rows(intRow).Cells(10).Value = strNowICD10Code                                       'ICD10
                            .Rows(intRow).Cells(11).Value = NpgsqlDataRdr("kananame").ToString.Trim              '漢字フリ仮名
                            If NpgsqlDataRdr("nyugaikbn").ToString.Trim = "1" Then
                                .Rows(intRow).Cells(12).Value = "入院"                                                      '入外
                            ElseIf NpgsqlDataRdr("nyugaikbn").ToString.Trim = "2" Then
                                .Rows(intRow).Cells(12).Value = "外来"                                                      '入外
                            Else
                                .Rows(intRow).Cells(12).Value = ""                                                      '入外
                            End If

                            intCnt = intCnt + 1

                            Application.DoEvents()
                        Loop
                        .Visible = True
                    End With
                    NpgsqlDataRdr.Close()
                End If
            End If
            ' The caption is updated even when nothing came back, so an empty result reads 0件.
            Me.GroupBox3.Text = "検索結果  " + intCnt.ToString + "件"
            intRtn = 0

        Catch ex As Exception
            dgvData2.Visible = True
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Cursor.Current = Cursors.Default

        Return intRtn
    End Function

    ''' <summary>
    ''' Queries the records behind the current summary row and passes them to Set_Data2. A row with
    ''' an empty column 1 only clears the detail grid; this covers every subtotal row and any name
    ''' row whose group name lookup found nothing. The query repeats the summary's date,
    ''' inpatient/outpatient and trial filters, but matches the disease name exactly and has no ICD
    ''' condition and no grouping.
    ''' </summary>
    Private Function Set_Detail() As Integer
        '-----------------------------------------------
        ' 詳細データ集計表示
        '-----------------------------------------------
        Dim intsetdata As Integer
        Dim intCnt As Integer = 0
        Dim strByomei As String
        Dim strWorder As String
        Dim strWWSQL As String
        Dim strWWSQL1 As String
        Dim strWWSQL2 As String
        Dim strWWGroupby As String = ""
        Dim intgrcell As Integer
        Dim strDay1 As String
        Dim strDay2 As String

        '
        strByomei = ""

        strWorder = " ORDER BY kananame,sryymd"

        With dgvData
            ' グリッドの現在選択状況
            intgrcell = .CurrentCellAddress.Y

            If .Rows(intgrcell).Cells(1).Value = "" Then
                With dgvData2
                    .Visible = False
                    If .Rows.Count > 0 Then
                        For intCnt = 1 To .Rows.Count
                            Me.dgvData2.Rows.RemoveAt(0)
                        Next
                    End If
                    .Visible = True
                End With
            Else
                ' The group code goes into a shared field so Set_Data2 can write it into every
                ' detail row.
                strNowICD10Code = .Rows(intgrcell).Cells(0).Value.ToString
                strByomei = .Rows(intgrcell).Cells(2).Value.ToString

                strDay1 = Me.txtSDay1.Text.Replace("/", "")
                strDay2 = Me.txtSDay2.Text.Replace("/", "")

                strWWSQL1 = "SELECT tbl_ptnum.ptnum, tbl_ptinf.*, tbl_ptbyomei.byomei,tbl_ptbyomei.sryymd,tbl_ptbyomei.utagaiflg,tbl_ptbyomei.syubyoflg,tbl_ptbyomei.nyugaikbn,tbl_ptbyomei.rezemm,tbl_ptbyomei.tenkikbn,tbl_ptbyomei.tenkiymd"
                strWWSQL2 = " FROM tbl_ptinf INNER JOIN tbl_ptnum ON tbl_ptinf.ptid = tbl_ptnum.ptid INNER JOIN tbl_ptbyomei ON tbl_ptinf.ptid = tbl_ptbyomei.ptid"
                ' Single quotes in the name are doubled so a name containing an apostrophe stays
                ' one SQL string literal.
                strWWGroupby = " Where dltflg<>'1' AND tbl_ptbyomei.byomei='" + strByomei.Replace("'", "''") + "' AND sryymd Between '" + strDay1 + "' And '" + strDay2 + "'"

                '外来/入院
                If Me.cmbSGainyu.Text.Length > 0 Then
                    If Me.cmbSGainyu.Text = "外来" Then
                        strWWGroupby = strWWGroupby + " AND nyugaikbn='2'"
                    ElseIf Me.cmbSGainyu.Text = "入院" Then
                        strWWGroupby = strWWGroupby + " AND nyugaikbn='1'"
                    End If
                End If

                If intUserComplet = 0 Then
                    strWWGroupby = strWWGroupby + " AND substr(sryymd,7,2) IN ('02','04','06','08','10','12','14','16','18','20','22','24','26','28','30')"
                End If

                strWWSQL = strWWSQL1 + strWWSQL2 + strWWGroupby + strWorder
                intsetdata = Set_Data2(strWWSQL)
            End If
        End With
    End Function

    ''' <summary>
    ''' Adds the four summary columns at the fixed indices the rest of the form uses: 0 group code,
    ''' 1 ICD name, 2 disease name or subtotal label, 3 count. Returns 0, or -1 after showing the
    ''' error.
    ''' </summary>
    Private Function Set_Grid() As Integer
        '----------------------------------------
        ' 一覧表示項目設定 
        '----------------------------------------
        Dim intRtn As Integer = 0
        Dim pColumn As DataGridViewColumn

        Cursor.Current = Cursors.WaitCursor
        Try
            With dgvData
                .Visible = False
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "ICD10")            ' ICD10
                .Columns.Item(0).HeaderText = "ICD10"   ' タイトル行
                .Columns.Item(0).Width = 80
                .Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column2", "名称")          ' 名称
                .Columns.Item(1).HeaderText = "名称"
                .Columns.Item(1).Width = 200
                .Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "病名")           '病名
                .Columns.Item(2).HeaderText = "病名"
                .Columns.Item(2).Width = 300
                .Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "件数")           '件数
                .Columns.Item(3).HeaderText = "件数"
                .Columns.Item(3).Width = 90
                .Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            End With

            ' Sorting is disabled so rows stay in the order Set_Data writes them, with each
            ' subtotal after its names.
            For Each pColumn In dgvData.Columns
                pColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' Full-row selection means a click anywhere moves the current row that Set_Detail
            ' reads.
            dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvData.Visible = True

            intRtn = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try

        Return intRtn
    End Function

    ''' <summary>
    ''' Adds the thirteen detail columns in the index order Set_Data2 fills. Returns 0, or -1 after
    ''' showing the error.
    ''' </summary>
    Private Function Set_Grid2() As Integer
        '----------------------------------------
        ' 一覧表示項目設定 
        '----------------------------------------
        Dim intRtn As Integer = 0
        Dim pColumn As DataGridViewColumn

        Cursor.Current = Cursors.WaitCursor
        Try
            With dgvData2
                .Visible = False
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "患者番号")             '患者番号
                .Columns.Item(0).HeaderText = "患者番号"       'タイトル行
                .Columns.Item(0).Width = 80
                .Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column2", "氏名")                '氏名
                .Columns.Item(1).HeaderText = "氏名"
                .Columns.Item(1).Width = 130
                .Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "性別")                '性別
                .Columns.Item(2).HeaderText = "性"
                .Columns.Item(2).Width = 30
                .Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column4", "生年月日")           '生年月日
                .Columns.Item(3).HeaderText = "生年月日"
                .Columns.Item(3).Width = 90
                .Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column5", "主病")           '主病
                .Columns.Item(4).HeaderText = "主病"
                .Columns.Item(4).Width = 60
                .Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column6", "病名")           '病名
                .Columns.Item(5).HeaderText = "病名"
                .Columns.Item(5).Width = 190
                .Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column7", "開始日")           '開始日
                .Columns.Item(6).HeaderText = "開始日"
                .Columns.Item(6).Width = 90
                .Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column8", "転帰")           '転帰
                .Columns.Item(7).HeaderText = "転帰"
                .Columns.Item(7).Width = 80
                .Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column9", "転帰日")           '転帰日
                .Columns.Item(8).HeaderText = "転帰日"
                .Columns.Item(8).Width = 90
                .Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column10", "急性/疑い")           '急性/疑い
                .Columns.Item(9).HeaderText = "急性/疑い"
                .Columns.Item(9).Width = 85
                .Columns.Item(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column11", "ICD10")           'ICD10
                .Columns.Item(10).HeaderText = "ICD10"
                .Columns.Item(10).Width = 80
                .Columns.Item(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column12", "フリガナ")           'フリガナ
                .Columns.Item(11).HeaderText = "フリガナ"
                .Columns.Item(11).Width = 120
                .Columns.Item(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column13", "入外")           '入外
                .Columns.Item(12).HeaderText = "入外"
                .Columns.Item(12).Width = 60
                .Columns.Item(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            ' Sorting is disabled here too, keeping the name and start-date order of the detail
            ' query.
            For Each pColumn In dgvData2.Columns
                pColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            dgvData2.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvData2.Visible = True

            intRtn = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try

        Return intRtn
    End Function

    ''' <summary>
    ''' Loads icd.dat from the application folder as comma-separated Shift_JIS text, with field 0 as
    ''' the code and field 1 as the name on each line. Each entry goes into both range combos as
    ''' code-name, the form cmdSearch splits on the hyphen. It also goes into the shared arrays from
    ''' slot 1 upward for Get_ICD10_Name. Returns 0 on success and 1 on any failure; entries read
    ''' before a failure stay loaded.
    ''' </summary>
    Private Function Set_ICD10() As Integer
        Dim intI As Integer = 0
        Dim strDatFile As String
        Dim objFile As Microsoft.VisualBasic.FileIO.TextFieldParser
        Dim strFields1() As String
        Try
            ' Slots 1 to 3000 are cleared and intICDCount is reset, so a reload starts from an
            ' empty table.
            For intI = 1 To 3000
                strICDCode(intI) = ""
                strICDName(intI) = ""
            Next intI
            intICDCount = 0

            strDatFile = Get_AppPath2() & "\icd.dat"

            objFile = New Microsoft.VisualBasic.FileIO.TextFieldParser(strDatFile, System.Text.Encoding.GetEncoding("Shift_JIS"))
            objFile.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            objFile.SetDelimiters(",")
            '
            Me.cmbSICD1.Items.Clear()
            Me.cmbSICD2.Items.Clear()

            Do Until objFile.EndOfData
                strFields1 = objFile.ReadFields()
                Me.cmbSICD1.Items.Add(strFields1(0) + "-" + strFields1(1))
                Me.cmbSICD2.Items.Add(strFields1(0) + "-" + strFields1(1))

                intICDCount = intICDCount + 1
                strICDCode(intICDCount) = strFields1(0)
                strICDName(intICDCount) = strFields1(1)

                Application.DoEvents()
            Loop
        Catch ex As Exception
            Set_ICD10 = 1
            Exit Function
        Finally
            ' Finally runs even after the Exit Function in Catch. objFile is still Nothing when
            ' the parser constructor itself failed, and the check skips Close in that case.
            If objFile IsNot Nothing Then objFile.Close()
        End Try
        Set_ICD10 = 0
    End Function

    ''' <summary>
    ''' Prints the summary grid through DGV2EXCEL, using the template 病名ICD集計.xls from the
    ''' application folder. An empty grid stops with a notice to run the search first.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click

        '-------------------------------------------
        ' 印刷ボタン (EXCEL出力)
        '-------------------------------------------
        Dim intExcel As Integer
        If Me.dgvData.Rows.Count = 0 Then
            MessageBox.Show("集計を実行して下さい。", "発行不可", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        intExcel = DGV2EXCEL(Me.XlsReportCtrl1, dgvData, Get_AppPath2() + "\病名ICD集計.xls", "病名ICD集計", 77)

    End Sub

    ''' <summary>
    ''' Prints the detail grid through DGV2EXCEL, using the template 病名ICD集計詳細.xls. An empty detail
    ''' grid stops with a notice to select a disease name first.
    ''' </summary>
    Private Sub cmdPrint2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint2.Click
        '-------------------------------------------
        ' 印刷ボタン (EXCEL出力)
        '-------------------------------------------
        Dim intExcel As Integer
        If Me.dgvData2.Rows.Count = 0 Then
            MessageBox.Show("病名を選択して実行して下さい。", "発行不可", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        intExcel = DGV2EXCEL(Me.XlsReportCtrl1, dgvData2, Get_AppPath2() + "\病名ICD集計詳細.xls", "病名ICD集計詳細", 50)

    End Sub
End Class
