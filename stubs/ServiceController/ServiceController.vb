' Stand-in for System.ServiceProcess.ServiceController of the Windows service manager, which this
' machine lacks: a service is Running while the process that the sc.exe stand-in started for it
' (value ProcessId under its registry key) lives, and Stopped otherwise.
Imports System.Diagnostics
Imports System.IO
Imports Microsoft.Win32

Namespace Global.System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        Running = 4
    End Enum

    Public Class ServiceController
        Inherits ComponentModel.Component

        Private ReadOnly ServiceName As String

        Public Sub New(ByVal name As String)
            ServiceName = name
        End Sub

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                If ServiceProcess(ServiceName) Is Nothing Then Return ServiceControllerStatus.Stopped
                Return ServiceControllerStatus.Running
            End Get
        End Property

        Public Sub WaitForStatus(ByVal desiredStatus As ServiceControllerStatus, ByVal timeout As TimeSpan)
            Dim Ende As Date = Date.Now + timeout
            Do Until Status = desiredStatus
                If Date.Now > Ende Then Throw New TimeoutException("The service did not reach the status " & desiredStatus.ToString() & ".")
                Threading.Thread.Sleep(250)
            Loop
        End Sub

        Public Shared Function ServiceKey(ByVal name As String) As String
            Return "SYSTEM\CurrentControlSet\Services\" & name
        End Function

        ' The live process started for the service, or Nothing.
        Public Shared Function ServiceProcess(ByVal name As String) As Process
            Using Key As RegistryKey = Registry.LocalMachine.OpenSubKey(ServiceKey(name))
                If Key Is Nothing OrElse Key.GetValue("ProcessId") Is Nothing Then Return Nothing
                Dim Id As Integer = CInt(Key.GetValue("ProcessId"))
                If Not ProcessLives(Id) Then Return Nothing
                Return Process.GetProcessById(Id)
            End Using
        End Function

        ' A process that ended but was not yet reaped still has its /proc entry, in state Z.
        Public Shared Function ProcessLives(ByVal Id As Integer) As Boolean
            Dim StatFile As String = "/proc/" & Id & "/stat"
            Return File.Exists(StatFile) AndAlso Not File.ReadAllText(StatFile).Split(")"c)(1).Trim().StartsWith("Z")
        End Function
    End Class
End Namespace
