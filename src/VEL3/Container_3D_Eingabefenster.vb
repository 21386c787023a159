' Acts as the input dialog for creating or editing wires, shapes, sources and RLC elements in
' Container_3D, and picks the tab control to show from its own caption text. Callers set Text
' before showing the form; VisibleChanged then hides every tab control and docks only the one
' whose caption matches. When the user closes the form it is only hidden, and the subtitle, marker
' points and preview object held by Container_3D are cleared. The preview button checks that the
' visible tab's fields are numeric, converts them and passes them to a Container_3D drawing
' method. TreeView_3D is enabled again on every close and after a preview that passes the check.
Partial Public Class Container_3D_Eingabefenster
    Inherits System.Windows.Forms.Form

    Private Sub Container_3D_Eingabefenster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user is turned into a hide, so the same instance keeps its field
        ' values for the next Show; other close reasons still close the form.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Visible = False

            ' The subtitle hint set in VisibleChanged is cleared, and marker points and any
            ' uncommitted preview object are removed, so nothing from an abandoned input stays in
            ' the 3D view.
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte()
            Container_3D.Entferne_Vorschau_Objekt()
        End If

        ' Runs for every close reason, not only a close by the user, so the tree view is enabled
        ' again even when the form really closes.
        Container_3D.TreeView_3D.Enabled = True
    End Sub

    Private Sub Container_3D_Eingabefenster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The form is placed 200 to the right of and 25 below Hauptfenster's top-left corner; for
        ' example, a main window at 100,50 puts this form at 300,75.
        Left = Hauptfenster.Left + 200 : Top = Hauptfenster.Top + 25
        Width = 410 : Height = 660

        BackColor = Color.White

        '######################
        '### Spannungsquelle ###
        '######################

        ' tabpage
        Spannungsquelle_öffne_Zeit_Datei_PictureBox.Image = Hauptfenster.Basic_ImageList.Images.Item(0)
        ' Image 0 of Hauptfenster's Basic_ImageList is used as the clickable open-file icon,
        ' stretched to fit the picture box.
        Spannungsquelle_öffne_Zeit_Datei_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage


        ' The path box starts with a placeholder text until a file is picked through the icon
        ' click handler below.
        Spannungsquelle_3D_Datei_Pfad.Text = "xxx"

        '######################
        '### Stromquelle ###
        '######################

        ' tabpage
        Stromquelle_öffne_Zeit_Datei_PictureBox.Image = Hauptfenster.Basic_ImageList.Images.Item(0)
        Stromquelle_öffne_Zeit_Datei_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage


        ' Same placeholder as for the voltage source path.
        Stromquelle_3D_Datei_Pfad.Text = "xxx"

        '##################
        '### RCL Seriell ###
        '##################

        ' tabpage

        PictureBox_RLC_Ser_Eingabe.Image = Container_3D.Container_3D_ImageList.Images.Item(1)
        ' The RLC tabs take their diagrams from Container_3D's own image list: index 1 for series
        ' and index 2 for parallel.
        PictureBox_RLC_Ser_Eingabe.SizeMode = PictureBoxSizeMode.StretchImage

        '##################
        '### RCL Parallel ###
        '##################

        ' tabpage

        PictureBox_RLC_Par_Eingabe.Image = Container_3D.Container_3D_ImageList.Images.Item(2)
        PictureBox_RLC_Par_Eingabe.SizeMode = PictureBoxSizeMode.StretchImage

    End Sub


    Private Sub Container_3D_Eingabefenster_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Work is done only when the form becomes visible; hiding it, for example from
        ' FormClosing, leaves the layout as it is.
        If Visible = True Then
            Container_3D.Sub_Titel_an_aus("press 'ESC-key* for ... : delete marker points")

            ' Set on every show, so each showing starts at this size whatever the earlier resizing
            ' was.
            Width = 310 : Height = 660

            ' Each tab control is first undocked, moved to 0,0 and hidden, so only the one chosen
            ' below is visible and fills the form; without this reset a tab from the previous mode
            ' would stay docked under the new one.
            Rechteck_TabControl.Left = 0 : Rechteck_TabControl.Top = 0 : Rechteck_TabControl.Dock = DockStyle.None : Rechteck_TabControl.Visible = False
            Zylinder_TabControl.Left = 0 : Zylinder_TabControl.Top = 0 : Zylinder_TabControl.Dock = DockStyle.None : Zylinder_TabControl.Visible = False
            Kugel_TabControl.Left = 0 : Kugel_TabControl.Top = 0 : Kugel_TabControl.Dock = DockStyle.None : Kugel_TabControl.Visible = False
            Wire_TabControl.Left = 0 : Wire_TabControl.Top = 0 : Wire_TabControl.Dock = DockStyle.None : Wire_TabControl.Visible = False
            Helix_TabControl.Left = 0 : Helix_TabControl.Top = 0 : Helix_TabControl.Dock = DockStyle.None : Helix_TabControl.Visible = False

            Spannung_TabControl.Left = 0 : Spannung_TabControl.Top = 0 : Spannung_TabControl.Dock = DockStyle.None : Spannung_TabControl.Visible = False
            Strom_TabControl.Left = 0 : Strom_TabControl.Top = 0 : Strom_TabControl.Dock = DockStyle.None : Strom_TabControl.Visible = False

            RLC_Ser_TabControl.Left = 0 : RLC_Ser_TabControl.Top = 0 : RLC_Ser_TabControl.Dock = DockStyle.None : RLC_Ser_TabControl.Visible = False
            RLC_Par_TabControl.Left = 0 : RLC_Par_TabControl.Top = 0 : RLC_Par_TabControl.Dock = DockStyle.None : RLC_Par_TabControl.Visible = False

            ' The picture box stays hidden unless a source or RLC mode below finds at least one
            ' model node.
            Container_3D_Eingabefenster_PictureBox.Visible = False

            ' The mode is chosen by an exact comparison with the caption, so callers must set Text
            ' to one of these strings before showing; a caption that matches none leaves every tab
            ' hidden.
            If Text = "Erstelle Rechteck" Or Text = "a" Then
                Rechteck_TabControl.Dock = DockStyle.Fill : Rechteck_TabControl.Visible = True ' tabpage

            ElseIf Text = "Erstelle Zylinder" Or Text = "a" Then
                Zylinder_TabControl.Dock = DockStyle.Fill : Zylinder_TabControl.Visible = True ' tabpage

            ElseIf Text = "Erstelle Kugel" Or Text = "a" Then
                Kugel_TabControl.Dock = DockStyle.Fill : Kugel_TabControl.Visible = True ' tabpage

            ElseIf Text = "Erstelle Wire" Or Text = "properties Wire" Then
                ' The wire tab serves both creating and editing, matched by either caption.
                Wire_TabControl.Dock = DockStyle.Fill : Wire_TabControl.Visible = True ' tabpage

            ElseIf Text = "Erstelle Helix" Or Text = "a" Then
                Helix_TabControl.Dock = DockStyle.Fill : Helix_TabControl.Visible = True ' tabpage

                '#######################################
                '### Spannungsquelle ###
                '#######################################
            ElseIf Text = "Erstelle Spannungsquelle" Or Text = "properties Spannungsquelle" Then 'Erstelle Spannungsquelle

                Spannung_TabControl.Dock = DockStyle.Fill : Spannung_TabControl.Visible = True ' tabpage
                ' picturebox
                If Container_3D.TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Count > 0 Then ' picturebox
                    Container_3D_Eingabefenster_PictureBox.Visible = True
                    Container_3D_Eingabefenster_PictureBox.Top = 50 : Container_3D_Eingabefenster_PictureBox.Left = 210
                    Container_3D_Eingabefenster_PictureBox.BringToFront()
                End If

                '#######################################
                '### Stromquelle ###
                '#######################################

            ElseIf Text = "Erstelle Stromquelle" Or Text = "properties Stromquelle" Then 'Erstelle Stromquelle


                Strom_TabControl.Dock = DockStyle.Fill : Strom_TabControl.Visible = True ' tabpage

                ' picturebox
                If Container_3D.TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Count > 0 Then ' picturebox
                    Container_3D_Eingabefenster_PictureBox.Visible = True
                    Container_3D_Eingabefenster_PictureBox.Top = 50 : Container_3D_Eingabefenster_PictureBox.Left = 210

                    Container_3D_Eingabefenster_PictureBox.BringToFront()
                End If
                '#######################################
                '### RLC Seriell ###
                '#######################################
            ElseIf Text = "Erstelle RLC Seriel" Or Text = "properties RLC Seriel" Then 'Erstelle RLC Ser

                RLC_Ser_TabControl.Dock = DockStyle.Fill : RLC_Ser_TabControl.Visible = True ' tabpage
                ' picturebox
                If Container_3D.TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Count > 0 Then ' picturebox
                    Container_3D_Eingabefenster_PictureBox.Visible = True
                    Container_3D_Eingabefenster_PictureBox.Top = 50 : Container_3D_Eingabefenster_PictureBox.Left = 210

                    Container_3D_Eingabefenster_PictureBox.BringToFront()
                End If
                '#######################################
                '### RLC Parallel ###
                '#######################################
            ElseIf Text = "Erstelle RLC Parallel" Or Text = "properties RLC Parallel" Then

                RLC_Par_TabControl.Dock = DockStyle.Fill : RLC_Par_TabControl.Visible = True ' tabpage
                ' picturebox
                If Container_3D.TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Count > 0 Then ' picturebox
                    Container_3D_Eingabefenster_PictureBox.Visible = True
                    Container_3D_Eingabefenster_PictureBox.Top = 50 : Container_3D_Eingabefenster_PictureBox.Left = 210

                    Container_3D_Eingabefenster_PictureBox.BringToFront()
                End If

            End If

        End If
    End Sub

    ' öffnen 
    Private Sub Spannungsquelle_öffne_Zeit_Datei_PictureBox_Click(sender As Object, e As EventArgs) Handles Spannungsquelle_öffne_Zeit_Datei_PictureBox.Click

        ' Only an OK result changes anything; cancelling keeps the previous file name, path and
        ' radio selection.
        If OpenFileDialog_Modelle.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The label gets just the name part through nur_FileName, while the path box keeps the
            ' full path, and the file radio button is marked as selected.
            Spg_DateiName.Text = nur_FileName(OpenFileDialog_Modelle.FileName)
            Spannungsquelle_3D_Datei_Pfad.Text = OpenFileDialog_Modelle.FileName
            Spg_File_RadioButton.Checked = True
        End If

    End Sub

    '##################################################################
    '### Eingabefenster ### Eingabefeld ### Eingabefeld ### Button ###
    '##################################################################

    Private Sub Button_Vorschau_Click(sender As Object, e As EventArgs) Handles Button_Vorschau.Click

        ' Each block tests the caption on its own; since the captions differ, at most one block
        ' runs per click.
        If Text = "Erstelle Wire" Or Text = "properties Wire" Then
            ' All numeric fields are checked here, since CInt and CDbl throw
            ' InvalidCastException when their text is not numeric.
            If Not Alle_Felder_numerisch(wire_durchmesser_TextBox, wire_segmente_TextBox, wire_x_start_TextBox, wire_y_start_TextBox, wire_z_start_TextBox, wire_x_ende_TextBox, wire_y_ende_TextBox, wire_z_ende_TextBox) Then Return
            Container_3D.Sub_Titel_an_aus("")
            ' Old markers and the previous preview are removed before drawing, so repeated clicks
            ' replace the preview instead of stacking previews.
            Container_3D.Entferne_Markierungs_Punkte() : Container_3D.Entferne_Vorschau_Objekt()
            ' The diameter is halved before it is passed, so a diameter of 2 arrives as 1. A
            ' segment text of 2.5 passes IsNumeric, and CInt rounds it to the even value 2.
            Container_3D.zeichne_ein_Wire_Vorschau(wire_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(wire_x_start_TextBox.Text), CDbl(wire_y_start_TextBox.Text), CDbl(wire_z_start_TextBox.Text), CDbl(wire_x_ende_TextBox.Text), CDbl(wire_y_ende_TextBox.Text), CDbl(wire_z_ende_TextBox.Text), CDbl(wire_durchmesser_TextBox.Text) / 2, False)
        End If


        If Text = "Erstelle Spannungsquelle" Or Text = "properties Spannungsquelle" Then 'Erstelle Spannungsquelle
            ' The segment count for sources is read from wire_segmente_TextBox on the wire tab, so
            ' that field is checked here along with this tab's six coordinates.
            If Not Alle_Felder_numerisch(wire_segmente_TextBox, Spannungsquelle_x_start_TextBox, Spannungsquelle_y_start_TextBox, Spannungsquelle_z_start_TextBox, Spannungsquelle_x_ende_TextBox, Spannungsquelle_y_ende_TextBox, Spannungsquelle_z_ende_TextBox) Then Return
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte() : Container_3D.Entferne_Vorschau_Objekt()
            Container_3D.zeichne_eine_Spannungsquelle_Vorschau(Spannungsquelle_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(Spannungsquelle_x_start_TextBox.Text), CDbl(Spannungsquelle_y_start_TextBox.Text), CDbl(Spannungsquelle_z_start_TextBox.Text), CDbl(Spannungsquelle_x_ende_TextBox.Text), CDbl(Spannungsquelle_y_ende_TextBox.Text), CDbl(Spannungsquelle_z_ende_TextBox.Text))
        End If


        If Text = "Erstelle Stromquelle" Or Text = "properties Stromquelle" Then 'Erstelle Stromquelle
            ' Same pattern as the voltage source: the segment count again comes from the wire tab.
            If Not Alle_Felder_numerisch(wire_segmente_TextBox, Stromquelle_x_start_TextBox, Stromquelle_y_start_TextBox, Stromquelle_z_start_TextBox, Stromquelle_x_ende_TextBox, Stromquelle_y_ende_TextBox, Stromquelle_z_ende_TextBox) Then Return
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte() : Container_3D.Entferne_Vorschau_Objekt()
            Container_3D.zeichne_eine_Stromquelle_Vorschau(Stromquelle_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(Stromquelle_x_start_TextBox.Text), CDbl(Stromquelle_y_start_TextBox.Text), CDbl(Stromquelle_z_start_TextBox.Text), CDbl(Stromquelle_x_ende_TextBox.Text), CDbl(Stromquelle_y_ende_TextBox.Text), CDbl(Stromquelle_z_ende_TextBox.Text))
        End If

        If Text = "Erstelle RLC Seriel" Or Text = "properties RLC Seriel" Then 'Erstelle RLC Ser
            If Not Alle_Felder_numerisch(wire_segmente_TextBox, RLC_Ser_x_start_TextBox, RLC_Ser_y_start_TextBox, RLC_Ser_z_start_TextBox, RLC_Ser_x_ende_TextBox, RLC_Ser_y_ende_TextBox, RLC_Ser_z_ende_TextBox) Then Return
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte() : Container_3D.Entferne_Vorschau_Objekt()
            ' Series and parallel both call zeichne_ein_RLC_Vorschau with the same argument
            ' layout; only the text boxes read differ.
            Container_3D.zeichne_ein_RLC_Vorschau(RLC_Ser_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(RLC_Ser_x_start_TextBox.Text), CDbl(RLC_Ser_y_start_TextBox.Text), CDbl(RLC_Ser_z_start_TextBox.Text), CDbl(RLC_Ser_x_ende_TextBox.Text), CDbl(RLC_Ser_y_ende_TextBox.Text), CDbl(RLC_Ser_z_ende_TextBox.Text))

        End If

        If Text = "Erstelle RLC Parallel" Or Text = "properties RLC Parallel" Then
            If Not Alle_Felder_numerisch(wire_segmente_TextBox, RLC_Par_x_start_TextBox, RLC_Par_y_start_TextBox, RLC_Par_z_start_TextBox, RLC_Par_x_ende_TextBox, RLC_Par_y_ende_TextBox, RLC_Par_z_ende_TextBox) Then Return
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte() : Container_3D.Entferne_Vorschau_Objekt()
            Container_3D.zeichne_ein_RLC_Vorschau(RLC_Par_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(RLC_Par_x_start_TextBox.Text), CDbl(RLC_Par_y_start_TextBox.Text), CDbl(RLC_Par_z_start_TextBox.Text), CDbl(RLC_Par_x_ende_TextBox.Text), CDbl(RLC_Par_y_ende_TextBox.Text), CDbl(RLC_Par_z_ende_TextBox.Text))

        End If

        ' Reached only when no check failed, including when the caption matches no preview block.
        Container_3D.TreeView_3D.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns False at the first field whose text IsNumeric rejects, such as an empty box or
    ''' "12a", so later fields are not examined; with no fields passed it returns True.
    ''' </summary>
    Private Function Alle_Felder_numerisch(ParamArray Felder() As TextBox) As Boolean
        For Each Feld As TextBox In Felder
            If Not IsNumeric(Feld.Text) Then Return False
        Next
        Return True
    End Function

End Class
