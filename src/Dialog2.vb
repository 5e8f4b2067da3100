''' <summary> バージョン表示ダイアログ。OK で閉じる。 </summary>
Public Class Dialog2

    Private Sub Dialog2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The version is read each time the dialog loads.
        LabelVersion.Text = Form1.Version
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
