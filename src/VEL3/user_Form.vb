Public Class user_Form

    ' Die Benutzer- und Rechnerdaten (user_und_rechner_daten) gehen per Zwischenablage an den Lizenzgeber.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Clipboard.SetText(TextBox1.Text)
    End Sub
End Class
