''' <summary>
''' Shows a small dialog that displays one of three panels, picked by the shared string
''' Welche_Meldung_fuer_Modelle, and sizes itself around that panel. Load reads the settings before
''' it sets up the panels, and FormClosing hides the panels before it saves the settings. Each time
''' the form becomes visible it centres itself over Hauptfenster. While it is shown, losing focus
''' sends Hauptfenster and Container_Modelle to the back and keeps this form topmost. A picture box
''' can be dragged with the left mouse button: MouseDown records the start points and MouseMove
''' moves the box from them.
''' </summary>
Public Class Modelle_Melde_Fenster

    Private Sub Modelle_Melde_Fenster_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        ' The Visible check skips the window reordering when the form is already hidden.
        If Me.Visible = True Then
            Hauptfenster.SendToBack()
            Container_Modelle.SendToBack()
            Me.TopMost = True
            Me.TopLevel = True
        End If
    End Sub

    Private Sub Modelle_Melde_Fenster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Text = "---"
        Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Visible = False
        ' Docking is set back to None so the panel's Top and Height show its own bounds again the
        ' next time Load measures it.
        Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Dock = DockStyle.None

        Modelle_Kondensator_XY_Daten_Panel.Visible = False
        Modelle_Kondensator_XY_Daten_Panel.Dock = DockStyle.None

        Me.Visible = False

        Call Speicher_Settings_Modelle()


    End Sub

    Private Sub Modelle_Melde_Fenster_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Settings are loaded before any panel is set up.
        Call Lade_Settings_File_Modelle()


        Modelle_Kondensator_Clipboard_Panel.Visible = False
        Modelle_Kondensator_Solver_Panel.Visible = False
        Modelle_Kondensator_XY_Daten_Panel.Visible = False
        Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Visible = False

        Dim toolTip1 As New ToolTip()

        toolTip1.SetToolTip(open_Material_Daten_PictureBox1, "open database")

        ' This 250 by 250 size is kept when the selector matches none of the three values.
        Me.Width = 250
        Me.Height = 250

        If Welche_Meldung_fuer_Modelle = "Kondensator_Clipboard" Then
            Modelle_Kondensator_Clipboard_Panel.Visible = True
            ' The 50 pixels leave room for the border and caption. For example, a panel at Top 10
            ' with Height 200 gives a form height of 260.
            Me.Height = Modelle_Kondensator_Clipboard_Panel.Top + Modelle_Kondensator_Clipboard_Panel.Height + 50
            Me.Width = Modelle_Kondensator_Clipboard_Panel.Left + Modelle_Kondensator_Clipboard_Panel.Width + 50
        End If

        If Welche_Meldung_fuer_Modelle = "Kondensator_xy_Data" Then
            Modelle_Kondensator_XY_Daten_Panel.Visible = True
            Me.Height = Modelle_Kondensator_XY_Daten_Panel.Top + Modelle_Kondensator_XY_Daten_Panel.Height + 50
            Me.Width = Modelle_Kondensator_XY_Daten_Panel.Left + Modelle_Kondensator_XY_Daten_Panel.Width + 50
        End If

        If Welche_Meldung_fuer_Modelle = "Kondensator_Solver_Settings" Then
            Modelle_Kondensator_Solver_Panel.Visible = True
            Me.Height = Modelle_Kondensator_Solver_Panel.Top + Modelle_Kondensator_Solver_Panel.Height + 50
            Me.Width = Modelle_Kondensator_Solver_Panel.Left + Modelle_Kondensator_Solver_Panel.Width + 50
        End If


        ' Fill docking is applied only after the form size is computed, so it cannot change that
        ' measurement.
        Modelle_Kondensator_XY_Daten_Panel.Dock = DockStyle.Fill
        Modelle_Kondensator_x_y_data_TextBox3.Dock = DockStyle.Fill

        Modell_clipboard_dummy_PictureBox.Cursor = Cursors.SizeAll
        Modell_clipboard_dummy_PictureBox.BackColor = Color.White
        Modell_clipboard_dummy_PictureBox.BorderStyle = BorderStyle.FixedSingle

    End Sub

    Private Sub open_Material_Daten_PictureBox1_Click(sender As Object, e As EventArgs) Handles open_Material_Daten_PictureBox1.Click
        Material_Datenbank_Aufruf = "Container_Modelle_Kondensator"
        ' Clears any earlier selection and tags the caller before opening the modal database
        ' dialog.
        Material_Eigenschaften_selected = Nothing
        Material_Data.ShowDialog()
    End Sub

    Private Sub Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.CheckedChanged

        ' The start, end and step boxes can be edited only while the box is checked.
        If Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Checked = True Then
            Modelle_Kondensator_X_Start_TextBox1.Enabled = True
            Modelle_Kondensator_X_Ende_TextBox1.Enabled = True
            Modelle_Kondensator_X_Step_TextBox1.Enabled = True
        Else
            Modelle_Kondensator_X_Start_TextBox1.Enabled = False
            Modelle_Kondensator_X_Ende_TextBox1.Enabled = False
            Modelle_Kondensator_X_Step_TextBox1.Enabled = False

        End If

    End Sub

    Private Sub Modelle_Melde_Fenster_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        If Me.Visible = True Then
            ' For example, if Hauptfenster has Left 100 and Width 800 and this form has Width 250,
            ' then Left is 100 + 400 - 125 = 375.
            Me.Left = Hauptfenster.Left + Hauptfenster.Width / 2 - Me.Width / 2
            Me.Top = Hauptfenster.Top + Hauptfenster.Height / 2 - Me.Height / 2

        End If

    End Sub

    ''' <summary>
    ''' nStartPos holds the box location in parent coordinates when the button is pressed, and
    ''' nDragPos holds the cursor position in screen coordinates.
    ''' </summary>
    Private nStartPos, nDragPos As Point


    Private Sub Modell_clipboard_dummy_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Modell_clipboard_dummy_PictureBox.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then

            nStartPos = Modell_clipboard_dummy_PictureBox.Location
            ' Screen coordinates are used because the box itself moves, so its client coordinates
            ' would shift under the cursor.
            nDragPos = Modell_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))

        End If


    End Sub

    Private Sub Modell_clipboard_dummy_PictureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles Modell_clipboard_dummy_PictureBox.MouseMove

        If e.Button = MouseButtons.Left Then

            Dim nCurrentPos As Point
            nCurrentPos = Modell_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))

            ' For example, a start of (20,30), a press at screen (500,400) and a current cursor at
            ' (510,395) move the box to (30,25).
            Modell_clipboard_dummy_PictureBox.Location = New Point(nStartPos.X + (nCurrentPos.X - nDragPos.X), nStartPos.Y + (nCurrentPos.Y - nDragPos.Y))

        End If

    End Sub


End Class
