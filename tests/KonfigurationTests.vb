' The settings dialog for the log files and the filter logs.
Public Class KonfigurationTests

    ''' <summary>
    ''' CStr turns checkbox states, combo items and decimals into comparable strings, for example
    ''' True to "True" and 7D to "7".
    ''' </summary>
    Private Shared Function Werte(ParamArray Objekte As Object()) As String()
        Return Objekte.Select(Function(o) CStr(o)).ToArray()
    End Function

    <Fact>
    Public Sub Logdateien_werden_gespeichert_geladen_und_benutzt()
        ' Zustand restores the registry keys and removes new files on Dispose, so the settings
        ' this test saves do not reach later tests.
        Using z As New Zustand
            Using p As New Programm
                Dim k = p.Konfiguration()
                ' Invoke runs the edits on the dialog's thread and waits; saving here is expected
                ' to show no message box, so the synchronous click does not block.
                Programm.Ausfuehren(k, Sub()
                                           k.TabControl1.SelectedTab = k.TabPage_Logdatei
                                           k.CheckBox_AlleDatenDevice.Checked = False
                                           k.CheckBox_Global_Log_Pro_Tag.Checked = False
                                           k.ComboBox_Global_Log_Max.SelectedItem = "Dateialter"
                                           k.NumericUpDown_Global_Size.Value = 7
                                           k.ComboBox_Device_Log_Max.SelectedItem = "Dateigröße"
                                           k.ComboBox_Device_Log_Size_Typ.SelectedItem = "GB"
                                           k.Button_Log_Speichern.PerformClick()
                                       End Sub)
                Programm.Schliessen(k)
            End Using

            ' The next start reads them back (Mono fails to show a Konfiguration a second time in one run).
            Using p As New Programm
                Dim k = p.Konfiguration()
                ' Fields the first run left alone read back as "Tage" and "1", and the save button
                ' is expected to be disabled right after loading.
                Assert.Equal({"True", "False", "False", "Dateialter", "Tage", "7", "True", "Dateigröße", "GB", "1", "False"},
                             Programm.Ui(k, Function() Werte(k.CheckBox_AlleDaten.Checked, k.CheckBox_AlleDatenDevice.Checked, k.CheckBox_Global_Log_Pro_Tag.Checked,
                                                             k.ComboBox_Global_Log_Max.SelectedItem, k.ComboBox_Global_Log_Size_Typ.SelectedItem, k.NumericUpDown_Global_Size.Value,
                                                             k.CheckBox_Device_Log_Pro_Tag.Checked, k.ComboBox_Device_Log_Max.SelectedItem, k.ComboBox_Device_Log_Size_Typ.SelectedItem,
                                                             k.NumericUpDown_Device_Size.Value, k.Button_Log_Speichern.Enabled)))
                Programm.Schliessen(k)

                ' Form1 follows them: one all-data log without a date, no device log.
                Programm.Senden("<13>gespeichert")
                ' The all-data log is expected without a date prefix because the per-day option
                ' was switched off and saved.
                Programm.Warte(Function() Programm.Zeilen("alldata.log").Length = 1, "alldata.log")
                ' The absence of a device log cannot be awaited, so the test gives the program a
                ' second to write one before checking.
                Threading.Thread.Sleep(1000)
                ' The pattern matches both dated and undated device logs, so neither form may
                ' exist.
                Assert.Empty(Directory.GetFiles(Programm.Ordner, "*_data.log"))
                Assert.False(File.Exists(Path.Combine(Programm.Ordner, Programm.Heute("alldata.log"))))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Filterlog_anlegen_pruefen_speichern_und_laden()
        Using z As New Zustand
            Using p As New Programm
                Dim k = p.Konfiguration()
                Programm.Ausfuehren(k, Sub()
                                           k.TabControl1.SelectedTab = k.TabPage_Logdatei
                                           k.ToolStripButton_New.PerformClick()
                                           k.TextBox_IP.Text = "10.0.0.9"
                                           k.TextBox_Filter.Text = "DENY"
                                       End Sub)
                ' Klick uses BeginInvoke because the incomplete entry raises a modal message box;
                ' Invoke would hang until it is answered, which Meldung then does.
                Programm.Klick(k, Function() k.ToolStripButton_Speichern)
                ' The expected text must match the program's message character for character,
                ' including its spelling.
                Assert.Equal("Die Konfiguration ist nict vollständig! Bitte alle Felder ausfüllen.", Programm.Meldung())
                ' The failure text of Registry_Read_Value shows that the rejected entry wrote no
                ' IP value.
                Assert.Equal("cannot read the string", Registry_Read_Value(Zustand.Schluessel & "\10.0.0.9", "IP"))

                Programm.Ausfuehren(k, Sub()
                                           k.TextBox_Logname.Text = "Firewall"
                                           k.CheckBox_CaseSensitiv.Checked = True
                                           k.CheckBox_Log_Pro_Tag.Checked = True
                                           k.ComboBox_Log_Max.SelectedItem = "Dateigröße"
                                           k.NumericUpDown_Size.Value = 3
                                           ' Now every field is filled, so no message box is
                                           ' expected and the click can run synchronously.
                                           k.ToolStripButton_Speichern.PerformClick()
                                       End Sub)
                Programm.Schliessen(k)
            End Using

            Using p As New Programm
                Dim k = p.Konfiguration()
                Assert.Contains("10.0.0.9", Programm.Ui(k, Function() k.ToolStripComboBox_Logfiles.Items.Cast(Of Object)().ToArray()))
                Programm.Ausfuehren(k, Sub() k.ToolStripComboBox_Logfiles.SelectedItem = "10.0.0.9")
                ' The size unit reads back as "MB" though the test never chose it, and the save
                ' button is disabled after selecting a stored entry.
                Assert.Equal({"10.0.0.9", "Firewall", "DENY", "True", "True", "Dateigröße", "MB", "3", "False"},
                             Programm.Ui(k, Function() Werte(k.TextBox_IP.Text, k.TextBox_Logname.Text, k.TextBox_Filter.Text, k.CheckBox_CaseSensitiv.Checked,
                                                             k.CheckBox_Log_Pro_Tag.Checked, k.ComboBox_Log_Max.SelectedItem, k.ComboBox_Log_Size_Typ.SelectedItem,
                                                             k.NumericUpDown_Size.Value, k.ToolStripButton_Speichern.Enabled)))
                Programm.Schliessen(k)
            End Using
        End Using
    End Sub
End Class
