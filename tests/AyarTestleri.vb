Imports Microsoft.Win32

''' <summary>
''' Settings tests for the connection form, the general form and the search window; each test builds
''' its forms through Ekle and reads stored values back through mdlAyar.ConfigOku.
''' </summary>
Public Class AyarTestleri
    Inherits Ortam

    ' İş 8: kayıtlı ayarları gösterir; veritabanı listesi sunucudan; kasa ve hareket tipleri arama penceresinden; kaydedilenler yeniden okunur.
    <Fact>
    Public Sub BaglantiAyarlari_GosterirSecerKaydeder()
        Dim f As New frmAyarBaglanti
        Ekle(f)
        f.Show()
        Assert.Equal("127.0.0.1," & Sunucu.Port, f.txtsql.Text)
        Assert.Equal("5000", f.txtFisLimit.Text)
        ' Opening the drop-down is what fills the database list, so the list is empty until this
        ' event fires.
        Olay(f.cboxVeriTabani, "OnDropDown", EventArgs.Empty)
        Assert.Equal({"ERP", "yon"}, f.cboxVeriTabani.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        ' The handler is registered before the click that opens the search window. It types a
        ' filter, runs it with Enter and picks the first row by double click.
        Acilinca(Of frmArama)(Sub(a)
                                  a.txtBul.Text = "kasa 2"
                                  Olay(a.txtBul, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                  Olay(a.DataGridView1, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
                              End Sub)
        ' The button's result, the kasa code "2", is checked in the box that the button fills.
        f.btnKasaAra.PerformClick()
        Assert.Equal("2", f.txtKasaKodu.Text)
        ' Each entry pairs a button and its box with the search text and the code the pick must
        ' write, so one loop covers all three movement-type lookups.
        For Each secim In {New With {.Dugme = f.btnFisTipi, .Kutu = f.txtFisTipi, .Metin = "PERAKENDE", .Kod = "PF"},
                           New With {.Dugme = f.btnFaturaTipi, .Kutu = f.txtFaturaTipi, .Metin = "SATIŞ FATURASI", .Kod = "FT"},
                           New With {.Dugme = f.btneFaturaTipi, .Kutu = f.txteFaturaTipi, .Metin = "E-FATURA", .Kod = "EF"}}
            ' The box is emptied first, so a passing assertion proves the pick filled it and not
            ' an earlier value.
            secim.Kutu.Text = ""
            Dim metin As String = secim.Metin
            Acilinca(Of frmArama)(Sub(a)
                                      a.txtBul.Text = metin
                                      Olay(a.txtBul, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                      ' Here the row is chosen with Enter on the grid, the second
                                      ' way of choosing next to the double click above.
                                      Olay(a.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                  End Sub)
            secim.Dugme.PerformClick()
            Assert.Equal(secim.Kod, secim.Kutu.Text)
        Next
        f.cbStokSinifi.Checked = True
        Olay(f.cboxStokSinifi, "OnDropDown", EventArgs.Empty)
        Assert.Equal(15, f.cboxStokSinifi.Items.Count)
        f.cboxStokSinifi.Text = "sSinifTipi02"
        ' Typed non-digits are dropped: "12a3" keeps only 1, 2 and 3, giving "123", which later
        ' loads as 123D.
        f.txtFisLimit.Text = "12a3"
        Assert.Equal("123", f.txtFisLimit.Text)
        f.BtnSave.PerformClick()
        ' The in-memory values are cleared before ConfigOku, so the three assertions below can
        ' pass only if BtnSave wrote the values to the stored settings.
        ErpAyar.KasaKodu = ""
        ErpAyar.FisLimit = 0
        FisUrunBilg.StokSinifi = ""
        mdlAyar.ConfigOku()
        Assert.Equal("2", ErpAyar.KasaKodu)
        Assert.Equal(123D, ErpAyar.FisLimit)
        Assert.Equal("sSinifTipi02", FisUrunBilg.StokSinifi)
        ' A fresh form must show the saved kasa code and the stock-class check box, which shows
        ' the form loads from the stored settings.
        Dim g As New frmAyarBaglanti
        Ekle(g)
        g.Show()
        Assert.Equal("2", g.txtKasaKodu.Text)
        Assert.True(g.cbStokSinifi.Checked)
    End Sub

    ' Yanlış girişte liste boş kalır, pencere açık kalır; kapatılan arama yalnız kasa kutusunu boşaltır.
    <Fact>
    Public Sub BaglantiAyarlari_YanlisGirisVeKapatilanArama()
        Dim f As New frmAyarBaglanti
        Ekle(f)
        f.Show()
        ' A wrong password makes the database query fail. The list stays at zero items and the
        ' form is not closed.
        f.txtPwd.Text = "yanlis"
        Olay(f.cboxVeriTabani, "OnDropDown", EventArgs.Empty)
        Assert.Equal(0, f.cboxVeriTabani.Items.Count)
        Assert.True(f.Visible)
        ' Each search window is closed without a choice. The kasa box ends empty, while the
        ' receipt-type box keeps its "PF".
        For Each dugme As Button In {f.btnKasaAra, f.btnFisTipi}
            Acilinca(Of frmArama)(Sub(a) a.Close())
            dugme.PerformClick()
        Next
        Assert.Equal("", f.txtKasaKodu.Text)
        Assert.Equal("PF", f.txtFisTipi.Text)
    End Sub

    ' İş 9: genel ayarlar kaydedilir; Windows başlangıcı Run anahtarına yazılır ve kaldırılır.
    <Fact>
    Public Sub GenelAyarlar_KaydederWindowsBaslangiciniYazarKaldirir()
        ' This is the per-user Run key. A value named belvonixPOS there starts the program at
        ' Windows logon.
        Dim run As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run"
        Dim f As New frmAyarGenel
        Ekle(f)
        f.Show()
        Assert.Equal("1111111111", f.txtFirmaVergiNo.Text)
        f.txtFirmaVergiNo.Text = "9999999999"
        f.cboxWindows.Checked = True
        f.BtnSave.PerformClick()
        ' The stored value ends with the program file name, so the test checks only the tail and
        ' not the install folder.
        Assert.EndsWith("belvonixPOS.exe", CStr(Registry.GetValue(run, "belvonixPOS", "")))
        ' The tax number is cleared in memory, so the second form can show "9999999999" only if it
        ' came back from the saved settings.
        GenAyar.VergiNo = ""
        mdlAyar.ConfigOku()
        Dim g As New frmAyarGenel
        Ekle(g)
        g.Show()
        Assert.Equal("9999999999", g.txtFirmaVergiNo.Text)
        Assert.True(g.cboxWindows.Checked)
        g.cboxWindows.Checked = False
        g.BtnSave.PerformClick()
        ' After unchecking and saving, the value is gone, so GetValue returns the given default of
        ' Nothing.
        Assert.Null(Registry.GetValue(run, "belvonixPOS", Nothing))
    End Sub

    ' İş 10: verilen sütunlarda yazılanı arar; ek koşul her sütun eşleşmesine uygulanır; tırnak metnin içinde kalır; Enter seçer.
    <Fact>
    Public Sub Arama_YazilaniArarEnterIleSecer()
        Dim a As New frmArama
        Ekle(a)
        a.SqlKolonlar.Add("nKasaNo")
        a.SqlKolonlar.Add("sAciklama")
        a.sqlTablo = "tbParekendeKasa"
        ' The extra condition keeps only kasa numbers above 1 in every column match. Of the rows
        ' matching "kasa", one is left.
        a.sqlWhrAND = "nKasaNo > 1"
        Dim dt As DataTable = Nothing
        Acilinca(Of frmArama)(Sub(x)
                                  x.txtBul.Text = "kasa"
                                  Olay(x.txtBul, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                  ' The grid table is copied before Enter chooses a row.
                                  ' ShowDialog has returned and the window is closed by the time
                                  ' the assertions run.
                                  dt = CType(x.DataGridView1.DataSource, DataTable).Copy
                                  Olay(x.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                              End Sub)
        a.ShowDialog()
        Assert.Equal(1, dt.Rows.Count)
        ' The second column is shown under the heading "Açıklama", not under its column name
        ' sAciklama.
        Assert.Equal("Açıklama", dt.Columns(1).ColumnName)
        Assert.Equal("2", SecilenSatir.Cells(0).Value)
        Dim b As New frmArama
        Ekle(b)
        b.SqlKolonlar.Add("sAciklama")
        b.sqlTablo = "tbParekendeKasa"
        b.sqlWhrAND = ""
        b.Show()
        ' The apostrophe stays part of the searched text. The query runs and finds no rows instead
        ' of failing.
        b.txtBul.Text = "O'Neil"
        Olay(b.txtBul, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(0, CType(b.DataGridView1.DataSource, DataTable).Rows.Count)
    End Sub
End Class
