Namespace My

    Partial Friend Class MyApplication

        '-------------------------------------------
        ' 起動フォーム (frmMain)
        '-------------------------------------------
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ORCA_Byomei_ICD_Count.My.Forms.frmMain
        End Sub

    End Class

End Namespace
