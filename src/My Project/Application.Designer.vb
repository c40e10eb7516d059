Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EvreRio.F_fop
        End Sub
    End Class
End Namespace
