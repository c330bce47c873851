Imports System.Globalization

''' <summary>
''' Tray form that prints pending till sales on the fiscal device held in dll and writes the device
''' results back to the database. Load reads the config and starts a connection. TimerConnection
''' polls until the device is coupled, then starts TimerOku. TimerOku checks device status and
''' counts down ten clean ticks, then calls FisDokumu. FisDokumu prints one pending record, stopping
''' and restarting TimerOku around the work. Closing the window only minimizes it to the notify
''' icon.
''' </summary>
Public Class FormTray
    Public Shared isOpenFood As Boolean = False 'tezgahtaki meyve sebzeyi fisle bağlayıp seri basmak için kullandığım formun acılıp acılmadığını kontrol etmek için
    Public Shared isOpenTick As Boolean = False 'baskı yapıldıktan sonra fişin alınıp alınmadığını bekleyen formun acılıp açılmadığını kontrol etmek için
    Public Shared isOpenAdvance As Boolean = False

    Public KartTahsilatiYapildimi As Boolean = False ' Çift kredi karti okutmasini önlemek icin kullanildi
    ''' <summary>
    ''' Starts True and is set to False at the start of each FisDokumu run. A failed card payment
    ''' sets it back to True, and that makes FisDokumu cancel the receipt instead of completing it.
    ''' </summary>
    Public FisIptalEdildi As Boolean = True

    ''' <summary>
    ''' Counts consecutive clean TimerOku ticks. At 10, FisDokumu runs and resets it to 0. The tick
    ''' handler also forces any value outside 0..10 back to 0.
    ''' </summary>
    Public DokumZamanı As Integer = 0
    ''' <summary>
    ''' Cycles 0,1,2,3,4,0 on the exception HResults checked in TimerOku_Tick, and is reset to 0 on
    ''' every clean tick.
    ''' </summary>
    Public gmp3HataSayisi As Integer = 0
    ''' <summary>
    ''' Device object used by every method here. baglanti_bekle may replace it with a new instance,
    ''' so no other code should hold its own copy.
    ''' </summary>
    Public dll As New BmsSdkDLL.BmsDll4GMP3
    Public dllstatus As Boolean = False

    ''' <summary>
    ''' Indexed by VAT rate percent (0..25). Cihaz_UrunKdvOku fills each entry with the device
    ''' product-group code for that rate, and SellItem calls look it up as urungrubu(nKdvOrani). A
    ''' rate above 25 would fall outside the array.
    ''' </summary>
    Private urungrubu(25) As String


    ''' <summary>
    ''' Dot string that grows on each TimerConnection tick to animate the waiting label.
    ''' </summary>
    Private strnokta As String = ""
    ''' <summary>
    ''' Device factory number. It stays empty until the first cihazKontrol call, so the registration
    ''' check runs only once per program run.
    ''' </summary>
    Private ser_num As String = ""


    ''' <summary>
    ''' Startup runs in a fixed order. Framework check, then the update check, then config, then the
    ''' device connection. ConfigOku must run before GenAyar or ErpAyar are read.
    ''' </summary>
    Private Sub FormTray_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' .net framework tespit eden fonksiyon
        If mdlAyar.GetVersionFromRegistry() = False Then
            MsgBox(".Net Framework 4.5 yüklü değil. program sonlandırılacaktır.")
            End
        End If
        ' Places the form at the right edge of the screen, 50 pixels above the bottom.
        Me.Top = My.Computer.Screen.Bounds.Height - Me.Height - 50 ' başlama  yeri
        Me.Left = My.Computer.Screen.Bounds.Width - Me.Width      ' başlama  yeri
        Text = Text & " Version : " & Application.ProductVersion


        ' When the version check reports an update, the updater is downloaded and started, and
        ' this program ends before any device work.
        If mdlAyar.Version_Kontrol() = True Then

            mdlAyar.Dosya_indir("obrefenUpdate3.exe")
            Process.Start(Application.StartupPath & "\obrefenUpdate3.exe")
            End
        End If

        mdlAyar.ConfigOku()
        ' A "TEST" tax number also makes TimerOku_Tick skip all device polling.
        If UCase(GenAyar.VergiNo) = "TEST" Then
            btnTEST.Visible = True
        Else
            btnTEST.Visible = False
        End If
        If Not ErpAyar.Sunucu = "" Then
            mdlAyar.Tablo_Olustur()
        End If

        ' Stays disabled until TimerOku sees an open fiscal receipt on the device.
        btnFisIptal.Enabled = False


        baglanti_bekle()
    End Sub
    ''' <summary>
    ''' Runs at the start of every TimerOku tick. TimerOku is disabled around each check so no
    ''' further tick arrives while it runs, and the program ends if the device is unregistered or
    ''' lacks required product groups.
    ''' </summary>
    Private Sub cihazKontrol()

        If ser_num = "" Then
            ser_num = dll.getFactoryNumber

            TimerOku.Enabled = False
            If Not mdlAyar.OKCKayitKontrol(ser_num) Then
                End
            Else
                TimerOku.Enabled = True
            End If
        End If
        ' The four entries checked are the groups for VAT rates 8, 18, 0 and 1. If any is empty,
        ' the groups are re-read from the device once, and the program ends if one is still
        ' missing.
        If urungrubu(8) = "" Or urungrubu(18) = "" Or urungrubu(0) = "" Or urungrubu(1) = "" Then
            TimerOku.Enabled = False
            Cihaz_UrunKdvOku()
            If urungrubu(8) = "" Or urungrubu(18) = "" Or urungrubu(1) = "" Or urungrubu(0) = "" Then
                MsgBox("Cihaz üzerindeki ürün guruplarında eksiklik yada hata bulunmaktadır. Çalışmaya devam edilemez.")
                End
            Else
                TimerOku.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Polls device status once per tick. sayac counts problems found this tick, and only a tick
    ''' with sayac = 0 advances the print countdown.
    ''' </summary>
    Private Sub TimerOku_Tick(sender As Object, e As EventArgs) Handles TimerOku.Tick
        cihazKontrol()
        Dim sayac As Integer = 0
        If DokumZamanı < 0 Or DokumZamanı > 10 Then DokumZamanı = 0

        ' Polling is skipped in TEST mode and while the missing-receipt tab is shown, so the
        ' countdown pauses there.
        If UCase(GenAyar.VergiNo) <> "TEST" And tcMenu.SelectedTab.Name <> tpEksikFis.Name Then
            Try
                For Each stat As String In dll.getStatus
                    ' An open fiscal receipt blocks printing. The cancel button is enabled and the
                    ' tick counts as a problem until the receipt is cancelled or closed.
                    If stat = "[OpenFiscalReceipt][Mali Fis Açik]" Then
                        lblDurum.Text = "Tamamlanmamış Fiş Var! İpal Ediniz..."
                        btnFisIptal.Enabled = True

                        lblDurum.BackColor = Color.Red
                        lblDurum.ForeColor = Color.Black


                        sayac += 1
                        Continue For

                    ElseIf stat = "[OTHER][Aktarma bağlantısına veriler yazılamadı: Kurulan bir bağlantı, ana makinenizdeki yazılım tarafından iptal edildi.]" Then
                        ' The lost-link status locks the menu, stops this timer and restarts the
                        ' connection. baglanti_bekle then hands control to TimerConnection, which
                        ' re-enables TimerOku once coupled.
                        tcMenu.Enabled = False
                        lblDurum.Text = "ÖKC Bağlantısı Kesildi"
                        TimerOku.Enabled = False
                        lblDurum.BackColor = Color.Red
                        lblDurum.ForeColor = Color.Black
                        baglanti_bekle()
                    Else
                        Continue For
                    End If

                Next
            Catch ex As Exception
                Dim bAnlamadigimHatalar As Boolean = False
                ' The Select matches the exact runtime type. Only a plain System.Exception sets
                ' the flag, and subclasses fall through to the HResult check below.
                Select Case ex.GetType
                    Case GetType(Exception)

                        lblDurum.Text = HataSys(ex)
                        lblDurum.BackColor = Color.Red
                        lblDurum.ForeColor = Color.Black
                        bAnlamadigimHatalar = True

                End Select
                ' Derived exception types carrying one of these two HResult values advance
                ' gmp3HataSayisi and show the error. Every caught exception counts as a problem
                ' through sayac.
                If bAnlamadigimHatalar = False And (ex.HResult = -2146232800 Or ex.HResult = -2146233088) Then

                    If gmp3HataSayisi > 3 Then
                        gmp3HataSayisi = 0
                    Else

                        gmp3HataSayisi += 1
                    End If


                    lblDurum.Text = HataSys(ex)
                    lblDurum.BackColor = Color.Red
                    lblDurum.ForeColor = Color.Black
                End If
                sayac += 1
            End Try

            ' A clean tick advances the countdown and shows what is left. For example, DokumZamanı
            ' 3 becomes 4 and the label shows 6, because the subtraction binds tighter than the &
            ' concatenation.
            If sayac = 0 Then

                DokumZamanı += 1
                lblDurum.Text = "Bağlatı Kuruldu..." & Chr(13) & "Döküme Kalan Zaman :" & 10 - DokumZamanı
                lblDurum.BackColor = Color.DarkCyan
                lblDurum.ForeColor = Color.White
                gmp3HataSayisi = 0
            End If

            ' FisDokumu stops TimerOku itself and can exit early on device errors without
            ' restarting it. The Finally guarantees polling resumes in every case.
            If DokumZamanı = 10 Then
                Try
                    FisDokumu()
                Catch ex As Exception
                    lblDurum.Text = ex.Message
                    lblDurum.BackColor = Color.Red
                    lblDurum.ForeColor = Color.Black
                Finally
                    TimerOku.Enabled = True
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Drops any existing coupling and leaves a fresh device object with a connect attempt started.
    ''' Connect errors are swallowed because TimerConnection, enabled here, keeps polling and
    ''' reports the outcome. Used at startup, on lost link and by the disconnect button.
    ''' </summary>
    Private Sub baglanti_bekle()

        If dll.checkConnectGMP3Coupling Then
            dll.disConnect()

            dll = Nothing

        End If
        If IsNothing(dll) Then dll = New BmsSdkDLL.BmsDll4GMP3
        If Not dll.checkConnectGMP3Coupling Then
            tcMenu.Enabled = False
            If TimerConnection.Enabled = False Then TimerConnection.Enabled = True
            If dll IsNot Nothing Then
                dll = New BmsSdkDLL.BmsDll4GMP3
            End If
            dll.setgmp(True)
            dll.setgmp_force(True)
            Try
                dll.connect()
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' Animates a waiting message each tick and, once checkConnectGMP3Coupling returns True,
    ''' unlocks the menu and switches from this timer to TimerOku.
    ''' </summary>
    Private Sub TimerConnection_Tick(sender As Object, e As EventArgs) Handles TimerConnection.Tick

        Dim durum As Integer = 0

        Try

            durum = dll.checkConnectGMP3CouplingStatus


        Catch ex As Exception
            ' The timer is stopped while the message box is open so repeated ticks cannot stack
            ' further boxes.
            TimerConnection.Enabled = False
            MsgBox(ex.Message)
            TimerConnection.Enabled = True
        End Try


        Dim msg As String = "Bağlantı Bekleniyor"

        ' With the label set to msg, a line break and n dots, the expression works out to 2n+1.
        ' Dots are therefore added until n reaches 50, and at that point the dots reset to empty.
        If (lblDurum.Text.Length - (msg.Length) + strnokta.Length) < 100 Then

            strnokta = strnokta & "."
            lblDurum.Text = msg & Chr(13) & strnokta
            lblDurum.BackColor = Color.Orange
            lblDurum.ForeColor = Color.Black

        Else

            lblDurum.Text = msg
            strnokta = ""
        End If

        Dim sonuc As Boolean = False


        Try
            sonuc = dll.checkConnectGMP3Coupling
        Catch ex As Exception
            lblDurum.Text = ex.Message
        End Try


        ' Only a successful coupling check hands control back to TimerOku. A failed check leaves
        ' this timer running.
        If sonuc = True Then

            tcMenu.Enabled = True
            TimerConnection.Enabled = False
            TimerOku.Enabled = True

        End If

    End Sub

#Region "FİS DOKUM"

    ''' <summary>
    ''' Prints one pending record. The steps run in order: pick a row, open a receipt or invoice,
    ''' sell its lines, apply the discount, take payments, close, then write the device numbers
    ''' back. Every opened document is either closed or cancelled within this call.
    ''' </summary>
    Private Sub FisDokumu()
        DokumZamanı = 0
        TimerOku.Enabled = False
        Dim kartTahsilatiVar As Boolean = False
        FisIptalEdildi = False
        KartTahsilatiYapildimi = False
        Dim FisNo As String = ""
        ' Takes one record for this till whose device row has no unique number yet or was reset to
        ' Durum=0, limited to the three configured movement types. GDRow gives Nothing when no row
        ' matches, which the next check handles.
        Dim AlisveriRow As DataRow = mdlGenel.GDRow("select top 1 * ,'' as FTNO from ntbl_okc_kayit WITH (NOLOCK) inner join tbAlisVeris WITH (NOLOCK) on ntbl_okc_kayit.alisverisID=tbAlisVeris.nAlisVerisID   where nKasaNo='" & SqlDeger(ErpAyar.KasaKodu) & "' and (uniq_num=''  or Durum=0)   and upper(rtrim(sHareketTipi)) in('" & SqlDeger(UCase(Trim(ErpAyar.FaturaTipi))) & "','" & SqlDeger(UCase(Trim(ErpAyar.FisTipi))) & "','" & SqlDeger(UCase(Trim(ErpAyar.eFaturaTipi))) & "')", mdlGenel.conn(False))
        If IsNothing(AlisveriRow) Then
            lblDurum.Text = "Dokum Yapılacak Belge Yok..."
            lblDurum.BackColor = Color.DarkCyan
            lblDurum.ForeColor = Color.White
            TimerOku.Enabled = True
            Exit Sub

        End If
        If UCase(RTrim(AlisveriRow("sHareketTipi"))) = UCase(RTrim(mdlGenel.ErpAyar.FisTipi)) Or UCase(RTrim(AlisveriRow("sHareketTipi"))) = UCase(RTrim(mdlGenel.ErpAyar.FaturaTipi)) Or UCase(RTrim(AlisveriRow("sHareketTipi"))) = UCase(RTrim(mdlGenel.ErpAyar.eFaturaTipi)) Then

            Dim KasiyerRow As DataRow = mdlGenel.GDRow("select * from tbKasiyer WITH (NOLOCK) where sKasiyerRumuzu='" & SqlDeger(AlisveriRow("sKasiyerRumuzu")) & "'", mdlGenel.conn(False))
            Dim MusteriRow As DataRow = mdlGenel.GDRow("select * from tbMusteri WITH (NOLOCK) inner join tbMusteriNufusu WITH (NOLOCK) on tbMusteri.nMusteriID=tbMusteriNufusu.nMusteriID where tbMusteri.nMusteriID='" & SqlDeger(AlisveriRow("nMusteriID")) & "'", mdlGenel.conn(False))
            ' Uses the customer's tax number when present, otherwise the sCuzdanKayitNo value. Its
            ' length later picks MusteriTuru.
            Dim VergiNo As String = IIf(Trim(MusteriRow("sVergiNo")) <> "", Trim(MusteriRow("sVergiNo")), Trim(MusteriRow("sCuzdanKayitNo")))
            ' Prefers the number found after "FN" in the surname field and falls back to lFaturaNo
            ' when none is found.
            FisNo = FaturaNoBul(AlisveriRow("sAlisVerisYapanSoyadi"))
            FisNo = IIf(FisNo = "", AlisveriRow("lFaturaNo"), FisNo)


            lblDurum.Text = "Belge Yazdırılıyor..."
            lblDurum.BackColor = Color.DarkCyan
            lblDurum.ForeColor = Color.White

            ' Totals above FisLimit are switched to the invoice type. The in-memory row and both
            ' tables are updated so the Select Case below opens an invoice. For example, with a
            ' limit of 5000, a 6200 sale prints as an invoice.
            If AlisveriRow("lNetTutar") > mdlGenel.ErpAyar.FisLimit Then
                AlisveriRow("sHareketTipi") = RTrim(mdlGenel.ErpAyar.FaturaTipi)
                mdlGenel.Sorgu("update tbAlisVeris Set sHareketTipi = '" & SqlDeger(RTrim(mdlGenel.ErpAyar.FaturaTipi)) & "' where nAlisVerisID='" & SqlDeger(AlisveriRow("nAlisVerisID")) & "'", mdlGenel.conn(False))
                mdlGenel.Sorgu("update tbStokFisiDetayi Set sHareketTipi = '" & SqlDeger(RTrim(mdlGenel.ErpAyar.FaturaTipi)) & "' where nAlisVerisID='" & SqlDeger(AlisveriRow("nAlisVerisID")) & "'", mdlGenel.conn(False))
            End If
            Dim UnqNum As String = dll.GenerateNewUnqNum()
            Dim HatNo As UInteger = 0
            Dim FisNumara As UInteger = 0
            Dim ZrepNo As UInteger = 0
            Dim Licence As String = ""

            Dim fisObjT1 As Object
            Select Case UCase(RTrim(AlisveriRow("sHareketTipi")))
                Case mdlGenel.ErpAyar.FisTipi

                    ' Only the receipt path passes UnqNum to the device before opening. If opening
                    ' fails, the method exits with the record unmarked, so the next countdown
                    ' picks it again.
                    Try
                        dll.setUnqNum(UnqNum)
                        fisObjT1 = dll.openReceipt(1, False)

                    Catch ex As Exception
                        lblDurum.Text = ex.Message
                        Exit Sub

                    End Try
                Case mdlGenel.ErpAyar.FaturaTipi
                    ' A 10-digit number gives MusteriTuru 1, and any other length gives 2. The IIf
                    ' string results are converted to Integer on assignment.
                    Dim MusteriTuru As Integer = IIf(Len(VergiNo) = 10, "1", "2")
                    Dim ETTipi As Integer = IIf(mdlGenel.ErpAyar.eArsivmi, "3", "1")
                    Dim FaturaKumanyaAlis As Integer = IIf(mdlGenel.ErpAyar.eArsivmi, "1", "2")
                    Dim ETTarihi As Date = AlisveriRow("dteFaturaTarihi")
                    ' An empty identifier is replaced by a fixed 11-digit value before the invoice
                    ' is opened.
                    Dim MusteriKimlikNoSayisal As String = IIf(Len(VergiNo) = 0, "11111111111", VergiNo)
                    Dim MusteriUnvan As String = FisNo
                    Try

                        ' fatura kesilecekse formu burada acıyor aslında
                        fisObjT1 = dll.openInvoice(ETTarihi, MusteriKimlikNoSayisal, MusteriUnvan, MusteriTuru, ETTipi, FaturaKumanyaAlis)


                    Catch ex As Exception
                        lblDurum.Text = ex.Message
                        Exit Sub
                    End Try

                Case mdlGenel.ErpAyar.eFaturaTipi
                    Dim MusteriTuru As Integer = IIf(Len(VergiNo) = 10, "1", "2")
                    ' The e-invoice path always passes ETTipi 2 and FaturaKumanyaAlis 1, whatever
                    ' eArsivmi is set to.
                    Dim ETTipi As Integer = "2"
                    Dim FaturaKumanyaAlis As Integer = "1" 'Ticari faaliyet
                    Dim ETTarihi As Date = AlisveriRow("dteFaturaTarihi")
                    Dim MusteriKimlikNoSayisal As String = IIf(VergiNo = "", "11111111111", VergiNo)
                    Dim MusteriUnvan As String = FisNo

                    Try
                        fisObjT1 = dll.openInvoice(ETTarihi, MusteriKimlikNoSayisal, MusteriUnvan, MusteriTuru, ETTipi, FaturaKumanyaAlis)


                    Catch ex As Exception
                        lblDurum.Text = ex.Message
                        Exit Sub
                    End Try
            End Select

            mdlGenel.Sorgu("update ntbl_okc_kayit set uniq_num='" & SqlDeger(UnqNum) & "', Durum=1, KasaKodu ='" & SqlDeger(AlisveriRow("nKasaNo")) & "' where AlisVerisID='" & SqlDeger(AlisveriRow("nAlisVerisID")) & "'", mdlGenel.conn(False))


            Dim SinifAd As String = ",'' as sinifAdi"
            If Len(Trim(FisUrunBilg.StokSinifi)) > 0 Then
                ' The last two characters of StokSinifi choose the class table and column. For
                ' example, "Sinif03" gives Mid(s, 6, 2) = "03", which becomes 3 and so reads
                ' tbSSinif3.sSinifKodu3. The value must therefore end in two digits.
                Dim sinifNo As Integer = Mid(Trim(FisUrunBilg.StokSinifi), Len(Trim(FisUrunBilg.StokSinifi)) - 1, 2)
                SinifAd = ",(select sAciklama from tbSSinif" & sinifNo & " WITH (NOLOCK) where sSinifKodu=tbStokSinifi.sSinifKodu" & sinifNo & ") as SinifAdi"

            End If
            ' SK and SP slips read their lines from the order table using lFiyat and lGCMiktar.
            ' All other slips read tbStokFisiDetayi using lCikisFiyat, lCikisMiktar1 and
            ' lBrutFiyat.
            If Trim(AlisveriRow("sFisTipi")) = "SK" Or Trim(AlisveriRow("sFisTipi")) = "SP" Then
                Dim dtUrunler As DataTable = mdlGenel.GDTable("select *" & SinifAd & " from tbAlisVerisSiparis WITH (NOLOCK), tbStok WITH (NOLOCK), tbstokSinifi  WITH (NOLOCK) where tbAlisVerisSiparis.nStokID=tbStok.nStokID  and tbAlisVerisSiparis.nStokID=tbStokSinifi.nStokID and nAlisVerisID='" & SqlDeger(AlisveriRow("nAlisVerisID")) & "'", mdlGenel.conn(False))
                Dim UrunSatisStr As String
                If Not IsNothing(dtUrunler) Then
                    dll.LCD_CLEAR()
                    For Each Urunrow As DataRow In dtUrunler.Rows
                        ' The item text joins the enabled parts with single spaces. For example,
                        ' code "A12" plus description "Elma" gives "A12 Elma".
                        UrunSatisStr = ""

                        If FisUrunBilg.KodVarmi = True Then
                            UrunSatisStr = UrunSatisStr & IIf(Len(UrunSatisStr) > 0, " ", "") & Trim(Urunrow("sKodu"))
                        End If
                        If FisUrunBilg.AciklamaVarmi = True Then
                            UrunSatisStr = UrunSatisStr & IIf(Len(UrunSatisStr) > 0, " ", "") & Trim(Urunrow("sAciklama1"))
                        End If
                        If FisUrunBilg.SinifVarmi = True Then
                            UrunSatisStr = UrunSatisStr & IIf(Len(UrunSatisStr) > 0, " ", "") & Trim(Urunrow("SinifAdi"))
                        End If

                        If UCase(RTrim(AlisveriRow("sHareketTipi"))) = UCase(Trim(mdlGenel.ErpAyar.FisTipi)) Then
                            If mdlGenel.ErpAyar.IskontoGorunmesin Then
                                ' The price is sent VAT-inclusive. lFiyat 10 at a 18 rate gives
                                ' 11.8, sent under urungrubu(18).
                                dll.SellItem(UrunSatisStr, urungrubu(Urunrow("nKdvOrani")), "AD", Decimal.Parse(Urunrow("lFiyat") * (1 + (Urunrow("nKdvOrani") / 100))), Decimal.Parse(Urunrow("lGCMiktar")))
                            Else
                                dll.SellItem(UrunSatisStr, urungrubu(Urunrow("nKdvOrani")), "AD", Decimal.Parse(Urunrow("lFiyat") * (1 + (Urunrow("nKdvOrani") / 100))), Decimal.Parse(Urunrow("lGCMiktar")))

                            End If


                        Else

                            dll.SellItem(UrunSatisStr, urungrubu(Urunrow("nKdvOrani")), "AD", Decimal.Parse(Urunrow("lFiyat") * (1 + (Urunrow("nKdvOrani") / 100))), Decimal.Parse(Urunrow("lGCMiktar")))

                        End If
                        dll.LCD_WRITE("SATIS :" & Urunrow("lGCMiktar") & "x" & Decimal.Parse(Urunrow("lFiyat") * (1 + (Urunrow("nKdvOrani") / 100))))
                    Next
                End If
            Else

                Dim dtUrunler As DataTable = mdlGenel.GDTable("select *" & SinifAd & " from tbStokFisiDetayi WITH (NOLOCK), tbStok WITH (NOLOCK), tbstokSinifi  WITH (NOLOCK) where tbStokFisiDetayi.nStokID=tbStok.nStokID  and tbStokFisiDetayi.nStokID=tbStokSinifi.nStokID and nAlisVerisID='" & SqlDeger(AlisveriRow("nAlisVerisID")) & "'", mdlGenel.conn(False))

                Dim UrunSatisStr As String
                If Not IsNothing(dtUrunler) Then

                    For Each Urunrow As DataRow In dtUrunler.Rows
                        UrunSatisStr = ""
                        If FisUrunBilg.KodVarmi = True Then
                            UrunSatisStr = UrunSatisStr & IIf(Len(UrunSatisStr) > 0, " ", "") & Trim(Urunrow("sKodu"))
                        End If
                        If FisUrunBilg.AciklamaVarmi = True Then
                            UrunSatisStr = UrunSatisStr & IIf(Len(UrunSatisStr) > 0, " ", "") & Trim(Urunrow("sAciklama1"))
                        End If
                        If FisUrunBilg.SinifVarmi = True Then
                            UrunSatisStr = UrunSatisStr & IIf(Len(UrunSatisStr) > 0, " ", "") & Trim(Urunrow("SinifAdi"))
                        End If

                        If UCase(RTrim(AlisveriRow("sHareketTipi"))) = UCase(RTrim(mdlGenel.ErpAyar.FisTipi)) Then
                            If mdlGenel.ErpAyar.IskontoGorunmesin Then
                                dll.SellItem(UrunSatisStr, urungrubu(Urunrow("nKdvOrani")), "AD", Decimal.Parse(Urunrow("lCikisFiyat") * (1 + (Urunrow("nKdvOrani") / 100))), Decimal.Parse(Urunrow("lCikisMiktar1")))

                                dll.LCD_WRITE("SATIS :" & Urunrow("lCikisMiktar1") & "x" & Decimal.Parse(Urunrow("lCikisFiyat") * (1 + (Urunrow("nKdvOrani") / 100))))

                            Else
                                dll.SellItem(UrunSatisStr, urungrubu(Urunrow("nKdvOrani")), "AD", Decimal.Parse(Urunrow("lBrutFiyat")), Decimal.Parse(Urunrow("lCikisMiktar1")))
                                dll.LCD_WRITE("SATIS :" & Urunrow("lCikisMiktar1") & "x" & str2dec(Urunrow("lBrutFiyat")))
                            End If
                        Else

                            If mdlGenel.ErpAyar.IskontoGorunmesin Then
                                dll.SellItem(UrunSatisStr, urungrubu(Urunrow("nKdvOrani")), "AD", Decimal.Parse(Urunrow("lCikisFiyat") * (1 + (Urunrow("nKdvOrani") / 100))), Decimal.Parse(Urunrow("lCikisMiktar1")))
                                dll.LCD_WRITE("SATIS :" & Urunrow("lCikisMiktar1") & "x" & Decimal.Parse(Urunrow("lCikisFiyat") * (1 + (Urunrow("nKdvOrani") / 100))))

                            Else
                                dll.SellItem(UrunSatisStr, urungrubu(Urunrow("nKdvOrani")), "AD", Decimal.Parse(Urunrow("lBrutFiyat")), Decimal.Parse(Urunrow("lCikisMiktar1")))
                                dll.LCD_WRITE("SATIS :" & Urunrow("lCikisMiktar1") & "x" & str2dec(Urunrow("lBrutFiyat")))
                            End If

                        End If

                    Next
                End If

            End If


            If Not mdlGenel.ErpAyar.IskontoGorunmesin Then
                ' Item and bottom discounts are summed and sent as one negative amount, for
                ' example 5 + 2.5 gives -7.5. The device gets it only for the receipt type, but
                ' the display shows it for every type.
                If AlisveriRow("lMalIskontoTutari") + AlisveriRow("lDipIskontoTutari") > 0 Then
                    If UCase(RTrim(AlisveriRow("sHareketTipi"))) = UCase(RTrim(mdlGenel.ErpAyar.FisTipi)) Then
                        dll.DiscountAddition(0, "İSK", Decimal.Parse((AlisveriRow("lMalIskontoTutari") + AlisveriRow("lDipIskontoTutari")) * -1), False, True)
                    End If

                    dll.LCD_WRITE("IND: " & str2dec(AlisveriRow("lMalIskontoTutari") + AlisveriRow("lDipIskontoTutari")))
                End If
            End If
            dll.LCD_WRITE("TOPLAM:" & str2dec(AlisveriRow("lNetTutar")))
            ' Loads this sale's payments, leaving out those referenced by a return. Ordering card
            ' payments (type 2, sorted as 9999) last means cash is paid before any card is
            ' charged.
            Dim OdemeTable As DataTable = mdlGenel.GDTable("select * from tbOdeme  WITH (NOLOCK), tbKasiyer WITH (NOLOCK), tbOdemeSekli  WITH (NOLOCK) where tbOdeme.sOdemeSekli=tbOdemeSekli.sOdemeSekli  and tbOdeme.sKasiyerRumuzu=tbKasiyer.sKasiyerRumuzu  and tbOdeme.nAlisVerisID='" & SqlDeger(AlisveriRow("nAlisVerisID")) & "' and not exists(select * from yon..tbodeme oo with (nolock) where nIadeAlisverisID = tbOdeme.nAlisverisID )" & " order by case nOdemeTipi when 2 then 9999 else nOdemeTipi end ", mdlGenel.conn(False))
            Dim OdemeTutar As Decimal

            Dim AraToplam As Decimal = dll.TSubtotal(False, False, 0, False)
            ' A one-cent rounding gap is settled in the device's favour. If the device subtotal is
            ' 100.01 and the net is 100.00, the net becomes 100.01. Payment rows get the same
            ' treatment.
            If (AraToplam - AlisveriRow("lNetTutar")) = 0.01 Then
                AlisveriRow("lNetTutar") = AraToplam
            End If

            If OdemeTable.Rows.Count > 0 Then
                For Each OdemeRow As DataRow In OdemeTable.Rows

                    If (AraToplam - OdemeRow("lOdemeTutar")) = 0.01 Then
                        OdemeRow("lOdemeTutar") = AraToplam
                    End If
                    ' Only cash (1) and card (2) are sent inside the loop. Other payment types are
                    ' covered by the payInOther top-up after the loop.
                    Select Case OdemeRow("nOdemeTipi")
                        Case 1 ' nakit
                            dll.payInCash(Decimal.Parse(OdemeRow("lOdemeTutar")))
                            OdemeTutar += OdemeRow("lOdemeTutar")
                        Case 2 ' kredi kartı
                            Dim OB As KrediKartOdemeBilgileri = creditCardProcess(OdemeRow("lOdemeTutar"), OdemeRow("sOdemeSekli"))
                            ' A declined card cancels the whole document, and no further payments
                            ' are attempted.
                            If OB.Response_Code <> "0" Then
                                FisIptalEdildi = True
                                Exit For
                            End If
                            OdemeKayit(AlisveriRow("nAlisVerisID"), OdemeRow("nOdemeID"), OB)
                            OdemeTutar += OdemeRow("lOdemeTutar")
                    End Select
                Next
            Else
                ' A sale with no payment rows is paid in full with payment type 11.
                dll.payInOther(11, Decimal.Parse(AlisveriRow("lNetTutar")))
                OdemeTutar += AlisveriRow("lNetTutar")
            End If

            If Not FisIptalEdildi Then
                ' The unpaid remainder goes to payment type 11. For example, net 150 with 100 in
                ' cash and a 50 row of another type sends 50 here. Any subtotal still left on the
                ' device is then paid as cash. A failed subtotal read leaves aradeger at 0.
                If AlisveriRow("lNetTutar") - OdemeTutar > 0 Then
                    dll.payInOther(11, Decimal.Parse(AlisveriRow("lNetTutar") - OdemeTutar))
                End If
                Dim aradeger As Decimal = 0
                Try
                    aradeger = dll.TSubtotal(False, False, 0, False)

                Catch ex As Exception

                End Try

                If aradeger > 0 Then dll.payInCash(aradeger)

            Else
                dll.cancelFR()
            End If
            ' The till number is printed and the receipt closed only if the device still reports
            ' it open.
            For Each stat As String In dll.getStatus
                If stat = "[OpenFiscalReceipt][Mali Fis Açik]" Then
                    dll.PrintText("KASA :" & AlisveriRow("nKasaNo"), 0)
                    dll.closeReceipt()
                End If
            Next

            ' The device numbers are stored and Tamamlandi=1 removes the sale from the
            ' missing-receipt list. If reading them fails, Tamamlandi stays 0 and the sale shows
            ' up there.
            If Not FisIptalEdildi Then
                Try
                    dll.getFiscalInformation(FisNumara, ZrepNo, HatNo, Licence)


                    Dim fisSeriNo = dll.getFactoryNumber

                    ' The stored Z number is the device value plus 1.
                    mdlGenel.Sorgu("update ntbl_okc_kayit set Durum=1, SeriNo='" & SqlDeger(fisSeriNo) & "', ZRepNo='" & ZrepNo + 1 & "', FisNo='" & FisNumara & "', Tamamlandi=1, EkuNo='" & HatNo & "' where AlisVerisID='" & SqlDeger(AlisveriRow("nAlisVerisID")) & "'", mdlGenel.conn(False))

                    lblDurum.Text = "Belge Tamamlandı..."
                    lblDurum.BackColor = Color.DarkCyan
                    lblDurum.ForeColor = Color.White
                Catch ex As Exception
                    lblDurum.Text = ex.Message
                    lblDurum.BackColor = Color.Red
                    lblDurum.ForeColor = Color.Black
                End Try
            End If


        End If

        ' This restarts polling for the paths that reach the end, including types that skip the
        ' print block.
        TimerOku.Enabled = True

    End Sub

    ''' <summary>
    ''' Stores the card response for one payment as a positional INSERT, so the values must follow
    ''' the table's column order.
    ''' </summary>
    Private Sub OdemeKayit(nAlisVerisID As String, nOdemeID As String, OB As KrediKartOdemeBilgileri)

        mdlGenel.Sorgu("INSERT INTO ntbl_okc_KKOdeme     VALUES ('" & SqlDeger(nAlisVerisID) & "','" & SqlDeger(nOdemeID) & "','" & SqlDeger(OB.Batch_No) & "'," & CInt(OB.isReceipt) & ",'" & SqlDeger(OB.Receipt_Data) & "','" & SqlDeger(OB.txn_No) & "','" & SqlDeger(OB.Bank_ID) & "','" & SqlDeger(OB.BankRef_No) & "','" & SqlDeger(OB.Pan) & "'," & CInt(OB.Discount_Applied) & ",'" & SqlDeger(OB.Swipe_Mode) & "','" & SqlDeger(OB.Sequence_Number) & "','" & SqlDeger(OB.Instalment) & "'," & CInt(OB.isOnline) & ",'" & SqlDeger(OB.Bank_Error) & "')", mdlGenel.conn(False))

    End Sub
    ''' <summary>
    ''' Builds and sends one card request through dll and returns the response fields. The caller
    ''' treats any Response_Code other than "0" as declined.
    ''' </summary>
    Private Function creditCardProcess(Tutar As Decimal, OdemeSekli As String) As KrediKartOdemeBilgileri
        Dim OB As New KrediKartOdemeBilgileri

        Dim CreditTaksit As Integer = 1
        Dim ckOzelTip As String = "CMD_PC_INVOKED_SALE"

        ' Characters 3-4 of the payment method code give the instalment count. For example, "KK06"
        ' gives 6, which selects CMD_INSTALLMENT with 6 instalments. A count of 1 or a non-numeric
        ' value keeps the single-payment sale.
        If IsNumeric(Mid(OdemeSekli, 3, 2)) Then
            If CType(Mid(OdemeSekli, 3, 2), Integer) > 1 Then
                ckOzelTip = "CMD_INSTALLMENT"
                CreditTaksit = CType(Mid(OdemeSekli, 3, 2), Integer)
            End If


        End If

        Dim Delay As Integer = 0

        Dim cardProcessType As Integer = 0

        Dim flag_tip As Boolean = False
        Dim flag_first_req As Boolean = False
        Dim flag_invoice As Boolean = False
        Dim flag_eku_no As Boolean = False
        Dim flag_datetime As Boolean = False
        Dim flag_z_no As Boolean = False
        Dim flag_receipt_no As Boolean = False
        Dim flag_invoice_no As Boolean = False
        Dim flag_Installment As Boolean = False
        Dim flag_LEN As Boolean = False
        Dim flag_not_empty As Boolean = False
        Dim flag_discAm As Boolean = False


        ' A new request must be created before the setters below. Each flag set in the chosen Case
        ' decides which setters are called before processCreditCard sends the request.
        dll.new_CreditCardRequest()
        Select Case ckOzelTip

            Case "CMD_SALE"

                cardProcessType = 5
                flag_tip = False
                flag_first_req = True
                flag_z_no = True
                flag_receipt_no = True
                flag_eku_no = True
                flag_datetime = True
                flag_invoice_no = True
                flag_invoice = True

            Case "CMD_VOID"

                cardProcessType = 178
                flag_tip = True
                flag_not_empty = False

            Case "CMD_REFUND"

                cardProcessType = 179
                flag_tip = True
                flag_not_empty = False

            Case "CMD_INSTALLMENT"

                cardProcessType = 180
                flag_tip = True
                flag_Installment = True
                flag_z_no = True
                flag_receipt_no = True
                flag_eku_no = True
                flag_datetime = True
                flag_invoice_no = True
                flag_invoice = True
                flag_not_empty = True

            Case "CMD_PC_INVOKED_SALE"

                cardProcessType = 181
                flag_tip = True
                flag_Installment = False
                flag_first_req = True
                flag_z_no = True
                flag_receipt_no = True
                flag_eku_no = True
                flag_datetime = True
                flag_invoice_no = True
                flag_invoice = True
                flag_not_empty = False
            Case "CMD_CONTACTLESS_SALE"
                cardProcessType = 183
                flag_tip = True

                flag_first_req = True
                flag_z_no = True
                flag_receipt_no = True
                flag_eku_no = True
                flag_datetime = True
                flag_invoice_no = True
                flag_invoice = True
                flag_not_empty = True
                flag_discAm = True


        End Select

        dll.set_CreditCardRequest_cardProcessType(cardProcessType)


        If flag_tip Then
            ' The amount is converted to Single for the request, so it carries Single precision.
            dll.set_CreditCardRequest_amount(Convert.ToSingle(Tutar))
        End If

        If flag_datetime Then
            dll.set_CreditCardRequest_datetime(Now)
        End If


        If flag_eku_no Then
            dll.set_CreditCardRequest_eku_no(1)
        End If


        If flag_first_req Then
            dll.set_CreditCardRequest_flag_first_req(1)
        End If

        If flag_invoice Then
            dll.set_CreditCardRequest_flag_invoice(1)
        End If

        If flag_invoice_no Then
            dll.set_CreditCardRequest_invoice_no(11111)
        End If

        If flag_receipt_no Then
            dll.set_CreditCardRequest_receipt_no(1111)
        End If


        If flag_z_no Then
            dll.set_CreditCardRequest_z_no(1)
        End If

        If flag_Installment Then
            dll.set_CreditCardRequest_Installment(CreditTaksit)

        End If

        If flag_LEN Then
            dll.set_CreditCardRequest_LEN(1)
        End If
        If flag_not_empty Then

        End If
        If flag_discAm Then
            dll.set_CreditCardRequest_discountAmount(0)
        End If
        dll.set_CreditCardRequest_OnlyCreditCard(False)


        dll.processCreditCard()



        OB.Batch_No = dll.CreditCardResponse_batch_no.ToString
        OB.isReceipt = dll.CreditCardResponse_is_receipt.ToString
        OB.Receipt_Data = dll.CreditCardResponse_receipt_data
        OB.Response_Code = dll.CreditCardResponse_response_code.ToString
        OB.txn_No = dll.CreditCardResponse_txn_no

        ' The card, bank and instalment details are read only for response code 0. A declined
        ' request fills just the batch, receipt, response code and transaction fields.
        If dll.CreditCardResponse_response_code = 0 Then

            OB.Pan = dll.CreditCardResponse_Pan

            OB.Bank_ID = dll.CreditCardResponse_BankID

            OB.Discount_Applied = Convert.ToString(dll.CreditCardResponse_DiscountApplied)

            OB.isOnline = Convert.ToString(dll.CreditCardResponse_IsOnline)

            OB.Swipe_Mode = Convert.ToString(dll.CreditCardResponse_SwipeMode)

            OB.BankRef_No = dll.CreditCardResponse_BankRefNo

            OB.Instalment = Convert.ToString(dll.CreditCardResponse_Instalment)

            OB.Sequence_Number = Convert.ToString(dll.CreditCardResponse_SequenceNumber)

            OB.Bank_Error = dll.CreditCardResponse_ERROR

        End If



        Return OB

    End Function

    ''' <summary>
    ''' Finds the first "FN" and collects the digits from three characters after its start until a
    ''' non-digit. For example, "ABC FN:12345 X" gives "12345". Text without "FN" returns "".
    ''' </summary>
    Private Function FaturaNoBul(Metin As String) As Object
        Dim FN As String = ""
        Dim i As Integer
        For i = 1 To Len(Metin)
            If Mid(Metin, i, 2) = "FN" Then
                For x = i + 3 To Len(Metin)
                    If IsNumeric(Mid(Metin, x, 1)) = True Then
                        FN = FN & Mid(Metin, x, 1)
                    Else
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
        Return FN
    End Function

#End Region


    ''' <summary>
    ''' Opening the missing-receipt tab refreshes its list. TimerOku pauses polling while that tab
    ''' is selected.
    ''' </summary>
    Private Sub tcMenu_Selected(sender As Object, e As TabControlEventArgs) Handles tcMenu.Selected
        Select Case e.TabPage.Name
            Case tpEksikFis.Name
                EksikFisListele()

            Case tpOkcIslem.Name

        End Select

    End Sub

    Private Sub EksikFisListele()

        ' Lists this till's sales of the three configured types that never reached Tamamlandi=1.
        dgv1.DataSource = mdlGenel.GDTable("select AlisVerisID, lFaturaNo ,(select sAciklama from tbHareketTipi with(nolock) where tbHareketTipi.sHareketTipi=tbAlisVeris.sHareketTipi) as IslemTipi  ,sAlisVerisYapanAdi + ' ' + sAlisVerisYapanSoyadi as Musteri ,lNetTutar from ntbl_okc_Kayit with(nolock) inner join tbAlisVeris with(nolock)          on ntbl_okc_kayit.AlisVerisID = tbAlisVeris.nAlisVerisID  Where Tamamlandi=0 and tbAlisVeris.nKasaNo='" & SqlDeger(mdlGenel.ErpAyar.KasaKodu) & "' and upper(rtrim(sHareketTipi)) in ('" & SqlDeger(UCase(RTrim(mdlGenel.ErpAyar.FisTipi))) & "','" & SqlDeger(UCase(RTrim(mdlGenel.ErpAyar.FaturaTipi))) & "','" & SqlDeger(UCase(RTrim(mdlGenel.ErpAyar.eFaturaTipi))) & "')", mdlGenel.conn(False))
        dgv1.Refresh()

        If dgv1.RowCount > 0 Then
            btnSecileniGonder.Enabled = True
        Else
            btnSecileniGonder.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Resetting Durum to 0 lets FisDokumu's query pick the sale again. Switching back to the
    ''' operations tab resumes polling, so it prints on the next countdown.
    ''' </summary>
    Private Sub btnSecileniGonder_Click(sender As Object, e As EventArgs) Handles btnSecileniGonder.Click

        If dgv1.SelectedRows.Count > 0 Then
            mdlGenel.Sorgu("Update ntbl_okc_kayit set Durum=0 where AlisVerisID='" & SqlDeger(dgv1.CurrentRow.Cells("AlisVerisID").Value) & "'", mdlGenel.conn(False))
            tcMenu.SelectTab(tpOkcIslem)
        End If
    End Sub

    ''' <summary>
    ''' Builds urungrubu from the device. The "b" reply gives the VAT rates separated by ";" with
    ''' "%" stripped. The leading ";" makes the first rate index 1.
    ''' </summary>
    Private Sub Cihaz_UrunKdvOku()

        Dim Sonuc1 As Object
        Dim KdvOranlari As Object = dll.SendCommandGetString("b")
        KdvOranlari = Split(";" & Replace(KdvOranlari, "%", ""), ";")
        For i As Integer = 1 To 10
            ' Each of product records 1..10 is split on ";". Field 3 indexes the rate list and
            ' field 2 is the group code. For example, rates "8;18" and a record with field 3 = "2"
            ' and a code starting "11" stores the code at urungrubu(18). Records whose code does
            ' not start with "11" are skipped.
            Sonuc1 = dll.SendCommandGetString("SR;I;" & Format(i, "0000") & ";")

            Sonuc1 = Split(Sonuc1, ";")

            If Mid(Sonuc1(2), 1, 2) = "11" Then
                urungrubu(KdvOranlari(Sonuc1(3))) = Sonuc1(2)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Turns commas into dots and parses with the invariant culture, so "12,50" gives 12.50. A
    ''' value with both separators such as "1.234,50" fails to parse.
    ''' </summary>
    Public Function str2dec(ByVal s As String) As Decimal
        Return Decimal.Parse(s.Replace(","c, "."c), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Nothing and DBNull become "". Single quotes are doubled so the value can sit inside a quoted
    ''' SQL literal, for example D'Or becomes D''Or.
    ''' </summary>
    Private Function SqlDeger(ByVal deger As Object) As String
        If deger Is Nothing OrElse IsDBNull(deger) Then Return ""
        Return CStr(deger).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Maps VAT rates 8, 18, 1 and 0 to fixed group codes. Any other rate returns 0.
    ''' </summary>
    Public Function KdvGrup(ByVal kdv As Integer) As Object
        Dim Grup As Integer = 0
        Select Case kdv
            Case 8
                Grup = 1111
            Case 18
                Grup = 1112
            Case 1
                Grup = 1113
            Case 0
                Grup = 1114

        End Select

        Return Grup
    End Function

    Private Sub btnFisIptal_Click(sender As Object, e As EventArgs) Handles btnFisIptal.Click

        ' Cancels the open receipt found by TimerOku and resumes polling. The button stays
        ' disabled until another open receipt is detected.
        dll.cancelFR()
        TimerOku.Enabled = True

        btnFisIptal.Enabled = False

    End Sub

    Private Sub cntMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cntMenu.Opening

    End Sub

    Private Sub BaglantıToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BaglantıToolStripMenuItem.Click
        Dim frmAyarlar As New frmAyarBaglanti
        frmAyarlar.ShowDialog(Me)
    End Sub

    Private Sub GenelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GenelToolStripMenuItem.Click
        Dim frmAyarlar As New frmAyarGenel
        frmAyarlar.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Ends the process at once. This is the only exit other than a Windows shutdown, because
    ''' FormClosing cancels ordinary closes.
    ''' </summary>
    Private Sub ProgramıKapatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProgramıKapatToolStripMenuItem.Click
        End
    End Sub

    Private Sub btnX_Click(sender As Object, e As EventArgs) Handles btnX.Click
        If MsgBoxResult.Yes = MsgBox(" X Raporunu almak istiyormusunuz?", MsgBoxStyle.YesNo, "Onay") Then
            Try
                dll.XReport()
            Catch ex As Exception
                lblDurum.Text = "X Raporu alınamadı"
                lblDurum.BackColor = Color.Red
                lblDurum.ForeColor = Color.Black
            End Try
        End If
    End Sub

    Private Sub btnSonFis_Click(sender As Object, e As EventArgs) Handles btnSonFis.Click
        Try
            ' Errors from the reprint are ignored without any message.
            dll.PrintDuplicate()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Polling stops and the window is minimized while the device's bank menu is in use. The
    ''' Finally restores the label and restarts TimerOku even when goToBankMenu throws.
    ''' </summary>
    Private Sub btnBankaModu_Click(sender As Object, e As EventArgs) Handles btnBankaModu.Click

        Try
            lblDurum.Text = "Banka Modu"
            TimerOku.Enabled = False
            Me.WindowState = FormWindowState.Minimized

            lblDurum.Text = "Banka Moduna Geçildi..."
            dll.goToBankMenu()
            Me.WindowState = FormWindowState.Normal
            Me.Activate()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            lblDurum.Text = "Bağlantı Kuruldu..."
            TimerOku.Enabled = True
        End Try


    End Sub

    Private Sub btnZ_Click(sender As Object, e As EventArgs) Handles btnZ.Click
        If MsgBoxResult.Yes = MsgBox("Günsonu Z Raporunu almak istiyormusunuz?", MsgBoxStyle.YesNo, "Onay") Then
            Dim zrep_datax As Tremol.FP.ZRepData = Nothing
            Try

                dll.ZReport()
            Catch ex As Exception
                lblDurum.Text = "Z Raporu alınamadı"
                lblDurum.BackColor = Color.Red
                lblDurum.ForeColor = Color.Black
            End Try
        End If
    End Sub

    Private Sub btnTEST_Click(sender As Object, e As EventArgs) Handles btnTEST.Click

        Dim frm As New frmTest
        frm.Show()

    End Sub

    ''' <summary>
    ''' Closing only minimizes the form. The close is cancelled for every reason except Windows
    ''' shutdown.
    ''' </summary>
    Private Sub FormTray_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.WindowState = FormWindowState.Minimized
        If Not e.CloseReason = CloseReason.WindowsShutDown Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Minimizing moves the form to the notify icon and off the taskbar. Restoring reverses this.
    ''' </summary>
    Private Sub FormTray_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Minimized Then
            ntfy.Visible = True
            ShowInTaskbar = False
        Else
            ntfy.Visible = False
            ShowInTaskbar = True
        End If
    End Sub

    Private Sub ntfy_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ntfy.MouseDoubleClick
        WindowState = FormWindowState.Normal
        Activate()
    End Sub

    ''' <summary>
    ''' After confirmation, polling stops and baglanti_bekle drops the current coupling and
    ''' reconnects. TimerConnection then restarts TimerOku once the device is coupled again.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If MsgBoxResult.Yes = MsgBox("ÖKC bağlantısını Kesmek İstediğinize Emin misiniz?", MsgBoxStyle.YesNo) Then
            TimerOku.Enabled = False
            baglanti_bekle()

        End If
    End Sub
End Class
