' STAND-IN for Microsoft SQL Server (see SqlSunucu.vb). Usage: SqlSunucu.exe [folder] [port] [user] [password]
' Databases are folder/<name>.db; a missing one is made from veri/<name>.sql beside this program.
Module Program
    Sub Main(args As String())
        Dim klasor As String = If(args.Length > 0, args(0), "db")
        SqlSunucu.Hazirla(klasor, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "veri"))
        Dim sunucu As New SqlSunucu(klasor)
        If args.Length > 2 Then sunucu.Kullanici = args(2)
        If args.Length > 3 Then sunucu.Parola = args(3)
        sunucu.Baslat(If(args.Length > 1, CInt(args(1)), 1433))
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & sunucu.Port & ", databases in " & Path.GetFullPath(klasor))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
