' Receiving on UDP port 514 and writing the log files, with their rules.
Public Class LogTests

    ''' <summary>
    ''' Registry values written below land under the same key that Zustand saves and restores.
    ''' </summary>
    Private Const Schluessel As String = Zustand.Schluessel

    ''' <summary>
    ''' Lines are split at the tab separator; the tests read field 0 as sender IP, 3 as facility, 4
    ''' as severity, 5 as protocol and 6 as message text.
    ''' </summary>
    Private Shared Function Felder(Datei As String) As String()()
        Return Programm.Zeilen(Datei).Select(Function(Zeile) Zeile.Split(ControlChars.Tab)).ToArray()
    End Function

    ''' <summary>
    ''' Waits for at least the given number of lines, up to the default limit of Programm.Warte.
    ''' </summary>
    Private Shared Sub Warte_auf_Zeilen(Datei As String, Anzahl As Integer)
        Programm.Warte(Function() Programm.Zeilen(Datei).Length >= Anzahl, Datei)
    End Sub

    <Fact>
    Public Sub Meldungen_landen_in_Alle_Daten_und_Geraetelog()
        Using z As New Zustand, p As New Programm
            ' A datagram without a priority is dropped, and those after it are still received.
            Programm.Senden("ohne Prioritaet", "<13>hallo user", "<187>lokal fehler", "<200>kaputt")
            ' Three lines, not four: the datagram without a priority is dropped.
            Warte_auf_Zeilen(Programm.Heute("127.0.0.1_data.log"), 3)
            Warte_auf_Zeilen(Programm.Heute("alldata.log"), 3)
            Dim Zeilen = Felder(Programm.Heute("alldata.log"))
            Assert.Equal({"127.0.0.1", "user-level", "Notice", "UDP", "hallo user"}, {Zeilen(0)(0), Zeilen(0)(3), Zeilen(0)(4), Zeilen(0)(5), Zeilen(0)(6)})
            Assert.Equal({"local7", "Error", "lokal fehler"}, {Zeilen(1)(3), Zeilen(1)(4), Zeilen(1)(6)})
            Assert.Equal({"fERROR", "Emergency"}, {Zeilen(2)(3), Zeilen(2)(4)})
            Assert.Equal(Programm.Zeilen(Programm.Heute("alldata.log")), Programm.Zeilen(Programm.Heute("127.0.0.1_data.log")))
            ' The undated error.log records the unknown facility together with the first six
            ' characters of the datagram.
            Assert.Equal({"ERROR [GetSyslogPriority] Search '<200>k' Result 'fERROR Emergency'"}, Programm.Zeilen("error.log"))
        End Using
    End Sub

    <Fact>
    Public Sub Facility_und_Severity_an_den_Tabellenenden()
        Using z As New Zustand, p As New Programm
            ' Table ends: 0 is kernel Emergency, 7 is kernel Debug, 184 = 23*8 is local7
            ' Emergency, 191 = 23*8+7 is local7 Debug, and 192 = 24*8 is the first facility out of
            ' range.
            Programm.Senden("<0>a", "<7>b", "<184>c", "<191>d", "<192>e")
            Warte_auf_Zeilen(Programm.Heute("alldata.log"), 5)
            Assert.Equal({"kernel Emergency", "kernel Debug", "local7 Emergency", "local7 Debug", "fERROR Emergency"},
                         Felder(Programm.Heute("alldata.log")).Select(Function(f) f(3) & " " & f(4)))
            ' Only 192 falls outside the facility table, so error.log holds one line.
            Assert.Single(Programm.Zeilen("error.log"))
        End Using
    End Sub

    <Fact>
    Public Sub Filterlog_nimmt_nur_Meldungen_mit_einem_Filter()
        Using z As New Zustand, p As New Programm
            Dim k = p.Konfiguration()
            Programm.Ausfuehren(k, Sub()
                                       k.TabControl1.SelectedTab = k.TabPage_Logdatei
                                       k.ToolStripButton_New.PerformClick()
                                       k.TextBox_IP.Text = "127.0.0.1"
                                       k.TextBox_Logname.Text = "Firewall"
                                       ' Filter lines are separated by line breaks; without the
                                       ' case option, "paket drop" still matches "Drop", while
                                       ' "alles gut" matches no filter.
                                       k.TextBox_Filter.Text = "DENY" & vbLf & "Drop"
                                       k.ToolStripButton_Speichern.PerformClick()
                                   End Sub)
            Programm.Schliessen(k)
            Programm.Senden("<13>port DENY 22", "<13>paket drop", "<13>paket Drop", "<13>alles gut")
            Warte_auf_Zeilen(Programm.Heute("alldata.log"), 4)
            Assert.Equal({"port DENY 22", "paket drop", "paket Drop"}, Felder("127.0.0.1_Firewall.log").Select(Function(f) f(6)))
        End Using
    End Sub

    <Fact>
    Public Sub Filter_mit_Gross_und_Kleinschreibung()
        Using z As New Zustand
            ' Writing the registry before the program starts configures the filter log without the
            ' dialog; the helper stores every value as a string.
            Registry_Write_Value(Schluessel & "\127.0.0.1", "Logname", "Firewall")
            Registry_Write_Value(Schluessel & "\127.0.0.1", "Filter", "DENY" & vbNewLine & "Drop")
            Registry_Write_Value(Schluessel & "\127.0.0.1", "CaseSensitive", True)
            Registry_Write_Value(Schluessel & "\127.0.0.1", "LogproTag", True)
            Using p As New Programm
                Programm.Senden("<13>port deny 22", "<13>paket drop", "<13>paket Drop", "<13>port DENY 23")
                Warte_auf_Zeilen(Programm.Heute("alldata.log"), 4)
                ' The last message matches: its filter line follows its line in the all-data log.
                Warte_auf_Zeilen(Programm.Heute("127.0.0.1_Firewall.log"), 2)
                ' With CaseSensitive set, "port deny 22" and "paket drop" match no filter line.
                Assert.Equal({"paket Drop", "port DENY 23"}, Felder(Programm.Heute("127.0.0.1_Firewall.log")).Select(Function(f) f(6)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Einzelne_Dateien_ohne_Datum()
        Using z As New Zustand
            ' Both switches off: the all-data and the device log are written without a date
            ' prefix.
            Registry_Write_Value(Schluessel, "AlleDatenLogproTag", False)
            Registry_Write_Value(Schluessel, "AlleDatenDeviceLogproTag", False)
            Using p As New Programm
                Programm.Senden("<13>einzeln")
                Warte_auf_Zeilen("127.0.0.1_data.log", 1)
                Warte_auf_Zeilen("alldata.log", 1)
                Assert.False(File.Exists(Path.Combine(Programm.Ordner, Programm.Heute("alldata.log"))))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Groessenlimit_sichert_und_loescht_das_Log()
        Using z As New Zustand
            Registry_Write_Value(Schluessel, "AlleDatenLogproTag", False)
            Registry_Write_Value(Schluessel, "AlleDatenLogmaxtyp", "MB")
            Registry_Write_Value(Schluessel, "AlleDatenLogmaxsize", 1D)
            ' The file holds 1100*1024 + 2 bytes (text plus vbNewLine), more than the 1 MB limit
            ' of 1048576 bytes, so the next write must back it up and start over.
            File.WriteAllText(Path.Combine(Programm.Ordner, "alldata.log"), New String("x"c, 1100 * 1024) & vbNewLine)
            Using p As New Programm
                Programm.Senden("<13>nach dem Limit")
                Programm.Warte(Function() File.Exists(Path.Combine(Programm.Ordner, "alldata.log.bak")), "Sicherung")
                Warte_auf_Zeilen("alldata.log", 1)
                Assert.Equal("nach dem Limit", Felder("alldata.log").Single()(6))
                ' The backup has exactly the old size, 1126402 bytes, so the new line went only
                ' into the fresh log.
                Assert.Equal(1100 * 1024 + 2, New FileInfo(Path.Combine(Programm.Ordner, "alldata.log.bak")).Length)
                ' The deletion of the global log is also recorded in _Dienst.log.
                Assert.Contains(Programm.Zeilen("_Dienst.log"), Function(Zeile) Zeile.Contains("-> DELETE Globale Logdatei"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Unter_dem_Groessenlimit_bleibt_das_Log()
        Using z As New Zustand
            Registry_Write_Value(Schluessel, "AlleDatenDeviceLogproTag", False)
            Registry_Write_Value(Schluessel, "AlleDatenDeviceLogmaxtyp", "GB")
            Registry_Write_Value(Schluessel, "AlleDatenDeviceLogmaxsize", 1D)
            ' 1.1 MB is far below the 1 GB limit, so the message is appended and the file reaches
            ' two lines with no backup.
            File.WriteAllText(Path.Combine(Programm.Ordner, "127.0.0.1_data.log"), New String("x"c, 1100 * 1024) & vbNewLine)
            Using p As New Programm
                Programm.Senden("<13>dazu")
                Warte_auf_Zeilen("127.0.0.1_data.log", 2)
                Assert.False(File.Exists(Path.Combine(Programm.Ordner, "127.0.0.1_data.log.bak")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Alterslimit_sichert_und_loescht_alte_Tageslogs()
        ' The name has the form of a dated device log, so it falls under the per-day age rule.
        Dim Alt = Path.Combine(Programm.Ordner, "2020101_127.0.0.1_data.log")
        Using z As New Zustand
            Registry_Write_Value(Schluessel, "AlleDatenDeviceLogproTag", True)
            Registry_Write_Value(Schluessel, "AlleDatenDeviceLogmaxtyp", "Tage")
            Registry_Write_Value(Schluessel, "AlleDatenDeviceLogmaxsize", 2D)
            File.WriteAllText(Alt, "alt" & vbNewLine)
            ' Last written three days ago, the file exceeds the two-day limit set above.
            File.SetLastWriteTime(Alt, Date.Now.AddDays(-3))
            Using p As New Programm
                Programm.Senden("<13>neu")
                Warte_auf_Zeilen(Programm.Heute("127.0.0.1_data.log"), 1)
                Programm.Warte(Function() Not File.Exists(Alt), "altes Log gelöscht")
                ' The backup is named without the date prefix and holds the old file's single
                ' line.
                Assert.Equal({"alt"}, Programm.Zeilen("127.0.0.1_data.log.bak"))
                Assert.Contains(Programm.Zeilen("_Dienst.log"), Function(Zeile) Zeile.Contains("-> DELETE Device Logdatei """ & Alt))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Unbegrenzt_behaelt_alte_Logs()
        Dim Alt = Path.Combine(Programm.Ordner, "127.0.0.1_Firewall.log")
        Using z As New Zustand
            Registry_Write_Value(Schluessel & "\127.0.0.1", "Logname", "Firewall")
            Registry_Write_Value(Schluessel & "\127.0.0.1", "Filter", "neu")
            Registry_Write_Value(Schluessel & "\127.0.0.1", "CaseSensitive", False)
            Registry_Write_Value(Schluessel & "\127.0.0.1", "LogproTag", False)
            ' With type "unbegrenzt" the 400-day-old file is neither backed up nor deleted; the
            ' matching message "neu" is appended, giving two lines.
            Registry_Write_Value(Schluessel & "\127.0.0.1", "Logmaxtyp", "unbegrenzt")
            Registry_Write_Value(Schluessel & "\127.0.0.1", "Logmaxsize", "0")
            File.WriteAllText(Alt, "alt" & vbNewLine)
            File.SetLastWriteTime(Alt, Date.Now.AddDays(-400))
            Using p As New Programm
                Programm.Senden("<13>neu")
                Warte_auf_Zeilen(Alt, 2)
                Assert.False(File.Exists(Alt & ".bak"))
            End Using
        End Using
    End Sub
End Class
