' STAND-IN for Microsoft SQL Server, which these machines lack. It speaks enough TDS 7.4 on loopback for
' System.Data.SqlClient (prelogin without encryption, login, SQL batches, sp_executesql) and hands the SQL
' to SQLite: one file <name>.db per database in one folder, the login's database as main and the others
' attached under their names. Only the T-SQL the program sends that SQLite reads otherwise is rewritten.
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class SqlSunucu
    Public Kullanici As String = "sa"
    Public Parola As String = "Sa123456"
    Public ReadOnly Klasor As String
    Private dinleyici As TcpListener

    Public Sub New(klasor As String)
        Me.Klasor = Path.GetFullPath(klasor)
    End Sub

    ' Eksik veritabanlarını betiklerinden (ad.sql) oluşturur.
    Public Shared Sub Hazirla(klasor As String, betikKlasoru As String)
        Directory.CreateDirectory(klasor)
        For Each betik As String In Directory.GetFiles(betikKlasoru, "*.sql")
            Dim dosya As String = Path.Combine(klasor, Path.GetFileNameWithoutExtension(betik) & ".db")
            If File.Exists(dosya) Then Continue For
            Using cn As New SqliteConnection("Data Source=" & dosya & ";Version=3")
                cn.Open()
                Using cmd As New SqliteCommand(File.ReadAllText(betik), cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Next
    End Sub

    Public Sub Baslat(port As Integer)
        dinleyici = New TcpListener(IPAddress.Loopback, port)
        dinleyici.Start()
        Dim t As New Threading.Thread(AddressOf Dinle) With {.IsBackground = True}
        t.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(dinleyici.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Durdur()
        dinleyici.Stop()
    End Sub

    Private Sub Dinle()
        Try
            Do
                Dim o As New Oturum(Me, dinleyici.AcceptTcpClient())
                Dim t As New Threading.Thread(AddressOf o.Calis) With {.IsBackground = True}
                t.Start()
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Public Function Veritabanlari() As String()
        Return Directory.GetFiles(Klasor, "*.db").Select(Function(f) Path.GetFileNameWithoutExtension(f)).OrderBy(Function(f) f).ToArray
    End Function

    ' T-SQL'in SQLite'ın başka okuduğu parçaları; metin sabitlerine dokunulmaz.
    Public Shared Function Cevir(sql As String) As String
        Dim parcalar As String() = Regex.Split(sql, "('(?:[^']|'')*')")
        Dim tetikleyici As Boolean = Regex.IsMatch(sql, "^\s*create\s+trigger\s", RegexOptions.IgnoreCase)
        Dim limit As String = ""
        For i As Integer = 0 To parcalar.Length - 1 Step 2
            Dim p As String = parcalar(i)
            p = Regex.Replace(p, "with\s*\(\s*nolock\s*\)", " ", RegexOptions.IgnoreCase)
            p = Regex.Replace(p, "(\w+)\.\.(\w+)", "$1.$2")
            Dim m As Match = Regex.Match(p, "\btop\s+(\d+)\b", RegexOptions.IgnoreCase)
            If m.Success Then
                limit = " limit " & m.Groups(1).Value
                p = p.Remove(m.Index, m.Length)
            End If
            ' + yanında metin sabiti varsa metin birleştirmesidir.
            If i > 0 Then p = Regex.Replace(p, "^\s*\+", " ||")
            If i < parcalar.Length - 1 Then p = Regex.Replace(p, "\+\s*$", "|| ")
            If tetikleyici Then
                p = Regex.Replace(p, "^\s*create\s+trigger\s+(\w+)\s+on\s+(\w+)\s+after\s+insert\s+as\s", "create trigger $1 after insert on $2 for each row begin ", RegexOptions.IgnoreCase)
                p = Regex.Replace(p, "\bfrom\s+inserted\b", "", RegexOptions.IgnoreCase)
                p = Regex.Replace(p, "\binserted\.", "NEW.", RegexOptions.IgnoreCase)
            End If
            parcalar(i) = p
        Next
        sql = String.Join("", parcalar).TrimEnd().TrimEnd(";"c)
        If tetikleyici Then sql &= "; end"
        Return sql & limit
    End Function

    ' Bir istemci bağlantısı: TDS paketlerini okur, cevapları yazar.
    Private Class Oturum
        Private ReadOnly sunucu As SqlSunucu
        Private ReadOnly istemci As TcpClient
        Private ReadOnly ag As NetworkStream
        Private db As SqliteConnection
        Private paketNo As Byte

        Public Sub New(sunucu As SqlSunucu, istemci As TcpClient)
            Me.sunucu = sunucu
            Me.istemci = istemci
            ag = istemci.GetStream()
        End Sub

        Public Sub Calis()
            Try
                Do
                    Dim tip As Byte
                    Dim veri As Byte() = PaketOku(tip)
                    If veri Is Nothing Then Exit Do
                    Select Case tip
                        Case &H12 ' PRELOGIN: sürüm 11.0, şifreleme yok
                            Gonder(New Byte() {0, 0, 16, 0, 6, 1, 0, 22, 0, 1, 2, 0, 23, 0, 1, &HFF, 11, 0, 11, &HB8, 0, 0, 2, 0})
                        Case &H10
                            If Not Giris(veri) Then Exit Do
                        Case &H1
                            Calistir(Encoding.Unicode.GetString(veri, U32(veri, 0), veri.Length - U32(veri, 0)), Nothing)
                        Case &H3
                            Rpc(veri)
                        Case &H6 ' iptal isteği
                            Dim w As New Yazici : w.Done(&H20, 0) : Gonder(w.ToArray)
                        Case Else
                            Exit Do
                    End Select
                Loop
            Catch ex As IOException
            Catch ex As SocketException
            Finally
                If db IsNot Nothing Then db.Dispose()
                istemci.Close()
            End Try
        End Sub

        Private Function Oku(n As Integer) As Byte()
            Dim b(n - 1) As Byte, i As Integer = 0
            While i < n
                Dim k As Integer = ag.Read(b, i, n - i)
                If k <= 0 Then Return Nothing
                i += k
            End While
            Return b
        End Function

        Private Function PaketOku(ByRef tip As Byte) As Byte()
            Dim ms As New MemoryStream
            Do
                Dim h As Byte() = Oku(8)
                If h Is Nothing Then Return Nothing
                tip = h(0)
                Dim govde As Byte() = Oku(h(2) * 256 + h(3) - 8)
                If govde Is Nothing Then Return Nothing
                ms.Write(govde, 0, govde.Length)
                If (h(1) And 1) = 1 Then Return ms.ToArray
            Loop
        End Function

        Private Sub Gonder(veri As Byte())
            Dim i As Integer = 0
            Do
                Dim n As Integer = Math.Min(4088, veri.Length - i)
                Dim son As Boolean = i + n >= veri.Length
                paketNo = CByte((paketNo + 1) Mod 256)
                Dim h As Byte() = {4, CByte(If(son, 1, 0)), CByte((n + 8) \ 256), CByte((n + 8) Mod 256), 0, 0, paketNo, 0}
                ag.Write(h, 0, 8)
                ag.Write(veri, i, n)
                i += n
                If son Then Exit Do
            Loop
        End Sub

        Private Shared Function U16(b As Byte(), o As Integer) As Integer
            Return b(o) Or (CInt(b(o + 1)) << 8)
        End Function

        Private Shared Function U32(b As Byte(), o As Integer) As Integer
            Return BitConverter.ToInt32(b, o)
        End Function

        ' LOGIN7: kullanıcı, parola ve veritabanı; parolanın baytları protokolün karıştırmasından çözülür.
        Private Function Giris(v As Byte()) As Boolean
            Dim kullanici As String = Encoding.Unicode.GetString(v, U16(v, 40), U16(v, 42) * 2)
            Dim p(U16(v, 46) * 2 - 1) As Byte
            For i As Integer = 0 To p.Length - 1
                Dim x As Integer = v(U16(v, 44) + i) Xor &HA5
                p(i) = CByte(((x And &HF) << 4) Or (x >> 4))
            Next
            Dim vt As String = Encoding.Unicode.GetString(v, U16(v, 68), U16(v, 70) * 2)
            If vt = "" Then vt = "master"
            Dim w As New Yazici
            If kullanici <> sunucu.Kullanici OrElse Encoding.Unicode.GetString(p) <> sunucu.Parola Then
                w.Hata(18456, "Login failed for user '" & kullanici & "'.", 14)
                w.Done(2, 0)
                Gonder(w.ToArray)
                Return False
            End If
            Dim dosya As String = Path.Combine(sunucu.Klasor, vt & ".db")
            If Not File.Exists(dosya) AndAlso vt.ToLowerInvariant <> "master" Then
                w.Hata(4060, "Cannot open database """ & vt & """ requested by the login. The login failed.", 11)
                w.Done(2, 0)
                Gonder(w.ToArray)
                Return False
            End If
            ' A master with no .db file becomes a private in-memory SQLite database for this one
            ' connection, so whatever is created there is lost on disconnect. SQL Server's master,
            ' by contrast, is a persistent database shared by all sessions.
            db = New SqliteConnection("Data Source=" & If(File.Exists(dosya), dosya, ":memory:") & ";Version=3;Default Timeout=10")
            db.Open()
            For Each ad As String In sunucu.Veritabanlari()
                If String.Equals(ad, vt, StringComparison.OrdinalIgnoreCase) Then Continue For
                Using cmd As New SqliteCommand("attach database @f as [" & ad & "]", db)
                    cmd.Parameters.AddWithValue("@f", Path.Combine(sunucu.Klasor, ad & ".db"))
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' This sysobjects is a temporary view with only name and xtype. It lists only the
            ' login database, not attached ones, and marks everything but tables, views and
            ' triggers X, whereas SQL Server's sysobjects has many more columns.
            Using cmd As New SqliteCommand("create temp view sysobjects as select name, case type when 'table' then 'U' when 'view' then 'V' when 'trigger' then 'TR' else 'X' end as xtype from main.sqlite_master", db)
                cmd.ExecuteNonQuery()
            End Using
            w.EnvChange(1, Yazici.BVarchar(vt), Yazici.BVarchar("master"))
            w.EnvChange(7, New Byte() {5}.Concat(Yazici.Harmanlama).ToArray, New Byte() {0})
            Dim ack As New Yazici
            ack.Bayt(1) : ack.Baytlar(&H74, 0, 0, 4) : ack.Baytlar(Yazici.BVarchar("SqlSunucu")) : ack.Baytlar(11, 0, 11, &HB8)
            w.Token(&HAD, ack.ToArray)
            w.Done(0, 0)
            Gonder(w.ToArray)
            Return True
        End Function

        ' RPC: yalnızca sp_executesql (ilk parametre SQL, ikincisi tanımlar, kalanlar değerler).
        Private Sub Rpc(v As Byte())
            Dim o As Integer = U32(v, 0)
            Dim adUzunluk As Integer = U16(v, o) : o += 2
            Dim ad As String = "sp_executesql"
            If adUzunluk = &HFFFF Then
                If U16(v, o) <> 10 Then ad = "proc " & U16(v, o)
                o += 2
            Else
                ad = Encoding.Unicode.GetString(v, o, adUzunluk * 2) : o += adUzunluk * 2
            End If
            o += 2
            Dim parametreler As New List(Of KeyValuePair(Of String, Object))
            While o < v.Length
                Dim n As Integer = v(o)
                Dim pad As String = Encoding.Unicode.GetString(v, o + 1, n * 2)
                o += 2 + n * 2
                parametreler.Add(New KeyValuePair(Of String, Object)(pad, DegerOku(v, o)))
            End While
            ' Only sp_executesql is carried out; any other procedure gets error 2812 as if it did
            ' not exist, where SQL Server would run it.
            If Not ad.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse parametreler.Count = 0 Then
                Dim w As New Yazici : w.Hata(2812, "Could not find stored procedure '" & ad & "'.", 16) : w.Done(2, 0) : Gonder(w.ToArray)
                Return
            End If
            Calistir(CStr(parametreler(0).Value), parametreler.Skip(2).ToList)
        End Sub

        ' Bir RPC parametresinin TYPE_INFO'su ve değeri.
        Private Shared Function DegerOku(v As Byte(), ByRef o As Integer) As Object
            Dim tip As Byte = v(o) : o += 1
            Select Case tip
                Case &HE7, &HA7, &HEF, &HAF ' nvarchar, varchar, nchar, char
                    Dim enCok As Integer = U16(v, o) : o += 7
                    Dim b As Byte()
                    If enCok = &HFFFF Then
                        If BitConverter.ToInt64(v, o) = -1 Then o += 8 : Return DBNull.Value
                        o += 8
                        Dim ms As New MemoryStream
                        Do
                            Dim n As Integer = U32(v, o) : o += 4
                            If n = 0 Then Exit Do
                            ms.Write(v, o, n) : o += n
                        Loop
                        b = ms.ToArray
                    Else
                        Dim n As Integer = U16(v, o) : o += 2
                        If n = &HFFFF Then Return DBNull.Value
                        b = v.Skip(o).Take(n).ToArray : o += n
                    End If
                    Return If(tip = &HE7 OrElse tip = &HEF, Encoding.Unicode.GetString(b), Encoding.Default.GetString(b))
                Case &H63, &H23 ' ntext, text
                    o += 9
                    Dim n As Integer = U32(v, o) : o += 4
                    If n = -1 Then Return DBNull.Value
                    o += n
                    Return If(tip = &H63, Encoding.Unicode.GetString(v, o - n, n), Encoding.Default.GetString(v, o - n, n))
                Case &H6A, &H6C ' decimal, numeric
                    Dim olcek As Integer = v(o + 2) : o += 3
                    Dim n As Integer = v(o) : o += 1
                    If n = 0 Then Return DBNull.Value
                    Dim b(15) As Byte
                    Array.Copy(v, o + 1, b, 0, n - 1)
                    Dim d As New Decimal(BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 4), BitConverter.ToInt32(b, 8), v(o) = 0, CByte(olcek))
                    o += n
                    ' Decimal and numeric parameters reach SQLite as Double, so values past about
                    ' 15 significant digits lose precision, unlike SQL Server's exact decimal.
                    Return CDbl(d)
                Case &H2A ' datetime2
                    Dim olcek As Integer = v(o) : o += 1
                    Dim n As Integer = v(o) : o += 1
                    If n = 0 Then Return DBNull.Value
                    Dim b(7) As Byte
                    Array.Copy(v, o, b, 0, n - 3)
                    Dim zaman As Long = BitConverter.ToInt64(b, 0)
                    Dim gun As Integer = v(o + n - 3) Or (CInt(v(o + n - 2)) << 8) Or (CInt(v(o + n - 1)) << 16)
                    o += n
                    Return Tarih(New DateTime(1, 1, 1).AddDays(gun).AddTicks(zaman * CLng(10 ^ (7 - olcek))))
                Case &H26, &H68, &H6D, &H6E, &H6F ' intn, bitn, floatn, moneyn, datetimen
                    o += 1
                    Dim n As Integer = v(o) : o += 1
                    If n = 0 Then Return DBNull.Value
                    o += n
                    Select Case tip
                        Case &H26 : Return If(n = 1, CLng(v(o - 1)), If(n = 2, CLng(BitConverter.ToInt16(v, o - 2)), If(n = 4, CLng(BitConverter.ToInt32(v, o - 4)), BitConverter.ToInt64(v, o - 8))))
                        Case &H68 : Return CLng(v(o - 1))
                        Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(v, o - 4)), BitConverter.ToDouble(v, o - 8))
                        Case &H6E : Return If(n = 4, BitConverter.ToInt32(v, o - 4), (CLng(BitConverter.ToInt32(v, o - 8)) << 32) Or BitConverter.ToUInt32(v, o - 4)) / 10000.0
                        Case Else
                            If n = 4 Then Return Tarih(New DateTime(1900, 1, 1).AddDays(U16(v, o - 4)).AddMinutes(U16(v, o - 2)))
                            Return Tarih(New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(v, o - 8)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(v, o - 4) / 0.3)))
                    End Select
            End Select
            Throw New NotSupportedException("TDS type " & tip)
        End Function

        Private Shared Function Tarih(t As DateTime) As String
            Return t.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        End Function

        Private Sub Calistir(sql As String, parametreler As List(Of KeyValuePair(Of String, Object)))
            Dim w As New Yazici
            Try
                ' Only a bare exec sp_helpdb is answered, with a single name column. SQL Server's
                ' sp_helpdb also returns size, owner, id, creation date, status and compatibility
                ' level, and it accepts a database name.
                If Regex.IsMatch(sql, "^\s*exec\s+sp_helpdb\s*;?\s*$", RegexOptions.IgnoreCase) Then
                    Dim adlar As String() = sunucu.Veritabanlari()
                    w.Sonuc({"name"}, {Yazici.TipMetin}, adlar.Select(Function(a) New Object() {a}).ToList)
                    w.Done(&H10, adlar.Length)
                Else
                    Using cmd As New SqliteCommand(Cevir(sql), db)
                        If parametreler IsNot Nothing Then
                            For Each p In parametreler
                                cmd.Parameters.AddWithValue(p.Key, p.Value)
                            Next
                        End If
                        Using r As SqliteDataReader = cmd.ExecuteReader()
                            Dim sonuclar As Integer = 0, satir As Integer = 0
                            Do
                                If r.FieldCount > 0 Then
                                    If sonuclar > 0 Then w.Done(&H11, satir)
                                    satir = SonucYaz(w, r)
                                    sonuclar += 1
                                End If
                            Loop While r.NextResult()
                            w.Done(&H10, If(sonuclar > 0, satir, Math.Max(r.RecordsAffected, 0)))
                        End Using
                    End Using
                End If
            Catch ex As Exception
                w = New Yazici
                ' Every failure is sent as error 50000, class 16, with the exception's message, so
                ' code checking SQL Server's specific error numbers will not see them.
                w.Hata(50000, ex.Message, 16)
                w.Done(2, 0)
            End Try
            Gonder(w.ToArray)
        End Sub

        ' Sütun tipi SQLite'ta bildirilen tipten, yoksa ilk dolu değerden çıkar.
        Private Shared Function SonucYaz(w As Yazici, r As SqliteDataReader) As Integer
            Dim n As Integer = r.FieldCount
            Dim satirlar As New List(Of Object())
            While r.Read()
                Dim a(n - 1) As Object
                For i As Integer = 0 To n - 1
                    a(i) = If(r.IsDBNull(i), DBNull.Value, r.GetValue(i))
                Next
                satirlar.Add(a)
            End While
            Dim adlar(n - 1) As String, tipler(n - 1) As Byte
            For i As Integer = 0 To n - 1
                adlar(i) = r.GetName(i)
                Dim bildirilen As String = If(r.GetDataTypeName(i), "").ToUpperInvariant
                Dim ornek As Object = satirlar.Select(Function(s) s(i)).FirstOrDefault(Function(d) Not IsDBNull(d))
                tipler(i) = Yazici.TipBul(bildirilen, ornek)
            Next
            w.Sonuc(adlar, tipler, satirlar)
            Return satirlar.Count
        End Function
    End Class

    ' TDS belirteçlerini (token) yazan yardımcı.
    Private Class Yazici
        Public Const TipTam As Byte = &H26, TipOndalik As Byte = &H6A, TipKayan As Byte = &H6D, TipTarih As Byte = &H6F, TipBit As Byte = &H68, TipMetin As Byte = &HE7
        Private ReadOnly ms As New MemoryStream
        Private ReadOnly w As New BinaryWriter(ms)

        Public Function ToArray() As Byte()
            w.Flush()
            Return ms.ToArray
        End Function

        Public Sub Bayt(b As Byte)
            w.Write(b)
        End Sub

        Public Sub Baytlar(ParamArray b As Byte())
            w.Write(b)
        End Sub

        Public Shared Function BVarchar(s As String) As Byte()
            Return New Byte() {CByte(s.Length)}.Concat(Encoding.Unicode.GetBytes(s)).ToArray
        End Function

        Public Sub Token(tip As Byte, govde As Byte())
            w.Write(tip) : w.Write(CUShort(govde.Length)) : w.Write(govde)
        End Sub

        Public Sub EnvChange(tip As Byte, yeni As Byte(), eski As Byte())
            Token(&HE3, New Byte() {tip}.Concat(yeni).Concat(eski).ToArray)
        End Sub

        Public Sub Done(durum As Integer, sayi As Long)
            w.Write(CByte(&HFD)) : w.Write(CUShort(durum)) : w.Write(CUShort(0)) : w.Write(sayi)
        End Sub

        Public Sub Hata(no As Integer, mesaj As String, sinif As Byte)
            Dim g As New Yazici
            g.w.Write(no) : g.w.Write(CByte(1)) : g.w.Write(sinif)
            g.w.Write(CUShort(mesaj.Length)) : g.w.Write(Encoding.Unicode.GetBytes(mesaj))
            g.Baytlar(BVarchar("SqlSunucu")) : g.Bayt(0) : g.w.Write(1)
            Token(&HAA, g.ToArray)
        End Sub

        Public Shared Function TipBul(bildirilen As String, ornek As Object) As Byte
            If bildirilen.Contains("INT") Then Return TipTam
            If {"MONEY", "DEC", "NUMERIC"}.Any(Function(t) bildirilen.Contains(t)) Then Return TipOndalik
            If {"REAL", "FLOA", "DOUB"}.Any(Function(t) bildirilen.Contains(t)) Then Return TipKayan
            If bildirilen.Contains("DATE") OrElse bildirilen.Contains("TIME") Then Return TipTarih
            If bildirilen.Contains("BIT") OrElse bildirilen.Contains("BOOL") Then Return TipBit
            If bildirilen.Contains("CHAR") OrElse bildirilen.Contains("TEXT") Then Return TipMetin
            If TypeOf ornek Is Long OrElse TypeOf ornek Is Integer Then Return TipTam
            If TypeOf ornek Is Double Then Return TipKayan
            If TypeOf ornek Is Decimal Then Return TipOndalik
            If TypeOf ornek Is DateTime Then Return TipTarih
            If TypeOf ornek Is Boolean Then Return TipBit
            Return TipMetin
        End Function

        ' COLMETADATA, satırlar (ROW); DONE'u çağıran yazar.
        Public Sub Sonuc(adlar As String(), tipler As Byte(), satirlar As List(Of Object()))
            w.Write(CByte(&H81)) : w.Write(CUShort(adlar.Length))
            For i As Integer = 0 To adlar.Length - 1
                w.Write(0) : w.Write(CUShort(&H9)) : w.Write(tipler(i))
                Select Case tipler(i)
                    Case TipOndalik : Baytlar(17, 38, 4)
                    ' Text columns are always announced as nvarchar of 8000 bytes with this one
                    ' collation, whatever their real type. Together with the cut in DegerYaz,
                    ' longer text arrives truncated, where SQL Server returns a max column whole.
                    Case TipMetin : w.Write(CUShort(8000)) : w.Write(Harmanlama)
                    Case TipBit : Bayt(1)
                    Case Else : Bayt(8)
                End Select
                Baytlar(BVarchar(adlar(i)))
            Next
            For Each s As Object() In satirlar
                w.Write(CByte(&HD1))
                For i As Integer = 0 To s.Length - 1
                    DegerYaz(tipler(i), s(i))
                Next
            Next
        End Sub

        Public Shared ReadOnly Harmanlama As Byte() = {&H9, &H4, &HD0, &H0, &H34} ' Latin1_General_CI_AS

        Private Sub DegerYaz(tip As Byte, d As Object)
            If IsDBNull(d) OrElse d Is Nothing Then
                If tip = TipMetin Then w.Write(CUShort(&HFFFF)) Else Bayt(0)
                Return
            End If
            Dim c As CultureInfo = CultureInfo.InvariantCulture
            Select Case tip
                Case TipTam
                    Bayt(8) : w.Write(Convert.ToInt64(d, c))
                Case TipKayan
                    Bayt(8) : w.Write(Convert.ToDouble(d, c))
                Case TipBit
                    Bayt(1) : Bayt(CByte(If(Convert.ToBoolean(d, c), 1, 0)))
                Case TipOndalik
                    ' Decimals are rounded to 4 places and sent with precision 38 and scale 4
                    ' whatever the column declares, so 1.23456 arrives as 1.2346; SQL Server keeps
                    ' the column's own scale.
                    Dim x As Decimal = Decimal.Round(Convert.ToDecimal(d, c), 4)
                    Dim b As Integer() = Decimal.GetBits(Decimal.Round(Math.Abs(x) * 10000D, 0))
                    Bayt(17) : Bayt(CByte(If(x < 0, 0, 1))) : w.Write(b(0)) : w.Write(b(1)) : w.Write(b(2)) : w.Write(0)
                Case TipTarih
                    Dim t As DateTime = If(TypeOf d Is DateTime, CDate(d), DateTime.Parse(CStr(d), c))
                    Bayt(8) : w.Write((t.Date - New DateTime(1900, 1, 1)).Days) : w.Write(CUInt(Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3)))
                Case Else
                    Dim b As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(d, c))
                    If b.Length > 8000 Then Array.Resize(b, 8000)
                    w.Write(CUShort(b.Length)) : w.Write(b)
            End Select
        End Sub
    End Class
End Class
