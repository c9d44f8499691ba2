' Stand-in for the maker's installer (Setup.exe), shipped in the stand-in update zip: it records
' that it ran, with its arguments, in setup-ran.txt beside itself and exits.
Module Setup
    Sub Main(ByVal args() As String)
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "setup-ran.txt"),
                              String.Join(" ", args) & Environment.NewLine)
    End Sub
End Module
