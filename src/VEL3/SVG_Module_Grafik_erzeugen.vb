' Draws measurement charts twice at once: as vector output through an SVGRenderer and as pixels in
' a WinForms PictureBox. zeichne_Chart_mit_Koordinaten_SVG lays out the frame, the grid lines, the
' tick labels and the axis titles for linear or logarithmic axes. Its GDI+ Graphics only measures
' text, and it leaves an empty bitmap in the PictureBox. zeichne_Chart_mit_Daten_X_Y_SVG then maps
' the X/Y arrays into the same plot area and draws lines and point markers. It draws them both to
' the renderer and to an offscreen bitmap that it pastes onto p_box.Image, so it must run after
' the coordinate routine. Both calls need the same offsets, ranges and log flags for curves and
' grid to line up.
Imports System.Drawing.Drawing2D

Module SVG_Module_Grafik_erzeugen

    ''' <summary>
    ''' The four offsets are pixel margins between the PictureBox edges and the plot area. Every
    ''' line and label goes to renderer, while Hilfsbitmap and Grafik_fuer_Chart only serve
    ''' MeasureString. The ranges are ByVal, so the clamping below does not reach the caller.
    ''' </summary>
    Public Sub zeichne_Chart_mit_Koordinaten_SVG(p_box As PictureBox, Pixel_offset_zeichenbereich_links As Integer, Pixel_offset_zeichenbereich_rechts As Integer, Pixel_offset_zeichenbereich_oben As Integer, Pixel_offset_zeichenbereich_unten As Integer, xLog As Boolean, yLog As Boolean, ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double, ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, X_Achse_String As String, Y_Achse_String As String, Schrift As System.Drawing.Font, ByRef renderer As SVGRenderer)
        Dim multiplikator As Double
        Dim Hilfsbitmap As Bitmap
        Dim Grafik_fuer_Chart As Graphics
        Dim x As Double
        Dim xo_pos, yo_pos, y_pos As Integer

        Dim s As Integer = 7
        Dim nt As New Font("Arial", s)
        Dim xPixel As Integer

        Dim myPen As New Pen(Color.Black, 2)
        myPen.DashStyle = Drawing2D.DashStyle.Solid
        Dim myPen_Koordinax As New Pen(Color.Black, 1)
        myPen_Koordinax.DashStyle = Drawing2D.DashStyle.Solid
        ' This dashed gray pen draws every grid line on both axes, linear and logarithmic.
        Dim myPen_Liniengrau As New Pen(Color.Gray, 1)
        myPen_Liniengrau.DashStyle = Drawing2D.DashStyle.Dash

        ' Log10 needs a positive start, so a zero or negative log start becomes 0.000001, the same
        ' value the data routine uses.
        If xLog = True And x_Start_Value <= 0 Then
            x_Start_Value = 0.000001
        End If

        ' This only lifts a negative start to 0. The log-y block further down raises 0 and below
        ' to 0.000001.
        If yLog = True And y_Start_Value < 0 Then
            y_Start_Value = 0
        End If

        ' These minimums keep the Bitmap below at a positive size. They resize the caller's
        ' control itself.
        If p_box.Height < 10 Then
            p_box.Height = 10
        End If

        If p_box.Width < 10 Then
            p_box.Width = 10
        End If

        ' Nothing is drawn into this bitmap here. It only backs a Graphics for text measuring and
        ' is later handed to the PictureBox as its image.
        Hilfsbitmap = New Bitmap(p_box.Width, p_box.Height)
        Grafik_fuer_Chart = Graphics.FromImage(Hilfsbitmap)
        Grafik_fuer_Chart.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

        ' These give the plot area in pixels. For example, a 500x300 box with margins left 60,
        ' right 20, top 20 and bottom 40 gives a width of 420 and a height of 240.
        Dim Chartbereich_Pixel_Hoehe As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten
        Dim Chartbereich_Pixel_Breite As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim Chartbereich_Wertebereich_y As Double = y_Ende_Value - y_Start_Value

        ' Rahmen um das Koordinatensystem
        myPen.Color = Color.White
        ' A white rectangle covers the whole box as background. The 2-pixel black frame then marks
        ' the plot area.
        renderer.DrawRectangle(myPen, 0, 0, p_box.Width, p_box.Height, False)
        myPen.Color = Color.Black
        renderer.DrawRectangle(myPen, Pixel_offset_zeichenbereich_links, Pixel_offset_zeichenbereich_oben, Chartbereich_Pixel_Breite, Chartbereich_Pixel_Hoehe, False)

        ' zeichen der y-Achse

        If yLog = False Then
            ' A linear y-axis whose title contains "dB" gets a tick step chosen from the span. Any
            ' other linear y-axis gets five equal intervals.
            If InStr(Y_Achse_String, "dB") <> 0 Then
                ' Y-Koordinaten beschriften Lograithski
                Dim Abstand__y_Achsen_dB_Skala As Double
                Dim DeltaZeichenbereich_y = y_Ende_Value - y_Start_Value

                ' The table maps the span to a step from 1e-10 up to 10000. A span above 100000
                ' falls through to a step of 1.
                If DeltaZeichenbereich_y <= 0.00000001 Then
                    Abstand__y_Achsen_dB_Skala = 0.0000000001
                ElseIf DeltaZeichenbereich_y <= 0.0000001 Then
                    Abstand__y_Achsen_dB_Skala = 0.000000001
                ElseIf DeltaZeichenbereich_y <= 0.000001 Then
                    Abstand__y_Achsen_dB_Skala = 0.00000001
                ElseIf DeltaZeichenbereich_y <= 0.00001 Then
                    Abstand__y_Achsen_dB_Skala = 0.0000001
                ElseIf DeltaZeichenbereich_y <= 0.0001 Then
                    Abstand__y_Achsen_dB_Skala = 0.00001
                ElseIf DeltaZeichenbereich_y <= 0.001 Then
                    Abstand__y_Achsen_dB_Skala = 0.0001
                ElseIf DeltaZeichenbereich_y <= 0.01 Then
                    Abstand__y_Achsen_dB_Skala = 0.001
                ElseIf DeltaZeichenbereich_y <= 0.1 Then
                    Abstand__y_Achsen_dB_Skala = 0.01
                ElseIf DeltaZeichenbereich_y <= 1.0 Then
                    Abstand__y_Achsen_dB_Skala = 0.1
                ElseIf DeltaZeichenbereich_y <= 10.0 Then
                    Abstand__y_Achsen_dB_Skala = 1.0
                ElseIf DeltaZeichenbereich_y <= 50.0 Then
                    Abstand__y_Achsen_dB_Skala = 5.0
                ElseIf DeltaZeichenbereich_y <= 100.0 Then
                    Abstand__y_Achsen_dB_Skala = 10.0
                ElseIf DeltaZeichenbereich_y <= 200.0 Then
                    Abstand__y_Achsen_dB_Skala = 20.0
                ElseIf DeltaZeichenbereich_y <= 500.0 Then
                    Abstand__y_Achsen_dB_Skala = 50.0
                ElseIf DeltaZeichenbereich_y <= 1000.0 Then
                    Abstand__y_Achsen_dB_Skala = 100.0
                ElseIf DeltaZeichenbereich_y <= 10000.0 Then
                    Abstand__y_Achsen_dB_Skala = 1000.0
                ElseIf DeltaZeichenbereich_y <= 100000.0 Then
                    Abstand__y_Achsen_dB_Skala = 10000.0
                Else
                    Abstand__y_Achsen_dB_Skala = 1.0
                End If

                ' A grid with more than 20 steps gets a step ten times larger, and one with 9 or
                ' fewer a step ten times smaller. For example, a span of 60 maps to 10, which
                ' gives 6 steps, so the step becomes 1 and is then raised to 5.
                If (y_Ende_Value - y_Start_Value) / (Abstand__y_Achsen_dB_Skala) > 20 Then
                    Abstand__y_Achsen_dB_Skala = Abstand__y_Achsen_dB_Skala * 10
                End If

                If (y_Ende_Value - y_Start_Value) / (Abstand__y_Achsen_dB_Skala) <= 9 Then
                    Abstand__y_Achsen_dB_Skala = Abstand__y_Achsen_dB_Skala / 10
                End If
                ' Every step below 5 that comes out of the table and the two corrections ends up
                ' as 5, so this grid is never finer than 5 units.
                If Abstand__y_Achsen_dB_Skala < 5 Then
                    Abstand__y_Achsen_dB_Skala = 5
                End If

                Dim i As Double = 0
                ' zeichne die Linien
                Dim x_Pixel_ende As Integer = Pixel_offset_zeichenbereich_links
                Dim x_Pixel_Start As Integer = p_box.Width - Pixel_offset_zeichenbereich_rechts
                ' Values map as Height - offset_unten - Hoehe/Delta*(value - start). Here the
                ' factor is start - start = 0, so the first line lies on the bottom plot edge.
                ' With a 300 box, a bottom margin of 40, a height of 240 and a range of -80..20,
                ' the value -30 maps to 300-40-2.4*50 = 140.
                Dim y_Pixel_Start As Integer = p_box.Height - Pixel_offset_zeichenbereich_unten - 1 * Chartbereich_Pixel_Hoehe / DeltaZeichenbereich_y * (y_Start_Value + y_Start_Value * -1)
                renderer.DrawLine(myPen_Liniengrau, x_Pixel_ende, y_Pixel_Start, x_Pixel_Start, y_Pixel_Start)

                ' zeichne die Beschriftung
                Dim Text_Groeße As SizeF = Grafik_fuer_Chart.MeasureString(y_Start_Value, Schrift)
                Dim Text_Pixel_Hoehe As Integer = Text_Groeße.Height + 1

                Dim x_Text_pos As Single = Pixel_offset_zeichenbereich_links - 2
                Text_Groeße = Grafik_fuer_Chart.MeasureString(CSng(y_Start_Value), Schrift)
                x_Text_pos = x_Text_pos - Math.Round(Text_Groeße.Width + 1)

                renderer.DrawText(CSng(y_Start_Value), Schrift, Brushes.Black, x_Text_pos, y_Pixel_Start - Text_Pixel_Hoehe / 2, 0)

                ' This finds the first multiple of the step above the start. For start -80 and
                ' step 10, x walks -10, -20, ... down to -80 and the final add gives -70. For a
                ' positive start of 12 and step 5, x walks 5, 10, 15 and 15 is kept.
                If y_Start_Value < 0 Then
                    i = 1
                    x = Abstand__y_Achsen_dB_Skala * (-1)

                    While x > y_Start_Value
                        x = i * Abstand__y_Achsen_dB_Skala
                        x = x * (-1)
                        i = i + 1
                    End While
                    x = x + Abstand__y_Achsen_dB_Skala
                Else
                    i = 1
                    x = Abstand__y_Achsen_dB_Skala
                    While x <= y_Start_Value
                        x = i * Abstand__y_Achsen_dB_Skala
                        i = i + 1
                    End While
                End If


                ' This is applied after the first tick is fixed. When the end is 100 or more steps
                ' away from zero, the step becomes a tenth of the end. For example, 1000..1040 has
                ' a step of 5, so 1040/5 = 208 and the step becomes 104.
                If y_Ende_Value / Abstand__y_Achsen_dB_Skala >= 100 Then
                    Abstand__y_Achsen_dB_Skala = y_Ende_Value / 10
                End If

                ' The height of a sample text serves as the minimum vertical gap between labels.
                Text_Groeße = Grafik_fuer_Chart.MeasureString("test", Schrift)
                Dim Text_Pixel_Abstand As Integer = Text_Groeße.Height + 1

                ' This flag makes sure two labels in a row are never both skipped for crowding.
                Dim zeichnen_y_zahl As Boolean = True

                ' Each pass draws a full-width grid line at tick x. y_Pixel_ende is the pixel of
                ' the next tick up, which the crowding test below compares against.
                While x <= y_Ende_Value
                    x_Pixel_ende = Pixel_offset_zeichenbereich_links
                    x_Pixel_Start = p_box.Width - Pixel_offset_zeichenbereich_rechts
                    y_Pixel_Start = p_box.Height - Pixel_offset_zeichenbereich_unten - 1 * Chartbereich_Pixel_Hoehe / DeltaZeichenbereich_y * (x + y_Start_Value * -1)
                    Dim y_Pixel_ende As Integer = p_box.Height - Pixel_offset_zeichenbereich_unten - 1 * Chartbereich_Pixel_Hoehe / DeltaZeichenbereich_y * (x + Abstand__y_Achsen_dB_Skala + y_Start_Value * -1)
                    renderer.DrawLine(myPen_Liniengrau, x_Pixel_ende, y_Pixel_Start, x_Pixel_Start, y_Pixel_Start)

                    ' zeichne die Beschriftung
                    Text_Groeße = Grafik_fuer_Chart.MeasureString(x, Schrift)
                    Text_Pixel_Hoehe = Text_Groeße.Height + 1

                    ' The next tick lies above this one, at a smaller pixel y. If it is closer
                    ' than one text height, this label is left out, but never two in a row.
                    ' Every tick still gets its grid line.
                    If y_Pixel_Start - Text_Pixel_Abstand < y_Pixel_ende And zeichnen_y_zahl = True Then

                        zeichnen_y_zahl = False

                    Else
                        Text_Groeße = Grafik_fuer_Chart.MeasureString(CSng(x), Schrift)
                        renderer.DrawText(CSng(x), Schrift, Brushes.Black, CSng(Pixel_offset_zeichenbereich_links - 2 - Math.Round(Text_Groeße.Width + 1)), y_Pixel_Start - Text_Pixel_Hoehe / 2, 0)
                        zeichnen_y_zahl = True
                    End If
                    x = x + Abstand__y_Achsen_dB_Skala
                End While

                ' After the loop, x is the first tick past the end. If the last drawn tick lay
                ' below the end, the end value gets its own line and label. For example, 0..62
                ' with step 5 stops at 60 and then adds 62, while -80..20 ends exactly on 20 and
                ' adds nothing.
                If x - Abstand__y_Achsen_dB_Skala < y_Ende_Value Then
                    x_Pixel_ende = Pixel_offset_zeichenbereich_links
                    x_Pixel_Start = p_box.Width - Pixel_offset_zeichenbereich_rechts
                    y_Pixel_Start = p_box.Height - Pixel_offset_zeichenbereich_unten - 1 * Chartbereich_Pixel_Hoehe / DeltaZeichenbereich_y * (y_Ende_Value + y_Start_Value * -1)
                    renderer.DrawLine(myPen_Liniengrau, x_Pixel_ende, y_Pixel_Start, x_Pixel_Start, y_Pixel_Start)

                    ' zeichne die Beschriftung
                    Text_Groeße = Grafik_fuer_Chart.MeasureString(y_Ende_Value, Schrift)
                    Text_Pixel_Hoehe = Text_Groeße.Height + 1
                    Text_Groeße = Grafik_fuer_Chart.MeasureString(CSng(y_Ende_Value), Schrift)
                    renderer.DrawText(CSng(y_Ende_Value), Schrift, Brushes.Black, CSng(Pixel_offset_zeichenbereich_links - 2 - Math.Round(Text_Groeße.Width + 1)), y_Pixel_Start - Text_Pixel_Hoehe / 2, 0)
                End If

            Else
                Dim Abstand__y_Achsen_dB_Skala As Double
                Dim DeltaZeichenbereich_y = y_Ende_Value - y_Start_Value

                ' With five equal intervals, 0..100 gives lines and labels at 0, 20, 40, 60, 80
                ' and 100, with no crowding check.
                Abstand__y_Achsen_dB_Skala = DeltaZeichenbereich_y / 5
                For x = y_Start_Value To y_Ende_Value Step Abstand__y_Achsen_dB_Skala

                    Dim x_Pixel_ende As Integer = Pixel_offset_zeichenbereich_links
                    Dim x_Pixel_Start As Integer = p_box.Width - Pixel_offset_zeichenbereich_rechts
                    Dim y_Pixel_Start As Integer = p_box.Height - Pixel_offset_zeichenbereich_unten - 1 * Chartbereich_Pixel_Hoehe / DeltaZeichenbereich_y * (x + y_Start_Value * -1)
                    renderer.DrawLine(myPen_Liniengrau, x_Pixel_ende, y_Pixel_Start, x_Pixel_Start, y_Pixel_Start)

                    ' zeichne die Beschriftung
                    Dim Text_Groeße As SizeF = Grafik_fuer_Chart.MeasureString(x, Schrift)
                    Dim Text_Pixel_Hoehe As Integer = Text_Groeße.Height + 1

                    Text_Groeße = Grafik_fuer_Chart.MeasureString(CSng(x), Schrift)
                    renderer.DrawText(CSng(x), Schrift, Brushes.Black, CSng(Pixel_offset_zeichenbereich_links - 2 - Math.Round(Text_Groeße.Width + 1)), y_Pixel_Start - Text_Pixel_Hoehe / 2, 0)
                Next
            End If

        End If

        If yLog = False Then

            ' A range symmetric about zero, such as -50..50, gets a dotted 1-pixel black centre
            ' line. This changes myPen's style, but the pen is not used again afterwards.
            If Math.Abs(y_Start_Value) = Math.Abs(y_Ende_Value) Then
                ' Mittellinie bei symmetrischem Wertebereich
                Dim x_Pixel_links As Integer = Pixel_offset_zeichenbereich_links
                Dim x_Pixel_rechts As Integer = p_box.Width - Pixel_offset_zeichenbereich_rechts

                ' With a plot height of 240 and a top margin of 20, the centre line sits at pixel
                ' 140.
                Dim y_Pixel_Mitte As Integer = Chartbereich_Pixel_Hoehe / 2 + Pixel_offset_zeichenbereich_oben

                myPen.Color = Color.DarkGray
                myPen.Color = Color.Black
                myPen.DashStyle = Drawing2D.DashStyle.Dot
                myPen.Width = 1
                renderer.DrawLine(myPen, x_Pixel_links, y_Pixel_Mitte, x_Pixel_rechts, y_Pixel_Mitte)
            End If
        End If

        Dim multiplikator_Start As Double
        ' The log-y grid draws lines at 1, 2, ..., 9 times each power of ten between start and
        ' end. A text-spacing rule labels only some of them.
        If yLog = True Then
            If y_Start_Value <= 0 Then
                y_Start_Value = 0.000001
            End If
            Dim auflösung As Integer
            ' auflösung is the plot height in pixels, the same value as Chartbereich_Pixel_Hoehe.
            auflösung = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

            Dim Text_Groeße As SizeF

            Dim x_Pixel_ende As Integer = Pixel_offset_zeichenbereich_links
            Dim x_Pixel_Start As Integer = p_box.Width - Pixel_offset_zeichenbereich_rechts
            ' The factor (start - start) is 0, so the start line lies on the bottom plot edge
            ' whatever Chartbereich_Wertebereich_y holds.
            Dim y_Pixel_Start As Integer = p_box.Height - Pixel_offset_zeichenbereich_unten - 1 * Chartbereich_Pixel_Hoehe / Chartbereich_Wertebereich_y * (y_Start_Value + y_Start_Value * -1)
            renderer.DrawLine(myPen_Liniengrau, x_Pixel_ende, y_Pixel_Start, x_Pixel_Start, y_Pixel_Start)

            Dim Text_Pixel_Hoehe As Integer

            Text_Groeße = Grafik_fuer_Chart.MeasureString(y_Start_Value, Schrift)
            Text_Pixel_Hoehe = Text_Groeße.Height

            Text_Groeße = Grafik_fuer_Chart.MeasureString(CSng(y_Start_Value), Schrift)
            renderer.DrawText(CSng(y_Start_Value), Schrift, Brushes.Black, CSng(Pixel_offset_zeichenbereich_links - 2 - Math.Round(Text_Groeße.Width + 1)), y_Pixel_Start - Text_Pixel_Hoehe / 2, 0)

            ' y_pos_alt holds the top pixel of the last drawn label. y_alt stays at the start
            ' value as the zero point of the log mapping.
            Dim y_pos_alt As Integer = y_Pixel_Start - Text_Pixel_Hoehe / 2
            Dim y_alt As Double = y_Start_Value
            Dim y_Wert As Double = y_Start_Value
            ' The scientific text of the current value supplies its exponent, and that exponent
            ' sets the next step.
            Dim y_zahl As String = y_Start_Value.ToString("E")

            While (1)

                ' VB converts the string to a number for this comparison. Below 1, the digits
                ' after "E-" give n and the step is 10^-n. For example, 0.003 formats as
                ' "3.000000E-003", which gives a step of 0.001.
                If y_zahl < 1 Then
                    Dim Hilfswert_x = Mid(y_zahl, InStr(y_zahl, "E-") + 2)
                    multiplikator = Math.Pow(10, CInt(Hilfswert_x)) ' Decimal hoch Hilfswert_x
                    multiplikator = 1 / multiplikator
                Else
                    ' At 1 or above, the digits after "E+" give the step 10^n. For example, 20
                    ' formats as "2.000000E+001", so the next value is 30. At 100 the step grows
                    ' to 100.
                    Dim Hilfswert_x = Mid(y_zahl, InStr(y_zahl, "E+") + 2)
                    multiplikator = Math.Pow(10, CInt(Hilfswert_x)) ' Decimal hoch Hilfswert_x

                End If

                y_Wert = y_Wert + multiplikator

                ' The loop stops before a value past the end, so the end itself gets a line only
                ' when it is reached exactly.
                If y_Wert > y_Ende_Value Then
                    Exit While
                End If

                ' This is the height above the bottom box edge, offset_unten + auflösung*(log
                ' value - log start)/(log end - log start). For start 1, end 100, a height of 200
                ' and a bottom margin of 30, the value 10 gives 30 + 100*1 = 130, drawn at Height
                ' - 130.
                y_Pixel_Start = Pixel_offset_zeichenbereich_unten + auflösung / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(y_Wert) - Math.Log10(y_alt))

                ' zeichne die Beschriftung
                x_Pixel_ende = Pixel_offset_zeichenbereich_links
                x_Pixel_Start = p_box.Width - Pixel_offset_zeichenbereich_rechts

                ' Only values whose text contains the digit 1, such as 1, 10, 100 or 0.01, can get
                ' a label.
                If InStr(y_Wert.ToString, "1") <> 0 Then
                    Text_Groeße = Grafik_fuer_Chart.MeasureString(y_Wert, Schrift)
                    Text_Pixel_Hoehe = Text_Groeße.Height
                    ' The label top goes 7 pixels above the line. It is drawn only when the
                    ' previous label's top lies more than 14 pixels below this new top, so dense
                    ' decades stay readable.
                    If y_pos_alt > (p_box.Height - y_Pixel_Start + 7) Then

                        Text_Groeße = Grafik_fuer_Chart.MeasureString(y_Wert, Schrift)
                        renderer.DrawText(y_Wert, Schrift, Brushes.Black, CSng(Pixel_offset_zeichenbereich_links - 2 - Math.Round(Text_Groeße.Width + 1)), p_box.Height - y_Pixel_Start - 7, 0)

                        y_pos_alt = p_box.Height - y_Pixel_Start - 7
                    End If
                End If

                ' The grid line starts 2 pixels left of the plot edge and is flipped to screen
                ' coordinates with Height minus the computed height.
                renderer.DrawLine(myPen_Liniengrau, x_Pixel_ende - 2, p_box.Height - y_Pixel_Start, x_Pixel_Start, p_box.Height - y_Pixel_Start)

                y_zahl = y_Wert.ToString("E")

                If y_Wert >= y_Ende_Value Then
                    Exit While
                End If

            End While
        End If

        ' For the linear x-axis, xo_pos is the plot width, yo_pos is the bottom plot edge and
        ' y_pos is the top plot edge. Vertical grid lines run from 2 pixels below the bottom edge
        ' to the top edge.
        If xLog = False Then
            ' x Achse beschriften 
            xo_pos = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
            yo_pos = p_box.Height - Pixel_offset_zeichenbereich_unten

            y_pos = Pixel_offset_zeichenbereich_oben

            ' Since start - start is 0, this first line always sits on the left plot edge.
            xPixel = Pixel_offset_zeichenbereich_links + xo_pos / (x_Ende_Value - x_Start_Value) * (x_Start_Value - x_Start_Value)
            renderer.DrawLine(myPen_Liniengrau, xPixel, yo_pos + 2, xPixel, y_pos)

            ' teste aus wieviel Zeichen die x-Achsenbeschriftung besteht
            Dim max_länge As Boolean = False
            Dim i_hilf As Double
            Dim x_Gitter_Schritt As Double
            ' The x grid has five equal intervals. The Exit For guards against a floating counter
            ' that has passed the end.
            x_Gitter_Schritt = (x_Ende_Value - x_Start_Value) / 5
            For i_hilf = x_Start_Value To x_Ende_Value Step x_Gitter_Schritt
                If i_hilf > x_Ende_Value Then
                    Exit For
                End If
                ' If any tick's default text has 10 or more characters, every x label is passed
                ' through wandle_Zahl_in_m_u_n_p_neu instead.
                If CStr(i_hilf).Length >= 10 Then
                    max_länge = True
                    Exit For
                End If
            Next

            Dim x_Text_breite As Integer
            If max_länge = False Then
                Dim text_länge As SizeF = Grafik_fuer_Chart.MeasureString(x_Start_Value, Schrift)
                ' The width of the start label is reused to centre all later x labels, whatever
                ' their own width.
                x_Text_breite = text_länge.Width
                renderer.DrawText(x_Start_Value, Schrift, Brushes.Black, CSng(xPixel - x_Text_breite / 2), yo_pos + 5, 0)

            Else
                Dim text_länge As SizeF = Grafik_fuer_Chart.MeasureString(wandle_Zahl_in_m_u_n_p_neu(x_Start_Value), Schrift)
                x_Text_breite = text_länge.Width
                renderer.DrawText(wandle_Zahl_in_m_u_n_p_neu(x_Start_Value), Schrift, Brushes.Black, CSng(xPixel - x_Text_breite / 2), yo_pos + 5, 0)
            End If

            Dim Q As Double
            For Q = x_Start_Value To x_Ende_Value Step x_Gitter_Schritt
                If Q > x_Ende_Value Then
                    Exit For
                End If

                ' With a plot width of 420, a range of 0..100 and a left margin of 60, Q = 40 maps
                ' to 60 + 4.2*40 = 228.
                xPixel = Pixel_offset_zeichenbereich_links + xo_pos / (x_Ende_Value - x_Start_Value) * (Q - x_Start_Value)

                renderer.DrawLine(myPen_Liniengrau, xPixel, yo_pos + 2, xPixel, y_pos)
                If max_länge = False Then
                    renderer.DrawText(Q.ToString, Schrift, Brushes.Black, CSng(xPixel - x_Text_breite / 2), yo_pos + 5, 0)

                Else
                    renderer.DrawText(wandle_Zahl_in_m_u_n_p_neu(Q), Schrift, Brushes.Black, CSng(xPixel - x_Text_breite / 2), yo_pos + 5, 0)
                End If
            Next

            ' 0 zeichen
            If x_Start_Value < 0 Then
                Q = 0
                xPixel = Pixel_offset_zeichenbereich_links + xo_pos / (x_Ende_Value - x_Start_Value) * (Q - x_Start_Value)
                renderer.DrawLine(myPen_Liniengrau, xPixel, yo_pos + 2, xPixel, y_pos)
                renderer.DrawText(Q.ToString, Schrift, Brushes.Black, CSng(xPixel) - 6, yo_pos + 5, 0)
            End If

        End If

        ' The log-x axis first builds Achse_Werte, a list of tick values rounded to the leading
        ' digit, and then draws them on a log scale.
        If xLog = True Then
            ' x Achse beschriften 
            xo_pos = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
            yo_pos = p_box.Height - Pixel_offset_zeichenbereich_unten

            y_pos = Pixel_offset_zeichenbereich_oben

            Dim Anzahl_Kommastellen_int As Integer
            Dim x_Achsen_Wert As Double
            Dim Abstand_Valu_x As Double
            Dim u As Double
            Dim Text_Groeße As SizeF
            ' multiplikator_Start keeps the clamped start as the reference point of the log
            ' mapping, because multiplikator itself is reused as a step.
            multiplikator_Start = x_Start_Value

            Dim Kommazahl As String
            Dim Hilfswert() As String
            Dim Hilfswert_x As Double
            Dim Achse_Werte() As Double
            ReDim Achse_Werte(0)

            If x_Start_Value < 10 Then

                ' For a start below 10, u is the smallest power that lifts the start to 1 or more,
                ' and it also sets the number of decimals. For example, 0.023 gives u = 2, then
                ' 0.023 + 0.005 = 0.028 rounds to 0.03. A start of 3.2 gives u = 0, and 3.7 rounds
                ' to 4.
                For u = 0 To 100
                    multiplikator = Math.Pow(10, u) ' Decimal hoch Hilfswert_x
                    If (multiplikator * x_Start_Value >= 1) Then

                        Exit For
                    End If

                Next
                Anzahl_Kommastellen_int = u
                x_Achsen_Wert = (x_Start_Value) + 5 / (multiplikator * 10)
                x_Achsen_Wert = Math.Round(x_Achsen_Wert, Anzahl_Kommastellen_int)

            Else
                ' For a start of 10 or more, u is the smallest power of ten above the start. For
                ' example, 250 gives 1000, then 0.25 + 0.05 = 0.30 rounds to 0.3 and is multiplied
                ' back to 300.
                For u = 0 To 100
                    Abstand_Valu_x = Math.Pow(10, (u)) ' Decimal hoch Hilfswert_x
                    If x_Start_Value / Abstand_Valu_x < 1 Then
                        Exit For
                    End If
                Next
                multiplikator = 10
                Anzahl_Kommastellen_int = 1
                x_Achsen_Wert = (x_Start_Value / Abstand_Valu_x) + ((5 / (multiplikator * 10)))
                x_Achsen_Wert = Math.Round(x_Achsen_Wert, Anzahl_Kommastellen_int)

                x_Achsen_Wert = x_Achsen_Wert * Abstand_Valu_x

                multiplikator = (Abstand_Valu_x / 10)
            End If

            ' Achse_Werte holds the start, then each tick. Its last slot is set to x_Ende_Value
            ' after the loop.
            Achse_Werte(UBound(Achse_Werte, 1)) = x_Start_Value

            ' Each value is written into the current last slot and the array then grows by one.
            ' The slot left over at the end receives x_Ende_Value.
            ReDim Preserve Achse_Werte(UBound(Achse_Werte, 1) + 1)

            Do
                If x_Start_Value < 10 Then

                    ' The exponent of the current value sets the step. Below 10, 0.03 becomes
                    ' "3.000E-02", so multiplikator is 100 and 1/100 = 0.01 is added. At 10 or
                    ' above, 300 becomes "3.000E+02" and 100 is added.
                    Kommazahl = x_Achsen_Wert.ToString("0.000E+00")
                    Hilfswert = Split(Kommazahl, "E")
                    Hilfswert_x = Hilfswert(1)

                    multiplikator = Math.Pow(10, Hilfswert_x)
                    multiplikator = 1 / (multiplikator) ' Decimal hoch Hilfswert_x
                Else
                    Kommazahl = x_Achsen_Wert.ToString("0.000E+00")
                    Hilfswert = Split(Kommazahl, "E")
                    Hilfswert_x = Hilfswert(1)

                    multiplikator = Math.Pow(10, Hilfswert_x) ' Decimal hoch Hilfswert_x

                End If

                ' The value is stored after passing through Decimal, and the ticks then run 300,
                ' 400, ... up to the next power, where the step grows tenfold.
                Achse_Werte(UBound(Achse_Werte, 1)) = CDec(x_Achsen_Wert)

                ReDim Preserve Achse_Werte(UBound(Achse_Werte, 1) + 1)

                If x_Start_Value < 10 Then
                    x_Achsen_Wert = x_Achsen_Wert + (1 / multiplikator)
                Else
                    x_Achsen_Wert = x_Achsen_Wert + multiplikator
                End If

                ' The loop ends once the next value reaches the end, so end values never appear
                ' twice.
                If x_Achsen_Wert >= x_Ende_Value Then
                    Exit Do
                End If
            Loop
            Achse_Werte(UBound(Achse_Werte, 1)) = x_Ende_Value

            ' x_Pixel_alt is the right edge of the last drawn label. The starting values let the
            ' start label through unconditionally.
            Dim x_Pixel_alt As Integer = 0
            Dim x_Pixel_ende_alt As Integer = 1000000
            ' Any exception while drawing the log-x ticks ends that loop silently.
            Try
                For Q As Integer = 0 To UBound(Achse_Werte, 1)

                    ' This computes left + width*(log value - log start)/(log end - log start).
                    ' For start 1, end 1000, a width of 300 and a left margin of 60, the value 10
                    ' maps to 160. Results above 1000000 are pinned there.
                    If Pixel_offset_zeichenbereich_links + xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(Achse_Werte(Q)) - Math.Log10(multiplikator_Start)) > 1000000 Then
                        xPixel = 1000000

                    Else
                        xPixel = Pixel_offset_zeichenbereich_links + xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(Achse_Werte(Q)) - Math.Log10(multiplikator_Start))
                    End If

                    renderer.DrawLine(myPen_Liniengrau, xPixel, yo_pos + 2, xPixel, y_pos)
                    ' A tick label is drawn only if its left edge lies right of the previous
                    ' label's right edge. Otherwise only its grid line appears.
                    If Q >= 1 Then
                        Text_Groeße = Grafik_fuer_Chart.MeasureString(Achse_Werte(Q), Schrift)
                        Dim x_Zahl_Text_Pixel_breite As Integer = Text_Groeße.Width
                        x_Pixel_ende_alt = xPixel - x_Zahl_Text_Pixel_breite / 2
                        If x_Pixel_ende_alt > x_Pixel_alt Then
                            Text_Groeße = Grafik_fuer_Chart.MeasureString(Achse_Werte(Q), Schrift)
                            x_Zahl_Text_Pixel_breite = Text_Groeße.Width

                            renderer.DrawText(Achse_Werte(Q).ToString, Schrift, Brushes.Black, CSng(xPixel - x_Zahl_Text_Pixel_breite / 2), yo_pos + 5, 0)
                            x_Pixel_alt = xPixel + x_Zahl_Text_Pixel_breite / 2
                        End If
                    Else

                        If x_Pixel_alt < x_Pixel_ende_alt Then
                            Text_Groeße = Grafik_fuer_Chart.MeasureString(Achse_Werte(Q), Schrift)
                            Dim x_Zahl_Text_Pixel_breite As Integer = Text_Groeße.Width

                            renderer.DrawText(Achse_Werte(Q).ToString, Schrift, Brushes.Black, CSng(xPixel - x_Zahl_Text_Pixel_breite / 2), yo_pos + 5, 0)
                            x_Pixel_alt = xPixel + x_Zahl_Text_Pixel_breite / 2
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

        End If

        ' The x title starts at the horizontal middle of the plot, 17 pixels below its bottom
        ' edge. The y title sits at the fixed point (10,10).
        renderer.DrawText(X_Achse_String, Schrift, Brushes.Black, CInt(Pixel_offset_zeichenbereich_links + xo_pos / 2), Pixel_offset_zeichenbereich_oben + Chartbereich_Pixel_Hoehe + 17, 0)
        renderer.DrawText(Y_Achse_String, Schrift, Brushes.Black, 10, 10, 0)

        ' damit die box_control immer aktuallisiert wird!!!!
        p_box.Image = Nothing

        Hilfsbitmap.MakeTransparent()
        ' The box receives the bitmap, which holds nothing drawn here.
        ' zeichne_Chart_mit_Daten_X_Y_SVG later paints its curves onto this image.
        p_box.Image = Hilfsbitmap
        p_box.SizeMode = PictureBoxSizeMode.CenterImage

        Hilfsbitmap = Nothing

        Grafik_fuer_Chart.Dispose()
        Grafik_fuer_Chart = Nothing
    End Sub

    ''' <summary>
    ''' Curves are plotted in plot-area pixels with the origin at the bottom left. Each segment is
    ''' drawn both into an offscreen bitmap and, shifted by the left and top margins, to renderer.
    ''' The bitmap is then pasted onto p_box.Image.
    ''' </summary>
    Public Sub zeichne_Chart_mit_Daten_X_Y_SVG(p_box As PictureBox, Pixel_offset_zeichenbereich_links As Integer, Pixel_offset_zeichenbereich_rechts As Integer, Pixel_offset_zeichenbereich_oben As Integer, Pixel_offset_zeichenbereich_unten As Integer, xLog As Boolean, yLog As Boolean, ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double, ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, welche_Dimension_soll_dargestellt_werden As Integer, ByVal X_DatenArray As Array, ByVal Y_DatenArray As Array, ByVal Graph_Eigenschaften As Pen, Daten_Punkte_Darstellen As Boolean, schrittweite_Auto As Boolean, schrittweite_user As Integer, Limit_Line_on As Boolean, ByRef renderer As SVGRenderer, Optional nur_Daten_Punkte As Boolean = False)
        Dim Zeiger As Integer

        ' A zero-width pen is widened to 1, which changes the caller's Pen object.
        If Graph_Eigenschaften.Width = 0 Then
            Graph_Eigenschaften.Width = 1
        End If

        ' Without automatic stepping or a limit line, the user step is ignored and set to 1.
        If Limit_Line_on = False And schrittweite_Auto = False Then
            schrittweite_user = 1
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Non-positive log starts become 0.000001, as in zeichne_Chart_mit_Koordinaten_SVG.
        If xLog = True And x_Start_Value <= 0 Then
            x_Start_Value = 0.000001
        End If

        If yLog = True And y_Start_Value <= 0 Then
            y_Start_Value = 0.000001
        End If

        Dim x_Pixel_1 As Integer
        Dim x_Pixel_2 As Integer
        Dim myPen_ As New Pen(Color.Black, 2) ' Graph_Eigenschaften zu groß also immmer 2
        myPen_.DashStyle = Drawing2D.DashStyle.Solid
        ' xo_pos and yo_pos are the plot width and height here. In the coordinate routine yo_pos
        ' means the bottom edge instead.
        Dim xo_pos As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim yo_pos As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten

        ' A plot area without positive width and height skips all drawing.
        If (xo_pos > 0) And (yo_pos > 0) Then
            Dim Hilfsbitmap As Bitmap
            Dim Grafik_fuer_Chart As Graphics
            Hilfsbitmap = Nothing
            Grafik_fuer_Chart = Nothing

            Try
                ' The offscreen bitmap covers only the plot area, so its (0,0) is the plot's
                ' top-left corner.
                Hilfsbitmap = New Bitmap(xo_pos, yo_pos)
                Grafik_fuer_Chart = Graphics.FromImage(Hilfsbitmap)
            Catch ex As Exception
                MessageBox.Show("Warum nur !!!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' name holds the x pixel of the segment start, x_Pixel_1 its height above the bottom,
            ' and Zeiger the x pixel of the segment end.
            Dim name As Integer
            If IsNothing(X_DatenArray) = False And IsNothing(Y_DatenArray) = False Then

                ' A zero first x value on a log axis becomes 1e-12 in the caller's array, because
                ' the array is passed as a reference.
                If xLog = True Then
                    If X_DatenArray(0) = 0 Then
                        X_DatenArray(0) = 0.000000000001
                    End If
                End If
                Dim Schrittweite As Integer = 1
                Dim Punkte As Integer = 1
                Dim y As Integer = UBound(X_DatenArray, 1)
                If schrittweite_Auto = True Then
                    ' The automatic step grows until fewer than 50000 segments remain and is then
                    ' scaled by the user step. For example, an upper bound of 120000 gives 3, and
                    ' a user step of 2 makes it 6, joining point i to point i+6.
                    Do While y / Schrittweite >= 50000
                        Schrittweite = Schrittweite + 1
                    Loop
                    Schrittweite = Schrittweite * schrittweite_user
                    If Schrittweite < 1 Then
                        Schrittweite = 1
                    End If
                    Punkte = Schrittweite
                Else
                    ' With a manual step of 2, only segments 0-1, 2-3 and so on are drawn, so the
                    ' spans 1-2, 3-4 stay empty.
                    If (schrittweite_user = 2) Then
                        Schrittweite = 2
                        Punkte = 1
                    Else
                        Schrittweite = 1
                        Punkte = 1
                    End If
                End If

                myPen_.Color = Color.Brown
                Dim x As Integer
                ' x is the number of trailing elements the loops leave out. It defaults to the
                ' step and is set to 0 when a limit line is on.
                x = Schrittweite
                If nur_Daten_Punkte = True Then
                    Daten_Punkte_Darstellen = True
                End If
                If yLog = False Then
                    If xLog = False Then
                        ' The box with this name uses 0 trailing elements when the limit line is
                        ' on and 2 otherwise.
                        If p_box.Name = "PictureBox_dBuV_Ergebnisse" Then

                            If Limit_Line_on = True Then
                                x = 0
                            Else
                                x = 2
                            End If
                        End If
                        Dim i As Integer

                        Try
                            For i = 0 To UBound(X_DatenArray, 1) - x Step Schrittweite
                                ' These two exits end the curve before reading past the array or
                                ' once x reaches the end of the range.
                                If i + Punkte > UBound(X_DatenArray, 1) Then
                                    Exit For
                                End If
                                If X_DatenArray(i) >= x_Ende_Value Then
                                    Exit For
                                End If
                                ' The conversion to Integer rounds the pixel. With a width of 400,
                                ' a range of 0..100 and X = 25, this gives 100, which the renderer
                                ' shifts by the left margin.
                                name = (xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i) - x_Start_Value))
                                x_Pixel_1 = (yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i) - y_Start_Value))

                                Zeiger = xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i + Punkte) - x_Start_Value)
                                Dim y_2 As Integer = yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i + Punkte) - y_Start_Value)

                                If nur_Daten_Punkte = False Then
                                    ' The bitmap line and the renderer line are the same segment.
                                    ' Only the renderer gets the margins added, because it shares
                                    ' the whole-box coordinates.
                                    Grafik_fuer_Chart.DrawLine(Graph_Eigenschaften, name, Hilfsbitmap.Height - x_Pixel_1, Zeiger, Hilfsbitmap.Height - y_2)
                                    renderer.DrawLine(Graph_Eigenschaften, name + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 + Pixel_offset_zeichenbereich_oben, Zeiger + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - y_2 + Pixel_offset_zeichenbereich_oben)
                                End If

                                If Daten_Punkte_Darstellen = True Then
                                    ' A 4-pixel circle marks the start point of each drawn
                                    ' segment.
                                    Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 2, Hilfsbitmap.Height - x_Pixel_1 - 2, 4, 4, 0, 360)
                                    renderer.DrawEllipse(Graph_Eigenschaften, name - 2 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 2 + Pixel_offset_zeichenbereich_oben, 4, 4, 0, 360, False)
                                End If
                            Next

                            ' Wenn nur ein Pinskt dargestellt wird das tun!!!
                            If UBound(X_DatenArray, 1) = 0 Then
                                ' A single-element array is shown as one 8-pixel circle. The
                                ' caller's Pen keeps width 5 afterwards.
                                i = 0
                                Graph_Eigenschaften.Width = 5
                                name = xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i) - x_Start_Value)
                                x_Pixel_1 = (yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i) - y_Start_Value))

                                Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)
                            Else
                                If Daten_Punkte_Darstellen = True Then
                                    ' The last point never starts a segment, so when markers are
                                    ' on it gets its own 8-pixel circle.
                                    i = UBound(X_DatenArray, 1)
                                    If IsNumeric(X_DatenArray(i)) Then
                                        name = xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i) - x_Start_Value)
                                        x_Pixel_1 = (yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i) - y_Start_Value))
                                        Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                        renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)
                                    End If

                                End If
                            End If

                        Catch

                        End Try


                    Else '  ''''''''''''' logarithmische x achse normale y achse
                        Try

                            If Limit_Line_on = True Then
                                x = 0
                            End If
                            Dim i As Integer
                            ' This loop has no end-of-array check. An exception here ends the
                            ' branch through the empty Catch.
                            For i = 0 To UBound(X_DatenArray, 1) - x Step Schrittweite
                                ' Pairs with a zero x value are skipped, because Log10 of zero is
                                ' not finite.
                                If X_DatenArray(i) <> 0 And X_DatenArray(i + Punkte) <> 0 Then
                                    name = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i)) - Math.Log10(x_Start_Value))
                                    x_Pixel_1 = (yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i) - y_Start_Value))
                                    Zeiger = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i + Punkte)) - Math.Log10(x_Start_Value))
                                    Dim y_2 As Integer = (yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i + Punkte) - y_Start_Value))

                                    If nur_Daten_Punkte = False Then
                                        Grafik_fuer_Chart.DrawLine(Graph_Eigenschaften, name, Hilfsbitmap.Height - x_Pixel_1, Zeiger, Hilfsbitmap.Height - y_2)
                                        renderer.DrawLine(Graph_Eigenschaften, name + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 + Pixel_offset_zeichenbereich_oben, Zeiger + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - y_2 + Pixel_offset_zeichenbereich_oben)
                                    End If

                                    If Daten_Punkte_Darstellen = True Then
                                        Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                        renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)

                                    End If

                                End If
                            Next

                            ' Wenn nur ein Pinskt dargestellt wird das tun!!!
                            If UBound(X_DatenArray, 1) = 0 Then
                                i = 0
                                Graph_Eigenschaften.Width = 5

                                name = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i)) - Math.Log10(x_Start_Value))
                                x_Pixel_1 = (yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i) - y_Start_Value))

                                Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False) ' nur diesen Pnkt darstellen

                            Else
                                If Daten_Punkte_Darstellen = True Then
                                    i = UBound(X_DatenArray, 1)
                                    If IsNumeric(X_DatenArray(i)) Then
                                        name = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i)) - Math.Log10(x_Start_Value))
                                        x_Pixel_1 = (yo_pos / (y_Ende_Value - y_Start_Value) * (Y_DatenArray(i) - y_Start_Value))
                                        Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                        renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)
                                    End If

                                End If
                            End If

                        Catch

                        End Try

                    End If
                Else   ' '''''''''''' Darstellung 
                    If xLog = False Then
                        If Limit_Line_on = True Then
                            x = 0
                        End If
                        Dim i As Integer
                        For i = 0 To UBound(X_DatenArray, 1) - x Step Schrittweite
                            If i + Punkte > UBound(X_DatenArray, 1) Then
                                Exit For
                            End If
                            ' Once a following y value is zero or negative, the curve stops,
                            ' because its log would not be finite.
                            If Y_DatenArray(i + 1) <= 0 Then
                                Exit For
                            End If
                            name = xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i) - x_Start_Value)
                            ' For a range of 1..1000 and a height of 300, Y = 10 maps to
                            ' 300*(1-0)/3 = 100 pixels above the bottom.
                            x_Pixel_1 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i)) - Math.Log10(y_Start_Value))

                            Zeiger = (xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i + Punkte) - x_Start_Value))
                            x_Pixel_2 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i + Punkte)) - Math.Log10(y_Start_Value))

                            If nur_Daten_Punkte = False Then
                                Grafik_fuer_Chart.DrawLine(Graph_Eigenschaften, name, Hilfsbitmap.Height - x_Pixel_1, Zeiger, Hilfsbitmap.Height - x_Pixel_2)
                                renderer.DrawLine(Graph_Eigenschaften, name + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 + Pixel_offset_zeichenbereich_oben, Zeiger + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_2 + Pixel_offset_zeichenbereich_oben)

                            End If

                            If Daten_Punkte_Darstellen = True Then
                                Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 2, Hilfsbitmap.Height - x_Pixel_1 - 2, 4, 4, 0, 360)
                                renderer.DrawEllipse(Graph_Eigenschaften, name - 2 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 2 + Pixel_offset_zeichenbereich_oben, 4, 4, 0, 360, False)
                            End If
                        Next
                        ' Wenn nur ein Pinskt dargestellt wird das tun!!!
                        If UBound(X_DatenArray, 1) = 0 Then
                            i = 0
                            Graph_Eigenschaften.Width = 5
                            name = xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i) - x_Start_Value)
                            x_Pixel_1 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i)) - Math.Log10(y_Start_Value))
                            Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                            renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)
                        Else
                            If Daten_Punkte_Darstellen = True Then
                                i = UBound(X_DatenArray, 1)
                                If IsNumeric(X_DatenArray(i)) Then
                                    name = xo_pos / (x_Ende_Value - x_Start_Value) * (X_DatenArray(i) - x_Start_Value)
                                    x_Pixel_1 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i)) - Math.Log10(y_Start_Value))
                                    Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                    renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)
                                End If

                            End If
                        End If
                    Else ' ''''''''''''''''''''logarithmische x achse logarithmische y achse
                        Try
                            If Limit_Line_on = True Then
                                x = 0
                            End If

                            Dim i As Integer
                            ' For log on both axes, points go into log mapping with no zero or
                            ' bounds checks, relying on the Try block.
                            For i = 0 To UBound(X_DatenArray, 1) - x Step Schrittweite
                                name = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i)) - Math.Log10(x_Start_Value))
                                x_Pixel_1 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i)) - Math.Log10(y_Start_Value))

                                Zeiger = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i + Punkte)) - Math.Log10(x_Start_Value))
                                x_Pixel_2 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i + Punkte)) - Math.Log10(y_Start_Value))

                                If nur_Daten_Punkte = False Then
                                    Grafik_fuer_Chart.DrawLine(Graph_Eigenschaften, name, Hilfsbitmap.Height - x_Pixel_1, Zeiger, Hilfsbitmap.Height - x_Pixel_2)
                                    renderer.DrawLine(Graph_Eigenschaften, name + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 + Pixel_offset_zeichenbereich_oben, Zeiger + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_2 + Pixel_offset_zeichenbereich_oben)
                                End If

                                If Daten_Punkte_Darstellen = True Then
                                    Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 2, Hilfsbitmap.Height - x_Pixel_1 - 2, 4, 4, 0, 360)
                                    renderer.DrawEllipse(Graph_Eigenschaften, name - 2 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 2 + Pixel_offset_zeichenbereich_oben, 4, 4, 0, 360, False)
                                End If
                            Next
                            ' Wenn nur ein Pinskt dargestellt wird das tun!!!
                            If UBound(X_DatenArray, 1) = 0 Then
                                i = 0
                                Graph_Eigenschaften.Width = 5
                                name = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i)) - Math.Log10(x_Start_Value))
                                x_Pixel_1 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i)) - Math.Log10(y_Start_Value))

                                Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)
                            Else
                                If Daten_Punkte_Darstellen = True Then
                                    i = UBound(X_DatenArray, 1)
                                    If IsNumeric(X_DatenArray(i)) Then
                                        name = xo_pos / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value)) * (Math.Log10(X_DatenArray(i)) - Math.Log10(x_Start_Value))
                                        x_Pixel_1 = yo_pos / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value)) * (Math.Log10(Y_DatenArray(i)) - Math.Log10(y_Start_Value))
                                        Grafik_fuer_Chart.DrawArc(Graph_Eigenschaften, name - 4, Hilfsbitmap.Height - x_Pixel_1 - 4, 8, 8, 0, 360)
                                        renderer.DrawEllipse(Graph_Eigenschaften, name - 4 + Pixel_offset_zeichenbereich_links, Hilfsbitmap.Height - x_Pixel_1 - 4 + Pixel_offset_zeichenbereich_oben, 8, 8, 0, 360, False)
                                    End If

                                End If
                            End If

                        Catch

                        End Try

                    End If

                End If
                ' --------------------für es handelt sich um eine blitmap 17.04.2015
                Dim Hilfsbitimage As Bitmap
                ' p_box.Image must already hold a bitmap, such as the one the coordinate routine
                ' sets. White in the curve bitmap becomes transparent, so only curves and markers
                ' cover the grid.
                Hilfsbitimage = p_box.Image
                Hilfsbitmap.MakeTransparent(Color.White)
                Dim Hilf_grafik As Graphics = Graphics.FromImage(Hilfsbitimage)
                Hilf_grafik.DrawImage(Hilfsbitmap, Pixel_offset_zeichenbereich_links, Pixel_offset_zeichenbereich_oben)
                Hilf_grafik.Dispose()

                ' Clearing the image and assigning it again makes the PictureBox show the
                ' composited bitmap.
                p_box.Image = Nothing
                p_box.Image = Hilfsbitimage
                p_box.SizeMode = PictureBoxSizeMode.CenterImage
                Hilfsbitimage = Nothing
                Cursor.Current = Cursors.Default
                Hilfsbitmap.Dispose()
                Grafik_fuer_Chart.Dispose()
            End If


        End If

    End Sub
End Module
