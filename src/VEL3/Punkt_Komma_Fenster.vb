''' <summary>
''' Shows a fixed-size dialog without minimize or maximize buttons, with Button1 brought in front of
''' the other controls. Closing the form by any route sets the shared Anwendung_Beenden flag to
''' True. Clicking Button1 also sets the flag and then calls Application.Exit to end the whole
''' program.
''' </summary>
Public Class Punkt_Komma_Fenster

    Private Sub Punkt_Komma_Fenster_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Anwendung_Beenden = True
    End Sub

    Private Sub Punkt_Komma_Fenster_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Anwendung_Beenden = True
    End Sub

    Private Sub Punkt_Komma_Fenster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Button1.BringToFront()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Anwendung_Beenden = True
        Windows.Forms.Application.Exit()
    End Sub
End Class
