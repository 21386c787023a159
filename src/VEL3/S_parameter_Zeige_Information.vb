''' <summary>
''' Recentres this form over Hauptfenster whenever it is shown. For example, with Hauptfenster at
''' Left 100 and Width 800 and this form at Width 400, the form gets Left 300.
''' </summary>
Public Class S_parameter_Zeige_Information

    Private Sub S_parameter_Zeige_Information_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged


        If Me.Visible Then

            '//Location updaten
            Me.Left = Hauptfenster.Left + Hauptfenster.Width / 2 - Me.Width / 2
            Me.Top = Hauptfenster.Top + Hauptfenster.Height / 2 - Me.Height / 2 - 2
        End If

    End Sub



End Class
