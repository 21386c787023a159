' Lets the user drag the capacitor legend picture around the form with the left mouse button,
' opens the material data dialog, and saves model data when the form closes. Dragging relies on
' two points shared between the MouseDown and MouseMove handlers: MouseDown must record them
' before MouseMove can offset the picture from them.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    '//----Variables for MouseDown&MouseMove events for moving the legend picture

    Private Sub PictureBox_Modelle_Legende_Kondensator_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Modelle_Legende_Kondensator.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            nStartPos = PictureBox_Modelle_Legende_Kondensator.Location
            ' Screen coordinates are stored because e.X and e.Y are relative to the picture, and
            ' the picture itself moves during the drag.
            nDragPos = PictureBox_Modelle_Legende_Kondensator.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_Modelle_Legende_Kondensator_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Modelle_Legende_Kondensator.MouseMove
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Dim p2 As Point = PictureBox_Modelle_Legende_Kondensator.PointToScreen(New Point(e.X, e.Y))
            ' Starting at (100,50) with the drag begun at screen (400,300), a cursor at (420,290)
            ' puts the picture at (120,40).
            PictureBox_Modelle_Legende_Kondensator.Location = New Point(nStartPos.X + p2.X - nDragPos.X, nStartPos.Y + p2.Y - nDragPos.Y)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        ' Both shared values are set before the modal dialog opens, so the dialog sees which
        ' caller opened it and no earlier selection.
        Material_Datenbank_Aufruf = "Container_Modelle_Kondensator"
        Material_Eigenschaften_selected = Nothing
        My.Forms.Material_Data.ShowDialog()
    End Sub

    Private Sub Container_Modelle_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub Container_Modelle_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Dim x As Boolean

        If e.KeyCode = Keys.Space Then
            x = Modelle_Kondensator_Panel.Visible
        End If
    End Sub


    Private Sub Container_Modelle_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The INI file is written before the settings, and both are written on every close.
        Speicher_Modelle_InI_File_Modelle()
        Speicher_Settings_Modelle()
    End Sub


End Class
