Namespace My

    'MagicCircle の開始フォームは Form1
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MagicCircle.Form1
        End Sub

    End Class

End Namespace
