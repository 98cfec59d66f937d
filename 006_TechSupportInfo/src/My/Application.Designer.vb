Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TechSupportInfo.FormTechSupport
        End Sub

    End Class

End Namespace
