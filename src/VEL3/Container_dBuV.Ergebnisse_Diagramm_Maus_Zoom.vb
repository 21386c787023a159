' Handles mouse and menu interaction with the dBuV results plot of the form. Dragging with the
' left button draws a dash-dot frame; on release, both corners are converted from pixels into axis
' values, the frequency and amplitude limit boxes are narrowed, and the plot is redrawn. Each
' pointer move stores the position in a shared field and invalidates the picture box, so the Paint
' handler draws either the zoom frame or, in marker mode, the marker flags and a gold crosshair
' with a value box. MouseDown must run first, because it sets the button string and the drag flag
' that MouseMove, MouseUp and Paint read. Menu handlers toggle peak, avg and quasipeak display
' through pairs of menu items, clear markers, or start autoscale, and the legend and marker boxes
' can be dragged with the left button.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Friend WithEvents MathTwoTimeSignalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MathOneTimeSignalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToFileToolStripMenuItem_ZeitSignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToFileToolStripMenuItem_Ergebnis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CopyDataToClipboardForCSTToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Text_Box_tmp As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents add_noise_erstelle_Button1 As System.Windows.Forms.Button
    Friend WithEvents RadioButton_rauschen_hinten_ran As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_rauschen_2Punkte_CheckBox4 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' The handler has no body, so releasing a key on the form does nothing.
    ''' </summary>
    Private Sub Container_dBuV_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

    End Sub
    ' #######################################################################################################################
    ' PictureBox_dBuV_Ergebnisse CODE
    Private Sub PictureBox_dBuV_Ergebnisse_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse.MouseDown

        ' This reads the static button state rather than e.Button, and compares for equality. It
        ' therefore counts as a left press only when the left button is the sole one held; left
        ' plus right falls to the else branch.
        If Control.MouseButtons = MouseButtons.Left Then
            ' MouseUp and Paint compare against this exact string, so the spelling "links" must
            ' match in all three places.
            maus_knopf_Ergebnis = "links"

            ' Raising this flag makes Paint draw the zoom frame instead of the crosshair until
            ' MouseUp clears it.
            dBuV_Ergebnisse_Zomm_pdraw = True

        Else
            maus_knopf_Ergebnis = "rechts"

        End If
        ' The press point is stored for every button. For a left drag, MouseUp reads it as one
        ' corner of the zoom rectangle.
        dBuV_Ergebnisse_ersterPoint_Zomm = e.Location


    End Sub

    ''' <summary>
    ''' Clearing the flag and repainting removes the crosshair once the pointer leaves the plot.
    ''' </summary>
    Private Sub PictureBox_dBuV_Ergebnisse_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBox_dBuV_Ergebnisse.MouseLeave
        draw_dBuV_Ergebnisse = False
        PictureBox_dBuV_Ergebnisse.Invalidate()
    End Sub
    ''' <summary>
    ''' The stored point serves two uses: it is the crosshair position, and during a left drag it is
    ''' the moving corner of the zoom frame. Both Paint and MouseUp read it.
    ''' </summary>
    Private Sub PictureBox_dBuV_Ergebnisse_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse.MouseMove
        pt_Fadenkreuz_dBuV_Ergebnisse = e.Location

        draw_dBuV_Ergebnisse = True
        PictureBox_dBuV_Ergebnisse.Invalidate()
    End Sub

    ''' <summary>
    ''' The zoom uses the last MouseMove position rather than e.Location, so the released rectangle
    ''' matches the frame last painted.
    ''' </summary>
    Private Sub PictureBox_dBuV_Ergebnisse_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse.MouseUp


        ' ####################################################################
        '  Maus mit Beachtung des Marker setzens zoom
        ' ####################################################################
        If maus_knopf_Ergebnis = "links" Then
            ' ####################################################################
            '  Maus mit Zoom gemacht
            ' ####################################################################
            dBuV_Ergebnisse_Zomm_pdraw = False

            ' When the left button is blocked elsewhere, the frame is hidden but no limits change.
            If Not Linke_Maus_Taste_blockiert Then
                ' If the pointer did not move between press and release, this was a plain click
                ' and no zoom is done.
                If dBuV_Ergebnisse_ersterPoint_Zomm <> pt_Fadenkreuz_dBuV_Ergebnisse Then

                    ' On the first zoom only, and only outside cursor mode, the current limit
                    ' texts are saved and the flag is set. Later zooms therefore keep the saved
                    ' limits from before any zoom. CType throws if a box does not hold a number.
                    If dBuV_Ergebnisse_Zomm_space = False And marker_ToolStripMenuItem_dBuV_Ergebnisse.Text <> "cursor off" Then
                        dBuV_Ergebnisse_Zomm_space_min_max_Textfenster(0) = CType(TextBox_dBuV_Ergebnisse_Amplitue_min.Text, Double)
                        dBuV_Ergebnisse_Zomm_space_min_max_Textfenster(1) = CType(TextBox_dBuV_Ergebnisse_Amplitue_max.Text, Double)
                        dBuV_Ergebnisse_Zomm_space_min_max_Textfenster(2) = CType(TextBox_dBuV_Ergebnisse_Frequenz_min.Text, Double)
                        dBuV_Ergebnisse_Zomm_space_min_max_Textfenster(3) = CType(TextBox_dBuV_Ergebnisse_Frequenz_max.Text, Double)

                        dBuV_Ergebnisse_Zomm_space = True

                    End If

                    ' These receive the converted values. Until the swap below, "min" and "max"
                    ' only name which corner each value came from.
                    Dim x_Wert_dBuV_Ergebnisse_min As Double = 0
                    Dim y_Wert_dBuV_Ergebnisse_max As Double = 0
                    Dim x_Wert_dBuV_Ergebnisse_max As Double = 0
                    Dim y_Wert_dBuV_Ergebnisse_min As Double = 0

                    ' Pixel y grows downward. Both corners are converted first and then put in
                    ' order, so the drag may run in any direction.
                    Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Ergebnisse, dBuV_Ergebnisse_ersterPoint_Zomm.X, dBuV_Ergebnisse_ersterPoint_Zomm.Y,
                                                             Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, RadioButton_dBuV_Ergebniss_log.Checked, False,
                                                              x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                                              x_Wert_dBuV_Ergebnisse_min, y_Wert_dBuV_Ergebnisse_max)

                    ' The release corner fills the x "max" and y "min" slots; the press corner
                    ' filled the opposite ones.
                    Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Ergebnisse, pt_Fadenkreuz_dBuV_Ergebnisse.X, pt_Fadenkreuz_dBuV_Ergebnisse.Y,
                                                              Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, RadioButton_dBuV_Ergebniss_log.Checked, False,
                                                            x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                                            x_Wert_dBuV_Ergebnisse_max, y_Wert_dBuV_Ergebnisse_min)

                    ' Example: a drag from right to left gives press x 80 and release x 20; after
                    ' the swap min is 20 and max is 80.
                    If x_Wert_dBuV_Ergebnisse_min > x_Wert_dBuV_Ergebnisse_max Then
                        Dim x_tmp As Double = x_Wert_dBuV_Ergebnisse_min
                        x_Wert_dBuV_Ergebnisse_min = x_Wert_dBuV_Ergebnisse_max
                        x_Wert_dBuV_Ergebnisse_max = x_tmp
                    End If
                    ' Pixel y grows downward, so a drag from top to bottom yields a larger value
                    ' at the press point; the swap restores min < max.
                    If y_Wert_dBuV_Ergebnisse_min > y_Wert_dBuV_Ergebnisse_max Then
                        Dim y_tmp As Double = y_Wert_dBuV_Ergebnisse_min
                        y_Wert_dBuV_Ergebnisse_min = y_Wert_dBuV_Ergebnisse_max
                        y_Wert_dBuV_Ergebnisse_max = y_tmp
                    End If

                    ' A limit box is written only when the new value lies inside the current axis
                    ' range, so a zoom can narrow but never widen. Example: with the axis at 0 to
                    ' 100 and a drag from 20 to 150, only the minimum becomes 20.
                    If x_Wert_dBuV_Ergebnisse_min > x_Achse_Start_Wert_dBuV_Ergebnisse Then
                        TextBox_dBuV_Ergebnisse_Frequenz_min.Text = x_Wert_dBuV_Ergebnisse_min.ToString
                    End If
                    If x_Wert_dBuV_Ergebnisse_max < x_Achse_Ende_Wert_dBuV_Ergebnisse Then
                        TextBox_dBuV_Ergebnisse_Frequenz_max.Text = x_Wert_dBuV_Ergebnisse_max.ToString
                    End If
                    ' If a corner lies beyond an axis end, that limit box keeps its old text.
                    If y_Wert_dBuV_Ergebnisse_max < y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse Then
                        TextBox_dBuV_Ergebnisse_Amplitue_max.Text = y_Wert_dBuV_Ergebnisse_max.ToString
                    End If
                    If y_Wert_dBuV_Ergebnisse_min > y_Achse_Start_Wert_Mag_dBuV_Ergebnisse Then
                        TextBox_dBuV_Ergebnisse_Amplitue_min.Text = y_Wert_dBuV_Ergebnisse_min.ToString
                    End If

                    ' The plot is redrawn after all four boxes have been updated.
                    alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Paint has two mutually exclusive modes. During a left drag it draws only the zoom frame.
    ''' Otherwise, when the marker menu reads "cursor off", it draws the markers and the crosshair.
    ''' </summary>
    Private Sub PictureBox_dBuV_Ergebnisse_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_dBuV_Ergebnisse.Paint

        If dBuV_Ergebnisse_Zomm_pdraw Then
            If maus_knopf_Ergebnis = "links" Then
                ' The pen is created with width 3, but the width is set to 2 before any drawing,
                ' so 2 is what appears.
                Using rtagle As New System.Drawing.Pen(Brushes.Black, 3)
                    rtagle.Width = 2
                    rtagle.DashStyle = Drawing2D.DashStyle.DashDot

                    ' The frame starts at the smaller corner, so a drag in any direction shows it.
                    e.Graphics.DrawRectangle(rtagle, Math.Min(dBuV_Ergebnisse_ersterPoint_Zomm.X, pt_Fadenkreuz_dBuV_Ergebnisse.X),
                                  Math.Min(dBuV_Ergebnisse_ersterPoint_Zomm.Y, pt_Fadenkreuz_dBuV_Ergebnisse.Y),
                                 Math.Abs(pt_Fadenkreuz_dBuV_Ergebnisse.X - dBuV_Ergebnisse_ersterPoint_Zomm.X),
                                 Math.Abs(pt_Fadenkreuz_dBuV_Ergebnisse.Y - dBuV_Ergebnisse_ersterPoint_Zomm.Y))
                End Using
            End If
        Else
            ' The marker flags and the crosshair are drawn only while the menu text equals "cursor
            ' off"; with any other text nothing is drawn outside a drag.
            If marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "cursor off" Then


                ' The font is disposed at the end of this branch, after all text has been measured
                ' and drawn.
                Dim i As Integer
                Dim x2, y2, schriftlänge As Integer
                Dim font_marker As New Font("Arial", 8)


                ' #######################################################################################
                ' Alle marker Punkte zeichenen 


                If pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0) <> Nothing Then


                    ' Drawing is skipped when slot 0 holds Nothing, which is the state left by the
                    ' delete handler. The loop stops one short of UBound, so the last slot is
                    ' never drawn.
                    For i = 0 To UBound(pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array) - 1

                        ' Only the x pixel of a marker is used; each flag hangs from the top edge
                        ' of the plot area, whatever the marker's y.
                        x2 = pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(i).X
                        y2 = Zeichenbereich_offset_oben

                        ' The label is "M" plus the one-based index, so i = 0 gives "M1". Its
                        ' measured width sets the width of the box drawn for it.
                        schriftlänge = e.Graphics.MeasureString("M" & (i + 1.ToString()), font_marker).Width
                        ' Raute malen

                        e.Graphics.DrawLine(Pens.Red, x2, y2, x2 + 20, y2 - 20)

                        ' Linie malen
                        e.Graphics.DrawLine(Pens.Red, x2, Zeichenbereich_offset_oben, x2, PictureBox_dBuV_Ergebnisse.Height - Zeichenbereich_offset_unten)

                        ' Kasten malen

                        e.Graphics.DrawRectangle(Pens.Red, x2 + 20, y2 - 20, schriftlänge + 10, 20)
                        ' Text ausgeben
                        e.Graphics.DrawString("M" & (i + 1.ToString()), font_marker, Brushes.Black, x2 + 25, y2 - 17)

                    Next

                End If


                ' #######################################################################################
                ' Halbes  Fadenkreuz zeichenen 
                Dim string_laenge As Integer = 55

                ' The # suffix declares these as Double. They are filled by the pixel-to-value
                ' conversion and shown in the value box.
                Dim x_Wert_dBuV_Ergebnisse_Cursor_freischwebend#
                Dim y_Wert_dBuV_Ergebnisse_Cursor_freischwebend#

                x_Wert_dBuV_Ergebnisse_Cursor_freischwebend = 0
                y_Wert_dBuV_Ergebnisse_Cursor_freischwebend = 0

                If marker_ToolStripMenuItem_dBuV_Ergebnisse.Text <> "cursor on" Then

                    ' The crosshair appears only while the pointer is over the picture box and
                    ' inside the plot area bounded by the four offsets. Outside that area the
                    ' value box is not drawn.
                    If draw_dBuV_Ergebnisse = True And
                        pt_Fadenkreuz_dBuV_Ergebnisse.X >= Zeichenbereich_offset_links And
                        pt_Fadenkreuz_dBuV_Ergebnisse.X <= PictureBox_dBuV_Ergebnisse.Width - Zeichenbereich_offset_rechts And
                        pt_Fadenkreuz_dBuV_Ergebnisse.Y >= Zeichenbereich_offset_oben And
                        pt_Fadenkreuz_dBuV_Ergebnisse.Y <= PictureBox_dBuV_Ergebnisse.Height - Zeichenbereich_offset_unten Then

                        ' ################################################
                        ' Fadenkreuz malen
                        Using rtagle As New System.Drawing.Pen(Brushes.Gold, 1)

                            ' The vertical and horizontal lines span only the plot area, not the
                            ' margins.
                            e.Graphics.DrawLine(rtagle, pt_Fadenkreuz_dBuV_Ergebnisse.X, Zeichenbereich_offset_oben, pt_Fadenkreuz_dBuV_Ergebnisse.X, PictureBox_dBuV_Ergebnisse.Height - Zeichenbereich_offset_unten)
                            e.Graphics.DrawLine(rtagle, Zeichenbereich_offset_links, pt_Fadenkreuz_dBuV_Ergebnisse.Y, PictureBox_dBuV_Ergebnisse.Width - Zeichenbereich_offset_rechts, pt_Fadenkreuz_dBuV_Ergebnisse.Y)

                        End Using
                        ' Punkt umrechnen aus Pisel in x und y Wernte
                        Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Ergebnisse, pt_Fadenkreuz_dBuV_Ergebnisse.X,
                                             pt_Fadenkreuz_dBuV_Ergebnisse.Y,
                                            Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, RadioButton_dBuV_Ergebniss_log.Checked, False,
                                            x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse,
                                            y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse,
                                            x_Wert_dBuV_Ergebnisse_Cursor_freischwebend, y_Wert_dBuV_Ergebnisse_Cursor_freischwebend)

                        ' ################################################
                        ' breite des Kasten bestimmen
                        Dim breite_x_Wert_Cursor_freischwebend As Integer = e.Graphics.MeasureString(x_Wert_dBuV_Ergebnisse_Cursor_freischwebend.ToString("#.#####"), font_marker).Width
                        ' The box width comes from the wider of the two value texts, so both lines
                        ' fit.
                        Dim breite_y_Wert_Cursor_freischwebend As Integer = e.Graphics.MeasureString(y_Wert_dBuV_Ergebnisse_Cursor_freischwebend.ToString("#.#####"), font_marker).Width

                        If breite_x_Wert_Cursor_freischwebend > breite_y_Wert_Cursor_freischwebend Then
                            breite_y_Wert_Cursor_freischwebend = breite_x_Wert_Cursor_freischwebend
                        End If

                        ' And binds tighter than Or, so this reads y > 1000 Or (0 < y < 0.01).
                        ' Such values are printed in scientific notation, so the width is fixed at
                        ' 55 instead of the measured one.
                        If y_Wert_dBuV_Ergebnisse_Cursor_freischwebend > 1000 Or (y_Wert_dBuV_Ergebnisse_Cursor_freischwebend < 0.01) And (y_Wert_dBuV_Ergebnisse_Cursor_freischwebend > 0) Then

                            breite_y_Wert_Cursor_freischwebend = string_laenge

                        End If


                        ' Rechtech breite breite_y_Wert_Cursor_freischwebend 
                        e.Graphics.FillRectangle(Brushes.White, pt_Fadenkreuz_dBuV_Ergebnisse.X + 40, pt_Fadenkreuz_dBuV_Ergebnisse.Y - 40, breite_y_Wert_Cursor_freischwebend + 10, 30)

                        ' ################################################
                        ' schief kasten malen 
                        ' Rauten stil

                        e.Graphics.DrawLine(Pens.Red, pt_Fadenkreuz_dBuV_Ergebnisse.X,
                                                     pt_Fadenkreuz_dBuV_Ergebnisse.Y,
                                                     pt_Fadenkreuz_dBuV_Ergebnisse.X + 40,
                                                     pt_Fadenkreuz_dBuV_Ergebnisse.Y - 40)

                        ' The box sits 40 px right of and 40 px above the pointer, reached by the
                        ' red diagonal. It is 30 px high and holds two text lines at offsets 37
                        ' and 25.
                        e.Graphics.DrawRectangle(Pens.Red, pt_Fadenkreuz_dBuV_Ergebnisse.X + 40, pt_Fadenkreuz_dBuV_Ergebnisse.Y - 40, breite_y_Wert_Cursor_freischwebend + 10, 30)


                        ' ################################################
                        ' Werte malen 

                        e.Graphics.DrawString(x_Wert_dBuV_Ergebnisse_Cursor_freischwebend.ToString("#.#####"), font_marker, Brushes.Black, pt_Fadenkreuz_dBuV_Ergebnisse.X + 45, pt_Fadenkreuz_dBuV_Ergebnisse.Y - 37)

                        ' The same test as for the width picks the format. Example: y = 0.005
                        ' prints as "5.000E-03", while y = 42.5 uses "#.#####".
                        If y_Wert_dBuV_Ergebnisse_Cursor_freischwebend > 1000 Or (y_Wert_dBuV_Ergebnisse_Cursor_freischwebend < 0.01) And (y_Wert_dBuV_Ergebnisse_Cursor_freischwebend > 0) Then

                            e.Graphics.DrawString(y_Wert_dBuV_Ergebnisse_Cursor_freischwebend.ToString("0.000E+00"), font_marker, Brushes.Black, pt_Fadenkreuz_dBuV_Ergebnisse.X + 45, pt_Fadenkreuz_dBuV_Ergebnisse.Y - 25)

                        Else

                            e.Graphics.DrawString(y_Wert_dBuV_Ergebnisse_Cursor_freischwebend.ToString("#.#####"), font_marker, Brushes.Black, pt_Fadenkreuz_dBuV_Ergebnisse.X + 45, pt_Fadenkreuz_dBuV_Ergebnisse.Y - 25)


                        End If


                    End If
                End If
                ' The font is created inside this branch only, so disposing it here covers every
                ' path that made one.
                font_marker.Dispose()
            End If

        End If

    End Sub
    ''' <summary>
    ''' The flag and both menu items change together. The same toggle in the "über Box" handler
    ''' keeps the two menus in step, and the item text always shows the new state.
    ''' </summary>
    Private Sub peak_werte_on_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles peak_werte_on_ToolStripMenuItem.Click
        If Sollen_die_Peak_Ergebnisse_Angezeigt_werden Then
            peak_werte_on_ToolStripMenuItem.Text = "peak- werte off"
            peak_werte_on_über_Box_ToolStripMenuItem.Text = "peak- werte off"
            Sollen_die_Peak_Ergebnisse_Angezeigt_werden = False
        Else
            peak_werte_on_ToolStripMenuItem.Text = "peak- werte on"
            peak_werte_on_über_Box_ToolStripMenuItem.Text = "peak- werte on"
            Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True

        End If

        ' A redraw applies the changed display flag at once.
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

    End Sub

    ''' <summary>
    ''' This is the avg counterpart of the peak toggle. It updates both menu items and the flag,
    ''' then redraws.
    ''' </summary>
    Private Sub avg_werte_on_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles avg_werte_on_ToolStripMenuItem.Click
        If Sollen_die_Avg_Ergebnisse_Angezeigt_werden Then
            avg_werte_on_ToolStripMenuItem.Text = "avg- werte off"
            avg_werte_on_über_Box_ToolStripMenuItem.Text = "avg- werte off"
            Sollen_die_Avg_Ergebnisse_Angezeigt_werden = False
        Else
            avg_werte_on_ToolStripMenuItem.Text = "avg- werte on"
            avg_werte_on_über_Box_ToolStripMenuItem.Text = "avg- werte on"
            Sollen_die_Avg_Ergebnisse_Angezeigt_werden = True

        End If
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

    End Sub
    ''' <summary>
    ''' This is the quasipeak counterpart, with the same paired update of both menu items and a
    ''' redraw.
    ''' </summary>
    Private Sub quasipeak_werte_on_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles quasipeak_werte_on_ToolStripMenuItem.Click
        If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden Then
            quasipeak_werte_on_ToolStripMenuItem.Text = "quasipeak- werte off"
            quasipeak_werte_on_über_Box_ToolStripMenuItem.Text = "quasipeak- werte off"
            Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = False
        Else
            quasipeak_werte_on_ToolStripMenuItem.Text = "quasipeak- werte on"
            quasipeak_werte_on_über_Box_ToolStripMenuItem.Text = "quasipeak- werte on"
            Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = True

        End If
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

    End Sub
    ''' <summary>
    ''' This is the second entry point for the peak toggle. It writes the same texts and flag as the
    ''' other peak handler, so either menu can be used.
    ''' </summary>
    Private Sub peak_werte_on_über_Box_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles peak_werte_on_über_Box_ToolStripMenuItem.Click
        If Sollen_die_Peak_Ergebnisse_Angezeigt_werden Then
            peak_werte_on_ToolStripMenuItem.Text = "peak- werte off"
            peak_werte_on_über_Box_ToolStripMenuItem.Text = "peak- werte off"
            Sollen_die_Peak_Ergebnisse_Angezeigt_werden = False
        Else
            peak_werte_on_ToolStripMenuItem.Text = "peak- werte on"
            peak_werte_on_über_Box_ToolStripMenuItem.Text = "peak- werte on"
            Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True

        End If
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)


    End Sub

    ''' <summary>
    ''' This is the second entry point for the avg toggle and mirrors
    ''' avg_werte_on_ToolStripMenuItem_Click.
    ''' </summary>
    Private Sub avg_werte_on_über_Box_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles avg_werte_on_über_Box_ToolStripMenuItem.Click
        If Sollen_die_Avg_Ergebnisse_Angezeigt_werden Then
            avg_werte_on_ToolStripMenuItem.Text = "avg- werte off"
            avg_werte_on_über_Box_ToolStripMenuItem.Text = "avg- werte off"
            Sollen_die_Avg_Ergebnisse_Angezeigt_werden = False
        Else
            avg_werte_on_ToolStripMenuItem.Text = "avg- werte on"
            avg_werte_on_über_Box_ToolStripMenuItem.Text = "avg- werte on"
            Sollen_die_Avg_Ergebnisse_Angezeigt_werden = True

        End If
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)


    End Sub
    ''' <summary>
    ''' This is the second entry point for the quasipeak toggle and mirrors
    ''' quasipeak_werte_on_ToolStripMenuItem_Click.
    ''' </summary>
    Private Sub quasipeak_werte_on_über_Box_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles quasipeak_werte_on_über_Box_ToolStripMenuItem.Click
        If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden Then
            quasipeak_werte_on_ToolStripMenuItem.Text = "quasipeak- werte off"
            quasipeak_werte_on_über_Box_ToolStripMenuItem.Text = "quasipeak- werte off"
            Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = False
        Else
            quasipeak_werte_on_ToolStripMenuItem.Text = "quasipeak- werte on"
            quasipeak_werte_on_über_Box_ToolStripMenuItem.Text = "quasipeak- werte on"
            Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = True

        End If
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)


    End Sub
    ' #######################################################################################################################
    ' LEgede  CODE

    Private Sub PictureBox_dBuV_Ergebnisse_Legende_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse_Legende.MouseDown
        ' The start location and the pointer position are recorded on press. Screen coordinates
        ' are used because the box moves under the pointer, which would shift client coordinates
        ' during the drag.
        If e.Button = MouseButtons.Left Then
            nStartPos = PictureBox_dBuV_Ergebnisse_Legende.Location
            nDragPos = PictureBox_dBuV_Ergebnisse_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_dBuV_Ergebnisse_Legende_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse_Legende.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim nDragPos2 As Point = PictureBox_dBuV_Ergebnisse_Legende.PointToScreen(New Point(e.X, e.Y))
            ' The new location is the start location plus the pointer's screen offset since the
            ' press. Example: start (10,10) with a pointer move of +5,+3 gives (15,13).
            PictureBox_dBuV_Ergebnisse_Legende.Location = New Point(nStartPos.X + nDragPos2.X - nDragPos.X, nStartPos.Y + nDragPos2.Y - nDragPos.Y)
        End If
    End Sub
    ' #######################################################################################################################
    ' Marker  CODE

    Private Sub PictureBox_dBuV_Ergebnisse_Marker_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse_Marker.MouseDown
        ' The marker box shares nStartPos and nDragPos with the legend. This works because each
        ' MouseDown overwrites them before its own drag starts.
        If e.Button = MouseButtons.Left Then
            nStartPos = PictureBox_dBuV_Ergebnisse_Marker.Location
            nDragPos = PictureBox_dBuV_Ergebnisse_Marker.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_dBuV_Ergebnisse_Marker_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse_Marker.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim nDragPos2 As Point = PictureBox_dBuV_Ergebnisse_Marker.PointToScreen(New Point(e.X, e.Y))
            ' The move uses the same offset formula as the legend drag, applied to the marker box.
            PictureBox_dBuV_Ergebnisse_Marker.Location = New Point(nStartPos.X + nDragPos2.X - nDragPos.X, nStartPos.Y + nDragPos2.Y - nDragPos.Y)
        End If
    End Sub
    Private Sub delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse_Click(sender As System.Object, e As System.EventArgs) Handles delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse.Click


        ' Each array is shrunk to a single slot, which drops all stored markers and their
        ' converted values.
        ReDim pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0)
        ReDim pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)

        ' After the ReDim the array holds exactly the entries (0,0,0) and (1,0,0), and both are
        ' zeroed explicitly.
        pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0
        pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0


        ' Nothing in slot 0 is the value Paint checks in order to skip marker drawing.
        pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0) = Nothing

        ' Refresh repaints at once rather than queueing an Invalidate, so the flags vanish with
        ' the hidden marker box.
        PictureBox_dBuV_Ergebnisse_Marker.Visible = False
        PictureBox_dBuV_Ergebnisse.Refresh()
    End Sub
    ' #######################################################################################################################
    ' autoscale Untermenü CODE
    Private Sub autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse_Click(sender As System.Object, e As System.EventArgs) Handles autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse.Click
        ' The axis letter passed in selects which axis dBuV_Autoscale_Ergebnisse rescales.
        dBuV_Autoscale_Ergebnisse("x")
    End Sub

    Private Sub autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse_Click(sender As System.Object, e As System.EventArgs) Handles autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse.Click
        ' This is the same call as for x, with the letter "y".
        dBuV_Autoscale_Ergebnisse("y")
    End Sub


End Class
