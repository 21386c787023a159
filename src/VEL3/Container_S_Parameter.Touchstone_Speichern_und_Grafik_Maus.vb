' Exports the highlighted measurement node of the S-parameter tree as a Touchstone text file, and
' handles the mouse on the magnitude and phase graphs. The export reads the children of one
' top-level node and fills a string table indexed by frequency and parameter. It then writes
' comment lines, the option line, a name block and one data row per frequency, while a label and a
' progress bar report progress. The mouse handlers share the crosshair points, the draw flags and
' a marker point array whose last slot is kept as an empty point awaiting the next double-click.
' The marker menu item's text doubles as the cursor-mode flag: any text other than "cursor on"
' lets double-clicks place markers and lets Paint draw the crosshair.
Imports System.IO
Imports System.Threading

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the path to write, or an empty string to ask through the save dialog. Each child node
    ''' is read through its x_data_Node, y_data_Node_RE and y_data_Node_IM arrays, which are indexed
    ''' together per point. Returns without writing when the dialog is cancelled or a node titled
    ''' "no data" is met first.
    ''' </summary>
    Public Sub Speicher_in_Touchstone(Speicherort As String)

        Dim zahl As Integer
        Dim knoten_counter As Integer
        Dim touchstone_portzahl As Integer
        Dim werte_array_up As Integer

        Dim s_Parameter_optionen As String
        Dim Format_option As String

        ' Empties the message list before this export adds its end message.
        Nachrichten_ListView_S_Par.Items.Clear()

        Dim Knoten_mit_gleichen_Daten_unter_Knoten As My_S_Parameter_Node = Nothing

        ' Walks the top-level nodes and stops at the first one with the selection back colour;
        ' when none has it, the loop ends on the last node, and that node is exported.
        For Each tn_kopie In Me.TreeView_S_parameter.Nodes
            Knoten_mit_gleichen_Daten_unter_Knoten = CType(tn_kopie, My_S_Parameter_Node)

            ' A "no data" node met before reaching the highlighted one ends the export silently.
            If Knoten_mit_gleichen_Daten_unter_Knoten.Text = "no data" Then Exit Sub

            If Knoten_mit_gleichen_Daten_unter_Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then Exit For

        Next

        ' Later steps read TreeView_S_parameter.SelectedNode, so it is pointed at the same node
        ' here.
        Me.TreeView_S_parameter.SelectedNode = Knoten_mit_gleichen_Daten_unter_Knoten

        'Abfangen, selektierter Knoten muss immer bei Messgrößen sein,,,, nicht files
        'Messgröße

        'berechnen wiviel ports
        'Touchstone_sNP  ist file Typ

        'hole momentan wiviel knoten = anzahl der Ports für Touchstone
        knoten_counter = Knoten_mit_gleichen_Daten_unter_Knoten.Index

        ' A full N-port set has N squared children, so the square root gives the port count: 4
        ' children give 2, 9 give 3, 16 give 4. CInt rounds, so an incomplete set still yields a
        ' whole number.
        touchstone_portzahl = CInt(Math.Sqrt(Knoten_mit_gleichen_Daten_unter_Knoten.GetNodeCount(False)))

        '- 1 wegen index und anzahl die error verursachen
        zahl = Knoten_mit_gleichen_Daten_unter_Knoten.GetNodeCount(False) - 1

        ' The point count is taken from the first child only and sizes the whole table, so every
        ' child is expected to hold the same number of frequencies.
        werte_array_up = UBound(CType(Knoten_mit_gleichen_Daten_unter_Knoten.Nodes(0), My_S_Parameter_Node).x_data_Node, 1)

        ' Both stay "unknown" when neither S_param_Daten_Typ nor Tag matches a case below, and
        ' that text then appears in the option line and the file extension.
        s_Parameter_optionen = "unknown"
        Format_option = "unknown"

        If Knoten_mit_gleichen_Daten_unter_Knoten.S_param_Daten_Typ = "S" Then
            s_Parameter_optionen = "S"
            Format_option = " DB R 50"
            ' Only the real/imaginary format remains, matching the RE and IM pairs written below;
            ' the DB assignment just before it is replaced.
            Format_option = " RI R 50"

        End If

        If Knoten_mit_gleichen_Daten_unter_Knoten.S_param_Daten_Typ = "Z" Then
            s_Parameter_optionen = "Z"
        End If

        If Knoten_mit_gleichen_Daten_unter_Knoten.S_param_Daten_Typ = "Y" Then
            s_Parameter_optionen = "Y"
        End If

        ' Tag is checked after S_param_Daten_Typ, so a Tag of S, Z or Y decides the result; Z and
        ' Y get reference resistance 1 instead of 50.
        If Knoten_mit_gleichen_Daten_unter_Knoten.Tag = "S" Then
            s_Parameter_optionen = "S"
            Format_option = " DB R 50"
            Format_option = " RI R 50"

        End If

        If Knoten_mit_gleichen_Daten_unter_Knoten.Tag = "Z" Then
            s_Parameter_optionen = "Z"
            Format_option = " RI R 1"

        End If

        If Knoten_mit_gleichen_Daten_unter_Knoten.Tag = "Y" Then
            s_Parameter_optionen = "Y"
            Format_option = " RI R 1"

        End If

        ' RC and RL are tested last, so they replace the type letter but keep whatever format an
        ' earlier case chose.
        If Knoten_mit_gleichen_Daten_unter_Knoten.S_param_Daten_Typ = "RC" Then
            s_Parameter_optionen = "RC"
        End If

        If Knoten_mit_gleichen_Daten_unter_Knoten.S_param_Daten_Typ = "RL" Then
            s_Parameter_optionen = "RL"
        End If

        If Speicherort = "" Then
            Me.SaveFileDialog1.FileName = TreeView_S_parameter.SelectedNode.Text

            ' The extension joins the type letter and the port count, e.g. S with 2 ports gives
            ' *.S2P and Z with 4 ports gives *.Z4P.
            Me.SaveFileDialog1.Filter = "Data (*." & s_Parameter_optionen & touchstone_portzahl.ToString & "P)|*." & s_Parameter_optionen & touchstone_portzahl.ToString & "P"

            ' Cancel or an empty name ends the export before any file is touched.
            If Me.SaveFileDialog1.ShowDialog() = DialogResult.Cancel OrElse Me.SaveFileDialog1.FileName = "" Then Exit Sub

            Speicherort = Me.SaveFileDialog1.FileName
        End If

        ' First index is the frequency point, second the parameter column, third the slot: slot 0
        ' holds the frequency text and slot 1 the real and imaginary parts joined by a tab.
        Dim touchstone_format_array(werte_array_up, zahl, 1) As String
        Dim namensliste_array(zahl) As String


        knoten_counter = 0

        'Namensdaten sichern
        For Each namen As Object In TreeView_S_parameter.SelectedNode.Nodes
            ' Commas are stripped from the child names before they go into the ! name lines.
            namensliste_array(knoten_counter) = Replace(namen.Text, ",", "")
            knoten_counter += 1
        Next

        knoten_counter = 0

        ' Sleep followed by Refresh forces the panel and label to repaint at once, since this
        ' method runs on the UI thread and no paint messages are handled until the DoEvents in the
        ' write loop.
        System.Threading.Thread.Sleep(100)
        Panel4.Refresh()

        lbl_Fortschritt_S_Parameter.Top = 50
        lbl_Fortschritt_S_Parameter.Left = 10
        lbl_Fortschritt_S_Parameter.Height = 20
        lbl_Fortschritt_S_Parameter.Width = 500

        ProgressBar_S_Parameter.Top = lbl_Fortschritt_S_Parameter.Top + 25
        ProgressBar_S_Parameter.Left = 20
        ProgressBar_S_Parameter.Height = 10
        ProgressBar_S_Parameter.Width = 75

        lbl_Fortschritt_S_Parameter.Visible = True
        ProgressBar_S_Parameter.Visible = True

        System.Threading.Thread.Sleep(100)
        lbl_Fortschritt_S_Parameter.Refresh()


        If touchstone_portzahl = 2 Then
            ' Maps child position to table column. It swaps the second and third children, so
            ' children stored as S11, S12, S21, S22 come out in the S11 S21 S12 S22 column order
            ' used by 2-port Touchstone rows.
            Dim zähler_Datei_Touchstone_Format_Anordnung(3) As Integer


            zähler_Datei_Touchstone_Format_Anordnung(0) = 0 'S11
            zähler_Datei_Touchstone_Format_Anordnung(1) = 2 'S21
            zähler_Datei_Touchstone_Format_Anordnung(2) = 1 'S12
            zähler_Datei_Touchstone_Format_Anordnung(3) = 3 'S22

            'bei S2P dann hier anders, erst alle S11 , dann S21 dann ..., bis zum letze node

            For Each speicher_Node As My_S_Parameter_Node In Knoten_mit_gleichen_Daten_unter_Knoten.Nodes

                'zwischen zeiger Fix meldungen
                lbl_Fortschritt_S_Parameter.Text = "start, speicher Daten für : " & speicher_Node.Text
                lbl_Fortschritt_S_Parameter.Refresh()

                ' Real and imaginary parts, as the RI option line says.
                For i2 = 0 To UBound(speicher_Node.x_data_Node)
                    ' The column is looked up through the map rather than taken from the child
                    ' position; e.g. the third child (knoten_counter 2) lands in column 1.
                    touchstone_format_array(i2, zähler_Datei_Touchstone_Format_Anordnung(knoten_counter), 0) = speicher_Node.x_data_Node(i2).ToString
                    touchstone_format_array(i2, zähler_Datei_Touchstone_Format_Anordnung(knoten_counter), 1) = speicher_Node.y_data_Node_RE(i2).ToString & vbTab & speicher_Node.y_data_Node_IM(i2).ToString
                Next
                knoten_counter += 1
            Next

        Else
            ' Three or more ports keep tree order: child k fills column k, so the file columns
            ' follow the order of the children.
            For Each speicher_Node As My_S_Parameter_Node In Knoten_mit_gleichen_Daten_unter_Knoten.Nodes
                'zwischen zeiger Fix meldungen
                lbl_Fortschritt_S_Parameter.Text = "start, speicher Daten für : " & speicher_Node.Text
                lbl_Fortschritt_S_Parameter.Refresh()

                For i2 = 0 To UBound(speicher_Node.x_data_Node)
                    touchstone_format_array(i2, knoten_counter, 0) = speicher_Node.x_data_Node(i2).ToString
                    touchstone_format_array(i2, knoten_counter, 1) = speicher_Node.y_data_Node_RE(i2).ToString & vbTab & speicher_Node.y_data_Node_IM(i2).ToString
                Next
                knoten_counter += 1
            Next

        End If

        lbl_Fortschritt_S_Parameter.Text = "speicher Daten ende...."
        lbl_Fortschritt_S_Parameter.Refresh()
        System.Threading.Thread.Sleep(20)

        ' FileMode.Create replaces an existing file; FileShare.Read lets other programs read it
        ' while it is being written.
        Dim ausgabe_stream1 As New FileStream(Speicherort, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim ausgabe_Textdatei As New StreamWriter(ausgabe_stream1)

        Dim zeileMitStringInfo1 As String

        ' Lines starting with ! are comments to Touchstone readers; besides a timestamp they carry
        ' the node's Text and its Name.
        zeileMitStringInfo1 = "! TOUCHSTONE format generated by VEL3D" & vbCrLf
        ausgabe_Textdatei.Write(zeileMitStringInfo1)

        zeileMitStringInfo1 = "! Date and time: " & Date.Now & vbCrLf
        ausgabe_Textdatei.Write(zeileMitStringInfo1)

        zeileMitStringInfo1 = "! Data name: " & Knoten_mit_gleichen_Daten_unter_Knoten.Text & vbCrLf
        ausgabe_Textdatei.Write(zeileMitStringInfo1)

        zeileMitStringInfo1 = "! Data prop: " & Knoten_mit_gleichen_Daten_unter_Knoten.Name & vbCrLf
        ausgabe_Textdatei.Write(zeileMitStringInfo1)

        ' The option line gives the frequency unit, the type letter and the format, e.g. "# MHZ S
        ' RI R 50" for S data or "# MHZ Z RI R 1" when Tag is Z. The x values are written
        ' unscaled, so they are taken to be in MHz.
        zeileMitStringInfo1 = "# " & "MHZ " & s_Parameter_optionen & Format_option & vbCrLf

        'S11 S21 S12 S22
        'if S2P


        ausgabe_Textdatei.Write(zeileMitStringInfo1)

        Dim zeilenumbruch_ausschalter As Integer
        Dim zeilenumbruch_teiler As Integer

        ' Sets how many entries go on one line. With 2 ports the divisor is 99, so only the
        ' four-entry limit breaks and all four pairs share one row; larger sets also break at the
        ' end of each matrix row.
        If touchstone_portzahl = 2 Then
            zeilenumbruch_teiler = 99
            zeileMitStringInfo1 = "!" & vbTab & "S11 S21 S12 S22"
        Else
            zeilenumbruch_teiler = touchstone_portzahl
        End If

        zeilenumbruch_ausschalter = 0
        ' The name block uses the same breaking rule as the data rows below, so the names follow
        ' the same grouping as the values.
        zeileMitStringInfo1 = "!" & vbTab

        For y_wert = 0 To UBound(namensliste_array)
            zeilenumbruch_ausschalter += 1
            ' With 5 ports the counter breaks after the 4th name and the Mod test after the 5th,
            ' so each matrix row splits 4 + 1; with 4 ports both tests hit together every four
            ' names.
            If (y_wert + 1) Mod zeilenumbruch_teiler = 0 Or zeilenumbruch_ausschalter = 4 Then
                zeileMitStringInfo1 = zeileMitStringInfo1 & namensliste_array(y_wert) & vbCrLf & "!" & vbTab
                zeilenumbruch_ausschalter = 0
            Else
                zeileMitStringInfo1 = zeileMitStringInfo1 & namensliste_array(y_wert) & vbTab
            End If

        Next
        zeileMitStringInfo1 = zeileMitStringInfo1 & vbCrLf
        ausgabe_Textdatei.Write(zeileMitStringInfo1)

        Me.lbl_Fortschritt_S_Parameter.Text = "erstelle DatenFile für : " & Me.SaveFileDialog1.FileName & " start..."
        lbl_Fortschritt_S_Parameter.Refresh()

        ProgressBar_S_Parameter.Minimum = 0
        ' The maximum is the last frequency index, the same bound as the loop, so Value never
        ' exceeds it.
        ProgressBar_S_Parameter.Maximum = UBound(touchstone_format_array)

        System.Threading.Thread.Sleep(500)
        For y_wert = 0 To UBound(touchstone_format_array)

            ' DoEvents lets the form process pending messages during the long write loop.
            My.Application.DoEvents()
            Me.ProgressBar_S_Parameter.Value = y_wert
            ProgressBar_S_Parameter.Refresh()

            lbl_Fortschritt_S_Parameter.Text = "speicher Datenpunkt : " & y_wert
            lbl_Fortschritt_S_Parameter.Refresh()

            zeilenumbruch_ausschalter = 0

            'frequenz zuerst raus
            zeileMitStringInfo1 = touchstone_format_array(y_wert, 0, 0) & vbTab & vbTab

            For x_wert = 0 To UBound(namensliste_array)
                zeilenumbruch_ausschalter += 1

                If (x_wert + 1) Mod zeilenumbruch_teiler = 0 Or zeilenumbruch_ausschalter = 4 Then
                    ' Continuation lines begin with two tabs so their values are indented like the
                    ' first value after the frequency.
                    zeileMitStringInfo1 = zeileMitStringInfo1 & touchstone_format_array(y_wert, x_wert, 1) & vbCrLf & vbTab & vbTab
                    zeilenumbruch_ausschalter = 0
                Else
                    zeileMitStringInfo1 = zeileMitStringInfo1 & touchstone_format_array(y_wert, x_wert, 1) & vbTab
                End If

            Next
            ' Trim removes tabs at both ends, including the two left after the final break. Every
            ' row ends on a break (the 4th pair for 2 ports, N*N Mod N = 0 otherwise), so each row
            ' ends with just its line break.
            ausgabe_Textdatei.Write(zeileMitStringInfo1.Trim(vbTab))
        Next
        lbl_Fortschritt_S_Parameter.Text = "erstelle DatenFile ende..."
        lbl_Fortschritt_S_Parameter.Refresh()

        ' Closing the writer first flushes its buffered text into the stream before the stream
        ' itself is closed.
        ausgabe_Textdatei.Close()
        ausgabe_stream1.Close()

        ausgabe_Textdatei.Dispose()
        ausgabe_stream1.Dispose()

        Nachricht_short_text_dBuv = "export end....."
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 2
        ' Reports the finished export through the shared message list with symbol 2.
        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        System.Threading.Thread.Sleep(500)

        lbl_Fortschritt_S_Parameter.Visible = False
        ProgressBar_S_Parameter.Visible = False
        ' Clearing the selection releases the node that was selected at the start of the export.
        TreeView_S_parameter.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Toggles cursor mode, using the menu text as state. Leaving the mode only re-enables the
    ''' tree. Entering it clears all markers and sizes the cursor value array to the graph nodes
    ''' that are currently selected.
    ''' </summary>
    Private Sub marker_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles marker_ToolStripMenuItem.Click

        If Me.marker_ToolStripMenuItem.Text = "cursor off" Then
            Me.TreeView_S_parameter.Enabled = True
            Me.marker_ToolStripMenuItem.Text = "cursor on"
            Exit Sub
        End If


        ' Resets to a single empty slot, the state that the double-click handlers expect to fill.
        ReDim Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0)
        ReDim Me.pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)

        pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0
        pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0

        pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0) = New Point

        Me.PictureBox_S_Parameter_Marker.Visible = False

        Me.PictureBox_Mag_S_Parameter.Refresh()
        Me.PictureBox_Phase_S_Parameter.Refresh()

        'Mache array mit allen Selektierten Nodes,,,

        Dim alle_Selktierten_Nodes(0) As My_S_Parameter_Node
        Dim unter_Knoten As My_S_Parameter_Node

        Dim Knoten_Zahl1 As Integer

        ' aktueller_Node decides where the selected graphs are searched. When it is a root node,
        ' the children of every highlighted top-level node are taken; otherwise
        ' Suche_alle_Selektierten_Knoten_S_Parameter runs from each top-level node.
        If Not IsNothing(aktueller_Node) Then

            If IsNothing(aktueller_Node.Parent) Then
                'Kein Parent, der Start Knoten

                For Knoten_Zahl1 = 0 To Me.TreeView_S_parameter.Nodes.Count - 1

                    If Me.TreeView_S_parameter.Nodes(Knoten_Zahl1).BackColor = Knoten_Selektiert_Back_Farbe Then
                        'Achtung Daten bei s_paramter liegen
                        For Each unter_Knoten In Me.TreeView_S_parameter.Nodes(Knoten_Zahl1).Nodes
                            ' The array keeps one empty trailing slot: the node goes into the last
                            ' slot and the array then grows by one, so after three nodes UBound is
                            ' 3 and slot 3 is empty.
                            alle_Selktierten_Nodes(UBound(alle_Selktierten_Nodes)) = unter_Knoten
                            ReDim Preserve alle_Selktierten_Nodes(UBound(alle_Selktierten_Nodes) + 1)
                        Next
                    End If
                Next
            Else
                'hat ein Parent, das ist kein file knoten
                For Each unter_Knoten In Me.TreeView_S_parameter.Nodes
                    Suche_alle_Selektierten_Knoten_S_Parameter(unter_Knoten, alle_Selktierten_Nodes)
                Next
            End If

        End If

        ' An empty first slot means nothing is selected: only the grid is drawn and the text stays
        ' "cursor on", so the mode is not entered.
        If alle_Selktierten_Nodes(0) Is Nothing Then
            zeichne_das_Raster()
            Exit Sub
        End If


        ' UBound - 1 drops the empty trailing slot, leaving one entry per selected node in the
        ' second dimension.
        ReDim Me.pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(2, UBound(alle_Selktierten_Nodes) - 1, 0)

        Me.marker_ToolStripMenuItem.Text = "cursor off"

    End Sub

    ''' <summary>
    ''' Removes all markers without changing cursor mode, using the same reset as entering cursor
    ''' mode, then repaints both graphs.
    ''' </summary>
    Private Sub delete_all_marker_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles delete_all_marker_ToolStripMenuItem.Click
        ReDim Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0)
        ReDim Me.pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)

        pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0
        pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0

        pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0) = New Point

        Me.PictureBox_S_Parameter_Marker.Visible = False

        Me.PictureBox_Mag_S_Parameter.Refresh()
        Me.PictureBox_Phase_S_Parameter.Refresh()
    End Sub


    Private Sub PictureBox_Mag_S_Parameter_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_Mag_S_Parameter.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Right-click opens the shared context menu at the mouse and records which graph it
            ' belongs to by control name.
            Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip.Show(Me.PictureBox_Mag_S_Parameter, e.X, e.Y)
            welche_pictureBox_wurde_Angeklickt_S_Parameter = "PictureBox_Mag_S_Parameter"
        End If
    End Sub

    Private Sub PictureBox_Mag_S_Parameter_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Mag_S_Parameter.MouseLeave
        ' Clearing the flag and invalidating erases the crosshair once the mouse leaves.
        draw_S_Parameter_Mag = False
        Me.PictureBox_Mag_S_Parameter.Invalidate()
    End Sub

    Private Sub PictureBox_Mag_S_Parameter_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_Mag_S_Parameter.MouseMove
        ' Invalidate only queues a repaint; Paint draws the crosshair at this point on the next
        ' paint cycle.
        pt_Fadenkreuz_S_Parameter_Mag = e.Location 'Cursor.Position
        draw_S_Parameter_Mag = True
        Me.PictureBox_Mag_S_Parameter.Invalidate()
    End Sub

    Private Sub PictureBox_Mag_S_Parameter_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox_Mag_S_Parameter.Paint


        Dim I As Integer

        Dim x As Integer
        Dim y As Integer

        Dim meine_schrift_große As New System.Drawing.Font("Arial", 8)

        Dim text_groesse_breite As Integer
        Dim text_groesse_breite2 As Integer

        Dim x_wert_Raster As Double
        Dim y_wert_Raster As Double

        ' While a zoom drag is active, Paint draws only the rubber-band rectangle for the left
        ' button, then returns before drawing markers or the crosshair.
        If S_Parameter_MAG_Zomm_pdraw = True Then

            If maus_knopf_S_Parameter_MAG = "links" Then
                Using Pen1 As Pen = New Pen(Brushes.Black, 3)
                    Pen1.Width = 2
                    Pen1.DashStyle = Drawing2D.DashStyle.DashDot
                    ' Min and Abs normalise the rectangle, so dragging in any direction from the
                    ' first point gives a positive width and height.
                    e.Graphics.DrawRectangle(Pen1, Math.Min(S_Parameter_MAG_ersterPoint_Zomm.X, Me.pt_Fadenkreuz_S_Parameter_Mag.X), Math.Min(S_Parameter_MAG_ersterPoint_Zomm.Y, Me.pt_Fadenkreuz_S_Parameter_Mag.Y), Math.Abs(Me.pt_Fadenkreuz_S_Parameter_Mag.X - S_Parameter_MAG_ersterPoint_Zomm.X), Math.Abs(Me.pt_Fadenkreuz_S_Parameter_Mag.Y - S_Parameter_MAG_ersterPoint_Zomm.Y))
                End Using
            End If
            Exit Sub
        End If


        ' A Point compared with Nothing is tested against the default (0,0), so markers are drawn
        ' only once slot 0 has been filled by a double-click.
        If Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0) <> Nothing Then

            ' Stops one short of UBound to skip the empty trailing slot. Each marker is a vertical
            ' red line at its X across the plot area, with a label M1, M2 and so on boxed above
            ' the top edge.
            For I = 0 To UBound(Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array) - 1
                x = Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(I).X
                y = Zeichenbereich_offset_oben
                text_groesse_breite = CInt(e.Graphics.MeasureString("M" & I + 1.ToString, meine_schrift_große).Width)
                e.Graphics.DrawLine(Pens.Red, x, y, x + 20, y - 20)
                e.Graphics.DrawLine(Pens.Red, x, Zeichenbereich_offset_oben, x, Me.PictureBox_Mag_S_Parameter.Height - Zeichenbereich_offset_unten)

                e.Graphics.DrawRectangle(Pens.Red, x + 20, y - 20, text_groesse_breite + 10, 20)
                e.Graphics.DrawString("M" & I + 1.ToString, meine_schrift_große, Brushes.Black, x + 25, y - 17)
            Next

        End If

        x_wert_Raster = 0
        y_wert_Raster = 0

        ' The crosshair and readout appear only in cursor mode, and only while the mouse is inside
        ' the plot area bounded by the four offsets.
        If Me.marker_ToolStripMenuItem.Text <> "cursor on" Then
            If Me.draw_S_Parameter_Mag = True And Me.pt_Fadenkreuz_S_Parameter_Mag.X >= Zeichenbereich_offset_links And Me.pt_Fadenkreuz_S_Parameter_Mag.X <= (PictureBox_Mag_S_Parameter.Width - Zeichenbereich_offset_rechts) And Me.pt_Fadenkreuz_S_Parameter_Mag.Y >= Zeichenbereich_offset_oben And Me.pt_Fadenkreuz_S_Parameter_Mag.Y <= (Me.PictureBox_Mag_S_Parameter.Height - Zeichenbereich_offset_unten) Then

                Using Pen1 As Pen = New Pen(Brushes.Gold, 1)
                    e.Graphics.DrawLine(Pen1, Me.pt_Fadenkreuz_S_Parameter_Mag.X, Zeichenbereich_offset_oben, Me.pt_Fadenkreuz_S_Parameter_Mag.X, Me.PictureBox_Mag_S_Parameter.Height - Zeichenbereich_offset_unten)
                    e.Graphics.DrawLine(Pen1, Zeichenbereich_offset_links, Me.pt_Fadenkreuz_S_Parameter_Mag.Y, Me.PictureBox_Mag_S_Parameter.Width - Zeichenbereich_offset_rechts, Me.pt_Fadenkreuz_S_Parameter_Mag.Y)

                End Using

                ' Converts the pixel position to axis values, taking the log x and log magnitude
                ' choices and the axis ranges into account; the results come back in x_wert_Raster
                ' and y_wert_Raster.
                Berechne_Markerdaten_aus_pixel_in_Werte(Me.PictureBox_Mag_S_Parameter, Me.pt_Fadenkreuz_S_Parameter_Mag.X, Me.pt_Fadenkreuz_S_Parameter_Mag.Y, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, RadioButton_X_Achse_Log_S_Parameter.Checked, RadioButton_log_Mag_S_Parameter.Checked, Modul_S_parameter.x_Achse_Start_Wert_S_Parameter, Modul_S_parameter.x_Achse_Ende_Wert_S_Parameter, Modul_S_parameter.y_Achse_Start_Wert_Mag_S_Parameter, Modul_S_parameter.y_Achse_Ende_Wert_Mag_S_Parameter, x_wert_Raster, y_wert_Raster)

                text_groesse_breite = CInt(e.Graphics.MeasureString(x_wert_Raster.ToString("#.###"), meine_schrift_große).Width)
                text_groesse_breite2 = CInt(e.Graphics.MeasureString(y_wert_Raster.ToString("#.###"), meine_schrift_große).Width)

                ' The box is as wide as the wider of the two formatted values.
                If text_groesse_breite > text_groesse_breite2 Then
                    text_groesse_breite2 = text_groesse_breite
                End If

                ' Magnitudes above 1000 or between 0 and 0.01 are printed in scientific notation
                ' in a fixed 55-pixel box; e.g. 0.005 prints as 5.000E-03.
                If (y_wert_Raster > (1000.0) Or (y_wert_Raster < 0.01 And y_wert_Raster > 0)) Then
                    text_groesse_breite2 = 2 * 15 + 25
                End If

                ' The readout box sits 40 pixels up and to the right of the cursor, joined to it
                ' by a red line, with x on the upper text line and the magnitude on the lower.
                e.Graphics.FillRectangle(Brushes.White, Me.pt_Fadenkreuz_S_Parameter_Mag.X + 40, Me.pt_Fadenkreuz_S_Parameter_Mag.Y - 40, text_groesse_breite2 + 10, 30)
                e.Graphics.DrawLine(Pens.Red, Me.pt_Fadenkreuz_S_Parameter_Mag.X, Me.pt_Fadenkreuz_S_Parameter_Mag.Y, Me.pt_Fadenkreuz_S_Parameter_Mag.X + 40, Me.pt_Fadenkreuz_S_Parameter_Mag.Y - 40)
                e.Graphics.DrawRectangle(Pens.Red, Me.pt_Fadenkreuz_S_Parameter_Mag.X + 40, Me.pt_Fadenkreuz_S_Parameter_Mag.Y - 40, text_groesse_breite2 + 10, 30)

                e.Graphics.DrawString(x_wert_Raster.ToString("#.###"), meine_schrift_große, Brushes.Black, Me.pt_Fadenkreuz_S_Parameter_Mag.X + 45, Me.pt_Fadenkreuz_S_Parameter_Mag.Y - 37)

                If (y_wert_Raster > (1000.0) Or (y_wert_Raster < 0.01 And y_wert_Raster > 0)) Then
                    e.Graphics.DrawString(y_wert_Raster.ToString("0.000E+00"), meine_schrift_große, Brushes.Black, Me.pt_Fadenkreuz_S_Parameter_Mag.X + 45, Me.pt_Fadenkreuz_S_Parameter_Mag.Y - 25)
                Else

                    e.Graphics.DrawString(y_wert_Raster.ToString("#.###"), meine_schrift_große, Brushes.Black, Me.pt_Fadenkreuz_S_Parameter_Mag.X + 45, Me.pt_Fadenkreuz_S_Parameter_Mag.Y - 25)
                End If

                text_groesse_breite2 = 2 * 15 + 25

            End If
        End If
        meine_schrift_große.Dispose()
    End Sub

    Private Sub PictureBox_Mag_S_Parameter_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox_Mag_S_Parameter.MouseDoubleClick
        If Me.marker_ToolStripMenuItem.Text = "cursor on" Then Exit Sub
        ' Fills the empty trailing slot with the click point and then appends a new empty slot;
        ' the magnitude Paint uses only X of each marker.
        Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(UBound(Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array)).X = e.X
        Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(UBound(Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array)).Y = e.Y
        ReDim Preserve Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(UBound(Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array) + 1)
        ' Repaints the phase graph, then recomputes the marker values for all graphs.
        Me.PictureBox_Phase_S_Parameter.Refresh()

        berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_S_Parameter()
    End Sub

    Private Sub PictureBox_Phase_S_Parameter_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_Phase_S_Parameter.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip.Show(Me.PictureBox_Phase_S_Parameter, e.X, e.Y)

            welche_pictureBox_wurde_Angeklickt_S_Parameter = "PictureBox_Phase_S_Parameter"

        End If
    End Sub

    Private Sub PictureBox_Phase_S_Parameter_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox_Phase_S_Parameter.MouseDoubleClick
        ' Works like the magnitude double-click, but repaints the magnitude graph instead.
        If Me.marker_ToolStripMenuItem.Text = "cursor on" Then Exit Sub
        Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(UBound(Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array)).X = e.X
        Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(UBound(Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array)).Y = e.Y
        ReDim Preserve Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(UBound(Me.pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array) + 1)
        Me.PictureBox_Mag_S_Parameter.Refresh()

        berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_S_Parameter()


    End Sub

    Private Sub PictureBox_Phase_S_Parameter_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Phase_S_Parameter.MouseLeave
        ' Clearing the flag and invalidating removes the phase crosshair once the mouse leaves.
        draw_S_Parameter_Phase = False
        Me.PictureBox_Phase_S_Parameter.Invalidate()
    End Sub

    Private Sub PictureBox_Phase_S_Parameter_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_Phase_S_Parameter.MouseMove
        ' Stores the position for the phase Paint and queues a repaint.
        pt_Fadenkreuz_S_Parameter_Phase = e.Location 'Cursor.Position
        draw_S_Parameter_Phase = True
        Me.PictureBox_Phase_S_Parameter.Invalidate()
    End Sub
End Class
