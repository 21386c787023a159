' Handles part of the dBuV form. It switches the scan-table input grid, renders that table as a
' bitmap for the clipboard, and places overlay editors over grid cells. It also loads limit-line
' files as tree nodes, deletes highlighted limit nodes, and edits the colour, width and dash style
' of limit and result lines. Each style handler first stores the chosen value on aktueller_Node.
' It then copies that value into a shared style array at the node's Strich_Farbe_dicke_index and
' redraws PictureBox_dBuV_Ergebnisse through alle_Selektierten_Ergebnisse_darstellen_dBuV. Widths
' and dash styles are copied only while the matching properties panel is visible. Selection under
' TreeView_dBuV.Nodes(2) is marked by BackColor equal to Knoten_Selektiert_Back_Farbe_dBuV: the
' loader sets that colour and the delete handler reads it.
Imports System.IO
Imports System.Threading


Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls schreibe_Daten_nach_Array before baue_eingabe_grid_auf runs, so it sees the grid as it
    ''' stands, and the row count passed with 10 is also taken before the rebuild. The handler then
    ''' hides this arrow and shows the other one.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles scan_links_PictureBox.Click

        schreibe_Daten_nach_Array()
        CheckBox3.Checked = False

        baue_eingabe_grid_auf(10, DataGridView1.RowCount)

        scan_links_PictureBox.Visible = False
        ' The right arrow's x comes from the current grid and panel geometry. For example, grid
        ' width 400, grid left 10 and panel left 20 give 400 - 10 + 20 + 48 = 458. Its y is fixed
        ' at 59.
        scan_rechts_PictureBox.Left = DataGridView1.Width - DataGridView1.Left + Scan_Tabelle_Panel.Left + 48
        scan_rechts_PictureBox.Top = 59
        scan_rechts_PictureBox.Visible = True
        Scan_Tabelle_Panel.Width = me_breite
    End Sub

    ''' <summary>
    ''' Renders the scan table into a new 360-pixel-wide bitmap. It has a light-yellow header row
    ''' with four titles and one 22-pixel row per DataGridView1 row, filled from
    ''' Daten_Simulation_Array. The bitmap is put on the clipboard and the outcome is reported
    ''' through Meine_Nachricht_dBuV.
    ''' </summary>
    Sub zeichne_sca_tabelle_in_picture_box()
        Dim fnt As New Font("Arial", 8)
        Dim Stift_Außen As New Pen(Color.Black, 2) 'Eine neue Linie definieren (Farbe) & Stiftdicke der Linie
        Stift_Außen.DashStyle = Drawing2D.DashStyle.Solid '1= durchgehend, 2=gestrichelt

        Dim Pinsel_1 As Brush = Brushes.LightYellow
        Dim Pinsel_2 As Brush = Brushes.White

        Dim Stift_Line_Color = New Pen(Color.Black, 1)
        Stift_Line_Color.DashStyle = Drawing2D.DashStyle.Solid

        Dim top_pos As Integer = 20
        ' Each data row advances 22 pixels, while the yellow header band is only 20 pixels high.
        Dim hoehe As Integer = 20 + 2
        Dim spalten_pos(2) As Integer
        Dim breite As Integer = 0
        ' The outer frame and the three column separators are drawn only down to y = 100, whatever
        ' the number of rows.
        Dim gesamt_text_hoehe As Integer = 100
        Dim Rechteck_Scan_Tab As New Rectangle(0, 0, 0, 0)

        spalten_pos(0) = 80
        spalten_pos(1) = 160
        spalten_pos(2) = 260

        breite = 360

        gesamt_text_hoehe = 100

        Dim rows_Anzahl = DataGridView1.RowCount

        Rechteck_Scan_Tab = New Rectangle(0, 0, breite, hoehe * (rows_Anzahl + 1))

        ' Bitmap height is 22 * (rows + 1). For 3 rows that is 88, so the final doubled rule at
        ' top_pos + 1 = 87 lands on the last pixel row.
        Dim Scan_Tab_bm As Bitmap = New Bitmap(360, hoehe * (rows_Anzahl + 1))
        Dim gfxScan_Tab As Graphics = Graphics.FromImage(Scan_Tab_bm)

        Dim ii As Integer
        Dim jj As Integer

        ' Any runtime error from here until On Error GoTo 0 jumps to label 500. One example is
        ' Daten_Simulation_Array having fewer rows than the grid. That path disposes the drawing
        ' objects and reports an error with symbol 5.
        On Error GoTo 500

        gfxScan_Tab.FillRectangle(Pinsel_1, 0, 0, breite - 2, 20)
        gfxScan_Tab.FillRectangle(Pinsel_2, 0, 20, breite - 2, gesamt_text_hoehe)

        gfxScan_Tab.DrawRectangle(Stift_Außen, 0, 0, breite - 2, gesamt_text_hoehe)
        gfxScan_Tab.DrawRectangle(Stift_Line_Color, 0, 0, breite - 2, 20)

        ' Erste Linie zeichnen ===fstart=====
        gfxScan_Tab.DrawLine(Pens.Black, spalten_pos(0), 0, spalten_pos(0), gesamt_text_hoehe) 'Linie 1
        gfxScan_Tab.DrawString("fstart [MHz]", fnt, Brushes.Black, 1, 2)

        ' zweite Linie ===fstop =======
        gfxScan_Tab.DrawLine(Pens.Black, spalten_pos(1), 0, spalten_pos(1), gesamt_text_hoehe) 'Linie 2
        gfxScan_Tab.DrawString("fstop [MHz]", fnt, Brushes.Black, 81, 2)

        ' dritte Linie ===BandWidth=======
        gfxScan_Tab.DrawLine(Pens.Black, spalten_pos(2), 0, spalten_pos(2), gesamt_text_hoehe) 'Linie 3
        gfxScan_Tab.DrawString("bandwidth [kHz]", fnt, Brushes.Black, 161, 2)
        gfxScan_Tab.DrawString("fstep [kHz]", fnt, Brushes.Black, 261, 2)

        ' Grid row ii is read from the same row index of Daten_Simulation_Array. Array columns
        ' beyond 3 match no Case and are not drawn. The x offsets 1, 81, 161 and 261 sit one pixel
        ' right of the separators at 0, 80, 160 and 260.
        For ii = 0 To rows_Anzahl - 1
            For jj = 0 To UBound(Daten_Simulation_Array, 2)

                Select Case jj

                    Case 0
                        gfxScan_Tab.DrawString(Daten_Simulation_Array(ii, jj), fnt, Brushes.Black, 1, top_pos + 2)

                    Case 1
                        gfxScan_Tab.DrawString(Daten_Simulation_Array(ii, jj), fnt, Brushes.Black, 81, top_pos + 2)

                    Case 2
                        gfxScan_Tab.DrawString(Daten_Simulation_Array(ii, jj), fnt, Brushes.Black, 161, top_pos + 2)

                    Case 3
                        gfxScan_Tab.DrawString(Daten_Simulation_Array(ii, jj), fnt, Brushes.Black, 261, top_pos + 2)

                End Select
            Next jj

            ' Trace: top_pos starts at 20, so the first row's text is at y = 22 and its rule at
            ' 42. After row n the rule lies at 20 + 22n.
            top_pos = top_pos + hoehe
            gfxScan_Tab.DrawLine(Pens.Black, 0, top_pos, breite - 2, top_pos) 'Ergbnisliste Header linie
        Next ii
        ' From here on, errors are no longer caught, so a failing clipboard call propagates to the
        ' caller instead of reaching label 500.
        On Error GoTo 0

        ' A second rule one pixel below the last row rule makes the bottom edge two pixels thick.
        gfxScan_Tab.DrawLine(Pens.Black, 0, top_pos + 1, breite - 2, top_pos + 1) 'Ergbnisliste Header linie nach unten verdoppeln..

        Clipboard.Clear()
        Clipboard.SetImage(Scan_Tab_bm)

        gfxScan_Tab.Dispose()
        fnt.Dispose()
        Stift_Außen.Dispose()
        Stift_Line_Color.Dispose()

        ' Symbol 2 marks success here, and symbol 5 marks failure on the error path. Both paths
        ' then block the UI thread with Thread.Sleep, for 750 ms and 1000 ms respectively.
        Nachricht_short_text_dBuv = "copy to clipboard...ok"
        Nachricht_full_text_dBuv = "copy to clipboard...ok"
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Thread.Sleep(750)
        Exit Sub

500:
        ' The error path also disposes the bitmap, because in that case it was never passed to the
        ' clipboard.
        gfxScan_Tab.Dispose()
        fnt.Dispose()
        Stift_Außen.Dispose()
        Stift_Line_Color.Dispose()
        Scan_Tab_bm.Dispose()
        Nachricht_short_text_dBuv = "copy to clipboard...error"
        Nachricht_full_text_dBuv = "copy to clipboard...error"
        Nachricht_symbol_dBuv = 5
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Thread.Sleep(1000)

    End Sub

    ''' <summary>
    ''' Each time a cell is entered, all three overlay editors are hidden first. The one that
    ''' belongs to the entered column is then shown over that cell. aktuell_col_new and
    ''' aktuell_row_new record the cell the visible overlay belongs to, and 99 means none.
    ''' </summary>
    Private Sub DataGridView1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        ' SendToBack places the grid behind the overlay controls, so a shown ComboBox is drawn on
        ' top of the cell.
        DataGridView1.SendToBack()
        ComboBox_für_Bandbreite.Visible = False
        ComboBox_Filter.Visible = False
        TextBox_für_Schrittweite.Visible = False

        Select Case e.ColumnIndex

            Case 2

                ComboBox_für_Bandbreite.Visible = True
                ComboBox_für_Bandbreite.Left = DataGridView1.Left + 1 + 140
                ' The top position uses a fixed 23-pixel row pitch below the header. For example,
                ' row 2 gives DataGridView1.Top + ColumnHeadersHeight + 47. The horizontal offsets
                ' 141 here and 341 below are fixed values as well.
                ComboBox_für_Bandbreite.Top = DataGridView1.Top + DataGridView1.ColumnHeadersHeight + e.RowIndex * 23 + 1
                aktuell_col_new = e.ColumnIndex
                aktuell_row_new = e.RowIndex

            Case 4

                ComboBox_Filter.Visible = True
                ComboBox_Filter.Left = DataGridView1.Left + 1 + 340
                ComboBox_Filter.Top = DataGridView1.Top + DataGridView1.ColumnHeadersHeight + e.RowIndex * 23 + 1
                aktuell_col_new = e.ColumnIndex
                aktuell_row_new = e.RowIndex

            ' Column 3 leaves every editor hidden and keeps the previous aktuell_col_new and
            ' aktuell_row_new values, unlike Case Else, which resets them to 99.
            Case 3

            Case Else

                ComboBox_für_Bandbreite.Visible = False
                TextBox_für_Schrittweite.Visible = False
                ComboBox_Filter.Visible = False
                aktuell_col_new = 99
                aktuell_row_new = 99

        End Select

    End Sub


    ''' <summary>
    ''' Sets the selected limit line's colour. The colour is stored as a Win32 colour integer both
    ''' on the node and in the limit colour array slot given by the node's Strich_Farbe_dicke_index,
    ''' and the plot is then redrawn.
    ''' </summary>
    Private Sub Panel_Linien_Farbe_dBuV_Grenzwerte_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel_Linien_Farbe_dBuV_Grenzwerte.MouseClick
        ColorDialog1.FullOpen = True

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Panel_Linien_Farbe_dBuV_Grenzwerte.BackColor = ColorDialog1.Color
            aktueller_Node.Farbe_data_Node_y1 = ColorTranslator.ToWin32(ColorDialog1.Color)
            Linien_Farben_dBuV_Limit_Parameter_Color(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Farbe_data_Node_y1
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub CbBox_Linien_Staerke_dBuV_Grenzwerte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke_dBuV_Grenzwerte.SelectedIndexChanged
        ' The node always receives the new SelectedIndex, which is -1 when nothing is selected.
        ' The shared width array and the redraw follow only while the limit properties panel is
        ' visible, so a change made while it is hidden touches the node alone.
        aktueller_Node.Strich_Dicke_data_Node_y1 = CbBox_Linien_Staerke_dBuV_Grenzwerte.SelectedIndex

        If Knoten_Eigenschaften_Panel_Grenzwerte.Visible Then
            Linien_Farben_dBuV_Limit_Parameter_StrichDicke(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Strich_Dicke_data_Node_y1
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If

    End Sub

    Private Sub CbBox_Linien_Art_dBuV_Grenzwerte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art_dBuV_Grenzwerte.SelectedIndexChanged
        ' Same pattern as the width handler, for the dash-style index. The shared array is written
        ' and the plot redrawn only while the limit properties panel is visible.
        aktueller_Node.Strich_Art_data_Node_y1 = CbBox_Linien_Art_dBuV_Grenzwerte.SelectedIndex

        If Knoten_Eigenschaften_Panel_Grenzwerte.Visible Then
            Linien_Farben_dBuV_Limit_Parameter_StrichArt(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Strich_Art_data_Node_y1
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    ''' <summary>
    ''' Loads one or more tab-separated limit files and turns each file that passes the format
    ''' checks into a child node of TreeView_dBuV.Nodes(2), holding the x and y1 point arrays. The
    ''' newest node is selected and highlighted.
    ''' </summary>
    Private Sub öffner_Grenzwert_Daten_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles öffner_Grenzwert_Daten_ToolStripMenuItem.Click

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "Limit Line files|*.lim|lim files (*.lim)|*.lim"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If OpenFileDialog1.FileName <> "" Then

                For i As Integer = 0 To OpenFileDialog1.FileNames.Length - 1

                    ' oeffne_zeit_signal supplies the file's contents as an array. Each element is
                    ' handled below as one text line and split on tab characters.
                    Dim rohdaten_array = oeffne_zeit_signal(OpenFileDialog1.FileNames(i))

                    Label1_dBuV.Visible = False
                    ProgressBar1_dBuV.Visible = False

                    Dim mitte_neu As New My_dBuV_Node

                    mitte_neu.Datei_roh_Daten = rohdaten_array

                    ' The node text is the file name as returned by Prüfe_Knoten_Name, which is
                    ' passed the existing limit folder node.
                    mitte_neu.Text = Prüfe_Knoten_Name(TreeView_dBuV.Nodes(2), IO.Path.GetFileName(OpenFileDialog1.FileNames(i)))

                    ' The style slot is the number of limit nodes already present. It wraps to 0
                    ' once index + 1 reaches the upper bound of
                    ' Linien_Farben_dBuV_time_Parameter_Color. For example, with upper bound 10
                    ' and 9 existing nodes, 9 + 1 >= 10 selects slot 0.
                    Dim neue_knoten_index As Integer = TreeView_dBuV.Nodes(2).Nodes.Count

                    If neue_knoten_index + 1 >= UBound(Linien_Farben_dBuV_time_Parameter_Color) Then

                        neue_knoten_index = 0

                    End If

                    mitte_neu.Name = "Grenzwert"
                    mitte_neu.Tag = 2 'kennung für grenzwert
                    mitte_neu.Strich_Art_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichArt(neue_knoten_index)
                    mitte_neu.Strich_Dicke_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichDicke(neue_knoten_index)
                    mitte_neu.Farbe_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_Color(neue_knoten_index)

                    Dim ok_nok = "nok"
                    Dim x_roh_data_array(0) As Decimal
                    Dim y1_roh_data_array(0) As Decimal
                    ' Each point array starts with one slot, and the last slot is always the next
                    ' write position.
                    Dim start_zeile As Integer = 3

                    ' The first pass ignores the first three lines and any line containing '#'.
                    ' The first remaining line must have at least two tab fields, which makes it
                    ' start_zeile. Otherwise an error is reported and the whole Sub exits, so
                    ' files selected after this one are not loaded, while those already added
                    ' stay. If no such line exists, ok_nok stays "nok" and the file is skipped
                    ' without a message.
                    For j As Integer = 0 To UBound(rohdaten_array)
                        Dim sub_array = rohdaten_array(j).split(ControlChars.Tab)

                        If j >= 3 Then

                            If InStr(rohdaten_array(j), "#") = 0 Then

                                If UBound(sub_array) >= 1 Then
                                    ok_nok = "ok"
                                    start_zeile = j
                                    Exit For

                                Else
                                    Nachricht_short_text_dBuv = "error in line : " & j + 1 & " , please check format, ....in file " & nur_FileName(OpenFileDialog1.FileNames(i))
                                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                                    Nachricht_symbol_dBuv = 5
                                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                                    Exit Sub

                                End If
                            End If
                        End If

                    Next

                    If ok_nok = "ok" Then

                        ' The second pass skips any line containing '#'. A line with two or more
                        ' fields is kept only when both of its first two fields are numeric;
                        ' otherwise it is silently ignored. A single-field line is accepted only
                        ' if it is exactly "-", else loading stops with an error. An empty line
                        ' splits into one empty field and therefore also stops loading.
                        For j As Integer = start_zeile To UBound(rohdaten_array)

                            If InStr(rohdaten_array(j), "#") = 0 Then
                                Dim sub_array = rohdaten_array(j).split(ControlChars.Tab)

                                If UBound(sub_array) >= 1 Then

                                    If IsNumeric(sub_array(0)) And IsNumeric(sub_array(1)) Then

                                        ' Writing into the last slot and then growing both arrays
                                        ' by one keeps each array exactly one element longer than
                                        ' the number of points read.
                                        x_roh_data_array(UBound(x_roh_data_array)) = sub_array(0)
                                        y1_roh_data_array(UBound(y1_roh_data_array)) = sub_array(1)
                                        ReDim Preserve x_roh_data_array(UBound(x_roh_data_array) + 1)
                                        ReDim Preserve y1_roh_data_array(UBound(y1_roh_data_array) + 1)

                                    End If

                                Else

                                    If sub_array(0) <> "-" Then
                                        Nachricht_short_text_dBuv = "error in line : " & j + 1 & " , please check tab, space, seperator ....in file " & nur_FileName(OpenFileDialog1.FileNames(i))
                                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                                        Nachricht_symbol_dBuv = 5
                                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                                        Exit Sub

                                    End If

                                End If

                            End If
                        Next

                        ' Drops the spare trailing slot. For example, 3 points leave upper bound
                        ' 3, which is trimmed to indices 0..2. With no points, the single
                        ' zero-valued slot remains.
                        If UBound(x_roh_data_array) >= 1 Then
                            ReDim Preserve x_roh_data_array(UBound(x_roh_data_array) - 1)
                            ReDim Preserve y1_roh_data_array(UBound(y1_roh_data_array) - 1)
                        End If

                        mitte_neu.x_data_Node = x_roh_data_array
                        mitte_neu.y1_data_Node = y1_roh_data_array

                        ' All existing limit nodes are unhighlighted so that only the new node
                        ' carries the highlight colour. The delete handler uses that colour as its
                        ' selection marker.
                        For Each Noden As My_dBuV_Node In TreeView_dBuV.Nodes(2).Nodes
                            Noden.BackColor = System.Drawing.Color.White
                            Noden.ForeColor = System.Drawing.Color.Black
                        Next

                        TreeView_dBuV.Nodes(2).Nodes.Add(mitte_neu)
                        TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes(2).LastNode

                        TreeView_dBuV.Nodes(2).LastNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                        TreeView_dBuV.Nodes(2).LastNode.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV

                    End If

                Next

            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes every limit node whose BackColor is the highlight colour. It then selects and
    ''' highlights the limit folder node itself and redraws the plot.
    ''' </summary>
    Private Sub Lösche_Grenzwert_Linie_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Lösche_Grenzwert_Linie_ToolStripMenuItem.Click

' The scan restarts after each Remove, because removing from the Nodes collection during For Each
' breaks the enumeration. The loop ends once a full pass finds no highlighted node.
nochmal:
        For Each tn As TreeNode In TreeView_dBuV.Nodes(2).Nodes
            If tn.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                tn.Remove()
                GoTo nochmal
            End If
        Next

        Thread.Sleep(20)

        TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes(2)
        TreeView_dBuV.Nodes(2).BackColor = Knoten_Selektiert_Back_Farbe_dBuV
        TreeView_dBuV.Nodes(2).ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV

        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        TreeView_dBuV.Focus()


    End Sub

    'Ergebnisse....:
    Private Sub Panel_Linien_Farbe_dBuV_Ergebnisse_Peak_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.MouseClick

        ' Result nodes use four consecutive slots in the Ergebnisse style arrays, starting at
        ' Strich_Farbe_dicke_index: Peak +0 (y1), AVG +1 (y2), QuasiPeak +2 (y3) and rms +3 (y4).
        ' For example, index 8 uses slots 8 to 11. The colour handlers write the shared array
        ' without checking panel visibility, unlike the width and dash handlers.
        ColorDialog1.FullOpen = True

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.BackColor = ColorDialog1.Color
            aktueller_Node.Farbe_data_Node_y1 = ColorTranslator.ToWin32(ColorDialog1.Color)
            Linien_Farben_dBuV_Ergebnisse_Parameter_Color(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Farbe_data_Node_y1
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If

    End Sub

    Private Sub Panel_Linien_Farbe_dBuV_Ergebnisse_AVG_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.MouseClick

        ColorDialog1.FullOpen = True

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.BackColor = ColorDialog1.Color
            ' AVG colour goes into the node's y2 field and into slot index + 1.
            aktueller_Node.Farbe_data_Node_y2 = ColorTranslator.ToWin32(ColorDialog1.Color)
            Linien_Farben_dBuV_Ergebnisse_Parameter_Color(aktueller_Node.Strich_Farbe_dicke_index + 1) = aktueller_Node.Farbe_data_Node_y2
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If

    End Sub

    Private Sub Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.MouseClick

        ColorDialog1.FullOpen = True

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.BackColor = ColorDialog1.Color
            ' QuasiPeak colour goes into the node's y3 field and into slot index + 2.
            aktueller_Node.Farbe_data_Node_y3 = ColorTranslator.ToWin32(ColorDialog1.Color)
            Linien_Farben_dBuV_Ergebnisse_Parameter_Color(aktueller_Node.Strich_Farbe_dicke_index + 2) = aktueller_Node.Farbe_data_Node_y3
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If

    End Sub

    Private Sub CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.SelectedIndexChanged
        ' The Peak width is stored on the node. The shared array at slot index + 0 and the redraw
        ' follow only while the results properties panel is visible.
        aktueller_Node.Strich_Dicke_data_Node_y1 = CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Strich_Dicke_data_Node_y1
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If

    End Sub

    Private Sub CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.SelectedIndexChanged
        ' The AVG width uses the node's y2 field and slot index + 1, behind the same visibility
        ' check.
        aktueller_Node.Strich_Dicke_data_Node_y2 = CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(aktueller_Node.Strich_Farbe_dicke_index + 1) = aktueller_Node.Strich_Dicke_data_Node_y2
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.SelectedIndexChanged
        ' The QuasiPeak width uses the node's y3 field and slot index + 2.
        aktueller_Node.Strich_Dicke_data_Node_y3 = CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(aktueller_Node.Strich_Farbe_dicke_index + 2) = aktueller_Node.Strich_Dicke_data_Node_y3
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub CbBox_Linien_Art_dBuV_Ergebnisse_Peak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art_dBuV_Ergebnisse_Peak.SelectedIndexChanged
        ' Dash styles follow the width handlers' pattern. Peak uses y1 and slot index + 0, written
        ' to the shared array only while the results panel is visible.
        aktueller_Node.Strich_Art_data_Node_y1 = CbBox_Linien_Art_dBuV_Ergebnisse_Peak.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.Strich_Art_data_Node_y1
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub CbBox_Linien_Art_dBuV_Ergebnisse_AVG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art_dBuV_Ergebnisse_AVG.SelectedIndexChanged
        ' The AVG dash style uses y2 and slot index + 1.
        aktueller_Node.Strich_Art_data_Node_y2 = CbBox_Linien_Art_dBuV_Ergebnisse_AVG.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(aktueller_Node.Strich_Farbe_dicke_index + 1) = aktueller_Node.Strich_Art_data_Node_y2
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.SelectedIndexChanged
        ' The QuasiPeak dash style uses y3 and slot index + 2.
        aktueller_Node.Strich_Art_data_Node_y3 = CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(aktueller_Node.Strich_Farbe_dicke_index + 2) = aktueller_Node.Strich_Art_data_Node_y3
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub Panel_Linien_Farbe_dBuV_Ergebnisse_rms_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel_Linien_Farbe_dBuV_Ergebnisse_rms.MouseClick

        ColorDialog1.FullOpen = True

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Panel_Linien_Farbe_dBuV_Ergebnisse_rms.BackColor = ColorDialog1.Color
            ' rms colour goes into the node's y4 field and into slot index + 3, the last of the
            ' node's four slots.
            aktueller_Node.Farbe_data_Node_y4 = ColorTranslator.ToWin32(ColorDialog1.Color)
            Linien_Farben_dBuV_Ergebnisse_Parameter_Color(aktueller_Node.Strich_Farbe_dicke_index + 3) = aktueller_Node.Farbe_data_Node_y4
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub CbBox_Linien_Staerke_dBuV_Ergebnisse_rms_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.SelectedIndexChanged
        ' The rms width uses y4 and slot index + 3, written to the shared array only while the
        ' results panel is visible.
        aktueller_Node.Strich_Dicke_data_Node_y4 = CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(aktueller_Node.Strich_Farbe_dicke_index + 3) = aktueller_Node.Strich_Dicke_data_Node_y4
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

    Private Sub CbBox_Linien_Art_dBuV_Ergebnisse_rms_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art_dBuV_Ergebnisse_rms.SelectedIndexChanged
        ' The rms dash style uses y4 and slot index + 3, behind the same visibility check.
        aktueller_Node.Strich_Art_data_Node_y4 = CbBox_Linien_Art_dBuV_Ergebnisse_rms.SelectedIndex

        If Knoten_Eigenschaften_Panel_Ergebnisse.Visible Then
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(aktueller_Node.Strich_Farbe_dicke_index + 3) = aktueller_Node.Strich_Art_data_Node_y4
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
        End If
    End Sub

End Class
