Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.random_equation_generator.Form1
        End Sub
    End Class
End Namespace
