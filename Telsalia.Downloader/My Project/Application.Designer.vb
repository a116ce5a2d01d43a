Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Telsalia.Downloader.Downloader
        End Sub
    End Class
End Namespace
