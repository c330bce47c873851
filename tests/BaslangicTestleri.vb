Imports Microsoft.Win32

''' <summary>
''' Startup, update and tray tests. Most start the tray form and wait on its status label, because
''' connecting and reading run after Show returns.
''' </summary>
Public Class BaslangicTestleri
    Inherits Ortam

    ' İş 1: başlangıç; pencere sağ altta, tablolar oluşur, bağlantı beklenir ve kurulur.
    <Fact>
    Public Sub Baslangic_TablolariOlusturur_OKCyeBaglanir()
        Dim f As New FormTray
        Ekle(f)
        f.Show()
        Assert.StartsWith("quasaFen Version : ", f.Text)
        ' The form sits against the right edge of the primary screen: Left equals screen width
        ' minus form width.
        Assert.Equal(Screen.PrimaryScreen.Bounds.Width - f.Width, f.Left)
        Assert.False(f.btnTEST.Visible)
        ' Startup created the database trigger, and it is the only trigger present.
        Assert.Equal("trg_okc_kayit", Sql("select name from sysobjects where xtype='TR'"))
        ' The menu stays disabled until the device connection is made. The two waits below see the
        ' waiting status first and then the enabled menu.
        Assert.False(f.tcMenu.Enabled)
        Bekle(Function() f.lblDurum.Text.StartsWith("Bağlantı Bekleniyor"))
        Bekle(Function() f.tcMenu.Enabled)
        ' The card-payment table exists and is empty. The count comes back as a Long.
        Assert.Equal(CLng(0), Sql("select count(*) from ntbl_okc_KKOdeme"))
    End Sub

    ' İş 1: yeni sürüm varsa güncelleyici indirilir, çalıştırılır ve program biter.
    <Fact>
    Public Sub Guncelleme_YeniSurumdeGuncelleyiciyiIndirirCalistirirBiter()
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim uyg As String = Path.Combine(Klasor, "uyg"), kaynak As String = Path.Combine(Klasor, "kaynak")
        Directory.CreateDirectory(uyg)
        Directory.CreateDirectory(kaynak)
        ' Every build output file except the updater is copied into the app folder, so the program
        ' must fetch the updater from the source folder.
        For Each d As String In Directory.GetFiles(bin)
            If Path.GetFileName(d) <> "obrefenUpdate3.exe" Then File.Copy(d, Path.Combine(uyg, Path.GetFileName(d)))
        Next
        File.Copy(Path.Combine(bin, "obrefenUpdate3.exe"), Path.Combine(kaynak, "obrefenUpdate3.exe"))
        ' The source reports version 9.0, which the test treats as newer than the running program,
        ' so an update is started.
        File.WriteAllText(Path.Combine(kaynak, "surum.txt"), "9.0")
        File.WriteAllText(Path.Combine(uyg, "quasaFen.ini"), "GuncellemeKaynagi=" & kaynak)
        ' The program runs as a separate Mono process. MONO_IOMAP=all lets Mono resolve paths
        ' regardless of case and slash style.
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(uyg, "belvonixPOS.exe") & """") With {.UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim p As Process = Process.Start(psi)
        ' The program must end by itself within 60 seconds after starting the updater.
        Assert.True(p.WaitForExit(60000))
        ' The updater writes its log beside its own file. A log in the app folder shows that the
        ' copy downloaded there is the one that ran.
        Bekle(Function() File.Exists(Path.Combine(uyg, "obrefenUpdate3.log")))
        Assert.True(File.Exists(Path.Combine(uyg, "obrefenUpdate3.exe")))
    End Sub

    ' Başlangıç kuralları: .NET 4.5 sınırı ve güncelleme kaynağının sürümü.
    <Fact>
    Public Sub SurumKurallari()
        Assert.True(mdlAyar.GetVersionFromRegistry())
        ' Release 378388 is one below 378389, the value that marks .NET Framework 4.5, so the
        ' check now fails.
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Release", 378388)
        Assert.False(mdlAyar.GetVersionFromRegistry())
        ' Version_Kontrol returns False when no update source is set, when the source folder is
        ' missing, and when the source version is the same. Only 999.0, a higher version, returns
        ' True.
        Assert.False(mdlAyar.Version_Kontrol())
        Dim kaynak As String = Path.Combine(Klasor, "kaynak")
        File.AppendAllText(mdlAyar.AyarDosyasi, "GuncellemeKaynagi=" & kaynak & Environment.NewLine)
        Assert.False(mdlAyar.Version_Kontrol())
        Directory.CreateDirectory(kaynak)
        File.WriteAllText(Path.Combine(kaynak, "surum.txt"), Application.ProductVersion)
        Assert.False(mdlAyar.Version_Kontrol())
        File.WriteAllText(Path.Combine(kaynak, "surum.txt"), "999.0")
        Assert.True(mdlAyar.Version_Kontrol())
    End Sub

    ' İş 2: kayıtlı ÖKC ile ilk okuma geçer; başka seri numarası adıyla reddedilir.
    <Fact>
    Public Sub OKCKontrolu_KayitliSeriNoGecer_BaskasiReddedilir()
        Dim f As FormTray = Tepsi()
        Dim mesajlar As New List(Of String)
        ' Message boxes are answered with OK and their texts are collected, so the rejection can
        ' be checked without a user.
        MesajYanitla(DialogResult.OK, mesajlar)
        ' A serial number other than the registered one returns False, and the one message shown
        ' names that serial.
        Assert.False(mdlAyar.OKCKayitKontrol("BMS00000002"))
        Assert.Contains("BMS00000002", mesajlar.Single)
    End Sub

    ' Okumada ÖKC hatası durum satırında kırmızı gösterilir.
    <Fact>
    Public Sub Okuma_OKCHatasiDurumdaGosterilir()
        Dim f As FormTray = Tepsi()
        ' The device link is dropped during reading. The status shows the error on red while
        ' reading goes on.
        f.dll.disConnect()
        Bekle(Function() f.lblDurum.Text = "Hata : ÖKC bağlantısı yok")
        Assert.Equal(Drawing.Color.Red, f.lblDurum.BackColor)
    End Sub

    ' İş 7: kapatınca tepsiye küçülür, çift tıkla geri gelir; menü ayar pencerelerini açar.
    <Fact>
    Public Sub Tepsi_KapatinceKuculur_CiftTiklaGeriGelir_MenuAyarlariAcar()
        Dim f As FormTray = Tepsi()
        ' Closing only hides the form to the tray: it is not disposed, the tray icon shows, and
        ' the taskbar entry is gone.
        f.Close()
        Assert.False(f.IsDisposed)
        Bekle(Function() f.ntfy.Visible AndAlso Not f.ShowInTaskbar, 5)
        Olay(f.ntfy, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Bekle(Function() f.ContainsFocus, 5)
        Dim acilan As New List(Of String)
        ' The handlers record a value loaded by each form and close it, so the assertion shows
        ' that each menu item opened the right form with stored settings.
        Acilinca(Of frmAyarGenel)(Sub(g)
                                     acilan.Add(g.txtOKCSeriNo.Text)
                                     g.Close()
                                 End Sub)
        f.GenelToolStripMenuItem.PerformClick()
        Acilinca(Of frmAyarBaglanti)(Sub(b)
                                        acilan.Add(b.cboxVeriTabani.Text)
                                        b.Close()
                                    End Sub)
        f.BaglantıToolStripMenuItem.PerformClick()
        Assert.Equal({"BMS00000001", "ERP"}, acilan)
    End Sub
End Class
