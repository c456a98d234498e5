Imports System
Imports System.Data
Imports System.Data.SqlClient

Module bas_DatenbankSichern


    Dim SQLServerName As String                                 'Variable für den SQL Server Hostname
    Dim DatenbankName As String                                 'Variable für die Datenbank
    Dim AnmeldeName As String                                   'Variable für den Anmelde Namen
    Dim Kennwort As String                                      'Variable für das Kennwort
    Dim Sicherungsordner As String                              'Variable für den Ziel Ordner
    Dim Sicherungsname As String                                'Variable für den Namen des Backups
    Dim ConnStr As String                                       'Variable für ConnectionString
    Dim StartZeit As DateTime                                'Variable für den Beginn der Sicherung (Uhrzeit)
    Dim StopZeit As DateTime                                 'Variable für das Ende der Sicherung (Uhrzeit)

    Public Sub AnmeldeImformationen()
        With frm_Hauptmaske

            SQLServerName = .T_SQLServerName.Text
            DatenbankName = .T_DatenbankName.Text
            AnmeldeName = .T_AnmeldeName.Text
            Kennwort = SQLKennwort(.T_Kennwort.Text) 'Kennwort entschlüsseln
            Sicherungsordner = .T_Sicherungsordner.Text
            Sicherungsname = .T_Sicherungsdatei.Text

        End With
    End Sub

    Public Sub Backup_Databases() 'SQL Server Backup erstellen
        Try

            AnmeldeImformationen()

            Dim Builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
            ' And evaluates both sides. An empty login or an empty decoded password falls back to
            ' Windows authentication, even if the other value is filled in.
            If AnmeldeName <> "" And Kennwort <> "" Then                                                    ' Wenn der Anmeldename und das Kennwort gesetzt sind, dann...
                Builder.UserID = AnmeldeName                                                                ' Wird eine Connection mit dem Datenbank Benutzer gemacht
                Builder.Password = Kennwort
                Builder.DataSource = SQLServerName
            Else                                                                                            ' Ansonsten...
                Builder.DataSource = SQLServerName                                                          'Wird eine Connection mit dem Windows User gemacht
                ' Only the Windows branch sets a catalog. The command text switches to master
                ' itself, so both branches run the backup from the same context.
                Builder.InitialCatalog = "master"
                Builder.IntegratedSecurity = True
            End If
            ConnStr = Builder.ConnectionString

            StartZeit = DateTime.Now

            frm_Hauptmaske.T_ZeitAnfang.Text = StartZeit

            Dim Connection As SqlConnection = New SqlConnection()                       ' Variable für die Verbindung
            Connection.ConnectionString = ConnStr                                       ' Erstellt den Verbindungstring
            Dim SQLCmd As SqlCommand = New SqlCommand()                                 ' Erstellt einen SQL Command
            SQLCmd.Connection = Connection                                              ' Übergibt die Verbindung
            ' Zero means no time limit. The 30-second default would abort the backup of any larger
            ' database.
            SQLCmd.CommandTimeout = 0                                                   ' Die Sicherung läuft auf Unbegrenzt Sekunden

            ' INIT overwrites earlier backup sets in the same file, so the file only ever holds
            ' the latest backup. SKIP ignores expiry dates that would otherwise block the
            ' overwrite. The STATS progress messages are not read here.
            SQLCmd.CommandText = "use Master; backup database @DatenbankName to Disk = @Sicherungsdatei  WITH NOFORMAT, INIT,  NAME = N'obrorio-Vollständig Datenbank Sichern', SKIP, NOREWIND, NOUNLOAD,  STATS = 10" ' Übergibt den SQL Command 
            SQLCmd.Parameters.AddWithValue("@DatenbankName", DatenbankName)
            ' The path is resolved by the SQL Server service on the server machine, not on this
            ' client. The separator is added here, so the folder field needs no trailing
            ' backslash.
            SQLCmd.Parameters.AddWithValue("@Sicherungsdatei", Sicherungsordner & "\" & Sicherungsname)
            SQLCmd.CommandType = CommandType.Text                                       ' Übergibt die Art des Command's (Text oder SQL Script)
            Connection.Open()                                                           ' Öffnet die Verbindung
            Try
                SQLCmd.ExecuteNonQuery()                                                ' Führt den SQL Command aus
            Finally
                Connection.Close()                                                      ' Schließt die Verbindung, auch bei Fehler
            End Try

            frm_Hauptmaske.T_Status.Text = "Datenbank wurde gesichert"
            frm_Hauptmaske.Text = "Datenbank Sicherung OK"
            frm_Hauptmaske.T_Status.BackColor = Color.Green
            frm_Hauptmaske.B_NichtSichern.Text = "Ende"
            frm_Hauptmaske.B_NichtSichern.BackColor = Color.Green

            ' The end time is taken after the status fields are updated, so the duration includes
            ' that work.
            StopZeit = DateTime.Now

            frm_Hauptmaske.T_ZeitEnde.Text = StopZeit
            ' Whole seconds only; a backup shorter than one second shows 0.
            frm_Hauptmaske.T_ZeitDauer.Text = DateDiff(DateInterval.Second, StartZeit, StopZeit) & " Sek."
        Catch ex As Exception

            ' The window is restored so an error is visible even if the tool was started
            ' minimized.
            frm_Hauptmaske.WindowState = FormWindowState.Normal
            frm_Hauptmaske.T_Status.Text = ex.Message
            frm_Hauptmaske.Text = "FEHLER " & ex.Message
            frm_Hauptmaske.T_Status.BackColor = Color.Red
        End Try
    End Sub

End Module
