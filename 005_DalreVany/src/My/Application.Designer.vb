Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DalreVany.GuidanceDiscovery
        End Sub
    End Class
End Namespace
