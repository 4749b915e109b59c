Imports System.Diagnostics

' Start with the licence agreement, help, service program and its version.
Public Class StartTests

    ''' <summary>
    ''' Reads the EULA value under Zustand.Schluessel for the current user. These tests expect "1"
    ''' after agreeing and "0" after refusing.
    ''' </summary>
    Private Shared Function Eula() As String
        Return RegistryUserReadValue(Zustand.Schluessel, "EULA")
    End Function

    Private Shared Sub EulaLoeschen()
        ' CreateSubKey opens the key or creates it. DeleteValue with False does not throw when the
        ' value is missing, so the agreement dialog is shown on the next start.
        Using Key = Registry.CurrentUser.CreateSubKey(Zustand.Schluessel)
            Key.DeleteValue("EULA", False)
        End Using
    End Sub

    <Fact>
    Public Sub Zustimmen_oeffnet_Hauptfenster_und_wird_gemerkt()
        Using z As New Zustand
            EulaLoeschen()
            ' With Zustimmen:=False the test answers the licence dialog itself.
            Using p As New Programm(Zustimmen:=False)
                Programm.Warte(Function() Programm.Offen(Of EULA)() IsNot Nothing AndAlso Programm.Offen(Of EULA)().Modal, "EULA")
                ' While the modal agreement dialog is open, no main window exists yet.
                Assert.Null(p.Hauptfenster)
                Programm.Klick(Programm.Offen(Of EULA)(), Function() Programm.Offen(Of EULA)().Button_Agree)
                Programm.Warte(Function() p.Hauptfenster IsNot Nothing, "Hauptfenster")
                Assert.Equal("1", Eula())
                ' With a fresh Zustand no service is installed, which the trimmed status bar text
                ' shows.
                Programm.Warte(Function() p.Ui(Function() p.Hauptfenster.ToolStripStatusLabel_Dienststatus.Text).Trim() = "Dienst NICHT installiert", "Statusleiste")
            End Using
            ' The next start does not ask again.
            Using p As New Programm(Zustimmen:=False)
                ' EULA is now "1", so the main window opens directly and no agreement dialog
                ' appears.
                Programm.Warte(Function() p.Hauptfenster IsNot Nothing, "Hauptfenster")
                Assert.Null(Programm.Offen(Of EULA)())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Ablehnen_beendet_das_Programm()
        Using z As New Zustand
            EulaLoeschen()
            Using p As New Programm(Zustimmen:=False)
                Programm.Warte(Function() Programm.Offen(Of EULA)() IsNot Nothing AndAlso Programm.Offen(Of EULA)().Modal, "EULA")
                Programm.Klick(Programm.Offen(Of EULA)(), Function() Programm.Offen(Of EULA)().Button_NoAgree)
                ' After refusal, the program thread must end within 10000 ms.
                Assert.True(p.Thread.Join(10000))
                ' The refusal is also stored, as "0".
                Assert.Equal("0", Eula())
                ' No thread listens on port 514 any more.
                Using Frei As New Net.Sockets.UdpClient(514)
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Belegter_Port_514_beendet_das_Programm_nicht()
        ' Another program holds port 514 (Mono's UdpClient shares a port unless it is held exclusively).
        Using z As New Zustand, Belegt As New Net.Sockets.UdpClient() With {.ExclusiveAddressUse = True}
            ' Binds port 514 exclusively before the program starts, so the program's own bind
            ' fails.
            Belegt.Client.Bind(New Net.IPEndPoint(Net.IPAddress.Any, 514))
            Using p As New Programm
                ' Reads the private Syslog_Thread field by reflection, since the listener thread
                ' is not exposed. The test expects that thread to end while the main window stays
                ' visible.
                Dim Lauscher = CType(GetType(Form1).GetField("Syslog_Thread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p.Hauptfenster), Threading.Thread)
                Programm.Warte(Function() Not Lauscher.IsAlive, "Lauscher endet")
                Assert.True(p.Ui(Function() p.Hauptfenster.Visible))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Hilfe_oeffnet_den_Hilfedialog()
        Using z As New Zustand, p As New Programm
            Programm.Klick(p.Hauptfenster, Function() p.Hauptfenster.ToolStripButton_Help)
            Programm.Warte(Function() Programm.Offen(Of Hilfe)() IsNot Nothing AndAlso Programm.Offen(Of Hilfe)().Visible, "Hilfe")
            Dim Dialog = Programm.Offen(Of Hilfe)()
            ' The help text is read on the dialog's UI thread and must mention Live View.
            Assert.Contains("Live View", Programm.Ui(Dialog, Function() Dialog.RichTextBox1.Text))
            Programm.Klick(Dialog, Function() Dialog.Button_Schliessen)
            ' Closing the dialog removes it from the open forms.
            Programm.Warte(Function() Programm.Offen(Of Hilfe)() Is Nothing, "Hilfe schließen")
        End Using
    End Sub

    <Fact>
    Public Sub Fehlende_Dienstdatei_wird_mit_ihrer_Version_geschrieben()
        Dim Dienstdatei = Path.Combine(Programm.Ordner, "MSoldevel Syslog Service.exe")
        Using z As New Zustand
            ' With the service file deleted, starting the program writes it again, with the
            ' version of Syslog_Service_Version.
            File.Delete(Dienstdatei)
            Using p As New Programm
                Assert.True(File.Exists(Dienstdatei))
                Assert.Equal(Syslog_Service_Version, FileVersionInfo.GetVersionInfo(Dienstdatei).FileVersion)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Andere_Dienstdatei_meldet_Update()
        Dim Dienstdatei = Path.Combine(Programm.Ordner, "MSoldevel Syslog Service.exe")
        Using z As New Zustand
            ' A text file has no file version, so it counts as a different service file.
            File.WriteAllText(Dienstdatei, "keine Version")
            Using p As New Programm(Zustimmen:=False)
                ' The update message appears only after the agreement and before the main window
                ' opens.
                p.EulaZustimmen()
                Assert.Equal("Es ist ein neue Dienstdatei vorhanden. Bitte führen Sie ein Update durch!", Programm.Meldung())
                Programm.Warte(Function() p.Hauptfenster IsNot Nothing, "Hauptfenster")
            End Using
        End Using
    End Sub
End Class
