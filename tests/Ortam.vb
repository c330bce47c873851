Imports System.Data.SqlClient
Imports System.Reflection
Imports Microsoft.Win32

' Her test kendi SQL Server yedeği (boş örnek ERP), kendi ÖKC klasörü ve kendi ayar dosyasıyla başlar.
Public MustInherit Class Ortam
    Implements IDisposable
    ''' <summary>
    ''' Each test instance gets a unique temp folder that holds the database, the device folder and
    ''' the settings copy, and Dispose deletes it.
    ''' </summary>
    Protected ReadOnly Klasor As String = Path.Combine(Path.GetTempPath(), "quasaFen-" & Guid.NewGuid.ToString("N"))
    Protected ReadOnly Sunucu As SqlSunucu
    Private ReadOnly Formlar As New List(Of Form)

    Protected Sub New()
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        SqlSunucu.Hazirla(Path.Combine(Klasor, "db"), Path.Combine(bin, "veri"))
        Sunucu = New SqlSunucu(Path.Combine(Klasor, "db"))
        Sunucu.Baslat(0)
        ' Jurnal reads jurnal.txt from this same okc folder.
        Environment.SetEnvironmentVariable("OKC_KLASOR", Path.Combine(Klasor, "okc"))
        mdlAyar.AyarDosyasi = Path.Combine(Klasor, "quasaFen.ini")
        File.WriteAllText(mdlAyar.AyarDosyasi, File.ReadAllText(Path.Combine(bin, "quasaFen.ini")).Replace("Sunucu=127.0.0.1", "Sunucu=127.0.0.1," & Sunucu.Port))
        mdlAyar.ConfigOku()
        ' Windows'ta .NET kurulumunun yazdığı değer; Mono'da ev sahibinin payı olarak test yazar.
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Release", 528040)
    End Sub

    ''' <summary>
    ''' Cleanup runs in order: forms, then the server, the device connection and the connection
    ''' pools. Only after that is the folder deleted, and an IOException there is ignored so a
    ''' locked file does not fail the test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Formlar
            f.Dispose()
        Next
        Sunucu.Durdur()
        Call New BmsSdkDLL.BmsDll4GMP3().disConnect()
        SqlConnection.ClearAllPools()
        Try
            Directory.Delete(Klasor, True)
        Catch ex As IOException
        End Try
    End Sub

    Protected ReadOnly Property Jurnal As String
        Get
            Dim f As String = Path.Combine(Klasor, "okc", "jurnal.txt")
            ' This returns an empty string before the device has written anything, which is why
            ' the No-answer test compares with "".
            Return If(File.Exists(f), File.ReadAllText(f), "")
        End Get
    End Property

    Protected Function Sql(sorgu As String, ParamArray degerler As Object()) As Object
        Using cn As SqlConnection = mdlGenel.conn(True), cmd As New SqlCommand(sorgu, cn)
            For i As Integer = 0 To degerler.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, degerler(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' Satış ve detay satırları (stok, fiyat, miktar, brüt fiyat, KDV); tetikleyici ntbl_okc_kayit'a yazar.
    Protected Sub SatisEkle(id As Integer, hareketTipi As String, net As Decimal, iskonto As Decimal, Optional musteri As Integer = 2, Optional fisTipi As String = "PS", Optional soyadi As String = "VELİ")
        mdlAyar.Tablo_Olustur() ' programın önceki çalışmasında kurulmuş olanlar
        ' @p0 is used twice in the values list, so the id fills two columns.
        Sql("insert into tbAlisVeris values (@p0, 1, @p1, @p2, 'AYSE', @p3, 'ALİ', @p4, @p0, @p5, @p6, 0, @p7)", id, hareketTipi, fisTipi, musteri, soyadi, net, New DateTime(2026, 12, 1), iskonto)
    End Sub

    Protected Sub DetayEkle(id As Integer, stok As Integer, fiyat As Decimal, miktar As Decimal, brut As Decimal, kdv As Integer)
        Sql("insert into tbStokFisiDetayi values (@p0, @p1, 'PF', @p2, @p3, @p4, @p5)", id, stok, fiyat, miktar, brut, kdv)
    End Sub

    Protected Function Tepsi() As FormTray
        Dim f As New FormTray
        Formlar.Add(f)
        f.Show()
        Bekle(Function() f.tcMenu.Enabled AndAlso f.lblDurum.Text.Contains("Döküme Kalan Zaman"))
        Return f
    End Function

    Protected Sub Ekle(f As Form)
        Formlar.Add(f)
    End Sub

    ''' <summary>
    ''' The loop polls every 10 ms and pumps messages with DoEvents so form events and timers run on
    ''' the test thread. If the condition is still false after the given seconds (30 by default), it
    ''' throws TimeoutException.
    ''' </summary>
    Protected Shared Sub Bekle(kosul As Func(Of Boolean), Optional saniye As Integer = 30)
        Dim son As DateTime = Now.AddSeconds(saniye)
        While Not kosul()
            If Now > son Then Throw New TimeoutException("koşul gerçekleşmedi")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Kipli (modal) bir pencere açıldığında islem onun içinde çalışır.
    Protected Shared Sub Acilinca(Of T As Form)(islem As Action(Of T), Optional tipAdi As String = Nothing)
        ' A WinForms Timer still ticks during a modal message loop. It stops at the first matching
        ' visible form, so each call handles exactly one window and runs islem once.
        Dim z As New Timer With {.Interval = 50}
        AddHandler z.Tick, Sub()
                               ' When tipAdi is given, the window must match that runtime type
                               ' name as well as T, so the generic Form parameter can still target
                               ' one specific window type.
                               Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso (tipAdi Is Nothing OrElse x.GetType.Name = tipAdi))
                               If f Is Nothing Then Return
                               z.Stop()
                               islem(f)
                           End Sub
        z.Start()
    End Sub

    ' Bir sonraki mesaj kutusunu verilen düğmeyle kapatır; metni mesajlar listesine ekler.
    Protected Shared Sub MesajYanitla(sonuc As DialogResult, Optional mesajlar As List(Of String) = Nothing)
        Acilinca(Of Form)(Sub(f)
                              ' The text comes from the non-public msgbox_text field through
                              ' reflection. Setting DialogResult closes the modal box.
                              If mesajlar IsNot Nothing Then mesajlar.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                              f.DialogResult = sonuc
                          End Sub, "MessageBoxForm")
    End Sub

    ' Kullanıcı eylemini temsil eden korumalı olay yükselticisini çağırır (OnDropDown, OnKeyDown, ...).
    Protected Shared Sub Olay(nesne As Object, yontem As String, e As EventArgs)
        ' The lookup requires a parameter of exactly e's runtime type, so the EventArgs subtype
        ' passed in must match what the raiser declares.
        nesne.GetType.GetMethod(yontem, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public, Nothing, {e.GetType}, Nothing).Invoke(nesne, {e})
    End Sub
End Class
