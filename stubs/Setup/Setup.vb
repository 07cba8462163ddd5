' Stand-in for the setup program (amc.exe) that the dialog downloads and starts:
' it says that it was started, with its own path, and exits.
Module Setup
    Sub Main()
        Console.WriteLine("Setup started: " & System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Sub
End Module
