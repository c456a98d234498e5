' Stand-in for one member of Visual Basic's run-time library, Interaction.Command: Mono's puts
' quotes around each argument that holds a space, so "0301234567;Büro;Kunde Meier;" came back with
' a '"' before the number. This one gives the arguments after the program's name, joined by spaces.
Module Kommandozeile
    Public Function Command() As String
        Return String.Join(" ", Environment.GetCommandLineArgs().Skip(1))
    End Function
End Module
