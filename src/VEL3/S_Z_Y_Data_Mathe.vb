Public Class S_Z_Y_Data_Mathe

    ''' <summary>
    ''' Rechnet mit den beiden selektierten Datensätzen A und B (Operator aus ComboBox1) und schließt.
    ''' </summary>
    Private Sub calculate_Button_Click(sender As Object, e As EventArgs) Handles calculate_Button.Click

        Container_S_Parameter.Data_Mathe()
        Me.Close()

    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click

        Me.Close()

    End Sub

End Class
