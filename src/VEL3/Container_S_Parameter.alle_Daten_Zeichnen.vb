' Redraws the magnitude and phase charts of the S-parameter form from the current state of its
' controls. The one method checks and corrects the range text boxes and collects the selected data
' nodes from the tree view. It then chooses the axis captions and axis scaling from the display
' mode and from the first node's Tag. Next it draws both coordinate frames with
' zeichne_Chart_mit_Koordinaten, then plots each selected node with zeichne_Chart_mit_Daten_X_Y
' onto the same two boxes and fills the legend. Form-level fields such as
' Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM, the axis start and end values and the log flags are
' written here before the drawing calls read them.
Imports VEL3.Module_Grafik_erzeugen
Imports VEL3.Modul_S_parameter

Partial Public Class Container_S_Parameter
   Inherits System.Windows.Forms.Form

   '############################ alles zeichnen S_Parameter Daten #############################
   '###########################################################################################
   Sub alle_zeichnen_S_Parameter_Daten(ByVal p_box As PictureBox, ByVal nur_selektiert As Boolean)

      ' The active display mode is the toolbar button whose BackColor is Gainsboro. The three
      ' checks run in sequence, so if several buttons carry that colour the last one wins, with
      ' LIN over RE_IM over LOG. If none does, the mode left by the previous call stays in effect.
      If Anzeige_MAG_LOG_PHASE_ToolStripButton.BackColor = Color.Gainsboro Then Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG"
      If Anzeige_RE_IM_ToolStripButton.BackColor = Color.Gainsboro Then Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM"
      If Anzeige_MAG_LIN_PHASE_ToolStripButton.BackColor = Color.Gainsboro Then Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN"

      ' Each range box is passed through wandle_text_mit_n_p_f_in_ENG and written back before
      ' IsNumeric tests it, so the box shows the converted text. The four checks are nested, so
      ' one non-numeric box ends the method without drawing anything. The frequency boxes are only
      ' tested, not converted.
      TextBox_Mag_Min_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Min_S_Parameter.Text)
      If IsNumeric(TextBox_Mag_Min_S_Parameter.Text) Then

         TextBox_Mag_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_S_Parameter.Text)
         If IsNumeric(TextBox_Mag_Max_S_Parameter.Text) Then

            TextBox_Phase_Max_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Max_S_Parameter.Text)
            If IsNumeric(TextBox_Phase_Max_S_Parameter.Text) Then

               TextBox_Phase_Min_S_Parameter.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Min_S_Parameter.Text)
               If IsNumeric(TextBox_Phase_Min_S_Parameter.Text) Then

                  If IsNumeric(TextBox_Frequenz_Max_S_Parameter.Text) AndAlso IsNumeric(TextBox_Frequenz_Min_S_Parameter.Text) Then

                     PictureBox_S_Parameter_Legende.Visible = False

                     Dim tausender As String = "MHz"
                     Dim y_achse_daten_sind_immer_id As Boolean = False

                     If (TextBox_Frequenz_Min_S_Parameter.Text = "" And TextBox_Frequenz_Max_S_Parameter.Text = "") Then Return
                     TreeView_S_parameter.Focus()
                     ' The radio buttons are copied into the shared axis flags here so that the
                     ' log-range corrections below can use them. They are read again further down
                     ' because the Tag branches can change which button is checked.
                     x_Achse_Log_S_Parameter = RadioButton_X_Achse_Log_S_Parameter.Checked
                     y_Achse_Mag_Log_S_Parameter = RadioButton_log_Mag_S_Parameter.Checked
                     y_Achse_Phase_Log_S_Parameter = RadioButton_Log_Phase_S_Parameter.Checked
                     ' A log axis cannot start at zero or below, so such a minimum is replaced by
                     ' a positive floor. For example, with a log frequency axis and min "0", the
                     ' min becomes "1" before the min/max comparison that follows.
                     If x_Achse_Log_S_Parameter = True And CDbl(TextBox_Frequenz_Min_S_Parameter.Text) <= 0.0 Then TextBox_Frequenz_Min_S_Parameter.Text = "1"
                     If y_Achse_Mag_Log_S_Parameter = True And CDbl(TextBox_Mag_Min_S_Parameter.Text) <= 0.0 Then TextBox_Mag_Min_S_Parameter.Text = "1e-6"
                     If y_Achse_Phase_Log_S_Parameter = True And CDbl(TextBox_Phase_Min_S_Parameter.Text) <= 0.0 Then TextBox_Phase_Min_S_Parameter.Text = "0.1"

                     ' An empty or inverted frequency range is replaced by 0.1 to 1000. For
                     ' example, min 500 and max 100 become 0.1 and 1000; equal values such as 10
                     ' and 10 are reset as well.
                     If CDbl(TextBox_Frequenz_Min_S_Parameter.Text) >= CDbl(TextBox_Frequenz_Max_S_Parameter.Text) Then
                        TextBox_Frequenz_Min_S_Parameter.Text = "0.1"
                        TextBox_Frequenz_Max_S_Parameter.Text = "1000"  ' geändert default min max 27.10
                     End If
                     ' The corrected frequency range goes into the shared x-axis fields that both
                     ' chart frames and every curve use.
                     x_Achse_Start_Wert_S_Parameter = TextBox_Frequenz_Min_S_Parameter.Text
                     x_Achse_Ende_Wert_S_Parameter = TextBox_Frequenz_Max_S_Parameter.Text

                     '##################### Min MagWert #########################
                     If y_Achse_Mag_Log_S_Parameter = True Then  'LOG
                        ' The defaults for an invalid magnitude range depend on the scaling. A log
                        ' axis gets 1e-6 to 1, so both bounds stay positive. A linear axis gets
                        ' -100 to 1.
                        If CDbl(TextBox_Mag_Min_S_Parameter.Text) >= CDbl(TextBox_Mag_Max_S_Parameter.Text) Then
                           TextBox_Mag_Min_S_Parameter.Text = "1e-6"
                           TextBox_Mag_Max_S_Parameter.Text = "1" ' geändert default Mag Min /Max 27.10
                        End If
                     Else 'LIN
                        If CDbl(TextBox_Mag_Min_S_Parameter.Text) >= CDbl(TextBox_Mag_Max_S_Parameter.Text) Then
                           TextBox_Mag_Min_S_Parameter.Text = "-100"
                           TextBox_Mag_Max_S_Parameter.Text = "1" ' geändert default Mag Min /Max 27.10
                        End If
                     End If
                     y_Achse_Start_Wert_Mag_S_Parameter = TextBox_Mag_Min_S_Parameter.Text
                     y_Achse_Ende_Wert_Mag_S_Parameter = TextBox_Mag_Max_S_Parameter.Text

                     '##################### Min phase #########################
                     If y_Achse_Phase_Log_S_Parameter = True Then  'LOG
                        ' A log phase axis falls back to 0.1 to 1 so both bounds stay positive. A
                        ' linear phase axis falls back to the full -180 to 180 range.
                        If CDbl(TextBox_Phase_Min_S_Parameter.Text) >= CDbl(TextBox_Phase_Max_S_Parameter.Text) Then
                           TextBox_Phase_Min_S_Parameter.Text = "0.1"
                           TextBox_Phase_Max_S_Parameter.Text = "1" ' geändert default min max Phase 27.10
                        End If
                     Else 'LIN
                        If CDbl(TextBox_Phase_Min_S_Parameter.Text) >= CDbl(TextBox_Phase_Max_S_Parameter.Text) Then
                           TextBox_Phase_Min_S_Parameter.Text = "-180"
                           TextBox_Phase_Max_S_Parameter.Text = "180" ' geändert default min max Phase 27.10
                        End If
                     End If

                     y_Achse_Start_Wert_Phase_S_Parameter = TextBox_Phase_Min_S_Parameter.Text
                     y_Achse_Ende_Wert_Phase_S_Parameter = TextBox_Phase_Max_S_Parameter.Text

                     ' The array starts with one empty slot. The code below treats Nothing in slot
                     ' 0 as meaning that no selected data node was found, and it takes the axis
                     ' captions and modes from slot 0.
                     Dim Akt_Data_Node(0) As My_S_Parameter_Node
                     '-------- nur wenn es Daten gibt -----------------------------------------
                     If IsNothing(aktueller_Node) = False Then

                        For Each n As My_S_Parameter_Node In TreeView_S_parameter.Nodes
                           Suche_alle_Selektierten_Knoten_S_Parameter(n, Akt_Data_Node)
                        Next


                     End If
                     Dim beschriftung_y_Achse_mag_Daten As String = "Mag[dB]"
                     Dim beschriftung_y_Achse_Phasen_Daten As String = "Phase"


                     ' The phase log/lin choice is hidden by default. Only the RC branch makes it
                     ' visible again, so for every other tag the phase scaling is whatever the
                     ' branches below set.
                     RadioButton_Log_Phase_S_Parameter.Visible = False
                     RadioButton_Lin_Phase_S_Parameter.Visible = False

                     If Akt_Data_Node(0) IsNot Nothing Then

                        ' With a selection present, the group box titles first follow the display
                        ' mode. The Tag branches that come next may overwrite them.
                        If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then

                           GroupBox_S_par_Mag.Text = "Mag [dB]"
                           GroupBox_S_par_Phase.Text = "Phase"
                        End If

                        If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then

                           GroupBox_S_par_Mag.Text = "Mag [Lin]"
                           GroupBox_S_par_Phase.Text = "Phase"
                        End If

                        If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then

                           GroupBox_S_par_Mag.Text = "RE"
                           GroupBox_S_par_Phase.Text = "IM"
                        End If


                        ' InStr returns the match position, so any non-zero position counts as
                        ' True. The Tag tests are separate If blocks, not an ElseIf chain. A Tag
                        ' that matches several patterns runs every matching block, and the last
                        ' one decides the labels, the radio states and the mode.
                        If InStr(Akt_Data_Node(0).Tag, "S") Then
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then
                              beschriftung_y_Achse_mag_Daten = "Mag[dB]"
                              beschriftung_y_Achse_Phasen_Daten = "Phase"
                              ' The Checked values set in these branches are what the later
                              ' re-read of the radio buttons copies into the shared log flags.
                              ' They therefore decide the scaling of the magnitude and phase axes
                              ' used by the chart calls.
                              RadioButton_lin_Mag_S_Parameter.Checked = True
                              RadioButton_log_Mag_S_Parameter.Checked = False
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                              beschriftung_y_Achse_mag_Daten = "Mag[Lin]"
                              beschriftung_y_Achse_Phasen_Daten = "Phase"
                              RadioButton_lin_Mag_S_Parameter.Checked = True
                              RadioButton_log_Mag_S_Parameter.Checked = False
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then
                              beschriftung_y_Achse_mag_Daten = "RE"
                              beschriftung_y_Achse_Phasen_Daten = "IM"
                              RadioButton_lin_Mag_S_Parameter.Checked = True
                              RadioButton_log_Mag_S_Parameter.Checked = False
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If
                        End If

                        If InStr(Akt_Data_Node(0).Tag, "Z") Then
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then
                              beschriftung_y_Achse_mag_Daten = "Z[dB]"
                              beschriftung_y_Achse_Phasen_Daten = "Phase"
                              RadioButton_lin_Mag_S_Parameter.Checked = True
                              RadioButton_log_Mag_S_Parameter.Checked = False
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                           ' In LIN and RE_IM mode for Z data only the phase buttons are set. The
                           ' magnitude log/lin choice keeps whatever state it already had.
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                              beschriftung_y_Achse_mag_Daten = "Z[ohm]"
                              beschriftung_y_Achse_Phasen_Daten = "Phase"
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then
                              beschriftung_y_Achse_mag_Daten = "Z[RE]"
                              beschriftung_y_Achse_Phasen_Daten = "Z[IM]"
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                        End If


                        If InStr(Akt_Data_Node(0).Tag, "Y") Then
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then
                              beschriftung_y_Achse_mag_Daten = "Y[dB]"
                              beschriftung_y_Achse_Phasen_Daten = "Phase"
                              RadioButton_lin_Mag_S_Parameter.Checked = True
                              RadioButton_log_Mag_S_Parameter.Checked = False
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                           ' This is the only branch that checks the log magnitude button, so Y
                           ' data in LIN mode is plotted on a logarithmic magnitude axis.
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                              beschriftung_y_Achse_mag_Daten = "Y[ohm]"
                              beschriftung_y_Achse_Phasen_Daten = "Phase"
                              RadioButton_lin_Mag_S_Parameter.Checked = False
                              RadioButton_log_Mag_S_Parameter.Checked = True
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then
                              beschriftung_y_Achse_mag_Daten = "Y[RE]"
                              beschriftung_y_Achse_Phasen_Daten = "Y[IM]"
                              RadioButton_lin_Mag_S_Parameter.Checked = True
                              RadioButton_log_Mag_S_Parameter.Checked = False
                              RadioButton_Log_Phase_S_Parameter.Checked = False
                              RadioButton_Lin_Phase_S_Parameter.Checked = True
                           End If

                        End If

                        ' RL data can only be shown in LIN mode. Any other mode is switched to LIN
                        ' with a message in the message list, so the LIN plotting loop below
                        ' handles it. The group box titles are set here as well because the axis
                        ' captions are later taken from them.
                        If InStr(Akt_Data_Node(0).Tag, "RL") Then
                           If ((Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM <> "LIN")) Then
                              Nachricht_short_text_dBuv = "data view switch to linear data view"
                              Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                              Nachricht_symbol_dBuv = 2
                              Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                              Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN"
                           End If
                           beschriftung_y_Achse_mag_Daten = "R[ohm]"
                           beschriftung_y_Achse_Phasen_Daten = "L[H]"
                           GroupBox_S_par_Mag.Text = "R[ohm]"
                           GroupBox_S_par_Phase.Text = "L[H]"
                           RadioButton_lin_Mag_S_Parameter.Checked = True
                           RadioButton_log_Mag_S_Parameter.Checked = False
                           RadioButton_Log_Phase_S_Parameter.Checked = False
                           RadioButton_Lin_Phase_S_Parameter.Checked = True
                        End If

                        ' RC data is also forced to LIN mode. Unlike the other branches it leaves
                        ' the phase buttons' Checked state alone and makes them visible, so the
                        ' user's own log/lin choice decides the scaling of the C axis.
                        If InStr(Akt_Data_Node(0).Tag, "RC") Then
                           If ((Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM <> "LIN")) Then
                              Nachricht_short_text_dBuv = "data view switch to linear data view"
                              Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                              Nachricht_symbol_dBuv = 2
                              Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                              Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN"
                           End If
                           beschriftung_y_Achse_mag_Daten = "R[ohm]"
                           beschriftung_y_Achse_Phasen_Daten = "C[F]"
                           GroupBox_S_par_Mag.Text = "R[ohm]"
                           GroupBox_S_par_Phase.Text = "C[F]"
                           RadioButton_Log_Phase_S_Parameter.Visible = True
                           RadioButton_Lin_Phase_S_Parameter.Visible = True
                        End If

                        ' Error1 data is forced to LIN mode with the same message as the RL and RC
                        ' branches. Only the local captions and the phase buttons are changed
                        ' here; the group box titles stay as the mode blocks set them.
                        If InStr(Akt_Data_Node(0).Tag, "Error1") Then
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM <> "LIN" Then
                              Nachricht_short_text_dBuv = "data view switch to linear data view"
                              Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                              Nachricht_symbol_dBuv = 2
                              Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                              Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN"
                           End If
                           beschriftung_y_Achse_mag_Daten = "Error [RE]"
                           beschriftung_y_Achse_Phasen_Daten = "Error [IMAG]"
                           RadioButton_Log_Phase_S_Parameter.Checked = False
                           RadioButton_Lin_Phase_S_Parameter.Checked = True
                        End If

                        ' Error2 data is forced to LIN mode as well. It also sets the x-axis unit
                        ' text and the data flag that are passed to the drawing calls, and checks
                        ' the linear phase button.
                        If InStr(Akt_Data_Node(0).Tag, "Error2") Then
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM <> "LIN" Then
                              Nachricht_short_text_dBuv = "data view switch to linear data view"
                              Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                              Nachricht_symbol_dBuv = 2
                              Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                              Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN"
                           End If
                           beschriftung_y_Achse_mag_Daten = "Error ABS"
                           beschriftung_y_Achse_Phasen_Daten = "Pole Nr."
                           tausender = "Iteration"
                           y_achse_daten_sind_immer_id = True
                           RadioButton_Log_Phase_S_Parameter.Checked = False    ' geändert 27.10
                           RadioButton_Lin_Phase_S_Parameter.Checked = True
                        End If

                     Else 'hier landen auch die Messungen bei denen es noch keine Daten gibt

                        ' With no selected node, or a measurement that has no data yet, only the
                        ' group box titles are updated. The frames are still drawn with the
                        ' corrected ranges, but no curves follow.
                        If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then

                           GroupBox_S_par_Mag.Text = "Mag [dB]"
                           GroupBox_S_par_Phase.Text = "Phase"
                        End If

                        If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then

                           GroupBox_S_par_Mag.Text = "Mag [Lin]"
                           GroupBox_S_par_Phase.Text = "Phase"
                        End If

                        If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then

                           GroupBox_S_par_Mag.Text = "RE"
                           GroupBox_S_par_Phase.Text = "IM"
                        End If
                     End If


                     ' The x-axis unit passed to both frames is fixed to MHz at this point.
                     tausender = "MHz"

                     ' The captions handed to the frame calls are read from the group box titles.
                     ' Whatever the titles show at this point is what the axes show.
                     beschriftung_y_Achse_mag_Daten = GroupBox_S_par_Mag.Text
                     beschriftung_y_Achse_Phasen_Daten = GroupBox_S_par_Phase.Text

                     ' The flags and ranges are read again after the Tag branches. Changes those
                     ' branches made to the radio buttons or to the mode therefore reach every
                     ' chart call that follows.
                     x_Achse_Log_S_Parameter = RadioButton_X_Achse_Log_S_Parameter.Checked
                     y_Achse_Mag_Log_S_Parameter = RadioButton_log_Mag_S_Parameter.Checked
                     y_Achse_Phase_Log_S_Parameter = RadioButton_Log_Phase_S_Parameter.Checked
                     y_Achse_Start_Wert_Mag_S_Parameter = TextBox_Mag_Min_S_Parameter.Text
                     y_Achse_Ende_Wert_Mag_S_Parameter = TextBox_Mag_Max_S_Parameter.Text
                     y_Achse_Start_Wert_Phase_S_Parameter = TextBox_Phase_Min_S_Parameter.Text
                     y_Achse_Ende_Wert_Phase_S_Parameter = TextBox_Phase_Max_S_Parameter.Text

                     '###################### x - Achse ##############################################
                     Dim Schriftart_KO As New Font("Arial", 8)

                     '###################### y - Achse ##############################################

                     zeichne_Chart_mit_Koordinaten(p_box, Zeichenbereich_offset_links_S_Parameter,
                                                   Zeichenbereich_offset_rechts_S_Parameter,
                                                   Zeichenbereich_offset_oben_S_Parameter,
                                                   Zeichenbereich_offset_unten_S_Parameter,
                                                   x_Achse_Log_S_Parameter, y_Achse_Mag_Log_S_Parameter,
                                                   x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                   y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter,
                                                   tausender, beschriftung_y_Achse_mag_Daten, Schriftart_KO)

                     ' Both frames share the plot offsets, the x range, the x scaling and the
                     ' unit. They differ only in the y range, the y log flag and the caption. The
                     ' magnitude frame goes to the p_box given by the caller; the phase frame
                     ' always goes to PictureBox_Phase_S_Parameter.
                     zeichne_Chart_mit_Koordinaten(PictureBox_Phase_S_Parameter, Zeichenbereich_offset_links_S_Parameter,
                                                      Zeichenbereich_offset_rechts_S_Parameter,
                                                      Zeichenbereich_offset_oben_S_Parameter,
                                                      Zeichenbereich_offset_unten_S_Parameter,
                                                      x_Achse_Log_S_Parameter, y_Achse_Phase_Log_S_Parameter,
                                                      x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                      y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter,
                                                      tausender, beschriftung_y_Achse_Phasen_Daten, Schriftart_KO)
                     ' The font is only needed for the two frame calls, so it is disposed right
                     ' after them.
                     Schriftart_KO.Dispose()

                     ' Curves are drawn only when a node was found and its text is not "no data".
                     ' Otherwise the charts show empty frames and the legend stays hidden.
                     If Akt_Data_Node(0) IsNot Nothing Then

                        If Akt_Data_Node(0).Text <> "no data" Then
                           ' One pen is reused for every curve. Its colour, dash style and width
                           ' are reset from each node before that node is drawn, and the pen is
                           ' disposed after all loops.
                           Dim Strich_Art As New Drawing.Pen(Color.Black, 4)

                           ' The legend arrays always keep one spare slot at the end. Each curve
                           ' fills the last slot and then grows the arrays by one, and after the
                           ' loops the spare is removed. For example, 3 curves grow the arrays to
                           ' 4 slots and the trim leaves 3.
                           Dim alle_Plot_Farben(0) As Color

                           Dim alle_Plot_Namen(0) As String

                           ' The menu item's current text sets the flag that is passed as
                           ' y_achse_daten_sind_immer_id to every curve call. The text "data
                           ' points off" gives True and any other text gives False.
                           If ShowDataPointsToolStripMenuItem.Text = "data points off" Then
                              y_achse_daten_sind_immer_id = True
                           Else
                              y_achse_daten_sind_immer_id = False
                           End If
                           ' Neither value changes below; both are passed unchanged to every curve
                           ' call.
                           Dim nur_Punkte As Boolean = False
                           Dim Schritte As Integer = 1

                           Dim max_anzahl As Integer
                           ' The upper limit on the number of curves comes from its text box, and
                           ' a fractional entry is rounded when converted to Integer. A
                           ' non-numeric entry posts a message in the message list instead.
                           If IsNumeric(maximale_Anzeige_S_Parameter_TextBox.Text) Then
                              max_anzahl = maximale_Anzeige_S_Parameter_TextBox.Text
                           Else
                              Nachricht_short_text_dBuv = "max number for data not valid, set to default"
                              Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                              Nachricht_symbol_dBuv = 2
                              Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                           End If


                           ' The three plotting loops are the same apart from the data arrays. LOG
                           ' plots the y_data_Node_MAG_LOG magnitude with the phase, LIN plots
                           ' y_data_Node_MAG_Lin with the phase, and RE_IM plots y_data_Node_RE
                           ' and y_data_Node_IM. The mode must match one of these strings exactly,
                           ' otherwise no curve is drawn.
                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG" Then

                              ' The loop stops one below the upper bound, treating the last slot
                              ' as unused, which is the same convention the legend arrays follow.
                              ' The max_anzahl check caps the number of curves: with 5 selected
                              ' nodes and a limit of 3, only indexes 0 to 2 are drawn.
                              For i As Integer = 0 To UBound(Akt_Data_Node) - 1

                                 If i >= max_anzahl Then Exit For


                                 'hier den Strich an oder aus
                                 'StrichFarbe als Color_argb

                                 Strich_Art.Color = System.Drawing.ColorTranslator.FromWin32(Akt_Data_Node(i).S_param_data_Node_Strich_Farbe)
                                 ' The node stores its colour as a Win32 colour value, which
                                 ' FromWin32 converts. Its dash style is stored as a number and
                                 ' cast to the DashStyle enumeration. The same converted colour is
                                 ' used for the legend entry, so the legend matches the curve.
                                 Strich_Art.DashStyle = CType(Akt_Data_Node(i).S_param_data_Node_Strich_Art, System.Drawing.Drawing2D.DashStyle)
                                 Strich_Art.Width = Akt_Data_Node(i).S_param_data_Node_Strich_Dicke
                                 ' A legend entry is the node text followed by the text of its
                                 ' parent node, which tells apart curves with the same name that
                                 ' come from different parents.
                                 alle_Plot_Namen(UBound(alle_Plot_Namen)) = Akt_Data_Node(i).Text & "  ,  " & Akt_Data_Node(i).Parent.Text
                                 alle_Plot_Farben(UBound(alle_Plot_Farben)) = System.Drawing.ColorTranslator.FromWin32(Akt_Data_Node(i).S_param_data_Node_Strich_Farbe)   '   #####  color geändert
                                 ReDim Preserve alle_Plot_Namen(UBound(alle_Plot_Namen) + 1)
                                 ReDim Preserve alle_Plot_Farben(UBound(alle_Plot_Farben) + 1)

                                 ' The magnitude curve goes to p_box with the magnitude range and
                                 ' log flag, and the phase curve goes to the phase box with the
                                 ' phase range and log flag. Both share the x range, so the two
                                 ' charts line up in frequency.
                                 zeichne_Chart_mit_Daten_X_Y(p_box, Zeichenbereich_offset_links_S_Parameter,
                                                                    Zeichenbereich_offset_rechts_S_Parameter,
                                                                    Zeichenbereich_offset_oben_S_Parameter,
                                                                    Zeichenbereich_offset_unten_S_Parameter,
                                                                    x_Achse_Log_S_Parameter, y_Achse_Mag_Log_S_Parameter,
                                                                    x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                                    y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter,
                                                                    1, Akt_Data_Node(i).x_data_Node, Akt_Data_Node(i).y_data_Node_MAG_LOG, Strich_Art, y_achse_daten_sind_immer_id, nur_Punkte,
                                                                    Schritte,
                                                                    False, False)

                                 zeichne_Chart_mit_Daten_X_Y(PictureBox_Phase_S_Parameter, Zeichenbereich_offset_links_S_Parameter,
                                                                 Zeichenbereich_offset_rechts_S_Parameter,
                                                                 Zeichenbereich_offset_oben_S_Parameter,
                                                                 Zeichenbereich_offset_unten_S_Parameter,
                                                                 x_Achse_Log_S_Parameter, y_Achse_Phase_Log_S_Parameter,
                                                                 x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                                 y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter,
                                                                 2, Akt_Data_Node(i).x_data_Node, Akt_Data_Node(i).y_data_Node_Phase, Strich_Art, y_achse_daten_sind_immer_id, nur_Punkte,
                                                                 Schritte,
                                                                 False, False)

                              Next
                           End If

                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN" Then
                              ' The LIN loop follows the LOG loop step for step, including the
                              ' limit check and the legend bookkeeping, but plots the linear
                              ' magnitude array.
                              For i As Integer = 0 To UBound(Akt_Data_Node) - 1

                                 If i >= max_anzahl Then Exit For

                                 'hier den Strich an oder aus
                                 'StrichFarbe als Color_argb

                                 Strich_Art.Color = System.Drawing.ColorTranslator.FromWin32(Akt_Data_Node(i).S_param_data_Node_Strich_Farbe)
                                 ' The pen is restyled from the current node, exactly as in the
                                 ' LOG loop.
                                 Strich_Art.DashStyle = CType(Akt_Data_Node(i).S_param_data_Node_Strich_Art, System.Drawing.Drawing2D.DashStyle)
                                 Strich_Art.Width = Akt_Data_Node(i).S_param_data_Node_Strich_Dicke
                                 ' Name and colour go into the spare legend slot before the arrays
                                 ' grow, keeping one free slot at the end.
                                 alle_Plot_Namen(UBound(alle_Plot_Namen)) = Akt_Data_Node(i).Text & "  ,  " & Akt_Data_Node(i).Parent.Text
                                 alle_Plot_Farben(UBound(alle_Plot_Farben)) = System.Drawing.ColorTranslator.FromWin32(Akt_Data_Node(i).S_param_data_Node_Strich_Farbe)   '   #####  color geändert
                                 ReDim Preserve alle_Plot_Namen(UBound(alle_Plot_Namen) + 1)
                                 ReDim Preserve alle_Plot_Farben(UBound(alle_Plot_Farben) + 1)

                                 zeichne_Chart_mit_Daten_X_Y(p_box, Zeichenbereich_offset_links_S_Parameter,
                                                                   Zeichenbereich_offset_rechts_S_Parameter,
                                                                   Zeichenbereich_offset_oben_S_Parameter,
                                                                   Zeichenbereich_offset_unten_S_Parameter,
                                                                   x_Achse_Log_S_Parameter, y_Achse_Mag_Log_S_Parameter,
                                                                   x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                                   y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter,
                                                                   1, Akt_Data_Node(i).x_data_Node, Akt_Data_Node(i).y_data_Node_MAG_Lin, Strich_Art, y_achse_daten_sind_immer_id, nur_Punkte,
                                                                   Schritte,
                                                                   False, False)

                                 ' The phase array is the same one the LOG mode plots; only the
                                 ' magnitude chart differs between LOG and LIN.
                                 zeichne_Chart_mit_Daten_X_Y(PictureBox_Phase_S_Parameter, Zeichenbereich_offset_links_S_Parameter,
                                                                    Zeichenbereich_offset_rechts_S_Parameter,
                                                                    Zeichenbereich_offset_oben_S_Parameter,
                                                                    Zeichenbereich_offset_unten_S_Parameter,
                                                                    x_Achse_Log_S_Parameter, y_Achse_Phase_Log_S_Parameter,
                                                                    x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                                    y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter,
                                                                    2, Akt_Data_Node(i).x_data_Node, Akt_Data_Node(i).y_data_Node_Phase, Strich_Art, y_achse_daten_sind_immer_id, nur_Punkte,
                                                                    Schritte,
                                                                   False, False)
                              Next
                           End If


                           If Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM" Then
                              ' In RE_IM mode the magnitude chart shows the real part and the
                              ' phase chart shows the imaginary part, each with its own y range
                              ' from the text boxes.
                              For i As Integer = 0 To UBound(Akt_Data_Node) - 1

                                 If i >= max_anzahl Then Exit For

                                 'hier den Strich an oder aus
                                 'StrichFarbe als Color_argb

                                 Strich_Art.Color = System.Drawing.ColorTranslator.FromWin32(Akt_Data_Node(i).S_param_data_Node_Strich_Farbe)
                                 ' The pen is restyled from the current node, as in the other two
                                 ' loops.
                                 Strich_Art.DashStyle = CType(Akt_Data_Node(i).S_param_data_Node_Strich_Art, System.Drawing.Drawing2D.DashStyle)
                                 Strich_Art.Width = Akt_Data_Node(i).S_param_data_Node_Strich_Dicke
                                 ' The legend bookkeeping is the same as in the other loops, so
                                 ' the trim after the loops works whichever mode ran.
                                 alle_Plot_Namen(UBound(alle_Plot_Namen)) = Akt_Data_Node(i).Text & "  ,  " & Akt_Data_Node(i).Parent.Text
                                 alle_Plot_Farben(UBound(alle_Plot_Farben)) = System.Drawing.ColorTranslator.FromWin32(Akt_Data_Node(i).S_param_data_Node_Strich_Farbe)   '   #####  color geändert
                                 ReDim Preserve alle_Plot_Namen(UBound(alle_Plot_Namen) + 1)
                                 ReDim Preserve alle_Plot_Farben(UBound(alle_Plot_Farben) + 1)

                                 zeichne_Chart_mit_Daten_X_Y(p_box, Zeichenbereich_offset_links_S_Parameter,
                                                                    Zeichenbereich_offset_rechts_S_Parameter,
                                                                    Zeichenbereich_offset_oben_S_Parameter,
                                                                    Zeichenbereich_offset_unten_S_Parameter,
                                                                    x_Achse_Log_S_Parameter, y_Achse_Mag_Log_S_Parameter,
                                                                    x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                                    y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter,
                                                                    1, Akt_Data_Node(i).x_data_Node, Akt_Data_Node(i).y_data_Node_RE, Strich_Art, y_achse_daten_sind_immer_id, nur_Punkte,
                                                                    Schritte,
                                                                    False, False)

                                 ' The imaginary part is drawn on the phase box with the phase
                                 ' range and the phase log flag.
                                 zeichne_Chart_mit_Daten_X_Y(PictureBox_Phase_S_Parameter, Zeichenbereich_offset_links_S_Parameter,
                                                                    Zeichenbereich_offset_rechts_S_Parameter,
                                                                    Zeichenbereich_offset_oben_S_Parameter,
                                                                    Zeichenbereich_offset_unten_S_Parameter,
                                                                    x_Achse_Log_S_Parameter, y_Achse_Phase_Log_S_Parameter,
                                                                    x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter,
                                                                    y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter,
                                                                    2, Akt_Data_Node(i).x_data_Node, Akt_Data_Node(i).y_data_Node_IM, Strich_Art, y_achse_daten_sind_immer_id, nur_Punkte,
                                                                    Schritte,
                                                                    False, False)
                              Next
                           End If

                           ' The pen is disposed only after all curves are drawn, because every
                           ' loop reuses it.
                           Strich_Art.Dispose()

                           ' Trimming the spare slot leaves exactly one name and one colour per
                           ' drawn curve. When no curve was drawn the arrays end up empty.
                           ReDim Preserve alle_Plot_Namen(UBound(alle_Plot_Namen) - 1)
                           ReDim Preserve alle_Plot_Farben(UBound(alle_Plot_Farben) - 1)

                           ' The legend was hidden at the start of the redraw and is shown again
                           ' only here, after curves were drawn.
                           PictureBox_S_Parameter_Legende.Visible = True
                           zeichne_2D_legende(PictureBox_S_Parameter_Legende, alle_Plot_Namen, alle_Plot_Farben)

                           ' The magnitude box, the phase box and both group boxes are refreshed
                           ' so the new frames, curves and titles are repainted.
                           PictureBox_Mag_S_Parameter.Refresh()
                           PictureBox_Phase_S_Parameter.Refresh()
                           GroupBox_S_par_Mag.Refresh()
                           GroupBox_S_par_Phase.Refresh()
                        End If
                     End If
                  End If
               End If
            End If
         End If
      End If
   End Sub


End Class
