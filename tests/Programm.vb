Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Keeps the registry keys of the program and the files of its folder as they were before a test.
''' </summary>
Public NotInheritable Class Zustand
    Implements IDisposable

    Public Const Schluessel As String = "Software\Garnono Soldevel\Syslog"
    Public Const Dienst As String = "SYSTEM\CurrentControlSet\Services\IxraLorSyslog"
    Private ReadOnly Gesichert As New List(Of Tuple(Of RegistryKey, String, Dictionary(Of String, Dictionary(Of String, Object))))
    Private ReadOnly Dateien As String() = Directory.GetFiles(Programm.Ordner)

    Public Sub New()
        For Each Eintrag In {Tuple.Create(Registry.LocalMachine, Schluessel), Tuple.Create(Registry.CurrentUser, Schluessel), Tuple.Create(Registry.LocalMachine, Dienst)}
            Dim Stand As New Dictionary(Of String, Dictionary(Of String, Object))
            Sichern(Eintrag.Item1, Eintrag.Item2, Stand)
            Gesichert.Add(Tuple.Create(Eintrag.Item1, Eintrag.Item2, Stand))
        Next
    End Sub

    Private Shared Sub Sichern(Basis As RegistryKey, Pfad As String, Stand As Dictionary(Of String, Dictionary(Of String, Object)))
        Using Key As RegistryKey = Basis.OpenSubKey(Pfad)
            If Key Is Nothing Then Exit Sub
            Stand(Pfad) = Key.GetValueNames().ToDictionary(Function(Name) Name, Function(Name) Key.GetValue(Name))
            For Each Unterschluessel In Key.GetSubKeyNames()
                Sichern(Basis, Pfad & "\" & Unterschluessel, Stand)
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Eintrag In Gesichert
            Eintrag.Item1.DeleteSubKeyTree(Eintrag.Item2, False)
            For Each Key In Eintrag.Item3
                Using Neu As RegistryKey = Eintrag.Item1.CreateSubKey(Key.Key)
                    For Each Wert In Key.Value
                        Neu.SetValue(Wert.Key, Wert.Value)
                    Next
                End Using
            Next
        Next
        For Each Datei In Directory.GetFiles(Programm.Ordner).Except(Dateien)
            File.Delete(Datei)
        Next
    End Sub
End Class

''' <summary>
''' Runs the program as it starts: its entry point, the Visual Basic application framework, on an STA
''' thread. The test output folder is the program folder. Accepts the licence agreement by clicking
''' "Stimme zu" when it is asked.
''' </summary>
Public NotInheritable Class Programm
    Implements IDisposable

    Public Shared ReadOnly Ordner As String = Application.StartupPath
    Public ReadOnly Thread As Thread

    Public Sub New(Optional Zustimmen As Boolean = True)
        Environment.SetEnvironmentVariable("WINDIR", Ordner)
        Thread = New Thread(Sub() GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        Thread.SetApartmentState(ApartmentState.STA)
        Thread.IsBackground = True
        Thread.Start()
        If Zustimmen Then
            EulaZustimmen()
            Warte(Function() Hauptfenster IsNot Nothing, "Hauptfenster")
        End If
    End Sub

    ' Clicks "Stimme zu" when the program asks for the licence agreement.
    Public Sub EulaZustimmen()
        Warte(Function() (Offen(Of EULA)() IsNot Nothing AndAlso Offen(Of EULA)().Modal) OrElse Box() IsNot Nothing OrElse (Hauptfenster IsNot Nothing), "Start")
        Dim Dialog = Offen(Of EULA)()
        If Dialog IsNot Nothing Then
            Dialog.BeginInvoke(Sub() Dialog.Button_Agree.PerformClick())
            Warte(Function() Offen(Of EULA)() Is Nothing, "EULA schließen")
        End If
    End Sub

    ' The main window once it has been loaded and shown (Mono's Form keeps that in shown_raised).
    Public ReadOnly Property Hauptfenster As Form1
        Get
            Dim Fenster = Offen(Of Form1)()
            If Fenster Is Nothing OrElse Not CBool(GetType(Form).GetField("shown_raised", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Fenster)) Then Return Nothing
            Return Fenster
        End Get
    End Property

    Public Shared Function Offen(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
    End Function

    ''' <summary>Runs the action on the form's thread and waits for it.</summary>
    Public Shared Function Ui(Of T)(Formular As Form, Aktion As Func(Of T)) As T
        Return CType(Formular.Invoke(Aktion), T)
    End Function

    Public Function Ui(Of T)(Aktion As Func(Of T)) As T
        Return Ui(Hauptfenster, Aktion)
    End Function

    Public Shared Sub Ausfuehren(Formular As Form, Aktion As Action)
        Formular.Invoke(Aktion)
    End Sub

    Public Sub Ausfuehren(Aktion As Action)
        Ausfuehren(Hauptfenster, Aktion)
    End Sub

    ''' <summary>Clicks without waiting, for a click that opens a modal dialog.</summary>
    Public Shared Sub Klick(Formular As Form, Knopf As Func(Of Object))
        Formular.BeginInvoke(Sub() Knopf().PerformClick())
    End Sub

    ' Opens Konfiguration through its button.
    Public Function Konfiguration() As Konfiguration
        Klick(Hauptfenster, Function() Hauptfenster.TSB_Konfiguration)
        Warte(Function() Offen(Of Konfiguration)() IsNot Nothing AndAlso Offen(Of Konfiguration)().Modal, "Konfiguration")
        Return Offen(Of Konfiguration)()
    End Function

    Public Shared Sub Schliessen(Dialog As Form)
        Dialog.BeginInvoke(Sub() Dialog.Close())
        Warte(Function() Dialog.IsDisposed OrElse Not Dialog.Visible, "schließen")
    End Sub

    Public Shared Sub Warte(Bedingung As Func(Of Boolean), Was As String, Optional Sekunden As Integer = 10)
        Dim Ende = Date.Now.AddSeconds(Sekunden)
        Do Until Bedingung()
            If Date.Now > Ende Then Throw New TimeoutException(Was)
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Waits for a message box, answers it and returns its text.</summary>
    Public Shared Function Meldung(Optional Antwort As DialogResult = DialogResult.OK) As String
        Warte(Function() Box() IsNot Nothing, "Meldung")
        Dim Fenster As Form = Box()
        Dim Inhalt = CStr(Fenster.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Fenster))
        Fenster.Invoke(Sub() Fenster.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = Antwort.ToString()).PerformClick())
        Warte(Function() Fenster.IsDisposed OrElse Not Fenster.Visible, "Meldung schließen")
        Return Inhalt
    End Function

    Private Shared Function Box() As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.Modal AndAlso Not f.IsDisposed)
    End Function

    Public Shared Sub Senden(ParamArray Meldungen As String())
        Warte(AddressOf Lauscht, "Port 514")
        Using Client As New UdpClient()
            For Each Inhalt In Meldungen
                Dim Bytes = System.Text.Encoding.ASCII.GetBytes(Inhalt)
                Client.Send(Bytes, Bytes.Length, "127.0.0.1", 514)
            Next
        End Using
    End Sub

    ' Port 514 is bound: Linux lists the UDP sockets in /proc/net/udp, the port in hex after the address.
    Public Shared Function Lauscht() As Boolean
        Return {"/proc/net/udp", "/proc/net/udp6"}.Where(AddressOf File.Exists).SelectMany(AddressOf File.ReadAllLines).Any(Function(Zeile) Zeile.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(1).EndsWith(":0202"))
    End Function

    ''' <summary>The lines of a file in the program folder, or none.</summary>
    Public Shared Function Zeilen(Name As String) As String()
        Dim Pfad = Path.Combine(Ordner, Name)
        If Not File.Exists(Pfad) Then Return New String() {}
        Using Leser As New StreamReader(New FileStream(Pfad, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return Leser.ReadToEnd().Split(New String() {vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    Public Shared Function Heute(Name As String) As String
        Return Date.Now.ToString("yyyyMMdd") & "_" & Name
    End Function

    ' Closes the open windows, dialogs first, until the program has ended.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim Ende = Date.Now.AddSeconds(10)
        Do Until Beendet() OrElse Date.Now > Ende
            Dim Fenster = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
            If Fenster IsNot Nothing Then Fenster.BeginInvoke(Sub() Fenster.Close())
            Thread.Join(500)
        Loop
        If Not Beendet() Then Throw New TimeoutException("Programmende")
        Thread.Join(2000)
    End Sub

    ' Mono's message loop can miss its end when the main window is closed inside Application.DoEvents:
    ' the program has ended once all its windows are gone (Form1_Closing has stopped the listener by then).
    Public Function Beendet() As Boolean
        Return Not Thread.IsAlive OrElse Application.OpenForms.Cast(Of Form)().All(Function(f) f.IsDisposed)
    End Function
End Class
