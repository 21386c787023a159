''' <summary>
''' Each of the two buttons runs one Container_dBuV routine, Mathe_Zeitsignale_nur_ein_Signal or
''' Mathe_Zeitsignale_zwei_Signale, and then closes the form, which computes nothing itself.
''' </summary>
Public Class dbuV_Mathe_Zeitsignale_Form

    Private Sub calculate_ein_Signal_Button_Click(sender As Object, e As EventArgs) Handles calculate_ein_Signal_Button.Click
        Container_dBuV.Mathe_Zeitsignale_nur_ein_Signal()
        Me.Close()
    End Sub

    Private Sub calculate_zwei_Signale_Button_Click(sender As Object, e As EventArgs) Handles calculate_zwei_Signale_Button.Click
        Container_dBuV.Mathe_Zeitsignale_zwei_Signale()
        Me.Close()
    End Sub

End Class
