Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.IMPORT_ESP_WNAT.Form1
        End Sub
    End Class
End Namespace
