Namespace My
    ' Programın başlangıcı: Visual Basic uygulama çatısı FormTray'i ana form (varsayılan örnek) yapar.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.quasaFen.FormTray
        End Sub
    End Class
End Namespace
