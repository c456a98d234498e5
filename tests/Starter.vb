Imports System.Diagnostics
Imports System.Reflection

' Starts a program of the solution in this process, as it starts itself, with this process's
' command line: TEST_PROGRAMM names its exe, TEST_KLICK a button to click once its window stands.
' Then it writes each open window (title, and each field with its colour) and closes it.
Module Starter
    Private ReadOnly Gesehen As New HashSet(Of Form)

    <STAThread>
    Sub Main(Args As String())
        AddHandler Application.Idle, AddressOf Ausgeben
        Assembly.LoadFrom(Environment.GetEnvironmentVariable("TEST_PROGRAMM")).EntryPoint.Invoke(Nothing, {Args})
    End Sub

    Private Sub Ausgeben(sender As Object, e As EventArgs)
        Dim Masken = Application.OpenForms.Cast(Of Form)().Where(Function(M) M.Visible).ToArray()
        ' A message box comes first: the window beneath it is still loading.
        For Each Maske In Masken
            Dim Meldung = Maske.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If Meldung IsNot Nothing Then
                Console.WriteLine("Meldung|" & CStr(Meldung.GetValue(Maske)))
                Maske.Close()
                Return
            End If
        Next
        For Each Maske In Masken.Where(Function(M) Gesehen.Add(M))
            Dim Klick = Environment.GetEnvironmentVariable("TEST_KLICK")
            If Klick <> "" Then CType(Maske.Controls(Klick), Button).PerformClick()
            If Maske.IsDisposed OrElse Not Maske.Visible Then
                Console.WriteLine("Maske geschlossen")
                Continue For
            End If
            Console.WriteLine("Maske|" & Maske.Text)
            For Each Feld As Control In Maske.Controls
                Console.WriteLine(Feld.Name & "|" & Feld.Text & "|" & Feld.BackColor.Name)
            Next
            Maske.Close()
        Next
    End Sub

    ' Runs Programm under Mono through this starter; gives what it wrote, and its exit code.
    Public Function Starten(Programm As String, Argumente As String, Optional Klick As String = "",
                            Optional Umgebung As Dictionary(Of String, String) = Nothing) As Tuple(Of String, Integer)
        Dim Verzeichnis = AppDomain.CurrentDomain.BaseDirectory
        Dim Info As New ProcessStartInfo("mono", """" & IO.Path.Combine(Verzeichnis, "Tests.exe") & """ " & Argumente) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Info.EnvironmentVariables("TEST_PROGRAMM") = IO.Path.Combine(Verzeichnis, Programm)
        Info.EnvironmentVariables("TEST_KLICK") = Klick
        Info.EnvironmentVariables("LANG") = "C.UTF-8"
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        For Each Wert In If(Umgebung, New Dictionary(Of String, String))
            Info.EnvironmentVariables(Wert.Key) = Wert.Value
        Next
        Using Lauf = Process.Start(Info)
            Dim Ausgabe = Lauf.StandardOutput.ReadToEndAsync()
            Dim Fehler = Lauf.StandardError.ReadToEndAsync()
            If Not Lauf.WaitForExit(60000) Then Lauf.Kill()
            Lauf.WaitForExit()
            Return Tuple.Create(Ausgabe.Result & Fehler.Result, Lauf.ExitCode)
        End Using
    End Function
End Module
