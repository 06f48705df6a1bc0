' Stand-in for the product's updater: it updates nothing, it only shows that it was started,
' on its console and as a line in autoupdate-started.txt beside it.
Module Autoupdate
    Sub Main()
        Dim line As String = "Autoupdate started " & DateTime.Now.ToString("s")
        Console.WriteLine(line)
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "autoupdate-started.txt"), line & Environment.NewLine)
    End Sub
End Module
