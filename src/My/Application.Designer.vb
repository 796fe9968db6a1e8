Namespace My

    Partial Friend Class MyApplication

        'Form1 is the program's start form.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.toys.Form1
        End Sub

    End Class

End Namespace
