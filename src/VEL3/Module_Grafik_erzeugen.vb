''' <summary>
''' Renders 2-D line charts into WinForms PictureBoxes with GDI+ in two layers.
''' zeichne_Chart_mit_Koordinaten paints the frame onto a bitmap the size of the box and installs it
''' as the box's Image: a white background, the plot rectangle, dashed grid lines, tick labels for
''' linear, dB-stepped or logarithmic axes, and the axis titles. The data routines then draw a curve
''' onto a bitmap the size of the plot area inside the margins, turn its white pixels transparent,
''' and paint it into that same Image at the left and top margins. They must therefore run after the
''' frame and with the same margins and ranges, and each call adds to the Image until the frame is
''' redrawn. They differ only in data layout: paired X and Y arrays, a (point, x/y) array, or a
''' (row, point) array whose row 0 is x. zeichne_2D_legende separately resizes its own box to fit
''' colored line samples with captions.
''' </summary>
Module Module_Grafik_erzeugen


    ''' <summary>
    ''' Zeichnet Graph für 2D_Chart
    ''' </summary>
    ''' <param name="p_box"></param>
    ''' <param name="Pixel_offset_zeichenbereich_links"></param>
    ''' <param name="Pixel_offset_zeichenbereich_rechts"></param>
    ''' <param name="Pixel_offset_zeichenbereich_oben"></param>
    ''' <param name="Pixel_offset_zeichenbereich_unten"></param>
    ''' <param name="xLog">X Achse logaritmisch -> Falls nicht auf -> false</param>
    ''' <param name="yLog">XY Achse logaritmisch -> Falls nicht auf -> false</param>
    ''' <param name="x_Start_Value">x Start Wert</param>
    ''' <param name="x_Ende_Value">x End Wert</param>
    ''' <param name="y_Start_Value"></param>
    ''' <param name="y_Ende_Value"></param>
    ''' <param name="welche_Dimension_soll_dargestellt_werden">Hier wird die Dimension eingetragen die als y_Achse Parameter übergeben wird,<br>Werte: 1 (x)  2 (y)  3 (z) </br></param>
    ''' <param name="X_DatenArray">Array mit x Daten</param>
    ''' <param name="Y_DatenArray">Array mit Y Daten</param>
    ''' <param name="Graph_Eigenschaften">Pen mit Eigenschaften </param>
    ''' <param name="Daten_Punkte_Darstellen">Falls True wird für jeden Datenpunkt ein Kreis gezeichnet</param>
    ''' <param name="schrittweite_Auto">Darstellung so regen, dass nicht mehr als 50.000 Punkte dargestellt werden</param>
    ''' <param name="schrittweite_user">Feste Schrittweite einstellen</param>
    Public Sub zeichne_Chart_mit_Daten_X_Y(ByVal p_box As PictureBox, ByVal Pixel_offset_zeichenbereich_links As Integer, ByVal Pixel_offset_zeichenbereich_rechts As Integer,
                                           ByVal Pixel_offset_zeichenbereich_oben As Integer, ByVal Pixel_offset_zeichenbereich_unten As Integer,
                                           ByVal xLog As Boolean, ByVal yLog As Boolean, ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double,
                                           ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByVal welche_Dimension_soll_dargestellt_werden As Integer,
                                           ByVal X_DatenArray As Array, ByVal Y_DatenArray As Array,
                                           ByVal Graph_Eigenschaften As Pen, ByVal Daten_Punkte_Darstellen As Boolean, ByVal schrittweite_Auto As Boolean,
                                           ByVal schrittweite_user As Integer, ByVal Limit_Line_on As Boolean, Optional nur_Daten_Punkte As Boolean = False)

        ' In manual mode a user step survives only while a limit line is on; otherwise it is
        ' forced to 1 here, so the step-2 path below is reached only with Limit_Line_on. In auto
        ' mode the value is kept and later multiplies the computed step.
        If Not Limit_Line_on AndAlso schrittweite_Auto = False Then
            schrittweite_user = 1
        End If

        ' The wait cursor is set back to Default only after the overlay has been composed, inside
        ' the branch that has data.
        Cursor.Current = Cursors.WaitCursor       'Cursor ändern

        ' Log scaling takes Log10 of the start value, so a start at or below 0 is raised to 0.000001, as in the frame.
        If xLog And x_Start_Value <= 0 Then x_Start_Value = 0.000001
        If yLog And y_Start_Value <= 0 Then y_Start_Value = 0.000001

        'Zeichenbereich GRoesse 
        Dim Height_Zeichenbereich As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten
        Dim width_Zeichenbereich As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts

        Dim zaeler_schleife As Integer
        ' Pixel coordinates are Integer, so each Double result assigned below is rounded to the
        ' nearest whole pixel, with halves going to the even neighbour (2.5 becomes 2).
        Dim x1, x2, y1, y2 As Integer

        'Pen  --------------------------
        Dim Pen1 As Pen = New Pen(Color.Black, 2)
        ' Pen1 is only configured and disposed in this routine; every line and circle below is
        ' drawn with the caller's Graph_Eigenschaften.
        Pen1.DashStyle = Drawing2D.DashStyle.Solid

        Dim x_Width As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim y_Height As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        ' When the margins add up to the box size or more, there is no plot area. Leaving here
        ' avoids creating a zero- or negative-sized bitmap and leaves the box untouched.
        If x_Width <= 0 OrElse y_Height <= 0 Then Exit Sub

        Dim myBitmap As Bitmap = Nothing
        Dim g As Graphics = Nothing
        ' Bitmap and Graphics creation is wrapped so that a failure shows a message box instead of
        ' propagating.
        Try
            'der BITMAP Actions
            myBitmap = New Bitmap(x_Width, y_Height)  'BitMap Erstellen , LEerer ArrayContainer da hinein Zeichnen
            g = Graphics.FromImage(myBitmap)
        Catch ex As Exception
            MessageBox.Show("Warum nur !!!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Both arrays must be set. With either one Nothing, no curve is drawn and the box keeps
        ' its current image.
        If IsNothing(X_DatenArray) = False AndAlso IsNothing(Y_DatenArray) = False Then     'Nur wenn Daten vorhanden sind Zeichnen

            'Spezial behandlung Null-Werte
            If xLog AndAlso X_DatenArray(0) = 0 Then X_DatenArray(0) = 0.000000000001

            ' Start_Zaehler_Array is the index distance from a segment's first point to its
            ' second. Anzahl_Daten_Array is the highest index and sizes the automatic step. With
            ' xLog, a first x of exactly 0 has just been overwritten with 1E-12 in the caller's
            ' own array, because the array reference is shared.
            Dim Start_Zaehler_Array As Integer = 1    'Startwert
            Dim Schleifen_Counter_Increment As Integer = 1
            Dim Anzahl_Daten_Array As Integer = UBound(X_DatenArray)

            If schrittweite_Auto = False Then
                ' With step 2 the offset stays 1, so each pass joins a point to its neighbour and
                ' then skips a pair. This gives segments 0-1, 2-3, 4-5 and so on, with gaps
                ' between the pairs.
                If schrittweite_user = 2 Then
                    Schleifen_Counter_Increment = 2     'schrittweite auf 2 setzen
                    Start_Zaehler_Array = 1
                Else
                    Schleifen_Counter_Increment = 1     'schrittweite auf 1 setzen
                    Start_Zaehler_Array = 1
                End If
            Else
                ' Auto mode picks the smallest step that brings UBound divided by the step under
                ' 50000. For UBound 120000, steps 1 and 2 give 120000 and 60000, step 3 gives
                ' 40000, so every third point is used.
                While Anzahl_Daten_Array / Schleifen_Counter_Increment >= 50000
                    'Es werden in MaximaL 50000 Datenwerte Geprüft ob eine Linie gezeichnet werden soll
                    Schleifen_Counter_Increment = Schleifen_Counter_Increment + 1
                End While

                'User fehele bei der Increment Berechnung beachtigen

                Schleifen_Counter_Increment = Schleifen_Counter_Increment * schrittweite_user

                ' The user step scales the automatic one, e.g. 3 × 2 = 6. A user step of 0 or
                ' below yields a product under 1, which is raised back to 1 here.
                If Schleifen_Counter_Increment < 1 Then Schleifen_Counter_Increment = 1
                ' In auto mode the offset equals the step, so segments join sampled points (0 to
                ' 3, 3 to 6, …) into one continuous thinned curve rather than isolated pairs.
                Start_Zaehler_Array = Schleifen_Counter_Increment

            End If

            Pen1.Color = Color.Brown

            ' Increment1 is how far before UBound the loop stops. Starting it equal to the step
            ' keeps index + Start_Zaehler_Array inside the array in auto mode, where the offset
            ' equals the step. For example, UBound 9 with step 3 visits 0, 3 and 6, and joins 6 to
            ' 9.
            Dim Schleifen_Counter_Increment1 As Integer = Schleifen_Counter_Increment

            ' Points-only mode turns markers on, and every line call below is skipped through
            ' nur_Daten_Punkte, so only circles remain.
            If nur_Daten_Punkte = True Then
                Daten_Punkte_Darstellen = True
            End If

            ' Four branches follow, one for each combination of linear and log axes. Linear
            ' mapping is pixel = size / (end − start) × (value − start); log mapping uses Log10 of
            ' all three values. Y pixels are counted from the bottom, so every draw call uses
            ' Height − y.
            If yLog = False Then
                If xLog = False Then
                    ' Only in this linear-linear branch is the Increment1 override tied to the box
                    ' name; for any other box it stays equal to the step. In the three other
                    ' branches a limit line sets it to 0 for every box.
                    If p_box.Name = "PictureBox_dBuV_Ergebnisse" Then
                        If Limit_Line_on = True Then
                            ' With a limit line the loop runs up to UBound itself instead of
                            ' stopping short.
                            Schleifen_Counter_Increment1 = 0
                        Else
                            ' Without a limit line the loop ends two indices before UBound,
                            ' whatever the step. With step 2 and UBound 9, the last pass starts at
                            ' 6 and joins 6 to 7.
                            Schleifen_Counter_Increment1 = 2
                        End If
                    End If
                    Try
                        ' The loop starts at 0, advances by the step, and reads the point at index
                        ' + Start_Zaehler_Array as each segment's far end.
                        For zaeler_schleife = 0 To UBound(X_DatenArray) - Schleifen_Counter_Increment1 Step Schleifen_Counter_Increment

                            ' The loop exits, rather than skipping, at the first x at or beyond
                            ' the axis end. Later points are dropped even if they fall back inside
                            ' the range.
                            If X_DatenArray(zaeler_schleife) >= x_Ende_Value Then Exit For
                            ' With a 400-pixel-wide bitmap and x from 0 to 100, x = 25 maps to 400
                            ' / 100 × 25 = 100. Values outside the range give pixels outside the
                            ' bitmap.
                            x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife) - x_Start_Value)
                            ' The same mapping applies to y. With height 200 and y from −10 to 10,
                            ' y = 5 lies 200 / 20 × 15 = 150 pixels above the bottom and is drawn
                            ' at row 200 − 150 = 50.
                            y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife) - y_Start_Value)
                            x2 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife + Start_Zaehler_Array) - x_Start_Value)
                            y2 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife + Start_Zaehler_Array) - y_Start_Value)

                            If nur_Daten_Punkte = False Then
                                g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                            End If
                            If Daten_Punkte_Darstellen = True Then
                                ' Markers are 4-pixel circles centred on each segment's first
                                ' point. The last point never starts a segment, so it is marked
                                ' after the loop.
                                g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
                            End If
                        Next
                        'Wenn nur ein Punkt existiert denzeichne einen Punkt
                        If UBound(X_DatenArray) = 0 Then
                            ' With UBound 0 and a positive Increment1, the loop bound is below 0
                            ' and no pass runs, so the lone point is drawn here as an 8-pixel
                            ' ring.
                            zaeler_schleife = 0
                            ' The caller's pen is widened to 5 for this marker and then set back.
                            Dim Breite_alt As Single = Graph_Eigenschaften.Width
                            Graph_Eigenschaften.Width = 5
                            x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife) - x_Start_Value)
                            y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife) - y_Start_Value)
                            g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                            Graph_Eigenschaften.Width = Breite_alt
                        ElseIf Daten_Punkte_Darstellen = True Then
                            ' With more than one point, the loop marked only segment starts, so
                            ' the final point gets its own ring. This ring is 8 pixels, larger
                            ' than the 4-pixel ones above. IsNumeric checks only the x value.
                            zaeler_schleife = UBound(X_DatenArray)
                            If IsNumeric(X_DatenArray(zaeler_schleife)) Then
                                x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife) - x_Start_Value)
                                y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife) - y_Start_Value)
                                g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                            End If
                        End If
                    Catch ex As Exception
                        'nicht auszugeben Fehler 
                    End Try
                Else  'X-Log wahr
                    Try
                        ' In this branch a limit line zeroes Increment1 for any box, not only
                        ' PictureBox_dBuV_Ergebnisse.
                        If Limit_Line_on = True Then
                            Schleifen_Counter_Increment1 = 0
                        End If
                        For zaeler_schleife = 0 To UBound(X_DatenArray) - Schleifen_Counter_Increment1 Step Schleifen_Counter_Increment
                            ' Log10(0) is -Infinity, so segments with an x of 0 at either end are
                            ' skipped.
                            If X_DatenArray(zaeler_schleife) <> 0 And X_DatenArray(zaeler_schleife + Start_Zaehler_Array) <> 0 Then ' X-Log leider keine 0 Werte für X erlaubt hier wird einfach nur die 1 Linie genommen

                                ' With width 300 and x from 10 to 10000 (three decades), x = 100
                                ' lies one decade in and maps to 300 / 3 × 1 = 100.
                                x1 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife))) - Math.Log10(x_Start_Value)))
                                y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife) - y_Start_Value)
                                x2 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife + Start_Zaehler_Array))) - Math.Log10(x_Start_Value)))
                                y2 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife + Start_Zaehler_Array) - y_Start_Value)
                                If Not nur_Daten_Punkte Then
                                    g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                                End If
                                If Daten_Punkte_Darstellen = True Then
                                    ' Markers here are 8-pixel circles, unlike the 4-pixel ones in
                                    ' the other three branches.
                                    g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                                End If
                            End If
                        Next
                        'Wenn nur ein Punkt existiert denzeichne einen Punkt
                        If UBound(X_DatenArray) = 0 Then
                            zaeler_schleife = 0
                            Dim Breite_alt As Single = Graph_Eigenschaften.Width
                            Graph_Eigenschaften.Width = 5
                            x1 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife))) - Math.Log10(x_Start_Value)))
                            y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife) - y_Start_Value)
                            g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                            Graph_Eigenschaften.Width = Breite_alt
                        ElseIf Daten_Punkte_Darstellen = True Then
                            zaeler_schleife = UBound(X_DatenArray)
                            If IsNumeric(X_DatenArray(zaeler_schleife)) Then
                                x1 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife))) - Math.Log10(x_Start_Value)))
                                y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(zaeler_schleife) - y_Start_Value)
                                g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                            End If
                        End If
                    Catch
                    End Try
                End If
            Else    'ylog ist auf true  !
                ' This branch has no Try, so the two checks below are what keep indices and
                ' logarithms in range.
                If xLog = False Then
                    If Limit_Line_on = True Then
                        Schleifen_Counter_Increment1 = 0
                    End If
                    For zaeler_schleife = 0 To UBound(X_DatenArray) - Schleifen_Counter_Increment1 Step Schleifen_Counter_Increment
                        ' With Increment1 at 0 the loop reaches indices whose partner lies past
                        ' UBound; this check ends the loop there.
                        If zaeler_schleife + Start_Zaehler_Array > UBound(X_DatenArray) Then Exit For
                        ' The test reads the point at index + 1 and ends the whole curve at the
                        ' first y at or below 0, since Log10 of such a value is not a finite
                        ' number.
                        If Y_DatenArray(zaeler_schleife + 1) <= 0 Then Exit For   'Wenn ein Y Wert was gefunden wird, der<=0 ist, dann exit for, weil bei log(negativ) error   ADD V2093
                        x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife) - x_Start_Value)
                        ' With height 200 and y from 1 to 1000, each decade gets 200 / 3 pixels,
                        ' so y = 10 maps to 67 pixels (66.67 rounded) above the bottom.
                        y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife))) - Math.Log10(y_Start_Value)))
                        x2 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife + Start_Zaehler_Array) - x_Start_Value)
                        y2 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife + Start_Zaehler_Array))) - Math.Log10(y_Start_Value)))

                        If Not nur_Daten_Punkte Then
                            g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                        End If
                        If Daten_Punkte_Darstellen = True Then
                            g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
                        End If
                    Next
                    'Wenn nur ein Punkt existiert denzeichne einen Punkt
                    If UBound(X_DatenArray) = 0 Then
                        zaeler_schleife = 0
                        Dim Breite_alt As Single = Graph_Eigenschaften.Width
                        Graph_Eigenschaften.Width = 5
                        x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife) - x_Start_Value)
                        y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife))) - Math.Log10(y_Start_Value)))
                        g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                        Graph_Eigenschaften.Width = Breite_alt
                    ElseIf Daten_Punkte_Darstellen = True Then
                        zaeler_schleife = UBound(X_DatenArray)
                        If IsNumeric(X_DatenArray(zaeler_schleife)) Then
                            x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (X_DatenArray(zaeler_schleife) - x_Start_Value)
                            y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife))) - Math.Log10(y_Start_Value)))
                            g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                        End If
                    End If
                Else    'X-Log
                    Try
                        If Limit_Line_on = True Then
                            Schleifen_Counter_Increment1 = 0
                        End If
                        ' There are no zero or sign checks here. A zero or negative value gives a
                        ' non-finite logarithm, its conversion to an Integer pixel throws, and the
                        ' Catch ends the curve.
                        For zaeler_schleife = 0 To UBound(X_DatenArray) - Schleifen_Counter_Increment1 Step Schleifen_Counter_Increment
                            x1 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife))) - Math.Log10(x_Start_Value)))
                            y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife))) - Math.Log10(y_Start_Value)))
                            x2 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife + Start_Zaehler_Array))) - Math.Log10(x_Start_Value)))
                            y2 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife + Start_Zaehler_Array))) - Math.Log10(y_Start_Value)))

                            If Not nur_Daten_Punkte Then
                                g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                            End If
                            If Daten_Punkte_Darstellen = True Then
                                g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
                            End If
                        Next
                        'Wenn nur ein Punkt existiert denzeichne einen Punkt
                        If UBound(X_DatenArray) = 0 Then
                            zaeler_schleife = 0
                            Dim Breite_alt As Single = Graph_Eigenschaften.Width
                            Graph_Eigenschaften.Width = 5
                            x1 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife))) - Math.Log10(x_Start_Value)))
                            y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife))) - Math.Log10(y_Start_Value)))
                            g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                            Graph_Eigenschaften.Width = Breite_alt
                        ElseIf Daten_Punkte_Darstellen = True Then
                            zaeler_schleife = UBound(X_DatenArray)
                            If IsNumeric(X_DatenArray(zaeler_schleife)) Then
                                x1 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(X_DatenArray(zaeler_schleife))) - Math.Log10(x_Start_Value)))
                                y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(Y_DatenArray(zaeler_schleife))) - Math.Log10(y_Start_Value)))
                                g.DrawArc(Graph_Eigenschaften, x1 - 4, myBitmap.Height - y1 - 4, 8, 8, 0, 360)
                            End If
                        End If
                    Catch ex As Exception
                        'nicht auszugeben Fehler 
                    End Try
                End If
            End If

            ' A Bitmap frame, such as the one zeichne_Chart_mit_Koordinaten installs, must already
            ' be in p_box.Image. The curve is painted into that bitmap itself, so repeated calls
            ' stack curves until the frame is redrawn.
            Dim tempbmp12 As Bitmap = p_box.Image        'Get the background Image
            ' White becomes transparent so that only the strokes cover the frame; a curve drawn
            ' with a white pen would disappear.
            myBitmap.MakeTransparent(Color.White)               'Transparent machen

            Dim g1 As Graphics = Graphics.FromImage(tempbmp12)
            ' Offsetting by the left and top margins places the plot-area bitmap exactly on the
            ' frame's plot rectangle, provided the frame used the same margins.
            g1.DrawImage(myBitmap, Pixel_offset_zeichenbereich_links, Pixel_offset_zeichenbereich_oben)                             'Image auf Hinter Grundbild zeichnen
            ' Image is cleared and set again so that the PictureBox takes the altered bitmap as a
            ' new image.
            p_box.Image = Nothing
            p_box.Image = tempbmp12                         'Neuzeichnen
            ' CenterImage shows the bitmap unscaled. Since the frame bitmap has the box's own
            ' size, its pixels line up 1:1 with the box.
            p_box.SizeMode = PictureBoxSizeMode.CenterImage


            tempbmp12 = Nothing
            Cursor.Current = Cursors.Default     'Cursor ändern
            ' Only objects created here are disposed. The caller's Graph_Eigenschaften is kept,
            ' with its width back at its entry value, and the frame bitmap stays with the box.
            g1.Dispose()
            myBitmap.Dispose()
            g.Dispose()
            Pen1.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Draws one curve from a two-dimensional array onto the frame already held in p_box.Image.
    ''' Each row is a point, with x in column 0 and y in column 1.
    ''' </summary>
    Public Sub zeichne_Chart_mit_Zeit_Daten(ByVal p_box As PictureBox, ByVal Pixel_offset_zeichenbereich_links As Integer, ByVal Pixel_offset_zeichenbereich_rechts As Integer,
                                     ByVal Pixel_offset_zeichenbereich_oben As Integer, ByVal Pixel_offset_zeichenbereich_unten As Integer,
                                     ByVal xLog As Boolean, ByVal yLog As Boolean, ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double,
                                     ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByVal DatenArray As Array, ByVal Graph_Eigenschaften As Pen, ByVal Daten_Punkte_Darstellen As Boolean)

        ' Log flags only raise a start value at or below 0 to 0.1 here; the mapping below is
        ' linear on both axes regardless.
        If xLog And x_Start_Value <= 0 Then x_Start_Value = 0.1
        If yLog And y_Start_Value <= 0 Then y_Start_Value = 0.1

        'Zeichenbereich GRoesse 
        Dim Height_Zeichenbereich As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten
        Dim width_Zeichenbereich As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts

        'Pen  --------------------------
        Dim Pen1 As Pen = New Pen(Color.Black, 2)
        Pen1.DashStyle = Drawing2D.DashStyle.Solid

        Dim x1, x2, y1, y2 As Integer

        Dim x_Width As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim y_Height As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        'der BITMAP Actions
        Dim myBitmap As Bitmap = New Bitmap(x_Width, y_Height)  'BitMap Erstellen , LEerer ArrayContainer da hinein Zeichnen

        Dim g As Graphics = Graphics.FromImage(myBitmap)      'handle

        'Glaetten
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Pen1.Color = Color.Brown

        Dim Schleifen_Counter As Long = 1

        ' The thinning step is UBound / 50000, rounded by CLng with halves going to even. UBound
        ' 120000 gives 2.4 → 2 and 175000 gives 3.5 → 4. Anything up to 25000 rounds to 0 and is
        ' raised to 1 below.
        Schleifen_Counter = CLng(UBound(DatenArray) / 50000) 'Zeichne maximal 50.000 Punkte

        If Schleifen_Counter <= 0 Then Schleifen_Counter = 1

        ' Each pass joins point i to point i + step, so the curve is continuous. With a single row
        ' (UBound 0) the bound is below 0 and nothing is drawn.
        For zaeler_schleife As Integer = 0 To UBound(DatenArray) - Schleifen_Counter Step Schleifen_Counter
            ' UBound without a dimension argument counts rows, so DatenArray(i, 0) is the x and
            ' DatenArray(i, 1) the y of point i.
            x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (DatenArray(zaeler_schleife, 0) - x_Start_Value)
            y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (DatenArray(zaeler_schleife, 1) - y_Start_Value)
            x2 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (DatenArray(zaeler_schleife + Schleifen_Counter, 0) - x_Start_Value)
            y2 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (DatenArray(zaeler_schleife + Schleifen_Counter, 1) - y_Start_Value)
            ' Every segment is drawn, with no points-only mode and no zero or range checks.
            g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)      'In Durchschaltbilder malen
            If Daten_Punkte_Darstellen = True Then
                g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
            End If      'Kreis Zeichnen an den Punkten
        Next

        ' Composition works as in the other data routines: the frame bitmap in p_box.Image is
        ' drawn on in place, at the margin offsets.
        Dim tempbmp12 As Bitmap = p_box.Image           'Get the background Image
        myBitmap.MakeTransparent(Color.White)           'Transparent machen

        Dim g1 As Graphics = Graphics.FromImage(tempbmp12)
        g1.DrawImage(myBitmap, Pixel_offset_zeichenbereich_links, Pixel_offset_zeichenbereich_oben)      'Image auf Hinter Grundbild zeichnen
        p_box.Image = Nothing
        p_box.Image = tempbmp12                      'Neuzeichnen
        p_box.SizeMode = PictureBoxSizeMode.CenterImage

        tempbmp12 = Nothing
        g1.Dispose()
        g.Dispose()
        myBitmap.Dispose()
        Pen1.Dispose()
        myBitmap = Nothing
        g = Nothing
    End Sub


    ''' <summary>
    ''' Zeichnet ein Chart BOX mit Parametern
    ''' </summary>
    ''' <param name="p_box">Name Picturebox default "Chart_1"</param>
    ''' <param name="Pixel_offset_zeichenbereich_links">dies bestimmt den Abstand des "Zeichen_Bereichs" vom rand der PicBox</param>
    ''' <param name="Pixel_offset_zeichenbereich_rechts">dies bestimmt den Abstand des "Zeichen_Bereichs" vom rand der PicBox</param>
    ''' <param name="Pixel_offset_zeichenbereich_oben">dies bestimmt den Abstand des "Zeichen_Bereichs" vom rand der PicBox</param>
    ''' <param name="Pixel_offset_zeichenbereich_unten">dies bestimmt den Abstand des "Zeichen_Bereichs" vom rand der PicBox</param>
    ''' <param name="xLog">X Achse logaritmisch -> Falls nicht auf -> false</param>
    ''' <param name="yLog">XY Achse logaritmisch -> Falls nicht auf -> false</param>
    ''' <param name="x_Start_Value">x-Wert Anfang der Ordinate</param>
    ''' <param name="x_Ende_Value">x-Wert Ende der Ordinate</param>
    ''' <param name="y_Start_Value">y-Wert Anfang der Ordinate</param>
    ''' <param name="y_Ende_Value">y-Wert Ende der Ordinate</param>
    ''' <param name="X_Achse_String">Beschriftung der X-Ache, nicht Adjustiert(Z:B. Zeit(s))</param>
    ''' <param name="Y_Achse_String">Beschriftung der Y-Ache, nicht Adjustiert(Z:B. P(w))</param>
    Public Sub zeichne_Chart_mit_Koordinaten(ByVal p_box As PictureBox, ByVal Pixel_offset_zeichenbereich_links As Integer, ByVal Pixel_offset_zeichenbereich_rechts As Integer,
                                             ByVal Pixel_offset_zeichenbereich_oben As Integer, ByVal Pixel_offset_zeichenbereich_unten As Integer,
                                             ByVal xLog As Boolean, ByVal yLog As Boolean, ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double,
                                             ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByVal X_Achse_String As String,
                                             ByVal Y_Achse_String As String, ByVal Schrift As Font)


        ' x log raises a start at or below 0 to 1E-06 at once. y log here only lifts negative
        ' starts to 0; the log y section raises a start of 0 to 1E-06 later, after the linear
        ' pixel scale has been computed.
        If xLog And x_Start_Value <= 0 Then x_Start_Value = 0.000001
        If yLog And y_Start_Value < 0 Then y_Start_Value = 0


        'Vorgang
        'erstmal die Achsen werte berechnen (Draw Line)
        'dann die X-Achsen Beschriftung berechnen und Ausdrucken

        'Zeichnen auf Bitmap mit Größe des PicBox

        'prüfen weder Height noch width 0
        If p_box.Height < 10 Then p_box.Height = 10
        If p_box.Width < 10 Then p_box.Width = 10

        ' The box was first grown to at least 10×10 pixels, which changes the control itself, so
        ' this bitmap always has a usable size. It covers the whole box, margins included.
        Dim myBitmap As Bitmap = New Bitmap(p_box.Width, p_box.Height)  'BitMap Erstellen , LEerer ArrayContainer da hinein Zeichnen

        Dim g As Graphics = Graphics.FromImage(myBitmap)      'handle

        'Glaetten
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The spacing between horizontal grid lines on a dB axis, in y units.
        Dim Step_von_y_Achse As Double      'dies gibt die schrittweise der y-Achse an
        Dim counter As Double

        'Einstellung Fonts																					'Font  ------------------------
        Dim font_groesse As Integer = 7     '7 pixel Schriftgröße
        ' Labels below are measured and drawn with the caller's Schrift, not with this font.
        Dim meine_Schrift As New Font("Arial", font_groesse)

        'Pen  --------------------------

        Dim Pen1 As Pen = New Pen(Color.Black, 2)
        Pen1.DashStyle = Drawing2D.DashStyle.Solid

        Dim Pen2 As Pen = New Pen(Color.Black, 1)
        Pen2.DashStyle = Drawing2D.DashStyle.Solid

        ' A gray dashed 1-pixel pen draws every grid line, while Pen1 draws the 2-pixel frame.
        Dim Pen_gitter As Pen = New Pen(Color.Gray, 1)
        Pen_gitter.DashStyle = Drawing2D.DashStyle.Dash

        'Zeichenbereich GRoesse 
        Dim Height_Zeichenbereich As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten
        Dim width_Zeichenbereich As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        ' Pixels per y unit for the linear y layout. A plot height of 200 over y from −50 to 50
        ' gives 2 pixels per unit.
        Dim Einheit_y_in_Pixel = Height_Zeichenbereich / (y_Ende_Value - y_Start_Value)

        'Aktuelle Position X und y
        Dim actually_x_position As Integer

        Dim x1, x2, y1 As Integer
        Dim x_Width, y_Height As Integer
        Dim size As SizeF
        Dim Schriftmass_in_Pixel As Integer

        ' The whole bitmap, margins included, is filled white before anything is drawn.
        g.FillRectangle(Brushes.White, 0, 0, p_box.Width, p_box.Height)

        'Zeichnen
        g.DrawRectangle(Pen1, Pixel_offset_zeichenbereich_links, Pixel_offset_zeichenbereich_oben, width_Zeichenbereich, Height_Zeichenbereich)

        'X-Achse welche Schritt weite  ************************************************************************************'
        '********************************************************************************************************************'

        'Berechnet ob linear oder exponenziell dargestellt werden muss, ist nur im nicht log-Modus aktiv
        If yLog = False Then
            ' The y title decides the grid. A title containing "dB" selects lines at round
            ' multiples of a step; any other title selects the five-part linear split.
            If InStr(Y_Achse_String, "dB") Then
                'Mitte_Linie dB
                Dim Step_in_Dillen As Double = y_Ende_Value - y_Start_Value
                If Step_in_Dillen <= 0.00000001 Then
                    Step_von_y_Achse = 0.0000000001
                ElseIf Step_in_Dillen <= 0.0000001 Then
                    Step_von_y_Achse = 0.000000001
                ElseIf Step_in_Dillen <= 0.000001 Then
                    Step_von_y_Achse = 0.00000001
                ElseIf Step_in_Dillen <= 0.00001 Then
                    Step_von_y_Achse = 0.0000001
                ElseIf Step_in_Dillen <= 0.0001 Then
                    Step_von_y_Achse = 0.00001
                ElseIf Step_in_Dillen <= 0.001 Then
                    Step_von_y_Achse = 0.0001
                ElseIf Step_in_Dillen <= 0.01 Then
                    Step_von_y_Achse = 0.001
                ElseIf Step_in_Dillen <= 0.1 Then
                    Step_von_y_Achse = 0.01
                ElseIf Step_in_Dillen <= 1 Then
                    Step_von_y_Achse = 0.1
                ElseIf Step_in_Dillen <= 10 Then
                    Step_von_y_Achse = 1
                ElseIf Step_in_Dillen <= 50 Then
                    Step_von_y_Achse = 5
                ElseIf Step_in_Dillen <= 100 Then
                    Step_von_y_Achse = 10
                ElseIf Step_in_Dillen <= 200 Then
                    Step_von_y_Achse = 20
                ElseIf Step_in_Dillen <= 500 Then
                    Step_von_y_Achse = 50
                ElseIf Step_in_Dillen <= 1000 Then
                    Step_von_y_Achse = 100
                ElseIf Step_in_Dillen <= 10000 Then
                    Step_von_y_Achse = 1000
                ElseIf Step_in_Dillen <= 100000 Then
                    Step_von_y_Achse = 10000
                Else
                    Step_von_y_Achse = 1
                End If


                ' The step is then adjusted towards 10 to 20 lines and never drops below 5 units.
                ' For span 80: 80 / 10 = 8 lines is ≤ 9, so the step drops to 1, then the floor
                ' raises it to 5, giving 16 intervals.
                If (y_Ende_Value - y_Start_Value) / Step_von_y_Achse > 20 Then Step_von_y_Achse = Step_von_y_Achse * 10
                If (y_Ende_Value - y_Start_Value) / Step_von_y_Achse <= 9 Then
                    Step_von_y_Achse = Step_von_y_Achse / 10
                End If
                If Step_von_y_Achse < 5 Then
                    Step_von_y_Achse = 5
                End If

                'Mitte_Linie
                Dim start_y_row As Double
                ' y_Start + y_Start × −1 is 0, so this first line lies on the bottom edge of the
                ' plot area and is labelled with y_Start.
                x1 = Pixel_offset_zeichenbereich_links
                x2 = p_box.Width - Pixel_offset_zeichenbereich_rechts
                y1 = p_box.Height - Pixel_offset_zeichenbereich_unten - Einheit_y_in_Pixel * (y_Start_Value + y_Start_Value * -1)
                g.DrawLine(Pen_gitter, x1, y1, x2, y1)      'X-Achse Zeichnen

                size = g.MeasureString(y_Start_Value, Schrift)
                Schriftmass_in_Pixel = size.Height + 1   'Ermitteln der Buchstabenhöhe in Pixeln
                ' Labels are right-aligned 2 pixels left of the plot area and vertically centred
                ' on their line.
                g.DrawString(CStr(CSng(y_Start_Value)), Schrift, Brushes.Black, Pixel_offset_zeichenbereich_links - 2 - Math.Round(CDbl(g.MeasureString(CStr(CSng(y_Start_Value)), Schrift).Width + 1)), y1 - Schriftmass_in_Pixel / 2) 'Schrift ausgeben

                ' The first grid row is the smallest multiple of the step strictly above y_Start.
                ' For y_Start −42 and step 5, the loop walks −5, −10, … down to −45, the first
                ' value not above −42, and one step back gives −40. For y_Start −40 it stops at
                ' −40 and steps back to −35, since −40 already has the start line.
                If y_Start_Value < 0 Then
                    counter = 1
                    start_y_row = Step_von_y_Achse * -1
                    Do While start_y_row > y_Start_Value
                        start_y_row = counter * Step_von_y_Achse
                        start_y_row = start_y_row * -1
                        counter = counter + 1
                    Loop
                    start_y_row = start_y_row + Step_von_y_Achse
                Else
                    'Schleife von 0 ausgehen (Bis) 0 - positiver Wert für Minus
                    counter = 1
                    ' For y_Start 12 and step 5 the loop passes 5 and 10 and stops at 15. For
                    ' y_Start 0 the first row is 5 at once.
                    start_y_row = Step_von_y_Achse
                    Do While start_y_row <= y_Start_Value
                        start_y_row = counter * Step_von_y_Achse
                        counter = counter + 1
                    Loop
                End If

                ' When y_Ende spans 100 steps or more (e.g. y_Ende 1000 with step 5), the step
                ' becomes a tenth of y_Ende, here 100. The first row was already placed on the old
                ' step, so rows then run from that row in steps of y_Ende / 10.
                If y_Ende_Value / Step_von_y_Achse >= 100 Then
                    Step_von_y_Achse = y_Ende_Value / 10
                End If


                ' The height of one text line, used as the minimum label spacing in the loop
                ' below.
                Dim Schriftmass_in_pixel_groess As Integer = g.MeasureString("test", Schrift).Height + 1
                Dim y2_Start As Integer
                Dim y2_Ende As Integer
                ' Counts rows drawn; y2_Start takes the label top of the first row only.
                Dim y2_lastwert As Integer = 0

                Dim y_success As Boolean = True

                ' Rows are drawn up to y_Ende inclusive, each placed by the linear scale measured
                ' up from the bottom edge.
                Do While start_y_row <= y_Ende_Value

                    x1 = Pixel_offset_zeichenbereich_links
                    x2 = p_box.Width - Pixel_offset_zeichenbereich_rechts
                    y1 = p_box.Height - Pixel_offset_zeichenbereich_unten - Einheit_y_in_Pixel * (start_y_row + y_Start_Value * -1)
                    ' y2_Ende is the pixel of the next row up, against which this row's label room
                    ' is checked.
                    y2_Ende = p_box.Height - Pixel_offset_zeichenbereich_unten - Einheit_y_in_Pixel * (start_y_row + Step_von_y_Achse + y_Start_Value * -1)
                    g.DrawLine(Pen_gitter, x1, y1, x2, y1)      'X-Achse Zeichnen


                    size = g.MeasureString(start_y_row, Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                    Schriftmass_in_Pixel = size.Height + 1   'Ermitteln der Buchstabenhöhe in Pixeln
                    If y2_lastwert = 0 Then y2_Start = y1 - Schriftmass_in_Pixel / 2

                    ' y2_Ende lies one step above y1. If it is closer than one text height, this
                    ' label is left out, but never two in a row.
                    If y1 - Schriftmass_in_pixel_groess < y2_Ende And y_success Then
                        y_success = False
                    Else
                        g.DrawString(CStr(CSng(start_y_row)), Schrift, Brushes.Black, Pixel_offset_zeichenbereich_links - 2 - Math.Round(CDbl(g.MeasureString(CStr(CSng(start_y_row)), Schrift).Width + 1)), y1 - Schriftmass_in_Pixel / 2) 'Schrift ausgeben
                        y_success = True
                    End If

                    start_y_row = start_y_row + Step_von_y_Achse
                    y2_lastwert = y2_lastwert + 1

                Loop

                ' After the loop, start_y_row − step is the last row drawn. If that row lies below
                ' y_Ende, the top edge gets its own line and label: from −42 to 42 with step 5 the
                ' last row is 40, so 42 is added. A y_Ende that is a multiple of the step is not
                ' drawn twice.
                If start_y_row - Step_von_y_Achse < y_Ende_Value Then      'Ausgabe Start und Endpunkt auch wenn Conflikt starte Y Achse
                    'Endpunkt
                    x1 = Pixel_offset_zeichenbereich_links
                    x2 = p_box.Width - Pixel_offset_zeichenbereich_rechts
                    y1 = p_box.Height - Pixel_offset_zeichenbereich_unten - Einheit_y_in_Pixel * (y_Ende_Value + y_Start_Value * -1)
                    g.DrawLine(Pen_gitter, x1, y1, x2, y1)      'X-Achse Zeichnen
                    size = g.MeasureString(y_Ende_Value, Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                    Schriftmass_in_Pixel = size.Height + 1   'Ermitteln der Buchstabenhöhe in Pixeln
                    g.DrawString(CSng(y_Ende_Value), Schrift, Brushes.Black, Pixel_offset_zeichenbereich_links - 2 - Math.Round(CDbl(g.MeasureString(CSng(y_Ende_Value), Schrift).Width + 1)), y1 - Schriftmass_in_Pixel / 2) 'Schrift ausgeben

                End If
            Else   'Linear_Ausgabe
                ' Non-dB axes get the start plus five equal steps. For example, −50 to 50 gives
                ' lines at −50, −30, −10, 10, 30 and 50.
                Dim gitter_counter As Double = (y_Ende_Value - y_Start_Value) / (5)
                For counter1 As Double = y_Start_Value To y_Ende_Value Step gitter_counter
                    x1 = Pixel_offset_zeichenbereich_links
                    x2 = p_box.Width - Pixel_offset_zeichenbereich_rechts
                    y1 = p_box.Height - Pixel_offset_zeichenbereich_unten - Einheit_y_in_Pixel * (counter1 + y_Start_Value * -1)
                    g.DrawLine(Pen_gitter, x1, y1, x2, y1)      'X-Achse Zeichnen
                    size = g.MeasureString(counter1, Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                    Schriftmass_in_Pixel = size.Height + 1   'Ermitteln der Buchstabenhöhe in Pixeln
                    g.DrawString(CSng(counter1), Schrift, Brushes.Black, Pixel_offset_zeichenbereich_links - 2 - Math.Round(CDbl(g.MeasureString(CSng(counter1), Schrift).Width + 1)), y1 - Schriftmass_in_Pixel / 2) 'Schrift ausgeben
                Next
            End If
        End If

        'Stroke mittel linie
        If yLog = False Then
            ' A range symmetric about 0, such as −30 to 30, gets a dotted 1-pixel line across the
            ' plot area.
            If Math.Abs(y_Start_Value) = Math.Abs(y_Ende_Value) Then
                x1 = Pixel_offset_zeichenbereich_links
                x2 = p_box.Width - Pixel_offset_zeichenbereich_rechts
                y1 = p_box.Height - Pixel_offset_zeichenbereich_unten
                ' The second assignment wins, so the line sits at the vertical centre of the plot
                ' area, not on the bottom edge computed just before.
                y1 = (Height_Zeichenbereich / 2) + Pixel_offset_zeichenbereich_oben
                Pen1.Color = Color.DarkGray
                ' Black overrides the DarkGray set one line earlier. Pen1 keeps the dot style and
                ' 1-pixel width from here on.
                Pen1.Color = Color.Black
                Pen1.DashStyle = Drawing2D.DashStyle.Dot
                Pen1.Width = 1
                g.DrawLine(Pen1, x1, y1, x2, y1)      'X-Achse Zeichnen
            End If
        End If
        'Log Darstellung
        If yLog = True Then
            ' From here y_Start is at least 1E-06. Einheit_y_in_Pixel was computed before this
            ' change, and in this section it only places the start line, which lies on the bottom
            ' edge either way.
            If y_Start_Value <= 0 Then y_Start_Value = 0.000001         'da bei log 0 Fehler
            Dim max_y_Pixel = Height_Zeichenbereich
            Dim x_achsen_position = p_box.Width - Pixel_offset_zeichenbereich_rechts
            Dim x_achsen_schrift_groesse = Pixel_offset_zeichenbereich_links

            x1 = Pixel_offset_zeichenbereich_links
            x2 = p_box.Width - Pixel_offset_zeichenbereich_rechts
            y1 = p_box.Height - Pixel_offset_zeichenbereich_unten - Einheit_y_in_Pixel * (y_Start_Value + y_Start_Value * -1)
            g.DrawLine(Pen_gitter, x1, y1, x2, y1)      'X-Achse Zeichnen
            size = g.MeasureString(y_Start_Value, Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
            x_achsen_schrift_groesse = size.Height                              'Ermitteln der Buchstabenhöhe in Pixeln
            g.DrawString(CSng(y_Start_Value), Schrift, Brushes.Black, Pixel_offset_zeichenbereich_links - 2 - Math.Round(CDbl(g.MeasureString(CSng(y_Start_Value), Schrift).Width + 1)), y1 - x_achsen_schrift_groesse / 2) 'Schrift ausgeben

            'Unterste Linie von links nach rechts
            Dim y_Start_achse As Integer = y1 - x_achsen_schrift_groesse / 2

            Dim Exponend As String
            Dim abtand As Double
            ' The current value's scientific string, e.g. 1.000000E-006, is parsed in each pass to
            ' find its decade.
            Dim x_achsen_schrift As String = y_Start_Value.ToString("E")
            Dim base As Double = y_Start_Value

            counter = y_Start_Value

            Do

                ' Comparing the string with 1 converts it back to a number. Below 1, the digits
                ' after "E-" give the exponent, so 1.000000E-006 yields 10^6 and a step of 1E-06;
                ' at 1 or above, the digits after "E+" give the step directly. Lines thus fall at
                ' 1, 2, … 9 times each decade, and the step grows tenfold at the next decade.
                If x_achsen_schrift < 1 Then
                    Exponend = Mid(x_achsen_schrift, InStr(x_achsen_schrift, "E-") + 2)
                    abtand = 10 ^ CInt(Exponend)     'slizen zu 10e-9
                    abtand = 1 / abtand
                Else
                    Exponend = Mid(x_achsen_schrift, InStr(x_achsen_schrift, "E+") + 2)
                    abtand = 10 ^ CInt(Exponend)     'slizen zu 10e-9
                End If

                counter = counter + abtand
                ' A value above y_Ende ends the loop before it is drawn; a value exactly at y_Ende
                ' is drawn and then ends it.
                If counter > y_Ende_Value Then Exit Do

                Dim string_1 = counter.ToString("E")
                Dim x_achsen_schrift_groesse_width As Integer = g.MeasureString(string_1, Schrift).Width      'Ermitteln der Buchstabenbreite in Pixeln
                ' Log position is measured up from the bottom. A plot height of 300 over 1E-06 to
                ' 1E-03 gives 100 pixels per decade, so 1E-05 lands 100 pixels above the plot's
                ' lower edge.
                y1 = Pixel_offset_zeichenbereich_unten + (max_y_Pixel / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(counter) - Math.Log10(base))
                x1 = Pixel_offset_zeichenbereich_links
                x2 = p_box.Width - Pixel_offset_zeichenbereich_rechts


                ' Only values whose default string contains the digit 1 are labelled. With the
                ' stepping above, these are mostly decade values such as 1E-05, 10 or 100.
                If InStr(counter.ToString, "1") Then
                    size = g.MeasureString(counter, Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                    x_achsen_schrift_groesse = size.Height                       'Ermitteln der Buchstabenhöhe in Pixeln

                    ' A label is written only if its top would be more than 14 pixels above the
                    ' previous label's top; otherwise the line is drawn without a label.
                    If y_Start_achse > p_box.Height - y1 + 7 Then
                        g.DrawString(CStr(counter), Schrift, Brushes.Black, Pixel_offset_zeichenbereich_links - 2 - Math.Round(CDbl(g.MeasureString(CStr(counter), Schrift).Width + 1)), p_box.Height - y1 - 7) 'Schrift ausgeben
                        y_Start_achse = p_box.Height - y1 - 7
                    End If
                End If

                ' Grid lines start 2 pixels left of the frame, leaving a small tick beside the
                ' labels.
                g.DrawLine(Pen_gitter, x1 - 2, p_box.Height - y1, x2, p_box.Height - y1)      'X Liniie


                x_achsen_schrift = CDbl(counter).ToString("E")
            Loop While counter < y_Ende_Value


        End If


        '****************************************************************************************************
        '******** Zeichnet X Achse ************************************************************************
        '****************************************************************************************************
        'Stroke
        If xLog = False Then

            'Get x_Label
            'Es soll solange nach unten runtergezählt werden bis nur noch vier Stellen in Ausgabe Strin vorhanden sind
            '0,00  - auf vier Stellen Hoch geruntet

            'x_Achse von x_start bis x_max in PixelMass berechnen  'Fehlerbehaftet
            x_Width = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
            ' y_Height here means the bottom edge of the plot area in box pixels. Vertical grid
            ' lines run from 2 pixels below it up to the top margin.
            y_Height = p_box.Height - Pixel_offset_zeichenbereich_unten
            Dim y_Pixel_Start As Integer = Pixel_offset_zeichenbereich_oben
            ' x_Start − x_Start is 0, so the first vertical line sits on the left edge.
            actually_x_position = Pixel_offset_zeichenbereich_links + x_Width / (x_Ende_Value - x_Start_Value) * (x_Start_Value - x_Start_Value)
            g.DrawLine(Pen_gitter, actually_x_position, y_Height + 2, actually_x_position, y_Pixel_Start)      'X-Achse Zeichnen

            Dim Text_zu_lang_Warnung As Boolean = False
            ' The step is one fifth of the span; e.g. 0 to 100 gives 0, 20, … 100. If any of these
            ' values has a default string of 10 characters or more, all labels switch to the
            ' wandle_Zahl_in_m_u_n_p_neu form.
            For counter1 As Double = x_Start_Value To x_Ende_Value Step (x_Ende_Value - x_Start_Value) / (5)
                If counter1 > x_Ende_Value Then Exit For     'für den Fall das Ende_value nicht erreicht wird, verhindern von Endlos Schleife
                If counter1.ToString.Length >= 10 Then
                    Text_zu_lang_Warnung = True : Exit For 'Format zu lang
                End If
            Next

            If Text_zu_lang_Warnung = False Then
                'Achsen Beschriftung einen Wert oben X_Ende_Value Text links anzeigen (x_Start_Value rechts)
                size = g.MeasureString(x_Start_Value, Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                ' The start label's width is kept in Schriftmass_in_Pixel and reused to centre
                ' every later label, so labels of other widths sit slightly off-centre.
                Schriftmass_in_Pixel = size.Width
                g.DrawString(CStr(x_Start_Value), Schrift, Brushes.Black, actually_x_position - Schriftmass_in_Pixel / 2, y_Height + 5)
            Else
                'Schleife von x_Start_Value bis x_Ende_Value jeder um -step = y_max/5 'd.h. 5 skalierungslinien aufteilen -step = y_max/5

                size = g.MeasureString(wandle_Zahl_in_m_u_n_p_neu(CSng(x_Start_Value)), Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                Schriftmass_in_Pixel = size.Width
                g.DrawString(wandle_Zahl_in_m_u_n_p_neu(CSng(x_Start_Value)), Schrift, Brushes.Black, actually_x_position - Schriftmass_in_Pixel / 2, y_Height + 5)

            End If

            ' This is the same five-step walk as the length check, now drawing each grid line and
            ' its label 5 pixels below the plot area.
            For counter1 As Double = x_Start_Value To x_Ende_Value Step (x_Ende_Value - x_Start_Value) / (5)    'idealerweise 5 X-Achsen beschriftungen schritte

                If counter1 > x_Ende_Value Then Exit For     'für den Fall das Ende_value nicht erreicht wird, verhindern von Endlos Schleife

                ' With x_Width 500 and x from 0 to 100, the value 40 lands 500 / 100 × 40 = 200
                ' pixels right of the left margin.
                actually_x_position = Pixel_offset_zeichenbereich_links + x_Width / (x_Ende_Value - x_Start_Value) * (counter1 - x_Start_Value)
                g.DrawLine(Pen_gitter, actually_x_position, y_Height + 2, actually_x_position, y_Pixel_Start)      'X-Achse Zeichnen
                'Schrift ausgeben
                If Text_zu_lang_Warnung = False Then
                    g.DrawString(counter1.ToString, Schrift, Brushes.Black, actually_x_position - Schriftmass_in_Pixel / 2, y_Height + 5)      'counter1.ToString
                Else
                    g.DrawString(wandle_Zahl_in_m_u_n_p_neu(CSng(counter1)), Schrift, Brushes.Black, actually_x_position - Schriftmass_in_Pixel / 2, y_Height + 5)
                End If

            Next
            ' A negative start gets an extra line and label at x = 0, placed by the same linear
            ' formula. Its label is shifted a fixed 6 pixels instead of by a measured width, and a
            ' 0 that is also a tick gets its line and label twice.
            If x_Start_Value < 0 Then
                'Nullpunkt Eintragen
                Dim counter1 As Double = 0
                actually_x_position = Pixel_offset_zeichenbereich_links + x_Width / (x_Ende_Value - x_Start_Value) * (counter1 - x_Start_Value)
                g.DrawLine(Pen_gitter, actually_x_position, y_Height + 2, actually_x_position, y_Pixel_Start)      'X-Achse Zeichnen
                g.DrawString(counter1.ToString, Schrift, Brushes.Black, actually_x_position - 6, y_Height + 5)      'counter1.ToString
            End If
        End If

        ' Log x ticks are collected in DatenArray: x_Start first, then rounded values stepping by
        ' one unit of their leading digit, then x_Ende.
        If xLog Then
            x_Width = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
            y_Height = p_box.Height - Pixel_offset_zeichenbereich_unten
            Dim y_Pixel_Start_log As Integer = Pixel_offset_zeichenbereich_oben

            Dim counter_start = x_Start_Value

            Dim zahl_split() As String
            Dim vorfaktor As Double

            'Übersetzt 230 -> 2.3e2

            Dim K As Double, nachkommstellen As Integer
            Dim teiler As Double
            Dim DatenArray(0) As Double

            'Ermitteln Nachkommastellen _______________________

            If x_Start_Value < 10 Then
                For K = 0 To 100
                    vorfaktor = 10 ^ K
                    If vorfaktor * x_Start_Value >= 1 Then Exit For
                Next
                nachkommstellen = CInt(K)
                counter = Math.Round(x_Start_Value + (5 / (vorfaktor * 10)), CInt(nachkommstellen))
            Else
                ' From 10 up, teiler is the power of ten that brings the start below 1, and the
                ' first tick is that fraction rounded to one decimal. For 230, teiler is 1000 and
                ' Round(0.23 + 0.05, 1) = 0.3, so the first tick is 300; vorfaktor then becomes
                ' 100.
                For K = 0 To 100
                    teiler = 10 ^ K
                    If (x_Start_Value / teiler) < 1 Then Exit For
                Next
                vorfaktor = 10 : nachkommstellen = 1
                counter = Math.Round(x_Start_Value / teiler + (5 / (vorfaktor * 10)), CInt(nachkommstellen))
                counter = counter * teiler
                vorfaktor = teiler / 10
            End If

            'counter ist als Start Value eingesetzt

            DatenArray(UBound(DatenArray)) = x_Start_Value
            ' Each store is followed by growing the array by one slot, so after the loop the last
            ' slot is free for x_Ende.
            ReDim Preserve DatenArray(UBound(DatenArray) + 1)

            Dim formatierung_x_Wert As String

            ' Each pass reads the counter's exponent from its 0.000E+00 form and steps by one unit
            ' of that power. So 0.02 (2.000E-02) steps by 0.01 up to 0.09, then 0.1 steps by 0.1,
            ' and 300 steps by 100 up to 1000, then by 1000. x_Start, not the counter, decides
            ' which formula applies.
            Do
                If x_Start_Value < 10 Then
                    zahl_split = Split(counter.ToString("0.000E+00"), "E")  '--> 1.2E-04
                    formatierung_x_Wert = CDbl(zahl_split(1))   '- Dies interpretiert 1.2E-04 als 0.00000000012
                    vorfaktor = 1 / 10 ^ formatierung_x_Wert
                Else
                    zahl_split = Split(counter.ToString("0.000E+00"), "E")  '--> 1.2E-04
                    formatierung_x_Wert = CDbl(zahl_split(1))   '- Dies interpretiert 1.2E-04 als 0.00000000012
                    vorfaktor = 10 ^ formatierung_x_Wert
                End If
                ' The value is stored before stepping, so the last stored tick lies below x_Ende.
                DatenArray(UBound(DatenArray)) = CDec(counter)
                ReDim Preserve DatenArray(UBound(DatenArray) + 1)
                If x_Start_Value < 10 Then
                    counter = counter + (1 / vorfaktor)
                Else
                    counter = counter + vorfaktor
                End If
            Loop While counter < x_Ende_Value

            DatenArray(UBound(DatenArray)) = x_Ende_Value     'damit x_ende_value auch als Wert vorhanden werden ohne zu Formatieren

            ' strack_positionX_werte is the right edge of the last label drawn, and
            ' groess_achsens_beschriftung the left edge of the current one, both in box pixels.
            Dim strack_positionX_werte As Integer = 0
            Dim groess_achsens_beschriftung As Integer = 1000000
            Try
                For counter_kommt_nach_komma As Double = 0 To UBound(DatenArray)
                    'Log
                    If Pixel_offset_zeichenbereich_links + x_Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(DatenArray(counter_kommt_nach_komma)) - Math.Log10(counter_start)) > 1000000 Then
                        actually_x_position = 1000000
                    Else

                        actually_x_position = Pixel_offset_zeichenbereich_links + x_Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(DatenArray(counter_kommt_nach_komma)) - Math.Log10(counter_start))
                    End If

                    ' Every entry gets a grid line, including x_Start and x_Ende, whether or not
                    ' its label fits.
                    g.DrawLine(Pen_gitter, actually_x_position, y_Height + 2, actually_x_position, y_Pixel_Start_log)
                    'Schrift ausgeben
                    If counter_kommt_nach_komma >= 1 Then
                        'schreibt Schrift so das die Schleife nicht verlassen wird
                        size = g.MeasureString(DatenArray(counter_kommt_nach_komma), Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                        Dim x_achsen_schrift_groesse_width As Integer = size.Width
                        groess_achsens_beschriftung = actually_x_position - (x_achsen_schrift_groesse_width / 2) 'Es ist irgendein bug in der berechnung daher ....
                        If groess_achsens_beschriftung > strack_positionX_werte Then
                            size = g.MeasureString(DatenArray(counter_kommt_nach_komma), Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                            x_achsen_schrift_groesse_width = size.Width
                            g.DrawString(DatenArray(counter_kommt_nach_komma).ToString, Schrift, Brushes.Black, actually_x_position - x_achsen_schrift_groesse_width / 2, y_Height + 5)
                            strack_positionX_werte = actually_x_position + (x_achsen_schrift_groesse_width / 2)
                        End If
                    ElseIf strack_positionX_werte < groess_achsens_beschriftung Then
                        size = g.MeasureString(DatenArray(counter_kommt_nach_komma), Schrift)             'Ermitteln der Buchstabenbreite in Pixeln
                        Dim x_achsen_schrift_groesse_width As Integer = size.Width

                        g.DrawString(DatenArray(counter_kommt_nach_komma).ToString, Schrift, Brushes.Black, actually_x_position - x_achsen_schrift_groesse_width / 2, y_Height + 5)
                        strack_positionX_werte = actually_x_position + (x_achsen_schrift_groesse_width / 2)

                    End If
                Next
            Catch ex As Exception

            End Try

        End If

        ' The x title starts at the horizontal middle of the plot area, 17 pixels below it; the y
        ' title goes near the box's top left corner.
        g.DrawString(X_Achse_String, Schrift, Brushes.Black, CInt(Pixel_offset_zeichenbereich_links + width_Zeichenbereich / 2), Pixel_offset_zeichenbereich_oben + Height_Zeichenbereich + 17)
        g.DrawString(Y_Achse_String, Schrift, Brushes.Black, 10, 10)

        'ausgabe auf Picbox
        p_box.Image = Nothing
        myBitmap.MakeTransparent()      'Transparent machen
        ' The finished frame becomes the box's Image and stays with it; the data routines later
        ' take this same bitmap and draw into it.
        p_box.Image = myBitmap
        p_box.SizeMode = PictureBoxSizeMode.CenterImage
        myBitmap = Nothing
        g = Nothing

    End Sub

    ''' <summary>
    ''' Zeichnet ein Chart BOX mit Parametern
    ''' </summary>
    ''' <param name="schrittweite">Diesen Wert angeben um die Schrittweite des Ann Zeichnens zu bestimmen, <br>1 = nimmt jeden Punkt</br></param>
    Public Sub zeichne_Chart_mit_Daten(ByVal p_box As PictureBox, ByVal Pixel_offset_zeichenbereich_links As Integer, ByVal Pixel_offset_zeichenbereich_rechts As Integer,
                                       ByVal Pixel_offset_zeichenbereich_oben As Integer, ByVal Pixel_offset_zeichenbereich_unten As Integer,
                                       ByVal xLog As Boolean, ByVal yLog As Boolean, ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double,
                                       ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByVal welche_Dimension_soll_dargestellt_werden As Integer,
                                       ByVal DatenArray As Array, ByVal Graph_Eigenschaften As Pen, ByVal Daten_Punkte_Darstellen As Boolean, Optional schrittweite As Int32 = 1)

        If xLog And x_Start_Value <= 0 Then x_Start_Value = 0.000001
        If yLog And y_Start_Value <= 0 Then y_Start_Value = 0.000001

        'Zeichenbereich GRoesse 
        Dim Height_Zeichenbereich As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten
        Dim width_Zeichenbereich As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts

        Dim x1, x2, y1, y2 As Integer

        'Pen  --------------------------
        Dim Pen1 As Pen = New Pen(Color.Black, 2)
        Pen1.DashStyle = Drawing2D.DashStyle.Solid

        Dim x_Width As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim y_Height As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        'der BITMAP Actions
        Dim myBitmap As Bitmap = New Bitmap(x_Width, y_Height)  'BitMap Erstellen , LEerer ArrayContainer da hinein Zeichnen

        Dim g As Graphics = Graphics.FromImage(myBitmap)      'handle

        'Glaetten
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        'Spezial behandlung Null-Werte
        If DatenArray(0, 0) = 0 Then DatenArray(0, 0) = 0.000000000001

        Pen1.Color = Color.Brown

        ' Just before this, a first x of exactly 0 was replaced by 1E-12 in the caller's own
        ' array, in every axis mode. That lets the first segment pass the zero-x checks below.
        If yLog = False Then
            If xLog = False Then '1
                ' Each pass joins point i to point i + 1, whatever the step, so a step above 1
                ' draws separate segments: step 3 gives 0-1, 3-4, 6-7. The bound UBound − 1 keeps
                ' i + 1 inside the array.
                For zaeler_schleife As Integer = 0 To UBound(DatenArray, 2) - 1 Step schrittweite
                    ' Even with a linear x axis, segments with an x of exactly 0 at either end are
                    ' skipped.
                    If DatenArray(0, zaeler_schleife) <> 0 And DatenArray(0, zaeler_schleife + 1) <> 0 Then
                        x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (DatenArray(0, zaeler_schleife) - x_Start_Value)
                        y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife) - y_Start_Value)
                        x2 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (DatenArray(0, zaeler_schleife + 1) - x_Start_Value)
                        y2 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife + 1) - y_Start_Value)
                        g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                        If Daten_Punkte_Darstellen = True Then
                            g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
                        End If
                    End If
                Next
            Else    'X-Log '2
                Try
                    For zaeler_schleife As Integer = 0 To UBound(DatenArray, 2) - 1 Step schrittweite
                        If DatenArray(0, zaeler_schleife) <> 0 And DatenArray(0, zaeler_schleife + 1) <> 0 Then ' X-Log leider keine 0 Werte für X erlaubt hier wird einfach nur die 1 Linie genommen
                            ' There is no Math.Round here; the Integer assignment rounds instead,
                            ' with halves going to even.
                            x1 = myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(CDbl(DatenArray(0, zaeler_schleife))) - Math.Log10(x_Start_Value))
                            y1 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife) - y_Start_Value)
                            x2 = myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(CDbl(DatenArray(0, zaeler_schleife + 1))) - Math.Log10(x_Start_Value))
                            y2 = myBitmap.Height / (y_Ende_Value - y_Start_Value) * (DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife + 1) - y_Start_Value)
                            g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                            If Daten_Punkte_Darstellen = True Then
                                g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
                            End If

                        End If
                    Next
                Catch ex As Exception

                End Try

            End If
        Else    '3
            If xLog = False Then
                For zaeler_schleife As Integer = 0 To UBound(DatenArray, 2) - 1 Step schrittweite
                    ' The whole curve ends at the first non-positive y at i + 1, and this branch
                    ' has no Try.
                    If DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife + 1) <= 0 Then Exit For   'Wenn ein Y Wert was gefunden wird, der<=0 ist, dann exit for, weil bei log(negativ) error   ADD V2093
                    x1 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (DatenArray(0, zaeler_schleife) - x_Start_Value)
                    y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife))) - Math.Log10(y_Start_Value)))
                    x2 = myBitmap.Width / (x_Ende_Value - x_Start_Value) * (DatenArray(0, zaeler_schleife + 1) - x_Start_Value)
                    y2 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife + 1))) - Math.Log10(y_Start_Value)))
                    g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                    If Daten_Punkte_Darstellen = True Then
                        g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
                    End If
                Next
            Else    'X-Log '4
                Try
                    ' Log-log has no zero or sign checks. A non-finite logarithm fails the Integer
                    ' conversion, and the Catch ends the curve.
                    For zaeler_schleife As Integer = 0 To UBound(DatenArray, 2) - 1 Step schrittweite
                        x1 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(DatenArray(0, zaeler_schleife))) - Math.Log10(x_Start_Value)))
                        y1 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife))) - Math.Log10(y_Start_Value)))
                        x2 = Math.Round((myBitmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) * (Math.Log10(CDbl(DatenArray(0, zaeler_schleife + 1))) - Math.Log10(x_Start_Value)))
                        y2 = Math.Round((myBitmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) * (Math.Log10(CDbl(DatenArray(welche_Dimension_soll_dargestellt_werden, zaeler_schleife + 1))) - Math.Log10(y_Start_Value)))
                        g.DrawLine(Graph_Eigenschaften, x1, myBitmap.Height - y1, x2, myBitmap.Height - y2)
                        If Daten_Punkte_Darstellen = True Then
                            g.DrawArc(Graph_Eigenschaften, x1 - 2, myBitmap.Height - y1 - 2, 4, 4, 0, 360)
                        End If
                    Next
                Catch ex As Exception
                    'nicht auszugeben Fehler 
                End Try
            End If
        End If

        ' Composition works as in the other data routines: the frame bitmap already in the box is
        ' drawn on in place, at the margin offsets.
        Dim tempbmp12 As Bitmap = p_box.Image           'Get the background Image
        myBitmap.MakeTransparent(Color.White)           'Transparent machen

        Dim g1 As Graphics = Graphics.FromImage(tempbmp12)
        g1.DrawImage(myBitmap, Pixel_offset_zeichenbereich_links, Pixel_offset_zeichenbereich_oben)      'Image auf Hinter Grundbild zeichnen
        p_box.Image = Nothing
        p_box.Image = tempbmp12                      'Neuzeichnen
        p_box.SizeMode = PictureBoxSizeMode.CenterImage

        tempbmp12 = Nothing
        g1.Dispose()
        ' Only objects created here are disposed; the caller's pen and the frame bitmap, now back
        ' in the box, are kept.
        g.Dispose()
        myBitmap.Dispose()
        Pen1.Dispose()
        myBitmap = Nothing
        g = Nothing

    End Sub

    ''' <summary>
    ''' Zeichnet eine Legende
    ''' </summary>
    ''' <param name="p_box">Muss auf X-inch "4" und Y-Inch "3" gesetzt werden, den Rest dann am besten nur per Programmcod, daß BackColor er nicht Sichtbar ist</param>
    ''' <param name="Text_Array">Array mit Legenden Eintrag</param>
    ''' <param name="Farbe">Farbe für das Text Array</param>
    Public Sub zeichne_2D_legende(ByVal p_box As PictureBox, ByVal Text_Array() As String, ByVal Farbe() As Color)
        'Bitmaps setzen

        'Font  ------------------------
        Dim meine_Schrift As New Font("Arial", 8)

        'neue Grafik anlegen
        Dim myBitmap As Bitmap = New Bitmap(p_box.Width, p_box.Height)
        ' This first bitmap only provides a Graphics for measuring text before the box is resized;
        ' it is disposed at the end.
        Dim g As Graphics = Graphics.FromImage(myBitmap)

        'Weitzen der Größe der Achese und Ermitteln der Größe der spalte bzw. Zeilen

        Dim max_breite As Integer = 0   'Die breite des breitesten Strings in Pixel
        Dim x_width_neu As Integer  'Neue X_breite des Kontrolls
        Dim y_Height_neu As Integer 'Neue Y   "      "

        ' Row height is the measured text height plus 5 pixels, so a text height of 13 gives rows
        ' of 18.
        Dim groeße_einer_Zeile As Integer = g.MeasureString("test", meine_Schrift).Height
        groeße_einer_Zeile = Math.Round(groeße_einer_Zeile + 5)

        ' The stroke offset within a row is Round(18 / 2 − 2) = 7 for 18-pixel rows.
        Dim Strich_ab_Zeile As Integer = CInt(Math.Round(groeße_einer_Zeile / 2 - 2)) 'Die Hälfte einer Zeile + 2 dann ist stich immer unter Text und mittig
        Dim oben_offset As Integer = 10  'zeichnet \nder ersten Zeile mehr offset von oben

        ' max_breite ends as the widest caption plus 5 pixels.
        For counter As Integer = 0 To UBound(Text_Array)
            If Math.Round(g.MeasureString(Text_Array(counter), meine_Schrift).Width) + 5 > max_breite Then
                max_breite = Math.Round(g.MeasureString(Text_Array(counter), meine_Schrift).Width) + 5
            End If
        Next


        'größe Ermitteln und neu festlegen
        If UBound(Text_Array) = 0 Then
            ' Height is one row per entry plus one spare row, so three entries with 18-pixel rows
            ' give 18 × 4 = 72. A single entry gets two rows. When the last entry is Nothing or
            ' empty, which VB string comparison treats alike, one row fewer is reserved.
            y_Height_neu = groeße_einer_Zeile * (UBound(Text_Array) + 2)
        ElseIf Text_Array(UBound(Text_Array)) = Nothing Then
            y_Height_neu = groeße_einer_Zeile * (UBound(Text_Array) - 1 + 2)
        Else
            y_Height_neu = groeße_einer_Zeile * (UBound(Text_Array) + 2)
        End If
        ' The extra 50 pixels of width hold the stroke from x 10 to 30 and the gap before
        ' captions, which start at 35.
        x_width_neu = max_breite + 50

        'X und Y Size neu setzen der Picture box für berechnung + 3 zeilen untzen sonst wird der letzte Text nicht ,mehr dargestellt

        p_box.Height = y_Height_neu
        ' The control itself is resized, so the second bitmap below matches its new size.
        p_box.Width = x_width_neu

        'Bitmaps setzen

        Dim myBitmap2 As Bitmap = New Bitmap(p_box.Width, p_box.Height)

        Dim g2 As Graphics = Graphics.FromImage(myBitmap2)

        g2.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' The background stays opaque white; unlike the chart routines, no colour is made
        ' transparent here.
        g2.FillRectangle(Brushes.White, 0, 0, p_box.Width, p_box.Height)

        Dim Pen_for_color_Line As New Pen(Color.Black, 3)
        Pen_for_color_Line.DashStyle = Drawing2D.DashStyle.Solid

        For y_pos_persy As Integer = 0 To UBound(Text_Array)
            ' Farbe needs at least as many entries as Text_Array, one colour per row. Row i puts
            ' its caption top at i × row + 10 and its stroke at i × row + 7 + 10, so with 18-pixel
            ' rows, row 1 has its caption top at 28 and its stroke at 35.
            Pen_for_color_Line.Color = Farbe(y_pos_persy)

            g2.DrawString(Text_Array(y_pos_persy), meine_Schrift, Brushes.Black, 35, y_pos_persy * groeße_einer_Zeile + oben_offset) 'Verschieben der Beschriftung
            g2.DrawLine(Pen_for_color_Line, 10, y_pos_persy * groeße_einer_Zeile + Strich_ab_Zeile + oben_offset, 30, y_pos_persy * groeße_einer_Zeile + Strich_ab_Zeile + oben_offset) 'Verschieben des Linien Stiches / Musters

        Next

        'ausgabe auf Picbox
        Pen_for_color_Line.Color = Color.LightGray
        Pen_for_color_Line.Width = 1

        ' The background image is cleared so only the legend shows. Zoom scales the legend to the
        ' control, unlike the CenterImage used for the charts.
        p_box.BackgroundImage = Nothing
        p_box.SizeMode = PictureBoxSizeMode.Zoom
        p_box.Image = Nothing
        p_box.Image = myBitmap2
        ' The legend bitmap now belongs to the box; only the helper graphics, the measuring
        ' bitmap, the pen and the font are disposed.
        myBitmap2 = Nothing
        g2.Dispose()
        g2 = Nothing
        g.Dispose()
        myBitmap.Dispose()
        Pen_for_color_Line.Dispose()
        meine_Schrift.Dispose()

    End Sub

End Module
