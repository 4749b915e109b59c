' Form that installs, updates, starts, stops and removes the syslog Windows service through
' sc.exe, and edits the log-file settings the program keeps in the registry. On load it first
' checks the service state, which sets the enabled state of every service button and also fills
' the list of filter entries, then loads the global and per-device log limits. Each settings area
' follows one pattern: a read routine copies registry values into the controls, change handlers
' enable that area's save button, and the read routine disables the save button at its end because
' its own assignments fire those handlers. Choosing a mode in a Max combo box rebuilds the unit
' list and numeric range, so the mode must be set before the unit and number are. Filter entries
' are registry subkeys named after their IP text, and saving one rereads the subkey list and
' reselects the entry.
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.IO

Public Class Konfiguration
    ''' <summary>
    ''' Service state and the filter list are loaded before the log limits.
    ''' </summary>
    Private Sub Konfiguration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Read_Konfiguration_Dienst()
        Read_Konfiguration_Logdateien()
    End Sub

    ''' <summary>
    ''' After disposal, the next use of the default form instance, as in the shared service check,
    ''' builds a fresh form.
    ''' </summary>
    Private Sub Konfiguration_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        MyBase.Dispose()
    End Sub

#Region "Dienst"
    ''' <summary>
    ''' Besides the service check, this fills the filter-entry drop-down, so both are refreshed
    ''' together on load.
    ''' </summary>
    Private Sub Read_Konfiguration_Dienst()
        Call IxraLorSyslog_ServiceCheck()
        Call ToolStripComboBox_Logfiles_ReadItems()
    End Sub

    ''' <summary>
    ''' Shared so the timer and other code can call it without a form reference; it works on the
    ''' default form instance through the class name, not on whichever instance raised the call.
    ''' </summary>
    Public Shared Sub IxraLorSyslog_ServiceCheck()
        ' The service counts as installed only when its registry DisplayName equals the service
        ' name exactly; a missing or different value takes the "not installed" branch.
        If Registry_Read_Value("SYSTEM\CurrentControlSet\Services\IxraLorSyslog", "DisplayName") = "IxraLorSyslog" Then
            Syslog_Service_IsInstalled = True
            Konfiguration.Button_Dienst_Deinstallieren.Enabled = True
            Konfiguration.Button_Dienst_Installieren.Enabled = False
            Konfiguration.Button_Dienst_Start.Enabled = True
            Konfiguration.Button_Dienst_Stop.Enabled = True

            ' Start and Stop were both enabled above; the live status read here narrows that to
            ' exactly one of them. The controller is disposed once the status has been used.
            Dim ServicesController = New ServiceController("IxraLorSyslog")
            Konfiguration.Label_Dienst_Status.Text = "Installiert - " & ServicesController.Status.ToString

            ' Any status other than Running, including StartPending or StopPending, enables Start
            ' and disables Stop.
            If ServicesController.Status = ServiceControllerStatus.Running Then
                Konfiguration.Button_Dienst_Stop.Enabled = True
                Konfiguration.Button_Dienst_Start.Enabled = False
            Else
                Konfiguration.Button_Dienst_Stop.Enabled = False
                Konfiguration.Button_Dienst_Start.Enabled = True
            End If
            ServicesController.Dispose()

            ' Update is offered only when the stored version value differs from the file version
            ' of the service executable in the application folder; equal strings disable it.
            If Syslog_Service_Version <> FileVersionInfo.GetVersionInfo(Application.StartupPath & "\MSoldevel Syslog Service.exe").FileVersion Then
                Konfiguration.Button_Dienst_Update.Enabled = True
            Else
                Konfiguration.Button_Dienst_Update.Enabled = False
            End If
        Else
            ' Every service button except Install is disabled here, so Start, Stop and Update
            ' cannot be used before installation.
            Syslog_Service_IsInstalled = False
            Konfiguration.Label_Dienst_Status.Text = "Nicht installiert"
            Konfiguration.Button_Dienst_Deinstallieren.Enabled = False
            Konfiguration.Button_Dienst_Installieren.Enabled = True
            Konfiguration.Button_Dienst_Start.Enabled = False
            Konfiguration.Button_Dienst_Stop.Enabled = False
            Konfiguration.Button_Dienst_Update.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the prompt leaves everything unchanged; the service is only registered once the
    ''' executable is present next to the application.
    ''' </summary>
    Private Sub Button_Dienst_Installieren_Click(sender As Object, e As EventArgs) Handles Button_Dienst_Installieren.Click
        If MsgBox("Wollen Sie IxraLor Syslog wirklich als Windows Dienst installieren?" & vbNewLine & vbNewLine _
                  & "Bitte beachte auch die Hinweise auf der Webseite" & vbNewLine & vbNewLine _
                  & "https://www.syslog-hinweise.example/eigene-anwendungen/syslog-server/", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Dienst installieren.") = MsgBoxResult.No Then
            Exit Sub
        Else
            ' The log box is reset here, so each install shows only its own output.
            If File.Exists(Application.StartupPath & "\MSoldevel Syslog Service.exe") Then
                TextBox_Dienst_Log.Text = "Dienstdatei = Vorhanden" & vbNewLine
            Else
                TextBox_Dienst_Log.Text = "Dienstdatei = NICHT vorhanden" & vbNewLine
                Exit Sub
            End If

            ' sc.exe needs a space after each "name=" token; binPath is quoted because the
            ' executable name contains spaces. The service is set to start automatically.
            TextBox_Dienst_Log.AppendText(Dienst_Command("create IxraLorSyslog binPath= """ & Application.StartupPath & "\MSoldevel Syslog Service.exe"" type= share start= auto DisplayName= IxraLorSyslog"))

            ' Rewrites ImagePath right after creation so the registry holds the quoted path
            ' regardless of how sc.exe stored it.
            Call Dienst_Anpassungen()
        End If
    End Sub

    ''' <summary>
    ''' Stop is sent before delete; both outputs are appended to the emptied log box in that order.
    ''' </summary>
    Private Sub Button_Dienst_Deinstallieren_Click(sender As Object, e As EventArgs) Handles Button_Dienst_Deinstallieren.Click
        If MsgBox("Wollen Sie den IxraLor Syslog Windows Dienst wirklich entfernen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Dienst entfernen?") = MsgBoxResult.No Then
            Exit Sub
        Else
            TextBox_Dienst_Log.Text = ""
            ' If the service is already stopped, sc.exe reports that in its output and the delete
            ' still runs.
            TextBox_Dienst_Log.AppendText(Dienst_Command("stop IxraLorSyslog"))
            TextBox_Dienst_Log.AppendText(Dienst_Command("delete IxraLorSyslog"))

        End If
    End Sub

    ''' <summary>
    ''' Sequence: stop, wait for the stopped state, overwrite the executable with the embedded
    ''' resource, rewrite ImagePath, start. The last two steps run even when the overwrite fails.
    ''' </summary>
    Private Sub Button_Dienst_Update_Click(sender As Object, e As EventArgs) Handles Button_Dienst_Update.Click
        TextBox_Dienst_Log.Text = ""
        TextBox_Dienst_Log.AppendText(Dienst_Command("stop IxraLorSyslog"))
        Try
            ' sc.exe returns while the service is still stopping, so the write waits until it has stopped.
            Using ServicesController = New ServiceController("IxraLorSyslog")
                ' Throws if the service is not stopped within 30 seconds; the catch below then
                ' logs the failure and the file is not overwritten.
                ServicesController.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
            End Using
            ' Replaces the whole executable with the bytes embedded as a resource; this fails
            ' while the file is still locked by a running process.
            File.WriteAllBytes(Application.StartupPath & "\MSoldevel Syslog Service.exe", My.Resources.IxraLor_Syslog_Service)
            TextBox_Dienst_Log.AppendText("Update durchgeführt")
        Catch ex As Exception
            TextBox_Dienst_Log.AppendText("Update fehlgeschlagen")
            TextBox_Dienst_Log.AppendText(ex.Message)
        End Try
        ' Runs after success or failure, so the service is restarted from whatever executable is
        ' on disk.
        Call Dienst_Anpassungen()
        TextBox_Dienst_Log.AppendText(Dienst_Command("start IxraLorSyslog"))
    End Sub

    Private Sub Button_Dienst_Start_Click(sender As Object, e As EventArgs) Handles Button_Dienst_Start.Click
        TextBox_Dienst_Log.Text = ""
        TextBox_Dienst_Log.AppendText(Dienst_Command("start IxraLorSyslog"))
    End Sub

    Private Sub Button_Dienst_Stop_Click(sender As Object, e As EventArgs) Handles Button_Dienst_Stop.Click
        TextBox_Dienst_Log.Text = ""
        TextBox_Dienst_Log.AppendText(Dienst_Command("stop IxraLorSyslog"))
    End Sub

    ''' <summary>
    ''' Runs sc.exe with the given argument string and returns its standard output, or a line naming
    ''' the missing sc.exe, or "Error=" plus the exception message when the process cannot be
    ''' started or read.
    ''' </summary>
    Private Function Dienst_Command(ByVal Dienst_Argument As String) As String
        Dim returnvalue As String = "leer"

        ' sc.exe is looked up under the WINDIR environment variable; when absent, no process is
        ' started.
        If Not File.Exists(Environment.GetEnvironmentVariable("WINDIR") + "\system32\sc.exe") Then
            Return Environment.GetEnvironmentVariable("WINDIR") + "\system32\sc.exe nicht gefunden" & vbNewLine
        End If
        Dim lProcess = New Process()
        lProcess.StartInfo.FileName = Environment.GetEnvironmentVariable("WINDIR") + "\system32\sc.exe"
        lProcess.StartInfo.Arguments = Dienst_Argument
        ' Shell execution is off because redirecting output requires it; without that the reads
        ' below would fail.
        lProcess.StartInfo.UseShellExecute = False
        lProcess.StartInfo.RedirectStandardOutput = True
        lProcess.StartInfo.RedirectStandardError = True

        lProcess.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
        Try
            lProcess.Start()

            ' Reads standard output to the end before waiting, so the call blocks until sc.exe
            ' closes its output.
            returnvalue = lProcess.StandardOutput.ReadToEnd
            ' Standard error is drained and discarded, so only standard output reaches the log
            ' box.
            lProcess.StandardError.ReadToEnd()
            lProcess.WaitForExit()
        Catch ex As Exception
            ' Any failure while starting or reading replaces the result with the exception
            ' message; the process object is still disposed after the catch.
            returnvalue = "Error=" & ex.Message & vbNewLine
        End Try
        lProcess.Dispose()

        Return returnvalue
    End Function

    ''' <summary>
    ''' Shared by install and update so both leave the same quoted ImagePath in the service key.
    ''' </summary>
    Private Sub Dienst_Anpassungen()
        ' The surrounding quotes keep the path with spaces from being split when the service is
        ' started.
        Call Registry_Write_Value("SYSTEM\CurrentControlSet\Services\IxraLorSyslog", "ImagePath", """" & Application.StartupPath & "\MSoldevel Syslog Service.exe""")
    End Sub

    ''' <summary>
    ''' Periodic re-check keeps the service buttons and status label in step with changes made
    ''' outside this form.
    ''' </summary>
    Private Sub Timer_Dienst_Tick(sender As Object, e As EventArgs) Handles Timer_Dienst.Tick
        Call IxraLorSyslog_ServiceCheck()
    End Sub
#End Region
#Region "Logdateien"
    ''' <summary>
    ''' Loads global and per-device log limits. Each mode combo is set first, which rebuilds its
    ''' unit list and numeric range through its change handler; then the stored unit and size are
    ''' applied. A missing type, an unknown type or a size outside the range falls back to
    ''' "unbegrenzt" with size 0.
    ''' </summary>
    Private Sub Read_Konfiguration_Logdateien()
        Dim ExceptionTrue As Boolean = False

        ' All three mode combos start at "unbegrenzt", which also sets each numeric minimum to 0
        ' through the change handlers.
        ComboBox_Log_Max.SelectedItem = "unbegrenzt"
        ComboBox_Global_Log_Max.SelectedItem = "unbegrenzt"
        ComboBox_Device_Log_Max.SelectedItem = "unbegrenzt"

        Try
            ' The read value is converted to Boolean implicitly; a value that cannot be converted
            ' throws and the checkbox defaults to checked.
            CheckBox_AlleDaten.Checked = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLog")
        Catch ex As Exception
            CheckBox_AlleDaten.Checked = True
        End Try

        Try
            CheckBox_Global_Log_Pro_Tag.Checked = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag")
        Catch ex As Exception
            CheckBox_Global_Log_Pro_Tag.Checked = True
        End Try

        ' The stored type doubles as the unit: "MB" or "GB" select size mode, "Tage" selects age
        ' mode, and "unbegrenzt" or anything else falls to the default branch.
        Select Case Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxtyp")
            Case "MB", "GB"
                ComboBox_Global_Log_Max.SelectedItem = "Dateigröße"

                Try
                    ComboBox_Global_Log_Size_Typ.SelectedItem = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxtyp")
                    ' Size mode sets the minimum to 1, so a stored size of 0 or text that is not a
                    ' number throws here and triggers the fallback. Example: type "MB", size "0"
                    ' ends as "unbegrenzt", 0.
                    NumericUpDown_Global_Size.Value = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize")
                    NumericUpDown_Global_Size.Enabled = True
                    ComboBox_Global_Log_Size_Typ.Enabled = True
                Catch ex As Exception
                    ExceptionTrue = True
                End Try
            Case "Tage"
                ComboBox_Global_Log_Max.SelectedItem = "Dateialter"
                Try
                    ComboBox_Global_Log_Size_Typ.SelectedItem = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxtyp")
                    NumericUpDown_Global_Size.Value = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize")
                    NumericUpDown_Global_Size.Enabled = True
                    ComboBox_Global_Log_Size_Typ.Enabled = True
                Catch ex As Exception
                    ExceptionTrue = True
                End Try
            Case Else
                ExceptionTrue = True
        End Select
        If ExceptionTrue = True Then
            ' The mode is reset before the value because the "unbegrenzt" handler lowers the
            ' minimum to 0; setting 0 first would throw while the minimum is still 1.
            ComboBox_Global_Log_Max.SelectedItem = "unbegrenzt"
            NumericUpDown_Global_Size.Value = 0
            NumericUpDown_Global_Size.Enabled = False
            ComboBox_Global_Log_Size_Typ.Enabled = False
        End If

        Try
            CheckBox_Device_Log_Pro_Tag.Checked = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogproTag")
        Catch ex As Exception
            CheckBox_Device_Log_Pro_Tag.Checked = True
        End Try

        Try
            CheckBox_AlleDatenDevice.Checked = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLog")
        Catch ex As Exception
            CheckBox_AlleDatenDevice.Checked = True
        End Try

        ' The flag is reset so a global fallback does not force the device settings to
        ' "unbegrenzt" as well.
        ExceptionTrue = False

        ' Same mapping as the global block, applied to the device keys and controls.
        Select Case Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxtyp")
            Case "MB", "GB"
                ComboBox_Device_Log_Max.SelectedItem = "Dateigröße"
                Try
                    ComboBox_Device_Log_Size_Typ.SelectedItem = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxtyp")
                    NumericUpDown_Device_Size.Value = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize")
                    NumericUpDown_Device_Size.Enabled = True
                    ComboBox_Device_Log_Size_Typ.Enabled = True
                Catch ex As Exception
                    ExceptionTrue = True
                End Try
            Case "Tage"
                ComboBox_Device_Log_Max.SelectedItem = "Dateialter"
                Try
                    ComboBox_Device_Log_Size_Typ.SelectedItem = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxtyp")
                    NumericUpDown_Device_Size.Value = Registry_Read_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize")
                    NumericUpDown_Device_Size.Enabled = True
                    ComboBox_Device_Log_Size_Typ.Enabled = True
                Catch ex As Exception
                    ExceptionTrue = True
                End Try
            Case Else
                ExceptionTrue = True
        End Select

        If ExceptionTrue = True Then
            ComboBox_Device_Log_Max.SelectedItem = "unbegrenzt"
            NumericUpDown_Device_Size.Value = 0
            NumericUpDown_Device_Size.Enabled = False
            ComboBox_Device_Log_Size_Typ.Enabled = False
        End If

        ' The assignments above fired change handlers that enabled Save; disabling it last means
        ' only later user edits enable it.
        Button_Log_Speichern.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills the drop-down with the subkey names under the settings key, one per filter entry. If
    ''' the key is missing or cannot be opened for writing, the exception is swallowed and the list
    ''' stays empty.
    ''' </summary>
    Private Sub ToolStripComboBox_Logfiles_ReadItems()
        ToolStripComboBox_Logfiles.Items.Clear()
        Try
            Dim objSchlüssel As RegistryKey

            ' Opened with write access, so the read requires write permission on that machine-wide
            ' key.
            objSchlüssel = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Garnono Soldevel\Syslog", True)
            For Each strSubKey As String In objSchlüssel.GetSubKeyNames

                ToolStripComboBox_Logfiles.Items.Add(strSubKey)
            Next
            objSchlüssel.Close()
        Catch ex As Exception

        End Try
    End Sub
#Region "Logdateien - Global"
    ''' <summary>
    ''' Writes device then global settings. In "unbegrenzt" mode the size is stored as "0" and the
    ''' type as "unbegrenzt", which the read routine maps back to the default branch.
    ''' </summary>
    Private Sub Button_Log_Speichern_Click(sender As Object, e As EventArgs) Handles Button_Log_Speichern.Click

        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLog", CheckBox_AlleDatenDevice.Checked)
        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogproTag", CheckBox_Device_Log_Pro_Tag.Checked)
        ' A mode other than the three listed writes neither size nor type, leaving the stored
        ' values as they were.
        Select Case ComboBox_Device_Log_Max.SelectedItem
            Case "unbegrenzt"
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize", "0")
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxtyp", "unbegrenzt")
            Case "Dateigröße", "Dateialter"
                ' The stored type is the unit item ("MB", "GB" or "Tage"), which is what the read
                ' routine switches on to restore the mode.
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxsize", NumericUpDown_Device_Size.Value)
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenDeviceLogmaxtyp", ComboBox_Device_Log_Size_Typ.SelectedItem)
        End Select

        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLog", CheckBox_AlleDaten.Checked)
        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogproTag", CheckBox_Global_Log_Pro_Tag.Checked)
        Select Case ComboBox_Global_Log_Max.SelectedItem
            Case "unbegrenzt"
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize", "0")
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxtyp", "unbegrenzt")
            Case "Dateigröße", "Dateialter"
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxsize", NumericUpDown_Global_Size.Value)
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog", "AlleDatenLogmaxtyp", ComboBox_Global_Log_Size_Typ.SelectedItem)
        End Select

        Button_Log_Speichern.Enabled = False
    End Sub

    ''' <summary>
    ''' Each global and device change handler only enables the shared Save button.
    ''' </summary>
    Private Sub CheckBox_AlleDaten_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_AlleDaten.CheckedChanged
        Button_Log_Speichern.Enabled = True
    End Sub

    Private Sub CheckBox_Global_Log_Pro_Tag_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Global_Log_Pro_Tag.CheckedChanged
        Button_Log_Speichern.Enabled = True
    End Sub

    Private Sub ComboBox_Global_Log_Size_Typ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Global_Log_Size_Typ.SelectedIndexChanged
        Button_Log_Speichern.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the unit list and numeric range for the chosen mode. Size mode offers MB and GB
    ''' with minimum and default 1; age mode offers only "Tage" with minimum 1 and default 5.
    ''' </summary>
    Private Sub ComboBox_Global_Log_Max_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Global_Log_Max.SelectedIndexChanged
        Select Case ComboBox_Global_Log_Max.SelectedItem
            Case "unbegrenzt"
                ComboBox_Global_Log_Size_Typ.Items.Clear()
                ComboBox_Global_Log_Size_Typ.Enabled = False
                ' The minimum drops to 0 but the value is left unchanged; the read routine sets 0
                ' explicitly after this.
                NumericUpDown_Global_Size.Minimum = 0
                NumericUpDown_Global_Size.Enabled = False
            Case "Dateigröße"
                ComboBox_Global_Log_Size_Typ.Items.Clear()
                ComboBox_Global_Log_Size_Typ.Items.Add("MB")
                ComboBox_Global_Log_Size_Typ.Items.Add("GB")
                ComboBox_Global_Log_Size_Typ.SelectedItem = "MB"
                ComboBox_Global_Log_Size_Typ.Enabled = True
                NumericUpDown_Global_Size.Minimum = 1
                NumericUpDown_Global_Size.Value = 1
                NumericUpDown_Global_Size.Enabled = True
            Case "Dateialter"
                ComboBox_Global_Log_Size_Typ.Items.Clear()
                ComboBox_Global_Log_Size_Typ.Items.Add("Tage")
                ComboBox_Global_Log_Size_Typ.SelectedItem = "Tage"
                ComboBox_Global_Log_Size_Typ.Enabled = True
                NumericUpDown_Global_Size.Minimum = 1
                NumericUpDown_Global_Size.Value = 5
                NumericUpDown_Global_Size.Enabled = True
        End Select
        Button_Log_Speichern.Enabled = True
    End Sub

    Private Sub NumericUpDown_Global_Size_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_Global_Size.ValueChanged
        Button_Log_Speichern.Enabled = True
    End Sub
#End Region
#Region "Logdateien - Device"
    Private Sub CheckBox_AlleDatenDevice_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_AlleDatenDevice.CheckedChanged
        Button_Log_Speichern.Enabled = True
    End Sub

    Private Sub CheckBox_Device_Log_Pro_Tag_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Device_Log_Pro_Tag.CheckedChanged
        Button_Log_Speichern.Enabled = True
    End Sub

    Private Sub ComboBox_Device_Log_Size_Typ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Device_Log_Size_Typ.SelectedIndexChanged
        Button_Log_Speichern.Enabled = True
    End Sub

    ''' <summary>
    ''' Device copy of the global mode handler, with the same units, minimums and defaults.
    ''' </summary>
    Private Sub ComboBox_Device_Log_Max_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Device_Log_Max.SelectedIndexChanged
        Select Case ComboBox_Device_Log_Max.SelectedItem
            Case "unbegrenzt"
                ComboBox_Device_Log_Size_Typ.Items.Clear()
                ComboBox_Device_Log_Size_Typ.Enabled = False
                NumericUpDown_Device_Size.Minimum = 0
                NumericUpDown_Device_Size.Enabled = False
            Case "Dateigröße"
                ComboBox_Device_Log_Size_Typ.Items.Clear()
                ComboBox_Device_Log_Size_Typ.Items.Add("MB")
                ComboBox_Device_Log_Size_Typ.Items.Add("GB")
                ComboBox_Device_Log_Size_Typ.SelectedItem = "MB"
                ComboBox_Device_Log_Size_Typ.Enabled = True
                NumericUpDown_Device_Size.Minimum = 1
                NumericUpDown_Device_Size.Value = 1
                NumericUpDown_Device_Size.Enabled = True
            Case "Dateialter"
                ComboBox_Device_Log_Size_Typ.Items.Clear()
                ComboBox_Device_Log_Size_Typ.Items.Add("Tage")
                ComboBox_Device_Log_Size_Typ.SelectedItem = "Tage"
                ComboBox_Device_Log_Size_Typ.Enabled = True
                NumericUpDown_Device_Size.Minimum = 1
                NumericUpDown_Device_Size.Value = 5
                NumericUpDown_Device_Size.Enabled = True
        End Select
        Button_Log_Speichern.Enabled = True
    End Sub

    Private Sub NumericUpDown_Device_Size_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_Device_Size.ValueChanged
        Button_Log_Speichern.Enabled = True
    End Sub
#End Region
#Region "Logdateien - Filter"
    ''' <summary>
    ''' Loads the selected filter entry from its subkey into the editor fields using the same mode,
    ''' unit and size mapping as the global settings.
    ''' </summary>
    Private Sub ToolStripComboBox_Logfiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox_Logfiles.SelectedIndexChanged
        ' The placeholder entry has no subkey, so nothing is loaded; the fields keep what the New
        ' button set.
        If ToolStripComboBox_Logfiles.SelectedItem = "*Neue Konfiguration*" Then
            Exit Sub
        End If
        Dim ExceptionTrue As Boolean = False
        TableLayoutPanel_NewLogfile.Enabled = True
        TextBox_IP.Text = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "IP")
        TextBox_Logname.Text = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "Logname")
        TextBox_Filter.Text = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "Filter")
        ' Unlike the checkboxes below, this conversion is not wrapped in a Try.
        CheckBox_CaseSensitiv.Checked = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "CaseSensitive")

        Select Case Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "Logmaxtyp")
            Case "MB", "GB"
                ComboBox_Log_Max.SelectedItem = "Dateigröße"

                Try
                    ComboBox_Log_Size_Typ.SelectedItem = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "Logmaxtyp")
                    ' A stored size below the mode's minimum or text that is not a number throws
                    ' and leads to the "unbegrenzt" fallback below.
                    NumericUpDown_Size.Value = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "Logmaxsize")
                    NumericUpDown_Size.Enabled = True
                    ComboBox_Log_Size_Typ.Enabled = True
                Catch ex As Exception
                    ExceptionTrue = True
                End Try

            Case "Tage"
                ComboBox_Log_Max.SelectedItem = "Dateialter"
                Try
                    ComboBox_Log_Size_Typ.SelectedItem = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "Logmaxtyp")
                    NumericUpDown_Size.Value = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "Logmaxsize")
                    NumericUpDown_Size.Enabled = True
                    ComboBox_Log_Size_Typ.Enabled = True
                Catch ex As Exception
                    ExceptionTrue = True
                End Try
            Case Else
                ExceptionTrue = True
        End Select
        If ExceptionTrue = True Then
            ' Mode first so the minimum is 0 before the value is set to 0.
            ComboBox_Log_Max.SelectedItem = "unbegrenzt"
            NumericUpDown_Size.Value = 0
            NumericUpDown_Size.Enabled = False
            ComboBox_Log_Size_Typ.Enabled = False
        End If
        ' A LogproTag value that cannot be converted defaults the checkbox to checked.
        Try
            CheckBox_Log_Pro_Tag.Checked = Registry_Read_Value("Software\Garnono Soldevel\Syslog\" & ToolStripComboBox_Logfiles.SelectedItem, "LogproTag")
        Catch ex As Exception
            CheckBox_Log_Pro_Tag.Checked = True
        End Try

        ' Loading fired the change handlers that enabled Save; disabling it here leaves Save off
        ' until the user edits a field.
        ToolStripButton_Speichern.Enabled = False
    End Sub

    Private Sub NumericUpDown_Size_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_Size.ValueChanged
        ToolStripButton_Speichern.Enabled = True
    End Sub

    ''' <summary>
    ''' Same mode handler as the global and device versions, for the filter entry editor.
    ''' </summary>
    Private Sub ComboBox_Log_Max_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Log_Max.SelectedIndexChanged
        Select Case ComboBox_Log_Max.SelectedItem
            Case "unbegrenzt"
                ComboBox_Log_Size_Typ.Items.Clear()
                ComboBox_Log_Size_Typ.Enabled = False
                NumericUpDown_Size.Minimum = 0
                NumericUpDown_Size.Enabled = False
            Case "Dateigröße"
                ComboBox_Log_Size_Typ.Items.Clear()
                ComboBox_Log_Size_Typ.Items.Add("MB")
                ComboBox_Log_Size_Typ.Items.Add("GB")
                ComboBox_Log_Size_Typ.SelectedItem = "MB"
                ComboBox_Log_Size_Typ.Enabled = True
                NumericUpDown_Size.Minimum = 1
                NumericUpDown_Size.Value = 1
                NumericUpDown_Size.Enabled = True
            Case "Dateialter"
                ComboBox_Log_Size_Typ.Items.Clear()
                ComboBox_Log_Size_Typ.Items.Add("Tage")
                ComboBox_Log_Size_Typ.SelectedItem = "Tage"
                ComboBox_Log_Size_Typ.Enabled = True
                NumericUpDown_Size.Minimum = 1
                NumericUpDown_Size.Value = 5
                NumericUpDown_Size.Enabled = True
        End Select
        ToolStripButton_Speichern.Enabled = True
    End Sub

    Private Sub ComboBox_Log_Size_Typ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Log_Size_Typ.SelectedIndexChanged
        ToolStripButton_Speichern.Enabled = True
    End Sub

    Private Sub CheckBox_Log_Pro_Tag_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Log_Pro_Tag.CheckedChanged
        ToolStripButton_Speichern.Enabled = True
    End Sub

    Private Sub TextBox_Filter_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Filter.TextChanged
        ToolStripButton_Speichern.Enabled = True
    End Sub

    Private Sub TextBox_IP_TextChanged(sender As Object, e As EventArgs) Handles TextBox_IP.TextChanged
        ToolStripButton_Speichern.Enabled = True
    End Sub

    Private Sub TextBox_Logname_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Logname.TextChanged
        ToolStripButton_Speichern.Enabled = True
    End Sub

    Private Sub CheckBox_CaseSensitiv_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_CaseSensitiv.CheckedChanged
        ToolStripButton_Speichern.Enabled = True
    End Sub

    ''' <summary>
    ''' Only disables Save; no registry data is changed here.
    ''' </summary>
    Private Sub ToolStripButton_Delete_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Delete.Click
        ToolStripButton_Speichern.Enabled = False
    End Sub

    ''' <summary>
    ''' Saves the entry under a subkey named after the IP text; each field becomes a value in that
    ''' subkey.
    ''' </summary>
    Private Sub ToolStripButton_Speichern_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Speichern.Click
        ' Disabled before validation, so after the incomplete-input message Save stays off until
        ' another edit enables it.
        ToolStripButton_Speichern.Enabled = False

        ' IP, log name and filter must all be non-empty; the checkboxes and limits need no input.
        If TextBox_Filter.Text = "" Or TextBox_IP.Text = "" Or TextBox_Logname.Text = "" Then
            MsgBox("Die Konfiguration ist nict vollständig! Bitte alle Felder ausfüllen.", MsgBoxStyle.Critical, "Konfiguration prüfen!")

            Exit Sub
        End If

        ' The IP text is the subkey name, so saving with a changed IP writes a new subkey and the
        ' subkey loaded earlier stays in place.
        Dim NewIP As String = TextBox_IP.Text
        ' The key is written before its values so the value writes below have a subkey to go into.
        Call Registry_Write_Key("Software\Garnono Soldevel\Syslog\", NewIP)
        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "IP", TextBox_IP.Text)
        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "Logname", TextBox_Logname.Text)
        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "Filter", TextBox_Filter.Text)
        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "CaseSensitive", CheckBox_CaseSensitiv.Checked)

        Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "LogproTag", CheckBox_Log_Pro_Tag.Checked)
        Select Case ComboBox_Log_Max.SelectedItem
            Case "unbegrenzt"
                ' Same storage rule as the global limits: "unbegrenzt" stores size "0".
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "Logmaxsize", "0")
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "Logmaxtyp", "unbegrenzt")
            Case "Dateigröße", "Dateialter"
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "Logmaxsize", NumericUpDown_Size.Value)
                Call Registry_Write_Value("Software\Garnono Soldevel\Syslog\" & NewIP, "Logmaxtyp", ComboBox_Log_Size_Typ.SelectedItem)
        End Select

        ' Rereading clears the placeholder entry and lists the new subkey.
        Call ToolStripComboBox_Logfiles_ReadItems()
        ' Selecting the saved entry reloads it from the registry through the selection handler,
        ' which also disables Save again.
        ToolStripComboBox_Logfiles.SelectedItem = NewIP
    End Sub

    ''' <summary>
    ''' Starts a new entry: a placeholder is selected first, which the selection handler skips, then
    ''' every field is cleared.
    ''' </summary>
    Private Sub ToolStripButton_New_Click(sender As Object, e As EventArgs) Handles ToolStripButton_New.Click
        ToolStripComboBox_Logfiles.Items.Add("*Neue Konfiguration*")
        ToolStripComboBox_Logfiles.SelectedItem = "*Neue Konfiguration*"
        ' Set explicitly because the placeholder skips the load path; clearing the text boxes
        ' below also enables Save through their handlers.
        ToolStripButton_Speichern.Enabled = True
        TableLayoutPanel_NewLogfile.Enabled = True
        TextBox_IP.Text = ""
        TextBox_Logname.Text = ""
        TextBox_Filter.Text = ""
        CheckBox_CaseSensitiv.Checked = False
        CheckBox_Log_Pro_Tag.Checked = False
        ' Resetting the mode also clears the unit list and lowers the size minimum through the
        ' mode handler.
        ComboBox_Log_Max.SelectedItem = "unbegrenzt"
    End Sub

#End Region
#End Region
End Class
