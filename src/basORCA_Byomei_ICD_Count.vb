''' <summary>
''' Shares ICD10 code and name tables and their count program-wide.
''' </summary>
Module basORCA_Byomei_ICD_Count

#Region " 構造体宣言（ICD10） "

    ''' <summary>
    ''' Bound 3000 gives 3001 slots.
    ''' </summary>
    Public strICDCode(3000) As String
    Public strICDName(3000) As String
    Public intICDCount As Integer = 0
    Public strNowICD10Code As String = ""

#End Region '構造体宣言

#Region " データレイヤー関数宣言 "

    ''' <summary>
    ''' Empty, so returns 0.
    ''' </summary>
    Public Function Get_Sys() As Integer

    End Function
    Public Function Put_Sys() As Integer

    End Function
#End Region 'データレイヤー関数宣言

End Module
