Namespace WakoDateTimePicker

    ''' <summary>
    ''' 日付入力 (開始日の範囲指定に使う DateTimePicker)
    ''' </summary>
    Public Class WakoDateTimePicker
        Inherits DateTimePicker

    End Class

End Namespace
