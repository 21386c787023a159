' Renders the selected dBµV results from TreeView_dBuV into an SVG file at the given path. Roots
' 1, 2 and 3 of the tree are read by fixed index: a raw trace under root 1, limit nodes under root
' 2 and source nodes under root 3. The four axis text boxes set the plotted range; they are
' autoscaled, normalised and, if min is not below max, reset to defaults. Axes and then curves are
' written into one SVGRenderer between Begin and End, and only after End are its bytes saved. The
' legend is drawn separately into a picture box as the curves are collected, not into the SVG.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' p_box supplies the SVG canvas size and is passed on to both chart helpers;
    ''' DateiName_mit_Pfad is overwritten with the finished SVG. When the tree is empty or any axis
    ''' box stays non-numeric, nothing is drawn and no file is written.
    ''' </summary>
    Sub alle_Selektierten_Ergebnisse_darstellen_dBuV_SVG(ByVal p_box As Windows.Forms.PictureBox, ByVal DateiName_mit_Pfad As String)

        Dim Container_TreeNode As My_dBuV_Node
        ' Each list starts with one empty slot and grows by writing into the last slot and then
        ' adding one, so it always ends with an empty trailing slot. UBound therefore equals the
        ' count of stored nodes, and element 0 being Nothing means none were collected. Example:
        ' two selected nodes give UBound 2, with slots 0 and 1 filled and slot 2 empty.
        Dim limit_obere_TreeNode(0), limit_untere_TreeNode(0), Quellen_TreeNode(0) As My_dBuV_Node

        ' The label text is refreshed on every call, but it is only shown while compression is
        ' switched on.
        Draw_Mode_kompression__Results_Label34.Text = "draw mode compress with : " + dBuV_Melde_Fenster.Ergebnisse_Komprimiert_TextBox1.Text

        If dBuV_Melde_Fenster.Ergebnisse_Komprimiert_CheckBox.Checked = True Then
            Draw_Mode_kompression__Results_Label34.Visible = True
        Else
            Draw_Mode_kompression__Results_Label34.Visible = False
        End If

        ' Hidden up front; it is made visible again at the end only if at least one result curve
        ' or limit added a legend entry.
        PictureBox_dBuV_Ergebnisse_Legende.Visible = False

        ' Only the x axis can be logarithmic here; the y axis is always drawn linear.
        Dim log_x_Achse As Boolean = RadioButton_dBuV_Ergebniss_log.Checked

        Dim log_y_Achse As Boolean = False

        ' Roots 1, 2 and 3 are indexed directly below, so a non-empty tree must have at least four
        ' roots.
        If TreeView_dBuV.Nodes.Count <> 0 Then

            ' The test here is on root 2. When root 2 has the chosen colour, every
            ' child of root 2 is taken whatever its own colour.
            If TreeView_dBuV.Nodes.Item(2).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                For Each Container_TreeNode In TreeView_dBuV.Nodes.Item(2).Nodes
                    limit_obere_TreeNode(UBound(limit_obere_TreeNode)) = Container_TreeNode
                    ReDim Preserve limit_obere_TreeNode(UBound(limit_obere_TreeNode) + 1)
                Next
            Else
                ' Otherwise only children that are highlighted themselves are taken.
                For Each Container_TreeNode In TreeView_dBuV.Nodes.Item(2).Nodes
                    If Container_TreeNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        limit_obere_TreeNode(UBound(limit_obere_TreeNode)) = Container_TreeNode
                        ReDim Preserve limit_obere_TreeNode(UBound(limit_obere_TreeNode) + 1)
                    End If
                Next
            End If

            ' Root 3 follows the same rule, filling the source list instead of the limit list.
            If TreeView_dBuV.Nodes.Item(3).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                For Each Container_TreeNode In TreeView_dBuV.Nodes.Item(3).Nodes
                    Quellen_TreeNode(UBound(Quellen_TreeNode)) = Container_TreeNode
                    ReDim Preserve Quellen_TreeNode(UBound(Quellen_TreeNode) + 1)
                Next
            Else
                For Each Container_TreeNode In TreeView_dBuV.Nodes.Item(3).Nodes
                    If Container_TreeNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        Quellen_TreeNode(UBound(Quellen_TreeNode)) = Container_TreeNode
                        ReDim Preserve Quellen_TreeNode(UBound(Quellen_TreeNode) + 1)
                    End If
                Next
            End If

            ' Autoscale runs once per non-numeric bound, so it can run twice for one axis. If a
            ' box is still non-numeric after the normalising step below, the check at the range
            ' test skips all drawing.
            If Not IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_min.Text) Then
                dBuV_Autoscale_Zeit("y")
            End If
            If Not IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_max.Text) Then
                dBuV_Autoscale_Zeit("y")
            End If
            If Not IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_min.Text) Then
                dBuV_Autoscale_Zeit("x")
            End If
            If Not IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_max.Text) Then
                dBuV_Autoscale_Zeit("x")
            End If

            ' Each box is normalised by wandle_text_mit_n_p_f_in_ENG before the numeric test and
            ' CDbl. The result is written back, so the user sees the normalised text.
            TextBox_dBuV_Ergebnisse_Frequenz_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Frequenz_min.Text)
            TextBox_dBuV_Ergebnisse_Frequenz_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Frequenz_max.Text)
            TextBox_dBuV_Ergebnisse_Amplitue_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Amplitue_min.Text)
            TextBox_dBuV_Ergebnisse_Amplitue_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Amplitue_max.Text)

            ' All four bounds must be numeric. If even one is not, the method ends without drawing
            ' or saving anything.
            If IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_min.Text) AndAlso IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_max.Text) AndAlso IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_min.Text) AndAlso IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_max.Text) Then

                ' An empty or inverted range resets both bounds, not just one. Example: min 500
                ' with max 200, or min 200 with max 200, both become 0.1 to 1000.
                If CDbl(TextBox_dBuV_Ergebnisse_Frequenz_min.Text) >= CDbl(TextBox_dBuV_Ergebnisse_Frequenz_max.Text) Then
                    TextBox_dBuV_Ergebnisse_Frequenz_min.Text = "0.1"
                    TextBox_dBuV_Ergebnisse_Frequenz_max.Text = "1000"
                End If
                ' These range members live outside this method, so they keep the last drawn range
                ' after it returns.
                x_Achse_Start_Wert_dBuV_Ergebnisse = CDbl(TextBox_dBuV_Ergebnisse_Frequenz_min.Text)
                x_Achse_Ende_Wert_dBuV_Ergebnisse = CDbl(TextBox_dBuV_Ergebnisse_Frequenz_max.Text)

                ' Amplitude gets the same treatment: min at or above max resets the range to 0 to
                ' 100.
                If CDbl(TextBox_dBuV_Ergebnisse_Amplitue_min.Text) >= CDbl(TextBox_dBuV_Ergebnisse_Amplitue_max.Text) Then
                    TextBox_dBuV_Ergebnisse_Amplitue_min.Text = "0"
                    TextBox_dBuV_Ergebnisse_Amplitue_max.Text = "100"
                End If
                y_Achse_Start_Wert_Mag_dBuV_Ergebnisse = CDbl(TextBox_dBuV_Ergebnisse_Amplitue_min.Text)
                y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse = CDbl(TextBox_dBuV_Ergebnisse_Amplitue_max.Text)

                ' The default text is replaced at once, so the y-axis label always comes from the
                ' combo box text.
                Dim Ergebnisse_Amplitude_Bezeichnung As String = "dBµV"
                Ergebnisse_Amplitude_Bezeichnung = dBuV_Melde_Fenster.label_y_TextBox_Ergebnis_ComboBox.Text

                ' The canvas has the picture box's pixel size, so the Zeichenbereich_offset
                ' margins place the plot the same way as on screen.
                Dim svgsheet As New SVGRenderer(p_box.Width, p_box.Height)

                ' Begin must precede every drawing call, and End must come before SVGDocument is
                ' read for saving.
                svgsheet.Begin()

                '####x Wert für Text: Frequency; (text_y_achse)
                zeichne_Chart_mit_Koordinaten_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, "f[MHz]", Ergebnisse_Amplitude_Bezeichnung, Schrift_Ergebnis_Signal, svgsheet)

                ' One pen is reused for every curve. Colour, dash style and width are set again
                ' before each drawing call. It is disposed only after the file is written.
                Dim Stift As New Pen(Color.Black, 4)

                Dim Legende_text(0) As String
                Dim Legende_farbe(0) As Color
                Dim Boolean_Legende_Darstellen As Boolean = False

                Dim ShowDataPoints_Boolean As Boolean = False

                ' Data points are drawn only when the menu item's text is exactly "data points
                ' off"; any other text leaves them off.
                If ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Text = "data points off" Then
                    ShowDataPoints_Boolean = True
                Else
                    ShowDataPoints_Boolean = False
                End If

                ' daten erzeugen eingangsleistung
                If TreeView_dBuV.Nodes.Item(1).Nodes.Item(1).GetNodeCount(False) >= 1 Then
                    ' The raw trace is only the first grandchild under root 1, child 1, and only
                    ' when it is highlighted. Its y1 curve is drawn in red and its y2 curve in
                    ' dark red, solid at width 2. Compression is off with factor 1, and no legend
                    ' entry is added for it.
                    If TreeView_dBuV.Nodes.Item(1).Nodes.Item(1).Nodes.Item(0).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        Dim raw_container_Node As My_dBuV_Node = TreeView_dBuV.Nodes.Item(1).Nodes.Item(1).Nodes.Item(0)
                        Stift.Color = Color.Red
                        Stift.DashStyle = Drawing2D.DashStyle.Solid
                        Stift.Width = 2

                        zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, 1, raw_container_Node.x_data_Node, raw_container_Node.y1_data_Node, Stift, ShowDataPoints_Boolean, False, 1, False, svgsheet, False)

                        Stift.Color = Color.DarkRed

                        zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, 1, raw_container_Node.x_data_Node, raw_container_Node.y2_data_Node, Stift, ShowDataPoints_Boolean, False, 1, False, svgsheet, False)
                    End If
                End If

                '###############################################################################
                'Nun kommen die anderen Ergebnisse an die Reihe auf der Folie dBuV Ergebnisse
                '###############################################################################
                Dim Punkte_Komprimieren_boolean As Boolean = dBuV_Melde_Fenster.Ergebnisse_Komprimiert_CheckBox.Checked
                ' The text is converted to Integer only with compression switched on.
                Dim Punkte_Komprimieren_Zahl As Integer
                ' With compression on, non-numeric text in the box makes this conversion throw.
                ' With it off, the count stays 0 and is passed along with the False flag.
                If Punkte_Komprimieren_boolean Then
                    Punkte_Komprimieren_Zahl = CType(dBuV_Melde_Fenster.Ergebnisse_Komprimiert_TextBox1.Text, Integer)
                End If

                Dim i, j As Integer
                ' An empty first slot means no source node was collected, so the result loops are
                ' skipped.
                If Quellen_TreeNode(0) IsNot Nothing Then

                    ' The selection list is walked backwards while the collected sources are
                    ' walked forwards. So curves and legend entries follow the reversed selection
                    ' order: with a list of A then B, B is drawn first and A is painted over it. A
                    ' highlighted source whose text is not in the list is not drawn. A name listed
                    ' twice is drawn twice.
                    For i = Welche_dBuV_Ergebnisse_wurden_Selektiert.Count - 1 To 0 Step -1
                        ' The upper bound minus one skips the empty trailing slot.
                        For j = 0 To UBound(Quellen_TreeNode) - 1
                            ' For each matching source, up to four curves are drawn in this order:
                            ' peak, avg, qp and rms. Each uses the matching data series y1 to y4
                            ' and the style fields with the same suffix, and each is switched by
                            ' its own flag.
                            If Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True Then
                                If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = Quellen_TreeNode(j).Text Then
                                    Boolean_Legende_Darstellen = True
                                    ' The stored colour is an integer in Win32 format, hence
                                    ' FromWin32. The same converted colour goes into the legend so
                                    ' the legend matches the curve.
                                    Stift.Color = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y1)
                                    Stift.DashStyle = Quellen_TreeNode(j).Strich_Art_data_Node_y1
                                    Stift.Width = Quellen_TreeNode(j).Strich_Dicke_data_Node_y1

                                    ' Text and colour arrays grow in step, with the same trailing
                                    ' empty slot, so index k in one always pairs with index k in
                                    ' the other.
                                    Legende_text(UBound(Legende_text)) = "peak : " & Quellen_TreeNode(j).Text
                                    ReDim Preserve Legende_text(UBound(Legende_text) + 1)
                                    Legende_farbe(UBound(Legende_farbe)) = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y1)
                                    ReDim Preserve Legende_farbe(UBound(Legende_farbe) + 1)


                                    zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, 1, Quellen_TreeNode(j).x_data_Node, Quellen_TreeNode(j).y1_data_Node, Stift, ShowDataPoints_Boolean, Punkte_Komprimieren_boolean, Punkte_Komprimieren_Zahl, False, svgsheet, False)
                                End If
                            End If
                            ' Average uses the y2 series and y2 style fields, labelled "avg".
                            If Sollen_die_Avg_Ergebnisse_Angezeigt_werden = True Then
                                If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = Quellen_TreeNode(j).Text Then
                                    Boolean_Legende_Darstellen = True

                                    Stift.Color = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y2)
                                    Stift.DashStyle = Quellen_TreeNode(j).Strich_Art_data_Node_y2
                                    Stift.Width = Quellen_TreeNode(j).Strich_Dicke_data_Node_y2

                                    Legende_text(UBound(Legende_text)) = "avg  : " & Quellen_TreeNode(j).Text
                                    ReDim Preserve Legende_text(UBound(Legende_text) + 1)
                                    Legende_farbe(UBound(Legende_farbe)) = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y2)
                                    ReDim Preserve Legende_farbe(UBound(Legende_farbe) + 1)

                                    zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, 1, Quellen_TreeNode(j).x_data_Node, Quellen_TreeNode(j).y2_data_Node, Stift, ShowDataPoints_Boolean, Punkte_Komprimieren_boolean, Punkte_Komprimieren_Zahl, False, svgsheet, False)
                                End If
                            End If
                            ' Quasi-peak uses the y3 series and y3 style fields, labelled "qp".
                            If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = True Then
                                If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = Quellen_TreeNode(j).Text Then
                                    Boolean_Legende_Darstellen = True
                                    Stift.Color = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y3)
                                    Stift.DashStyle = Quellen_TreeNode(j).Strich_Art_data_Node_y3
                                    Stift.Width = Quellen_TreeNode(j).Strich_Dicke_data_Node_y3

                                    Legende_text(UBound(Legende_text)) = "qp   : " & Quellen_TreeNode(j).Text
                                    ReDim Preserve Legende_text(UBound(Legende_text) + 1)
                                    Legende_farbe(UBound(Legende_farbe)) = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y3)
                                    ReDim Preserve Legende_farbe(UBound(Legende_farbe) + 1)

                                    zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, 1, Quellen_TreeNode(j).x_data_Node, Quellen_TreeNode(j).y3_data_Node, Stift, ShowDataPoints_Boolean, Punkte_Komprimieren_boolean, Punkte_Komprimieren_Zahl, False, svgsheet, False)
                                End If
                            End If
                            ' RMS uses the y4 series and y4 style fields, labelled "rms".
                            If Sollen_die_rms_Ergebnisse_Angezeigt_werden = True Then
                                If Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(i) = Quellen_TreeNode(j).Text Then
                                    Boolean_Legende_Darstellen = True
                                    Stift.Color = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y4)
                                    Stift.DashStyle = Quellen_TreeNode(j).Strich_Art_data_Node_y4
                                    Stift.Width = Quellen_TreeNode(j).Strich_Dicke_data_Node_y4

                                    Legende_text(UBound(Legende_text)) = "rms  : " & Quellen_TreeNode(j).Text
                                    ReDim Preserve Legende_text(UBound(Legende_text) + 1)
                                    Legende_farbe(UBound(Legende_farbe)) = ColorTranslator.FromWin32(Quellen_TreeNode(j).Farbe_data_Node_y4)
                                    ReDim Preserve Legende_farbe(UBound(Legende_farbe) + 1)

                                    zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, 1, Quellen_TreeNode(j).x_data_Node, Quellen_TreeNode(j).y4_data_Node, Stift, ShowDataPoints_Boolean, Punkte_Komprimieren_boolean, Punkte_Komprimieren_Zahl, False, svgsheet, False)
                                End If
                            End If
                        Next
                    Next
                End If

                '###############################################################################
                'Nun Kommen die Grenzwerte wenn vorhanden auf die Chart
                '###############################################################################
                If limit_obere_TreeNode(0) IsNot Nothing Then
                    ' Limits are drawn after all results, so they lie on top in the SVG. Each uses
                    ' its y1 data and y1 style and always adds a legend entry. It is passed fixed
                    ' trailing arguments (no compression, 2, True) instead of the compression
                    ' settings used for results.
                    For j = 0 To UBound(limit_obere_TreeNode) - 1
                        Boolean_Legende_Darstellen = True
                        Stift.Color = ColorTranslator.FromWin32(limit_obere_TreeNode(j).Farbe_data_Node_y1)
                        Stift.DashStyle = limit_obere_TreeNode(j).Strich_Art_data_Node_y1
                        Stift.Width = limit_obere_TreeNode(j).Strich_Dicke_data_Node_y1

                        Legende_text(UBound(Legende_text)) = "limit : " & limit_obere_TreeNode(j).Text
                        ReDim Preserve Legende_text(UBound(Legende_text) + 1)
                        Legende_farbe(UBound(Legende_farbe)) = ColorTranslator.FromWin32(limit_obere_TreeNode(j).Farbe_data_Node_y1)
                        ReDim Preserve Legende_farbe(UBound(Legende_farbe) + 1)

                        zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, log_x_Achse, log_y_Achse, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, 1, limit_obere_TreeNode(j).x_data_Node, limit_obere_TreeNode(j).y1_data_Node, Stift, ShowDataPoints_Boolean, False, 2, True, svgsheet, False)
                    Next
                End If

                ' Only result curves and limits set this flag; the raw trace alone leaves the
                ' legend hidden.
                If Boolean_Legende_Darstellen = True Then
                    PictureBox_dBuV_Ergebnisse_Legende.Visible = True
                    zeichne_2D_legende(PictureBox_dBuV_Ergebnisse_Legende, Legende_text, Legende_farbe)
                End If

                '###############################################################################
                'bild ist gezeichnet abspeichern
                '###############################################################################
                ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
                ' The drawing-phase indicator is hidden and the cursor restored before End. The
                ' indicator is then shown again with a save message for the file write.
                Me.Label1_dBuV.Visible = False
                Me.ProgressBar1_dBuV.Visible = False
                Cursor.Current = Cursors.Default

                svgsheet.End()

                ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
                Me.Label1_dBuV.Text = "save data, please wait......."
                Me.Label1_dBuV.Visible = True
                Me.ProgressBar1_dBuV.Visible = True
                Cursor.Current = Cursors.WaitCursor

                ' WriteAllBytes creates the file or replaces an existing one at this path.
                System.IO.File.WriteAllBytes(DateiName_mit_Pfad, svgsheet.SVGDocument.ToArray())
                Stift.Dispose()

                Me.Label1_dBuV.Text = "save data, please wait......."
                ' After the write, the label and progress bar are hidden again and the default
                ' cursor is restored.
                Me.Label1_dBuV.Visible = False
                Me.ProgressBar1_dBuV.Visible = False
                Cursor.Current = Cursors.Default

            End If
        End If

    End Sub

End Class
