''' <summary>
''' Shows the GenAyar tax number, OKC serial and start-with-Windows values on load; saving copies
''' the edits back, calls ConfigOlustur, then adds or removes the belvonixPOS entry and closes the
''' form.
''' </summary>
Public Class frmAyarGenel
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        GenAyar.VergiNo = txtFirmaVergiNo.Text
        GenAyar.OKCSeriNo = txtOKCSeriNo.Text
        GenAyar.WindowsBaslangic = cboxWindows.Checked
        ' Runs after all three GenAyar fields are assigned, so it sees the edited values.
        ConfigOlustur()
        If cboxWindows.Checked = True Then
            ' Entry points at belvonixPOS.exe beside the running program; renaming the executable
            ' breaks startup.
            addcurrentkey("belvonixPOS", Application.StartupPath & "\belvonixPOS.exe")
        Else
            removecurrentkey("belvonixPOS")
        End If
        Me.Close()
    End Sub

    Private Sub frmAyarGenel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtFirmaVergiNo.Text = GenAyar.VergiNo
        txtOKCSeriNo.Text = GenAyar.OKCSeriNo
        cboxWindows.Checked = GenAyar.WindowsBaslangic
    End Sub
End Class
