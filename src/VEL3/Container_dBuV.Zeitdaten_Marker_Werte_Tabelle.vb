Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'X-Achsen Limit im Rahmen von Zoom 
    'Y-Achsen Limit im Rahmen von Zoom


    'markierte Punkte mit der rechten Maustaste im Rahmen von Marker



    Public Sub berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_dBuV_Zeitdaten()
        ' Stays hidden unless the table is drawn at the end.
        PictureBox_dBuV_Zeitdaten_Marker.Visible = False

        ' An unset first marker leaves the marker box hidden, because it was hidden just above.
        If pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) = Point.Empty Then
            Exit Sub
        End If

        'zuerst anzahl selektierter Grafen herausbekommen
        'alle selektierten Grafen kommen in ein Array: Seq_Node_Grafen_Collection()


        Dim Seq_Node_Grafen_Collection(0) As My_dBuV_Node


        If TreeView_dBuV.SelectedNode IsNot Nothing Then
            'es gibt einen selektierten Node
            If InStr(TreeView_dBuV.SelectedNode.Name, "Hauptknoten") Then
                'wenn Hauptknoten selektiert: Alle Knoten sind aktiv selektiert
                For Each Node As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
                    'Node_Selektiert_Prüfike: Durchlauf der Child-Knoten        
                    Seq_Node_Grafen_Collection(UBound(Seq_Node_Grafen_Collection)) = Node
                    ReDim Preserve Seq_Node_Grafen_Collection(UBound(Seq_Node_Grafen_Collection) + 1)
                Next

            Else
                'alle Knoten sind entsprechend der Hintergrundfarbe selektiert
                For Each Node As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
                    'Node_Selektiert_Prüfike: Durchlauf der Child-Knoten        

                    If Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        Seq_Node_Grafen_Collection(UBound(Seq_Node_Grafen_Collection)) = Node
                        ReDim Preserve Seq_Node_Grafen_Collection(UBound(Seq_Node_Grafen_Collection) + 1)
                    End If
                Next

            End If
        End If

        If TreeView_dBuV.SelectedNode Is Nothing Then
            ' Without this check Nodes(0) would throw on an empty tree; when a node is selected
            ' the tree cannot be empty.
            If TreeView_dBuV.Nodes.Count = 0 Then Exit Sub
            'alle Knoten sind entsprechend der Hintergrundfarbe selektiert
            For Each Node As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
                'Node_Selektiert_Prüfike: Durchlauf der Child-Knoten        

                If Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    Seq_Node_Grafen_Collection(UBound(Seq_Node_Grafen_Collection)) = Node
                    ReDim Preserve Seq_Node_Grafen_Collection(UBound(Seq_Node_Grafen_Collection) + 1)
                End If
            Next

        End If

        ' Index 0 empty means no curve was collected: none has the selection colour, or node 0 has
        ' no children.
        If Seq_Node_Grafen_Collection(0) Is Nothing Then
            Exit Sub
        End If

        'berechne aus all den Selektierten Grafen, die Werte:
        Dim N_selektierter_Grafen As Integer
        ' Every add grows the array by one, so it always ends with one empty slot; UBound - 1 is
        ' the last filled index. Example: 3 chosen curves give UBound 3 and indices 0 to 2.
        N_selektierter_Grafen = UBound(Seq_Node_Grafen_Collection) - 1
        Dim N_ausgewählte_Marker_Punkte As Integer
        ' The loop below runs from 0 to UBound - 1, so the last element of the marker array is
        ' never evaluated.
        N_ausgewählte_Marker_Punkte = UBound(pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array) - 1

        '3. Dimension, da jeder GrafenName auch mit gespeichert wird
        '2. Dimension = Ypixel mit Wert, dann Ypixelwert in 1. Dimension. 
        Dim Marker_Werte_in_Daten(1, N_selektierter_Grafen, N_ausgewählte_Marker_Punkte) As String
        Dim schelektierte_Grafen_Namen(N_selektierter_Grafen) As String
        Dim x, y As Double

        For n2 = 0 To N_ausgewählte_Marker_Punkte
            ' False, False selects linear axes on both sides; the zoom limits set the value range.
            Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Zeitdaten, pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(n2).X, _
            pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(n2).Y, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, _
            Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, _
            x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, _
            x, y)
            'jetzt sind x und y die exakten Positionen in Daten in x und y

            'alle selektierter Datensätze Grafen (anzahl: N_selektierter_Grafen), dann die x_werte mit datensatz, welches auf x bzw x_daten interpoliert wird.
            Dim x_data_Node() As Decimal
            Dim y_data_Node() As Decimal
            Dim n1 As Integer
            Dim x1, x2, y1, y2 As Double
            Dim y_Daten_Interpol As Double
            y_Daten_Interpol = 0

            For n3 = 0 To N_selektierter_Grafen

                'sollte ausgewähler Kurvensatz ausserhalb x-grenzen (also echt kleiner) sein als die erste Wert,
                '           y_Daten_Interpol wird als opt direkt auf den ersten wert gesetzt

                x_data_Node = Seq_Node_Grafen_Collection(n3).x_data_Node
                y_data_Node = Seq_Node_Grafen_Collection(n3).y1_data_Node

                'Interpolation/Intervall für x: x aus x_data herum finden.
                'x1 < x < x2


                schelektierte_Grafen_Namen(n3) = Seq_Node_Grafen_Collection(n3).Text

                ' Linear search for the first sample at or right of x; this needs x_data_Node in
                ' ascending order. If no sample matches, VB leaves n1 at UBound + 1 after the
                ' loop.
                For n1 = 0 To UBound(x_data_Node)
                    If x <= x_data_Node(n1) Then Exit For
                Next
                'n1 hat jetzt den wert des kleinsten Intervall n2

                If n1 > UBound(x_data_Node) Then
                    'dann ist ausserhalb des letzen x-Wertes
                    n1 = UBound(x_data_Node)

                    ' Right of the last sample the voltage is stored as 0, not clamped to the last
                    ' value; GoTo only moves on to the next curve.
                    Marker_Werte_in_Daten(0, n3, n2) = CStr(x)
                    'opt geht über angegeben grafen max, daher = 0
                    Marker_Werte_in_Daten(1, n3, n2) = 0
                    GoTo skip_
                ElseIf n1 = 0 Then
                    'dann ist vor dem ersten x-Wert
                    Marker_Werte_in_Daten(0, n3, n2) = CStr(x)
                    ' Left of or exactly on the first sample, the first voltage is taken without
                    ' interpolation.
                    Marker_Werte_in_Daten(1, n3, n2) = CStr(CDbl(y_data_Node(0)))
                Else
                    'dann ist innerhalb

                    Marker_Werte_in_Daten(0, n3, n2) = CStr(x)
                    x1 = x_data_Node(n1 - 1)
                    x2 = x_data_Node(n1)
                    ' y1_data_Node is indexed with the x indices, so it needs at least as many
                    ' elements as x_data_Node.
                    y1 = y_data_Node(n1 - 1)
                    y2 = y_data_Node(n1)
                    ' Here x1 < x <= x2 holds, so x2 - x1 is never zero for ascending data.
                    ' Example: x1 = 1, x2 = 3, y1 = 10, y2 = 20, x = 2 gives 15.
                    y_Daten_Interpol = (y2 - y1) / (x2 - x1) * (x - x1) + y1
                    Marker_Werte_in_Daten(1, n3, n2) = CStr(y_Daten_Interpol)
                End If
skip_:
            Next
        Next

        PictureBox_dBuV_Zeitdaten_Marker.Visible = True
        Marker_Picture_Box_Zeichnen_dBuV_Zeitdaten(PictureBox_dBuV_Zeitdaten_Marker, Marker_Werte_in_Daten, schelektierte_Grafen_Namen)


    End Sub

    Public Sub Marker_Picture_Box_Zeichnen_dBuV_Zeitdaten(ByVal p_box As System.Windows.Forms.PictureBox, _
    ByVal Marker_Werte_in_Daten As System.Array, ByVal Grafen_Name As System.Array)

        'Zeichnet in die Markier Picture Box die Werte und die Grafen im Gegensatz zu dem Zeichnen im Hauptbereich
        'Achtung: die Array-Reihenfolge ist absolut verschieden, aber trotzdem implementiert

        Dim Font_Deutsch As New Font("Arial", 8)
        ' This bitmap only serves MeasureString; drawing uses a new one after the box is resized.
        Dim Mess_Bild As New Bitmap(p_box.Width, p_box.Height)
        Dim Graf As Graphics = System.Drawing.Graphics.FromImage(Mess_Bild)
        Dim Texthöhe As Integer
        Texthöhe = (Math.Round(Graf.MeasureString("test", Font_Deutsch).Height) + 5)
        Dim Texthoch2 As Integer = Texthöhe / 2 - 2

        'momentane Zeichenposition:
        Dim mz_x As Integer
        Dim mz_y As Integer
        Dim Y_Achsen_Start_Versatz As Integer
        Y_Achsen_Start_Versatz = 10
        'minimale Breite, die durch die Anzahl Zeilen und größte Anzahlen der Marker-Werte bestimmt wird.

        Dim N_ausgewählte_Marker_Punkte As Integer
        Dim selektierte_Grafen As Integer
        selektierte_Grafen = UBound(Marker_Werte_in_Daten, 2)
        N_ausgewählte_Marker_Punkte = UBound(Marker_Werte_in_Daten, 3)

        Dim n, m, max As Integer

        Dim spalte_x(selektierte_Grafen + 2) As Integer

        'spaltenbreite gibt es nur 5: Markername, x, y, ... andere Parameter
        Dim aktuell_Text As String

        mz_x = 0

        'Erste Spalte: Luxmarkername

        For n = 0 To N_ausgewählte_Marker_Punkte
            If (Math.Round(Graf.MeasureString("M" & (n + 1 & " : "), Font_Deutsch).Width) + 5) > mz_x Then
                mz_x = (Math.Round(Graf.MeasureString("M" & n & " : ", Font_Deutsch).Width) + 5)
            End If
        Next

        spalte_x(0) = mz_x

        'Zweite Spalte: x-Wert
        mz_x = 0
        aktuell_Text = ("t[s]")
        mz_x = (Math.Round(Graf.MeasureString(aktuell_Text, Font_Deutsch).Width) + 5)

        For n = 0 To N_ausgewählte_Marker_Punkte
            ' The time column reads curve 0 only; this works because the same x is stored for
            ' every curve of one marker.
            aktuell_Text = (CType(Marker_Werte_in_Daten(0, 0, n), Double).ToString("0.000E+00"))

            If (Math.Round(Graf.MeasureString(aktuell_Text, Font_Deutsch).Width) + 5) > mz_x Then
                mz_x = (Math.Round(Graf.MeasureString(aktuell_Text, Font_Deutsch).Width) + 5)
            End If
        Next

        spalte_x(1) = mz_x + 20



        'Dritte Spalte: y-Werte: jeder Grafenname hat eine Spalte
        For m = 0 To selektierte_Grafen
            mz_x = 0

            For n = 0 To N_ausgewählte_Marker_Punkte
                aktuell_Text = (CType(Marker_Werte_in_Daten(1, m, n), String))

                'Der erste Wert wird als maximale Wert eingetragen und immer der grössere genommen
                mz_x = (Math.Round(Graf.MeasureString(aktuell_Text, Font_Deutsch).Width) + 5)

                aktuell_Text = (CType(Marker_Werte_in_Daten(1, m, n), Double).ToString("0.000E+00"))

                If (Math.Round(Graf.MeasureString(aktuell_Text, Font_Deutsch).Width) + 5) > mz_x Then
                    mz_x = (Math.Round(Graf.MeasureString(aktuell_Text, Font_Deutsch).Width) + 5)
                End If
            Next

            spalte_x(m + 2) = mz_x + 20

        Next


        'Markernamenbreite, Kurvennamenbreite, Überschriften:.....
        Dim Marker_Bedeutungsbreite As Integer
        Marker_Bedeutungsbreite = 5


        'die Y-Position
        mz_y = Texthoch2
        Dim Y_Text_Höhe As New Integer
        ' After the loop above, n holds N_ausgewählte_Marker_Punkte + 1, so the height is Texthöhe
        ' * (markers + 3): two header rows, one row per marker and a margin. Example: 3 markers,
        ' Texthöhe 18 gives 18 * 5 + 18 = 108 px. Moving or removing the loop before this line
        ' changes the height.
        Y_Text_Höhe = Texthöhe * (n + 2)
        Y_Text_Höhe = Y_Text_Höhe + Texthöhe

        p_box.Height = Y_Text_Höhe


        'Nun die Breite der Panelbox festlegen........
        p_box.Width = 30 + 350 * (selektierte_Grafen + 1)
        'Denn zu den Werten (Zeilen: Markername, x-, y-Werte), kommen noch die Spalten hinzu

        'aufgrund neugröße muss Graf weider hergestellt werden......
        Dim Bild As New Bitmap(p_box.Width, p_box.Height)
        Dim Grafik As Graphics = System.Drawing.Graphics.FromImage(Bild)

        Grafik.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Grafik.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        'Hintergrund färben
        Grafik.FillRectangle(Brushes.White, 0, 0, p_box.Width, p_box.Height)

        'einen Schwarzen Stift erzeugen:
        Dim Stift_für_Mark_Schwarz As New Pen(Color.Black, 3)
        Stift_für_Mark_Schwarz.DashStyle = Drawing2D.DashStyle.Solid
        Stift_für_Mark_Schwarz.Color = Color.Black

        Dim y_Alternativ_Hg As Integer

        Dim y_Kurvenname As Integer

        Dim y_x_Name As Integer


        y_Kurvenname = Y_Achsen_Start_Versatz
        y_Alternativ_Hg = y_Kurvenname + Texthöhe

        y_x_Name = Y_Achsen_Start_Versatz + Texthöhe + Texthöhe

        '***************************************************
        '********Zweite Farbe für Alternativbezeichnung
        '**************************************************
        For n = 0 To N_ausgewählte_Marker_Punkte
            ' Even indices are shaded, that is rows M1, M3 and so on.
            If n Mod 2 = 0 Then
                Grafik.FillRectangle(Brushes.LightGray, 0, (n * Texthöhe + y_x_Name), p_box.Width, Texthöhe)
            End If
        Next


        '***************************************************
        '********Ende Zweite Farbe für Alternativbezeichnung
        '**************************************************


        '*****erste Spalte: Markernamen
        For n = 0 To N_ausgewählte_Marker_Punkte
            Grafik.DrawString(("M" & (n + 1 & " : ")), Font_Deutsch, Brushes.Black, Marker_Bedeutungsbreite, _
            (n * Texthöhe + y_x_Name))
        Next


        Dim aktueller_x_versatz, aktueller_y_versatz As Integer

        aktueller_x_versatz = 0

        For m = 0 To selektierte_Grafen
            'diese Schleife für eine Kurve und für alle Marker. Pro Kurve einen durchlauf

            aktueller_y_versatz = 10

            aktuell_Text = CType(Grafen_Name(m), String)
            Grafik.DrawString(aktuell_Text, Font_Deutsch, Brushes.Black, _
            (aktueller_y_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), y_Kurvenname)

            aktueller_y_versatz = 0
            aktuell_Text = ("t[s]")

            Grafik.DrawString(aktuell_Text, Font_Deutsch, Brushes.Black, _
            (aktueller_y_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), y_Alternativ_Hg)

            aktueller_y_versatz = 75
            aktuell_Text = ("U[V]")

            Grafik.DrawString(aktuell_Text, Font_Deutsch, Brushes.Black, _
            (aktueller_y_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), y_Alternativ_Hg)


            aktueller_y_versatz = 145
            aktuell_Text = ("delta t[s]")

            Grafik.DrawString(aktuell_Text, Font_Deutsch, Brushes.Black, _
            (aktueller_y_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), y_Alternativ_Hg)

            aktueller_y_versatz = 220
            aktuell_Text = ("delta f[MHz]")
            aktuell_Text = ("delta f[Hz]")

            Grafik.DrawString(aktuell_Text, Font_Deutsch, Brushes.Black, _
            (aktueller_y_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), y_Alternativ_Hg)


            Dim zeit_ As String
            Dim U_y_ As String
            Dim dt_ As String
            Dim df_ As String
            Dim delta_t As Double
            Dim delta_f As Double

            For n = 0 To N_ausgewählte_Marker_Punkte
                'x-Datei des Marker in diesem Grafen in Zeilen

                zeit_ = CType(Marker_Werte_in_Daten(0, 0, n), Double).ToString("0.000E+00")
                U_y_ = CType(Marker_Werte_in_Daten(1, m, n), Double).ToString("0.000E+00")

                ' The first marker has no predecessor, so it shows no delta.
                If n = 0 Then
                    dt_ = "----"
                    df_ = "----"
                Else
                    ' The delta is between neighbouring markers in click order, made positive.
                    ' Example: 1.0E-3 s and 1.5E-3 s give 5.0E-4 s and 2000 Hz. Two markers at the
                    ' same time give 1 / 0, which is Infinity for Double and throws nothing.
                    delta_t = CType(Marker_Werte_in_Daten(0, m, n), Double) - CType(Marker_Werte_in_Daten(0, m, n - 1), Double)
                    delta_t = Math.Abs(delta_t)
                    delta_f = 1 / delta_t

                    dt_ = delta_t.ToString("0.000E+00")
                    df_ = delta_f.ToString("0.000E+00")
                    ' Only this result is drawn; converting to Single keeps about 7 significant
                    ' digits.
                    df_ = wandle_Zahl_in_m_u_n_p_neu(CType(delta_f, Single))
                End If


                aktueller_x_versatz = 0
                Grafik.DrawString(zeit_, Font_Deutsch, Brushes.Black, _
                (aktueller_x_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), _
                (n * Texthöhe + y_x_Name))

                aktueller_x_versatz = 75
                Grafik.DrawString(U_y_, Font_Deutsch, Brushes.Black, _
                (aktueller_x_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), _
                (n * Texthöhe + y_x_Name))

                aktueller_x_versatz = 150
                Grafik.DrawString(dt_, Font_Deutsch, Brushes.Black, _
                (aktueller_x_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), _
                (n * Texthöhe + y_x_Name))


                aktueller_x_versatz = 225
                Grafik.DrawString(df_, Font_Deutsch, Brushes.Black, _
                (aktueller_x_versatz + spalte_x(0) + Marker_Bedeutungsbreite + (350 * (m))), _
                (n * Texthöhe + y_x_Name))


            Next
        Next

        'die Umrandung
        Stift_für_Mark_Schwarz.Color = Color.LightGray
        Stift_für_Mark_Schwarz.Width = 1


        Grafik.DrawRectangle(Stift_für_Mark_Schwarz, 0, 0, _
        p_box.Width - 3, p_box.Height - 3)

        Dim altes_Bild As Image = p_box.BackgroundImage
        p_box.BackgroundImage = Nothing
        If altes_Bild IsNot Nothing Then altes_Bild.Dispose()

        p_box.BackgroundImage = Bild
        ' Zoom keeps the table's aspect ratio when the box size differs from the image.
        p_box.SizeMode = PictureBoxSizeMode.Zoom
        Bild = Nothing
        Grafik.Dispose()
        Grafik = Nothing
        Graf.Dispose()
        Mess_Bild.Dispose()
        Font_Deutsch.Dispose()
        Stift_für_Mark_Schwarz.Dispose()

    End Sub

    Public Sub Berechne_Markerdaten_aus_pixel_in_Werte(ByVal p_box As System.Windows.Forms.PictureBox, ByVal x As Integer, ByVal y As Integer, _
        ByVal Pixel_offset_zeichenbereich_links As Integer, ByVal Pixel_offset_zeichenbereich_rechts As Integer, _
        ByVal Pixel_offset_zeichenbereich_oben As Integer, ByVal Pixel_offset_zeichenbereich_unten As Integer, ByVal xLog As Boolean, ByVal yLog As Boolean, _
    ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double, ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByRef data_x As Double, ByRef data_y As Double)

        Dim Hilfs_zeichen_bereich_breite As Integer
        Dim Hilfs_zeichen_bereich_Höhe As Integer

        Hilfs_zeichen_bereich_breite = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Hilfs_zeichen_bereich_Höhe = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten


        Hilfs_zeichen_bereich_breite = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Hilfs_zeichen_bereich_Höhe = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        'die momentane Bildbreite wird mit den 
        Dim Bild As New Bitmap(Hilfs_zeichen_bereich_breite, Hilfs_zeichen_bereich_Höhe)
        Dim Grafik As Graphics = System.Drawing.Graphics.FromImage(Bild)

        ' Moves the click into drawing-area coordinates, so pixel 0 is the left and top edge of
        ' the curve area.
        y = y - Pixel_offset_zeichenbereich_oben      'weil oben oben Y-Achse y=0, aber immer in Data_front ist es unten y=0
        x = x - Pixel_offset_zeichenbereich_links     'weil links x-Achse x=0, aber immer in Data_front ist es links x=0


        'für die Y-Daten: von unten nach oben in Datadarstellung, also Value-Stützstellen
        'Value = (Pixelhöhe-Pixelposition)*(Yrange/PixelHöhe)+Ypixeloffset
        If yLog = False And xLog = False Then
            ' Linear mapping: value = pixel * range / width + start. Example: width 500, axis 0 to
            ' 10, pixel 250 gives 5.
            data_x = (x / (Bild.Width / (x_Ende_Value - x_Start_Value))) + x_Start_Value
            ' Pixel y grows downward and values grow upward, hence Height - y. Example: height
            ' 400, axis 0 to 80, y = 100 gives 300 * 0.2 = 60.
            data_y = ((y) - Bild.Height) * -1 / (Bild.Height / (y_Ende_Value - y_Start_Value)) + y_Start_Value

        ElseIf yLog = False And xLog = True Then

            ' On a log axis start and end must be above 0 for Log10. Example: width 300, axis 1 to
            ' 1000, pixel 100 gives 10^1 = 10.
            data_x = 10 ^ (x / (Bild.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) + Math.Log10(x_Start_Value))
            data_y = ((y) - Bild.Height) * -1 / (Bild.Height / (y_Ende_Value - y_Start_Value)) + y_Start_Value

        ElseIf yLog = True And xLog = False Then
            data_x = (x / (Bild.Width / (x_Ende_Value - x_Start_Value))) + x_Start_Value
            ' The log y mapping subtracts one more pixel than the linear one.
            data_y = 10 ^ ((Bild.Height - (y) - 1) / (Bild.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) + Math.Log10(y_Start_Value))

            'x-Log
        Else
            data_x = 10 ^ (x / (Bild.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) + Math.Log10(x_Start_Value))
            data_y = 10 ^ ((Bild.Height - (y) - 1) / (Bild.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) + Math.Log10(y_Start_Value))
        End If

        Grafik.Dispose()
        Bild.Dispose()

    End Sub

    ''' <summary>
    ''' Redraws the time curves for the first tab only and skips this while the form is closing.
    ''' </summary>
    Private Sub TabPage1_Resize(sender As System.Object, e As System.EventArgs) Handles TabPage1.Resize
        'die Zeitgrafen plotten
        If Form_dBuV_wird_geschlossen = False Then
            If TabControl1.SelectedIndex = 0 Then
                ' Layout is held until arranging and redrawing are both done.
                TabPage1.SuspendLayout()
                dBuV_Zeit_Fenster_Anordnen()

                If TabControl1.SelectedIndex = 0 Then
                    Dim Node_Name As String
                    Node_Name = ""
                    ' Without a current node an empty name is passed.
                    If IsNothing(aktueller_Node) = False Then
                        Node_Name = aktueller_Node.Text
                    End If
                    alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Node_Name)
                End If
                TabPage1.ResumeLayout()
            End If
        End If
    End Sub


End Class
