'-------------------------------------------------------------
' スタブ: 製品元のパス認証の代わり (本物は入手できない)
' どのパスも認証しない。キーは作らない。
'-------------------------------------------------------------
Module PassCheck

    ''' <summary>
    ''' パス認証。0 以外は認証失敗 (このスタブは常に失敗を返す)
    ''' </summary>
    Public Function Check_Pass(ByVal strWPass As String, ByVal strWProductID1 As String, ByVal strWProductID2 As String, ByVal intWHoushiki As Integer) As Integer
        Return -1
    End Function

End Module
