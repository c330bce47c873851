Imports System.Globalization
Imports System.IO
Imports Microsoft.Win32
Module mdlAyar
    ' Ayar dosyası programın yanında durur: her satır Ad=Değer.
    Public AyarDosyasi As String = Path.Combine(Application.StartupPath, "quasaFen.ini")
    ''' <summary>
    ''' ConfigOku and ConfigOlustur walk the public fields of these three classes, and each field's
    ''' name is its key in the file. A field added to any of them therefore becomes a setting with
    ''' no other change, and two classes with a same-named field would share one line.
    ''' </summary>
    Private ReadOnly AyarSiniflari As Type() = {GetType(ErpAyar), GetType(GenAyar), GetType(FisUrunBilg)}
    Private Const RunAnahtari As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    Private Function AyarlariOku() As Dictionary(Of String, String)
        ' Keys compare without regard to case, so "sunucu=" fills Sunucu; a missing file gives an
        ' empty dictionary, and ConfigOku then leaves every field as it was.
        Dim ayarlar As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If File.Exists(AyarDosyasi) Then
            For Each satir As String In File.ReadAllLines(AyarDosyasi)
                Dim i As Integer = satir.IndexOf("="c)
                ' Only the key is trimmed; the value keeps its spaces, so "Sunucu = .\SQL" stores
                ' " .\SQL". Lines with no = or starting with = are skipped, and a repeated key
                ' keeps its last value.
                If i > 0 Then ayarlar(satir.Substring(0, i).Trim) = satir.Substring(i + 1)
            Next
        End If
        Return ayarlar
    End Function

    Public Sub ConfigOku()
        Dim ayarlar = AyarlariOku()
        For Each t As Type In AyarSiniflari
            For Each alan In t.GetFields()
                ' Conversion uses the invariant culture, so FisLimit=12.5 reads as 12.5 even where
                ' the decimal separator is a comma. A value that cannot convert, such as
                ' WindowsBaslangic=abc, throws out of ConfigOku with the fields before it already
                ' set.
                If ayarlar.ContainsKey(alan.Name) Then alan.SetValue(Nothing, Convert.ChangeType(ayarlar(alan.Name), alan.FieldType, CultureInfo.InvariantCulture))
            Next
        Next
    End Sub

    ' Dosyadaki başka satırlar (GuncellemeKaynagi gibi) korunur.
    Public Sub ConfigOlustur()
        Dim ayarlar = AyarlariOku()
        For Each t As Type In AyarSiniflari
            For Each alan In t.GetFields()
                ' Writing with the invariant culture gives True/False and a dot for decimals, so
                ' ConfigOku reads the values back unchanged.
                ayarlar(alan.Name) = Convert.ToString(alan.GetValue(Nothing), CultureInfo.InvariantCulture)
            Next
        Next
        ' The file is rewritten whole from the dictionary, so lines without = and repeated keys do
        ' not survive.
        File.WriteAllLines(AyarDosyasi, ayarlar.Select(Function(a) a.Key & "=" & a.Value).ToArray)
    End Sub

    Public Sub addcurrentkey(ad As String, yol As String)
        ' CreateSubKey opens the per-user Run key writable, creating it if absent; a value there
        ' makes Windows start that path at this user's logon, and a same-named value is
        ' overwritten.
        Using anahtar As RegistryKey = Registry.CurrentUser.CreateSubKey(RunAnahtari)
            anahtar.SetValue(ad, yol)
        End Using
    End Sub

    Public Sub removecurrentkey(ad As String)
        Using anahtar As RegistryKey = Registry.CurrentUser.CreateSubKey(RunAnahtari)
            ' With False, no exception is raised when the value is absent, so removing twice is
            ' harmless.
            anahtar.DeleteValue(ad, False)
        End Using
    End Sub

    Public Function HataSys(ex As Exception) As String
        ' Only the message is kept; the stack trace and inner exception are dropped.
        Return "Hata : " & ex.Message
    End Function

    ' .NET Framework 4.5 ve üstü: Release değeri 378389 veya büyük.
    Public Function GetVersionFromRegistry() As Boolean
        Using anahtar As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full")
            ' A missing key or Release value counts as older than 4.5 instead of throwing.
            If anahtar Is Nothing OrElse anahtar.GetValue("Release") Is Nothing Then Return False
            Return CInt(anahtar.GetValue("Release")) >= 378389
        End Using
    End Function

    ' Güncelleme kaynağı (klasör ya da http adresi) ayar dosyasındaki GuncellemeKaynagi satırıdır; boşsa denetim yok.
    Private Function GuncellemeKaynagi() As String
        Dim ayarlar = AyarlariOku()
        If ayarlar.ContainsKey("GuncellemeKaynagi") Then Return Trim(ayarlar("GuncellemeKaynagi"))
        Return ""
    End Function

    Private Function KaynaktanOku(kaynak As String, dosya As String, hedef As String) As String
        If kaynak.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
            Using wc As New Net.WebClient
                ' With an empty hedef the text is returned; otherwise the file is saved to hedef
                ' and "" is returned. Trailing slashes are trimmed first, so a source given with
                ' or without a final / yields the same address.
                If hedef = "" Then Return wc.DownloadString(kaynak.TrimEnd("/"c) & "/" & dosya)
                wc.DownloadFile(kaynak.TrimEnd("/"c) & "/" & dosya, hedef)
            End Using
        Else
            If hedef = "" Then Return File.ReadAllText(Path.Combine(kaynak, dosya))
            ' True lets an existing target be overwritten; read, download and copy errors are not
            ' caught here.
            File.Copy(Path.Combine(kaynak, dosya), hedef, True)
        End If
        Return ""
    End Function

    Public Function Version_Kontrol() As Boolean
        Dim kaynak As String = GuncellemeKaynagi()
        If kaynak = "" Then Return False
        Try
            Return New Version(Trim(KaynaktanOku(kaynak, "surum.txt", ""))) > New Version(Application.ProductVersion)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub Dosya_indir(dosya As String)
        ' The file lands beside the program under its own name, replacing any existing one; unlike
        ' Version_Kontrol, errors here reach the caller.
        KaynaktanOku(GuncellemeKaynagi(), dosya, Path.Combine(Application.StartupPath, dosya))
    End Sub

    ' Programın kendi tabloları ve satışları ntbl_okc_kayit'a yazan tetikleyici, yoksa oluşturulur.
    Public Sub Tablo_Olustur()
        ' Each create runs only when sysobjects has no object of that name, so this can run on
        ' every start. GDRow also gives Nothing for a failed lookup; the create is then tried
        ' anyway, and its failure shows only as Sorgu returning False.
        If IsNothing(GDRow("select name from sysobjects where name='ntbl_okc_kayit'", conn(False))) Then
            Sorgu("create table ntbl_okc_kayit (AlisVerisID int, uniq_num varchar(50), Durum int, KasaKodu varchar(20), SeriNo varchar(20), ZRepNo varchar(10), FisNo varchar(10), Tamamlandi int, EkuNo varchar(10))", conn(False))
        End If
        If IsNothing(GDRow("select name from sysobjects where name='ntbl_okc_KKOdeme'", conn(False))) Then
            Sorgu("create table ntbl_okc_KKOdeme (nAlisVerisID int, nOdemeID int, Batch_No varchar(20), isReceipt int, Receipt_Data varchar(4000), txn_No varchar(20), Bank_ID varchar(20), BankRef_No varchar(50), Pan varchar(30), Discount_Applied int, Swipe_Mode varchar(10), Sequence_Number varchar(20), Instalment varchar(10), isOnline int, Bank_Error varchar(200))", conn(False))
        End If
        If IsNothing(GDRow("select name from sysobjects where name='trg_okc_kayit'", conn(False))) Then
            ' Working from the inserted set, an insert of several tbAlisVeris rows adds one
            ' ntbl_okc_kayit row for each, with uniq_num empty and Durum and Tamamlandi 0.
            Sorgu("create trigger trg_okc_kayit on tbAlisVeris after insert as insert into ntbl_okc_kayit (AlisVerisID, uniq_num, Durum, Tamamlandi) select inserted.nAlisVerisID, '', 0, 0 from inserted", conn(False))
        End If
    End Sub

    ' Bağlanan ÖKC, genel ayarlardaki ÖKC Seri Nu ile aynı olmalıdır.
    Public Function OKCKayitKontrol(SeriNo As String) As Boolean
        ' Both sides are trimmed and upper-cased, so " bms01 " matches BMS01; an empty serial is
        ' refused even when the setting is empty too. The function only warns and returns False
        ' and does not end the program itself.
        If Trim(SeriNo) <> "" AndAlso UCase(Trim(SeriNo)) = UCase(Trim(GenAyar.OKCSeriNo)) Then Return True
        MsgBox("Bağlanan ÖKC (" & SeriNo & ") bu program için kayıtlı değil. Program sonlandırılacaktır.")
        Return False
    End Function
End Module
