' STAND-IN for the updater obrefenUpdate3.exe, another program than this one: it updates nothing and only
' records, in obrefenUpdate3.log beside itself, that it ran.
Module Guncelleyici
    Sub Main()
        IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, "/"c)), "obrefenUpdate3.log"), DateTime.Now.ToString("s") & " obrefenUpdate3 ran" & Environment.NewLine)
    End Sub
End Module
