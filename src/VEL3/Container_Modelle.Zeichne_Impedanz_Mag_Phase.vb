' Draws the empty magnitude and phase coordinate charts for the inductor impedance view. It first
' turns the axis-range text boxes into usable limits, correcting impossible ones in place, and
' then draws two charts that share one frequency axis. The limits and scale choices are stored in
' the class-level S_Parameter fields before both charts are drawn from them. The min and max boxes
' are normalised and checked in a fixed nested order. If any box fails its numeric test, nothing
' is drawn and no message is shown.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' p_box_oben receives the magnitude chart and p_box_unten the phase chart. If the method
    ''' leaves early, boxes that were already normalised keep their rewritten text.
    ''' </summary>
    Public Sub Zeichne_Impedanz(ByVal p_box_oben As PictureBox, ByVal p_box_unten As PictureBox)
        Dim x_Einheit As String
        Dim y_Einheit As String
        Dim y_Einheit_Phase As String
        ' Each magnitude and phase limit is passed through wandle_text_mit_n_p_f_in_ENG and
        ' written back before IsNumeric tests it, so the test sees the converted text. The
        ' frequency boxes are only tested, not converted.
        TextBox_Mag_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Min_Impedanz_Inductor.Text)
        If IsNumeric(TextBox_Mag_Min_Impedanz_Inductor.Text) Then
            TextBox_Mag_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_Impedanz_Inductor.Text)
            If IsNumeric(TextBox_Mag_Max_Impedanz_Inductor.Text) Then
                TextBox_Phase_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Max_Impedanz_Inductor.Text)
                If IsNumeric(TextBox_Phase_Max_Impedanz_Inductor.Text) Then
                    TextBox_Phase_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Min_Impedanz_Inductor.Text)
                    If IsNumeric(TextBox_Phase_Min_Impedanz_Inductor.Text) Then
                        If IsNumeric(TextBox_Frequenz_Max_Impedanz_Inductor.Text) Then
                            If IsNumeric(TextBox_Frequenz_Min_Impedanz_Inductor.Text) Then
                                ' Only the x axis gets a unit; both y-axis units are set to empty
                                ' further down.
                                x_Einheit = "MHz"
                                If ((TextBox_Frequenz_Min_Impedanz_Inductor.Text = "") And (TextBox_Frequenz_Max_Impedanz_Inductor.Text = "")) = False Then
                                    ' Log x-Achse
                                    x_Achse_Log_S_Parameter = RadioButton_X_Achse_Log_Impedanz_Inductor.Checked
                                    y_Achse_Mag_Log_S_Parameter = RadioButton_log_Mag_Impedanz_Inductor.Checked
                                    y_Achse_Phase_Log_S_Parameter = RadioButton_Log_Phase_Impedanz_Inductor.Checked
                                    ' A log axis cannot start at or below zero, so a non-positive
                                    ' minimum is replaced. Example: with a log x axis, min 0
                                    ' becomes 1.
                                    If (x_Achse_Log_S_Parameter = True) And (CDbl(TextBox_Frequenz_Min_Impedanz_Inductor.Text) <= 0) Then
                                        TextBox_Frequenz_Min_Impedanz_Inductor.Text = "1"
                                    End If
                                    If (y_Achse_Mag_Log_S_Parameter = True) And (CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text) <= 0) Then
                                        TextBox_Mag_Min_Impedanz_Inductor.Text = "0.1"
                                    End If
                                    If (y_Achse_Phase_Log_S_Parameter = True) And (CDbl(TextBox_Phase_Min_Impedanz_Inductor.Text) <= 0) Then
                                        TextBox_Phase_Min_Impedanz_Inductor.Text = "0.1"
                                    End If
                                    ' This range check runs after the log clamp, so the two can
                                    ' combine. Example: with a log x axis, min 0 and max 0.5, min
                                    ' first becomes 1; since 1 >= 0.5, the range is then reset to
                                    ' 0.1 to 1000.
                                    If CDbl(TextBox_Frequenz_Min_Impedanz_Inductor.Text) >= CDbl(TextBox_Frequenz_Max_Impedanz_Inductor.Text) Then
                                        TextBox_Frequenz_Min_Impedanz_Inductor.Text = "0.1"
                                        TextBox_Frequenz_Max_Impedanz_Inductor.Text = "1000"
                                    End If

                                    ' From here on the corrected text boxes and the stored
                                    ' frequency limits agree.
                                    x_Achse_Start_Wert_S_Parameter = CDbl(TextBox_Frequenz_Min_Impedanz_Inductor.Text)
                                    x_Achse_Ende_Wert_S_Parameter = CDbl(TextBox_Frequenz_Max_Impedanz_Inductor.Text)

                                    ' The fallback range depends on the scale: a log magnitude
                                    ' axis needs positive bounds (0.1 to 1), while a linear one
                                    ' falls back to -100 to 1.
                                    If y_Achse_Mag_Log_S_Parameter = True Then
                                        If CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text) >= CDbl(TextBox_Mag_Max_Impedanz_Inductor.Text) Then
                                            TextBox_Mag_Min_Impedanz_Inductor.Text = "0.1"
                                            TextBox_Mag_Max_Impedanz_Inductor.Text = "1"
                                        End If
                                    Else
                                        If CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text) >= CDbl(TextBox_Mag_Max_Impedanz_Inductor.Text) Then
                                            TextBox_Mag_Min_Impedanz_Inductor.Text = "-100"
                                            TextBox_Mag_Max_Impedanz_Inductor.Text = "1"
                                        End If
                                    End If

                                    y_Achse_Start_Wert_Mag_S_Parameter = CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Mag_S_Parameter = CDbl(TextBox_Mag_Max_Impedanz_Inductor.Text)

                                    ' The phase axis follows the same pattern. A log axis falls
                                    ' back to 0.1 to 1, and a linear one to a full -180 to 180
                                    ' degree span.
                                    If y_Achse_Phase_Log_S_Parameter = True Then
                                        If CDbl(TextBox_Phase_Min_Impedanz_Inductor.Text) >= CDbl(TextBox_Phase_Max_Impedanz_Inductor.Text) Then
                                            TextBox_Phase_Min_Impedanz_Inductor.Text = "0.1"
                                            TextBox_Phase_Max_Impedanz_Inductor.Text = "1"
                                        End If
                                    Else
                                        If CDbl(TextBox_Phase_Min_Impedanz_Inductor.Text) >= CDbl(TextBox_Phase_Max_Impedanz_Inductor.Text) Then
                                            TextBox_Phase_Min_Impedanz_Inductor.Text = "-180"
                                            TextBox_Phase_Max_Impedanz_Inductor.Text = "180"
                                        End If
                                    End If

                                    y_Achse_Start_Wert_Phase_S_Parameter = CDbl(TextBox_Phase_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Phase_S_Parameter = CDbl(TextBox_Phase_Max_Impedanz_Inductor.Text)

                                    x_Achse_Log_S_Parameter = RadioButton_X_Achse_Log_Impedanz_Inductor.Checked
                                    y_Achse_Mag_Log_S_Parameter = RadioButton_log_Mag_Impedanz_Inductor.Checked
                                    y_Achse_Phase_Log_S_Parameter = RadioButton_Log_Phase_Impedanz_Inductor.Checked

                                    y_Achse_Start_Wert_Mag_S_Parameter = CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Mag_S_Parameter = CDbl(TextBox_Mag_Max_Impedanz_Inductor.Text)

                                    y_Achse_Start_Wert_Phase_S_Parameter = CDbl(TextBox_Phase_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Phase_S_Parameter = CDbl(TextBox_Phase_Max_Impedanz_Inductor.Text)

                                    ' One font serves both charts and is released right after the
                                    ' second draw, so a new one is created on each call.
                                    Dim Zeichenfont As New System.Drawing.Font("Arial", 8)

                                    y_Einheit_Phase = ""
                                    y_Einheit = ""
                                    ' Both charts receive the same margins and frequency range, so
                                    ' their x positions line up. Only the y scale, limits and unit
                                    ' differ between the upper and lower chart.
                                    Module_Grafik_erzeugen.zeichne_Chart_mit_Koordinaten(p_box_oben, Zeichenbereich_offset_links_S_Parameter, Zeichenbereich_offset_rechts_S_Parameter, Zeichenbereich_offset_oben_S_Parameter, Zeichenbereich_offset_unten_S_Parameter, x_Achse_Log_S_Parameter, y_Achse_Mag_Log_S_Parameter, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, x_Einheit, y_Einheit, Zeichenfont)
                                    Module_Grafik_erzeugen.zeichne_Chart_mit_Koordinaten(p_box_unten, Zeichenbereich_offset_links_S_Parameter, Zeichenbereich_offset_rechts_S_Parameter, Zeichenbereich_offset_oben_S_Parameter, Zeichenbereich_offset_unten_S_Parameter, x_Achse_Log_S_Parameter, y_Achse_Phase_Log_S_Parameter, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, x_Einheit, y_Einheit_Phase, Zeichenfont)
                                    Zeichenfont.Dispose()

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub


End Class
