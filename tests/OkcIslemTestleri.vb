''' <summary>
''' Drives the tray form and its test form end to end through button clicks, then checks the journal
''' text the fiscal device writes, along with window state, menu enablement and device status.
''' Before any click that raises a confirmation or warning, the test queues the answer with
''' MesajYanitla, because PerformClick blocks inside the modal box until that answer closes it.
''' </summary>
Public Class OkcIslemTestleri
    Inherits Ortam

    ' İş 6: X ve Z raporu (onayla), son fişin kopyası, banka modu, bağlantıyı kesip yeniden kurma.
    <Fact>
    Public Sub OkcIslemleri_RaporKopyaBankaBaglanti()
        ' Tepsi returns only once the menu is enabled and the countdown status shows, so the
        ' device calls below find an open connection.
        Dim f As FormTray = Tepsi()
        ' One item at 20 is paid with 50 in cash, which gives the X report the sale it shows on
        ' the 18 percent VAT line asserted below.
        f.dll.openReceipt(1, False)
        f.dll.SellItem("KALEM", "1112", "AD", 20D, 1D)
        f.dll.payInCash(50D)
        MesajYanitla(DialogResult.Yes)
        f.btnX.PerformClick()
        Assert.Contains("*** X RAPORU ***" & Environment.NewLine & "Z NO: 1", Jurnal)
        Assert.Contains("KDV %18 *20", Jurnal)
        f.btnSonFis.PerformClick()
        Assert.Contains("** KOPYA **" & Environment.NewLine & "*** FİŞ ***", Jurnal)
        f.btnBankaModu.PerformClick()
        Assert.Contains("*** BANKA MENÜSÜ ***", Jurnal)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        MesajYanitla(DialogResult.Yes)
        f.btnZ.PerformClick()
        Assert.Contains("GÜN SONU ALINDI", Jurnal)
        ' After the Z report the device still reports Z number 1, the same number the X report
        ' header showed.
        Dim fisNo, zNo, ekuNo As UInteger, lisans As String = ""
        f.dll.getFiscalInformation(fisNo, zNo, ekuNo, lisans)
        Assert.Equal(1UI, zNo)
        MesajYanitla(DialogResult.Yes)
        ' The menu is disabled right after the disconnect, and Bekle then waits up to 30 seconds
        ' for it to be enabled again.
        f.Button1.PerformClick()
        Assert.False(f.tcMenu.Enabled)
        Bekle(Function() f.tcMenu.Enabled)
    End Sub

    ' Onay sorusuna Hayır denirse rapor alınmaz, bağlantı kesilmez.
    <Fact>
    Public Sub OkcIslemleri_HayirDenirseBirSeyYapilmaz()
        Dim f As FormTray = Tepsi()
        ' One No answer is queued for each button, and that button's confirmation uses it up, so
        ' nothing reaches the journal.
        For Each b As Button In {f.btnX, f.btnZ, f.Button1}
            MesajYanitla(DialogResult.No)
            b.PerformClick()
        Next
        Assert.Equal("", Jurnal)
        Assert.True(f.tcMenu.Enabled)
    End Sub

    ' İş 11: test formu; fiş açar, satar, tutarsız ödemede uyarır, kısmi nakit, kalanı kartla kapatır; e-arşiv faturayı nakitle kapatır; faturayı iptal eder.
    <Fact>
    Public Sub TestFormu_BelgeAcSatOdeKapatIptal()
        ' The test expects a tax number of TEST, written to the config before the tray starts, to
        ' make btnTEST visible.
        GenAyar.VergiNo = "TEST"
        mdlAyar.ConfigOlustur()
        Dim tepsi As FormTray = quasaFen.My.MyProject.Forms.FormTray
        Ekle(tepsi)
        tepsi.Show()
        Bekle(Function() tepsi.tcMenu.Enabled)
        Assert.True(tepsi.btnTEST.Visible)
        tepsi.btnTEST.PerformClick()
        ' Single fails if the test form did not open or opened more than once.
        Dim t As frmTest = Application.OpenForms.OfType(Of frmTest).Single
        Ekle(t)
        t.ComboBox3.Text = "FİŞ"
        t.Button1.PerformClick()
        t.TextBox1.Text = "KALEM"
        t.TextBox3.Text = "10"
        t.Button2.PerformClick()
        ' Two clicks add the 10-priced item twice, for a total of 20.
        t.Button2.PerformClick()
        t.ComboBox2.Text = "NAKİT"
        Dim mesajlar As New List(Of String)
        MesajYanitla(DialogResult.OK, mesajlar)
        ' An empty amount must produce exactly one warning, and the captured text is compared
        ' below.
        t.TextBox2.Text = ""
        t.Button3.PerformClick()
        Assert.Equal("Tutar Giriniz", mesajlar.Single)
        t.TextBox2.Text = "5"
        ' Paying 5 in cash and then closing leaves 15 for the card line, giving 5 + 15 = 20 in the
        ' journal.
        t.Button3.PerformClick()
        t.Button5.PerformClick()
        Assert.Contains("NAKİT *5" & Environment.NewLine & "KREDİ KARTI *15" & Environment.NewLine & "TOPLAM *20", Jurnal)
        t.ComboBox3.Text = "E-ARŞİV FATURA"
        t.Button1.PerformClick()
        t.Button2.PerformClick()
        t.Button4.PerformClick()
        Assert.Contains("*** E-ARŞİV FATURA ***", Jurnal)
        Assert.Contains("ARA TOPLAM *10" & Environment.NewLine & "NAKİT *10", Jurnal)
        t.ComboBox3.Text = "FATURA"
        t.Button1.PerformClick()
        t.Button6.PerformClick()
        ' EndsWith makes sure the cancellation is the last thing written.
        Assert.EndsWith("*** BELGE İPTAL ***" & Environment.NewLine, Jurnal)
        Assert.Equal(New List(Of String) From {"[Idle][Hazır]"}, tepsi.dll.getStatus)
    End Sub
End Class
