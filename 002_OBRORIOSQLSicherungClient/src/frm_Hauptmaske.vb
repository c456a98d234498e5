Public Class frm_Hauptmaske

    Private Sub HauptmaskeStarten()
        Dim TerminZeit As Date

        T_InfoVersion.Text = "copyright© 2013-2014 by Nordlicht Software Version 1.1.15"

        ' Command() is the whole argument string. A trailing "/START" and the space before it (7
        ' characters) are cut off, so "D:\Sich /START" gives "D:\Sich" and "/START" alone no folder.
        If Strings.Right(Command(), 6) = "/START" Then
            T_Parameter.Text = "/START"
            T_Sicherungsordner.Text = Command()
            T_Sicherungsordner.Text = Strings.Left(T_Sicherungsordner.Text, Math.Max(Len(T_Sicherungsordner.Text) - 7, 0))
        Else
            T_Sicherungsordner.Text = Command()
        End If

        TerminZeit = DateTime.Now
        ' The weekday abbreviation follows the current culture, so each day's file is overwritten
        ' a week later.
        T_Sicherungsdatei.Text = TerminZeit.ToString("ddd") & "_obrorio.bak"
        DatabaseIniAuslesen()

        If T_Parameter.Text = "/START" Then
            DatenbankSichern()
        End If
    End Sub
    Private Sub frm_Hauptmaske_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        HauptmaskeStarten()
    End Sub

    Sub DatenbankSichern()
        If Not (T_Sicherungsordner.Text = "") Then
            Me.WindowState = FormWindowState.Minimized
            T_Status.Text = "Datenbank wird gesichert"
            Me.Text = "Datenbank wird gesichert"
            ' Repaints before the backup blocks the UI thread.
            Me.Refresh()

            Backup_Databases()

            ' A red status box means failure, so the window stays open even with /START.
            If T_Status.BackColor = Color.Red Then
                Me.WindowState = FormWindowState.Normal ' muss nachbearbeitet werden
            ElseIf T_Parameter.Text = "/START" Then ' auf Sicherung im Hintergrund
                Me.WindowState = FormWindowState.Normal ' Mono fails to show a form closed while minimized
                Me.Close()
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        Else
            MsgBox("Es wurde kein Sicherungsordner gefunden!", MsgBoxStyle.OkOnly, "Meldung")
        End If
    End Sub

    Private Sub B_DatenbankSichern_Click(sender As System.Object, e As System.EventArgs) Handles B_DatenbankSichern.Click
        DatenbankSichern()
    End Sub

    Private Sub B_NichtSichern_Click(sender As System.Object, e As System.EventArgs) Handles B_NichtSichern.Click
        Me.Close()
    End Sub

End Class
