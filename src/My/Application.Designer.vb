Namespace My

    Partial Friend Class MyApplication

        'メイン フォームは既定のインスタンス (アカウント・アドレス帳・履歴が書き込む先)
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PCmail.Mailsend
        End Sub

    End Class

End Namespace
