Namespace WakoCombBoxEx

    ''' <summary>
    ''' フォーカス中は OnBackColor、それ以外は OutBackColor を背景色にするコンボボックス
    ''' </summary>
    Public Class WakoComboBoxEx
        Inherits ComboBox

        ''' <summary>
        ''' Read on every Enter, so changing it takes effect at the next focus.
        ''' </summary>
        Public Property OnBackColor As Color = Color.LemonChiffon
        Public Property OutBackColor As Color = Color.White

        Protected Overrides Sub OnEnter(e As EventArgs)
            '-------------------------------------------
            ' フォーカス取得時の背景色
            '-------------------------------------------
            Me.BackColor = OnBackColor
            MyBase.OnEnter(e)
        End Sub

        ''' <summary>
        ''' OutBackColor first applies on the first Leave; until then the control keeps its own
        ''' BackColor. The color is set before the base call, so Leave handlers already see it.
        ''' </summary>
        Protected Overrides Sub OnLeave(e As EventArgs)
            '-------------------------------------------
            ' フォーカス喪失時の背景色
            '-------------------------------------------
            Me.BackColor = OutBackColor
            MyBase.OnLeave(e)
        End Sub

    End Class

End Namespace
