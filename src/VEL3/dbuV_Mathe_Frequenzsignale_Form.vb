''' <summary>
''' Clicking calculate runs Container_dBuV.Mathe_Frequenzsignale and then closes the form; the form
''' computes nothing itself.
''' </summary>
Public Class dbuV_Mathe_Frequenzsignale_Form

    Private Sub calculate_Button_Click(sender As Object, e As EventArgs) Handles calculate_Button.Click
        Container_dBuV.Mathe_Frequenzsignale()
        Me.Close()
    End Sub

End Class
