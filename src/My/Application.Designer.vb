Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.source.frm_UI_Main
        End Sub
    End Class
End Namespace
