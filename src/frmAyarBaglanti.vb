' Settings form for the database connection and receipt options. On load it copies values from
' ErpAyar and FisUrunBilg into the controls, and on save it copies them back and calls
' ConfigOlustur. Lookup buttons open frmArama and read the chosen row from the shared
' SecilenSatir. The database list is queried live from the server using the typed credentials.
Imports System.Data.SqlClient
Public Class frmAyarBaglanti

    Private Sub frmAyarBaglanti_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cboxVeriTabani.Text = ErpAyar.Veritabani
        txtUser.Text = ErpAyar.Kullanici
        txtPwd.Text = ErpAyar.Parola
        txtFisTipi.Text = ErpAyar.FisTipi
        txtsql.Text = ErpAyar.Sunucu
        txtKasaKodu.Text = ErpAyar.KasaKodu
        txtFaturaTipi.Text = ErpAyar.FaturaTipi
        txteFaturaTipi.Text = ErpAyar.eFaturaTipi
        chkEarsiv.Checked = ErpAyar.eArsivmi
        chkIskonto.Checked = ErpAyar.IskontoGorunmesin
        txtFisLimit.Text = ErpAyar.FisLimit
        cbStokAciklamasi.Checked = FisUrunBilg.AciklamaVarmi
        cbStokKodu.Checked = FisUrunBilg.KodVarmi
        cbStokSinifi.Checked = FisUrunBilg.SinifVarmi
        cboxStokSinifi.Text = FisUrunBilg.StokSinifi
        ' CheckedChanged fires only when the value changes, so the combo's enabled state is set
        ' here directly to match the loaded checkbox.
        cboxStokSinifi.Enabled = cbStokSinifi.Checked
    End Sub

    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        ErpAyar.Sunucu = txtsql.Text
        ErpAyar.Veritabani = cboxVeriTabani.Text
        ErpAyar.Kullanici = txtUser.Text
        ErpAyar.Parola = txtPwd.Text
        ErpAyar.FisTipi = txtFisTipi.Text
        ErpAyar.KasaKodu = txtKasaKodu.Text
        ErpAyar.FaturaTipi = txtFaturaTipi.Text
        ErpAyar.eFaturaTipi = txteFaturaTipi.Text
        ErpAyar.eArsivmi = chkEarsiv.Checked
        ErpAyar.IskontoGorunmesin = chkIskonto.Checked
        ' The TextChanged filter leaves only digit characters, so this mainly catches an empty
        ' box: IsNumeric("") is False, which stores 0.
        ErpAyar.FisLimit = IIf(IsNumeric(txtFisLimit.Text), txtFisLimit.Text, 0)


        FisUrunBilg.AciklamaVarmi = cbStokAciklamasi.Checked
        FisUrunBilg.KodVarmi = cbStokKodu.Checked
        FisUrunBilg.SinifVarmi = cbStokSinifi.Checked
        FisUrunBilg.StokSinifi = cboxStokSinifi.Text

        ' Called only after every ErpAyar and FisUrunBilg value has been assigned from the
        ' controls. The form then closes.
        ConfigOlustur()
        Me.Close()
    End Sub

    Private Sub btnKasaAra_Click(sender As System.Object, e As System.EventArgs) Handles btnKasaAra.Click
        Dim frm As New frmArama
        ' The shared selection is cleared first, so a row left over from an earlier search is not
        ' read if the dialog closes without a choice.
        SecilenSatir = Nothing
        frm.AramaGelsin = True
        frm.lblaciklama.Text = "KASA LİSTESİ"
        frm.SqlKolonlar.Add("nKasaNo")
        frm.SqlKolonlar.Add("sAciklama")
        frm.sqlTablo = "tbParekendeKasa"
        frm.sqlWhrAND = ""
        frm.ShowDialog()
        If Not IsNothing(SecilenSatir) Then
            ' Takes the value of the selected row's first cell.
            txtKasaKodu.Text = SecilenSatir.Cells(0).Value
        Else
            ' Unlike the three hareket-tipi lookups, this one clears the box when nothing is
            ' chosen, rather than keeping the previous value.
            txtKasaKodu.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' This handler and the two below open the same tbHareketTipi lookup and differ only in which
    ''' text box receives the first cell.
    ''' </summary>
    Private Sub btnFisTipi_Click(sender As System.Object, e As System.EventArgs) Handles btnFisTipi.Click
        Dim frm As New frmArama
        SecilenSatir = Nothing
        frm.AramaGelsin = True
        frm.lblaciklama.Text = "HAREKET TİPLERİ LİSTESİ"
        frm.SqlKolonlar.Add("sHareketTipi")
        frm.SqlKolonlar.Add("sAciklama")
        frm.sqlTablo = "tbHareketTipi"
        frm.sqlWhrAND = ""
        frm.ShowDialog()
        If Not IsNothing(SecilenSatir) Then
            txtFisTipi.Text = SecilenSatir.Cells(0).Value
        End If
    End Sub

    Private Sub btnFaturaTipi_Click(sender As System.Object, e As System.EventArgs) Handles btnFaturaTipi.Click
        Dim frm As New frmArama
        SecilenSatir = Nothing
        frm.AramaGelsin = True
        frm.lblaciklama.Text = "HAREKET TİPLERİ LİSTESİ"
        frm.SqlKolonlar.Add("sHareketTipi")
        frm.SqlKolonlar.Add("sAciklama")
        frm.sqlTablo = "tbHareketTipi"
        frm.sqlWhrAND = ""
        frm.ShowDialog()
        If Not IsNothing(SecilenSatir) Then
            txtFaturaTipi.Text = SecilenSatir.Cells(0).Value
        End If
    End Sub
    Private Sub btneFaturaTipi_Click(sender As System.Object, e As System.EventArgs) Handles btneFaturaTipi.Click
        Dim frm As New frmArama
        SecilenSatir = Nothing
        frm.AramaGelsin = True
        frm.lblaciklama.Text = "HAREKET TİPLERİ LİSTESİ"
        frm.SqlKolonlar.Add("sHareketTipi")
        frm.SqlKolonlar.Add("sAciklama")
        frm.sqlTablo = "tbHareketTipi"
        frm.sqlWhrAND = ""
        frm.ShowDialog()
        If Not IsNothing(SecilenSatir) Then
            txteFaturaTipi.Text = SecilenSatir.Cells(0).Value
        End If
    End Sub

    Private Sub cboxVeriTabani_DropDown(sender As System.Object, e As System.EventArgs) Handles cboxVeriTabani.DropDown
        ' Cleared on each opening so the list does not accumulate duplicates.
        cboxVeriTabani.Items.Clear()
        ' Connects to master using the server, user and password currently typed, not the saved
        ' values. This lets a new server be browsed before saving.
        Dim sCn As New SqlConnection("Server=" & txtsql.Text & ";Database=master;User Id=" & txtUser.Text & ";Password=" & txtPwd.Text & ";")

        Dim dtSQLDB As DataTable = GDTable("exec sp_helpdb", sCn)
        On Error Resume Next
        ' Each row's name column becomes one list item.
        For Each dr As DataRow In dtSQLDB.Rows
            cboxVeriTabani.Items.Add(dr("name"))
        Next

    End Sub

    Private Sub cboxVeriTabani_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboxVeriTabani.SelectedIndexChanged


    End Sub

    Private Sub cboxStokSinifi_DropDown(sender As System.Object, e As System.EventArgs) Handles cboxStokSinifi.DropDown
        cboxStokSinifi.Items.Clear()
        ' Format(i, "00") pads the number to two digits, giving the fifteen names sSinifTipi01
        ' through sSinifTipi15.
        For i As Integer = 1 To 15
            If Trim("sSinifTipi" & Format(i, "00")) <> "" Then
                cboxStokSinifi.Items.Add("sSinifTipi" & Format(i, "00"))
            End If
        Next
    End Sub

    Private Sub cbStokSinifi_CheckedChanged(sender As Object, e As System.EventArgs) Handles cbStokSinifi.CheckedChanged
        cboxStokSinifi.Enabled = cbStokSinifi.Checked
    End Sub

    Private Sub txtFisLimit_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFisLimit.TextChanged
        Dim sLimit As String = ""
        ' Keeps only the characters IsNumeric accepts one at a time. For example, "1a2" becomes
        ' "12".
        For i As Integer = 1 To txtFisLimit.TextLength
            If IsNumeric(Mid(txtFisLimit.Text, i, 1)) Then

                sLimit = sLimit & Mid(txtFisLimit.Text, i, 1)
            End If
        Next
        ' Assigning Text raises TextChanged again. The second pass finds nothing to remove, so the
        ' text stays the same and the recursion ends.
        txtFisLimit.Text = sLimit
        ' The rebuilt text would otherwise reset the caret, so it is moved to the end to let
        ' typing continue.
        txtFisLimit.SelectionStart = txtFisLimit.TextLength
    End Sub
End Class
