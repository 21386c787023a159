' Shows a modal prompt with a caption, title and default text, and returns the entered text
' through a ByRef argument. ShowDialog fills the controls and runs the base dialog, then copies
' the text that the Validated handler stored.
Imports System.Windows.Forms

Public Class my_InputBox
    Dim m_Result As String

    Public Overloads Function ShowDialog(ByVal sCaption As String, _
                                         ByVal sTitle As String, _
                                         ByRef sValue As String, _
                                         ByVal sDefault As String) As DialogResult

        'Personalisierte Einstellungen und Werte übergeben
        InitializeComponent()
        Me.lbCaption.Text = sCaption
        Me.txtValue.Text = sDefault
        Me.Text = sTitle

        'Dialog starten und Dialog Ergebnis zurückgeben
        Dim dr As DialogResult = MyBase.ShowDialog()
        ' m_Result is set only in txtValue_Validated, so if that event never fired, sValue gets
        ' m_Result's earlier value, or Nothing.
        sValue = m_Result

        Me.Close()

        Return dr

    End Function

    Private Sub txtValue_Validated(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles txtValue.Validated
        ' Stores the text once the box has been validated, so ShowDialog can read it after the
        ' dialog returns.
        m_Result = txtValue.Text
    End Sub

End Class
