Imports System.Drawing

Public Class DokumTestleri
    Inherits Ortam

    ''' <summary>
    ''' A sale counts as printed when its record in ntbl_okc_kayit has Tamamlandi set to 1.
    ''' </summary>
    Private Function Tamamlandi(id As Integer) As Boolean
        Return Sql("select Tamamlandi from ntbl_okc_kayit where AlisVerisID=@p0", id) = 1
    End Function

    ' İş 3: bekleyen belge yokken bildirir; satış gelince fiş basılır, ÖKC numaraları geri yazılır.
    <Fact>
    Public Sub Dokum_FisiSatirIskontoOdemeIleBasar_NumaralariYazar()
        Dim f As FormTray = Tepsi()
        ' The idle status is reached before the sale is inserted, so the test shows that the
        ' polling loop picks up new sales.
        Bekle(Function() f.lblDurum.Text = "Dokum Yapılacak Belge Yok...")
        SatisEkle(101, "PF", 29.1D, 2.5D)
        DetayEkle(101, 2, 10D, 2D, 10.8D, 8)
        DetayEkle(101, 4, 8.47D, 1D, 10D, 18)
        Bekle(Function() Tamamlandi(101))
        Dim j As String = Jurnal
        For Each satir In {"*** FİŞ ***", "EKMEK", "%8 *21.60", "DETERJAN", "%18 *10.00", "İSK *-2.5", "DİĞER ÖDEME (11) *29.1", "MALİ DEĞERİ HAİZDİR"}
            Assert.Contains(satir, j)
        Next
        ' One comparison covers all six values written back from the device, joined with "|":
        ' unique number, serial, Z report, receipt, EKU and kasa code.
        Assert.Equal("BMS0000000100000001|BMS00000001|1|1|1|1", Sql("select uniq_num || '|' || SeriNo || '|' || ZRepNo || '|' || FisNo || '|' || EkuNo || '|' || KasaKodu from ntbl_okc_kayit where AlisVerisID=@p0", 101))
        Assert.Equal("Belge Tamamlandı...", f.lblDurum.Text)
    End Sub

    ' Nakit ve kredi kartı ödeme satırları ÖKC'ye satır satır ödenir; kart tahsilatı kaydedilir.
    <Fact>
    Public Sub Dokum_NakitVeKartOdemeleriSatirSatirOdenir()
        SatisEkle(106, "PF", 31.6D, 0D)
        DetayEkle(106, 2, 10D, 2D, 10.8D, 8)
        DetayEkle(106, 4, 8.47D, 1D, 10D, 18)
        ' Payments of 20 cash and 11.6 card add up to the 31.6 total, so no other-payment line is
        ' printed. Only the card row is recorded with a transaction number.
        Sql("insert into tbOdeme values (7, @p0, 'KK', 'AYSE', 11.6), (6, @p0, 'NK', 'AYSE', 20)", 106)
        Tepsi()
        Bekle(Function() Tamamlandi(106))
        Assert.Contains("NAKİT *20.0000" & Environment.NewLine & "KREDİ KARTI *11.6" & Environment.NewLine & "TOPLAM *31.60", Jurnal)
        Assert.DoesNotContain("DİĞER ÖDEME", Jurnal)
        Assert.Equal("106|7|1", Sql("select nAlisVerisID || '|' || nOdemeID || '|' || txn_No from ntbl_okc_KKOdeme"))
    End Sub

    ' Satışta ÖKC hatası durumda gösterilir, okuma sürer; açılamayan belgeye satış yapılmaz, belge gönderilmiş sayılmaz.
    <Fact>
    Public Sub Dokum_OKCHatasindaOkumaSurer_AcilamayanBelgeGonderilmez()
        Dim f As FormTray = Tepsi()
        SatisEkle(107, "PF", 11D, 0D)
        ' The only line uses rate 10, unlike the 8 and 18 used elsewhere. The printer rejects it
        ' with an undefined-department error and leaves a receipt open, which must be cancelled.
        DetayEkle(107, 3, 10D, 1D, 11D, 10)
        Bekle(Function() f.lblDurum.Text = "Departman tanımlı değil")
        Assert.Equal(Color.Red, f.lblDurum.BackColor)
        Bekle(Function() f.lblDurum.Text = "Tamamlanmamış Fiş Var! İpal Ediniz...")
        f.btnFisIptal.PerformClick()
        Sql("insert into tbMusteri values (3, 'YENİ', 'MÜŞTERİ'); insert into tbMusteriNufusu values (3, '12345', '')")
        ' The new customer's tax number has 5 digits. The invoice cannot be opened: the unique
        ' number stays empty, Durum stays 0, and the journal ends with the cancel.
        SatisEkle(108, "FT", 10.8D, 0D, musteri:=3)
        DetayEkle(108, 2, 10D, 1D, 10.8D, 8)
        Bekle(Function() f.lblDurum.Text = "VKN/TCKN 10 ya da 11 haneli olmalı")
        Assert.Equal("|0", Sql("select uniq_num || '|' || Durum from ntbl_okc_kayit where AlisVerisID=@p0", 108))
        Assert.EndsWith("*** BELGE İPTAL ***" & Environment.NewLine, Jurnal)
    End Sub

    ' Limit üstü fiş faturaya döner (veritabanında da); fatura müşterinin vergi numarasıyla ve soyadındaki FN numarasıyla açılır.
    <Fact>
    Public Sub Dokum_LimitUstuFisFaturaOlur()
        ' The 6000 total is above the 5000 receipt limit that the settings test reads as the
        ' stored value, so the receipt prints as an invoice. Both the sale and its lines are
        ' switched to "FT".
        SatisEkle(102, "PF", 6000D, 0D, musteri:=1, soyadi:="FN:777")
        DetayEkle(102, 1, 5000D, 1D, 6000D, 18)
        Tepsi()
        Bekle(Function() Tamamlandi(102))
        Assert.Contains("*** FATURA ***", Jurnal)
        Assert.Contains("VKN/TCKN: 1234567890", Jurnal)
        Assert.Contains("ÜNVAN: 777", Jurnal)
        Assert.Equal("FT|FT", Sql("select a.sHareketTipi || '|' || d.sHareketTipi from tbAlisVeris a, tbStokFisiDetayi d where a.nAlisVerisID=d.nAlisVerisID and a.nAlisVerisID=@p0", 102))
    End Sub

    ' E-fatura hareketi e-fatura olarak basılır; sipariş satışının satırları siparişten, sınıf adıyla gelir.
    <Fact>
    Public Sub Dokum_eFaturaSiparisSatirlariSinifAdiyla()
        ' The class setting is saved with ConfigOlustur before the tray starts, so the order lines
        ' print under the class name.
        FisUrunBilg.SinifVarmi = True
        FisUrunBilg.StokSinifi = "sSinifTipi03"
        mdlAyar.ConfigOlustur()
        SatisEkle(103, "EF", 20D, 0D, fisTipi:="SK")
        Sql("insert into tbAlisVerisSiparis values (@p0, 1, 20, 1, 0)", 103)
        Tepsi()
        Bekle(Function() Tamamlandi(103))
        Assert.Contains("*** E-FATURA ***", Jurnal)
        Assert.Contains("VKN/TCKN: 12345678901", Jurnal)
        Assert.Contains("KİTAP YAYIN" & Environment.NewLine & "1.0000 AD x 20", Jurnal)
    End Sub

    ' İskonto gösterilmezse fiyat KDV'li net fiyattır ve iskonto satırı basılmaz.
    <Fact>
    Public Sub Dokum_IskontoGorunmezseNetFiyatBasilir()
        ErpAyar.IskontoGorunmesin = True
        mdlAyar.ConfigOlustur()
        ' The price 9 plus 8% is 9.72, which equals 10.8 less the 1.08 discount. With discounts
        ' hidden, 9.72 is printed as the line amount.
        SatisEkle(104, "PF", 9.72D, 1.08D)
        DetayEkle(104, 2, 9D, 1D, 10.8D, 8)
        Tepsi()
        Bekle(Function() Tamamlandi(104))
        Assert.Contains("%8 *9.72", Jurnal)
        Assert.DoesNotContain("İSK", Jurnal)
    End Sub

    ' İş 4: ÖKC'de açık fiş kırmızı uyarı verir; Fişi İptal Et iptal eder.
    <Fact>
    Public Sub AcikFis_UyariVerir_IptalEdilir()
        Dim f As FormTray = Tepsi()
        ' A receipt is opened directly on the device. The tray sees an unfinished receipt, and the
        ' cancel button clears it and becomes disabled again.
        f.dll.openReceipt(1, False)
        Bekle(Function() f.lblDurum.Text = "Tamamlanmamış Fiş Var! İpal Ediniz...")
        Assert.Equal(Color.Red, f.lblDurum.BackColor)
        f.btnFisIptal.PerformClick()
        Assert.Contains("*** BELGE İPTAL ***", Jurnal)
        Assert.False(f.btnFisIptal.Enabled)
        Bekle(Function() f.lblDurum.Text.Contains("Döküme Kalan Zaman"))
    End Sub

    ' İş 5: yarım kalan belge listelenir, seçilip tekrar gönderilince basılır.
    <Fact>
    Public Sub EksikBelge_ListelenirTekrarGonderilir()
        SatisEkle(105, "PF", 10.8D, 0D)
        DetayEkle(105, 2, 10D, 1D, 10.8D, 8)
        ' A unique number with Durum 1 marks a half-finished document, which the missing-documents
        ' tab lists.
        Sql("update ntbl_okc_kayit set uniq_num='X', Durum=1 where AlisVerisID=@p0", 105)
        Dim f As FormTray = Tepsi()
        f.tcMenu.SelectTab(f.tpEksikFis)
        Bekle(Function() f.dgv1.RowCount = 1)
        Assert.Equal("ALİ VELİ", f.dgv1.Rows(0).Cells("Musteri").Value)
        Assert.Equal("PERAKENDE SATIŞ FİŞİ", f.dgv1.Rows(0).Cells("IslemTipi").Value)
        f.dgv1.Rows(0).Selected = True
        ' Sending switches back to the operations tab and prints the document.
        f.btnSecileniGonder.PerformClick()
        Assert.Same(f.tpOkcIslem, f.tcMenu.SelectedTab)
        Bekle(Function() Tamamlandi(105))
        Assert.Contains("EKMEK", Jurnal)
    End Sub
End Class
