Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports OBRORIO.SQLSicherung.Client

' The backup client, started as its users start it, against the SQL Server stand-in on this
' machine's port 1433, which knows the login that the shipped Database.ini holds.
Public Class SicherungTests
    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Datei As String = DateTime.Now.ToString("ddd", CultureInfo.InvariantCulture) & "_obrorio.bak"

    Public Sub New()
        Directory.CreateDirectory(Ordner)
    End Sub

    ' Runs the client while the stand-in is up, with the given password for the login.
    Private Function Sichern(Argumente As String, Optional Klick As String = "", Optional Kennwort As String = "Sicher1") As Tuple(Of String, Integer)
        Dim Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer.exe") & """ sicherung " & Kennwort) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            Server.StandardOutput.ReadLine()
            Return Starten("OBRORIOSQLSicherungClient.exe", Argumente, Klick)
        Finally
            Server.Kill()
            Server.WaitForExit()
        End Try
    End Function

    <Fact>
    Public Sub B1_ShowsServerDatabaseFolderAndFile()
        Dim Lauf = Starten("OBRORIOSQLSicherungClient.exe", Ordner)
        Assert.Contains("Maske|Datenbank sichern" & vbLf, Lauf.Item1)
        Assert.Contains("T_SQLServerName|localhost|", Lauf.Item1)
        Assert.Contains("T_DatenbankName|obrorio|", Lauf.Item1)
        Assert.Contains("T_Sicherungsordner|" & Ordner & "|", Lauf.Item1)
        Assert.Contains("T_Sicherungsdatei|" & Datei & "|", Lauf.Item1)
    End Sub

    <Fact>
    Public Sub B2_DatenbankSichernHasTheServerWriteTheBackup()
        Dim Lauf = Sichern(Ordner, "B_DatenbankSichern")
        Assert.Contains("obrorio", File.ReadAllText(Path.Combine(Ordner, Datei)))
        Assert.Contains("Maske|Datenbank Sicherung OK" & vbLf, Lauf.Item1)
        Assert.Contains("T_Status|Datenbank wurde gesichert|Green", Lauf.Item1)
        Assert.Contains("B_NichtSichern|Ende|Green", Lauf.Item1)
        Assert.Contains(" Sek.|", Lauf.Item1)
    End Sub

    <Fact>
    Public Sub B3_StartBacksUpAndEndsTheProgram()
        Dim Lauf = Sichern(Ordner & " /START")
        Assert.True(File.Exists(Path.Combine(Ordner, Datei)))
        Assert.Equal(0, Lauf.Item2)
        Assert.DoesNotContain("Maske|", Lauf.Item1)
    End Sub

    <Fact>
    Public Sub B4_NichtSichernClosesTheWindow()
        Dim Lauf = Starten("OBRORIOSQLSicherungClient.exe", Ordner, "B_NichtSichern")
        Assert.Contains("Maske geschlossen", Lauf.Item1)
        Assert.Equal(0, Lauf.Item2)
    End Sub

    <Fact>
    Public Sub FailuresShowTheErrorOnRedAndKeepTheWindowOpen()
        Dim Lauf = Sichern(Ordner & " /START", Kennwort:="anders")
        Assert.Contains("Maske|FEHLER Login failed for user 'sicherung'." & vbLf, Lauf.Item1)
        Assert.Contains("T_Status|Login failed for user 'sicherung'.", Lauf.Item1)
        Assert.Contains("Login failed for user 'sicherung'.|Red", Lauf.Item1)
        Assert.Contains("T_Sicherungsordner|" & Ordner & "|", Lauf.Item1)

        Lauf = Sichern(Path.Combine(Ordner, "fehlt"), "B_DatenbankSichern")
        Assert.Contains("T_Status|Cannot open backup device '" & Path.Combine(Ordner, "fehlt") & "\" & Datei & "'.", Lauf.Item1)
        Assert.Contains("BACKUP DATABASE is terminating abnormally.|Red", Lauf.Item1)

        Lauf = Starten("OBRORIOSQLSicherungClient.exe", "", "B_DatenbankSichern")
        Assert.Contains("Meldung|Es wurde kein Sicherungsordner gefunden!", Lauf.Item1)
    End Sub

    <Fact>
    Public Sub IniAuslesenTakesTheLastValueOfAKeyAndEmptyForAMissingOne()
        Dim Ini = Path.Combine(Ordner, "Database.ini")
        File.WriteAllText(Ini, "[ServerHaupt]" & vbLf & "alt" & vbLf & "[ServerHaupt]" & vbLf & "neu" & vbLf & "[Kennwort]" & vbLf & "x" & vbLf)
        Assert.Equal("neu", bas_IniAuslesen.IniAuslesen(Ini, "[ServerHaupt]"))
        Assert.Equal("", bas_IniAuslesen.IniAuslesen(Ini, "[Anmeldename]"))
    End Sub

    <Fact>
    Public Sub SQLKennwortKeepsEverySixthCharacter()
        Assert.Equal("Sicher1", bas_IniAuslesen.SQLKennwort(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database.ini"))(7)))
        Assert.Equal("", bas_IniAuslesen.SQLKennwort("abcde"))
    End Sub
End Class
