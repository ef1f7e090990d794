Public Class frmOption

    ' このプログラム独自の設定項目はない (Get_Sys / Put_Sys も空)

End Class
