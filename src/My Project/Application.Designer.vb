Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Computer_Game_Booster.Form1
        End Sub

    End Class

End Namespace
