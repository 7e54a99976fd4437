Namespace My

    'Запуск: главная форма программы
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TorroRa.My.Forms.TorroRa
        End Sub

    End Class

End Namespace
