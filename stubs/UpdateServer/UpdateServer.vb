'-------------------------------------------------------------
' スタブ: 製品元のバージョンアップ確認サーバーの代わり (本物は入手できない)
' 127.0.0.1 の指定ポートで、どの要求にも更新ページを返す。
' 使い方: mono UpdateServer.exe ポート [ページのファイル (既定は update.html)]
' プログラムは http_proxy=http://127.0.0.1:ポート でここに届く。
'-------------------------------------------------------------
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module UpdateServer

    Sub Main(ByVal args() As String)
        Dim strWPage As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "update.html"))
        Dim lsnW As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        lsnW.Start()
        Do
            Using tcpW As TcpClient = lsnW.AcceptTcpClient()
                Dim nsW As NetworkStream = tcpW.GetStream()
                Dim srW As New StreamReader(nsW, Encoding.ASCII)
                ' 要求ヘッダーを空行まで読み捨てる
                Do While Not String.IsNullOrEmpty(srW.ReadLine())
                Loop
                Dim bytW() As Byte = File.ReadAllBytes(strWPage)
                Dim bytHead() As Byte = Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & bytW.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                nsW.Write(bytHead, 0, bytHead.Length)
                nsW.Write(bytW, 0, bytW.Length)
            End Using
        Loop
    End Sub

End Module
