Namespace My

    ' 起動処理：Form1 をメインフォームとして開く
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.YL100Manager2.Form1
        End Sub
    End Class
End Namespace
