<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hilfe
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button_Schliessen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 12)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(592, 403)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "IxraLor Syslog empfängt Syslog-Meldungen auf UDP-Port 514 und schreibt sie in Logdateien im Programmordner:" & vbLf & _
            "- alldata.log (oder JJJJMMTT_alldata.log pro Tag) mit den Meldungen aller Geräte," & vbLf & _
            "- <IP>_data.log je Gerät," & vbLf & _
            "- <IP>_<Logname>.log mit den Meldungen eines Geräts, die einen der Filter enthalten." & vbLf & vbLf & _
            "Live View: Datei wählen und Start drücken. Neue Zeilen erscheinen laufend in der Tabelle, Stop beendet die Anzeige." & vbLf & _
            "Datei View: ""Ausgewählte Datei anzeigen"" zeigt die ganze gewählte Datei." & vbLf & vbLf & _
            "Filter IP zeigt nur die Zeilen einer IP. Zeilen, deren Meldung ein Wort aus Highlight enthält (mehrere mit ; trennen), werden gelb. " & _
            "Doppelklick zeigt die ganze Meldung. Löschen leert die Tabelle, Zwischenablage kopiert sie." & vbLf & vbLf & _
            "Konfiguration: Logdateien an- und abschalten, pro Tag anlegen und nach Größe oder Alter begrenzen, Filter-Logs je IP anlegen " & _
            "sowie IxraLor Syslog als Windows-Dienst installieren, starten, stoppen, aktualisieren und entfernen. " & _
            "Ist der Dienst installiert, empfängt der Dienst die Meldungen und dieses Fenster zeigt nur die Dateien an."
        '
        'Button_Schliessen
        '
        Me.Button_Schliessen.Location = New System.Drawing.Point(529, 421)
        Me.Button_Schliessen.Name = "Button_Schliessen"
        Me.Button_Schliessen.Size = New System.Drawing.Size(75, 23)
        Me.Button_Schliessen.TabIndex = 1
        Me.Button_Schliessen.Text = "Schließen"
        Me.Button_Schliessen.UseVisualStyleBackColor = True
        '
        'Hilfe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 457)
        Me.Controls.Add(Me.Button_Schliessen)
        Me.Controls.Add(Me.RichTextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Hilfe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hilfe"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_Schliessen As System.Windows.Forms.Button
End Class
