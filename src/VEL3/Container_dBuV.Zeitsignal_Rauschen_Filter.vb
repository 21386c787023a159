' Implements the signal tools of Container_dBuV: adding random noise to selected time signals,
' showing the filter panel, and running one of several filters over selected signals. Both button
' handlers take the child nodes of the tree's first root whose BackColor equals
' Knoten_Selektiert_Back_Farbe_dBuV and turn each one into a new node through
' erzeuge_einen_Knoten_Zeitsignal. The source node's arrays are never written to. Progress is
' shown on the shared Label1_dBuV and ProgressBar1_dBuV. My.Application.DoEvents runs inside every
' loop, so the form stays responsive during long signals.
' filter_Zeitsignal_rauschen_nach_Amplitude is one of the filters the filter button can call.
Imports VEL3_decomp.VEL3_decomp
Imports VEL3_decomp.VEL3_decomp.Module_Vars

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one new node per selected signal, with noise at the start or the end. The noise uses
    ''' Upeak for its spread, the optional Uoffset for its base level and Tend for its duration.
    ''' Inputs are checked before any node is touched, and every early exit first posts a message
    ''' with symbol 5.
    ''' </summary>
    Private Sub add_noise_erstelle_Button1_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                           Handles add_noise_erstelle_Button1.Click
        'Rauschen zu den selektierten Signalen hinzufügen
        Dim a, c As Integer
        ' Set by either empty-field check. Only the last failing check's text reaches the message
        ' list, so if both fields are empty the noise-time message is shown.
        Dim merker As Boolean

        Dim Knoten As My_dBuV_Node = Nothing
        Dim selektierte_Knoten_rauschen(0) As My_dBuV_Node
        Dim minimale_zeit_diff As Decimal
        Dim neue_offsetspannung As Decimal
        Dim neue_Zeit As Double
        Dim neue_Amplitude As Decimal
        Dim Anzahl_neuer_Punkte As Integer
        Dim Array_teil2_x() As Decimal
        Dim Array_teil2_y() As Decimal
        Dim Name_of_Signal As String
        Dim fehler_text As String
        Dim Zeit_hinzufuegung As Decimal
        Dim Offset_Spannung As Decimal
        Dim normal_x_array() As Decimal
        Dim normal_y_array() As Decimal
        Dim y_Neues_SignalTimeArray() As Decimal
        Dim x_Neues_SignalTimeArray() As Decimal

        ' Clears the message list so it shows only this run's messages.
        Nachrichten_ListView_dBuV.Items.Clear()

        'die Eingabe auf Vormzahl und Exponent untersuchen
        add_noise_Upeak_TextBox1.Text = wandle_text_mit_n_p_f_in_ENG(add_noise_Upeak_TextBox1.Text)
        ' Uoffset may stay empty. An empty value later means the base level comes from the
        ' signal's own first or last y value.
        If Not add_noise_Uoffset_TextBox2.Text = "" Then add_noise_Uoffset_TextBox2.Text = wandle_text_mit_n_p_f_in_ENG(add_noise_Uoffset_TextBox2.Text)
        add_noise_Tend_TextBox4.Text = wandle_text_mit_n_p_f_in_ENG(add_noise_Tend_TextBox4.Text)

        merker = False
        fehler_text = ""
        If add_noise_Upeak_TextBox1.Text.Length = 0 Then
            merker = True
            fehler_text = "no valid value for Upeak noise"
        End If
        If add_noise_Tend_TextBox4.Text.Length = 0 Then
            merker = True
            fehler_text = "no valid value for noise time"
        End If
        If merker = True Then
            Nachricht_short_text_dBuv = fehler_text
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Status_Label_Progress_aus()
            Exit Sub
        End If

        ' A node counts as selected if it is either highlighted by colour or is the tree's current
        ' selection.
        For Each Knoten In Me.TreeView_dBuV.Nodes(0).Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Or Knoten.IsSelected = True Then
                ' The array always keeps one empty slot at the end. After n matches it has n+1
                ' entries, and the last entry is Nothing.
                selektierte_Knoten_rauschen(UBound(selektierte_Knoten_rauschen)) = Knoten
                ReDim Preserve selektierte_Knoten_rauschen(UBound(selektierte_Knoten_rauschen) + 1)
            End If
        Next

        ' Slot 0 is still Nothing only when no node matched.
        If IsNothing(selektierte_Knoten_rauschen(0)) Then
            'es ist kein Signal vorhanden --> eine Nachricht ausgeben
            ' --> beenden
            Nachricht_short_text_dBuv = "no data selected !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Status_Label_Progress_aus()
            Exit Sub
        End If

        'Init
        neue_Amplitude = Nothing
        neue_offsetspannung = Nothing
        minimale_zeit_diff = Nothing
        Zeit_hinzufuegung = Nothing

        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "start noise calculation ! "
        Label1_dBuV.Refresh()
        Threading.Thread.Sleep(100)
        ' Runs to UBound-1 to skip the trailing empty slot left by the collection loop.
        For a = 0 To UBound(selektierte_Knoten_rauschen) - 1
            'Signal stärke
            neue_Amplitude = add_noise_Upeak_TextBox1.Text
            'eine Offset-Spannung eintragen
            If Not add_noise_Uoffset_TextBox2.Text = "" Then
                'Textbox hat einen Wert
                neue_offsetspannung = add_noise_Uoffset_TextBox2.Text
            Else
                'Offset-Spannung anhand des ersten y-Wertes des Signals ermitteln
                neue_offsetspannung = selektierte_Knoten_rauschen(a).y1_data_Node(0)
            End If
            'Zeitspanne zwischen den einzelnen Punkten, so viele hinzufügen bis die minimale Zeitschrittweite im Signal unterschritten wird
            Zeit_hinzufuegung = add_noise_Tend_TextBox4.Text

            'minimalen ZEitschritt ermitteln
            Label1_dBuV.Visible = True
            Label1_dBuV.Text = "search for min time step in signal : " & selektierte_Knoten_rauschen(a).Text
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ProgressBar1_dBuV.Maximum = UBound(selektierte_Knoten_rauschen(a).x_data_Node)
            ProgressBar1_dBuV.Value = 0
            ' Starts far above any real step. A signal with a single sample leaves it at this
            ' value, which makes the point count below zero.
            minimale_zeit_diff = 1000000000000000000D
            ' Compares each pair of neighbouring samples, so c ends at UBound(x_data_Node). The If
            ' inside gives the same result as Math.Min.
            For c = 0 To UBound(selektierte_Knoten_rauschen(a).x_data_Node) - 1
                ProgressBar1_dBuV.Value = c
                ProgressBar1_dBuV.Refresh()
                My.Application.DoEvents()
                minimale_zeit_diff = Math.Min(minimale_zeit_diff, selektierte_Knoten_rauschen(a).x_data_Node(c + 1) - selektierte_Knoten_rauschen(a).x_data_Node(c))
                If selektierte_Knoten_rauschen(a).x_data_Node(c + 1) - selektierte_Knoten_rauschen(a).x_data_Node(c) < minimale_zeit_diff Then
                    minimale_zeit_diff = selektierte_Knoten_rauschen(a).x_data_Node(c + 1) - selektierte_Knoten_rauschen(a).x_data_Node(c)
                End If
            Next

            'die anzahl an neuer Punkte ermitteln hinzufügen
            Anzahl_neuer_Punkte = 0
            neue_Zeit = 0
            ' Counts steps of the smallest spacing that still fit below Tend minus one step.
            ' Example: Tend 1e-6 and step 1e-7 give 9 steps (0, 1e-7 … 8e-7 → 9e-7). The result
            ' can vary by one because the sum is a Double.
            Do While neue_Zeit < (Zeit_hinzufuegung - minimale_zeit_diff)
                neue_Zeit += minimale_zeit_diff
                Anzahl_neuer_Punkte = Anzahl_neuer_Punkte + 1
            Loop
            ' c is still UBound(x_data_Node) from the search loop, which equals the bar's Maximum.
            ProgressBar1_dBuV.Value = c
            ' Zero points ends the whole handler. Nodes not yet reached are skipped, and nodes
            ' created for earlier selections stay in the tree.
            If Anzahl_neuer_Punkte = 0 Then
                Nachricht_short_text_dBuv = "no time for noise calculated !"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Status_Label_Progress_aus()
                Exit Sub
            Else
                '------------------------------------------------------------------------
                'das neue Array erstellen

                ReDim Array_teil2_x(Anzahl_neuer_Punkte)
                ' Holds Anzahl_neuer_Punkte+1 points (indices 0 to Anzahl), so 9 steps give 10
                ' noise samples.
                ReDim Array_teil2_y(Anzahl_neuer_Punkte)

                ' Reset per signal so the result of the previous node cannot leak into this one.
                ReDim x_Neues_SignalTimeArray(0)
                ReDim y_Neues_SignalTimeArray(0)
                Name_of_Signal = ""
                'rauschen davor
                If RadioButton_rauschen_davor.Checked = True Then
                    'soll das Rauschen zum ersten Punkt hinzgefügt werden, dann wird ein offset berechnet
                    Name_of_Signal = selektierte_Knoten_rauschen(a).Text & "_offset_noise"
                    ' Noise placed before the signal takes its base level from the first sample
                    ' unless Uoffset is given.
                    If add_noise_Uoffset_TextBox2.Text = "" Then
                        'es wird der erste Punkt genommen
                        Offset_Spannung = selektierte_Knoten_rauschen(a).y1_data_Node(0)
                    Else
                        'es wird der angegebene U-offset aus der Textbox genommen für die untere Hülle
                        Offset_Spannung = add_noise_Uoffset_TextBox2.Text
                    End If
                    'init
                    Array_teil2_x(0) = 0
                    ' Rnd returns a value in [0,1), so each noise value lies in [Offset_Spannung,
                    ' Offset_Spannung + Upeak). Example: offset 1 and Upeak 0.5 give values from 1
                    ' up to just under 1.5.
                    Array_teil2_y(0) = New Decimal(Rnd()) * neue_Amplitude + Offset_Spannung

                    Label1_dBuV.Visible = True
                    Label1_dBuV.Text = "calculate noise for signal : " & selektierte_Knoten_rauschen(a).Text
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Visible = True
                    ProgressBar1_dBuV.Minimum = 0
                    ProgressBar1_dBuV.Maximum = Anzahl_neuer_Punkte
                    ProgressBar1_dBuV.Value = 0
                    'die neue Zeit und y-Werte ausrechnen
                    For c = 1 To Anzahl_neuer_Punkte
                        ProgressBar1_dBuV.Value = c
                        ProgressBar1_dBuV.Refresh()
                        My.Application.DoEvents()
                        ' Evenly spaced from time 0. With 9 steps of 1e-7 the last noise time is
                        ' 9e-7.
                        Array_teil2_x(c) = Array_teil2_x(c - 1) + minimale_zeit_diff
                        Array_teil2_y(c) = New Decimal(Rnd()) * neue_Amplitude + Offset_Spannung
                    Next
                    ' The two-point option replaces all noise samples with a flat line at the base
                    ' level. The line covers the same first and last time as the noise.
                    If RadioButton_rauschen_2Punkte_CheckBox4.Checked = True Then
                        'bei einem aufbau nur 2 Punkte
                        'Spigel
                        Dim Spiegel_Array_zeit_0 As Decimal = Array_teil2_x(0)
                        Dim Spiegel_Array_y_0 As Decimal = Offset_Spannung
                        Dim Spiegel_Array_zeit_1 As Decimal = Array_teil2_x(UBound(Array_teil2_x))
                        Dim Spiegel_Array_y_1 As Decimal = Offset_Spannung
                        ReDim Array_teil2_x(1)
                        ReDim Array_teil2_y(1)
                        Array_teil2_x(0) = Spiegel_Array_zeit_0
                        Array_teil2_y(0) = Spiegel_Array_y_0
                        Array_teil2_x(1) = Spiegel_Array_zeit_1
                        Array_teil2_y(1) = Spiegel_Array_y_1

                    End If
                    ' These are new arrays, so shifting the times below does not change the node's
                    ' own data.
                    ReDim normal_x_array(UBound(selektierte_Knoten_rauschen(a).x_data_Node))
                    ReDim normal_y_array(UBound(selektierte_Knoten_rauschen(a).x_data_Node))
                    Label1_dBuV.Visible = True
                    Label1_dBuV.Text = "calculate time signal with offset : " & selektierte_Knoten_rauschen(a).Text
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Visible = True
                    ProgressBar1_dBuV.Minimum = 0
                    ProgressBar1_dBuV.Maximum = UBound(selektierte_Knoten_rauschen(a).x_data_Node)
                    ProgressBar1_dBuV.Value = 0
                    For c = 0 To UBound(selektierte_Knoten_rauschen(a).x_data_Node)
                        ProgressBar1_dBuV.Value = c
                        ProgressBar1_dBuV.Refresh()
                        My.Application.DoEvents()
                        ' Every original time moves later by Tend. Example: an original start at 0
                        ' with Tend 1e-6 begins at 1e-6, one step after the last noise time 9e-7.
                        normal_x_array(c) = selektierte_Knoten_rauschen(a).x_data_Node(c) + Zeit_hinzufuegung
                        normal_y_array(c) = selektierte_Knoten_rauschen(a).y1_data_Node(c)
                    Next
                    Threading.Thread.Sleep(50)
                    Label1_dBuV.Visible = True
                    Label1_dBuV.Text = "merge arrays !"
                    ProgressBar1_dBuV.Value = 0
                    Label1_dBuV.Refresh()
                    Threading.Thread.Sleep(50)
                    ' Sized to hold both parts end to end. The lengths are taken after the
                    ' optional two-point reduction.
                    ReDim x_Neues_SignalTimeArray(Array_teil2_x.Length + normal_x_array.Length - 1)
                    ReDim y_Neues_SignalTimeArray(Array_teil2_y.Length + normal_y_array.Length - 1)
                    ' Noise goes first, then the shifted signal, so the times stay ascending.
                    Array_teil2_x.CopyTo(x_Neues_SignalTimeArray, 0)
                    normal_x_array.CopyTo(x_Neues_SignalTimeArray, Array_teil2_x.Length)
                    Array_teil2_y.CopyTo(y_Neues_SignalTimeArray, 0)
                    normal_y_array.CopyTo(y_Neues_SignalTimeArray, Array_teil2_y.Length)
                End If
                'rauschen hinten
                If RadioButton_rauschen_hinten_ran.Checked = True Then
                    ' Noise appended after the signal keeps the original times and takes its base
                    ' level from the last sample unless Uoffset is given.
                    Name_of_Signal = selektierte_Knoten_rauschen(a).Text & "_add_noise"
                    If add_noise_Uoffset_TextBox2.Text = "" Then
                        'es wird der letzte Punkt genommen
                        Offset_Spannung = selektierte_Knoten_rauschen(a).y1_data_Node(UBound(selektierte_Knoten_rauschen(a).y1_data_Node))
                    Else
                        'es wird der angegebene U-offset aus der Textbox genommen für die untere Hülle
                        Offset_Spannung = add_noise_Uoffset_TextBox2.Text
                    End If
                    'init
                    Array_teil2_x(0) = selektierte_Knoten_rauschen(a).x_data_Node(c) + minimale_zeit_diff
                    ' The first noise time set just above reads x_data_Node(c). When only this
                    ' branch runs, c is still the last index from the step search, so the noise
                    ' starts one minimum step after the final sample.
                    Array_teil2_y(0) = New Decimal(Rnd()) * neue_Amplitude + Offset_Spannung

                    Label1_dBuV.Visible = True
                    Label1_dBuV.Text = "calculate noise for signal : " & selektierte_Knoten_rauschen(a).Text
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Visible = True
                    ProgressBar1_dBuV.Minimum = 0
                    ProgressBar1_dBuV.Maximum = Anzahl_neuer_Punkte
                    ProgressBar1_dBuV.Value = 0
                    'die neue Zeit und y-Werte ausrechnen
                    For c = 1 To Anzahl_neuer_Punkte
                        ProgressBar1_dBuV.Value = c
                        ProgressBar1_dBuV.Refresh()
                        My.Application.DoEvents()
                        ' Each further noise point is one minimum step later, so 10 points span 9
                        ' steps after the signal's end.
                        Array_teil2_x(c) = Array_teil2_x(c - 1) + minimale_zeit_diff
                        Array_teil2_y(c) = New Decimal(Rnd()) * neue_Amplitude + Offset_Spannung
                    Next
                    ReDim normal_x_array(UBound(selektierte_Knoten_rauschen(a).x_data_Node))
                    ReDim normal_y_array(UBound(selektierte_Knoten_rauschen(a).x_data_Node))
                    ' These assignments point straight at the node's arrays and replace the arrays
                    ' from the ReDim. CopyTo below only reads them.
                    normal_x_array = selektierte_Knoten_rauschen(a).x_data_Node
                    normal_y_array = selektierte_Knoten_rauschen(a).y1_data_Node
                    Threading.Thread.Sleep(50)
                    Label1_dBuV.Visible = True
                    Label1_dBuV.Text = "merge arrays !"
                    ProgressBar1_dBuV.Value = 0
                    Label1_dBuV.Refresh()
                    Threading.Thread.Sleep(50)
                    ' Same two-point flattening as the leading-noise case, applied before the
                    ' merge sizes are taken.
                    If RadioButton_rauschen_2Punkte_CheckBox4.Checked = True Then
                        'bei einem aufbau nur 2 Punkte
                        'Spigel
                        Dim Spiegel_Array_zeit_0 As Decimal = Array_teil2_x(0)
                        Dim Spiegel_Array_y_0 As Decimal = Offset_Spannung
                        Dim Spiegel_Array_zeit_1 As Decimal = Array_teil2_x(UBound(Array_teil2_x))
                        Dim Spiegel_Array_y_1 As Decimal = Offset_Spannung
                        ReDim Array_teil2_x(1)
                        ReDim Array_teil2_y(1)
                        Array_teil2_x(0) = Spiegel_Array_zeit_0
                        Array_teil2_y(0) = Spiegel_Array_y_0
                        Array_teil2_x(1) = Spiegel_Array_zeit_1
                        Array_teil2_y(1) = Spiegel_Array_y_1
                    End If
                    ' The original samples go first and the noise after them.
                    ReDim x_Neues_SignalTimeArray(Array_teil2_x.Length + normal_x_array.Length - 1)
                    ReDim y_Neues_SignalTimeArray(Array_teil2_y.Length + normal_y_array.Length - 1)
                    normal_x_array.CopyTo(x_Neues_SignalTimeArray, 0)
                    Array_teil2_x.CopyTo(x_Neues_SignalTimeArray, normal_x_array.Length)
                    normal_y_array.CopyTo(y_Neues_SignalTimeArray, 0)
                    Array_teil2_y.CopyTo(y_Neues_SignalTimeArray, normal_y_array.Length)
                End If
                Label1_dBuV.Visible = True
                Label1_dBuV.Text = "create new node for signal, please wait : " & selektierte_Knoten_rauschen(a).Text
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Visible = False
                ProgressBar1_dBuV.Minimum = 0
                ProgressBar1_dBuV.Maximum = Anzahl_neuer_Punkte
                ProgressBar1_dBuV.Value = 0
                ' The new node keeps the source's y min and max. It is given the first and last
                ' time of the merged arrays, which differ from the source's because of the added
                ' noise.
                Threading.Thread.Sleep(100)
                'einen neuen Knoten erstellen
                erzeuge_einen_Knoten_Zeitsignal(Name_of_Signal, x_Neues_SignalTimeArray, y_Neues_SignalTimeArray, selektierte_Knoten_rauschen(a).y1_min_data_Node, _
                                                selektierte_Knoten_rauschen(a).y1_max_data_Node, "", x_Neues_SignalTimeArray(LBound(x_Neues_SignalTimeArray)), x_Neues_SignalTimeArray(UBound(x_Neues_SignalTimeArray)))

            End If
        Next
        ' Reached only when every selected signal produced noise points.
        Threading.Thread.Sleep(200)
        Status_Label_Progress_aus()


    End Sub

    ''' <summary>
    ''' Docks the filter panel over the whole form and raises it above the other panels.
    ''' </summary>
    Private Sub filter_Zeit_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                            Handles filter_Zeit_Daten_ToolStripMenuItem.Click

        filter_Zeit_Daten_Panel5.Dock = DockStyle.Fill
        filter_Zeit_Daten_Panel5.BringToFront()
        filter_Zeit_Daten_Panel5.Visible = True
    End Sub

    ''' <summary>
    ''' Applies the filter chosen by the radio buttons to each highlighted signal, and adds each
    ''' result as a new node whose name carries the filter and its parameter text.
    ''' </summary>
    Private Sub filter_Signal_Button1_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                            Handles filter_Signal_Button1.Click

        Dim Name_of_Signal As String
        Dim Knoten_Selektiert As My_dBuV_Node
        Dim ausgewaehlte_Knoten(0) As My_dBuV_Node
        Dim Neue_x_Array() As Decimal
        Dim Neue_y_Array() As Decimal
        Dim a As Integer
        Dim Nachricht As String
        Dim neuer_methodenname As String

        neuer_methodenname = ""
        Name_of_Signal = ""

        Knoten_Selektiert = Nothing

        ' Only the highlight colour counts here. The tree's current selection alone is not enough,
        ' unlike in the noise handler.
        For Each Knoten_Selektiert In Me.TreeView_dBuV.Nodes(0).Nodes
            If Knoten_Selektiert.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                ausgewaehlte_Knoten(UBound(ausgewaehlte_Knoten)) = Knoten_Selektiert
                ReDim Preserve ausgewaehlte_Knoten(UBound(ausgewaehlte_Knoten) + 1)
            End If
        Next
        ' After For Each, the loop variable holds the last child visited. It is Nothing only if
        ' the root has no children, and then nothing happens at all.
        If Not Knoten_Selektiert Is Nothing Then
            If ausgewaehlte_Knoten(0) Is Nothing Then
                MessageBox.Show("no time signal !", "info !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Nachricht = ""
            ' Lists at most 11 names. The eleventh name gets no trailing line break.
            For a = 0 To UBound(ausgewaehlte_Knoten) - 1
                Nachricht = Nachricht & ausgewaehlte_Knoten(a).Text
                If a >= 10 Then Exit For
                Nachricht = Nachricht & vbNewLine
            Next
            ' The ellipsis is added whenever the loop stopped at the eleventh name. That is the
            ' case for 11 or more selected signals.
            If a < UBound(ausgewaehlte_Knoten) Then Nachricht = Nachricht & " ................"

            ' With up to two selected signals there is no prompt. OrElse shows the Yes/No box only
            ' for three or more, and only No cancels.
            If UBound(ausgewaehlte_Knoten) - 1 <= 1 OrElse MessageBox.Show("Es wurden folgende Signale ausgewählt : " & vbNewLine & vbNewLine & Nachricht & vbNewLine & vbNewLine & "fortsetzen ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then

                ' The shared flag is cleared before the per-signal loop starts.
                simulation_exit = False

                For a = 0 To UBound(ausgewaehlte_Knoten) - 1
                    Neue_x_Array = Nothing
                    Neue_y_Array = Nothing
                    ' The checks are separate Ifs. If more than one option were checked, the later
                    ' filter would overwrite the arrays and the name suffix. With none checked,
                    ' Nothing is passed on.
                    If filter_Signal_RadioButton1.Checked = True Then
                        filter_Zeitsignal_rauschen_nach_Amplitude(ausgewaehlte_Knoten(a), Neue_x_Array, Neue_y_Array)
                        neuer_methodenname = "noise_filter_with_Vpp_" & filter_Signal_TextBox1.Text
                    End If
                    If filter_Signal_RadioButton2.Checked = True Then
                        filter_zeitsignal_lo_pass_1(ausgewaehlte_Knoten(a), Neue_x_Array, Neue_y_Array)
                        neuer_methodenname = "low_pass_filter_1st_with_f_" & filter_Signal_TextBox2.Text
                    End If
                    If filter_Signal_RadioButton5.Checked = True Then
                        filter_zeitsignal_lo_pass_2(ausgewaehlte_Knoten(a), Neue_x_Array, Neue_y_Array)
                        neuer_methodenname = "low_pass_filter_2nd_with_f_" & filter_Signal_TextBox2.Text
                    End If
                    If filter_Signal_RadioButton3.Checked = True Then
                        filter_zeitsignal_hi_pass_1(ausgewaehlte_Knoten(a), Neue_x_Array, Neue_y_Array)
                        neuer_methodenname = "hihg_pass_filter_1st_with_f_" & filter_Signal_TextBox3.Text
                    End If
                    If filter_Signal_RadioButton4.Checked = True Then
                        filter_zeitsignal_hi_pass_2(ausgewaehlte_Knoten(a), Neue_x_Array, Neue_y_Array)
                        neuer_methodenname = "high_pass_filter_2nd_with_f_" & filter_Signal_TextBox3.Text
                    End If

                    ' Example: signal "S1" with the low-pass 1st option and f text "1k" becomes
                    ' "S1_low_pass_filter_1st_with_f_1k".
                    Name_of_Signal = ausgewaehlte_Knoten(a).Text & "_" & neuer_methodenname

                    Label1_dBuV.Text = "wait create new node ......"
                    Label1_dBuV.Refresh()
                    ' The y range and time steps are taken from ausgewaehlte_Knoten(a).
                    erzeuge_einen_Knoten_Zeitsignal(Name_of_Signal, Neue_x_Array, Neue_y_Array, ausgewaehlte_Knoten(a).y1_min_data_Node, _
                                                    ausgewaehlte_Knoten(a).y1_max_data_Node, "", _
                                                    ausgewaehlte_Knoten(a).x_data_Node_minimaler_Zeitschritt, ausgewaehlte_Knoten(a).x_data_Node_maximaler_Zeitschritt)

                    ' Runs after each node so the large temporary arrays can be collected before
                    ' the next signal.
                    GC.Collect()
                Next
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes small changes: a sample within ±Vpp/2 of its already flattened predecessor is set to
    ''' that predecessor's value. It then returns a reduced point list through the two ByRef arrays.
    ''' The first pass only counts such samples to size the output, and the second pass fills it.
    ''' </summary>
    Public Sub filter_Zeitsignal_rauschen_nach_Amplitude(ByVal knoten As My_dBuV_Node, ByRef x_Neues_SignalTimeArray() As Decimal, ByRef y_Neues_SignalTimeArray() As Decimal)

        Dim ziel_zeit_ende As Double
        Dim einfach_Punkte_plus_minus_Prozent As Single
        Dim a As Double

        ' The outputs first point at the node's own arrays and are replaced by the new arrays at
        ' the end.
        x_Neues_SignalTimeArray = knoten.x_data_Node
        y_Neues_SignalTimeArray = knoten.y1_data_Node
        Dim normal_x_Nodes_InSelectedPictureBoxArray() As Decimal = knoten.x_data_Node
        ' A clone, so the counting pass can flatten values without writing to the node's y data.
        Dim normal_y_Nodes_InSelectedPictureBoxArray() As Decimal = CType(knoten.y1_data_Node.Clone(), Decimal())

        'die Eingabe auf Vormzahl und Exponent untersuchen
        filter_Signal_TextBox1.Text = Replace(filter_Signal_TextBox1.Text, ",", ".")
        ' The comma is swapped for a dot first, then the text is run through the same converter as
        ' the noise inputs.
        filter_Signal_TextBox1.Text = wandle_text_mit_n_p_f_in_ENG(filter_Signal_TextBox1.Text)


        ' Half of the entered Vpp gives the band on each side. Example: 0.2 gives ±0.1. In the
        ' tests below, Decimal combined with Single is evaluated as Single.
        einfach_Punkte_plus_minus_Prozent = CSng(filter_Signal_TextBox1.Text) / 2
        Dim Neues_Array_x_filter_Signal_1(0) As Decimal
        Dim Neues_Array_y_filter_Signal_1(0) As Decimal

        '------------------------ die ProgessBar sichtbar config
        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        'die ProggressBar auf 0 setzen
        Label1_dBuV.Text = "ermittle Array größe start....."
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(normal_x_Nodes_InSelectedPictureBoxArray)
        ProgressBar1_dBuV.Value = 0
        'zunächst das Array die Anzahl ermitteln und bei maximaler Kapazität
        a = 0
        ' Each test uses the flattened predecessor, so slow drift collapses until it leaves the
        ' band. Example: with ±0.1, y = 0, 0.06, 0.12, 0.18 becomes 0, 0, 0.12, 0.12, and a ends
        ' at 2.
        For ziel_zeit_ende = 1 To UBound(normal_x_Nodes_InSelectedPictureBoxArray)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = ziel_zeit_ende
            ' normal_y_Nodes_InSelectedPictureBoxArray is a copy of knoten.y1_data_Node, so this
            ' first pass flattens the copy only. A sample
            ' within the band of its predecessor takes the predecessor's value, and a counts these
            ' samples.
            If normal_y_Nodes_InSelectedPictureBoxArray(ziel_zeit_ende) < (normal_y_Nodes_InSelectedPictureBoxArray(ziel_zeit_ende - 1)) + einfach_Punkte_plus_minus_Prozent And normal_y_Nodes_InSelectedPictureBoxArray(ziel_zeit_ende) > normal_y_Nodes_InSelectedPictureBoxArray(ziel_zeit_ende - 1) - einfach_Punkte_plus_minus_Prozent Then
                normal_y_Nodes_InSelectedPictureBoxArray(ziel_zeit_ende) = normal_y_Nodes_InSelectedPictureBoxArray(ziel_zeit_ende - 1)
                a += 1
            End If
        Next
        ' The counting copies are no longer needed once a is known.
        ReDim normal_x_Nodes_InSelectedPictureBoxArray(0)
        ReDim normal_y_Nodes_InSelectedPictureBoxArray(0)

        ' a hits give a+1 slots (0 to a).
        ReDim Neues_Array_x_filter_Signal_1(a)
        ReDim Neues_Array_y_filter_Signal_1(a)

        ' Presets the end points. With a = 0 both writes hit slot 0, and the last sample wins.
        Neues_Array_x_filter_Signal_1(0) = knoten.x_data_Node(0)
        Neues_Array_y_filter_Signal_1(0) = knoten.y1_data_Node(0)
        Neues_Array_x_filter_Signal_1(UBound(Neues_Array_x_filter_Signal_1)) = knoten.x_data_Node(UBound(knoten.x_data_Node))
        Neues_Array_y_filter_Signal_1(UBound(Neues_Array_y_filter_Signal_1)) = knoten.y1_data_Node(UBound(knoten.y1_data_Node))
        '--------------------------------
        Label1_dBuV.Text = "filter Zeitsignal start....."
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(knoten.x_data_Node)
        ProgressBar1_dBuV.Value = 0
        ' Hits fill slots from 1 upward in the second pass.
        a = 1
        ' A fresh clone, flattened exactly like the counting pass, so it produces the same number
        ' of hits as a.
        Dim y_Daten_gefiltert() As Decimal = CType(knoten.y1_data_Node.Clone(), Decimal())
        For ziel_zeit_ende = 1 To UBound(knoten.x_data_Node)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = ziel_zeit_ende
            If y_Daten_gefiltert(ziel_zeit_ende) < (y_Daten_gefiltert(ziel_zeit_ende - 1)) + einfach_Punkte_plus_minus_Prozent _
                And y_Daten_gefiltert(ziel_zeit_ende) > y_Daten_gefiltert(ziel_zeit_ende - 1) - einfach_Punkte_plus_minus_Prozent Then
                ' This writes into a copy of the source node's y data, so only the result is
                ' flattened.
                y_Daten_gefiltert(ziel_zeit_ende) = y_Daten_gefiltert(ziel_zeit_ende - 1)
                ' Stores the predecessor's time and its flattened value. Samples that jump out of
                ' the band are not stored.
                Neues_Array_x_filter_Signal_1(a) = knoten.x_data_Node(ziel_zeit_ende - 1)
                Neues_Array_y_filter_Signal_1(a) = y_Daten_gefiltert(ziel_zeit_ende - 1)
                a += 1
            End If
        Next
        ' Slot 0 becomes the first sample. The last slot, which also received the final hit, is
        ' overwritten by the last original sample.
        Neues_Array_x_filter_Signal_1(0) = knoten.x_data_Node(0)
        Neues_Array_y_filter_Signal_1(0) = y_Daten_gefiltert(0)
        Neues_Array_x_filter_Signal_1(UBound(Neues_Array_x_filter_Signal_1)) = knoten.x_data_Node(UBound(knoten.x_data_Node))
        Neues_Array_y_filter_Signal_1(UBound(Neues_Array_y_filter_Signal_1)) = y_Daten_gefiltert(UBound(y_Daten_gefiltert))
        Label1_dBuV.Text = "filter Zeitsignal ende"
        Label1_dBuV.Refresh()

        ' Clears filter_Signal_CheckBox1 after each run of this filter.
        filter_Signal_CheckBox1.Checked = False


        ' Hands the reduced arrays to the caller, replacing the references set at the start.
        x_Neues_SignalTimeArray = Neues_Array_x_filter_Signal_1
        y_Neues_SignalTimeArray = Neues_Array_y_filter_Signal_1

        GC.Collect()

    End Sub


End Class
