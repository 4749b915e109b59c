Imports System.Reflection

' Live View, File View, the grid's tools and the file list.
Public Class ViewTests

    ''' <summary>
    ''' Returns the Message cell of each grid row in display order, read on the UI thread.
    ''' </summary>
    Private Shared Function Nachrichten(p As Programm) As String()
        Return p.Ui(Function() p.Hauptfenster.DataGridView_Syslog.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Message").Value)).ToArray())
    End Function

    Private Shared Sub Datei_waehlen(p As Programm, Datei As String)
        ' The file list follows the folder, so the test waits until the file is listed before
        ' selecting it on the UI thread.
        Programm.Warte(Function() p.Ui(Function() p.Hauptfenster.ComboBox_Files.Items.Contains(Datei)), Datei)
        p.Ausfuehren(Sub() p.Hauptfenster.ComboBox_Files.SelectedItem = Datei)
    End Sub

    ' A log in the program folder, written as the program writes it, with a message from a second IP.
    Private Shared Function Beispiel() As String
        ' Each line holds seven tab-separated fields: IP, time, an empty field, facility,
        ' severity, protocol and message. The trailing vbNewLine ends the last line too.
        File.WriteAllText(Path.Combine(Programm.Ordner, "beispiel.log"), String.Join(vbNewLine, {
            String.Join(vbTab, {"127.0.0.1", "01.01.2026 10:00:00", "", "user-level", "Notice", "UDP", "erste EVENT Meldung"}),
            String.Join(vbTab, {"10.0.0.9", "01.01.2026 10:00:01", "", "local7", "Error", "UDP", "zweite Meldung"}),
            String.Join(vbTab, {"127.0.0.1", "01.01.2026 10:00:02", "", "kernel", "Debug", "UDP", "dritte Meldung"})}) & vbNewLine)
        ' Returns the name as it appears in the file list, not the full path.
        Return "beispiel.log"
    End Function

    <Fact>
    Public Sub Live_View_folgt_der_Datei_bis_Stop()
        Using z As New Zustand, p As New Programm
            Programm.Senden("<13>vorher")
            ' The first message must be written before Live View starts, so the test can show that
            ' existing lines load first.
            Programm.Warte(Function() Programm.Zeilen(Programm.Heute("alldata.log")).Length = 1, "Alle Daten")
            ' The "_Alle Daten" entry is the one whose view shows the lines of today's
            ' alldata.log.
            Datei_waehlen(p, "_Alle Daten")
            Programm.Klick(p.Hauptfenster, Function() p.Hauptfenster.TSB_StartStop)
            Programm.Warte(Function() Nachrichten(p).SequenceEqual({"vorher"}), "Live View")
            Programm.Senden("<13>live")
            Programm.Warte(Function() Nachrichten(p).SequenceEqual({"vorher", "live"}), "neue Zeile")
            Assert.Contains("- Live View", p.Ui(Function() p.Hauptfenster.ToolStripStatusLabel_Dienststatus.Text))
            Programm.Klick(p.Hauptfenster, Function() p.Hauptfenster.TSB_StartStop)
            ' Stop is confirmed by the file timer being disabled.
            Programm.Warte(Function() Not p.Ui(Function() p.Hauptfenster.Timer_Filelog.Enabled), "Stop")
            Programm.Senden("<13>danach")
            Programm.Warte(Function() Programm.Zeilen(Programm.Heute("alldata.log")).Length = 3, "Alle Daten")
            ' After "danach" is written, Thread.Sleep(1000) gives a running timer time to pick it
            ' up; the grid must still hold only the first two messages.
            Threading.Thread.Sleep(1000)
            Assert.Equal({"vorher", "live"}, Nachrichten(p))
        End Using
    End Sub

    <Fact>
    Public Sub Ohne_Datei_fragt_Start_und_Datei_View_nach_einer_Datei()
        Using z As New Zustand, p As New Programm
            ' SelectedIndex -1 clears the selection, so no file is chosen.
            p.Ausfuehren(Sub() p.Hauptfenster.ComboBox_Files.SelectedIndex = -1)
            Programm.Klick(p.Hauptfenster, Function() p.Hauptfenster.TSB_StartStop)
            Assert.Equal("Bitte zuerst eine Datei auswählen!", Programm.Meldung())
            Programm.Klick(p.Hauptfenster, Function() p.Hauptfenster.TSB_Fileview)
            Assert.Equal("Bitte zuerst eine Datei auswählen!", Programm.Meldung())
            ' Neither button starts the file timer without a file.
            Assert.False(p.Ui(Function() p.Hauptfenster.Timer_Filelog.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub Datei_View_zeigt_die_ganze_Datei()
        Using z As New Zustand, p As New Programm
            Datei_waehlen(p, Beispiel())
            Programm.Klick(p.Hauptfenster, Function() p.Hauptfenster.TSB_Fileview)
            ' File View loads the whole file at once: all three sample lines.
            Programm.Warte(Function() Nachrichten(p).Length = 3, "Datei View")
            Assert.Equal({"erste EVENT Meldung", "zweite Meldung", "dritte Meldung"}, Nachrichten(p))
            ' The IP column keeps each row's sender in file order.
            Assert.Equal({"127.0.0.1", "10.0.0.9", "127.0.0.1"}, p.Ui(Function() p.Hauptfenster.DataGridView_Syslog.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("IP").Value)).ToArray()))
        End Using
    End Sub

    <Fact>
    Public Sub Tabelle_filtern_hervorheben_kopieren_anzeigen_leeren_und_beenden()
        Using z As New Zustand, p As New Programm
            Dim f = p.Hauptfenster
            Datei_waehlen(p, Beispiel())
            Programm.Klick(f, Function() f.TSB_Fileview)
            Programm.Warte(Function() Nachrichten(p).Length = 3, "Datei View")

            ' IP filter: only the rows of the chosen IP.
            p.Ausfuehren(Sub() f.ComboBox_IP.SelectedItem = "10.0.0.9")
            ' The IP filter takes effect only when File View reloads, not when the selection
            ' changes.
            Programm.Klick(f, Function() f.TSB_Fileview)
            Programm.Warte(Function() Nachrichten(p).SequenceEqual({"zweite Meldung"}), "IP-Filter")
            p.Ausfuehren(Sub() f.ComboBox_IP.SelectedItem = "Alle")
            Programm.Klick(f, Function() f.TSB_Fileview)
            Programm.Warte(Function() Nachrichten(p).Length = 3, "alle IPs")

            ' Highlight: rows whose message holds one of the ;-separated words are yellow.
            p.Ausfuehren(Sub() f.TextBox_Highlight.Text = "nichts;dritte")
            ' Of "nichts" and "dritte", only "dritte" occurs, in the third row, so only that row
            ' turns yellow.
            Programm.Warte(Function() p.Ui(Function() f.DataGridView_Syslog.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.DefaultCellStyle.BackColor).ToArray()).SequenceEqual({Color.White, Color.White, Color.Yellow}), "Highlight")

            ' Clipboard: all rows with their header.
            Dim Kopie = p.Ui(Function()
                                 ' The click and the clipboard read both run inside Ui, on the UI
                                 ' thread.
                                 f.Button_Syslog_Zwischenablage.PerformClick()
                                 Return Clipboard.GetText()
                             End Function)
            Assert.Contains("Message", Kopie)
            Assert.Contains("zweite Meldung", Kopie)

            ' Double-click shows the whole message.
            Dim Zelle As New DataGridViewCellEventArgs(4, 1)
            ' OnCellDoubleClick is protected, so it is called by reflection. BeginInvoke does not
            ' wait, because the handler blocks in the message box that Programm.Meldung then
            ' reads.
            f.BeginInvoke(Sub() GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView_Syslog, {Zelle}))
            Assert.Equal("zweite Meldung", Programm.Meldung())

            p.Ausfuehren(Sub() f.Button_Syslog_Clear.PerformClick())
            Assert.Empty(Nachrichten(p))

            Programm.Klick(f, Function() f.Button_Syslog_Exit)
            ' The exit button must end the program, which p.Beendet reports.
            Programm.Warte(AddressOf p.Beendet, "Beenden")
        End Using
    End Sub

    <Fact>
    Public Sub Dateiliste_folgt_dem_Programmordner()
        Using z As New Zustand
            ' The sample file is written before the program starts, so it is in the first list.
            Beispiel()
            Using p As New Programm
            Dim Eintraege = Function() p.Ui(Function() p.Hauptfenster.ComboBox_Files.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray())
            ' Waits until _Dienst.log exists, so the final check shows that it is left out of the
            ' list and not merely missing from the folder.
            Programm.Warte(Function() File.Exists(Path.Combine(Programm.Ordner, "_Dienst.log")), "_Dienst.log")
            Assert.Contains("beispiel.log", Eintraege())
            File.WriteAllText(Path.Combine(Programm.Ordner, "neu.log"), "")
            ' The list picks up files created while the program runs.
            Programm.Warte(Function() Eintraege().Contains("neu.log"), "neue Datei")
            File.Delete(Path.Combine(Programm.Ordner, "neu.log"))
            ' It also drops a deleted file.
            Programm.Warte(Function() Not Eintraege().Contains("neu.log"), "gelöschte Datei")
            Assert.Contains("_Alle Daten", Eintraege())
            Assert.DoesNotContain("_Dienst.log", Eintraege())
            End Using
        End Using
    End Sub
End Class
