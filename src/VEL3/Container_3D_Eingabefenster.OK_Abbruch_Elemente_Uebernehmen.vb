' Handles the three buttons of the 3D input dialog. OK turns the entered fields into a finished
' wire, voltage source, current source, or series or parallel RLC element on Container_3D. Cancel
' discards the preview, and a third button swaps the dialog's picture. The dialog's caption
' (Me.Text) picks which element kind OK builds, and the "Erstelle" and "properties" captions of
' each kind run the same code. Objekt_TAG_zum_Löschen names an existing object to replace, and OK
' deletes it only after every field of the chosen kind has passed validation. On success, OK
' clears the subtitle, marker points and preview object on Container_3D, hides the dialog and
' re-enables TreeView_3D; Cancel does the same without validating or replacing anything.
Partial Public Class Container_3D_Eingabefenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A rejected input either shows a message, focuses the offending box and exits, or (for the
    ''' wire) jumps silently to the end label. In both cases the dialog stays visible and nothing on
    ''' Container_3D is deleted or drawn.
    ''' </summary>
    Private Sub Button_ok_Click(sender As Object, e As EventArgs) Handles Button_ok.Click
        Dim Knoten_Objekt_Nummer_String_mit_Slash() As String
        ' Two slots are needed so the no-slash branch can fill indices 0 and 1; the Split branch
        ' replaces this array with its own result.
        ReDim Knoten_Objekt_Nummer_String_mit_Slash(1)
        ' InStr returns 0 when there is no slash. With a slash, e.g. "3/7", Split gives {"3","7"};
        ' without one, "7" becomes {"1","7"}. Both forms therefore leave the object number in
        ' element 1, which is what the blocks below read.
        If InStr(Objekt_TAG_zum_Löschen.Text, "/") <> 0 Then
            Knoten_Objekt_Nummer_String_mit_Slash = Objekt_TAG_zum_Löschen.Text.Split("/"c)
        Else
            Knoten_Objekt_Nummer_String_mit_Slash(0) = "1"
            Knoten_Objekt_Nummer_String_mit_Slash(1) = Objekt_TAG_zum_Löschen.Text
        End If

        Dim Text_zum_testen As String

        ' The caption decides the element kind, and each block compares against different
        ' captions. If none matches, OK only re-enables the tree and the dialog stays visible.
        If Me.Text = "Erstelle Wire" Or Me.Text = "properties Wire" Then
            'sind die eingabefelder gültig?
            Text_zum_testen = wire_durchmesser_TextBox.Text
            ' Wire input errors show no message: both checks GoTo the label at the end, which also
            ' skips re-enabling TreeView_3D.
            If Not IsNumeric(Text_zum_testen) Then
                GoTo hinter_validierung
            End If
            ' The segment count and six coordinates are later converted with plain CInt/CDbl,
            ' without the text conversion used for the source and RLC values.
            If Not Alle_Felder_numerisch(wire_segmente_TextBox, wire_x_start_TextBox, wire_y_start_TextBox, wire_z_start_TextBox, wire_x_ende_TextBox, wire_y_ende_TextBox, wire_z_ende_TextBox) Then
                GoTo hinter_validierung
            End If


            ' A number of "0" means a new element; any other number is an existing element being
            ' edited. It is removed here so the draw below replaces it. Because this comes after
            ' validation, a rejected edit keeps the original element.
            If Knoten_Objekt_Nummer_String_mit_Slash(1) <> "0" Then
                Container_3D.lösche_Knoten_und_Objekt(CInt(Knoten_Objekt_Nummer_String_mit_Slash(1)))
            End If


            ' Clears the subtitle, marker points and preview object before the final draw; Cancel
            ' makes the same three calls.
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte()
            Container_3D.Entferne_Vorschau_Objekt()

            ' The diameter box is halved before it is passed, e.g. 2 becomes 1, so the drawing
            ' call receives a radius.
            Container_3D.zeichne_ein_Wire_Endgültig(wire_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(wire_x_start_TextBox.Text), CDbl(wire_y_start_TextBox.Text), CDbl(wire_z_start_TextBox.Text), CDbl(wire_x_ende_TextBox.Text), CDbl(wire_y_ende_TextBox.Text), CDbl(wire_z_ende_TextBox.Text), CDbl(wire_durchmesser_TextBox.Text) / 2, False, -1, "")


            ' Hiding rather than closing keeps the dialog instance and its field values for the
            ' next use.
            Me.Visible = False
        End If

        If Me.Text = "Erstelle Spannungsquelle" Or Me.Text = "properties Spannungsquelle" Then

            ' These stay at the Double default 0 when the File option is chosen, and are passed to
            ' the drawing call as such.
            Dim Amplitude As Double
            Dim Phase As Double
            Dim Innenwiderstand As Double
            Dim Quelle_File As String
            Dim Datei As String


            ' The file path is read for both options and handed to the drawing call even when the
            ' single-value option is selected.
            Datei = Spannungsquelle_3D_Datei_Pfad.Text

            ' The segment count comes from wire_segmente_TextBox for every element kind, not from
            ' a source-specific box.
            If Not Alle_Felder_numerisch(wire_segmente_TextBox, Spannungsquelle_x_start_TextBox, Spannungsquelle_y_start_TextBox, Spannungsquelle_z_start_TextBox, Spannungsquelle_x_ende_TextBox, Spannungsquelle_y_ende_TextBox, Spannungsquelle_z_ende_TextBox) Then
                MessageBox.Show("Kein gültiger wert für die Koordinaten oder Segmente", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Quelle_File tells the drawing call which option was chosen: "Quelle" with the three
            ' parsed values, or "File" with only the path mattering.
            If Spg_Single_RadioButton.Checked = True Then
                Quelle_File = "Quelle"
                'Amplitude testen
                Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(Spannungsquelle_Amplitude_TextBox.Text)
                If Not IsNumeric(Text_zum_testen) Then
                    MessageBox.Show("Kein gültiger wert für die Amplitude", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Spannungsquelle_Amplitude_TextBox.Focus()
                    Exit Sub
                End If
                Amplitude = CDbl(Text_zum_testen)

                'Phase testen
                Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(Spannungsquelle_Phase_TextBox.Text)
                If Not IsNumeric(Text_zum_testen) Then
                    MessageBox.Show("Kein gültiger wert für die Phase", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Spannungsquelle_Phase_TextBox.Focus()
                    Exit Sub
                End If
                Phase = CDbl(Text_zum_testen)

                'Innenwiderstand testen
                Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(Spannungsquelle_Innenwiderstand_TextBox.Text)
                If Not IsNumeric(Text_zum_testen) Then
                    MessageBox.Show("Kein gültiger wert für den Innenwiderstand", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Spannungsquelle_Innenwiderstand_TextBox.Focus()
                    Exit Sub
                End If
                Innenwiderstand = CDbl(Text_zum_testen)


            Else
                Quelle_File = "File"
            End If


            ' Same replace-on-edit step as for the wire, reached only after coordinates and, for
            ' the single option, all three values have passed.
            If Knoten_Objekt_Nummer_String_mit_Slash(1) <> "0" Then
                Container_3D.lösche_Knoten_und_Objekt(CInt(Knoten_Objekt_Nummer_String_mit_Slash(1)))
            End If

            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte()
            Container_3D.Entferne_Vorschau_Objekt()

            Container_3D.zeichne_eine_Spannungsquelle_Endgültig(Spannungsquelle_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(Spannungsquelle_x_start_TextBox.Text), CDbl(Spannungsquelle_y_start_TextBox.Text), CDbl(Spannungsquelle_z_start_TextBox.Text), CDbl(Spannungsquelle_x_ende_TextBox.Text), CDbl(Spannungsquelle_y_ende_TextBox.Text), CDbl(Spannungsquelle_z_ende_TextBox.Text), Quelle_File, Amplitude, Phase, Innenwiderstand, Datei)

            Me.Visible = False
        End If


        ' Mirrors the voltage-source block with the Stromquelle boxes and
        ' Strom_Single_RadioButton, ending in zeichne_eine_Stromquelle_Endgültig.
        If Me.Text = "Erstelle Stromquelle" Or Me.Text = "properties Stromquelle" Then

            Dim Amplitude As Double
            Dim Phase As Double
            Dim Innenwiderstand As Double
            Dim Quelle_File As String
            Dim Datei As String


            Datei = Stromquelle_3D_Datei_Pfad.Text

            If Not Alle_Felder_numerisch(wire_segmente_TextBox, Stromquelle_x_start_TextBox, Stromquelle_y_start_TextBox, Stromquelle_z_start_TextBox, Stromquelle_x_ende_TextBox, Stromquelle_y_ende_TextBox, Stromquelle_z_ende_TextBox) Then
                MessageBox.Show("Kein gültiger wert für die Koordinaten oder Segmente", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Strom_Single_RadioButton.Checked = True Then
                Quelle_File = "Quelle"
                'Amplitude testen
                Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(Stromquelle_Amplitude_TextBox.Text)
                If Not IsNumeric(Text_zum_testen) Then
                    MessageBox.Show("Kein gültiger wert für die Amplitude", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Stromquelle_Amplitude_TextBox.Focus()
                    Exit Sub
                End If
                Amplitude = CDbl(Text_zum_testen)

                'Phase testen
                Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(Stromquelle_Phase_TextBox.Text)
                If Not IsNumeric(Text_zum_testen) Then
                    MessageBox.Show("Kein gültiger wert für die Phase", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Stromquelle_Phase_TextBox.Focus()
                    Exit Sub
                End If
                Phase = CDbl(Text_zum_testen)

                'Innenwiderstand testen
                Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(Stromquelle_Innenwiderstand_TextBox.Text)
                If Not IsNumeric(Text_zum_testen) Then
                    MessageBox.Show("Kein gültiger wert für den Innenwiderstand", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Stromquelle_Innenwiderstand_TextBox.Focus()
                    Exit Sub
                End If
                Innenwiderstand = CDbl(Text_zum_testen)


            Else
                Quelle_File = "File"
            End If


            If Knoten_Objekt_Nummer_String_mit_Slash(1) <> "0" Then
                Container_3D.lösche_Knoten_und_Objekt(CInt(Knoten_Objekt_Nummer_String_mit_Slash(1)))
            End If

            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte()
            Container_3D.Entferne_Vorschau_Objekt()

            Container_3D.zeichne_eine_Stromquelle_Endgültig(Stromquelle_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(Stromquelle_x_start_TextBox.Text), CDbl(Stromquelle_y_start_TextBox.Text), CDbl(Stromquelle_z_start_TextBox.Text), CDbl(Stromquelle_x_ende_TextBox.Text), CDbl(Stromquelle_y_ende_TextBox.Text), CDbl(Stromquelle_z_ende_TextBox.Text), Quelle_File, Amplitude, Phase, Innenwiderstand, Datei)

            Me.Visible = False
        End If

        ' Unlike the sources, R, L and C are checked before the coordinates, so a bad component
        ' value is reported first.
        If Me.Text = "Erstelle RLC Seriel" Or Me.Text = "properties RLC Seriel" Then
            'sind die eingabefelder gültig?
            Dim R_Widerstand As String
            Dim L_Widerstand As String
            Dim C_Widerstand As String

            Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(RLC_Ser_R_TextBox.Text)
            If Not IsNumeric(Text_zum_testen) Then
                MessageBox.Show("Kein gültiger wert für den Widerstand", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RLC_Ser_R_TextBox.Focus()
                Exit Sub
            Else
                ' R, L and C are kept as the converted strings and passed to the drawing call as
                ' text, not as Double.
                R_Widerstand = Text_zum_testen
            End If


            Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(RLC_Ser_L_TextBox.Text)
            If Not IsNumeric(Text_zum_testen) Then
                MessageBox.Show("Kein gültiger wert für die Induktivität", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RLC_Ser_L_TextBox.Focus()
                Exit Sub
            Else
                L_Widerstand = Text_zum_testen
            End If

            Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(RLC_Ser_C_TextBox.Text)
            If Not IsNumeric(Text_zum_testen) Then
                MessageBox.Show("Kein gültiger wert für die Kapazität", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RLC_Ser_C_TextBox.Focus()
                Exit Sub
            Else
                C_Widerstand = Text_zum_testen
            End If

            If Not Alle_Felder_numerisch(wire_segmente_TextBox, RLC_Ser_x_start_TextBox, RLC_Ser_y_start_TextBox, RLC_Ser_z_start_TextBox, RLC_Ser_x_ende_TextBox, RLC_Ser_y_ende_TextBox, RLC_Ser_z_ende_TextBox) Then
                MessageBox.Show("Kein gültiger wert für die Koordinaten oder Segmente", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Knoten_Objekt_Nummer_String_mit_Slash(1) <> "0" Then
                Container_3D.lösche_Knoten_und_Objekt(CInt(Knoten_Objekt_Nummer_String_mit_Slash(1)))
            End If
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte()
            Container_3D.Entferne_Vorschau_Objekt()
            Container_3D.zeichne_ein_RLC_Ser_Endgültig(RLC_Ser_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(RLC_Ser_x_start_TextBox.Text), CDbl(RLC_Ser_y_start_TextBox.Text), CDbl(RLC_Ser_z_start_TextBox.Text), CDbl(RLC_Ser_x_ende_TextBox.Text), CDbl(RLC_Ser_y_ende_TextBox.Text), CDbl(RLC_Ser_z_ende_TextBox.Text), R_Widerstand, L_Widerstand, C_Widerstand)
            Me.Visible = False
        End If

        ' Same flow as the series block, using the RLC_Par boxes and
        ' zeichne_ein_RLC_Par_Endgültig.
        If Me.Text = "Erstelle RLC Parallel" Or Me.Text = "properties RLC Parallel" Then
            'sind die eingabefelder gültig?
            Dim R_Widerstand As String
            Dim L_Widerstand As String
            Dim C_Widerstand As String

            Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(RLC_Par_R_TextBox.Text)
            If Not IsNumeric(Text_zum_testen) Then
                MessageBox.Show("Kein gültiger wert für den Widerstand", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RLC_Par_R_TextBox.Focus()
                Exit Sub
            Else
                R_Widerstand = Text_zum_testen
            End If


            Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(RLC_Par_L_TextBox.Text)
            If Not IsNumeric(Text_zum_testen) Then
                MessageBox.Show("Kein gültiger wert für die Induktivität", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RLC_Par_L_TextBox.Focus()
                Exit Sub
            Else
                L_Widerstand = Text_zum_testen
            End If

            Text_zum_testen = wandle_text_mit_n_p_f_in_ENG(RLC_Par_C_TextBox.Text)
            If Not IsNumeric(Text_zum_testen) Then
                MessageBox.Show("Kein gültiger wert für die Kapazität", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RLC_Par_C_TextBox.Focus()
                Exit Sub
            Else
                C_Widerstand = Text_zum_testen
            End If

            If Not Alle_Felder_numerisch(wire_segmente_TextBox, RLC_Par_x_start_TextBox, RLC_Par_y_start_TextBox, RLC_Par_z_start_TextBox, RLC_Par_x_ende_TextBox, RLC_Par_y_ende_TextBox, RLC_Par_z_ende_TextBox) Then
                MessageBox.Show("Kein gültiger wert für die Koordinaten oder Segmente", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Knoten_Objekt_Nummer_String_mit_Slash(1) <> "0" Then
                Container_3D.lösche_Knoten_und_Objekt(CInt(Knoten_Objekt_Nummer_String_mit_Slash(1)))
            End If
            Container_3D.Sub_Titel_an_aus("")
            Container_3D.Entferne_Markierungs_Punkte()
            Container_3D.Entferne_Vorschau_Objekt()
            Container_3D.zeichne_ein_RLC_Par_Endgültig(RLC_Par_Name_TextBox.Text, CInt(wire_segmente_TextBox.Text), CDbl(RLC_Par_x_start_TextBox.Text), CDbl(RLC_Par_y_start_TextBox.Text), CDbl(RLC_Par_z_start_TextBox.Text), CDbl(RLC_Par_x_ende_TextBox.Text), CDbl(RLC_Par_y_ende_TextBox.Text), CDbl(RLC_Par_z_ende_TextBox.Text), R_Widerstand, L_Widerstand, C_Widerstand)


            Me.Visible = False
        End If

        ' Reached after any block above completes, and also when the caption matched none of them.
        ' The Exit Sub paths and the wire GoTo skip this line.
        Container_3D.TreeView_3D.Enabled = True


' Target of the wire validation jumps; nothing runs after it, so the dialog stays open with its
' input unchanged.
hinter_validierung:
    End Sub

    ''' <summary>
    ''' Discards the dialog without touching any stored element. Objekt_TAG_zum_Löschen is not read,
    ''' so an element being edited stays as it was.
    ''' </summary>
    Private Sub Button_Abbruch_Click(sender As Object, e As EventArgs) Handles Button_Abbruch.Click
        Me.Visible = False
        Container_3D.Sub_Titel_an_aus("")
        Container_3D.Entferne_Markierungs_Punkte()
        Container_3D.Entferne_Vorschau_Objekt()
        Container_3D.TreeView_3D.Enabled = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Shows the image at index 3 of Container_3D_Eingabe_ImageList; the list must hold at
        ' least four images or Item(3) throws.
        PictureBox_Wire_Eingabe.Image = Container_3D_Eingabe_ImageList.Images.Item(3)
    End Sub


End Class
