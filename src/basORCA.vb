Imports Npgsql

''' <summary>
''' Holds the shared connection settings and the single connection, command and reader that callers
''' use, with their load, save and query helpers.
''' </summary>
Module basORCA

#Region " 変数宣言（ORCA接続） "

    ''' <summary>
    ''' Empty until set by Get_Sys_ORCA2 or the settings form; all five values are strings, the port
    ''' included.
    ''' </summary>
    Public strORCAIPAddress As String = ""
    Public strORCAPort As String = ""
    Public strORCADBName As String = ""
    Public strORCAUser As String = ""
    Public strORCAPassword As String = ""

    Public strNpgsqlConnection As String = ""
    ''' <summary>
    ''' One connection, command and reader are shared program-wide; Execute_QueryNpgSQL expects the
    ''' connection and command to exist already.
    ''' </summary>
    Public NpgsqlConn As NpgsqlConnection
    Public NpgsqlCmd As NpgsqlCommand
    Public NpgsqlConnOpen As Boolean = False
    Public NpgsqlDataRdr As NpgsqlDataReader

#End Region '変数宣言

    ''' <summary>
    ''' Missing saved values fall back to port 5432, database and user orca, and an empty address
    ''' and password; returns -1 with a message only if reading fails.
    ''' </summary>
    Public Function Get_Sys_ORCA2() As Integer
        '-------------------------------------------
        ' ORCA接続設定の読込 (未保存は標準のORCAの値)
        '-------------------------------------------
        Dim intRtn As Integer = 0
        Try
            strORCAIPAddress = GetSetting(strAppName, "ORCA", "IPAddress", "")
            strORCAPort = GetSetting(strAppName, "ORCA", "Port", "5432")
            strORCADBName = GetSetting(strAppName, "ORCA", "DBName", "orca")
            strORCAUser = GetSetting(strAppName, "ORCA", "User", "orca")
            strORCAPassword = GetSetting(strAppName, "ORCA", "Password", "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try
        Return intRtn
    End Function

    Public Function Put_Sys_ORCA2() As Integer
        '-------------------------------------------
        ' ORCA接続設定の保存
        '-------------------------------------------
        Dim intRtn As Integer = 0
        Try
            SaveSetting(strAppName, "ORCA", "IPAddress", strORCAIPAddress)
            SaveSetting(strAppName, "ORCA", "Port", strORCAPort)
            SaveSetting(strAppName, "ORCA", "DBName", strORCADBName)
            SaveSetting(strAppName, "ORCA", "User", strORCAUser)
            SaveSetting(strAppName, "ORCA", "Password", strORCAPassword)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try
        Return intRtn
    End Function

    ''' <summary>
    ''' CInt on the port throws for empty or non-numeric text and nothing here catches it, so
    ''' callers must handle that.
    ''' </summary>
    Public Function Create_Connection_Npgsql2() As String
        '-------------------------------------------
        ' ORCA (PostgreSQL) 接続文字列
        '-------------------------------------------
        Dim csbW As New NpgsqlConnectionStringBuilder
        csbW.Host = strORCAIPAddress
        csbW.Port = CInt(strORCAPort)
        csbW.Database = strORCADBName
        csbW.Username = strORCAUser
        csbW.Password = strORCAPassword
        Return csbW.ConnectionString
    End Function

    ''' <summary>
    ''' After a 0 return in mode 1 the caller reads rows from NpgsqlDataRdr; any other mode only
    ''' closes the previous reader. On error it shows the message and returns -1 with NpgsqlDataRdr
    ''' left Nothing.
    ''' </summary>
    Public Function Execute_QueryNpgSQL(ByVal strSQL As String, ByVal intMode As Integer) As Integer
        '-------------------------------------------
        ' SQL実行 (intMode 1: 読込、結果は NpgsqlDataRdr)
        '-------------------------------------------
        Dim intRtn As Integer = 0
        Try
            ' 前回の読込が開いたままなら閉じる (該当なしの検索の後)
            If Not NpgsqlDataRdr Is Nothing AndAlso Not NpgsqlDataRdr.IsClosed Then
                ' The connection cannot run another command while a reader on it is still open, so
                ' it is closed first.
                NpgsqlDataRdr.Close()
            End If
            NpgsqlDataRdr = Nothing
            If intMode = 1 Then
                NpgsqlCmd.Connection = NpgsqlConn
                NpgsqlCmd.CommandText = strSQL
                NpgsqlDataRdr = NpgsqlCmd.ExecuteReader()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SQLエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRtn = -1
        End Try
        Return intRtn
    End Function

End Module
