Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AMDPconfig.frm_AMDPMain
        End Sub
    End Class
End Namespace
