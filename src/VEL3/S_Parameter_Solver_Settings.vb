''' <summary>
''' Each time the form becomes visible, it is centred over Hauptfenster's bounds and raised two
''' pixels; hiding it leaves its position as it was.
''' </summary>
Public Class S_Parameter_Solver_Settings

    Private Sub S_Parameter_Solver_Settings_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged


        If Me.Visible Then

            '//Location updaten
            Me.Left = Hauptfenster.Left + Hauptfenster.Width / 2 - Me.Width / 2
            Me.Top = Hauptfenster.Top + Hauptfenster.Height / 2 - Me.Height / 2 - 2
        End If

    End Sub


End Class
