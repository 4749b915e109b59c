' Stand-in for the Windows service manager's sc.exe, for the verbs that Konfiguration uses:
' create, delete, start and stop. A service is recorded under
' HKLM\SYSTEM\CurrentControlSet\Services\<name> (DisplayName, ImagePath, Start), and the process
' that "start" runs is kept there as ProcessId until "stop" ends it and what it started.
Imports System.Diagnostics
Imports System.IO
Imports System.ServiceProcess
Imports Microsoft.Win32

Module sc
    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.WriteLine("Usage: sc create|delete|start|stop NAME [option= value ...]")
            Return 1
        End If
        Dim Verb As String = args(0).ToLower()
        Dim Name As String = args(1)
        Dim KeyName As String = ServiceController.ServiceKey(Name)

        If Verb = "create" Then
            If Registry.LocalMachine.OpenSubKey(KeyName) IsNot Nothing Then Return Fail("CreateService", 1073, "The specified service already exists.")
            Dim StartTypes As New Dictionary(Of String, Integer) From {{"boot", 0}, {"system", 1}, {"auto", 2}, {"demand", 3}, {"disabled", 4}}
            Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey(KeyName)
                Key.SetValue("Start", 3)
                For i As Integer = 2 To args.Length - 2 Step 2
                    Select Case args(i).ToLower()
                        Case "binpath=" : Key.SetValue("ImagePath", args(i + 1))
                        Case "displayname=" : Key.SetValue("DisplayName", args(i + 1))
                        Case "start=" : Key.SetValue("Start", StartTypes(args(i + 1).ToLower()))
                    End Select
                Next
            End Using
            Console.WriteLine("[SC] CreateService SUCCESS")
            Return 0
        End If

        If Registry.LocalMachine.OpenSubKey(KeyName) Is Nothing Then Return Fail("OpenService", 1060, "The specified service does not exist as an installed service.")
        Dim Running As Process = ServiceController.ServiceProcess(Name)
        Select Case Verb
            Case "delete"
                Registry.LocalMachine.DeleteSubKeyTree(KeyName)
                Console.WriteLine("[SC] DeleteService SUCCESS")
            Case "start"
                If Running IsNot Nothing Then Return Fail("StartService", 1056, "An instance of the service is already running.")
                Dim Image As String
                Using Key As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyName)
                    Image = CStr(Key.GetValue("ImagePath")).Trim(""""c).Replace("\"c, Path.DirectorySeparatorChar)
                End Using
                ' A service has no console: its output goes to /dev/null (exec keeps the process id), so that whoever
                ' reads sc's output does not wait for the service, and the service never writes to a closed pipe.
                Dim Started As Process = Process.Start(New ProcessStartInfo("/bin/sh", "-c ""exec mono \""$0\"" >/dev/null 2>&1"" """ & Image & """") With {.UseShellExecute = False})
                Using Key As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyName, True)
                    Key.SetValue("ProcessId", Started.Id)
                End Using
                Console.WriteLine("[SC] StartService SUCCESS: " & Name & " RUNNING, PID " & Started.Id)
            Case "stop"
                If Running Is Nothing Then Return Fail("ControlService", 1062, "The service has not been started.")
                EndTree(Running.Id)
                Using Key As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyName, True)
                    Key.DeleteValue("ProcessId", False)
                End Using
                Console.WriteLine("[SC] ControlService SUCCESS: " & Name & " STOPPED")
            Case Else
                Return Fail(Verb, 87, "The parameter is incorrect.")
        End Select
        Return 0
    End Function

    Private Function Fail(ByVal Call_Name As String, ByVal Code As Integer, ByVal Text As String) As Integer
        Console.WriteLine("[SC] " & Call_Name & " FAILED " & Code & ":" & vbNewLine & vbNewLine & Text)
        Return Code
    End Function

    ' Ends a process after the processes it started.
    Private Sub EndTree(ByVal Id As Integer)
        Dim Children As String = "/proc/" & Id & "/task/" & Id & "/children"
        If File.Exists(Children) Then
            For Each Child As String In File.ReadAllText(Children).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                EndTree(CInt(Child))
            Next
        End If
        Try
            Process.GetProcessById(Id).Kill()
        Catch ex As Exception
        End Try
        ' As a service that has stopped: sc returns once the process has ended and let go of its port.
        Do While ServiceController.ProcessLives(Id)
            Threading.Thread.Sleep(50)
        Loop
    End Sub
End Module
