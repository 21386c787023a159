' Draws preview curves of several FFT window functions, keeps the bandwidth choice list in step
' with a text box and an ini file, and drives the panel that cuts the selected time signals to a
' time range. The cut workflow starts in the menu handler. It finds a selected node, fills the
' start and stop boxes from that node's first and last time values, and turns them into pixel
' columns. The KeyUp handlers move those columns as the user types, and the cut button clears them
' and builds new nodes. All pixel columns come from berechne_aus_x_und_y_wert_die_pixel, using the
' shared time-axis limits and drawing offsets.
Imports System.IO

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' filter_window_Zeichnen
    ''' </summary>
    ''' <param name="g">graphic to draw on</param>
    ''' <param name="p_box">picturebox on which to paint</param>
    Sub filter_window_Zeichnen(ByVal g As Graphics, ByVal p_box As PictureBox)

        ' Each curve is sampled at 256 points, one per pixel column from 0 to 255. Each window
        ' value, nominally 0 to 1, is scaled by the box height and drawn upward from the bottom
        ' edge as a 1-pixel circle. Assigning the Double to the Integer y rounds it.
        Dim laenge As Integer = 256
        Dim x As Integer
        Dim y As Integer = 10
        Dim faktornenner As Double


        ' The centre is at 127.5, so x=0 gives (0-127.5)/127.5 = -1 and 1-1 = 0. The curve
        ' therefore starts on the bottom edge and rises to nearly the full height in the middle.
        If Welch_show_FFT_Winow_CheckBox.Checked = True Then
            For x = 0 To laenge - 1
                faktornenner = x - 0 - 0.5 * (laenge - 1)
                faktornenner = faktornenner / (0.5 * (laenge - 1))
                faktornenner = 1 - faktornenner * faktornenner
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.Aqua, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If


        'Hanning - Fensterfunktion
        If Hanning_show_FFT_Winow_CheckBox.Checked = True Then
            ' Computes 1 - (0.5 + 0.5·cos(2πx/255)), which is 0 at both ends and 1 at x = 127.5.
            ' The Blackman branch below uses the same subtract-from-one form.
            For x = 0 To laenge - 1
                faktornenner = 2 * Math.PI * (x - 0) / (laenge - 1)
                faktornenner = 0.5 + 0.5 * Math.Cos(faktornenner)
                faktornenner = 1 - faktornenner
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.Bisque, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If


        'Haming - Fensterfunktion
        If Haming_show_FFT_Winow_CheckBox.Checked = True Then
            ' Drawn without a subtraction, so the ends sit at 0.54 - 0.46 = 0.08 of the box height
            ' instead of on the bottom edge.
            For x = 0 To laenge - 1
                faktornenner = 2 * Math.PI * (x - 0) / (laenge - 1)
                faktornenner = 0.54 - 0.46 * Math.Cos(faktornenner)
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.BlueViolet, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If

        'Blackman - Fensterfunktion
        If Blackman_show_FFT_Winow_CheckBox.Checked = True Then
            For x = 0 To laenge - 1
                faktornenner = 2 * Math.PI * (x - 0) / (laenge - 1)

                ' After the subtraction from 1 this becomes 0.42 - 0.5·cos + 0.08·cos(2·). At x=0
                ' it is 1 - (0.58 + 0.5 - 0.08) = 0, and at the centre it is 1 - (0.58 - 0.5 -
                ' 0.08) = 1.
                faktornenner = 0.58 + 0.5 * Math.Cos(2 * Math.PI * (x - 0) / (laenge - 1)) - 0.08 * Math.Cos(2 * 2 * Math.PI * (x - 0) / (laenge - 1))
                faktornenner = 1 - faktornenner
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.DarkKhaki, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If

        ''Blackman4 - Fensterfunktion
        If Blackman4_show_FFT_Winow_CheckBox.Checked = True Then
            ' At x=0 the four terms give 0.35875 - 0.48829 + 0.14128 - 0.01168 = 0.00006, which is
            ' practically the bottom edge.
            For x = 0 To laenge - 1
                faktornenner = 0.35875 - 0.48829 * Math.Cos(2 * Math.PI * (x - 0) / (laenge - 1)) + 0.14128 * Math.Cos(2 * 2 * Math.PI * (x - 0) / (laenge - 1)) - 0.01168 * Math.Cos(3 * 2 * Math.PI * (x - 0) / (laenge - 1))
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.DeepSkyBlue, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If

        ''FlatTop - Fensterfunktion
        If FlatTop_show_FFT_Winow_CheckBox.Checked = True Then
            ' At x=0 and x=255 the three terms give 0.2810639 - 0.5208972 + 0.1980399 ≈ -0.0418.
            ' Near both ends y is therefore negative and the points land below the visible bottom
            ' edge. Near the centre the sum is about 1.
            For x = 0 To laenge - 1
                faktornenner = 0.2810639 - 0.5208972 * Math.Cos(2 * Math.PI * (x - 0) / (laenge - 1)) + 0.1980399 * Math.Cos(2 * 2 * Math.PI * (x - 0) / (laenge - 1))
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.LightGreen, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If


        ''Kaiser alpha=6 - Fensterfunktion
        If Kaiser6_show_FFT_Winow_CheckBox.Checked = True Then
            Dim alpha As Single = 6
            Dim faktorzaehler_io, faktornenner_io As Double
            ' The square-root term runs from 0 at both ends to nearly 1 in the middle. The
            ' numerator argument therefore grows from io_calc(0) towards the denominator's fixed
            ' argument alpha·π, and the ratio would be exactly 1 where the root reaches 1, at x =
            ' 127.5.
            For x = 0 To laenge - 1
                faktorzaehler_io = io_calc(alpha * Math.PI * Math.Sqrt(1 - (((2 * x / (laenge - 1)) - 1) * ((2 * x / (laenge - 1)) - 1))))
                ' The denominator does not depend on x, so every point is divided by the same
                ' value.
                faktornenner_io = io_calc(Math.PI * alpha)
                faktornenner = faktorzaehler_io / faktornenner_io
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.Red, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If

        ''Kaiser alpha=18 - Fensterfunktion
        If Kaiser12_show_FFT_Winow_CheckBox.Checked = True Then
            ' Same computation as the branch above with alpha 18 instead of 6, drawn in a
            ' different colour.
            Dim alpha As Single = 18
            Dim faktorzaehler_io, faktornenner_io As Double
            For x = 0 To laenge - 1
                faktorzaehler_io = io_calc(alpha * Math.PI * Math.Sqrt(1 - (((2 * x / (laenge - 1)) - 1) * ((2 * x / (laenge - 1)) - 1))))
                faktornenner_io = io_calc(Math.PI * alpha)
                faktornenner = faktorzaehler_io / faktornenner_io
                y = faktornenner * p_box.Height
                g.DrawArc(System.Drawing.Pens.MediumVioletRed, x, p_box.Height - y, 1, 1, 0, 360)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The window curves are drawn only here, from the check box states at the moment of each
    ''' repaint of this box.
    ''' </summary>
    Private Sub show_FFT_Window_PictureBox_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles show_FFT_Window_PictureBox.Paint
        filter_window_Zeichnen(e.Graphics, show_FFT_Window_PictureBox)

    End Sub

    Private Sub exit_FFT_Windows_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exit_FFT_Windows_Button.Click
        ' Only hides the panel; the check box states are kept.
        show_FFT_Windows_Panel.Visible = False
    End Sub

    ''' <summary>
    ''' The choice list is rebuilt from the text box before the same text is written to the ini
    ''' file. The file therefore receives the raw text, including pieces the list skipped as
    ''' non-numeric.
    ''' </summary>
    Private Sub up_date_BW_List_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles up_date_BW_List_Button.Click
        Übertage_Bandbreiten_von_TextBox_in_die_Auswahlliste()
        speicher_die_Bandbreiten_in_Ini_File()
    End Sub

    Sub Übertage_Bandbreiten_von_TextBox_in_die_Auswahlliste()

        Dim sep() As String
        sep = verfügbare_Band_Breiten_TextBox.Text.Split(Environment.NewLine)
        Dim x As Integer
        Dim value_temp As Single

        ' The list is cleared first, so previous entries never survive a refresh, even when the
        ' text holds no numeric piece.
        ComboBox_für_Bandbreite.Items.Clear()

        ' An empty or blank TextBox counts as an empty list and falls back to the defaults 0.2, 9
        ' and 120.
        If verfügbare_Band_Breiten_TextBox.Text.Trim() = "" Then
            Nachricht_short_text_dBuv = "no bandwidth found, set to default !"
            Nachricht_full_text_dBuv = "keine Bandbreiten in der Liste !, Setzte Bandbreiten auf default !"
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            ComboBox_für_Bandbreite.Items.Add("0.2")
            ComboBox_für_Bandbreite.Items.Add("9")
            ComboBox_für_Bandbreite.Items.Add("120")
            ComboBox_für_Bandbreite.Text = "0.2"
            Exit Sub
        End If

        ' Each numeric piece is converted to Single and back to text, so the entry is stored in
        ' normalised form, for example "09" becomes "9". Setting Text on every match leaves the
        ' last numeric value as the shown bandwidth. A non-blank text with no numeric piece leaves
        ' the list empty and shows no message.
        For x = 0 To UBound(sep)
            If IsNumeric(sep(x)) = True Then
                value_temp = CType(sep(x), Single)
                ComboBox_für_Bandbreite.Items.Add(value_temp.ToString)
                ComboBox_für_Bandbreite.Text = value_temp.ToString
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the whole file. FileMode.Create replaces any existing file, and FileShare.Read lets
    ''' other readers open it during the write. The ini folder under the startup path has to exist
    ''' already, or FileStream throws.
    ''' </summary>
    Sub speicher_die_Bandbreiten_in_Ini_File()

        Dim sep() As String
        sep = verfügbare_Band_Breiten_TextBox.Text.Split(Environment.NewLine)

        Dim Filename_dBuV_BW_List As String

        Filename_dBuV_BW_List = Application.StartupPath & "\ini\dBuV_BandWiidth_List.ini"
        Dim stream As FileStream = _
               New FileStream(Filename_dBuV_BW_List, FileMode.Create, _
               FileAccess.ReadWrite, FileShare.Read)

        Dim writer As StreamWriter = New StreamWriter(stream)
        Dim x As Integer

        ' Four header lines come before the bandwidths. The chksum line gets a freshly generated
        ' GUID on each save, so two saves of the same list produce different files.
        writer.WriteLine("&H04AA &H04FF &HH000 &H04FF &02A1")
        writer.WriteLine("chksum = " & System.Guid.NewGuid().ToString)
        writer.WriteLine("VEL 3.0")
        writer.WriteLine("Bandwidth [kHz]")

        ' Each split piece is written as its own line in text box order, and DoEvents lets the UI
        ' process messages between lines.
        For x = 0 To UBound(sep)
            My.Application.DoEvents()
            writer.WriteLine(sep(x))
        Next

        ' Closing the writer flushes its buffered text into the stream, which is why the stream is
        ' closed after it.
        writer.Close()
        stream.Close()

        writer.Dispose()
        stream.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the cut panel over the whole form and picks the first selected child of the first root
    ''' node. If there is one, it fills the start and stop boxes with that signal's time span and
    ''' turns both into pixel columns for the cut markers. With no selected node the panel still
    ''' opens, but the boxes and columns keep their previous values.
    ''' </summary>
    Private Sub schneide_Zeit_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schneide_Zeit_Daten_ToolStripMenuItem.Click
        schneide_Zeit_Signal_Panel5.Dock = DockStyle.Fill
        schneide_Zeit_Signal_Panel5.Visible = True
        schneide_Zeit_Signal_Panel5.BringToFront()

        Dim MyBase_Zeit_dBuV_Knoten As My_dBuV_Node
        MyBase_Zeit_dBuV_Knoten = Nothing

        ' Every child of the first root node must be a My_dBuV_Node, or the For Each cast throws
        ' InvalidCastException, and without a root node Nodes(0) throws. If no child carries the
        ' selection colour, the variable is reset to Nothing after the loop.
        For Each MyBase_Zeit_dBuV_Knoten In TreeView_dBuV.Nodes(0).Nodes
            If MyBase_Zeit_dBuV_Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Exit For
            End If
        Next
        If MyBase_Zeit_dBuV_Knoten IsNot Nothing AndAlso MyBase_Zeit_dBuV_Knoten.BackColor <> Knoten_Selektiert_Back_Farbe_dBuV Then MyBase_Zeit_dBuV_Knoten = Nothing



        If MyBase_Zeit_dBuV_Knoten IsNot Nothing Then

            ' Hides all four marker images, then shows only the pair that matches the inside or
            ' outside mode.
            inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
            inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
            outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
            outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
            If schneide_Zeit_Signal_inside_RadioButton1.Checked = True Then
                inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = True
                inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = True
            Else
                outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = True
                outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = True
            End If

            ' The first and last elements of x_data_Node become the start and stop text through
            ' implicit conversion of the numbers to strings.
            schneide_Zeit_Signal_start_Zeit_TextBox3.Text = MyBase_Zeit_dBuV_Knoten.x_data_Node(LBound(MyBase_Zeit_dBuV_Knoten.x_data_Node))
            schneide_Zeit_Signal_ende_Zeit_TextBox3.Text = MyBase_Zeit_dBuV_Knoten.x_data_Node(UBound(MyBase_Zeit_dBuV_Knoten.x_data_Node))

            Dim Zeichne_Start_Punkt As New Point

            Zeichne_Start_Punkt = Nothing

            ' The text is converted implicitly to Double. Only the X coordinate of the result is
            ' used, so the y argument of 1 has no effect here.
            Zeichne_Start_Punkt = berechne_aus_x_und_y_wert_die_pixel(PictureBox_dBuV_Zeitdaten, _
                                                                     Zeichenbereich_offset_links, _
                                                                     Zeichenbereich_offset_rechts, _
                                                                     Zeichenbereich_offset_oben, _
                                                                     Zeichenbereich_offset_unten, _
                                                                     False, False, _
                                                                     x_Achse_Start_Wert_dBuV_Zeit, _
                                                                     x_Achse_Ende_Wert_dBuV_Zeit, _
                                                                     y_Achse_Start_Wert_Mag_dBuV_Zeit, _
                                                                     y_Achse_Ende_Wert_Mag_dBuV_Zeit, _
                                                                     schneide_Zeit_Signal_start_Zeit_TextBox3.Text, 1)

            ' Stored in a form field shared with the KeyUp handlers and reset by the cut button.
            ' The Invalidate below asks the time-data box to repaint with the new columns.
            Zeichne_Start_Linie_Zeitsignale_Schneiden = Zeichne_Start_Punkt.X


            Zeichne_Start_Punkt = berechne_aus_x_und_y_wert_die_pixel(PictureBox_dBuV_Zeitdaten, _
                                                                     Zeichenbereich_offset_links, _
                                                                     Zeichenbereich_offset_rechts, _
                                                                     Zeichenbereich_offset_oben, _
                                                                     Zeichenbereich_offset_unten, _
                                                                     False, False, _
                                                                     x_Achse_Start_Wert_dBuV_Zeit, _
                                                                     x_Achse_Ende_Wert_dBuV_Zeit, _
                                                                     y_Achse_Start_Wert_Mag_dBuV_Zeit, _
                                                                     y_Achse_Ende_Wert_Mag_dBuV_Zeit, _
                                                                     schneide_Zeit_Signal_ende_Zeit_TextBox3.Text, 1)

            Zeichne_ende_Linie_Zeitsignale_Schneiden = Zeichne_Start_Punkt.X


            PictureBox_dBuV_Zeitdaten.Invalidate()

        End If

    End Sub

    Private Sub schneide_Zeit_Signal_start_Zeit_TextBox3_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles schneide_Zeit_Signal_start_Zeit_TextBox3.KeyUp
        ' On every key release the text goes through wandle_text_mit_n_p_f_in_ENG and is written
        ' back, and only a numeric result moves the start marker. The stop box is normalised too.
        ' If both values are numeric and start exceeds stop, the marker stays where it was, so
        ' start 5 with stop 2 changes nothing. A non-numeric stop does not block the update.
        schneide_Zeit_Signal_start_Zeit_TextBox3.Text = wandle_text_mit_n_p_f_in_ENG(schneide_Zeit_Signal_start_Zeit_TextBox3.Text)
        If IsNumeric(schneide_Zeit_Signal_start_Zeit_TextBox3.Text) = True Then
            schneide_Zeit_Signal_ende_Zeit_TextBox3.Text = wandle_text_mit_n_p_f_in_ENG(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text)
            If IsNumeric(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text) = True Then
                If CDbl(schneide_Zeit_Signal_start_Zeit_TextBox3.Text) > CDbl(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text) Then
                    Exit Sub
                End If
            End If

            Dim Zeichne_Start_Punkt As New Point

            Zeichne_Start_Punkt = Nothing

            Zeichne_Start_Punkt = berechne_aus_x_und_y_wert_die_pixel(PictureBox_dBuV_Zeitdaten, _
                                                                     Zeichenbereich_offset_links, _
                                                                     Zeichenbereich_offset_rechts, _
                                                                     Zeichenbereich_offset_oben, _
                                                                     Zeichenbereich_offset_unten, _
                                                                     False, False, _
                                                                     x_Achse_Start_Wert_dBuV_Zeit, _
                                                                     x_Achse_Ende_Wert_dBuV_Zeit, _
                                                                     y_Achse_Start_Wert_Mag_dBuV_Zeit, _
                                                                     y_Achse_Ende_Wert_Mag_dBuV_Zeit, _
                                                                     schneide_Zeit_Signal_start_Zeit_TextBox3.Text, 1)

            Zeichne_Start_Linie_Zeitsignale_Schneiden = Zeichne_Start_Punkt.X

            PictureBox_dBuV_Zeitdaten.Invalidate()
        End If

    End Sub
    ''' <summary>
    ''' Maps a value linearly onto the drawing area. The area width is the box width minus the left
    ''' and right offsets, and X = width / (x end - x start) · (x - x start). For example, width 500
    ''' with offsets 50 and 50 gives 400, and an axis of 0 to 2 with x = 0.5 gives 400 / 2 · 0.5 =
    ''' 100. The result is measured from the area's own edges: the offsets are not added back and Y
    ''' is not flipped.
    ''' </summary>
    Function berechne_aus_x_und_y_wert_die_pixel(ByVal p_box As PictureBox, _
                                                 ByVal Pixel_offset_zeichenbereich_links As Integer, _
                                                 ByVal Pixel_offset_zeichenbereich_rechts As Integer, _
                                                 ByVal Pixel_offset_zeichenbereich_oben As Integer, _
                                                 ByVal Pixel_offset_zeichenbereich_unten As Integer, _
                                                 ByVal xLog As Boolean, ByVal yLog As Boolean, _
                                                 ByVal x_Start_Value As Double, _
                                                 ByVal x_Ende_Value As Double, _
                                                 ByVal y_Start_Value As Double, _
                                                 ByVal y_Ende_Value As Double, _
                                                 ByVal x_real As Double, ByVal y_real As Double) As Point


        Dim Zeichen_Bereich_Hoehe As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten
        Dim Zeichen_Bereich_Breite As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts

        Dim tmp As Point = Nothing
        Dim Zeichen_Bereich_Breite_ As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim Zeichen_Bereich_Hoehe_ As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        ' If x end equals x start, the division gives an infinite or NaN value and the conversion
        ' to Integer throws OverflowException. Values outside the axis range give columns outside
        ' the area, negative ones for values below x start.
        tmp.X = CType(Zeichen_Bereich_Breite_ / (x_Ende_Value - x_Start_Value) * (x_real - x_Start_Value), Integer)
        tmp.Y = CType(Zeichen_Bereich_Hoehe_ / (y_Ende_Value - y_Start_Value) * (y_real - y_Start_Value), Integer)

        Return tmp

    End Function

    Private Sub schneide_Zeit_Signal_ende_Zeit_TextBox3_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles schneide_Zeit_Signal_ende_Zeit_TextBox3.KeyUp

        ' Mirrors the start handler. It updates only the stop marker, and leaves it unchanged when
        ' both values are numeric and stop is below start.
        schneide_Zeit_Signal_ende_Zeit_TextBox3.Text = wandle_text_mit_n_p_f_in_ENG(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text)
        If IsNumeric(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text) = True Then
            schneide_Zeit_Signal_start_Zeit_TextBox3.Text = wandle_text_mit_n_p_f_in_ENG(schneide_Zeit_Signal_start_Zeit_TextBox3.Text)
            If IsNumeric(schneide_Zeit_Signal_start_Zeit_TextBox3.Text) = True Then
                If CDbl(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text) < CDbl(schneide_Zeit_Signal_start_Zeit_TextBox3.Text) Then
                    Exit Sub
                End If
            End If

            Dim Zeichne_Start_Punkt As New Point

            Zeichne_Start_Punkt = Nothing

            Zeichne_Start_Punkt = berechne_aus_x_und_y_wert_die_pixel(PictureBox_dBuV_Zeitdaten, _
                                                                     Zeichenbereich_offset_links, _
                                                                     Zeichenbereich_offset_rechts, _
                                                                     Zeichenbereich_offset_oben, _
                                                                     Zeichenbereich_offset_unten, _
                                                                     False, False, _
                                                                     x_Achse_Start_Wert_dBuV_Zeit, _
                                                                     x_Achse_Ende_Wert_dBuV_Zeit, _
                                                                     y_Achse_Start_Wert_Mag_dBuV_Zeit, _
                                                                     y_Achse_Ende_Wert_Mag_dBuV_Zeit, _
                                                                     schneide_Zeit_Signal_ende_Zeit_TextBox3.Text, 1)

            Zeichne_ende_Linie_Zeitsignale_Schneiden = Zeichne_Start_Punkt.X

            PictureBox_dBuV_Zeitdaten.Invalidate()
        End If
    End Sub

    Private Sub schneide_Zeit_Signal_ende_Zeit_TextBox3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles schneide_Zeit_Signal_ende_Zeit_TextBox3.KeyDown

    End Sub

    ''' <summary>
    ''' Runs on mouse release only, so a mode change made from the keyboard does not pass through
    ''' here. The time-data box is repainted afterwards so the markers follow the mode.
    ''' </summary>
    Private Sub schneide_Zeit_Signal_inside_RadioButton1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles schneide_Zeit_Signal_inside_RadioButton1.MouseUp
        inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        If schneide_Zeit_Signal_inside_RadioButton1.Checked = True Then
            inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = True
            inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = True
        End If

        PictureBox_dBuV_Zeitdaten.Invalidate()

    End Sub

    Private Sub schneide_Zeit_Signal_outside_RadioButton1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles schneide_Zeit_Signal_outside_RadioButton1.MouseUp
        inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        If schneide_Zeit_Signal_outside_RadioButton1.Checked = True Then
            outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = True
            outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = True
        End If

        PictureBox_dBuV_Zeitdaten.Invalidate()
    End Sub

    Private Sub Beschneide_Zeit_Signal_Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Beschneide_Zeit_Signal_Button1.Click

        ' The marker columns and images are cleared before any validation, so even a rejected
        ' input removes the markers from the plot.
        Zeichne_Start_Linie_Zeitsignale_Schneiden = 0
        Zeichne_ende_Linie_Zeitsignale_Schneiden = 0

        inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False

        schneide_Zeit_Signal_start_Zeit_TextBox3.Text = wandle_text_mit_n_p_f_in_ENG(schneide_Zeit_Signal_start_Zeit_TextBox3.Text)
        schneide_Zeit_Signal_ende_Zeit_TextBox3.Text = wandle_text_mit_n_p_f_in_ENG(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text)

        ' Both texts are normalised first and then checked in turn. A non-numeric start, a
        ' non-numeric stop, or a start after the stop each ends the cut with an information box.
        If IsNumeric(schneide_Zeit_Signal_start_Zeit_TextBox3.Text) = False Then
            MessageBox.Show("no valid value for start time !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If IsNumeric(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text) = False Then
            MessageBox.Show("no valid value for stop time !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If CDbl(schneide_Zeit_Signal_start_Zeit_TextBox3.Text) > CDbl(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text) Then
            MessageBox.Show("start time > stop time !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If CDbl(schneide_Zeit_Signal_ende_Zeit_TextBox3.Text) < CDbl(schneide_Zeit_Signal_start_Zeit_TextBox3.Text) Then
            MessageBox.Show("stop time < start time !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        Dim MyBase_Zeit_dBuV_Knoten As My_dBuV_Node

        MyBase_Zeit_dBuV_Knoten = Nothing

        ' The selected children are collected first, and the loop walks a copied array, so nodes
        ' added during the loop are not visited. The typed loop variable casts each element to
        ' My_dBuV_Node, so a child of another type throws InvalidCastException.
        Dim ausgewaehlte_Knoten = TreeView_dBuV.Nodes(0).Nodes.Cast(Of TreeNode).Where(Function(k) k.BackColor = Knoten_Selektiert_Back_Farbe_dBuV).ToArray()
        For Each MyBase_Zeit_dBuV_Knoten In TreeView_dBuV.Nodes(0).Nodes.Cast(Of TreeNode).ToArray()
            If ausgewaehlte_Knoten.Contains(MyBase_Zeit_dBuV_Knoten) Then
                ' The output arrays start as Nothing for each node and go to the cut routine
                ' together with the start and stop texts. The new node is named after the original
                ' plus "_cut_in" or "_cut_out" and copies its y limits and time step values.
                Dim x_data_array_out() As Decimal = Nothing
                Dim y_data_array_out() As Decimal = Nothing

                If schneide_Zeit_Signal_inside_RadioButton1.Checked = True Then
                    schneide_Zeit_Signal_innerhalb_neu_x_y(schneide_Zeit_Signal_start_Zeit_TextBox3.Text, _
                                                           schneide_Zeit_Signal_ende_Zeit_TextBox3.Text, _
                                                           MyBase_Zeit_dBuV_Knoten, x_data_array_out, y_data_array_out)

                    erzeuge_einen_Knoten_Zeitsignal(MyBase_Zeit_dBuV_Knoten.Text & "_cut_in", x_data_array_out, y_data_array_out, _
                    MyBase_Zeit_dBuV_Knoten.y1_min_data_Node, MyBase_Zeit_dBuV_Knoten.y1_max_data_Node, "", MyBase_Zeit_dBuV_Knoten.x_data_Node_minimaler_Zeitschritt, MyBase_Zeit_dBuV_Knoten.x_data_Node_maximaler_Zeitschritt)

                End If

                If schneide_Zeit_Signal_outside_RadioButton1.Checked = True Then
                    schneide_Zeit_Signal_ausserhalb_neu_x_y(schneide_Zeit_Signal_start_Zeit_TextBox3.Text, _
                                                            schneide_Zeit_Signal_ende_Zeit_TextBox3.Text, _
                                                            MyBase_Zeit_dBuV_Knoten, x_data_array_out, y_data_array_out)

                    erzeuge_einen_Knoten_Zeitsignal(MyBase_Zeit_dBuV_Knoten.Text & "_cut_out", x_data_array_out, y_data_array_out, _
                    MyBase_Zeit_dBuV_Knoten.y1_min_data_Node, MyBase_Zeit_dBuV_Knoten.y1_max_data_Node, "", MyBase_Zeit_dBuV_Knoten.x_data_Node_minimaler_Zeitschritt, MyBase_Zeit_dBuV_Knoten.x_data_Node_maximaler_Zeitschritt)

                End If


            End If
        Next

        ' The panel is closed and the plot repainted once, after all selected nodes are processed,
        ' even when none was selected.
        schneide_Zeit_Signal_Panel5.Visible = False

        PictureBox_dBuV_Zeitdaten.Invalidate()

    End Sub

    ''' <summary>
    ''' Keeps the samples whose time, in column 0 of an N×2 array, lies between start and stop
    ''' inclusive. It shifts their times by the start value and hands the result to
    ''' schiebe_Zeit_auf_Null. Two passes are needed because ReDim needs the output size: the first
    ''' counts matches and the second copies them.
    ''' </summary>
    Sub schneide_Zeit_Signal_innerhalb_old(ByVal schneide_Start As Double, _
                                    ByVal schneide_Stop As Double, _
                                    ByVal SignalTimeArray As Double(,), _
                                    ByRef SignalTimeArray_out() As System.Array, _
                                    ByVal KnotenText As String)


        ' ReDim below rebinds the parameter to a new array, so this variable is what still refers
        ' to the caller's data during the copy pass.
        Dim SignalTimeArray_Orginal As Double(,) = SignalTimeArray

        Dim y As Double
        Dim progress_index As Double
        Dim x As Double

        Application.DoEvents()


        ' Laenge berechnen für ReDim
        For x = 0 To UBound(SignalTimeArray)
            ' For example, times 0,1,2,3,4 with start 1 and stop 3 give y = 3. The new array then
            ' has rows 0 to 2 and receives times 0, 1, 2 with their column 1 values.
            If (SignalTimeArray(x, 0) >= schneide_Start And SignalTimeArray(x, 0) <= schneide_Stop) Then
                y = y + 1
            End If
        Next

        ReDim SignalTimeArray(CInt(y - 1), 1)


        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "cut data " & KnotenText & " start....."
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ' The bar's maximum is the last output row, and progress_index doubles as the output row,
        ' so the bar reaches its end on the last copied sample.
        ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray)
        ProgressBar1_dBuV.Value = 0

        ' The start and end of the copy are appended, with the time of day, to the protocol form's
        ' text box.
        Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "start cut copy :   " & TimeOfDay & vbCrLf

        progress_index = 0
        For x = 0 To UBound(SignalTimeArray_Orginal)
            ' DoEvents on every sample keeps the window responsive, but it also lets other UI
            ' events run in the middle of the copy.
            Application.DoEvents()
            If (SignalTimeArray_Orginal(x, 0) >= schneide_Start And SignalTimeArray_Orginal(x, 0) <= schneide_Stop) Then
                ProgressBar1_dBuV.Value = progress_index
                SignalTimeArray(progress_index, 0) = SignalTimeArray_Orginal(x, 0) - schneide_Start
                SignalTimeArray(progress_index, 1) = SignalTimeArray_Orginal(x, 1)
                progress_index += 1
            End If
        Next

        Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "end cut : " & TimeOfDay & vbCrLf

        ProgressBar1_dBuV.Value = 0
        Label1_dBuV.Text = "cut data end"

        SignalTimeArray_out = schiebe_Zeit_auf_Null(SignalTimeArray)

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub

End Class
