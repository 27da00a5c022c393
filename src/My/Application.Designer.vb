Namespace My

    Partial Friend Class MyApplication

        ' ModuleMain holds the one shared main window that every caller reaches.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CylaRix.frmMain
        End Sub
    End Class
End Namespace
