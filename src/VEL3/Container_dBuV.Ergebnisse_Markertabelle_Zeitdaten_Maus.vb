' Partial form class that draws a table of marker results into a picture box, lays out and redraws
' the results tab, starts resampling for the node marked with the selection colour when Enter is
' pressed, and handles the mouse over the time-signal picture box. The mouse handlers share state
' through fields. MouseDown stores the press point. MouseMove keeps updating
' pt_Fadenkreuz_dBuV_Zeitdaten. MouseUp uses these two points as the corners of a zoom rectangle
' and converts them to values using the axis-range fields. Line colour, width and style edits are
' written to aktueller_Node and to the parameter arrays at that node's Strich_Farbe_dicke_index,
' and each edit triggers a redraw of the time plot.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True after the first click on the results tab, so later clicks skip the layout and
    ''' redraw done in TabPage2_MouseClick.
    ''' </summary>
    Public erster_Klick_auf_TabPage_Ergebnisse As Boolean
    ''' <summary>
    ''' Current x range of the time plot. MouseUp passes it to the pixel-to-value conversion, and a
    ''' zoom bound is only written when it lies inside this range.
    ''' </summary>
    Private x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit As Double
    ''' <summary>
    ''' Current amplitude range of the time plot, used the same way as the x range for the vertical
    ''' zoom bounds.
    ''' </summary>
    Private y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit As Double

    ''' <summary>
    ''' While True, TabPage2_Resize does nothing, so no layout or redraw runs during closing.
    ''' </summary>
    Private Form_dBuV_wird_geschlossen As Boolean

    ''' <summary>
    ''' Set True by MouseMove and False by MouseLeave, and each change is followed by Invalidate of
    ''' the time picture box.
    ''' </summary>
    Private draw_dBuV_Zeitdaten As Boolean

    ''' <summary>
    ''' Press position of the mouse, used by MouseUp as the first corner of the zoom rectangle.
    ''' </summary>
    Private dBuV_Zeitsignale_ersterPoint_Zomm As Point
    ''' <summary>
    ''' True from a left-button press until the left button is released.
    ''' </summary>
    Private dBuV_Zeitsignale_Zomm_pdraw As Boolean
    ''' <summary>
    ''' Node whose line colour, width and style the property handlers read and change.
    ''' </summary>
    Private aktueller_Node As My_dBuV_Node
    ''' <summary>
    ''' While True, releasing the left button does not zoom.
    ''' </summary>
    Private öffne_Datei As Boolean
    ''' <summary>
    ''' Holds "links" or "rechts" as set in MouseDown; MouseUp zooms only for "links".
    ''' </summary>
    Private maus_knopf_Zeitsignal As String

    Private draw_dBuV_Ergebnisse As Boolean
    Private dBuV_Ergebnisse_ersterPoint_Zomm As Point
    Private dBuV_Ergebnisse_Zomm_pdraw As Boolean
    Private maus_knopf_Ergebnis As String
    Private dBuV_welche_Maus_Taste As String
    ''' <summary>
    ''' Marker_Werte_in_Daten is indexed as (value kind, graph, marker): kind 0 is frequency, 1
    ''' peak, 2 avg, 3 quasipeak. Each graph gets a horizontal block of 50 px plus 75 px per enabled
    ''' result column plus 90 px. For example, with peak and avg enabled, x_Offset is 200 and a
    ''' block is 290 px, so two graphs give a width of 580. The picture box is resized to fit, and
    ''' the finished bitmap replaces its background image.
    ''' </summary>
    Public Sub Marker_Picture_Box_Zeichnen_dBuV_Ergebnisse(P_box As PictureBox, Marker_Werte_in_Daten As Array, Grafen_Name As Array) 'Wobei der erste Container "marker_array_3_dimension" = Marker Max Wert,avg, rms usw  zweite Wert Marker Max # usw als dritte Dimension wird hier als zweite dim übertragen , es wird keine dritte Dim benötigt, da es in dBuV ja keine dritte geben kann
        Dim font_textur = New Font("Arial", 8)
        Dim space_abstand As Integer
        Using mess_Bitmap As New Bitmap(width:=P_box.Width, height:=P_box.Height), mess_Graphics As Graphics = Graphics.FromImage(mess_Bitmap)
            ' The row height is the measured height of sample text in the table font, rounded,
            ' plus 5 px. The temporary bitmap exists only to get a Graphics object for measuring.
            space_abstand = CInt(System.Math.Round(CDbl(mess_Graphics.MeasureString("test", font:=font_textur).Height)) + 5)
        End Using
        Dim space_halbe = CInt((space_abstand / 2) - 2)
        Dim Stellen_y As Integer

        Dim j, i As Integer
        Dim x_Offset, y_Offset, z_Offset As Integer
        Dim x_Offset_Text, y_Offset_Text, z_Offset_Text As Integer
        Dim str_text As String
        y_Offset_Text = 10
        Dim anzahl_x_linien, anzahl_y_linien As Integer
        ' UBound gives the highest index, not a count: a single graph yields 0 and three markers
        ' yield 2.
        anzahl_x_linien = UBound(Marker_Werte_in_Daten, 2)
        anzahl_y_linien = UBound(Marker_Werte_in_Daten, 3)
        Dim SommenWert(anzahl_x_linien + 2) As Integer
        x_Offset = 50
        ' Each enabled result column widens a graph block by 75 px, and the same order of columns
        ' is used later when drawing headers and values.
        If Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True Then x_Offset = x_Offset + 75
        If Sollen_die_Avg_Ergebnisse_Angezeigt_werden = True Then x_Offset = x_Offset + 75
        If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = True Then x_Offset = x_Offset + 75
        If Sollen_die_rms_Ergebnisse_Angezeigt_werden = True Then x_Offset = x_Offset + 75
        Dim x_spacing As Integer = x_Offset + 90 'Pixel pro Element
        Dim y_spacing As Integer 'Pixel pro Element
        Dim Panel_dBuV_Ergebnisse_hole_Width As Integer       'Größer als das Panel , in dem Sich p_box befindet , damit später die Messwerte Beschriftet werden können
        Dim y_Offset_Überschrift, y_Offset_Überschrift_1 As Integer
        y_Offset_Überschrift = y_Offset_Text
        y_Offset_Überschrift_1 = y_Offset_Text + space_abstand
        y_Offset = space_abstand + space_abstand + y_Offset_Text
        ' With two or more graphs an extra header row holds the graph names, so the data rows
        ' start two rows down. With one graph the names are left out and the data start one row
        ' down. For example, with a row height of 18, three markers (UBound 2) and two graphs, the
        ' height becomes 18*5 and then 18*6 = 108 after the margin below.
        If anzahl_x_linien >= 1 Then
            y_Offset_Überschrift = y_Offset_Text
            y_Offset_Überschrift_1 = y_Offset_Text + space_abstand
            y_Offset = space_abstand + space_abstand + y_Offset_Text
            Stellen_y = space_abstand * (anzahl_y_linien + 3)
        Else
            y_Offset_Überschrift = 0
            y_Offset_Überschrift_1 = y_Offset_Text
            y_Offset = space_abstand + y_Offset_Text
            Stellen_y = (space_abstand * (anzahl_y_linien + 2))
        End If

        ' Adds one more row of height as a bottom margin below the last marker row.
        Stellen_y = Stellen_y + space_abstand
        ' The control is resized before the bitmap is created, so the bitmap takes the new width
        ' and height.
        P_box.Height = Stellen_y
        Panel_dBuV_Ergebnisse_hole_Width = (x_Offset + 90) * (anzahl_x_linien + 1)
        P_box.Width = Panel_dBuV_Ergebnisse_hole_Width
        Dim Picture_box_Content As Bitmap
        Picture_box_Content = New Bitmap(width:=P_box.Width, height:=P_box.Height)
        Dim bild As Graphics
        bild = Graphics.FromImage(image:=Picture_box_Content)
        bild.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        bild.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        bild.FillRectangle(Brushes.White, 0, 0, P_box.Width, P_box.Height)
        'Schreibe Kopfdaten der Unterschiedlichen grafen r
        Dim oPen As New System.Drawing.Pen(Color:=Color.Black, width:=3) 'Farbe, Strichdicke
        oPen.DashStyle = Drawing2D.DashStyle.Solid
        oPen.Color = Color.Black
        For j = 0 To anzahl_y_linien
            ' Shades every even marker row light gray to make the rows easier to tell apart.
            If j Mod 2 = 0 Then bild.FillRectangle(Brushes.LightGray, 0, j * space_abstand + y_Offset, P_box.Width, space_abstand)
        Next
        For j = 0 To anzahl_y_linien
            ' Labels the rows M1, M2 and so on, numbered from 1 although the array index starts at
            ' 0.
            bild.DrawString("M" + CStr(j + 1) + " : ", font:=font_textur, brush:=Brushes.Black, 5, j * space_abstand + y_Offset)
        Next

        ' One pass per graph; x_spacing*i shifts the whole block, and x_Offset is reused as the
        ' running column position inside the block.
        For i = 0 To anzahl_x_linien
            If anzahl_x_linien >= 1 Then
                x_Offset = 50
                str_text = Grafen_Name(i)
                bild.DrawString(str_text, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), y_Offset_Überschrift)

            End If
            x_Offset = 50
            str_text = "f[MHz]"
            bild.DrawString(str_text, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), y_Offset_Überschrift_1)
            If Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True Then
                x_Offset = x_Offset + 75
                str_text = "peak[dB]"
                bild.DrawString(str_text, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), y_Offset_Überschrift_1)
            End If

            If Sollen_die_Avg_Ergebnisse_Angezeigt_werden = True Then
                x_Offset = x_Offset + 75
                str_text = "avg[dB]"
                bild.DrawString(str_text, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), y_Offset_Überschrift_1)
            End If
            If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = True Then
                x_Offset = x_Offset + 75
                str_text = "Quasipeak[dB]"
                bild.DrawString(str_text, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), y_Offset_Überschrift_1)
            End If
            If Sollen_die_rms_Ergebnisse_Angezeigt_werden = True Then
                x_Offset = x_Offset + 75
                str_text = "rms[dB]"
                bild.DrawString(str_text, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), y_Offset_Überschrift_1)
            End If
            Dim Text_Frequ_y_Marker_hole, Text_Amp_bei_Frequ_y_Marker_hole, Text_quasi_peak_Amp_bei_Frequ_y_Marker_hole As String
            Dim str_gehole_avg As String
            For j = 0 To anzahl_y_linien
                x_Offset = 50
                ' The frequency is read from graph 0 for every block, so each graph's block shows
                ' the same frequency column.
                Text_Frequ_y_Marker_hole = CDbl(Marker_Werte_in_Daten(0, 0, j)).ToString("0.000E+00")
                bild.DrawString(Text_Frequ_y_Marker_hole, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), j * space_abstand + y_Offset)
                If Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True Then
                    x_Offset = x_Offset + 75
                    ' Values are placed with the same 75 px steps and the same order as the
                    ' headers, so each value sits under its own header.
                    Text_Amp_bei_Frequ_y_Marker_hole = CDbl(Marker_Werte_in_Daten(1, i, j)).ToString("0.000E+00")
                    bild.DrawString(Text_Amp_bei_Frequ_y_Marker_hole, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), j * space_abstand + y_Offset)
                End If

                If Sollen_die_Avg_Ergebnisse_Angezeigt_werden = True Then
                    x_Offset = x_Offset + 75
                    str_gehole_avg = CDbl(Marker_Werte_in_Daten(2, i, j)).ToString("0.000E+00")
                    bild.DrawString(str_gehole_avg, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), j * space_abstand + y_Offset)
                End If
                If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = True Then
                    x_Offset = x_Offset + 75
                    Text_quasi_peak_Amp_bei_Frequ_y_Marker_hole = CDbl(Marker_Werte_in_Daten(3, i, j)).ToString("0.000E+00")
                    bild.DrawString(Text_quasi_peak_Amp_bei_Frequ_y_Marker_hole, font:=font_textur, brush:=Brushes.Black, (x_Offset + x_spacing * i), j * space_abstand + y_Offset)
                End If
            Next
        Next


        oPen.Color = Color.LightGray
        oPen.Width = 1
        ' Draws a 1 px light-gray border inset by 3 px so that it stays inside the bitmap.
        bild.DrawRectangle(oPen, 0, 0, P_box.Width - 3, P_box.Height - 3)
        ' The old background image is disposed only after the new one has been assigned, so the
        ' picture box never shows an image that has already been disposed.
        Dim altes_Bild As Image = P_box.BackgroundImage
        P_box.BackgroundImage = Nothing
        P_box.BackgroundImage = Picture_box_Content
        If altes_Bild IsNot Nothing Then altes_Bild.Dispose()
        ' Zoom keeps the aspect ratio if the control is later sized differently from the bitmap.
        P_box.SizeMode = PictureBoxSizeMode.Zoom
        Picture_box_Content = Nothing
        bild.Dispose()
        bild = Nothing
        oPen.Dispose()
        font_textur.Dispose()
    End Sub


    ''' <summary>
    ''' Only the first click lays out the tab and draws the results; the flag is set afterwards, so
    ''' later clicks do nothing.
    ''' </summary>
    Private Sub TabPage2_MouseClick(sender As Object, e As MouseEventArgs) Handles TabPage2.MouseClick
        If Not erster_Klick_auf_TabPage_Ergebnisse Then
            dBuV_Ergebnisse_Fenster_Anordnen()
            Call alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
        erster_Klick_auf_TabPage_Ergebnisse = True
    End Sub

    Private Sub TabPage2_Resize(sender As Object, e As EventArgs) Handles TabPage2.Resize
        If Not Form_dBuV_wird_geschlossen Then

            ' Redraws only while the results tab (index 1) is selected. SuspendLayout and
            ' ResumeLayout group the layout changes into one pass.
            If TabControl1.SelectedIndex = 1 Then
                TabPage2.SuspendLayout()
                Call dBuV_Ergebnisse_Fenster_Anordnen()
                Call alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                TabPage2.ResumeLayout()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, looks for the first child of the tree's root node whose back colour is the
    ''' selection colour. The radio button then chooses between computing points from the frequency
    ''' and computing the frequency from points for that node's x and y data.
    ''' </summary>
    Private Sub re_sample_TextBox_eingabe_in_MHz_KeyUp(sender As Object, e As KeyEventArgs) Handles re_sample_TextBox_eingabe_in_MHz.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim Selekt_Node As My_dBuV_Node
            Selekt_Node = Nothing
            For Each Selekt_Node In TreeView_dBuV.Nodes(0).Nodes
                If Selekt_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then Exit For
            Next
            ' If the loop finishes without Exit For, the loop variable still holds the last node,
            ' so the colour is checked again to reset it when that node is not selected.
            If Not Selekt_Node Is Nothing AndAlso Selekt_Node.BackColor <> Knoten_Selektiert_Back_Farbe_dBuV Then Selekt_Node = Nothing
            ' Selekt_Node is Nothing when no child node has the selection colour.
            If Not Selekt_Node Is Nothing Then
                If re_sample_RadioButton1.Checked Then
                    Call berechne_punkte_aus_frequenz_neu_X_Y(Selekt_Node.x_data_Node, Selekt_Node.y1_data_Node)
                Else
                    Call berechne_frequenz_aus_punkte_neu_X_Y(Selekt_Node.x_data_Node, Selekt_Node.y1_data_Node)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same handling as the MHz text box, so Enter in either box starts the same calculation chosen
    ''' by the radio button.
    ''' </summary>
    Private Sub re_sample_TextBox_eingabe_in_punkte_KeyUp(sender As Object, e As KeyEventArgs) Handles re_sample_TextBox_eingabe_in_punkte.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim Selekt_Node As My_dBuV_Node
            Selekt_Node = Nothing
            For Each Selekt_Node In TreeView_dBuV.Nodes(0).Nodes
                If Selekt_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then Exit For
            Next
            If Not Selekt_Node Is Nothing AndAlso Selekt_Node.BackColor <> Knoten_Selektiert_Back_Farbe_dBuV Then Selekt_Node = Nothing
            If Not Selekt_Node Is Nothing Then
                If re_sample_RadioButton1.Checked Then
                    Call berechne_punkte_aus_frequenz_neu_X_Y(Selekt_Node.x_data_Node, Selekt_Node.y1_data_Node)
                Else
                    Call berechne_frequenz_aus_punkte_neu_X_Y(Selekt_Node.x_data_Node, Selekt_Node.y1_data_Node)
                End If
            End If
        End If
    End Sub
    Private Sub Panel_Linien_Farbe_dBuV_Zeit_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel_Linien_Farbe_dBuV_Zeit.MouseClick
        ' Changes apply only while the time-node property panel is visible. The colour is stored
        ' as a Win32 integer in the label, in the node and in the parameter array at the node's
        ' index, and the plot is then redrawn with the node's text passed along.
        If Knoten_Eigenschaften_Panel_Zeit.Visible = True Then
            ColorDialog1.FullOpen = True
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Label_Farbe_der_Linie_dBuV_Zeit.Text = ColorTranslator.ToWin32(ColorDialog1.Color)
                Panel_Linien_Farbe_dBuV_Zeit.BackColor = ColorDialog1.Color
                aktueller_Node.Farbe_data_Node_y1 = ColorTranslator.ToWin32(ColorDialog1.Color)
                Linien_Farben_dBuV_time_Parameter_Color(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Farbe_data_Node_y1 'wird gebraucht, wenn das Fenster geschlossen wird , dann wird es übergeben an Vel3
                Dim Selekt_Node_Color As String = ""
                If Not IsNothing(aktueller_Node) Then Selekt_Node_Color = aktueller_Node.Text
                Call alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Selekt_Node_Color)
            End If
        End If
    End Sub

    Private Sub CbBox_Linien_Staerke_dBuV_Zeit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke_dBuV_Zeit.SelectedIndexChanged
        ' The node's width is updated even when the panel is hidden, but the parameter array and
        ' the redraw are updated only while the panel is visible.
        aktueller_Node.Strich_Dicke_data_Node_y1 = CbBox_Linien_Staerke_dBuV_Zeit.SelectedIndex
        If Knoten_Eigenschaften_Panel_Zeit.Visible = True Then
            Linien_Farben_dBuV_time_Parameter_StrichDicke(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Strich_Dicke_data_Node_y1 'Wird gebraucht, wenn Fenster geschlossen wird , um an Vel3 übergeben zu werden
            Dim Selekt_Node_text As String = ""
            If Not IsNothing(aktueller_Node) Then Selekt_Node_text = aktueller_Node.Text
            Call alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Selekt_Node_text)
        End If
    End Sub

    Private Sub CbBox_Linien_Art_dBuV_Zeit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art_dBuV_Zeit.SelectedIndexChanged
        ' The node's line style follows the same rule as the width: it is always stored on the
        ' node, while the array and the redraw depend on the panel being visible.
        aktueller_Node.Strich_Art_data_Node_y1 = CbBox_Linien_Art_dBuV_Zeit.SelectedIndex
        If Knoten_Eigenschaften_Panel_Zeit.Visible = True Then
            Linien_Farben_dBuV_time_Parameter_StrichArt(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Strich_Art_data_Node_y1 'Wird gebraucht, wenn Fenster geschlossen wird , um an Vel3 übergeben zu werden
            Dim Selekt_Node_color As String = ""
            If Not IsNothing(aktueller_Node) Then Selekt_Node_color = aktueller_Node.Text
            Call alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Selekt_Node_color)
        End If
    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten.MouseDown
        TabControl1.Focus() 'Sonst wird MouseWhell im Containerfenster ausgelöst
        ' Control.MouseButtons reads the current button state instead of e.Button. Only a left
        ' press starts the zoom rectangle, but the press point is stored for either button.
        If Control.MouseButtons = MouseButtons.Left Then
            maus_knopf_Zeitsignal = "links"
            dBuV_Zeitsignale_Zomm_pdraw = True
        Else
            maus_knopf_Zeitsignal = "rechts"
        End If
        dBuV_Zeitsignale_ersterPoint_Zomm = e.Location
    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten.MouseUp
        ' The second corner is the last position recorded by MouseMove, not e.Location. A release
        ' at the same point as the press does nothing.
        If maus_knopf_Zeitsignal = "links" Then
            dBuV_Zeitsignale_Zomm_pdraw = False
            If öffne_Datei = False Then

                If Not dBuV_Zeitsignale_ersterPoint_Zomm = pt_Fadenkreuz_dBuV_Zeitdaten Then 'Nur etwas tun wenn die Punkte der Mausklicks nicht gleich 

                    Dim x_Picture_box_Min, y_Picture_box_Min As Double
                    Dim x_Picture_box_Max, y_Picture_box_Max As Double
                    ' The press point gives the minimum x and the maximum y, because y values grow
                    ' upward while pixel rows grow downward. For a drag in another
                    ' direction both corners are put in order below.
                    Call Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Zeitdaten, dBuV_Zeitsignale_ersterPoint_Zomm.X, dBuV_Zeitsignale_ersterPoint_Zomm.Y, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, x_Picture_box_Min, y_Picture_box_Max)
                    Call Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Zeitdaten, pt_Fadenkreuz_dBuV_Zeitdaten.X, pt_Fadenkreuz_dBuV_Zeitdaten.Y, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, x_Picture_box_Max, y_Picture_box_Min)

                    ' Dragging right to left or bottom to top gives the corners in reverse order,
                    ' so each pair is swapped to make min not greater than max.
                    If x_Picture_box_Min > x_Picture_box_Max Then
                        Dim x_tmp As Double = x_Picture_box_Min
                        x_Picture_box_Min = x_Picture_box_Max
                        x_Picture_box_Max = x_tmp
                    End If
                    If y_Picture_box_Min > y_Picture_box_Max Then
                        Dim y_tmp As Double = y_Picture_box_Min
                        y_Picture_box_Min = y_Picture_box_Max
                        y_Picture_box_Max = y_tmp
                    End If

                    ' Each bound is written only if it narrows the current axis range. For
                    ' example, with an x axis from 0 to 10 and a drag from 2 to 12, the min box
                    ' becomes 2 and the max box keeps its value.
                    If x_Picture_box_Min > x_Achse_Start_Wert_dBuV_Zeit Then TextBox_dBuV_Zeit_min.Text = x_Picture_box_Min.ToString
                    If x_Picture_box_Max < x_Achse_Ende_Wert_dBuV_Zeit Then TextBox_dBuV_Zeit_max.Text = x_Picture_box_Max.ToString
                    If y_Picture_box_Max < y_Achse_Ende_Wert_Mag_dBuV_Zeit Then TextBox_dBuV_Zeit_Amplitue_max.Text = y_Picture_box_Max.ToString
                    If y_Picture_box_Min > y_Achse_Start_Wert_Mag_dBuV_Zeit Then TextBox_dBuV_Zeit_Amplitue_min.Text = y_Picture_box_Min.ToString

                    Dim Selekt_Node_color As String = ""
                    If Not IsNothing(aktueller_Node) Then Selekt_Node_color = aktueller_Node.Text
                    ' Redraws the time plot after the bounds have been written, passing the
                    ' current node's text, or an empty string if there is no node.
                    Call alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Selekt_Node_color)

                End If

            End If
        End If

    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten.MouseClick
        ' A right click opens the context menu at the cursor position inside the picture box.
        If e.Button = Windows.Forms.MouseButtons.Right Then Container_dBuV_rechts_click_picture_Box_ZeitSignal_ContextMenuStrip.Show(PictureBox_dBuV_Zeitdaten, e.X, e.Y)
    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten.MouseDoubleClick
        ' Unless the menu item reads "cursor on", the click is stored in the last slot of the
        ' marker array and the array then grows by one, so the last slot is always the free one.
        ' For example, with UBound 0, the point goes into index 0 and UBound becomes 1.
        If marker_ToolStripMenuItem_dBuV_Zeitsignal.Text <> "cursor on" Then
            pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(UBound(pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array)).X = e.X 'Wert 1 vom nicht vergrößerten Daten
            pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(UBound(pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array)).Y = e.Y
            ReDim Preserve pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(UBound(pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array) + 1)
            PictureBox_dBuV_Zeitdaten.Refresh()
            Call berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_dBuV_Zeitdaten()
        End If
    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_dBuV_Zeitdaten.MouseLeave
        ' Clears the crosshair flag and repaints, so the crosshair is not left drawn after the
        ' pointer leaves the picture box.
        If PictureBox_dBuV_Zeitdaten_Marker.Visible = True Then
            draw_dBuV_Zeitdaten = False
            PictureBox_dBuV_Zeitdaten.Invalidate()
        Else
            draw_dBuV_Zeitdaten = False
            PictureBox_dBuV_Zeitdaten.Invalidate()
        End If
    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Zeitdaten.MouseMove
        ' Tracks the pointer for the crosshair drawing, and this point also serves as the end
        ' corner of the zoom rectangle in MouseUp.
        pt_Fadenkreuz_dBuV_Zeitdaten = e.Location
        draw_dBuV_Zeitdaten = True
        PictureBox_dBuV_Zeitdaten.Invalidate()
    End Sub

End Class
