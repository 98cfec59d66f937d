Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Uninstall.Uninstall
        End Sub

    End Class

End Namespace
