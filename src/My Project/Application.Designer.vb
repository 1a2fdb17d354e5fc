Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.SEOberflächen
        End Sub

    End Class

End Namespace
