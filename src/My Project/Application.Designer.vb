Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GraphTool.formMain
        End Sub

    End Class

End Namespace
