' CYDEDEX, started as its users start it: CYDEDEX.exe "number;filter;info;", with the TAPI
' stand-in's lines set in TAPI_ADDRESSES.
Public Class DialerTests
    Private Shared ReadOnly Leitungen As New Dictionary(Of String, String) From {{"TAPI_ADDRESSES", "Intern;Büro 2;Büro"}}

    Private Shared Function Waehlen(Argumente As String, Optional Klick As String = "") As Tuple(Of String, Integer)
        Return Starten("CYDEDEX.exe", Argumente, Klick, Leitungen)
    End Function

    <Fact>
    Public Sub D1_DialsTheNumberOnTheFirstLineThatHoldsTheFilter()
        Dim Lauf = Waehlen("""0301234567;Büro;Kunde Meier;""")
        Assert.Equal(0, Lauf.Item2)
        Assert.Contains("TAPI Connect: Büro 2 -> 0301234567" & vbLf, Lauf.Item1)
        Assert.Contains("Maske|0301234567" & vbLf, Lauf.Item1)
        Assert.Contains("T_strNumberString|0301234567|", Lauf.Item1)
        Assert.Contains("T_StrFilterString|Büro|", Lauf.Item1)
        Assert.Contains("T_InfoTelefonie|Kunde Meier|", Lauf.Item1)
        Assert.Contains("T_Versionsnummer|copyright OBRORIO© 2014 Version 1.1.01|", Lauf.Item1)
    End Sub

    <Fact>
    Public Sub D2_WiederholenDialsTheShownNumberAgain()
        Dim Lauf = Waehlen("""0301234567;Intern;;""", "B_Wiederholen")
        Assert.Equal(2, Lauf.Item1.Split({"TAPI Connect: Intern -> 0301234567" & vbLf}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub D3_BeendenClosesTheWindow()
        Dim Lauf = Waehlen("""0301234567;Büro;;""", "B_Beenden")
        Assert.Contains("Maske geschlossen", Lauf.Item1)
        Assert.Equal(0, Lauf.Item2)
    End Sub

    <Fact>
    Public Sub AFieldIsTakenOnlyWhenASemicolonFollowsIt()
        Dim Lauf = Waehlen("""0301234567;Büro""")
        Assert.Contains("T_strNumberString|0301234567|", Lauf.Item1)
        Assert.Contains("T_StrFilterString||", Lauf.Item1)
        Assert.Contains("TAPI Connect: Intern -> 0301234567" & vbLf, Lauf.Item1)
        Lauf = Waehlen("0301234567")
        Assert.Contains("Maske|Telefonnummer" & vbLf, Lauf.Item1)
        Assert.Contains("T_strNumberString||", Lauf.Item1)
    End Sub

    <Fact>
    Public Sub AFilterThatNoLineHoldsPlacesNoCall()
        Dim Lauf = Waehlen("""0301234567;Keller;;""")
        Assert.Single(Lauf.Item1.Split(vbLf).Where(Function(Zeile) Zeile.StartsWith("Meldung|")))
        Assert.Contains("Meldung|TAPI Provider Not Found", Lauf.Item1)
        Assert.DoesNotContain("TAPI Connect", Lauf.Item1)
        ' With no line at all the dialing fails, and the user is told.
        Lauf = Starten("CYDEDEX.exe", """0301234567;Büro;;""", "", New Dictionary(Of String, String) From {{"TAPI_ADDRESSES", ""}})
        Assert.Contains("Meldung|", Lauf.Item1)
        Assert.DoesNotContain("TAPI Connect", Lauf.Item1)
    End Sub
End Class
