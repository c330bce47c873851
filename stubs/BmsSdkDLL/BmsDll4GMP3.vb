' STAND-IN for the fiscal cash register (ÖKC) on its GMP3 coupling and the maker's SDK class that drives it.
' It is not the maker's code: it holds one register's state in a file, computes every answer from what it was
' sent, and writes what the register would print to its journal. Folder: the OKC_KLASOR environment setting,
' else "okc" beside this DLL; journal jurnal.txt, state okc.xml. The register's serial number is BMS00000001.
Imports System.Xml.Serialization
Namespace BmsSdkDLL
    Public Class OkcDurum
        Public SeriNo As String = "BMS00000001"
        Public FisNo As UInteger
        Public ZNo As UInteger
        Public EkuNo As UInteger = 1
        Public UnqSayac As Integer
        Public SiradakiUnq As String = ""
        Public BelgeAcik As Boolean
        Public BelgeKdv As Decimal() = New Decimal(3) {}
        Public Iskonto As Decimal
        Public Odenen As Decimal
        Public Belge As New List(Of String)
        Public SonBelge As New List(Of String)
        Public GunKdv As Decimal() = New Decimal(3) {}
        Public GunFisSayisi As Integer
    End Class

    Public Class BmsDll4GMP3
        Private Shared ReadOnly Oranlar As Integer() = {1, 8, 18, 0}
        ' Departman tablosu: kod ve KDV oranının Oranlar içindeki yeri.
        Private Shared ReadOnly DepKodlari As String() = {"1111", "1112", "1113", "1114"}
        Private Shared ReadOnly DepOrani As Integer() = {1, 2, 0, 3}
        Private Shared ReadOnly Xml As New XmlSerializer(GetType(OkcDurum))
        Private Shared _klasor As String
        Private Shared _d As OkcDurum
        Private Shared _bagli As Boolean
        Private Shared _ekran As String = ""
        Private Shared _kartIstegi As New Dictionary(Of String, Object)

        Private Shared Function Klasor() As String
            Dim k As String = Environment.GetEnvironmentVariable("OKC_KLASOR")
            If String.IsNullOrEmpty(k) Then k = Path.Combine(Path.GetDirectoryName(GetType(BmsDll4GMP3).Assembly.Location), "okc")
            Return k
        End Function

        Private Shared Function Okc() As OkcDurum
            If _d Is Nothing OrElse Klasor() <> _klasor Then
                _klasor = Klasor()
                Directory.CreateDirectory(_klasor)
                Dim f As String = Path.Combine(_klasor, "okc.xml")
                If File.Exists(f) Then
                    Using s = File.OpenRead(f) : _d = Xml.Deserialize(s) : End Using
                Else
                    _d = New OkcDurum
                End If
            End If
            Return _d
        End Function

        Private Shared Sub Kaydet()
            Using s = File.Create(Path.Combine(_klasor, "okc.xml")) : Xml.Serialize(s, _d) : End Using
        End Sub

        Private Shared Sub Yaz(ParamArray satirlar As String())
            Dim d = Okc()
            If d.BelgeAcik Then d.Belge.AddRange(satirlar)
            File.AppendAllLines(Path.Combine(_klasor, "jurnal.txt"), satirlar)
        End Sub

        Private Shared Sub Bagli()
            If Not _bagli Then Throw New Exception("ÖKC bağlantısı yok")
        End Sub

        Private Shared Function Acik() As OkcDurum
            Bagli()
            If Not Okc().BelgeAcik Then Throw New Exception("Açık belge yok")
            Return _d
        End Function

        Private Shared Function Toplam(d As OkcDurum) As Decimal
            Return d.BelgeKdv.Sum() + d.Iskonto
        End Function

#Region "Bağlantı"
        Public Sub setgmp(deger As Boolean)
        End Sub
        Public Sub setgmp_force(deger As Boolean)
        End Sub
        Public Sub connect()
            _bagli = True
        End Sub
        Public Sub disConnect()
            _bagli = False
        End Sub
        Public Function checkConnectGMP3Coupling() As Boolean
            Return _bagli
        End Function
        Public Function checkConnectGMP3CouplingStatus() As Integer
            Return If(_bagli, 0, 1)
        End Function
#End Region

#Region "Belge"
        Private Sub BelgeAc(tur As String)
            Bagli()
            Dim d = Okc()
            If d.BelgeAcik Then Throw New Exception("Açık belge var")
            d.FisNo += 1UI
            Dim unq As String = If(d.SiradakiUnq = "", GenerateNewUnqNum(), d.SiradakiUnq)
            d.SiradakiUnq = ""
            d.BelgeAcik = True
            d.Belge.Clear()
            d.BelgeKdv = New Decimal(3) {}
            d.Iskonto = 0
            d.Odenen = 0
            Yaz("*** " & tur & " ***", "FİŞ NO: " & d.FisNo, "UNQ: " & unq)
            Kaydet()
        End Sub

        Public Function openReceipt(tip As Integer, bilgiFisi As Boolean) As Object
            BelgeAc("FİŞ")
            Return True
        End Function

        Public Function openInvoice(tarih As Date, kimlikNo As String, unvan As String, musteriTuru As Integer, belgeTuru As Integer, amac As Integer) As Object
            If Not kimlikNo Like "##########" AndAlso Not kimlikNo Like "###########" Then Throw New Exception("VKN/TCKN 10 ya da 11 haneli olmalı")
            BelgeAc(Choose(belgeTuru, "FATURA", "E-FATURA", "E-ARŞİV FATURA"))
            Yaz("TARİH: " & tarih.ToString("dd.MM.yyyy"), "VKN/TCKN: " & kimlikNo, "ÜNVAN: " & unvan)
            Kaydet()
            Return True
        End Function

        Private Sub Satis(ad As String, dep As Integer, birim As String, fiyat As Decimal, miktar As Decimal)
            Dim d = Acik()
            If dep < 0 Then Throw New Exception("Departman tanımlı değil")
            Dim tutar As Decimal = Math.Round(fiyat * miktar, 2)
            d.BelgeKdv(DepOrani(dep)) += tutar
            Yaz(ad, miktar & " " & birim & " x " & fiyat, "%" & Oranlar(DepOrani(dep)) & " *" & tutar)
            Kaydet()
        End Sub

        Public Sub SellItem(ad As String, depKodu As String, birim As String, fiyat As Decimal, miktar As Decimal)
            Satis(ad, Array.IndexOf(DepKodlari, Trim(depKodu)), birim, fiyat, miktar)
        End Sub

        Public Sub SellDep(depKodu As Integer, ad As String, fiyat As Decimal, birimKodu As Integer, miktar As Decimal)
            Satis(ad, Array.IndexOf(DepKodlari, CStr(depKodu)), "AD", fiyat, miktar)
        End Sub

        Public Sub DiscountAddition(tip As Integer, metin As String, tutar As Decimal, secenek1 As Boolean, secenek2 As Boolean)
            Dim d = Acik()
            d.Iskonto += tutar
            Yaz(metin & " *" & tutar)
            Kaydet()
        End Sub

        Public Function TSubtotal(yazdir As Boolean, secenek As Boolean, tip As Integer, secenek2 As Boolean) As Decimal
            Bagli()
            Dim d = Okc()
            If Not d.BelgeAcik Then Return 0
            If yazdir Then Yaz("ARA TOPLAM *" & Toplam(d))
            Return Toplam(d) - d.Odenen
        End Function

        Private Sub Ode(metin As String, tutar As Decimal)
            Dim d = Acik()
            d.Odenen += tutar
            Yaz(metin & " *" & tutar)
            If d.Odenen >= Toplam(d) Then closeReceipt() Else Kaydet()
        End Sub

        Public Sub payInCash(tutar As Decimal)
            Ode("NAKİT", tutar)
        End Sub

        Public Sub payInOther(tip As Integer, tutar As Decimal)
            Ode("DİĞER ÖDEME (" & tip & ")", tutar)
        End Sub

        Public Sub payWithBankCard(tutar As Decimal)
            Ode("KREDİ KARTI", tutar)
        End Sub

        Public Sub PrintText(metin As String, stil As Integer)
            Acik()
            Yaz(metin)
            Kaydet()
        End Sub

        ' İndirim KDV gruplarına tutarları oranında dağıtılır.
        Public Sub closeReceipt()
            Dim d = Acik()
            Dim brut As Decimal = d.BelgeKdv.Sum(), toplamTutar As Decimal = Toplam(d)
            Yaz("TOPLAM *" & toplamTutar)
            For i As Integer = 0 To 3
                If d.BelgeKdv(i) = 0 Then Continue For
                Dim tutar As Decimal = Math.Round(d.BelgeKdv(i) * toplamTutar / brut, 2)
                Yaz("KDV %" & Oranlar(i) & " *" & tutar & " KDV *" & Math.Round(tutar * Oranlar(i) / (100 + Oranlar(i)), 2))
                d.GunKdv(i) += tutar
            Next
            If d.Odenen > toplamTutar Then Yaz("PARA ÜSTÜ *" & (d.Odenen - toplamTutar))
            Yaz("Z NO: " & (d.ZNo + 1UI) & " EKU NO: " & d.EkuNo, "MALİ DEĞERİ HAİZDİR")
            d.GunFisSayisi += 1
            d.SonBelge = New List(Of String)(d.Belge)
            d.BelgeAcik = False
            Kaydet()
        End Sub

        Public Sub cancelFR()
            Dim d = Acik()
            Yaz("*** BELGE İPTAL ***")
            d.BelgeAcik = False
            Kaydet()
        End Sub
#End Region

        Public Function getStatus() As List(Of String)
            Bagli()
            If Okc().BelgeAcik Then Return New List(Of String) From {"[OpenFiscalReceipt][Mali Fis Açik]"}
            Return New List(Of String) From {"[Idle][Hazır]"}
        End Function

        Public Function GenerateNewUnqNum() As String
            Bagli()
            Dim d = Okc()
            d.UnqSayac += 1
            Kaydet()
            Return d.SeriNo & d.UnqSayac.ToString("D8")
        End Function

        Public Sub setUnqNum(unq As String)
            Bagli()
            Okc().SiradakiUnq = unq
            Kaydet()
        End Sub

        Public Sub getFiscalInformation(ByRef fisNo As UInteger, ByRef zNo As UInteger, ByRef ekuNo As UInteger, ByRef lisans As String)
            Bagli()
            Dim d = Okc()
            fisNo = d.FisNo
            zNo = d.ZNo
            ekuNo = d.EkuNo
            lisans = ""
        End Sub

        Public Function getFactoryNumber() As String
            Bagli()
            Return Okc().SeriNo
        End Function

        ' "b": KDV oranları; "SR;I;n;": n. departman (kod; oranın "b" listesindeki sırası; ad).
        Public Function SendCommandGetString(komut As String) As String
            Bagli()
            If komut = "b" Then Return String.Join(";", Oranlar.Select(Function(o) "%" & o))
            Dim p As String() = komut.Split(";"c)
            If p.Length > 2 AndAlso p(0) = "SR" AndAlso p(1) = "I" Then
                Dim n As Integer = Val(p(2))
                If n >= 1 AndAlso n <= DepKodlari.Length Then Return "SR;I;" & DepKodlari(n - 1) & ";" & (DepOrani(n - 1) + 1) & ";DEPARTMAN " & n
                Return "SR;I;;;"
            End If
            Return ""
        End Function

#Region "Raporlar"
        Private Sub Rapor(baslik As String)
            Bagli()
            Dim d = Okc()
            If d.BelgeAcik Then Throw New Exception("Açık belge var")
            Yaz("*** " & baslik & " ***", "Z NO: " & (d.ZNo + 1UI))
            For i As Integer = 0 To 3
                Yaz("KDV %" & Oranlar(i) & " *" & d.GunKdv(i))
            Next
            Yaz("FİŞ SAYISI: " & d.GunFisSayisi, "GENEL TOPLAM *" & d.GunKdv.Sum())
        End Sub

        Public Sub XReport()
            Rapor("X RAPORU")
        End Sub

        Public Sub ZReport()
            Rapor("Z RAPORU")
            Dim d = Okc()
            d.ZNo += 1UI
            d.GunKdv = New Decimal(3) {}
            d.GunFisSayisi = 0
            Yaz("GÜN SONU ALINDI")
            Kaydet()
        End Sub

        Public Sub PrintDuplicate()
            Bagli()
            If Okc().SonBelge.Count = 0 Then Throw New Exception("Belge yok")
            Yaz("** KOPYA **")
            Yaz(Okc().SonBelge.ToArray)
            Yaz("** KOPYA **")
        End Sub

        Public Sub goToBankMenu()
            Bagli()
            Yaz("*** BANKA MENÜSÜ ***")
        End Sub

        Public Sub LCD_CLEAR()
            _ekran = ""
        End Sub

        Public Sub LCD_WRITE(metin As String)
            _ekran = metin
        End Sub
#End Region

#Region "Kredi kartı isteği"
        Public Sub new_CreditCardRequest()
            _kartIstegi.Clear()
        End Sub
        Public Sub set_CreditCardRequest_cardProcessType(deger As Integer)
            _kartIstegi("cardProcessType") = deger
        End Sub
        Public Sub set_CreditCardRequest_amount(deger As Single)
            _kartIstegi("amount") = deger
        End Sub
        Public Sub set_CreditCardRequest_datetime(deger As Date)
            _kartIstegi("datetime") = deger
        End Sub
        Public Sub set_CreditCardRequest_eku_no(deger As Integer)
            _kartIstegi("eku_no") = deger
        End Sub
        Public Sub set_CreditCardRequest_flag_first_req(deger As Integer)
            _kartIstegi("flag_first_req") = deger
        End Sub
        Public Sub set_CreditCardRequest_flag_invoice(deger As Integer)
            _kartIstegi("flag_invoice") = deger
        End Sub
        Public Sub set_CreditCardRequest_invoice_no(deger As Integer)
            _kartIstegi("invoice_no") = deger
        End Sub
        Public Sub set_CreditCardRequest_receipt_no(deger As Integer)
            _kartIstegi("receipt_no") = deger
        End Sub
        Public Sub set_CreditCardRequest_z_no(deger As Integer)
            _kartIstegi("z_no") = deger
        End Sub
        Public Sub set_CreditCardRequest_Installment(deger As Integer)
            _kartIstegi("Installment") = deger
        End Sub
        Public Sub set_CreditCardRequest_LEN(deger As Integer)
            _kartIstegi("LEN") = deger
        End Sub
        Public Sub set_CreditCardRequest_discountAmount(deger As Single)
            _kartIstegi("discountAmount") = deger
        End Sub
        Public Sub set_CreditCardRequest_OnlyCreditCard(deger As Boolean)
            _kartIstegi("OnlyCreditCard") = deger
        End Sub

        ' Banka yok: istenen tutar açık belgeye kredi kartı ödemesi olarak yazılır.
        Public Sub processCreditCard()
            Dim tutar As Decimal = CDec(If(_kartIstegi.ContainsKey("amount"), _kartIstegi("amount"), 0))
            payWithBankCard(tutar)
            _CreditCardResponse_response_code = 0
            _CreditCardResponse_txn_no = CStr(Okc().FisNo)
        End Sub

        Public ReadOnly Property CreditCardResponse_batch_no As Integer = 1
        Public ReadOnly Property CreditCardResponse_is_receipt As Boolean = True
        Public ReadOnly Property CreditCardResponse_receipt_data As String = ""
        Public ReadOnly Property CreditCardResponse_response_code As Integer = -1
        Public ReadOnly Property CreditCardResponse_txn_no As String = ""
        Public ReadOnly Property CreditCardResponse_Pan As String = ""
        Public ReadOnly Property CreditCardResponse_BankID As String = ""
        Public ReadOnly Property CreditCardResponse_DiscountApplied As Boolean = False
        Public ReadOnly Property CreditCardResponse_IsOnline As Boolean = False
        Public ReadOnly Property CreditCardResponse_SwipeMode As Integer = 0
        Public ReadOnly Property CreditCardResponse_BankRefNo As String = ""
        Public ReadOnly Property CreditCardResponse_Instalment As Integer = 1
        Public ReadOnly Property CreditCardResponse_SequenceNumber As Integer = 0
        Public ReadOnly Property CreditCardResponse_ERROR As String = ""
#End Region
    End Class
End Namespace
