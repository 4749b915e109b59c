Imports System.IO
Imports Microsoft.Win32

Public Module Funktionen

	' Trennzeichen der Felder einer Syslog-Zeile: geschrieben mit Syslog_Splitter, gelesen mit Syslog_FileSplitter
	Public Const Syslog_Splitter As String = vbTab
	''' <summary>
	''' Reading and writing share one separator because Syslog_FileSplitter is defined as
	''' Syslog_Splitter, so a tab change applies to both.
	''' </summary>
	Public Const Syslog_FileSplitter As String = Syslog_Splitter

	' Version der Dienstdatei "MSoldevel Syslog Service.exe", die in den Ressourcen liegt
	Public Const Syslog_Service_Version As String = "1.0.0.0"

	Public Syslog_Service_Argument As String = ""
	''' <summary>
	''' LogFile_Write_Dienst puts this tag between the timestamp and the text of every line in
	''' _Dienst.log.
	''' </summary>
	Public Syslog_Log_Bereich As String = "[PROGRAMM]"
	Public Syslog_IsRunningAsService As Boolean = False
	Public Syslog_Service_IsInstalled As Boolean = False

#Region "Registry"
	Public Function Registry_Read_Value(ByVal Schluessel As String, ByVal Name As String) As String
		Return Registry_Read(Registry.LocalMachine, Schluessel, Name)
	End Function

	Public Function RegistryUserReadValue(ByVal Schluessel As String, ByVal Name As String) As String
		Return Registry_Read(Registry.CurrentUser, Schluessel, Name)
	End Function

	Public Sub Registry_Write_Value(ByVal Schluessel As String, ByVal Name As String, ByVal Wert As Object)
		Registry_Write(Registry.LocalMachine, Schluessel, Name, Wert)
	End Sub

	Public Sub Registry_Write_Value_User(ByVal Schluessel As String, ByVal Name As String, ByVal Wert As Object)
		Registry_Write(Registry.CurrentUser, Schluessel, Name, Wert)
	End Sub

	Public Sub Registry_Write_Key(ByVal Schluessel As String, ByVal Unterschluessel As String)
		' TrimEnd keeps the path from holding a doubled backslash ("A\" and "B" give "A\B");
		' CreateSubKey also opens an existing key, and the Using only releases the handle.
		Using objSchluessel As RegistryKey = Registry.LocalMachine.CreateSubKey(Schluessel.TrimEnd("\"c) & "\" & Unterschluessel)
		End Using
	End Sub

	Private Function Registry_Read(ByVal Basis As RegistryKey, ByVal Schluessel As String, ByVal Name As String) As String
		Try
			Using objSchluessel As RegistryKey = Basis.OpenSubKey(Schluessel)
				' A missing key makes OpenSubKey return Nothing and a missing value makes GetValue
				' return Nothing, so either case throws here and ends in the Catch.
				Return objSchluessel.GetValue(Name).ToString
			End Using
		Catch ex As Exception
			' Every read failure gives this fixed text instead of an exception; callers and tests
			' compare against it to detect an absent value.
			Return "cannot read the string"
		End Try
	End Function

	Private Sub Registry_Write(ByVal Basis As RegistryKey, ByVal Schluessel As String, ByVal Name As String, ByVal Wert As Object)
		Using objSchluessel As RegistryKey = Basis.CreateSubKey(Schluessel)
			' Every value is stored as a string: True becomes "True" and 1D becomes "1", so
			' readers must parse it back.
			objSchluessel.SetValue(Name, CStr(Wert))
		End Using
	End Sub
#End Region

#Region "Logdateien"
	Public Sub LogFile_Write(ByVal Datei As String, ByVal Text As String)
		' AppendAllText creates the file when it is missing; each call adds exactly one line
		' ending in vbNewLine.
		File.AppendAllText(Datei, Text & vbNewLine)
	End Sub

	Public Sub LogFile_Write_Dienst(ByVal Text As String)
		LogFile_Write(Application.StartupPath & "\_Dienst.log", Now & " " & Syslog_Log_Bereich & " " & Text)
	End Sub
#End Region

End Module
