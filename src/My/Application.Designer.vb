Namespace My

    Partial Friend Class MyApplication

        ' メインフォームの指定（起動時に frmMain を表示する）
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.picmng.frmMain
        End Sub

    End Class

End Namespace
