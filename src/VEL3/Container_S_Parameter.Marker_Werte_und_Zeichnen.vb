' Draws the overlays of the phase plot and converts between pixel positions inside a plot area and
' axis values on linear or base-10 log scales. It also builds a table of marker readings for the
' selected graphs. The paint handler reads shared form state: the marker pixel array, the
' crosshair point, the four Zeichenbereich_offset margins and the axis start and end fields. For
' the table, berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_S_Parameter turns
' each marker pixel into a frequency with Berechne_Markerdaten_aus_pixel_in_Werte and interpolates
' every selected graph at that frequency. It then passes a string array to
' Marker_Picture_Box_Zeichnen, which sizes the marker box and paints the table as its background
' image.
Partial Public Class Container_S_Parameter
    Inherits Form

#Region "Variablen"




#End Region
#Region "Graphic"
    ''' <summary>
    ''' Paints one of two things in each pass. While a zoom drag is active it paints the zoom
    ''' rectangle; otherwise it paints the fixed marker flags and the gold crosshair with its value
    ''' box.
    ''' </summary>
    Private Sub PictureBox_Phase_S_Parameter_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Phase_S_Parameter.Paint


        ' A new font is created on every paint and released at the end of the handler.
        Dim Font_Marker As New Font("Arial", 8)
        Dim i As Integer
        Dim x As Integer
        Dim y As Integer

        If S_Parameter_Phase_Zomm_pdraw = True Then

            ' The rectangle is drawn only when the zoom is driven by the left button; with any
            ' other button nothing is drawn in zoom mode.
            If maus_knopf_S_Parameter_Phase = "links" Then
                ' The pen is created at width 3 but set to 2 before use, so 2 is the width
                ' actually drawn.
                Using Zomm_re As New System.Drawing.Pen(System.Drawing.Brushes.Black, 3)
                    Zomm_re.Width = 2
                    Zomm_re.DashStyle = Drawing2D.DashStyle.DashDot


                    ' Min of the two corners gives the top-left and Abs of the differences gives
                    ' the size, so dragging up or left still yields a rectangle with positive
                    ' size. For example, start (200,150) and crosshair (120,90) draw at (120,90)
                    ' with size 80×60.
                    e.Graphics.DrawRectangle(Zomm_re, Math.Min(S_Parameter_Phase_ersterPoint_Zomm.X, pt_Fadenkreuz_S_Parameter_Phase.X), Math.Min(S_Parameter_Phase_ersterPoint_Zomm.Y, pt_Fadenkreuz_S_Parameter_Phase.Y), Math.Abs(pt_Fadenkreuz_S_Parameter_Phase.X - S_Parameter_Phase_ersterPoint_Zomm.X), Math.Abs(pt_Fadenkreuz_S_Parameter_Phase.Y - S_Parameter_Phase_ersterPoint_Zomm.Y))
                End Using
            End If

        Else
            ' Marker flags are drawn only when the first marker slot holds a point. Slots 0 to
            ' UBound-1 are drawn and the last slot is left out, the same bound the marker value
            ' calculation uses.
            If pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0) <> Nothing Then


                'marker Text in picturebox Zeichnen

                For i = 0 To UBound(pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array) - 1

                    x = pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(i).X
                    ' Every flag sits on the top margin line, whatever the marker's stored Y is.
                    y = Zeichenbereich_offset_oben

                    ' 1.ToString gives the string "1", and i plus that string is evaluated as a
                    ' number, so the labels read M1, M2 and so on. The measured width sizes the
                    ' flag box.
                    Dim MarkerTextBreite As Integer = e.Graphics.MeasureString("M" & (i + 1.ToString), Font_Marker).Width

                    ' A short diagonal leads 20 pixels up and to the right, to the label box.
                    e.Graphics.DrawLine(Pens.Red, x, y, x + 20, y - 20)
                    ' The vertical marker line spans the whole plot height between the top and
                    ' bottom margins.
                    e.Graphics.DrawLine(Pens.Red, x, Zeichenbereich_offset_oben, x, PictureBox_Phase_S_Parameter.Height - Zeichenbereich_offset_unten)

                    ' The box is 10 pixels wider than the text and 20 high, and the text is inset
                    ' 5 pixels from its left edge and 3 from its top.
                    e.Graphics.DrawRectangle(Pens.Red, x + 20, y - 20, MarkerTextBreite + 10, 20)
                    e.Graphics.DrawString("M" & (i + 1.ToString), Font_Marker, Brushes.Black, x + 25, y - 17)
                Next

            End If

            Dim data_x As Double = 0
            Dim data_y As Double = 0

            ' The crosshair and readout are skipped while the menu item reads "cursor on".
            If marker_ToolStripMenuItem.Text <> "cursor on" Then


                ' Drawn only while the plot drawing flag is set and the point lies inside the plot
                ' rectangle, edges included. Outside it, nothing is drawn and no values are
                ' computed.
                If draw_S_Parameter_Phase = True And _
                    pt_Fadenkreuz_S_Parameter_Phase.X >= Zeichenbereich_offset_links And pt_Fadenkreuz_S_Parameter_Phase.X <= PictureBox_Phase_S_Parameter.Width - Zeichenbereich_offset_rechts And _
                    pt_Fadenkreuz_S_Parameter_Phase.Y >= Zeichenbereich_offset_oben And pt_Fadenkreuz_S_Parameter_Phase.Y <= PictureBox_Phase_S_Parameter.Height - Zeichenbereich_offset_unten Then

                    Using Zeichenstift_MARKER As New System.Drawing.Pen(System.Drawing.Brushes.Gold, 1)



                        e.Graphics.DrawLine(Zeichenstift_MARKER, pt_Fadenkreuz_S_Parameter_Phase.X, Zeichenbereich_offset_oben, pt_Fadenkreuz_S_Parameter_Phase.X, PictureBox_Phase_S_Parameter.Height - Zeichenbereich_offset_unten)

                        e.Graphics.DrawLine(Zeichenstift_MARKER, Zeichenbereich_offset_links, pt_Fadenkreuz_S_Parameter_Phase.Y, PictureBox_Phase_S_Parameter.Width - Zeichenbereich_offset_rechts, pt_Fadenkreuz_S_Parameter_Phase.Y)

                    End Using

                    ' Converts the crosshair pixel into an x value and a phase value over the
                    ' phase axis range. The log-magnitude radio button's state is passed as the y
                    ' log flag.
                    Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_Phase_S_Parameter, pt_Fadenkreuz_S_Parameter_Phase.X, pt_Fadenkreuz_S_Parameter_Phase.Y, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, _
                                                                        Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, RadioButton_X_Achse_Log_S_Parameter.Checked, RadioButton_log_Mag_S_Parameter.Checked, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, data_x, data_y)


                    ' The box takes the width of the wider of the two formatted texts.
                    Dim MarkerTextBreite_1 As Integer = e.Graphics.MeasureString(data_x.ToString("#.###"), Font_Marker).Width
                    Dim MarkerTextBreite_2 As Integer = e.Graphics.MeasureString(data_y.ToString("#.###"), Font_Marker).Width

                    If MarkerTextBreite_1 > MarkerTextBreite_2 Then
                        MarkerTextBreite_2 = MarkerTextBreite_1
                    End If

                    ' Values above 1000 or between 0 and 0.01 are shown in scientific notation,
                    ' and that width is not measured, so the box gets a fixed 55 pixels. For
                    ' example, 0.005 prints as 5.000E-03 in a box 65 pixels wide.
                    If data_y > 1000 Or (data_y < 0.01 And data_y > 0) Then
                        MarkerTextBreite_2 = 55
                    End If


                    ' The box is filled white first so plot lines do not show through. It sits 40
                    ' pixels right of and 40 above the crosshair, is 30 high, and holds two text
                    ' rows 37 and 25 pixels above the point.
                    e.Graphics.FillRectangle(Brushes.White, pt_Fadenkreuz_S_Parameter_Phase.X + 40, pt_Fadenkreuz_S_Parameter_Phase.Y - 40, MarkerTextBreite_2 + 10, 30)

                    e.Graphics.DrawLine(Pens.Red, pt_Fadenkreuz_S_Parameter_Phase.X, pt_Fadenkreuz_S_Parameter_Phase.Y, pt_Fadenkreuz_S_Parameter_Phase.X + 40, pt_Fadenkreuz_S_Parameter_Phase.Y - 40)
                    e.Graphics.DrawRectangle(Pens.Red, pt_Fadenkreuz_S_Parameter_Phase.X + 40, pt_Fadenkreuz_S_Parameter_Phase.Y - 40, MarkerTextBreite_2 + 10, 30)


                    e.Graphics.DrawString(data_x.ToString("#.###"), Font_Marker, Brushes.Black, pt_Fadenkreuz_S_Parameter_Phase.X + 45, pt_Fadenkreuz_S_Parameter_Phase.Y - 37)

                    If data_y > 1000 Or (data_y < 0.01 And data_y > 0) Then
                        e.Graphics.DrawString(data_y.ToString("0.000E+00"), Font_Marker, Brushes.Black, pt_Fadenkreuz_S_Parameter_Phase.X + 45, pt_Fadenkreuz_S_Parameter_Phase.Y - 25)
                    Else

                        e.Graphics.DrawString(data_y.ToString("#.###"), Font_Marker, Brushes.Black, pt_Fadenkreuz_S_Parameter_Phase.X + 45, pt_Fadenkreuz_S_Parameter_Phase.Y - 25)

                        MarkerTextBreite_2 = 55
                    End If


                End If

            End If


        End If

        Font_Marker.Dispose()

    End Sub


    ''' <summary>
    ''' Diese Prozedur wandelt die Mausposition in den Picturebox in aktuelle Punktkoordinaten um
    ''' </summary>
    ''' <param name="p_box">Pictureboxname Koordinatenname</param>
    ''' <param name="x">X Position der Maus im picturebox</param>
    ''' <param name="y">Y Position der Maus im picturebox</param>
    ''' <param name="Pixel_offset_zeichenbereich_links">Distanz in Pixel zwischen Zeichenbereichsrand links und Start der Koordinatenursprungs</param>
    ''' <param name="Pixel_offset_zeichenbereich_rechts">Distanz in Pixel zwischen Zeichenbereichsrand rechts und Ende des Koordinatensystems</param>
    ''' <param name="Pixel_offset_zeichenbereich_oben">Distanz in Pixel zwischen Zeichenbereichsrand oben und Ende des Koordinatensystems</param>
    ''' <param name="Pixel_offset_zeichenbereich_unten">Distanz in Pixel zwischen Zeichenbereichsrand unten und Start der Koordinatenachse</param>
    ''' <param name="xLog">Bestimmt ob die x-Achse Linear oder Logarithmisch skaliert ist mit TRUE für Log.</param>
    ''' <param name="yLog">Bestimmt ob die y-Achse Linear oder Logarithmisch skaliert ist mit TRUE für Log.</param>
    ''' <param name="x_Start_Value">Startwert der X-Achse in Werte</param>
    ''' <param name="x_Ende_Value">Endwert der X-Achse in Werte</param>
    ''' <param name="y_Start_Value">Startwert der Y-Achse in Werte</param>
    ''' <param name="y_Ende_Value">Endwert des Y-Achse in Werte</param>
    ''' <param name="data_x">Berechnete Punktwerte der X-Achse in Wert</param>
    ''' <param name="data_y">Berechnete Punktwerte des Y-Achse in Wert</param>
    Public Sub Berechne_Markerdaten_aus_pixel_in_Werte(ByVal p_box As PictureBox, ByVal x As Integer, ByVal y As Integer, ByVal Pixel_offset_zeichenbereich_links As Integer, ByVal Pixel_offset_zeichenbereich_rechts As Integer, _
                                               ByVal Pixel_offset_zeichenbereich_oben As Integer, ByVal Pixel_offset_zeichenbereich_unten As Integer, ByVal xLog As Boolean, ByVal yLog As Boolean, ByVal x_Start_Value As Double, _
                                               ByVal x_Ende_Value As Double, ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByRef data_x As Double, ByRef data_y As Double)

        ' The plot area size is the box size less the left and right, and the top and bottom,
        ' margins. For example, a 600×300 box with margins 50, 50, 20 and 30 gives 500×250.
        Dim bmWidth As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim bmHeight As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        Dim bmWidth_Zeichen_Bereich As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim bmHeight_Zeichen_Bereich As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        ' The bitmap only carries the plot size; its Width and Height feed the formulas. If the
        ' margins add up to the box size or more, the size is zero or negative and the Bitmap
        ' constructor throws an exception.
        Dim bmp As New Bitmap(bmWidth_Zeichen_Bereich, bmHeight_Zeichen_Bereich)
        Dim g As Graphics = Graphics.FromImage(bmp)

        ' Mouse coordinates become relative to the top-left corner of the plot area.
        y -= Pixel_offset_zeichenbereich_oben
        x -= Pixel_offset_zeichenbereich_links

        If yLog = False Then
            ' Test für Mag-log
            If xLog = False Then

                ' Linear x is x_Start + x·(x_Ende − x_Start)/width. For example, width 500, range
                ' 0 to 1000 and relative x 250 give 500. If start equals end, the divisor is
                ' infinite and the result is the start value.
                data_x = x / (bmp.Width / (x_Ende_Value - x_Start_Value)) + x_Start_Value
                ' Pixel rows grow downward, so the distance from the bottom (height − y) is what
                ' gets scaled. For example, height 200, range −180 to 180 and relative y 50 give
                ' 150·360/200 − 180 = 90.
                data_y = ((y - bmp.Height) * -1) / (bmp.Height / (y_Ende_Value - y_Start_Value)) + y_Start_Value

            Else

                ' Log x interpolates in log10 space and raises 10 to the result. For example,
                ' range 1 to 1000, width 300 and relative x 100 give 10^(100·3/300) = 10. Start
                ' and end must be positive, or Log10 yields NaN or negative infinity.
                data_x = 10 ^ (x / (bmp.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) + Math.Log10(x_Start_Value))
                data_y = ((y - bmp.Height) * -1) / (bmp.Height / (y_Ende_Value - y_Start_Value)) + y_Start_Value

            End If
        Else
            ' Test für Phase-log
            If xLog = False Then

                data_x = x / (bmp.Width / (x_Ende_Value - x_Start_Value)) + x_Start_Value
                ' The log y branch measures from height − y − 1, one pixel less than the linear
                ' branch, and then uses the same log10 interpolation.
                data_y = (10 ^ ((bmp.Height - y - 1) / (bmp.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) + Math.Log10(y_Start_Value)))
            Else

                data_x = 10 ^ (x / (bmp.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) + Math.Log10(x_Start_Value))
                data_y = (10 ^ ((bmp.Height - y - 1) / (bmp.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) + Math.Log10(y_Start_Value)))
            End If

        End If

        ' Nothing was drawn on these; they are only released.
        g.Dispose()
        bmp.Dispose()

    End Sub

    ''' <summary>
    ''' Diese Prozedur wandelt die Werte des Koordinatensystems in Punktwerte des Picturebox um.
    ''' </summary>
    ''' <param name="p_box">Pictureboxname Koordinatenname</param>
    ''' <param name="data_x">Berechnete Punktwerte der X-Achse in Wert</param>
    ''' <param name="data_y">Berechnete Punktwerte des Y-Achse in Wert</param>
    ''' <param name="Pixel_offset_zeichenbereich_links">Distanz in Pixel zwischen Zeichenbereichsrand links und Start der Koordinatenursprungs</param>
    ''' <param name="Pixel_offset_zeichenbereich_rechts">Distanz in Pixel zwischen Zeichenbereichsrand rechts und Ende des Koordinatensystems</param>
    ''' <param name="Pixel_offset_zeichenbereich_oben">Distanz in Pixel zwischen Zeichenbereichsrand oben und Ende des Koordinatensystems</param>
    ''' <param name="Pixel_offset_zeichenbereich_unten">Distanz in Pixel zwischen Zeichenbereichsrand unten und Start des Koordinatenachse</param>
    ''' <param name="xLog">Bestimmt ob die x-Achse Linear oder Logarithmisch skaliert ist mit TRUE für Log.</param>
    ''' <param name="yLog">Bestimmt ob die y-Achse Linear oder Logarithmisch skaliert ist mit TRUE für Log.</param>
    ''' <param name="x_Start_Value">Startwert der X-Achse in Werte</param>
    ''' <param name="x_Ende_Value">Endwert des X-Achse in Werte</param>
    ''' <param name="y_Start_Value">Startwert der Y-Achse in Werte</param>
    ''' <param name="y_Ende_Value">Endwert des Y-Achse in Werte</param>
    ''' <param name="x">Berechnete Punktwerte der X-Achse in Punkte</param>
    ''' <param name="y">Berechnete Punktwerte des Y-Achse in Punkte</param>
    Public Sub Berechne_Markerdaten_aus_Werte_in_pixel(ByVal p_box As PictureBox, ByVal data_x As Double, ByVal data_y As Double, ByVal Pixel_offset_zeichenbereich_links As Integer, ByVal Pixel_offset_zeichenbereich_rechts As Integer, _
                                               ByVal Pixel_offset_zeichenbereich_oben As Integer, ByVal Pixel_offset_zeichenbereich_unten As Integer, ByVal xLog As Boolean, ByVal yLog As Boolean, ByVal x_Start_Value As Double, _
                                               ByVal x_Ende_Value As Double, ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByRef x As Integer, ByRef y As Integer)


        ' Maps values back to pixels using the same plot-area size and margins as
        ' Berechne_Markerdaten_aus_pixel_in_Werte. The incoming values of x and y have no effect,
        ' because both are overwritten.
        Dim bmWidth As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim bmHeight As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        Dim bmWidth_Zeichen_Bereich As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim bmHeight_Zeichen_Bereich As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        Dim bmp As New Bitmap(bmWidth_Zeichen_Bereich, bmHeight_Zeichen_Bereich)
        Dim g As Graphics = Graphics.FromImage(bmp)

        y -= Pixel_offset_zeichenbereich_oben
        x -= Pixel_offset_zeichenbereich_links

        If yLog = False Then
            ' Test für Mag-log
            If xLog = False Then

                ' The value's offset from the start is scaled to pixels and rounded when stored in
                ' the Integer. For example, width 500, range 0 to 1000 and data_x 500 give 250,
                ' and a left margin of 50 makes it 300. Nothing clamps the result, and an infinite
                ' or NaN result throws on the conversion to Integer.
                x = bmp.Width / (x_Ende_Value - x_Start_Value) * (data_x - x_Start_Value)
                y = bmp.Height / (y_Ende_Value - y_Start_Value) * (data_y - y_Start_Value)

                x = x + Pixel_offset_zeichenbereich_links
                ' Flips back to screen rows: the height minus the distance from the bottom,
                ' shifted down by the top margin.
                y = (bmp.Height - y) + Pixel_offset_zeichenbereich_oben

            Else

                ' Log x needs positive data and axis limits. The position is data's share of the
                ' log10 span from start to end.
                x = bmp.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(data_x) - Math.Log10(x_Start_Value))
                y = bmp.Height / (y_Ende_Value - y_Start_Value) * (data_y - y_Start_Value)

                x = x + Pixel_offset_zeichenbereich_links
                y = (bmp.Height - y) + Pixel_offset_zeichenbereich_oben
            End If
        Else
            ' Test für Phase-log
            If xLog = False Then

                x = bmp.Width / (x_Ende_Value - x_Start_Value) * (data_x - x_Start_Value)
                ' Log y uses the same log10 share, without the one-pixel shift that the
                ' pixel-to-value conversion applies.
                y = bmp.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(data_y) - Math.Log10(y_Start_Value))

                x = x + Pixel_offset_zeichenbereich_links
                y = (bmp.Height - y) + Pixel_offset_zeichenbereich_oben


            Else

                x = bmp.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(data_x) - Math.Log10(x_Start_Value))
                y = bmp.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(data_y) - Math.Log10(y_Start_Value))

                x = x + Pixel_offset_zeichenbereich_links
                y = (bmp.Height - y) + Pixel_offset_zeichenbereich_oben

            End If

        End If

        g.Dispose()
        bmp.Dispose()

    End Sub


#End Region

    ''' <summary>
    ''' Diese Prozedur schreibt die alle berechnete Markerwerte in ein Array welche es später in eine Textbox klassifiziert.
    ''' </summary>
    Public Sub berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_S_Parameter()
        Dim i As Integer
        Dim x As Integer


        Dim Znz As Integer



        ' The table is hidden first and shown only after the values are computed, so an early exit
        ' or an empty marker array leaves it hidden.
        PictureBox_S_Parameter_Marker.Visible = False

        Dim data_x As Double
        Dim data_y As Double

        If pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0) <> Nothing Then

            ' Starts with one empty slot. Each added graph fills the last slot and the array grows
            ' by one, so the list keeps an empty slot at the end and real entries run from 0 to
            ' UBound−1.
            Dim Liste_ausgewaehlter_Grafen(0) As My_S_Parameter_Node

            ' If aktueller_Node is Nothing, the list stays empty.
            If Not IsNothing(aktueller_Node) Then
                ' For a top-level current node, the graphs are all children of top-level nodes
                ' whose background equals the selection colour. Otherwise the search helper fills
                ' the same list, starting from each top-level node.
                If IsNothing(aktueller_Node.Parent) = True Then

                    For i = 0 To TreeView_S_parameter.Nodes.Count - 1

                        If TreeView_S_parameter.Nodes(i).BackColor = Knoten_Selektiert_Back_Farbe Then


                            For Each Kind_Knoten As My_S_Parameter_Node In TreeView_S_parameter.Nodes(i).Nodes
                                Liste_ausgewaehlter_Grafen(UBound(Liste_ausgewaehlter_Grafen)) = Kind_Knoten
                                ReDim Preserve Liste_ausgewaehlter_Grafen(UBound(Liste_ausgewaehlter_Grafen) + 1)
                            Next
                        End If

                    Next

                Else
                    For Each N_Knoten As My_S_Parameter_Node In TreeView_S_parameter.Nodes

                        Suche_alle_Selektierten_Knoten_S_Parameter(N_Knoten, Liste_ausgewaehlter_Grafen)
                    Next

                End If
            End If

            ' With no graph selected, only the grid is redrawn and the method returns with the
            ' table hidden.
            If Liste_ausgewaehlter_Grafen(0) Is Nothing Then
                zeichne_das_Raster()
                Exit Sub
            End If



            ' Last real index, leaving out the empty slot at the end; the marker bound below
            ' follows the same rule.
            Dim Znz_Node_END As Integer = UBound(Liste_ausgewaehlter_Grafen) - 1

            Dim Znz_Marker_END As Integer = UBound(pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array) - 1


            Dim Temp_data_x As Double
            Dim Temp_data_y As Double
            Dim index As Integer
            ' Index 0 to 3 of the first dimension holds frequency, first value, second value and
            ' graph text; the second dimension is the graph and the third the marker. Numbers are
            ' stored as strings and read back with CDbl when drawn.
            Dim Marker_Werte_in_Daten(,,) As String = New String(3, Znz_Node_END, Znz_Marker_END) {}

            Dim x1 As Double
            Dim x2 As Double
            Dim y1 As Double
            Dim y2 As Double

            For Z = 0 To Znz_Marker_END   'Für jeden Marker sind die Daten jeden Grafen serch, und in Array speichern

                ' Converts over the magnitude box and its axis range. Only the x result is used
                ' afterwards.
                Call Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_Mag_S_Parameter, pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(Z).X, pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(Z).Y, _
                                                                Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, _
                                               Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, RadioButton_X_Achse_Log_S_Parameter.Checked, RadioButton_log_Mag_S_Parameter.Checked, x_Achse_Start_Wert_S_Parameter, _
                                               x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, data_x, data_y)

                Temp_data_x = data_x

                For A = 0 To Znz_Node_END


                    ' Row 0 holds x. Rows 1 and 2 hold the two series chosen by the display mode:
                    ' log or linear magnitude with phase, or real and imaginary parts. Any other
                    ' mode leaves zeros, and each series must be at least as long as x_data_Node.
                    Dim Node_Daten(,) As Double = New Double(2, UBound(Liste_ausgewaehlter_Grafen(A).x_data_Node)) {}

                    If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then
                        For index = 0 To UBound(Liste_ausgewaehlter_Grafen(A).x_data_Node)
                            Node_Daten(0, index) = Liste_ausgewaehlter_Grafen(A).x_data_Node(index)
                            Node_Daten(1, index) = Liste_ausgewaehlter_Grafen(A).y_data_Node_MAG_LOG(index)
                            Node_Daten(2, index) = Liste_ausgewaehlter_Grafen(A).y_data_Node_Phase(index)
                        Next
                    End If
                    If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                        For index = 0 To UBound(Liste_ausgewaehlter_Grafen(A).x_data_Node)
                            Node_Daten(0, index) = Liste_ausgewaehlter_Grafen(A).x_data_Node(index)
                            Node_Daten(1, index) = Liste_ausgewaehlter_Grafen(A).y_data_Node_MAG_Lin(index)
                            Node_Daten(2, index) = Liste_ausgewaehlter_Grafen(A).y_data_Node_Phase(index)
                        Next
                    End If
                    If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then
                        For index = 0 To UBound(Liste_ausgewaehlter_Grafen(A).x_data_Node)
                            Node_Daten(0, index) = Liste_ausgewaehlter_Grafen(A).x_data_Node(index)
                            Node_Daten(1, index) = Liste_ausgewaehlter_Grafen(A).y_data_Node_RE(index)
                            Node_Daten(2, index) = Liste_ausgewaehlter_Grafen(A).y_data_Node_IM(index)
                        Next
                    End If


                    ' Finds the first index whose x is not below the marker frequency. If there is
                    ' none, i ends at UBound+1.
                    For i = 0 To UBound(Node_Daten, 2)

                        If Temp_data_x <= Node_Daten(0, i) Then

                            Exit For
                        End If
                    Next
                    ' Clamping to 1..UBound keeps i−1 and i a valid pair of neighbours, so markers
                    ' beyond the data extrapolate from the first or last segment. Each graph needs
                    ' at least two points; with one point the clamp gives index 1, which is out of
                    ' range.
                    i = Math.Max(1, Math.Min(i, UBound(Node_Daten, 2)))

                    Marker_Werte_in_Daten(0, A, Z) = Temp_data_x

                    x1 = Node_Daten(0, i - 1)
                    x2 = Node_Daten(0, i)

                    y1 = Node_Daten(1, i - 1)
                    y2 = Node_Daten(1, i)

                    ' Linear interpolation between the two neighbours. For example, x 200 and 300
                    ' with values −10 and −20 and a marker at 250 give −10 + (−10/100)·50 = −15.
                    ' Equal neighbouring x values divide by zero.
                    Marker_Werte_in_Daten(1, A, Z) = (y2 - y1) / (x2 - x1) * (Temp_data_x - x1) + y1

                    y1 = Node_Daten(2, i - 1)
                    y2 = Node_Daten(2, i)

                    Marker_Werte_in_Daten(2, A, Z) = (y2 - y1) / (x2 - x1) * (Temp_data_x - x1) + y1
                    ' The graph text later heads that graph's column.
                    Marker_Werte_in_Daten(3, A, Z) = Liste_ausgewaehlter_Grafen(A).Text

                Next
            Next
            PictureBox_S_Parameter_Marker.Visible = True


            ' The table is drawn only after every marker and graph is filled in.
            Marker_Picture_Box_Zeichnen(PictureBox_S_Parameter_Marker, Marker_Werte_in_Daten)

        End If
    End Sub

    ''' <summary>
    ''' Works in two passes. It first measures the widest text of each column on a scratch bitmap to
    ''' find the box size, then draws the table into a new bitmap that becomes the background image.
    ''' Dimension 2 of the array must be the graphs and dimension 3 the markers.
    ''' </summary>
    Public Sub Marker_Picture_Box_Zeichnen(ByVal p_box As PictureBox, ByVal Marker_Werte_in_Daten As Array)

        Dim Font_Marker As New Font("Arial", 8)

        Dim bmp_Messen As New Bitmap(p_box.Width, p_box.Height)
        Dim g As Graphics = Graphics.FromImage(bmp_Messen)

        Dim höhe As Integer
        Dim Text As String
        ' Row height is the text height plus 5 pixels of spacing.
        Dim hoehe_text As Integer = Math.Round(g.MeasureString("test", Font_Marker).Height) + 5
        Dim Temp_breite As Integer = hoehe_text / 2 - 2

        Dim i As Integer
        Dim breite As Integer = 10


        'aller Marker werde die höhle suchen
        Dim Znz_Grafen As Integer = UBound(Marker_Werte_in_Daten, 2)
        Dim Znz_Marker As Integer = UBound(Marker_Werte_in_Daten, 3)


        Dim A As Integer
        Dim Text_X As String
        Dim Text_Y As String
        ' Index 0 is the marker label column, index 1 the frequency column and each later index
        ' one graph, so the array has a column for every graph plus two.
        Dim Max_Breite_Array(Znz_Grafen + 2) As Integer
        Dim Max_Breite_Array_Temp As Integer


        Max_Breite_Array_Temp = 0
        For i = 0 To Znz_Marker
            If (Math.Round(g.MeasureString("M" + (i + 1).ToString + " : ", Font_Marker).Width) + 5) > Max_Breite_Array_Temp Then
                Max_Breite_Array_Temp = Math.Round(g.MeasureString("M" + (i + 1).ToString + " : ", Font_Marker).Width) + 5
            End If
        Next
        Max_Breite_Array(0) = Max_Breite_Array_Temp


        Max_Breite_Array_Temp = 0

        ' The frequency column starts at the header width and widens to the longest frequency
        ' text, plus 20 pixels. Only graph 0 is read, because every graph holds the same frequency
        ' for a given marker.
        Text = "f[MHz]"
        Max_Breite_Array_Temp = Math.Round(g.MeasureString(Text, Font_Marker).Width) + 5
        'Die Längste Textbreite im array speichern um später die breite zu berechnen
        For i = 0 To Znz_Marker

            Text = CDbl(Marker_Werte_in_Daten(0, 0, i)).ToString("#.###")
            If (Math.Round(g.MeasureString(Text, Font_Marker).Width) + 5) > Max_Breite_Array_Temp Then
                Max_Breite_Array_Temp = Math.Round(g.MeasureString(Text, Font_Marker).Width) + 5

            End If
        Next
        Max_Breite_Array(1) = Max_Breite_Array_Temp + 20


        ' Each graph column fits both its name and the "value / value" text in scientific
        ' notation, plus 20 pixels.
        For A = 0 To Znz_Grafen
            Max_Breite_Array_Temp = 0
            For i = 0 To Znz_Marker

                Text = Marker_Werte_in_Daten(3, A, i)
                Max_Breite_Array_Temp = Math.Max(Max_Breite_Array_Temp, Math.Round(g.MeasureString(Text, Font_Marker).Width) + 5)

                Text_X = CDbl(Marker_Werte_in_Daten(1, A, i)).ToString("0.000E+00")
                Text_Y = CDbl(Marker_Werte_in_Daten(2, A, i)).ToString("0.000E+00")

                Text = Text_X + " / " + Text_Y
                'Die Längste Textbreite im array speichern um später die breite zu berechnen
                If (Math.Round(g.MeasureString(Text, Font_Marker).Width) + 5) > Max_Breite_Array_Temp Then
                    Max_Breite_Array_Temp = Math.Round(g.MeasureString(Text, Font_Marker).Width) + 5

                End If
            Next
            Max_Breite_Array(A + 2) = Max_Breite_Array_Temp + 20
        Next

        Dim ges_Breite As Integer = 0

        For A = 0 To UBound(Max_Breite_Array)
            ges_Breite = ges_Breite + Max_Breite_Array(A)
        Next

        ' After the last loop i equals the marker count, so the height is row height × (markers +
        ' 2). For example, 3 markers with 18-pixel rows give 90, room for a header row, the marker
        ' rows and the 10-pixel top offset.
        höhe = hoehe_text * (i + 2)


        ' The box is resized before the drawing bitmap is created from its size.
        p_box.Height = höhe

        p_box.Width = ges_Breite + 10

        Dim MyBMP As New Bitmap(p_box.Width, p_box.Height)
        Dim g1 As Graphics = Graphics.FromImage(MyBMP)


        g1.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g1.FillRectangle(Brushes.White, 0, 0, p_box.Width, p_box.Height)

        'Zeichen Stift definieren

        Dim Zeichenstift_MARKER As New Pen(Color.Black, 3)
        Dim rechteck_Größe As Integer

        Zeichenstift_MARKER.DashStyle = Drawing2D.DashStyle.Solid
        Zeichenstift_MARKER.Color = Color.Black

        Dim Y_Koordinate_1 As Integer = breite
        Dim Y_Koordinate_2 As Integer
        Dim Textbreite_Addition As Integer = 5

        ' The header row is drawn at y 10, and the marker rows start one row below it.
        Y_Koordinate_2 = hoehe_text + breite

        'Zeichnet die Graue Hintergrund Rechtecke
        For i = 0 To Znz_Marker
            ' Rows with an even index get a light grey band.
            If i Mod 2 = 0 Then

                g1.FillRectangle(Brushes.LightGray, 0, i * hoehe_text + Y_Koordinate_2, p_box.Width, hoehe_text)
            End If

        Next

        'Text in Rechteck setzen

        'Zeichnet zuest die erste Spalt ( M 1:, M 2 :...)
        For i = 0 To Znz_Marker

            g1.DrawString("M" + (i + 1).ToString + " : ", Font_Marker, Brushes.Black, Textbreite_Addition, i * hoehe_text + Y_Koordinate_2)
        Next

        'Zeichnet zweite Spalt (f[MHz]
        Text = "f[MHz]"
        ' Column headers share the top row; marker rows start at Y_Koordinate_2.
        g1.DrawString(Text, Font_Marker, Brushes.Black, Max_Breite_Array(0) + Textbreite_Addition, Y_Koordinate_1)

        For i = 0 To Znz_Marker

            Text = CDbl(Marker_Werte_in_Daten(0, 0, i)).ToString("#.###")

            g1.DrawString(Text, Font_Marker, Brushes.Black, Max_Breite_Array(0) + Textbreite_Addition, i * hoehe_text + Y_Koordinate_2)
        Next

        Dim breite_Koordinate As Integer

        Dim Z As Integer


        breite_Koordinate = 0
        ' breite_Koordinate sums the widths of columns 0..Z, and adding the width of column Z+1
        ' puts graph Z after the frequency column and the earlier graphs. For example, widths 30,
        ' 60 and 120 place graph 0 at 95 and graph 1 at 215.
        For Z = 0 To Znz_Grafen

            breite_Koordinate = breite_Koordinate + Max_Breite_Array(Z)

            Text = Marker_Werte_in_Daten(3, Z, 0)

            ' The column header is the graph text stored with marker 0.
            g1.DrawString(Text, Font_Marker, Brushes.Black, breite_Koordinate + Max_Breite_Array(Z + 1) + Textbreite_Addition, Y_Koordinate_1)

            For i = 0 To Znz_Marker

                Text_X = CDbl(Marker_Werte_in_Daten(1, Z, i)).ToString("0.000E+00")
                Text_Y = CDbl(Marker_Werte_in_Daten(2, Z, i)).ToString("0.000E+00")

                Text = Text_X + " / " + Text_Y

                g1.DrawString(Text, Font_Marker, Brushes.Black, breite_Koordinate + Max_Breite_Array(Z + 1) + Textbreite_Addition, i * hoehe_text + Y_Koordinate_2)

            Next
        Next

        Zeichenstift_MARKER.Color = Color.LightGray
        Zeichenstift_MARKER.Width = 1

        ' A 1-pixel light grey frame is drawn, inset so it fits inside the bitmap.
        g1.DrawRectangle(Zeichenstift_MARKER, 0, 0, p_box.Width - 3, p_box.Height - 3)

        ' The old background image is disposed before it is replaced. The box keeps MyBMP, so it
        ' is not disposed here, and Zoom scales it to the box.
        If p_box.BackgroundImage IsNot Nothing Then p_box.BackgroundImage.Dispose()
        p_box.BackgroundImage = Nothing
        p_box.BackgroundImage = MyBMP
        p_box.SizeMode = PictureBoxSizeMode.Zoom

        MyBMP = Nothing
        g1.Dispose()
        g1 = Nothing
        Zeichenstift_MARKER.Dispose()
        Font_Marker.Dispose()
        ' Only the scratch measuring bitmap and its graphics are released here.
        g.Dispose()
        bmp_Messen.Dispose()


    End Sub


End Class
