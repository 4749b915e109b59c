Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Threading
Imports System.ServiceProcess

''' <summary>
''' Receives syslog datagrams on UDP port 514 in a background thread and queues them as delimited
''' records. A UI timer then writes each record to a global log, a per-sender log and optional
''' per-sender filtered logs, applying size or age retention from registry settings before each
''' write. The same form also views those log files: a file watcher marks changes, a second timer
''' rereads only the newly appended bytes of the selected file, and File_Show turns the lines into
''' grid rows. When a separate service is installed, the interactive instance skips listening and
''' only views files.
''' </summary>
Public Class Form1

	' Definieren eines UDP-Ports zum Lauschen eingehender Messages
	Dim Syslog_Thread As Thread

	' Definieren einer ArrayList zum Einpflegen eingehender Text-Messages
	Dim Syslog_Messages As ArrayList = ArrayList.Synchronized(New ArrayList(1))
	''' <summary>
	''' Lines read from a log file by File_Read that wait for File_Show to turn them into grid rows.
	''' Only the UI thread uses this list, unlike Syslog_Messages, which the listener thread also
	''' fills.
	''' </summary>
	Dim Syslog_Messages_File As New ArrayList(1)

	' Definieren eines IPEndpoints, um UDP-Messages emfangen zu können
	Dim ipeRemoteIpEndPoint As New IPEndPoint(IPAddress.Any, 0)

	' Definieren eines UDP-Clients als Listener-Port
	Dim udpcUDPClient As UdpClient

	' Definieren der Logdatei-Pfade
	Dim Syslog_LOG_Path As String = Application.StartupPath
	Dim Syslog_LOG_File As String
	''' <summary>
	''' Name of the global log behind the "_Alle Daten" entry. Form1_Load and File_Change recompute
	''' it with the same per-day rule Check_Logdatei_Global uses, so the viewer follows the file the
	''' writer is currently filling.
	''' </summary>
	Dim Syslog_AllData_File As String = ""
	Dim Syslog_Selected_Filename As String = ""
	''' <summary>
	''' Byte length of the selected file at the previous incremental File_Read. 0 means no read yet,
	''' and the Start button resets it so live view begins near the end of the file.
	''' </summary>
	Dim Syslog_AllData_Length_Last As Integer = 0

	''' <summary>
	''' Live-view state, either "stop" or "start"; TSB_StartStop switches on these exact strings.
	''' </summary>
	Dim Syslog_Status As String = "stop"
	''' <summary>
	''' Reentrancy guard for Timer_Filelog_Tick, set to 1 while a read runs. File_Show calls
	''' Application.DoEvents, which can dispatch another tick before the first one returns.
	''' </summary>
	Dim Syslog_File_Read_Status As Integer = 0
	''' <summary>
	''' File_Change and the Start button set this to 1 to request a reread. Timer_Filelog_Tick
	''' resets it to 0 before reading, so a change that arrives during the read requests another
	''' pass.
	''' </summary>
	Dim Syslog_File_Read_File As Integer = 0
	''' <summary>
	''' Suffix for the status bar: "- Live View", "- Datei View", or empty while stopped.
	''' </summary>
	Dim Syslog_Connect_Status As String = ""

	''' <summary>
	''' Scratch values for the per-sender filtered log. Timer_Systlog_Tick refills them from the
	''' sender's registry subkey for each queued record.
	''' </summary>
	Dim Syslog_Spezial_Logname As String = ""
	Dim Syslog_Spezial_CaseSensitive As String = ""
	Dim Syslog_Spezial_Filter As String = ""
	Dim Syslog_Spezial_Write As Boolean = False

	''' <summary>
	''' Name of the file File_Read last copied, also shown in the status bar; it is cleared whenever
	''' live view stops.
	''' </summary>
	Dim sDateipfad As String
	''' <summary>
	''' Progress counters that File_Show writes and Timer_Status_Tick copies into the status-bar
	''' progress bar. This works because File_Show yields with DoEvents while it runs.
	''' </summary>
	Dim ProgressBar_Value As Integer
	Dim ProgressBar_Max As Integer

	''' <summary>
	''' Backing table of the grid. Its five column names are the names used for column widths,
	''' highlighting and the double-click dialog.
	''' </summary>
	Dim dtable_Anwendungen As New DataTable

	''' <summary>
	''' Last global log name announced in the service log, so Check_Logdatei_Global announces each
	''' new name only once, e.g. once per day in per-day mode.
	''' </summary>
	Dim Logdatei_Global_Name As String = ""
	''' <summary>
	''' Per-sender and filtered log names already announced in the service log. Each new name,
	''' including each new date prefix, is added once and never removed.
	''' </summary>
	Dim Logdatei_Devices_Name As New ArrayList(1)
	Dim Logdatei_Devices_Name_Events As New ArrayList(1)

	''' <summary>
	''' Prepares the interactive instance: grid columns, file list, current global log name, EULA
	''' acceptance and extraction of the embedded service executable.
	''' </summary>
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Service Parameter abfragen
		IxraLorSyslog_Arguments()

		' Dienst überprüfen ob installiert
		IxraLorSyslog_IsServiceInstalled()

		' Running as a service is decided before any UI setup. The service instance therefore
		' returns after one log line, with no grid columns, EULA dialog or service-file check, and
		' Form1_Shown then starts its listener.
		If Syslog_IsRunningAsService = True Then
			LogFile_Write_Dienst("IxraLor Syslog läuft als Service")
			Exit Sub
		End If

		' Spalten für Syslog Daten erstellen
		Try
			dtable_Anwendungen.Columns.Add(New DataColumn("IP", GetType(String)))
			dtable_Anwendungen.Columns.Add(New DataColumn("Date", GetType(String)))
			dtable_Anwendungen.Columns.Add(New DataColumn("Facility", GetType(String)))
			dtable_Anwendungen.Columns.Add(New DataColumn("Priority", GetType(String)))
			dtable_Anwendungen.Columns.Add(New DataColumn("Message", GetType(String)))
			' Binding after the columns exist lets the grid generate one column per table column,
			' which the width settings below address by name.
			DataGridView_Syslog.DataSource = dtable_Anwendungen

			DataGridView_Syslog.Columns("IP").Width = 95
			DataGridView_Syslog.Columns("Date").Width = 115
			DataGridView_Syslog.Columns("Facility").Width = 65
			DataGridView_Syslog.Columns("Priority").Width = 65
			DataGridView_Syslog.Columns("Message").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
		Catch ex As Exception
		End Try

		' Titelzeile mit Version beschriften
		Me.Text = "IxraLor Syslog v:" & Application.ProductVersion

		' IP-Filter auf All setzen
		ComboBox_IP.SelectedItem = "Alle"

		' Datei-Filter auf All setzen
		Combobox_Files_AddItems()

		' Alle Daten zurücksetzen
		If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag") = "False" Then
			' Only the exact value "False" gives the single file alldata.log. Any other value,
			' including a missing one, gives the dated name yyyyMMdd_alldata.log.
			Syslog_AllData_File = "alldata.log"
		Else
			Syslog_AllData_File = Date.Now.ToString("yyyyMMdd") & "_alldata.log"
		End If

		' EULA anzeigen
		If RegistryUserReadValue("Software\Garnono Soldevel\Syslog", "EULA") <> "1" Then
			EULA.ShowDialog()

			' Acceptance counts only when the EULA value reads "1" after the dialog closes.
			' Anything else closes the form, which Form1_Shown then detects through IsDisposed.
			If RegistryUserReadValue("Software\Garnono Soldevel\Syslog", "EULA") <> "1" Then
				Me.Close()
			End If
		End If

		Try
			' The service executable is written next to the program from an embedded resource only
			' when no file of that name exists, so an existing file is not overwritten. A
			' differing file version only shows a warning, and any IO error here is ignored.
			If File.Exists(Application.StartupPath & "\MSoldevel Syslog Service.exe") = False Then
				File.WriteAllBytes(Application.StartupPath & "\MSoldevel Syslog Service.exe", My.Resources.IxraLor_Syslog_Service)
			End If

			If Syslog_Service_Version <> System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.StartupPath & "\MSoldevel Syslog Service.exe").FileVersion Then
				MsgBox("Es ist ein neue Dienstdatei vorhanden. Bitte führen Sie ein Update durch!", MsgBoxStyle.Critical, "Update erforderlich!")
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		' Mono löst Shown auch für ein in Form1_Load geschlossenes Fenster aus (EULA abgelehnt)
		If Me.IsDisposed Then Exit Sub

		' With a service installed, only the instance started with the SERVICE argument listens.
		' The interactive instance starts neither the listener thread nor the queue timer and only
		' views log files.
		If Syslog_Service_IsInstalled = True And Syslog_IsRunningAsService = False Then
			Exit Sub
		End If

		' Thread starten, um zu lauschen
		LogFile_Write_Dienst(" -> Start Thread")
		' The listener runs on its own thread because UdpClient.Receive blocks. It hands data to
		' the UI side only through the synchronized Syslog_Messages list, which Timer_Systlog
		' drains.
		Syslog_Thread = New Thread(New ThreadStart(AddressOf Me.ListenForSyslogs))
		Syslog_Thread.Start()

		Timer_Systlog.Enabled = True
	End Sub

	Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Netzwerklistener schließen
		Try
			' Closing the client first makes the blocking Receive in ListenForSyslogs throw, which
			' ends its loop. Each step sits in a Try because the client and the thread are Nothing
			' when Form1_Shown returned early.
			udpcUDPClient.Close()
		Catch ex As Exception
		End Try
		Timer_Systlog.Stop()

		Try
			' Join waits until the listener thread has finished, so no record is queued after the
			' form has closed.
			Syslog_Thread.Abort()
			Syslog_Thread.Join()
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
		' Unter Mono endet die Nachrichtenschleife sonst nicht, wenn das Fenster während Application.DoEvents geschlossen wird
		Application.ExitThread()
	End Sub

	''' <summary>
	''' Port 514 is bound inside the Try, so if the port is already in use the thread ends without
	''' any message and nothing is received.
	''' </summary>
	Private Sub ListenForSyslogs()
		' UDP-Listener starten
		LogFile_Write_Dienst(" -> Warten auf Daten")

		Dim arrReceivedBytes As Byte()
		Dim strReceivedSyslogs As String
		Dim strFromIp As String

		Try
			udpcUDPClient = New UdpClient(514)
			Do
				' Empfangen eines Syslogs und Speichern des Inhalts inklusive Port sowie IP des Senders
				arrReceivedBytes = udpcUDPClient.Receive(ipeRemoteIpEndPoint)

				' Ergebnis umwandeln
				strReceivedSyslogs = System.Text.Encoding.ASCII.GetString(arrReceivedBytes)
				' Receive overwrote ipeRemoteIpEndPoint with the sender's address and port, and
				' only the address is kept. The ASCII decoding above turns every byte above 127
				' into a question mark.
				strFromIp = ipeRemoteIpEndPoint.Address.ToString

				' Empfangene Syslogs in der Listbox ausgeben; ein Datagramm ohne lesbare Priorität wird verworfen
				Try
					FillLog(strReceivedSyslogs, strFromIp)
				Catch ex As Exception
				End Try

				strReceivedSyslogs = ""
			Loop
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Converts one datagram into a queue record: sender IP, receive time, this computer's name,
	''' facility, severity, the fixed protocol "UDP" and the message, joined by Syslog_Splitter. An
	''' unparsable priority throws out of GetSyslogPriority before anything is queued, and
	''' ListenForSyslogs then discards the datagram.
	''' </summary>
	Private Sub FillLog(ByVal sSyslog As String, ByVal sFromIp As String)
		Dim sPriority As String

		' Hole Priority und Facility
		sPriority = GetSyslogPriority(sSyslog)

		' Lösche alle Zeilenumbrüche
		sSyslog = sSyslog.Replace(vbNewLine, "")

		' Stelle ist rechts vom sSyslog versteckt!!!
		sSyslog = Mid(sSyslog, InStr(sSyslog, ">") + 1, Len(sSyslog))
		' The Mid above dropped everything up to the first '>', so "<34>link down" keeps "link
		' down". Without a '>', InStr returns 0 and the whole text stays.
		sSyslog = Trim(sSyslog)

		' Hier wird der Text gesplittet. Notwendig, um die verschiedenen Sub-Funktionen aufzurufen.
		' Wichtig, den Text ganz am Ende abzusplitten. Er soll auch den Daten folgen.
		Syslog_Messages.Add(sFromIp & Syslog_Splitter & Now & Syslog_Splitter & Environment.GetEnvironmentVariable("COMPUTERNAME") & Syslog_Splitter & sPriority.Split(" ").GetValue(0) & Syslog_Splitter & sPriority.Split(" ").GetValue(1) & Syslog_Splitter & "UDP" & Syslog_Splitter & sSyslog)
	End Sub

	''' <summary>
	''' Takes the number between the first '&lt;' and the first '&gt;' and splits it as priority =
	''' facility * 8 + severity. It returns both names separated by one space, e.g. "&lt;34&gt;"
	''' gives facility 4 and severity 34 - 32 = 2, so "security Critical". FillLog relies on that
	''' single space and on the facility names containing none.
	''' </summary>
	Private Function GetSyslogPriority(ByVal sSyslog As String) As String
		' Text with no '<' before the first '>' leaves no second element, and a non-numeric value
		' fails CInt; both throw to the caller.
		Dim priority As Integer = CInt(sSyslog.Split(">").GetValue(0).ToString.Split("<").GetValue(1))

		' Priorität der Facility ermitteln
		Dim facilityResult As String
		' Math.Floor returns a Double that is converted to Integer. Priority 191 gives facility 23
		' and severity 7, the highest pair with a named facility.
		Dim facilityNumeric As Integer = Math.Floor(priority / 8)
		Dim severity As Integer = priority - facilityNumeric * 8
		' Facility values of 24 and up, e.g. from priority 200, fall to "fERROR", while the
		' severity part is still named on its own.
		Select Case facilityNumeric
			Case 0
				facilityResult = "kernel"
			Case 1
				facilityResult = "user-level"
			Case 2
				facilityResult = "mail"
			Case 3
				facilityResult = "system"
			Case 4
				facilityResult = "security"
			Case 5
				facilityResult = "syslog"
			Case 6
				facilityResult = "printer"
			Case 7
				facilityResult = "network"
			Case 8
				facilityResult = "uucp"
			Case 9
				facilityResult = "time"
			Case 10
				facilityResult = "security"
			Case 11
				facilityResult = "ftp"
			Case 12
				facilityResult = "ntp"
			Case 13
				facilityResult = "logaudit"
			Case 14
				facilityResult = "logalert"
			Case 15
				facilityResult = "clock"
			Case 16
				facilityResult = "local0"
			Case 17
				facilityResult = "local1"
			Case 18
				facilityResult = "local2"
			Case 19
				facilityResult = "local3"
			Case 20
				facilityResult = "local4"
			Case 21
				facilityResult = "local5"
			Case 22
				facilityResult = "local6"
			Case 23
				facilityResult = "local7"
			Case Else
				facilityResult = "fERROR"
		End Select

		' Severity der Priority ermitteln
		Select Case severity
			Case 0
				facilityResult += " Emergency"
			Case 1
				facilityResult += " Alert"
			Case 2
				facilityResult += " Critical"
			Case 3
				facilityResult += " Error"
			Case 4
				facilityResult += " Warning"
			Case 5
				facilityResult += " Notice"
			Case 6
				facilityResult += " Info"
			Case 7
				facilityResult += " Debug"
			Case Else
				facilityResult += " sERROR"
		End Select

		' Any result with an unknown facility or severity is also written to error.log in the
		' program folder, quoting the first six characters of the datagram.
		If facilityResult.Contains("ERROR") Then
			LogFile_Write(Syslog_LOG_Path & "\error.log", "ERROR [GetSyslogPriority] Search '" & sSyslog.Substring(0, 6) & "' Result '" & facilityResult & "'")
		End If

		Return facilityResult
	End Function

	''' <summary>
	''' Lists every *.log file in the program folder except the service's own _Dienst.log, skipping
	''' names already present. It then selects the "_Alle Daten" entry, which File_Read maps to
	''' Syslog_AllData_File.
	''' </summary>
	Private Sub Combobox_Files_AddItems()
		Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(Application.StartupPath)
		Dim aryFi As IO.FileInfo() = di.GetFiles("*.log")
		Dim fi As IO.FileInfo

		For Each fi In aryFi
			If fi.Name <> "_Dienst.log" Then
				If ComboBox_Files.Items.Contains(fi.Name) = False Then
					ComboBox_Files.Items.Add(fi.Name)
				End If
			End If
		Next

		ComboBox_Files.SelectedItem = "_Alle Daten"
	End Sub

	''' <summary>
	''' Drains the queue one record at a time, always reading index 0 and removing it only after
	''' every write. Records therefore keep arrival order while the listener thread appends at the
	''' end. Registry settings are read again for each record, so a configuration change applies to
	''' the next message without a restart.
	''' </summary>
	Private Sub Timer_Systlog_Tick(sender As Object, e As EventArgs) Handles Timer_Systlog.Tick
		Do Until Syslog_Messages.Count = 0
			Dim aryText() As String

			' Splitt nach Syslog_Splitter. Array wie folgt 0=IP; 1=Datum; 2=Computername; 3=Facility; 4=Priority; 5=Protokoll; 6=Message
			aryText = Split(Syslog_Messages.Item(0), Syslog_Splitter)

			' globale Logdatei
			If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLog").ToLower <> "false" Then
				' Both switches compare case-insensitively against "false". A value that cannot be
				' read (the code treats "cannot read the string" as not found) therefore leaves
				' the log enabled.
				LogFile_Write(Check_Logdatei_Global, Syslog_Messages.Item(0))
			End If

			' Device Logdatei
			If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLog").ToLower <> "false" Then
				LogFile_Write(Check_Logdatei_Device(aryText(0)), Syslog_Messages.Item(0))
			End If

			' Device Event
			Syslog_Spezial_Logname = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & aryText(0), "Logname")
			' The flag is reset for each record, so a match on one message never carries over to
			' the next.
			Syslog_Spezial_Write = False
			' A sender gets a filtered log only if the registry subkey named after its IP holds a
			' Logname value.
			If Syslog_Spezial_Logname <> "cannot read the string" Then
				Syslog_Spezial_CaseSensitive = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & aryText(0), "CaseSensitive")
				Syslog_Spezial_Filter = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & aryText(0), "Filter")

				' Filter holds one term per line, split on LF, with surrounding whitespace trimmed
				' and blank lines skipped. The first term found anywhere in the whole record, not
				' only in the message, selects it. Only "false" in any casing makes matching
				' case-insensitive, so the term "error" then matches "Error". Any other value,
				' including a missing one, keeps matching case-sensitive.
				If Syslog_Spezial_CaseSensitive.ToLower = "false" Then
					For Each sMessage As String In Syslog_Spezial_Filter.Split(vbLf)
						If sMessage.Trim() <> "" AndAlso Syslog_Messages.Item(0).ToString.ToLower.Contains(sMessage.Trim().ToLower) = True Then
							Syslog_Spezial_Write = True
							Exit For
						End If
					Next
				Else
					For Each sMessage As String In Syslog_Spezial_Filter.Split(vbLf)
						If sMessage.Trim() <> "" AndAlso Syslog_Messages.Item(0).ToString.Contains(sMessage.Trim()) = True Then
							Syslog_Spezial_Write = True
							Exit For
						End If
					Next
				End If

				If Syslog_Spezial_Write = True Then
					LogFile_Write(Check_Logdatei_Device_Events(aryText(0), Syslog_Spezial_Logname), Syslog_Messages.Item(0))
				End If
			End If

			' An exception above leaves the record at index 0, so the next tick starts with it
			' again.
			Syslog_Messages.RemoveAt(0)

			' DoEvents keeps the window responsive while a long backlog is drained.
			Application.DoEvents()
		Loop
	End Sub

	''' <summary>
	''' Runs while live view is started. When File_Change or Start has requested a read, it reads
	''' the newly appended part of the selected file and appends it to the grid.
	''' </summary>
	Private Sub Timer_Filelog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Filelog.Tick
		' Status 1 means an earlier tick is still inside File_Read or File_Show, reentered through
		' DoEvents. The tick then does nothing, and the pending request stays for a later tick.
		If Syslog_File_Read_Status = 0 Then
			Syslog_File_Read_Status = 1

			If Syslog_File_Read_File = 1 Then
				Syslog_File_Read_File = 0
				File_Read(False)
				File_Show(False)
			End If

			Syslog_File_Read_Status = 0
		End If
	End Sub

	''' <summary>
	''' Shows whether the service is registered and its current state, plus the view suffix and file
	''' name. It also mirrors File_Show's progress counters into the status-bar progress bar.
	''' </summary>
	Private Sub Timer_Status_Tick(sender As Object, e As EventArgs) Handles Timer_Status.Tick
		' The service counts as installed here only when its key's DisplayName equals the service
		' name exactly. The ServiceController is disposed right after its Status is read.
		If Registry_Read_Value("SYSTEM\CurrentControlSet\Services\IxraLorSyslog", "DisplayName") = "IxraLorSyslog" Then
			Dim sc As New ServiceProcess.ServiceController("IxraLorSyslog")
			ToolStripStatusLabel_Dienststatus.Text = "Dienst Installiert - " & sc.Status.ToString & " " & Syslog_Connect_Status & " " & sDateipfad
			sc.Dispose()
		Else
			ToolStripStatusLabel_Dienststatus.Text = "Dienst NICHT installiert " & Syslog_Connect_Status & " " & sDateipfad
		End If

		' The Try absorbs the exception the progress bar throws when Value lies outside 0 to
		' Maximum.
		Try
			TS_ProgressBar.Maximum = ProgressBar_Max
			TS_ProgressBar.Value = ProgressBar_Value
			TS_ProgessBar_Label.Text = ProgressBar_Value & "/" & ProgressBar_Max
		Catch ex As Exception
		End Try

		Application.DoEvents()
	End Sub

	''' <summary>
	''' Copies the selected file to _Dienstd.bak in the TEMP folder and reads that copy, so the
	''' viewer does not hold open the log the writer is using. With Read_all it reads the whole
	''' copy; otherwise it reads only the bytes added since Syslog_AllData_Length_Last. Non-empty
	''' lines go to Syslog_Messages_File for File_Show.
	''' </summary>
	Private Sub File_Read(ByVal Read_all As Boolean)
		Dim Find_Alldata_Last As Boolean = False
		Dim sFileContent As String
		Dim Dateilaenge_max As Integer

		' Datei auswählen
		If ComboBox_Files.SelectedItem = "_Alle Daten" Then
			sDateipfad = Syslog_AllData_File
		Else
			sDateipfad = ComboBox_Files.SelectedItem
		End If

		' DienstDatei kopieren und somit die Nutzungssprerrung aufheben
		Dim Dateipfad As String = Environment.GetEnvironmentVariable("TEMP") & "\_Dienstd.bak"
		' If the copy fails, e.g. because the file was just deleted, the method returns before
		' touching the stored length, so the next read covers the same range.
		Try
			File.Copy(sDateipfad, Dateipfad, True)
		Catch ex As Exception
			Exit Sub
		End Try

		' Nutze die DienstDatei und nicht die Turbodatei
		Dim DateiInfo As New FileInfo(Dateipfad)

		If Read_all = False Then
			' On the first incremental read, a file longer than 3000 bytes is read from 3000 bytes
			' before its end instead of from its start. Find_Alldata_Last marks that the first
			' piece read may be a cut line.
			If Syslog_AllData_Length_Last = 0 And DateiInfo.Length > 3000 Then
				Syslog_AllData_Length_Last = DateiInfo.Length - 3000
				Find_Alldata_Last = True
			End If
			' This is a negative count of bytes back from the end. For a 10000-byte file on the
			' first read, the line above stores 7000, giving -3000, so the seek lands at byte
			' 7000. A later length of 10500 gives 10000 - 10500 = -500, the 500 new bytes. With
			' Read_all the value stays 0 and the whole file is read.
			Dateilaenge_max = Syslog_AllData_Length_Last - DateiInfo.Length
		End If


		' An empty copy in full-read mode fails this test; sFileContent then stays Nothing, the
		' Split below throws into the empty Catch, and nothing is queued. If the file shrank, the
		' value is positive: either this test fails or the seek lands past the end, so nothing new
		' is read.
		If Dateilaenge_max < DateiInfo.Length Then
			Using SR As StreamReader = New StreamReader(Dateipfad)
				If Read_all = False Then
					SR.BaseStream.Seek(Dateilaenge_max, SeekOrigin.End)
				End If
				sFileContent = SR.ReadToEnd()
			End Using
		End If

		' The new length is stored even when nothing was read, so later reads continue from this
		' size.
		If Read_all = False Then Syslog_AllData_Length_Last = DateiInfo.Length

		Try
			' Blank lines are skipped. After a 3000-byte tail read, the first piece is dropped
			' because it may begin in the middle of a line.
			For Each xZeile As String In sFileContent.Split(vbNewLine)
				If Find_Alldata_Last = True Then
					Find_Alldata_Last = False
				Else
					If xZeile.Trim <> "" Then
						Syslog_Messages_File.Add(xZeile)
					End If
				End If
			Next
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Turns each buffered line into a grid row, splitting on Syslog_FileSplitter. Field 0 is the
	''' IP, 1 the date, 3 the facility, 4 the severity (shown as Priority) and 6 the message; fields
	''' 2 and 5 are not shown. With Read_all the table is emptied first; otherwise rows are appended
	''' to what live view already shows. The buffer is cleared at the end.
	''' </summary>
	Private Sub File_Show(ByVal Read_all As Boolean)
		Dim aryText() As String

		' Progressbar zurücksetzen
		ProgressBar_Value = 0

		' Tabelle zurücksetzen um erneute leer einzufüllen. Geht wesentlich schneller
		If Read_all = True Then
			' Clearing and unbinding before a full load lets rows be added without the grid
			' reacting to each one; the table is bound again after the loop.
			dtable_Anwendungen.Rows.Clear()
			DataGridView_Syslog.DataSource = Nothing
		End If

		' Progressbar initialisieren
		ProgressBar_Max = Syslog_Messages_File.Count

		' Liste abarbeiten
		For Each sZeile As String In Syslog_Messages_File
			Dim neueZeile As DataRow
			' Teile nach FileSplitter auf
			aryText = Split(sZeile, Syslog_FileSplitter)

			' Progressbar weiterzählen
			ProgressBar_Value += 1

			' IP anhand ersten Wert einfüllen
			Dim sIP As String = aryText(0).Trim

			' Prüfen, ob IP schon vorhanden ist. Falls nein, einfügen
			Try
				' A line with fewer than four fields throws on aryText(3) and is left out of the
				' IP list without any message.
				If aryText(3) <> "" AndAlso ComboBox_IP.Items.Contains(sIP) = False AndAlso sIP <> "" Then
					ComboBox_IP.Items.Add(sIP)
				End If
			Catch ex As Exception
			End Try

			' Prüfen, ob IP Filter greift. Kein IP-Filter wird auch angezeigt
			If ComboBox_IP.SelectedItem = "Alle" Or ComboBox_IP.SelectedItem = sIP Then
				' Only rows whose IP exactly equals the selected filter entry are added, or all
				' rows when "Alle" is selected. A line with fewer than seven fields throws at
				' aryText(6) before Rows.Add, so it is dropped.
				Try
					neueZeile = dtable_Anwendungen.NewRow()
					neueZeile("IP") = sIP
					neueZeile("Date") = aryText(1)
					neueZeile("Facility") = aryText(3)
					neueZeile("Priority") = aryText(4)
					neueZeile("Message") = aryText(6)
					dtable_Anwendungen.Rows.Add(neueZeile)
				Catch ex As Exception
				End Try
			End If

			' DoEvents lets the status timer show progress while large files load, which is also
			' why Timer_Filelog_Tick needs its reentrancy guard.
			Application.DoEvents()
		Next

		' Array löschen
		Syslog_Messages_File.Clear()

		' Rebinding restores the grid after a full load's unbinding; in incremental mode the table
		' was never unbound.
		DataGridView_Syslog.DataSource = dtable_Anwendungen

		Application.DoEvents()

		' 1. Formatierung beim Starten
		Try
			' Widths are set again only after a full load. Setting DataSource to Nothing drops the
			' generated columns, and rebinding recreates them with default widths.
			If Read_all = True Then
				DataGridView_Syslog.Columns("IP").Width = 95
				DataGridView_Syslog.Columns("Date").Width = 115
				DataGridView_Syslog.Columns("Facility").Width = 65
				DataGridView_Syslog.Columns("Priority").Width = 65
				DataGridView_Syslog.Columns("Message").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
			End If
		Catch ex As Exception
		End Try

		' Autoscroll
		Try
			' Scrolls the last row into view. On an empty grid the index is -1, and the resulting
			' exception is ignored.
			If CheckBox_Autoscroll.Checked = True Then
				DataGridView_Syslog.FirstDisplayedScrollingRowIndex = DataGridView_Syslog.RowCount - 1
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Colors a row yellow when its Message contains any term from TextBox_Highlight split on ';',
	''' so "link;fail" marks messages containing "link" or "fail". Matching is case-sensitive, and
	''' terms are not trimmed for the search. Other rows, and all rows while the box is blank, are
	''' set back to white.
	''' </summary>
	Private Sub DataGridView_Syslog_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView_Syslog.RowPostPaint
		' https://msdn.microsoft.com/de-de/library/ms171014(v=vs.110).aspx
		Dim CurrentRow As DataGridViewRow = DataGridView_Syslog.Rows(e.RowIndex)
		Dim SelectedColor As Color = Drawing.Color.White

		Try
			If TextBox_Highlight.Text.Trim <> "" Then
				SelectedColor = Drawing.Color.White
				For Each sHighlight_Item As String In TextBox_Highlight.Text.Split(";")
					If CurrentRow.Cells("Message").Value.ToString.Contains(sHighlight_Item) And sHighlight_Item.Trim <> "" Then
						SelectedColor = Drawing.Color.Yellow
					End If
				Next
			End If

			' The row is invalidated only when its color actually changes, so it repaints once
			' with the new color instead of invalidating itself on every post-paint.
			If DataGridView_Syslog.Rows(e.RowIndex).DefaultCellStyle.BackColor <> SelectedColor Then DataGridView_Syslog.InvalidateRow(e.RowIndex)
			DataGridView_Syslog.Rows(e.RowIndex).DefaultCellStyle.BackColor = SelectedColor
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Alternative loader that empties Syslog_Messages_File item by item. It adds rows straight to
	''' the unbound grid rather than to dtable_Anwendungen, highlights by the facility field instead
	''' of the message, and scrolls after each row. At the end it binds the grid to neueTabelle.
	''' </summary>
	Private Sub File_Show_Archiv()
		Dim aryText() As String
		Dim neueTabelle As New DataTable

		Try
			neueTabelle.Columns.Add(New DataColumn("Tabelle_Label_IP", GetType(String)))
			neueTabelle.Columns.Add(New DataColumn("Tabelle_Label_Datum", GetType(String)))
			neueTabelle.Columns.Add(New DataColumn("Tabelle_Label_Faci", GetType(String)))
			neueTabelle.Columns.Add(New DataColumn("Tabelle_Label_Prio", GetType(String)))
			neueTabelle.Columns.Add(New DataColumn("Tabelle_Label_Message", GetType(String)))
		Catch ex As Exception
		End Try

		DataGridView_Syslog.DataSource = Nothing

		Do Until Syslog_Messages_File.Count = 0


			' Teile nach FileSplitter auf
			aryText = Split(Syslog_Messages_File.Item(0), Syslog_FileSplitter)

			' IP anhand ersten Wert einfüllen
			Dim sIP As String = aryText(0).Trim

			' Prüfen, ob IP schon vorhanden ist. Falls nein, einfügen
			Try
				If aryText(3) <> "" AndAlso ComboBox_IP.Items.Contains(sIP) = False AndAlso sIP <> "" Then
					ComboBox_IP.Items.Add(sIP)
				End If
			Catch ex As Exception
			End Try

			' Prüfen, ob IP Filter greift. Kein IP-Filter wird auch angezeigt
			If ComboBox_IP.SelectedItem = "Alle" Or ComboBox_IP.SelectedItem = sIP Then
				Try
					neueTabelle.NewRow()
					DataGridView_Syslog.Rows.Add(aryText(0), aryText(1), aryText(3), aryText(4), aryText(6))

					Dim sHighlight As String = aryText(3)

					Try
						If TextBox_Highlight.Text.Trim <> "" Then
							For Each sHighlight_Item As String In TextBox_Highlight.Text.Split(";")
								If sHighlight.Contains(sHighlight_Item) Then
									DataGridView_Syslog.Rows(DataGridView_Syslog.Rows.Count - 1).DefaultCellStyle.BackColor = Drawing.Color.Yellow
								End If
							Next
						End If
					Catch ex As Exception
					End Try

					If CheckBox_Autoscroll.Checked = True Then
						DataGridView_Syslog.FirstDisplayedScrollingRowIndex = DataGridView_Syslog.RowCount - 1
					End If
				Catch ex As Exception
				End Try
			End If

			Syslog_Messages_File.RemoveAt(0)
			Application.DoEvents()
		Loop

		DataGridView_Syslog.DataSource = neueTabelle
	End Sub

	''' <summary>
	''' Returns the name of the global log file and first enforces its retention setting. "MB" or
	''' "GB" compare the size with AlleDatenLogmaxsize, "Tage" compares the age in days with the
	''' same value, and any other type skips retention. A file over the limit is copied to a .bak
	''' name, replacing any earlier backup, and then deleted, so the caller's next write starts a
	''' fresh file.
	''' </summary>
	Private Function Check_Logdatei_Global() As String
		Dim Dateilaenge As Single
		Dim Dateilaenge_max_file As String
		Dim Dateiname As String

		' Logdateiname ermitteln
		Dim Dateilaenge_max_typ As String = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxtyp")
		Dim Dateilaenge_max_Multiplikator As Integer = 1

		' Only the exact value "False" gives the single file alldata.log. Any other value gives a
		' daily file, so a new name begins each day.
		If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag") = "False" Then
			Dateiname = "alldata.log"
		Else
			Dateiname = Date.Now.ToString("yyyyMMdd") & "_alldata.log"
		End If

		' Wenn ein neuer Dataname anhand des Datums entsteht
		If Logdatei_Global_Name <> Dateiname Then
			LogFile_Write_Dienst(" -> Globale Logdatei """ & Dateiname & """ LogProTag=" & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag") & " LogMaxTyp=" & Dateilaenge_max_typ & " LogMaxSize=" & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize"))
			Logdatei_Global_Name = Dateiname
		End If

		' In MB umwandeln
		Select Case Dateilaenge_max_typ
			' Sizes are converted to MB, and divided by 1024 once more for "GB". A 3221225472-byte
			' file is 3072 MB, or 3 GB, and the limit is compared in the same unit.
			Case "MB", "GB"
				If Dateilaenge_max_typ = "GB" Then
					Dateilaenge_max_Multiplikator = 1024
				End If

				' Überprüfung, ob Anzahl Dateien größer ist.
				If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag") = "True" Then

					' Files are visited newest first, so the total covers all daily files and the
					' last one visited is the oldest by last write time. That file is removed when
					' the total exceeds the limit: 60, 30 and 20 MB against a 100 MB limit total
					' 110. The pattern needs the underscore, so the undated alldata.log is not
					' counted.
					For Each datei As FileInfo In (From f In New DirectoryInfo(Application.StartupPath).GetFiles("*_alldata.log", SearchOption.TopDirectoryOnly) Order By f.LastWriteTime).Reverse
						Dateilaenge = Dateilaenge + (My.Computer.FileSystem.GetFileInfo(datei.FullName).Length / 1024 / 1024 / Dateilaenge_max_Multiplikator)
						Dateilaenge_max_file = datei.FullName
					Next

					' The limit goes through CInt, so the stored value must be a whole number.
					If Dateilaenge > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize")) Then
						LogFile_Write_Dienst(" -> Globale Logdatein Größe=" & Dateilaenge & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize") & Dateilaenge_max_typ)

						If File.Exists(Dateilaenge_max_file) Then
							Try
								File.Copy(Dateilaenge_max_file, Application.StartupPath & "\alldata.log.bak", True)
								File.Delete(Dateilaenge_max_file)
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & Dateilaenge_max_file & """")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & Dateilaenge_max_file & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				Else
					' Single-file mode checks only the current file; when it exceeds the limit, it
					' is moved to <name>.bak.
					If File.Exists(Application.StartupPath & "\" & Dateiname) Then
						Dateilaenge = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\" & Dateiname).Length / 1024 / 1024 / Dateilaenge_max_Multiplikator

						If Dateilaenge > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize")) Then
							LogFile_Write_Dienst(" -> Globale Logdatein Größe=" & Dateilaenge & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(Application.StartupPath & "\" & Dateiname, Application.StartupPath & "\" & Dateiname & ".bak", True)
								File.Delete(Application.StartupPath & "\" & Dateiname)
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & Application.StartupPath & "\" & Dateiname & """ Backupdatei=" & Application.StartupPath & "\" & Dateiname & ".bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & Application.StartupPath & "\" & Dateiname & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				End If
			' In daily mode every dated file is checked, oldest first, and each older than the
			' limit is deleted. All of them are copied to the same alldata.log.bak, so only the
			' last one deleted remains there.
			Case "Tage"
				' Sehr aufwändig. Es müsste die Anzahl alle Dateien ordentlich durchlaufen werden.
				' Reguläre Auftreten maximal 1-2 Dateien. Prüfung auf eine Datei reicht aus.

				' Überprüfung, ob Anzahl Dateien größer ist.
				If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag") = "True" Then
					For Each datei As FileInfo In (From f In New DirectoryInfo(Application.StartupPath).GetFiles("*_alldata.log", SearchOption.TopDirectoryOnly) Order By f.LastWriteTime)
						' DateDiff with DateInterval.Day counts the day boundaries crossed. With a
						' limit of 7, a file last written eight days ago is removed, and one
						' written seven days ago is kept.
						Dim Dateialter As Integer = DateDiff(DateInterval.Day, datei.LastWriteTime, Date.Now)

						If Dateialter > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize")) Then
							LogFile_Write_Dienst(" -> Globale Logdatei Alter=" & Dateialter & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(datei.FullName, Application.StartupPath & "\alldata.log.bak", True)
								File.Delete(datei.FullName)
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & datei.FullName & """ Backupdatei=" & Application.StartupPath & "\alldata.log.bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & datei.FullName & """ ERROR=" & ex.Message)
							End Try
						End If
					Next

				Else
					If File.Exists(Application.StartupPath & "\" & Dateiname) Then
						' Single-file mode measures age from the creation time, not the last
						' write. A continuously written alldata.log is therefore still rotated
						' once it was created more than the limit in days ago.
						Dim Dateialter As Integer = DateDiff(DateInterval.Day, My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\" & Dateiname).CreationTime, Date.Now)

						If Dateialter > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize")) Then
							LogFile_Write_Dienst(" -> Globale Logdatei Alter=" & Dateialter & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(Application.StartupPath & "\" & Dateiname, Application.StartupPath & "\" & Dateiname & ".bak", True)
								File.Delete(Application.StartupPath & "\" & Dateiname)
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & Application.StartupPath & "\" & Dateiname & """ Backupdatei=" & Application.StartupPath & "\" & Dateiname & ".bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Globale Logdatei """ & Application.StartupPath & "\" & Dateiname & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				End If
		End Select

		Return Dateiname
	End Function

	''' <summary>
	''' Same naming and retention logic as Check_Logdatei_Global, for one sender's log. The name is
	''' &lt;IP&gt;_data.log or yyyyMMdd_&lt;IP&gt;_data.log, and the settings come from the
	''' AlleDatenDeviceLog values.
	''' </summary>
	Private Function Check_Logdatei_Device(Logdatei_Hostname As String) As String
		Dim Dateilaenge As Single
		Dim Dateilaenge_max_file As String
		Dim Dateiname As String

		' Logdateiname ermitteln
		Dim Dateilaenge_max_typ As String = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxtyp")
		Dim Dateilaenge_max_Multiplikator As Integer = 1

		If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogproTag") = "False" Then
			Dateiname = Logdatei_Hostname & "_data.log"
		Else
			Dateiname = Date.Now.ToString("yyyyMMdd") & "_" & Logdatei_Hostname & "_data.log"
		End If

		' Wenn ein neuer Dataname anhand des Datums entsteht
		If Logdatei_Devices_Name.Contains(Dateiname) = False Then
			Logdatei_Devices_Name.Add(Dateiname)
			LogFile_Write_Dienst(" -> Device Logdatei """ & Dateiname & """ LogProTag=" & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogproTag") & " LogMaxTyp=" & Dateilaenge_max_typ & " LogMaxSize=" & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize"))
		End If

		' In MB umwandeln
		Select Case Dateilaenge_max_typ
			Case "MB", "GB"
				If Dateilaenge_max_typ = "GB" Then
					Dateilaenge_max_Multiplikator = 1024
				End If

				' Überprüfung, ob Anzahl Dateien größer ist.
				If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogproTag") = "True" Then
					For Each datei As FileInfo In (From f In New DirectoryInfo(Application.StartupPath).GetFiles("*" & Logdatei_Hostname & "_data.log", SearchOption.TopDirectoryOnly) Order By f.LastWriteTime).Reverse
						Dateilaenge = Dateilaenge + (My.Computer.FileSystem.GetFileInfo(datei.FullName).Length / 1024 / 1024 / Dateilaenge_max_Multiplikator)
						Dateilaenge_max_file = datei.FullName
					Next

					If Dateilaenge > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize")) Then
						LogFile_Write_Dienst(" -> Device Logdatein """ & Dateilaenge_max_file & """ Größe=" & Dateilaenge & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize") & Dateilaenge_max_typ)

						If File.Exists(Dateilaenge_max_file) Then
							Try
								' The backup name carries no date, so each deletion overwrites
								' this sender's previous backup.
								File.Copy(Dateilaenge_max_file, Application.StartupPath & "\" & Logdatei_Hostname & "_data.log.bak", True)
								File.Delete(Dateilaenge_max_file)
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & Dateilaenge_max_file & """")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & Dateilaenge_max_file & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				Else
					If File.Exists(Application.StartupPath & "\" & Dateiname) Then
						Dateilaenge = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\" & Dateiname).Length / 1024 / 1024 / Dateilaenge_max_Multiplikator

						If Dateilaenge > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize")) Then
							LogFile_Write_Dienst(" -> Device Logdatein """ & Dateiname & """ Größe=" & Dateilaenge & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(Application.StartupPath & "\" & Dateiname, Application.StartupPath & "\" & Dateiname & ".bak", True)
								File.Delete(Application.StartupPath & "\" & Dateiname)
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & Application.StartupPath & "\" & Dateiname & """ Backupdatei=" & Application.StartupPath & "\" & Dateiname & ".bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & Application.StartupPath & "\" & Dateiname & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				End If
			Case "Tage"
				' Sehr aufwändig. Es müsste die Anzahl alle Dateien ordentlich durchlaufen werden.
				' Reguläre Auftreten maximal 1-2 Dateien. Prüfung auf eine Datei reicht aus.

				' Überprüfung, ob Anzahl Dateien größer ist.
				If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogproTag") = "True" Then
					' The age check visits every matching file, oldest first, counting days the
					' same way as the global log.
					For Each datei As FileInfo In (From f In New DirectoryInfo(Application.StartupPath).GetFiles("*" & Logdatei_Hostname & "_data.log", SearchOption.TopDirectoryOnly) Order By f.LastWriteTime)
						Dim Dateialter As Integer = DateDiff(DateInterval.Day, datei.LastWriteTime, Date.Now)

						If Dateialter > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize")) Then
							LogFile_Write_Dienst(" -> Device Logdatei """ & Dateiname & """ Alter=" & Dateialter & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(datei.FullName, Application.StartupPath & "\" & Logdatei_Hostname & "_data.log.bak", True)
								File.Delete(datei.FullName)
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & datei.FullName & """ Backupdatei=" & Application.StartupPath & "\" & Logdatei_Hostname & "_data.log.bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & datei.FullName & """ ERROR=" & ex.Message)
							End Try
						End If
					Next

				Else
					If File.Exists(Application.StartupPath & "\" & Dateiname) Then
						Dim Dateialter As Integer = DateDiff(DateInterval.Day, My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\" & Dateiname).CreationTime, Date.Now)

						If Dateialter > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize")) Then
							LogFile_Write_Dienst(" -> Device Logdatei """ & Dateiname & """ Alter=" & Dateialter & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(Application.StartupPath & "\" & Dateiname, Application.StartupPath & "\" & Dateiname & ".bak", True)
								File.Delete(Application.StartupPath & "\" & Dateiname)
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & Application.StartupPath & "\" & Dateiname & """ Backupdatei=" & Application.StartupPath & "\" & Dateiname & ".bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Device Logdatei """ & Application.StartupPath & "\" & Dateiname & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				End If
		End Select


		Return Dateiname
	End Function

	''' <summary>
	''' Naming and retention for a sender's filtered log, &lt;IP&gt;_&lt;Logname&gt;.log with an
	''' optional date prefix. It reads Logmaxtyp, LogproTag and Logmaxsize from the sender's own
	''' registry subkey instead of the shared values. It returns the name Timer_Systlog_Tick writes
	''' the matching record to.
	''' </summary>
	Private Function Check_Logdatei_Device_Events(Logdatei_Hostname As String, Logdatei_Name As String) As String
		Dim Dateilaenge As Single
		Dim Dateilaenge_max_file As String
		Dim Dateiname As String

		' Logdateiname ermitteln
		Dim Dateilaenge_max_typ As String = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxtyp")
		Dim Dateilaenge_max_Multiplikator As Integer = 1

		' As for the other logs, only the exact value "False" drops the date prefix, so a missing
		' LogproTag gives daily files.
		If Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "LogproTag") = "False" Then
			Dateiname = Logdatei_Hostname & "_" & Logdatei_Name & ".log"
		Else
			Dateiname = Date.Now.ToString("yyyyMMdd") & "_" & Logdatei_Hostname & "_" & Logdatei_Name & ".log"
		End If

		' Wenn ein neuer Dataname anhand des Datums entsteht
		If Logdatei_Devices_Name_Events.Contains(Dateiname) = False Then
			Logdatei_Devices_Name_Events.Add(Dateiname)
			LogFile_Write_Dienst(" -> Filter Logdatei """ & Dateiname & """ LogProTag=" & Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "LogproTag") & " LogMaxTyp=" & Dateilaenge_max_typ & " LogMaxSize=" & Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize"))
		End If

		' In MB umwandeln
		Select Case Dateilaenge_max_typ
			Case "MB", "GB"
				If Dateilaenge_max_typ = "GB" Then
					Dateilaenge_max_Multiplikator = 1024
				End If

				' Überprüfung, ob Anzahl Dateien größer ist.
				If Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "LogproTag") = "True" Then
					For Each datei As FileInfo In (From f In New DirectoryInfo(Application.StartupPath).GetFiles("*" & Logdatei_Hostname & "_" & Logdatei_Name & ".log", SearchOption.TopDirectoryOnly) Order By f.LastWriteTime).Reverse
						Dateilaenge = Dateilaenge + (My.Computer.FileSystem.GetFileInfo(datei.FullName).Length / 1024 / 1024 / Dateilaenge_max_Multiplikator)
						Dateilaenge_max_file = datei.FullName
					Next

					If Dateilaenge > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize")) Then
						LogFile_Write_Dienst(" -> Filter Logdatein """ & Dateilaenge_max_file & """ Größe=" & Dateilaenge & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize") & Dateilaenge_max_typ)

						If File.Exists(Dateilaenge_max_file) Then
							Try
								File.Copy(Dateilaenge_max_file, Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak", True)
								File.Delete(Dateilaenge_max_file)
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & Dateilaenge_max_file & """ Backupdatei=" & Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & Dateilaenge_max_file & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				Else
					If File.Exists(Application.StartupPath & "\" & Dateiname) Then
						Dateilaenge = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\" & Dateiname).Length / 1024 / 1024 / Dateilaenge_max_Multiplikator

						If Dateilaenge > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize")) Then
							LogFile_Write_Dienst(" -> Filter Logdatein """ & Dateiname & """ Größe=" & Dateilaenge & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(Application.StartupPath & "\" & Dateiname, Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak", True)
								File.Delete(Application.StartupPath & "\" & Dateiname)
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & Application.StartupPath & "\" & Dateiname & """ Backupdatei=" & Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & Application.StartupPath & "\" & Dateiname & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				End If
			Case "Tage"
				' Sehr aufwändig. Es müsste die Anzahl alle Dateien ordentlich durchlaufen werden.
				' Reguläre Auftreten maximal 1-2 Dateien. Prüfung auf eine Datei reicht aus.

				' Überprüfung, ob Anzahl Dateien größer ist.
				If Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "LogproTag") = "True" Then
					For Each datei As FileInfo In (From f In New DirectoryInfo(Application.StartupPath).GetFiles("*" & Logdatei_Hostname & "_" & Logdatei_Name & ".log", SearchOption.TopDirectoryOnly) Order By f.LastWriteTime)
						Dim Dateialter As Integer = DateDiff(DateInterval.Day, datei.LastWriteTime, Date.Now)

						If Dateialter > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize")) Then
							LogFile_Write_Dienst(" -> Filter Logdatei """ & Dateiname & """ Alter=" & Dateialter & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(datei.FullName, Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak", True)
								File.Delete(datei.FullName)
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & datei.FullName & """ Backupdatei=" & Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & datei.FullName & """ ERROR=" & ex.Message)
							End Try
						End If
					Next

				Else
					If File.Exists(Application.StartupPath & "\" & Dateiname) Then
						Dim Dateialter As Integer = DateDiff(DateInterval.Day, My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\" & Dateiname).CreationTime, Date.Now)

						If Dateialter > CInt(Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize")) Then
							LogFile_Write_Dienst(" -> Filter Logdatei """ & Dateiname & """ Alter=" & Dateialter & Dateilaenge_max_typ & " > " & Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & Logdatei_Hostname, "Logmaxsize") & Dateilaenge_max_typ)

							Try
								File.Copy(Application.StartupPath & "\" & Dateiname, Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak", True)
								File.Delete(Application.StartupPath & "\" & Dateiname)
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & Application.StartupPath & "\" & Dateiname & """ Backupdatei=" & Application.StartupPath & "\" & Logdatei_Hostname & "_" & Logdatei_Name & ".log.bak")
							Catch ex As Exception
								LogFile_Write_Dienst("  -> DELETE Filter Logdatei """ & Application.StartupPath & "\" & Dateiname & """ ERROR=" & ex.Message)
							End Try
						End If
					End If
				End If
		End Select


		Return Dateiname
	End Function

	''' <summary>
	''' Only the grid's table is emptied. Log files, the IP list and the stored read length stay, so
	''' the next live read appends only new lines.
	''' </summary>
	Private Sub Button_Syslog_Clear_Click(sender As Object, e As EventArgs) Handles Button_Syslog_Clear.Click
		dtable_Anwendungen.Rows.Clear()
	End Sub

	''' <summary>
	''' Selects every cell so the whole grid goes to the clipboard, then clears the selection. On an
	''' empty grid there is no content, and the error is ignored.
	''' </summary>
	Private Sub Button_Syslog_Zwischenablage_Click(sender As Object, e As EventArgs) Handles Button_Syslog_Zwischenablage.Click
		Try
			DataGridView_Syslog.SelectAll()
			Clipboard.SetDataObject(DataGridView_Syslog.GetClipboardContent)
			DataGridView_Syslog.ClearSelection()
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Button_Syslog_Exit_Click(sender As Object, e As EventArgs) Handles Button_Syslog_Exit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Choosing another file stops live view with the same steps as the Stop button and empties the
	''' grid, so rows from different files never mix. Start resets the read length later.
	''' </summary>
	Private Sub ComboBox_Files_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Files.SelectedValueChanged
		' Start/Stop - Icon setzen
		TSB_StartStop.Image = My.Resources.Play_32x32

		' Stop wählen
		Syslog_Status = "stop"

		' Connect Status löschen
		Syslog_Connect_Status = ""

		' Datei Status stopen
		Syslog_File_Read_Status = 0

		' Dateipfad
		sDateipfad = ""

		' Tabelle zurücksetzen
		dtable_Anwendungen.Rows.Clear()

		' Timer stoppen
		Timer_Filelog.Enabled = False
	End Sub

	''' <summary>
	''' Shows the full message of the double-clicked row, with its IP and date as the title.
	''' </summary>
	Private Sub DataGridView_Syslog_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_Syslog.CellDoubleClick
		Dim CurrentRow As DataGridViewRow = DataGridView_Syslog.Rows(e.RowIndex)
		MsgBox(CurrentRow.Cells("Message").Value.ToString, MsgBoxStyle.OkOnly, CurrentRow.Cells("IP").Value.ToString & " - " & CurrentRow.Cells("Date").Value.ToString)
	End Sub

#Region "Dienst / Service"
	''' <summary>
	''' Shared, so it reaches the form's file watcher through the default instance My.Forms.Form1
	''' rather than Me. An argument must equal "SERVICE" exactly, in upper case, to switch on
	''' service mode.
	''' </summary>
	Public Shared Sub IxraLorSyslog_Arguments()
		For Each a As String In Environment.GetCommandLineArgs

			If a = "SERVICE" Then
				Syslog_Service_Argument = "SERVICE"
				Syslog_Log_Bereich = "[SERVICE]"
				Syslog_IsRunningAsService = True
			End If
		Next

		' The watcher observes the program folder, where all log files are written.
		My.Forms.Form1.FileSystemWatcher1.Path = Application.StartupPath
	End Sub

	''' <summary>
	''' A service counts as installed when its ImagePath value can be read, i.e. differs from the
	''' not-found text. Form1_Shown uses the result to decide whether this instance listens.
	''' </summary>
	Public Shared Sub IxraLorSyslog_IsServiceInstalled()
		Syslog_Service_IsInstalled = False

		If Registry_Read_Value("SYSTEM\CurrentControlSet\Services\IxraLorSyslog", "ImagePath") <> "cannot read the string" Then
			Syslog_Service_IsInstalled = True
		End If
	End Sub
#End Region

	''' <summary>
	''' All four watcher events go through File_Change, so creating, changing, deleting and renaming
	''' a file all request a reread and refresh the file list.
	''' </summary>
	Private Sub FileSystemWatcher1_Changed(sender As Object, e As FileSystemEventArgs) Handles FileSystemWatcher1.Changed
		File_Change(e.Name, e.FullPath)
	End Sub

	Private Sub FileSystemWatcher1_Deleted(sender As Object, e As FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
		File_Change(e.Name, e.FullPath)
	End Sub

	Private Sub FileSystemWatcher1_Created(sender As Object, e As FileSystemEventArgs) Handles FileSystemWatcher1.Created
		File_Change(e.Name, e.FullPath)
	End Sub

	Private Sub FileSystemWatcher1_Renamed(sender As Object, e As RenamedEventArgs) Handles FileSystemWatcher1.Renamed
		File_Change(e.Name, e.FullPath)
	End Sub

	''' <summary>
	''' Recomputes the global log name first, so the next read picks up a day change in per-day
	''' mode. It then sets the read request that Timer_Filelog_Tick consumes while live view runs.
	''' </summary>
	Private Sub File_Change(Filename_Name As String, Filename_FullPath As String)
		' Überprüfen, ob die Datei des _Alle Daten ist
		If Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag") = "False" Then
			Syslog_AllData_File = "alldata.log"
		Else
			Syslog_AllData_File = Date.Now.ToString("yyyyMMdd") & "_alldata.log"
		End If

		' Datei immer lesen, kann sich aber auch geändert werden innerhalb einer Sekunde
		Syslog_File_Read_File = 1

		' Datei hinzufügen
		If File.Exists(Filename_FullPath) Then
			' Unlike Combobox_Files_AddItems, no *.log pattern is applied here, so any existing
			' file the watcher reports, except _Dienst.log, is listed.
			If Filename_Name <> "_Dienst.log" Then
				If ComboBox_Files.Items.Contains(Filename_Name) = False Then
					ComboBox_Files.Items.Add(Filename_Name)
				End If
			End If
		Else
			' A name that no longer exists is removed from the list, and the sweep below is
			' skipped.
			ComboBox_Files.Items.Remove(Filename_Name)
			Exit Sub
		End If

		' Datei entfernen
		Dim sEntf As String = ""
		' Missing names are only collected here and removed after the loop, because changing Items
		' while enumerating it throws. The trailing ';' yields an empty piece, and removing it has
		' no effect.
		For Each val_name As Object In ComboBox_Files.Items
			If val_name <> "_Alle Daten" Then
				If File.Exists(Application.StartupPath & "\" & val_name) = False Then
					sEntf = sEntf & val_name & ";"
				End If
			End If
		Next

		If sEntf <> "" Then
			For Each sEntf_line As String In sEntf.Split(";")
				ComboBox_Files.Items.Remove(sEntf_line)
			Next
		End If
	End Sub

	''' <summary>
	''' Toggles live view on the exact strings "stop" and "start".
	''' </summary>
	Private Sub TSB_StartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSB_StartStop.Click
		Select Case Syslog_Status
			Case "stop"
				' With no selection SelectedItem is Nothing, which VB's comparison treats as equal
				' to the empty string, so the message appears.
				If ComboBox_Files.SelectedItem = "" Then
					MsgBox("Bitte zuerst eine Datei auswählen!", MsgBoxStyle.OkOnly, "Datei auswählen!")
				Else
					' Start Knopf wird gedrückt
					' Start/Stop - Icon setzen
					TSB_StartStop.Image = My.Resources.Stop_32x32

					' Start wählen
					Syslog_Status = "start"

					' Datei Status zurücksetzen
					Syslog_File_Read_File = 1
					' Resetting the stored length makes the first live read show at most the last
					' 3000 bytes of the file, through File_Read's tail logic.
					Syslog_AllData_Length_Last = 0

					' Tabelle zurücksetzen um erneute leer einzufüllen. Geht wesentlich schneller
					dtable_Anwendungen.Rows.Clear()

					' Timer starten
					Timer_Filelog.Enabled = True

					' Connect Status setzen
					Syslog_Connect_Status = "- Live View"
				End If
			Case "start"
				' Stop Knopf wird gedrückt
				' Start/Stop - Icon setzen
				TSB_StartStop.Image = My.Resources.Play_32x32

				' Stop wählen
				Syslog_Status = "stop"

				' Timer stoppen
				Timer_Filelog.Enabled = False

				' Connect Status löschen
				Syslog_Connect_Status = ""

				' Dateipfad
				sDateipfad = ""

				' Datei Status stopen
				Syslog_File_Read_Status = 0
		End Select
	End Sub

	''' <summary>
	''' Loads the selected file once, in full. A running live view is stopped first so the timer
	''' does not append to the freshly loaded rows.
	''' </summary>
	Private Sub TSB_Fileview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSB_Fileview.Click
		If ComboBox_Files.SelectedItem = "" Then
			MsgBox("Bitte zuerst eine Datei auswählen!", MsgBoxStyle.OkOnly, "Datei auswählen!")
			Exit Sub
		End If

		Select Case Syslog_Status
			Case "start"
				' Start/Stop - Icon setzen
				TSB_StartStop.Image = My.Resources.Play_32x32

				' Stop wählen
				Syslog_Status = "stop"

				' Timer stoppen
				Timer_Filelog.Enabled = False

				' Connect Status löschen
				Syslog_Connect_Status = ""

				' Dateipfad
				sDateipfad = ""

				' Datei Status stopen
				Syslog_File_Read_Status = 0
		End Select

		Syslog_Connect_Status = "- Datei View"
		' A full read leaves Syslog_AllData_Length_Last unchanged, so it does not shift the
		' position of a later live view.
		File_Read(True)
		File_Show(True)
	End Sub

	Private Sub TSB_Konfiguration_Click(sender As Object, e As EventArgs) Handles TSB_Konfiguration.Click
		Konfiguration.ShowDialog()
	End Sub

	''' <summary>
	''' Refresh repaints the visible rows, and RowPostPaint applies the new highlight terms to each
	''' one.
	''' </summary>
	Private Sub TextBox_Highlight_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Highlight.TextChanged
		DataGridView_Syslog.Refresh()
	End Sub

	Private Sub ToolStripButton_Help_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Help.Click
		Hilfe.ShowDialog()
	End Sub

End Class
