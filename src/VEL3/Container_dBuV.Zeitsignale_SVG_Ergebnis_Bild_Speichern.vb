' Draws the selected signals as SVG and saves them, or builds the result graphic and copies it to
' the clipboard, for this partial form class. The time-signal method reads axis limits and output
' size from text boxes and opens an SVGRenderer. It draws the axis frame and then each highlighted
' tree node that also appears in the selection list. It writes the finished document to the given
' path. The menu handler asks for an SVG path and hands it to the result drawing routine. It then
' composes the chart and legend bitmaps in one of two layouts and puts the image on the clipboard.
Imports System.IO
Imports System
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime
Imports System.Runtime.InteropServices


Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws every highlighted child of the tree's first root node into one SVG document and writes
    ''' it to DateiName_mit_Pfad. It also sets the shared axis fields x/y_Achse_*_dBuV_Zeit. When
    ''' any of the four axis texts is not numeric, nothing is drawn or written. When no node is
    ''' highlighted, nothing is written either.
    ''' </summary>
    Public Sub alle_Selektierten_Zeitsignale_darstellen_dBuV_SVG(ByVal p_box As PictureBox, ByVal Zeitsignal_Name As String, ByVal DateiName_mit_Pfad As String)
        '******************************************************************
        'Danach alle zu zeichnenden Signale heraus finden und diese zeichnen
        '******************************************************************

        Draw_Mode_kompression__Time_Label34.Text = "draw mode compress with : " & dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text
        ' The compression label is shown only while the compression checkbox is ticked; its text
        ' is set either way.
        If dBuV_Melde_Fenster.Zeit_Komprimiert_CheckBox1.Checked = True Then
            Draw_Mode_kompression__Time_Label34.Visible = True
        Else
            Draw_Mode_kompression__Time_Label34.Visible = False
        End If
        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        Label1_dBuV.Text = "show data " & Zeitsignal_Name & " ......start...."
        ProgressBar1_dBuV.Style = ProgressBarStyle.Marquee
        Cursor.Current = Cursors.WaitCursor
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Refresh()
        ' Refresh repaints the label and bar at once. All following work runs synchronously on
        ' this thread, so no queued paint messages are handled until the method returns.
        Threading.Thread.Sleep(50)
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Refresh()

        'Chart mit Koordinaten zeichnen
        Me.PictureBox_dBuV_Zeitdaten_Legende.Visible = False
        ' Without any tree node there is nothing to draw: the progress display is reset, a message
        ' with symbol 2 is posted, and the method leaves.
        If Me.TreeView_dBuV.Nodes.Count = 0 Then
            ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
            Me.Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False
            Cursor.Current = Cursors.Default
            Nachricht_short_text_dBuv = "no signal select, create graphic end !!!!!!!"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        ' The four limit texts are rewritten through wandle_text_mit_n_p_f_in_ENG before the
        ' IsNumeric check below, and the rewritten text stays in the boxes.
        TextBox_dBuV_Zeit_min.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_min.Text)
        TextBox_dBuV_Zeit_max.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_max.Text)
        TextBox_dBuV_Zeit_Amplitue_min.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_Amplitue_min.Text)
        TextBox_dBuV_Zeit_Amplitue_max.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_Amplitue_max.Text)

        If IsNumeric(TextBox_dBuV_Zeit_min.Text) = True AndAlso IsNumeric(TextBox_dBuV_Zeit_max.Text) = True AndAlso IsNumeric(TextBox_dBuV_Zeit_Amplitue_min.Text) = True AndAlso IsNumeric(TextBox_dBuV_Zeit_Amplitue_max.Text) = True Then
            ' An empty or reversed time range is replaced by 0..1 in the boxes too. For example,
            ' min 5 and max 2 give 0 and 1 on screen and in the axis fields.
            If CDbl(TextBox_dBuV_Zeit_min.Text) >= CDbl(TextBox_dBuV_Zeit_max.Text) Then
                TextBox_dBuV_Zeit_min.Text = "0"
                TextBox_dBuV_Zeit_max.Text = "1"
            End If
            x_Achse_Start_Wert_dBuV_Zeit = CDbl(TextBox_dBuV_Zeit_min.Text)
            x_Achse_Ende_Wert_dBuV_Zeit = CDbl(TextBox_dBuV_Zeit_max.Text)

            ' The same rule applies to the amplitude, which falls back to -1..1.
            If CDbl(TextBox_dBuV_Zeit_Amplitue_min.Text) >= CDbl(TextBox_dBuV_Zeit_Amplitue_max.Text) Then
                TextBox_dBuV_Zeit_Amplitue_min.Text = "-1"
                TextBox_dBuV_Zeit_Amplitue_max.Text = "1"
            End If
            y_Achse_Start_Wert_Mag_dBuV_Zeit = CDbl(TextBox_dBuV_Zeit_Amplitue_min.Text)
            y_Achse_Ende_Wert_Mag_dBuV_Zeit = CDbl(TextBox_dBuV_Zeit_Amplitue_max.Text)

            ' Size text that is not a number keeps the current size. The SVG canvas below takes its
            ' size from this picture box.
            Dim Clip_Wert As Double
            If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_y_TextBox_Zeit.Text, Clip_Wert) Then PictureBox_dBuV_clipboard_Zeitdaten.Height = CInt(Clip_Wert)
            If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_x_TextBox_Zeit.Text, Clip_Wert) Then PictureBox_dBuV_clipboard_Zeitdaten.Width = CInt(Clip_Wert)

            '*************************************************
            'svgerzeugen svgrenderer
            '*************************************************
            Dim svgDocument As SVGRenderer = New SVGRenderer(Me.PictureBox_dBuV_clipboard_Zeitdaten.Width, Me.PictureBox_dBuV_clipboard_Zeitdaten.Height)
            ' Begin must come before any drawing call that takes svgDocument, and End before the
            ' document is read for saving.
            svgDocument.Begin()

            ' The frame goes into the document before any signal, with axis titles "t[s]" and "V"
            ' and the limits just validated.
            Call zeichne_Chart_mit_Koordinaten_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, "t[s]", "V", Schrift_Zeit_Signal, svgDocument)

            ' The array starts with one empty slot. Each highlighted node fills the last slot and
            ' then grows the array by one, so one trailing Nothing always remains and UBound
            ' equals the number of nodes found. With two highlighted nodes, slots 0 and 1 are
            ' filled and UBound is 2.
            Dim s_myNode_Texte() As My_dBuV_Node = New My_dBuV_Node(0) {}

            For Each MyNode As My_dBuV_Node In Me.TreeView_dBuV.Nodes(0).Nodes
                If MyNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    s_myNode_Texte(UBound(s_myNode_Texte)) = MyNode
                    ReDim Preserve s_myNode_Texte(UBound(s_myNode_Texte) + 1)
                End If
            Next

            ' An empty first slot means no node matched the highlight color; the method leaves
            ' before End, so no file is written.
            If s_myNode_Texte(0) Is Nothing = True Then
                ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
                Me.Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            '*************************************************
            'Pen für Zeit Signal zeichnen erzeugen
            '*************************************************
            Dim Zeit_Signal_Zeichen_Pen_dBuV As New Pen(Color.Black, 4)

            '********************************************************
            'Array erzeugen mit den gezeichnete Zeitsignal Namen
            '******************************************************
            Dim gezeichnete_zeitsignal_Namen(UBound(s_myNode_Texte) - 1) As String
            ' Both arrays get one element per collected node, so index i lines up with
            ' s_myNode_Texte(i).
            Dim gezeichnete_zeitsignal_farbe_Namen(UBound(s_myNode_Texte) - 1) As System.Drawing.Color
            '****************************************************************
            'Datenpunkte an oder aus schalten in Bezug auf selektiertes Zeitsignal
            '****************************************************************
            Dim datenpunkte_an_aus As Boolean = False
            ' The flag is True only when the menu caption reads exactly "data points off"; any
            ' other caption leaves it False.
            If Me.ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Text = "data points off" Then datenpunkte_an_aus = True

            '****************************************************************
            'lese kompressions aus auswahlmenue ein
            '****************************************************************
            Dim Zoom_Darstellung_komprimieren As Boolean = dBuV_Melde_Fenster.Zeit_Komprimiert_CheckBox1.Checked
            ' Text that is not numeric leaves compression off for this drawing.
            Dim Zoom_Darstellung_komprimieren_mit As Integer = 0
            If IsNumeric(dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text) Then
                Zoom_Darstellung_komprimieren_mit = CInt(dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text)
            Else
                Zoom_Darstellung_komprimieren = False
            End If

            '******************************************************
            'alle Zeitsignale durchlaufen, selektieret zeichnen
            '******************************************************
            If s_myNode_Texte(0) Is Nothing = False Then
                ' The selection list is walked from its last entry to its first, so signals are
                ' drawn in reverse selection order. With list A, B, signal B is drawn before A. A
                ' highlighted node whose text is not in the list is skipped. A text listed twice
                ' is drawn twice.
                For z As Integer = Welche_dBuV_Zeitsignale_wurden_Selektiert.Count - 1 To 0 Step -1
                    For i As Integer = 0 To UBound(s_myNode_Texte) - 1
                        If Welche_dBuV_Zeitsignale_wurden_Selektiert(z) = s_myNode_Texte(i).Text Then
                            ' The node stores its color as a Win32 color value, so it is converted
                            ' before use. Dash style and width also come from the node, so the one
                            ' pen is reused for every signal.
                            Zeit_Signal_Zeichen_Pen_dBuV.Color = ColorTranslator.FromWin32(s_myNode_Texte(i).Farbe_data_Node_y1)

                            Zeit_Signal_Zeichen_Pen_dBuV.DashStyle = s_myNode_Texte(i).Strich_Art_data_Node_y1
                            Zeit_Signal_Zeichen_Pen_dBuV.Width = s_myNode_Texte(i).Strich_Dicke_data_Node_y1

                            'farbe der grafik
                            gezeichnete_zeitsignal_Namen(i) = s_myNode_Texte(i).Text
                            gezeichnete_zeitsignal_farbe_Namen(i) = ColorTranslator.FromWin32(s_myNode_Texte(i).Farbe_data_Node_y1)

                            Zeit_Signal_Zeichen_Pen_dBuV.Color = ColorTranslator.FromWin32(s_myNode_Texte(i).Farbe_data_Node_y1)

                            Zeit_Signal_Zeichen_Pen_dBuV.DashStyle = s_myNode_Texte(i).Strich_Art_data_Node_y1
                            Zeit_Signal_Zeichen_Pen_dBuV.Width = s_myNode_Texte(i).Strich_Dicke_data_Node_y1

                            'farbe der grafik
                            gezeichnete_zeitsignal_Namen(i) = s_myNode_Texte(i).Text
                            gezeichnete_zeitsignal_farbe_Namen(i) = ColorTranslator.FromWin32(s_myNode_Texte(i).Farbe_data_Node_y1)

                            ' Each signal uses the same offsets and axis limits as the frame, so
                            ' its points line up with the drawn coordinate system.
                            Call zeichne_Chart_mit_Daten_X_Y_SVG(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, 1, s_myNode_Texte(i).x_data_Node, s_myNode_Texte(i).y1_data_Node, Zeit_Signal_Zeichen_Pen_dBuV, datenpunkte_an_aus, Zoom_Darstellung_komprimieren, Zoom_Darstellung_komprimieren_mit, False, svgDocument, False)

                        End If
                    Next
                Next
            End If
            ' The pen is shared by all signals and is released only after the last one is drawn.
            Zeit_Signal_Zeichen_Pen_dBuV.Dispose()

            ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks

            Me.Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False
            Cursor.Current = Cursors.Default

            ' End closes the document. Only after this are its bytes taken for the file.
            svgDocument.End()
            ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
            Label1_dBuV.Text = "save data, please wait......."
            Label1_dBuV.Visible = True
            ProgressBar1_dBuV.Visible = True

            Cursor.Current = Cursors.WaitCursor
            ' WriteAllBytes creates the file or replaces an existing one with the full SVG byte
            ' content.
            System.IO.File.WriteAllBytes(DateiName_mit_Pfad, svgDocument.SVGDocument.ToArray())

            Me.Label1_dBuV.Text = "save data, please wait......."
            Me.Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False
            Cursor.Current = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Asks for a save path, draws the results through
    ''' alle_Selektierten_Ergebnisse_darstellen_dBuV_SVG into a hidden picture box, then copies
    ''' chart plus legend to the clipboard.
    ''' </summary>
    Private Sub SaveToFileToolStripMenuItem_Ergebnis_Click(sender As Object, e As EventArgs) Handles SaveToFileToolStripMenuItem_Ergebnis.Click

        SaveFileDialog2.Filter = "SVG files (*.svg)|*.svg|All files (*.*)|*.*"
        SaveFileDialog2.FilterIndex = 1
        SaveFileDialog2.RestoreDirectory = False
        ' Clearing FileName means no earlier name is offered. A cancelled dialog or an empty name
        ' skips all the work below.
        SaveFileDialog2.FileName = ""

        If SaveFileDialog2.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog2.FileName <> "" Then
            Dim DateiName As String = SaveFileDialog2.FileName

            ' Size text that is not a number keeps the current size.
            Dim Clip_Wert As Double
            If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_y_TextBox_Ergebnis.Text, Clip_Wert) Then PictureBox_dbuV_Ergebnisse_clipboard.Height = CInt(Clip_Wert)
            If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_x_TextBox_Ergebnis.Text, Clip_Wert) Then PictureBox_dbuV_Ergebnisse_clipboard.Width = CInt(Clip_Wert)

            ' The box stays hidden during the whole operation; its size, set just above, is what
            ' the drawing routine receives.
            PictureBox_dbuV_Ergebnisse_clipboard.BackColor = System.Drawing.Color.Aqua
            PictureBox_dbuV_Ergebnisse_clipboard.Visible = False

            Me.Cursor = Cursors.WaitCursor

            Nachricht_short_text_dBuv = "create graphic start  ........"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            ' The chosen path and the sized hidden box are passed on. The clipboard steps below
            ' read the Image that this box holds afterwards.
            Call alle_Selektierten_Ergebnisse_darstellen_dBuV_SVG(PictureBox_dbuV_Ergebnisse_clipboard, DateiName)

            '*********************************************************
            'grafik in clipboard laden
            '*********************************************************
            If dBuV_Melde_Fenster.Ergebniss_clipboard_benutzer_RadioButton.Checked = True Then
                ' CType on the box's Image returns the same Bitmap object, so drawing through
                ' show_graph_object changes the image in the picture box itself.
                Dim legenden_box As Bitmap = CType(Me.PictureBox_dBuV_Ergebnisse_Legende.Image, Bitmap)
                Dim show_box As Bitmap = CType(Me.PictureBox_dbuV_Ergebnisse_clipboard.Image, Bitmap)

                ' Graphics object used to draw on image
                Dim show_graph_object As Graphics = Graphics.FromImage(show_box)


                ' The user layout is defined on a small dummy panel and scaled to the real output.
                ' With a 1200-pixel-wide box and a 400-pixel panel the factor is 3, and a dummy
                ' legend at Left 50 lands at x 150.
                Dim value_clipboard_x_skaliert As Double = Me.PictureBox_dbuV_Ergebnisse_clipboard.Width / dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_Panel.Width
                Dim value_clipboard_y_skaliert As Double = Me.PictureBox_dbuV_Ergebnisse_clipboard.Height / dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_Panel.Height

                Dim position_legende_x As Integer = CInt(dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Left * value_clipboard_x_skaliert)
                Dim position_legende_y As Integer = CInt(dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Top * value_clipboard_y_skaliert)

                ' Only the position is scaled; the legend is drawn at its own unscaled width and
                ' height.
                show_graph_object.DrawImage(legenden_box, position_legende_x, position_legende_y, PictureBox_dBuV_Ergebnisse_Legende.Width, PictureBox_dBuV_Ergebnisse_Legende.Height)
                show_graph_object.Dispose()
                Clipboard.Clear()
                Clipboard.SetImage(show_box)
            Else
                '*********************************************************
                'grafik legende untereinander anordnen
                '*********************************************************
                Dim s As New Size(Me.PictureBox_dbuV_Ergebnisse_clipboard.Width, Me.PictureBox_dbuV_Ergebnisse_clipboard.Height + Me.PictureBox_dBuV_Ergebnisse_Legende.Height)
                ' The stacked bitmap is as wide as the chart and as tall as chart plus legend,
                ' e.g. 800×500 with a 200-pixel legend gives 800×700.
                Dim b As New Bitmap(s.Width, s.Height)

                ' Graphics object used to draw on image
                Dim g As Graphics = Graphics.FromImage(b)

                ' Centers the legend under the chart. With chart width 800 and legend width 300
                ' this gives 400 - 150 = 250. A legend wider than the chart gets a negative x and
                ' is cut off on both sides.
                Dim pos_x_legende As Integer = CInt(Me.PictureBox_dbuV_Ergebnisse_clipboard.Width / 2 - Me.PictureBox_dBuV_Ergebnisse_Legende.Width / 2)
                pos_x_legende = pos_x_legende

                Dim dum_pic As New PictureBox

                dum_pic.Visible = False
                dum_pic.Width = s.Width
                dum_pic.Height = s.Height
                dum_pic.BackColor = Color.White

                Dim image_x As Bitmap = Nothing
                Dim g_Image_x_y As Graphics
                Dim myBrush As Brush
                ' A new 32-bit bitmap starts fully transparent. Filling it with opaque white
                ' creates a background layer, so areas outside the chart and legend, such as
                ' beside a narrow legend, come out white.
                image_x = New Bitmap(dum_pic.Width, dum_pic.Height)
                image_x.MakeTransparent(Color.White)
                g_Image_x_y = Graphics.FromImage(image_x)
                myBrush = Brushes.White
                g_Image_x_y.FillRectangle(myBrush, 0, 0, dum_pic.Width, dum_pic.Height)
                g_Image_x_y.DrawImage(image_x, 0, 0)
                g_Image_x_y.Dispose()
                dum_pic.Image = Nothing
                dum_pic.Image = image_x
                dum_pic.SizeMode = PictureBoxSizeMode.CenterImage

                ' Draw order matters: background first, then the chart at the top left. Each layer
                ' covers the one before.
                g.DrawImage(dum_pic.Image, 0, 0)
                g.DrawImage(Me.PictureBox_dbuV_Ergebnisse_clipboard.Image, 0, 0)
                ' The legend is drawn last and starts at the chart box's height, directly below the
                ' chart.
                g.DrawImage(Me.PictureBox_dBuV_Ergebnisse_Legende.Image, pos_x_legende, Me.PictureBox_dbuV_Ergebnisse_clipboard.Height)
                g.Dispose()

                Clipboard.Clear()
                Clipboard.SetImage(b)
                dum_pic.Image = Nothing
                dum_pic.Dispose()
                image_x.Dispose()
            End If

            ' The box is hidden again after the copy. Its image is left in place.
            Me.PictureBox_dbuV_Ergebnisse_clipboard.Visible = False

            Nachricht_short_text_dBuv = "create graphic end  ........"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Me.Cursor = Cursors.Default
        End If
    End Sub

End Class
