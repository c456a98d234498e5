''' <summary>
''' Main window whose loading reads the command line and dials at once; the repeat button redials
''' with the number and filter now in its boxes.
''' </summary>
Public Class Hauptmaske


    Private Sub Hauptmaske_Load(sender As Object, e As EventArgs) Handles Me.Load
        ParameterAuslesen()

    End Sub

    Private Sub B_Wiederholen_Click(sender As Object, e As EventArgs) Handles B_Wiederholen.Click
        MakeCall(T_strNumberString.Text, T_StrFilterString.Text)
    End Sub

    Private Sub B_Beenden_Click(sender As Object, e As EventArgs) Handles B_Beenden.Click
        Me.Close()
    End Sub
End Class
