Namespace My

    ' The compiler supplies the rest of My.Application (Sub Main and Run) for MyType WindowsForms.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AvisosPro.Form1
        End Sub

    End Class

End Namespace
