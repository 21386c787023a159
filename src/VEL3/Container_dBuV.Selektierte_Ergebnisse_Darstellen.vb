' Redraws the dBuV results chart in a given PictureBox from the nodes selected in TreeView_dBuV.
' The method first collects limit nodes from top-level node 2 and result nodes from top-level node
' 3. It then checks and normalizes the four axis range text boxes, draws the axis grid, and lays
' curves over it in a fixed order: the contribution curves under node 1, then the selected result
' traces, then the limit lines. Every curve call gets the same offsets, log flags and axis range
' as the grid, so the traces line up with it. A legend built alongside the result and limit curves
' is shown in a separate PictureBox only when at least one of them was drawn.
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Entry point for a full redraw into p_box. It reads the tree, the range text boxes and
    ''' several form-level flags. It writes the normalized range back into the text boxes and the
    ''' x/y axis fields, so calling it also changes those controls. When the tree is empty, or any
    ''' range box is still non-numeric after autoscale and conversion, nothing is drawn into p_box.
    ''' </summary>
    Public Sub alle_Selektierten_Ergebnisse_darstellen_dBuV(ByVal p_box As PictureBox)


        ' The label text is refreshed on every call, even when compression is off. Only its
        ' visibility below follows the checkbox, so the label shows only while compressed drawing
        ' is active.
        Draw_Mode_kompression__Results_Label34.Text = "draw mode compress with : " + dBuV_Melde_Fenster.Ergebnisse_Komprimiert_TextBox1.Text

        If dBuV_Melde_Fenster.Ergebnisse_Komprimiert_CheckBox.Checked = True Then
            Draw_Mode_kompression__Results_Label34.Visible = True
        Else
            Draw_Mode_kompression__Results_Label34.Visible = False
        End If


        ' Hidden before any early exit, so an empty tree or an invalid axis range leaves no legend
        ' from the previous redraw visible. It is shown again only at the end, when something was
        ' added to it.
        PictureBox_dBuV_Ergebnisse_Legende.Visible = False
        Dim aktueller_Node As My_dBuV_Node
        ' The node arrays use a trailing empty slot: each starts with one element set to Nothing,
        ' a node is stored in the last slot, and the array then grows by one. After n nodes the
        ' array holds n+1 elements with the last one Nothing, so loops run to UBound - 1, and
        ' element 0 being Nothing means the list is empty. Example: two limits give UBound 2, with
        ' slots 0 and 1 filled.
        Dim aktuelle_peak_Ergebnisse_Nodes(0) As My_dBuV_Node
        Dim aktuelle_Limit_Nodes(0) As My_dBuV_Node
        Dim aktuelle_Strom_Nodes(0) As My_dBuV_Node

        ' Taken from the log radio button and passed as the first scale flag to the grid and to
        ' every curve. The second flag stays False throughout, so only one axis can switch to log.
        Dim log_Darstellung As Boolean
        log_Darstellung = RadioButton_dBuV_Ergebniss_log.Checked
        Dim nicht_log_Darstellung As Boolean = False


        'Container vorbereiten---------------------------------------------------------------------
        If TreeView_dBuV.Nodes.Count = 0 Then Exit Sub


        '-----------------------------------------------------------------------------------------
        If TreeView_dBuV.Nodes(2).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
            'beim Einhängen wird alles auf Selektiere gesetzt, wenn es aktielle selektiert altes selektiert kopiert werden soll
            For Each aktueller_Node In TreeView_dBuV.Nodes(2).Nodes
                ' Parent node 2 holds the limit curves; nodes 1 to 3 are indexed directly, so a
                ' non-empty tree must hold at least four top-level nodes. When the parent itself
                ' carries the selection colour, every child is taken regardless of its own colour.
                aktuelle_Limit_Nodes(UBound(aktuelle_Limit_Nodes)) = aktueller_Node
                ReDim Preserve aktuelle_Limit_Nodes(UBound(aktuelle_Limit_Nodes) + 1)
            Next
        Else
            'nur aktuell selektierte anzeigene
            For Each aktueller_Node In TreeView_dBuV.Nodes(2).Nodes
                ' Selection is recognized purely by back colour, so a child counts as selected
                ' only while it is painted with exactly Knoten_Selektiert_Back_Farbe_dBuV.
                If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    aktuelle_Limit_Nodes(UBound(aktuelle_Limit_Nodes)) = aktueller_Node
                    ReDim Preserve aktuelle_Limit_Nodes(UBound(aktuelle_Limit_Nodes) + 1)
                End If
            Next
        End If

        '-----------------------------------------------------------------------------------------
        If TreeView_dBuV.Nodes(3).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
            'beim Einhängen wird alles auf Selektiere gesetzt, wenn es aktielle selektiert altes selektiert kopiert werden soll
            For Each aktueller_Node In TreeView_dBuV.Nodes(3).Nodes
                ' Node 3 holds the measured results and is collected by the same rule as the
                ' limits. Being collected is not enough to be drawn: a node must also match an
                ' entry in Welche_dBuV_Ergebnisse_wurden_Selektiert below.
                aktuelle_peak_Ergebnisse_Nodes(UBound(aktuelle_peak_Ergebnisse_Nodes)) = aktueller_Node
                ReDim Preserve aktuelle_peak_Ergebnisse_Nodes(UBound(aktuelle_peak_Ergebnisse_Nodes) + 1)
            Next
        Else
            'nur aktuell selektierte anzeigene
            For Each aktueller_Node In TreeView_dBuV.Nodes(3).Nodes
                If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    aktuelle_peak_Ergebnisse_Nodes(UBound(aktuelle_peak_Ergebnisse_Nodes)) = aktueller_Node
                    ReDim Preserve aktuelle_peak_Ergebnisse_Nodes(UBound(aktuelle_peak_Ergebnisse_Nodes) + 1)
                End If
            Next


        End If
        '-----------------------------------------------------------------------------------------



        '-----------------------------------------------------------------------------------------


        ' überprüfen ob Textfeld  Amplitude und Frequenz einen numerischen Wert enthalten
        If IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_min.Text) = False Then dBuV_Autoscale_Zeit("y")
        ' Each non-numeric bound triggers autoscale of its own axis, so a single bad box rescales
        ' the whole axis. With both boxes of one axis bad, the autoscale for that axis runs twice.
        If IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_max.Text) = False Then dBuV_Autoscale_Zeit("y")
        If IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_min.Text) = False Then dBuV_Autoscale_Zeit("x")
        If IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_max.Text) = False Then dBuV_Autoscale_Zeit("x")


        ' Each bound is passed through wandle_text_mit_n_p_f_in_ENG and written back into its box,
        ' so the user sees the converted text, and the numeric check below tests that converted
        ' text.
        TextBox_dBuV_Ergebnisse_Frequenz_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Frequenz_min.Text)
        TextBox_dBuV_Ergebnisse_Frequenz_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Frequenz_max.Text)
        TextBox_dBuV_Ergebnisse_Amplitue_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Amplitue_min.Text)
        TextBox_dBuV_Ergebnisse_Amplitue_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Amplitue_max.Text)


        ' Drawing happens only when all four boxes are numeric at this point. Otherwise the method
        ' ends without drawing into p_box and with the legend still hidden.
        If IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_min.Text) AndAlso
       IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_max.Text) AndAlso
       IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_min.Text) AndAlso
       IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_max.Text) Then

            ' A reversed or zero-width frequency range resets both bounds to 0.1 and 1000.
            ' Example: min 500 and max 200 become 0.1 and 1000, while min 200 and max 500 pass
            ' unchanged. The reset values are written to the boxes and read back on the next
            ' lines.
            If CType(TextBox_dBuV_Ergebnisse_Frequenz_min.Text, Double) >= CType(TextBox_dBuV_Ergebnisse_Frequenz_max.Text, Double) Then
                TextBox_dBuV_Ergebnisse_Frequenz_min.Text = "0.1"
                TextBox_dBuV_Ergebnisse_Frequenz_max.Text = "1000"
            End If

            ' These form-level fields carry the frequency range used by the grid and by every
            ' curve drawn in this call.
            x_Achse_Start_Wert_dBuV_Ergebnisse = CType(TextBox_dBuV_Ergebnisse_Frequenz_min.Text, Double)
            x_Achse_Ende_Wert_dBuV_Ergebnisse = CType(TextBox_dBuV_Ergebnisse_Frequenz_max.Text, Double)

            ' The same guard applies to the amplitude: min 80 and max 80 become 0 and 100, which
            ' keeps the y span above zero.
            If CType(TextBox_dBuV_Ergebnisse_Amplitue_min.Text, Double) >= CType(TextBox_dBuV_Ergebnisse_Amplitue_max.Text, Double) Then
                TextBox_dBuV_Ergebnisse_Amplitue_min.Text = "0"
                TextBox_dBuV_Ergebnisse_Amplitue_max.Text = "100"
            End If

            ' Read back from the boxes after the possible reset, so the stored range matches what
            ' the boxes show.
            y_Achse_Start_Wert_Mag_dBuV_Ergebnisse = CType(TextBox_dBuV_Ergebnisse_Amplitue_min.Text, Double)
            y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse = CType(TextBox_dBuV_Ergebnisse_Amplitue_max.Text, Double)

            '   zeichnen der 2d legende mit dbuv und MHz
            Dim Anfang As Double
            Dim Ende As Double
            ' The y-axis label is replaced by the unit combo box text from dBuV_Melde_Fenster
            ' before it is used, so the initial dBµV value never reaches the chart.
            Dim Unit As String = "dBµV"
            'Spannung
            Unit = dBuV_Melde_Fenster.label_y_TextBox_Ergebnis_ComboBox.Text

            ' Draws the axes and grid first, so the curves that follow are painted over them. The
            ' x label is fixed text and the y label is the unit chosen above; the same offsets and
            ' range are repeated in every later curve call.
            zeichne_Chart_mit_Koordinaten(p_box,
                                          Zeichenbereich_offset_links,
                                          Zeichenbereich_offset_rechts,
                                          Zeichenbereich_offset_oben,
                                          Zeichenbereich_offset_unten,
                                          log_Darstellung,
                                          nicht_log_Darstellung, 'x logarithmisch (rechts) nicht log
                                          x_Achse_Start_Wert_dBuV_Ergebnisse,
                                          x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                          y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                          y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, "f[MHz]", Unit, Schrift_Ergebnis_Signal)

            '  zeichnen der Vergleichsstruktur 
            Dim Stift As New Pen(Color.Black, 4)

            ' The legend text and colour arrays use the same trailing-slot growth as the node
            ' arrays and are always appended together, so entry k of one matches entry k of the
            ' other. When they are passed to zeichne_2D_legende, both still end with their unused
            ' last slot.
            Dim Legenden_Items(0) As String
            Dim Legende_Farbe(0) As Color

            ' Set whenever a result or limit curve is drawn, and it decides whether the legend box
            ' is shown. The contribution curves do not set it, so on their own they never bring up
            ' the legend.
            Dim erstes_mal_anzeigen_Sachen As Boolean = False

            Dim data_points_off As Boolean = False
            ' The menu item's caption is compared as a plain string, so renaming that caption
            ' changes this check. Any other caption passes False.
            If ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Text = "data points off" Then data_points_off = True

            'Ergebnisse von Kontribution
            If TreeView_dBuV.Nodes(1).Nodes(1).GetNodeCount(False) >= 1 Then 'und der Node noch da ist
                ' The contribution result sits at node 1, child 1, first grandchild. The count
                ' check above guards only the grandchild, so node 1 must already have at least two
                ' children. The curves are drawn only while that grandchild carries the selection
                ' colour.
                If TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    Dim aktueller_Kontributions_Node As My_dBuV_Node = TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0)
                    Stift.Color = Color.Red
                    Stift.DashStyle = Drawing2D.DashStyle.Solid
                    Stift.Width = 2
                    ' The y1 series is drawn in solid red at width 2 without compression. Both
                    ' contribution curves share the node's x series.
                    zeichne_Chart_mit_Daten_X_Y(p_box,
                                               Zeichenbereich_offset_links,
                                               Zeichenbereich_offset_rechts,
                                               Zeichenbereich_offset_oben,
                                               Zeichenbereich_offset_unten,
                                               log_Darstellung,
                                               nicht_log_Darstellung,
                                               x_Achse_Start_Wert_dBuV_Ergebnisse,
                                               x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                               y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                               y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                               1,
                                               aktueller_Kontributions_Node.x_data_Node,
                                               aktueller_Kontributions_Node.y1_data_Node, Stift, data_points_off, False, 1, False, False)

                    ' The y2 series keeps the solid style and width 2 from the previous call and
                    ' only switches colour to dark red. Neither contribution curve gets a legend
                    ' entry.
                    Stift.Color = Color.DarkRed

                    zeichne_Chart_mit_Daten_X_Y(p_box,
                                               Zeichenbereich_offset_links,
                                               Zeichenbereich_offset_rechts,
                                               Zeichenbereich_offset_oben,
                                               Zeichenbereich_offset_unten,
                                               log_Darstellung,
                                               nicht_log_Darstellung,
                                               x_Achse_Start_Wert_dBuV_Ergebnisse,
                                               x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                               y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                               y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                               1,
                                               aktueller_Kontributions_Node.x_data_Node,
                                               aktueller_Kontributions_Node.y2_data_Node, Stift, data_points_off, False, 1, False, False)
                End If
            End If

            ' The compression state is read once here and handed to every result curve.
            ' Contribution and limit curves always pass False instead.
            Dim Ergebnisse_Komprimiert_CheckBox_Checked As Boolean
            Ergebnisse_Komprimiert_CheckBox_Checked = dBuV_Melde_Fenster.Ergebnisse_Komprimiert_CheckBox.Checked
            ' The text is converted to Integer only with compression switched on. Non-numeric
            ' text then makes the redraw fail here.
            Dim Ergebnisse_Komprimiert_TextBox1_Text As Integer

            ' When compression is off, the Integer keeps its default 0, which is still passed to
            ' each result curve alongside the False flag.
            If Ergebnisse_Komprimiert_CheckBox_Checked Then
                Ergebnisse_Komprimiert_TextBox1_Text = dBuV_Melde_Fenster.Ergebnisse_Komprimiert_TextBox1.Text
            End If


            '-------------------------------------------------------------------------------------
            If aktuelle_peak_Ergebnisse_Nodes(0) IsNot Nothing Then
                ' The selection list is walked from its last entry to its first, so drawing and
                ' legend order follow that list in reverse. Each entry is compared by Text with
                ' every collected result node. A name found in several nodes, or listed several
                ' times, is drawn and listed once per match.
                For i = Welche_dBuV_Ergebnisse_wurden_Selektiert.Count - 1 To 0 Step -1 ' jeden selektierten Node durchlaufen

                    ' UBound - 1 skips the trailing empty slot of the node array.
                    For x = 0 To UBound(aktuelle_peak_Ergebnisse_Nodes) - 1
                        ' Four independent switches choose which series of a matching node are
                        ' drawn: peak uses y1, avg y2, quasipeak y3 and rms y4, each with its own
                        ' colour, dash style and width stored on the node. Example: two selected
                        ' names, each matching one node, with peak and avg on, give four curves
                        ' and four legend entries.
                        If Sollen_die_Peak_Ergebnisse_Angezeigt_werden Then
                            If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = aktuelle_peak_Ergebnisse_Nodes(x).Text Then

                                erstes_mal_anzeigen_Sachen = True
                                ' The node stores colours in Win32 form, which
                                ' ColorTranslator.FromWin32 turns into a Color. The same
                                ' conversion feeds the legend colour, so the line and its legend
                                ' entry match.
                                Stift.Color = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y1)

                                ' The stored dash style number is cast straight to DashStyle.
                                Stift.DashStyle = CType(aktuelle_peak_Ergebnisse_Nodes(x).Strich_Art_data_Node_y1, Drawing2D.DashStyle)
                                ' The stored width is converted implicitly to the pen's Single
                                ' width.
                                Stift.Width = aktuelle_peak_Ergebnisse_Nodes(x).Strich_Dicke_data_Node_y1
                                ' The prefixes are padded with spaces to the same length, so the
                                ' names line up in the legend.
                                Legenden_Items(UBound(Legenden_Items)) = "peak : " & aktuelle_peak_Ergebnisse_Nodes(x).Text
                                ReDim Preserve Legenden_Items(UBound(Legenden_Items) + 1)
                                Legende_Farbe(UBound(Legende_Farbe)) = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y1)
                                ReDim Preserve Legende_Farbe(UBound(Legende_Farbe) + 1)

                                ' Result curves get the compression flag and count read earlier,
                                ' unlike the contribution and limit curves.
                                zeichne_Chart_mit_Daten_X_Y(p_box,
                                                   Zeichenbereich_offset_links,
                                                   Zeichenbereich_offset_rechts,
                                                   Zeichenbereich_offset_oben,
                                                   Zeichenbereich_offset_unten,
                                                   log_Darstellung,
                                                   nicht_log_Darstellung,
                                                   x_Achse_Start_Wert_dBuV_Ergebnisse,
                                                   x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                                   y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                                   y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                                   1,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).x_data_Node,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).y1_data_Node, Stift, data_points_off,
                                                   Ergebnisse_Komprimiert_CheckBox_Checked,
                                                   Ergebnisse_Komprimiert_TextBox1_Text, False, False)
                            End If
                        End If


                        ' Same steps as the peak block, using the y2 series and its colour, dash
                        ' and width fields.
                        If Sollen_die_Avg_Ergebnisse_Angezeigt_werden Then
                            If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = aktuelle_peak_Ergebnisse_Nodes(x).Text Then

                                erstes_mal_anzeigen_Sachen = True
                                Stift.Color = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y2)

                                Stift.DashStyle = CType(aktuelle_peak_Ergebnisse_Nodes(x).Strich_Art_data_Node_y2, Drawing2D.DashStyle)
                                Stift.Width = aktuelle_peak_Ergebnisse_Nodes(x).Strich_Dicke_data_Node_y2
                                Legenden_Items(UBound(Legenden_Items)) = "avg  : " & aktuelle_peak_Ergebnisse_Nodes(x).Text
                                ReDim Preserve Legenden_Items(UBound(Legenden_Items) + 1)
                                Legende_Farbe(UBound(Legende_Farbe)) = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y2)
                                ReDim Preserve Legende_Farbe(UBound(Legende_Farbe) + 1)

                                zeichne_Chart_mit_Daten_X_Y(p_box,
                                                   Zeichenbereich_offset_links,
                                                   Zeichenbereich_offset_rechts,
                                                   Zeichenbereich_offset_oben,
                                                   Zeichenbereich_offset_unten,
                                                   log_Darstellung,
                                                   nicht_log_Darstellung,
                                                   x_Achse_Start_Wert_dBuV_Ergebnisse,
                                                   x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                                   y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                                   y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                                   1,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).x_data_Node,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).y2_data_Node, Stift, data_points_off,
                                                   Ergebnisse_Komprimiert_CheckBox_Checked,
                                                   Ergebnisse_Komprimiert_TextBox1_Text, False, False)
                            End If
                        End If

                        ' Same steps again, using the y3 series and its style fields.
                        If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden Then
                            If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = aktuelle_peak_Ergebnisse_Nodes(x).Text Then

                                erstes_mal_anzeigen_Sachen = True
                                Stift.Color = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y3)

                                Stift.DashStyle = CType(aktuelle_peak_Ergebnisse_Nodes(x).Strich_Art_data_Node_y3, Drawing2D.DashStyle)
                                Stift.Width = aktuelle_peak_Ergebnisse_Nodes(x).Strich_Dicke_data_Node_y3
                                Legenden_Items(UBound(Legenden_Items)) = "qp   : " & aktuelle_peak_Ergebnisse_Nodes(x).Text
                                ReDim Preserve Legenden_Items(UBound(Legenden_Items) + 1)
                                Legende_Farbe(UBound(Legende_Farbe)) = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y3)
                                ReDim Preserve Legende_Farbe(UBound(Legende_Farbe) + 1)

                                zeichne_Chart_mit_Daten_X_Y(p_box,
                                                   Zeichenbereich_offset_links,
                                                   Zeichenbereich_offset_rechts,
                                                   Zeichenbereich_offset_oben,
                                                   Zeichenbereich_offset_unten,
                                                   log_Darstellung,
                                                   nicht_log_Darstellung,
                                                   x_Achse_Start_Wert_dBuV_Ergebnisse,
                                                   x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                                   y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                                   y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                                   1,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).x_data_Node,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).y3_data_Node, Stift, data_points_off,
                                                   Ergebnisse_Komprimiert_CheckBox_Checked,
                                                   Ergebnisse_Komprimiert_TextBox1_Text, False, False)
                            End If
                        End If

                        ' Same steps again, using the y4 series and its style fields.
                        If Sollen_die_rms_Ergebnisse_Angezeigt_werden Then
                            If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = aktuelle_peak_Ergebnisse_Nodes(x).Text Then

                                erstes_mal_anzeigen_Sachen = True
                                Stift.Color = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y4)

                                Stift.DashStyle = CType(aktuelle_peak_Ergebnisse_Nodes(x).Strich_Art_data_Node_y4, Drawing2D.DashStyle)
                                Stift.Width = aktuelle_peak_Ergebnisse_Nodes(x).Strich_Dicke_data_Node_y4
                                Legenden_Items(UBound(Legenden_Items)) = "rms  : " & aktuelle_peak_Ergebnisse_Nodes(x).Text
                                ReDim Preserve Legenden_Items(UBound(Legenden_Items) + 1)
                                Legende_Farbe(UBound(Legende_Farbe)) = ColorTranslator.FromWin32(aktuelle_peak_Ergebnisse_Nodes(x).Farbe_data_Node_y4)
                                ReDim Preserve Legende_Farbe(UBound(Legende_Farbe) + 1)

                                zeichne_Chart_mit_Daten_X_Y(p_box,
                                                   Zeichenbereich_offset_links,
                                                   Zeichenbereich_offset_rechts,
                                                   Zeichenbereich_offset_oben,
                                                   Zeichenbereich_offset_unten,
                                                   log_Darstellung,
                                                   nicht_log_Darstellung,
                                                   x_Achse_Start_Wert_dBuV_Ergebnisse,
                                                   x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                                   y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                                   y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                                   1,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).x_data_Node,
                                                   aktuelle_peak_Ergebnisse_Nodes(x).y4_data_Node, Stift, data_points_off,
                                                   Ergebnisse_Komprimiert_CheckBox_Checked,
                                                   Ergebnisse_Komprimiert_TextBox1_Text, False, False)
                            End If
                        End If
                    Next
                Next


            End If

            '-----------------------------------------------------------------------------------------------
            'limit

            If aktuelle_Limit_Nodes(0) IsNot Nothing Then
                ' Every collected limit is drawn with its y1 series and style. This does not
                ' depend on the result switches or on the selection list.
                For x = 0 To UBound(aktuelle_Limit_Nodes) - 1
                    erstes_mal_anzeigen_Sachen = True
                    Stift.Color = ColorTranslator.FromWin32(aktuelle_Limit_Nodes(x).Farbe_data_Node_y1)

                    Stift.DashStyle = CType(aktuelle_Limit_Nodes(x).Strich_Art_data_Node_y1, Drawing2D.DashStyle)
                    Stift.Width = aktuelle_Limit_Nodes(x).Strich_Dicke_data_Node_y1

                    ' Limits are appended after all result entries, so they always close the
                    ' legend.
                    Legenden_Items(UBound(Legenden_Items)) = "limit : " & aktuelle_Limit_Nodes(x).Text

                    ReDim Preserve Legenden_Items(UBound(Legenden_Items) + 1)
                    Legende_Farbe(UBound(Legende_Farbe)) = ColorTranslator.FromWin32(aktuelle_Limit_Nodes(x).Farbe_data_Node_y1)
                    ReDim Preserve Legende_Farbe(UBound(Legende_Farbe) + 1)

                    ' Limit curves pass compression off and different trailing arguments (2, True)
                    ' from those of the result curves (1, False).
                    zeichne_Chart_mit_Daten_X_Y(p_box,
                                                   Zeichenbereich_offset_links,
                                                   Zeichenbereich_offset_rechts,
                                                   Zeichenbereich_offset_oben,
                                                   Zeichenbereich_offset_unten,
                                                   log_Darstellung,
                                                   nicht_log_Darstellung,
                                                   x_Achse_Start_Wert_dBuV_Ergebnisse,
                                                   x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                                   y_Achse_Start_Wert_Mag_dBuV_Ergebnisse,
                                                   y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                                   1,
                                                   aktuelle_Limit_Nodes(x).x_data_Node,
                                                   aktuelle_Limit_Nodes(x).y1_data_Node, Stift, data_points_off, False, 2, True, False)

                Next
            End If


            ' The legend is rebuilt only when a result or limit curve was drawn. With none drawn,
            ' the box stays hidden from the start of the method.
            If erstes_mal_anzeigen_Sachen Then
                PictureBox_dBuV_Ergebnisse_Legende.Visible = True
                zeichne_2D_legende(PictureBox_dBuV_Ergebnisse_Legende, Legenden_Items, Legende_Farbe)
            End If
            ' The single pen reused for all curves is disposed here. It is created only in the
            ' numeric branch, so the other paths have nothing to release.
            Stift.Dispose()
        End If
    End Sub


End Class
