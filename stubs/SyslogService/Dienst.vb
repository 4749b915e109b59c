' Stand-in for the service program "MSoldevel Syslog Service.exe", which is not in the repository:
' it runs "DorbeLio.exe SERVICE" from its own folder and waits for it to end.
Imports System.Diagnostics
Imports System.IO

Module Dienst
    Sub Main()
        Dim Ordner As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Start As New ProcessStartInfo(Path.Combine(Ordner, "DorbeLio.exe"), "SERVICE")
        Start.WorkingDirectory = Ordner
        Start.UseShellExecute = False
        Process.Start(Start).WaitForExit()
    End Sub
End Module
