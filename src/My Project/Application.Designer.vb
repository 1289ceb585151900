Namespace My

    ' Makes FormMain the main form that My.MyApplication.Main runs.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ArenaTournament.My.Forms.FormMain
        End Sub

    End Class

End Namespace
