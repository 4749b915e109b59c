Imports System.Diagnostics
Imports System.ServiceProcess

' Service control through Konfiguration and the sc.exe stand-in, and service mode.
Public Class ServiceTests

    ''' <summary>
    ''' Path of the service executable in the program folder; the update step overwrites it with
    ''' plain text so that its version no longer matches.
    ''' </summary>
    Private Shared ReadOnly Dienstdatei As String = Path.Combine(Programm.Ordner, "MSoldevel Syslog Service.exe")

    ''' <summary>
    ''' Builds a status string from the status label and one digit per button, in the order install,
    ''' uninstall, start, stop, update, where 1 means enabled. It is read on the form's UI thread.
    ''' For example, "Installiert - Stopped 01100" means only uninstall and start are enabled.
    ''' </summary>
    Private Shared Function Status(k As Konfiguration) As String
        Return Programm.Ui(k, Function() k.Label_Dienst_Status.Text & " " & String.Concat(
            {k.Button_Dienst_Installieren, k.Button_Dienst_Deinstallieren, k.Button_Dienst_Start, k.Button_Dienst_Stop, k.Button_Dienst_Update}.Select(Function(b) If(b.Enabled, "1", "0"))))
    End Function

    ''' <summary>
    ''' Reads the service log text box on the form's UI thread, so its contents can be checked while
    ''' the form runs.
    ''' </summary>
    Private Shared Function Log(k As Konfiguration) As String
        Return Programm.Ui(k, Function() k.TextBox_Dienst_Log.Text)
    End Function

    ' Sends once the service has bound port 514 and waits until the message is written.
    Private Shared Sub Gesendet_und_geschrieben(Meldung As String, Datei As String)
        Programm.Senden(Meldung)
        ' Substring(4) drops the four-character priority prefix "<13>", so "<13>vom Dienst"
        ' matches a line ending in "vom Dienst". The wait limit is 30 here, longer than the
        ' default, because another process writes the file.
        Programm.Warte(Function() Programm.Zeilen(Datei).Any(Function(Zeile) Zeile.EndsWith(Meldung.Substring(4))), Datei, 30)
    End Sub

    <Fact>
    Public Sub Dienst_installieren_starten_aktualisieren_stoppen_entfernen()
        ' The Zustand is disposed only after both program instances inside it have closed.
        Using z As New Zustand
            Using p As New Programm
                Dim k = p.Konfiguration()
                ' Starting state: nothing is installed and only the install button is enabled.
                Programm.Warte(Function() Status(k) = "Nicht installiert 10000", "nicht installiert")
                Programm.Klick(k, Function() k.Button_Dienst_Installieren)
                ' Answers the confirmation box with Yes. StartsWith is used because the message
                ' may go on after the question.
                Assert.StartsWith("Wollen Sie IxraLor Syslog wirklich als Windows Dienst installieren?", Programm.Meldung(DialogResult.Yes))
                Programm.Warte(Function() Log(k).Contains("[SC] CreateService SUCCESS"), "sc create " & Log(k))
                ' The log opens with the service-file line, before any output from sc.
                Assert.StartsWith("Dienstdatei = Vorhanden", Log(k))
                Programm.Warte(Function() Status(k) = "Installiert - Stopped 01100", "installiert")
                ' Closing the configuration ends this instance, so the next block starts a fresh
                ' viewer while the service is installed.
                Programm.Schliessen(k)
            End Using

            ' A viewer started while the service is installed does not listen itself.
            Using p As New Programm
                ' Checked right after start: while a service is installed, the viewer's own syslog
                ' timer is not running.
                Assert.False(p.Ui(Function() p.Hauptfenster.Timer_Systlog.Enabled))
                Dim k = p.Konfiguration()
                Programm.Ausfuehren(k, Sub() k.Button_Dienst_Start.PerformClick())
                ' In "01010" only uninstall and stop are enabled.
                Programm.Warte(Function() Status(k) = "Installiert - Running 01010", "läuft")
                Programm.Warte(Function() p.Ui(Function() p.Hauptfenster.ToolStripStatusLabel_Dienststatus.Text).StartsWith("Dienst Installiert - Running"), "Statusleiste")
                ' Waits for the service's listening line in _Dienst.log before sending, because
                ' UDP would silently drop a datagram sent before the port is bound.
                Programm.Warte(Function() Programm.Zeilen("_Dienst.log").Any(Function(Zeile) Zeile.Contains("[SERVICE]  -> Warten auf Daten")), "Dienst lauscht")
                ' The message must reach today's alldata.log, which the service process writes,
                ' not the viewer.
                Gesendet_und_geschrieben("<13>vom Dienst", Programm.Heute("alldata.log"))

                Programm.Ausfuehren(k, Sub() k.Button_Dienst_Stop.PerformClick())
                ' Stopped again gives the same pattern as right after install.
                Programm.Warte(Function() Status(k) = "Installiert - Stopped 01100", "gestoppt")
                ' The service process has ended: port 514 is free again.
                Using Frei As New Net.Sockets.UdpClient(514)
                End Using

                ' A service file of another version is updated from the resource and started again.
                File.WriteAllText(Dienstdatei, "alte Version")
                ' Once the file content differs, the update button also becomes enabled: "01101".
                Programm.Warte(Function() Status(k) = "Installiert - Stopped 01101", "Update möglich")
                Programm.Ausfuehren(k, Sub() k.Button_Dienst_Update.PerformClick())
                Assert.Contains("Update durchgeführt", Log(k))
                ' After the update, the file on disk carries the embedded Syslog_Service_Version
                ' again.
                Assert.Equal(Syslog_Service_Version, FileVersionInfo.GetVersionInfo(Dienstdatei).FileVersion)
                ' The update starts the service again without a click on Start.
                Programm.Warte(Function() Status(k) = "Installiert - Running 01010", "läuft wieder")

                Programm.Klick(k, Function() k.Button_Dienst_Deinstallieren)
                Assert.Equal("Wollen Sie den IxraLor Syslog Windows Dienst wirklich entfernen?", Programm.Meldung(DialogResult.Yes))
                Programm.Warte(Function() Status(k) = "Nicht installiert 10000", "entfernt")
                Assert.Contains("[SC] DeleteService SUCCESS", Log(k))
                ' Once the service is deleted, its registry key under LocalMachine no longer
                ' exists.
                Assert.Null(Registry.LocalMachine.OpenSubKey(Zustand.Dienst))
                Programm.Schliessen(k)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Ohne_sc_exe_meldet_Installieren_den_fehlenden_Pfad()
        Using z As New Zustand, p As New Programm
            ' Points WINDIR at a folder that does not exist, so the sc.exe path the program builds
            ' from it cannot be found.
            Environment.SetEnvironmentVariable("WINDIR", Path.Combine(Programm.Ordner, "fehlt"))
            Dim k = p.Konfiguration()
            Programm.Klick(k, Function() k.Button_Dienst_Installieren)
            Programm.Meldung(DialogResult.Yes)
            Programm.Warte(Function() Log(k).Contains("sc.exe nicht gefunden"), "Log")
            ' The second log line must be exactly that folder plus "\system32\sc.exe nicht
            ' gefunden". Splitting on LF and TrimEnd removes a trailing CR.
            Assert.Equal(Path.Combine(Programm.Ordner, "fehlt") & "\system32\sc.exe nicht gefunden", Log(k).Split(ControlChars.Lf)(1).TrimEnd())
            Assert.StartsWith("Nicht installiert", Status(k))
            Programm.Schliessen(k)
        End Using
    End Sub

    <Fact>
    Public Sub Dienstmodus_empfaengt_und_schreibt_ohne_Ansicht()
        Using z As New Zustand
            ' Runs the program executable with the argument SERVICE directly, with no viewer form.
            ' The working directory is the program folder, where the test reads the log files.
            Using Dienst = Process.Start(New ProcessStartInfo(Path.Combine(Programm.Ordner, "DorbeLio.exe"), "SERVICE") With {.UseShellExecute = False, .WorkingDirectory = Programm.Ordner})
                Try
                    ' Allows the longer limit of 30 because the separate process has to start and
                    ' bind the port.
                    Programm.Warte(Function() Programm.Zeilen("_Dienst.log").Any(Function(Zeile) Zeile.Contains("[SERVICE]  -> Warten auf Daten")), "Dienst lauscht", 30)
                    Assert.Contains(Programm.Zeilen("_Dienst.log"), Function(Zeile) Zeile.EndsWith("[SERVICE] IxraLor Syslog läuft als Service"))
                    Gesendet_und_geschrieben("<13>im Dienstmodus", Programm.Heute("127.0.0.1_data.log"))
                    ' The same message also lands in alldata.log, and as its first line, since
                    ' Zustand starts from an empty state.
                    Assert.EndsWith("im Dienstmodus", Programm.Zeilen(Programm.Heute("alldata.log")).First())
                Finally
                    ' Kill runs in Finally so the process releases port 514 even when an assertion
                    ' fails. WaitForExit makes sure it has ended before Zustand is disposed.
                    Dienst.Kill()
                    Dienst.WaitForExit()
                End Try
            End Using
        End Using
    End Sub
End Class
