' Reads the SQL connection settings from Database.ini in the application folder into the main
' form's text boxes. IniAuslesen finds a key line and returns the line that follows it.
' SQLKennwort keeps only every sixth character of its input.
Imports System

Module bas_IniAuslesen
    Dim PfadDatenbank As String                     'Variable für den Pfad zur Database.ini

    Public Function IniAuslesen(ByVal PfadDatei, ByVal Suchen)  'IniAuslesen
        'Deklaration
        Dim reader As System.IO.TextReader      'Dim reader
        Dim line As String                      'Dim line
        Dim value As Object = ""

        reader = My.Computer.FileSystem.OpenTextFileReader(PfadDatei)

        ' Für jede Zeile im Text
        Do
            line = reader.ReadLine()

            ' Prüfe den Anfang des Strings auf den gesuchten Wert
            If line = Suchen Then
                value = reader.ReadLine() ' Lese den Wert 
            End If
        Loop Until line Is Nothing
        reader.Close()
        Return value

    End Function

    Public Function SQLKennwort(ByVal Kennwort)
        Dim value As String = ""
        Dim position As Integer = 5

        ' Takes characters 6, 12, 18 and so on. A 12-character input yields characters 6 and 12,
        ' and an input shorter than 6 characters yields "".
        While Len(Kennwort) > position
            value = value & Mid(Kennwort, position + 1, 1)
            position = position + 6
        End While

        Return value
    End Function
    Public Sub DatabaseIniAuslesen()
        PfadDatenbank = My.Application.Info.DirectoryPath

        With frm_Hauptmaske

            ' Each call reopens and rereads the whole file.
            .T_SQLServerName.Text = IniAuslesen(PfadDatenbank & "\" & "Database.ini", "[ServerHaupt]")
            .T_DatenbankName.Text = IniAuslesen(PfadDatenbank & "\" & "Database.ini", "[ServerDatenbank]")
            .T_AnmeldeName.Text = IniAuslesen(PfadDatenbank & "\" & "Database.ini", "[Anmeldename]")
            .T_Kennwort.Text = IniAuslesen(PfadDatenbank & "\" & "Database.ini", "[Kennwort]")

        End With

    End Sub

End Module
