' Handles time-signal and result nodes in the tree view: it shows the curve styles of a clicked
' result node, resamples a selected time signal into a new node, turns a time signal into a
' single-shot FFT level spectrum, saves selected time signals to text files, and builds result
' nodes that carry four curves. Time signals are read from the children of root node 0, and a node
' counts as selected when its BackColor equals Knoten_Selektiert_Back_Farbe_dBuV. Both resampling
' paths run through Signal_Daten_Fenster_sampeln_neu. The FFT path then calls Module_Berechne_FFT
' for windowing and the transform. Result nodes go under root node 3 and take their styles from
' the Linien_Farben_dBuV_Ergebnisse_Parameter tables.
Imports System.Math

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Die Daten sind alle im Node 
    '----------- Nachrichten Fenster  --------------
    '-----------------------------------------------
    Public Sub Eigenschaften_für_Ergebnis_dbuV(ByVal KnotenName As String)
        'Der Node wurde geklickt
        Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse.Text = "Curve Style : " & KnotenName
        ' aktueller_Node must already be set by the caller. Its y1 to y4 styles fill the Peak,
        ' AVG, QuasiPeak and rms controls in that order. Colours are stored as Win32 integers. A
        ' stored thickness or line-style index outside a combo box's item range makes
        ' SelectedIndex throw.
        Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.BackColor = ColorTranslator.FromWin32(aktueller_Node.Farbe_data_Node_y1)
        CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.SelectedIndex = aktueller_Node.Strich_Dicke_data_Node_y1
        CbBox_Linien_Art_dBuV_Ergebnisse_Peak.SelectedIndex = aktueller_Node.Strich_Art_data_Node_y1

        Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.BackColor = ColorTranslator.FromWin32(aktueller_Node.Farbe_data_Node_y2)
        CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.SelectedIndex = aktueller_Node.Strich_Dicke_data_Node_y2
        CbBox_Linien_Art_dBuV_Ergebnisse_AVG.SelectedIndex = aktueller_Node.Strich_Art_data_Node_y2

        Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.BackColor = ColorTranslator.FromWin32(aktueller_Node.Farbe_data_Node_y3)
        CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.SelectedIndex = aktueller_Node.Strich_Dicke_data_Node_y3
        CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.SelectedIndex = aktueller_Node.Strich_Art_data_Node_y3

        Panel_Linien_Farbe_dBuV_Ergebnisse_rms.BackColor = ColorTranslator.FromWin32(aktueller_Node.Farbe_data_Node_y4)
        CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.SelectedIndex = aktueller_Node.Strich_Dicke_data_Node_y4
        CbBox_Linien_Art_dBuV_Ergebnisse_rms.SelectedIndex = aktueller_Node.Strich_Art_data_Node_y4


        ' Filling the dock lets the properties panel cover its whole container before it is made
        ' visible.
        Knoten_Eigenschaften_Panel_Ergebnisse.Dock = DockStyle.Fill
        Knoten_Eigenschaften_Panel_Ergebnisse.Visible = True

    End Sub

    ''' <summary>
    ''' Resamples the first selected time signal over its full x range to the chosen point count and
    ''' adds the result as a new node named with a "_resample" suffix. Messages go to
    ''' Nachrichten_ListView_dBuV, which is cleared first.
    ''' </summary>
    Private Sub re_sample_start_Button4_Click(sender As Object, e As EventArgs) Handles re_sample_start_Button4.Click


        Dim Punkte_Anzahl_Signal_Fenster As Integer
        Dim f_anfang As Decimal
        Dim f_ende As Decimal

        Nachrichten_ListView_dBuV.Items.Clear()
        Dim tmp_node As My_dBuV_Node = Nothing
        ' Only the direct children of root node 0 are searched. The GoTo leaves the loop at the
        ' first node with the selection colour, so later selected nodes are ignored.
        For Each m As My_dBuV_Node In TreeView_dBuV.Nodes.Item(0).Nodes

            If m.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then

                tmp_node = m
                GoTo weiter_mit_Datei
            End If
        Next

weiter_mit_Datei:
        'Alles andere als nothing  =  ok weiter
        If tmp_node Is Nothing Then
            ' With no selected node the handler ends silently, leaving the message list empty.
            Exit Sub
        End If

        ' A "-" in a point label means no point count is available. Which label is checked depends
        ' on the filter radio buttons, not on re_sample_RadioButton1, which picks the source
        ' below.
        If filter_Signal_RadioButton1.Checked Then
            If re_sampling_Label_pkt_aus_f.Text = "-" Then
                Nachricht_short_text_dBuv = "no sample points... for f max"
                Nachricht_full_text_dBuv = "no sample points... for f max"
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
        End If
        If filter_Signal_RadioButton2.Checked Then
            If re_sampling_Label_pkt.Text = "-" Then
                Nachricht_short_text_dBuv = "no sample points... "
                Nachricht_full_text_dBuv = "no sample points... "
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
        End If

        ' In frequency mode the count is first computed into re_sampling_Label_pkt_aus_f and then
        ' parsed from it. Otherwise the user's typed count is used. CInt throws on text that is
        ' not a number.
        If re_sample_RadioButton1.Checked Then
            berechne_punkte_aus_frequenz_neu_X_Y(tmp_node.x_data_Node, tmp_node.y1_data_Node)
            Punkte_Anzahl_Signal_Fenster = CInt(re_sampling_Label_pkt_aus_f.Text)
        Else
            berechne_frequenz_aus_punkte_neu_X_Y(tmp_node.x_data_Node, tmp_node.y1_data_Node)
            Punkte_Anzahl_Signal_Fenster = CInt(re_sample_TextBox_eingabe_in_punkte.Text)
        End If


        ' The resampling window spans the source from its first to its last x value.
        f_anfang = CDec(tmp_node.x_data_Node(0))
        f_ende = CDec(tmp_node.x_data_Node(UBound(tmp_node.x_data_Node)))
        Dim settings_Text As String = ""


        ' The count is raised by one before the sampler is called, so 1000 becomes 1001.
        ' single_Shot_neu_x_y applies the same increment before its own call.
        Punkte_Anzahl_Signal_Fenster += 1
        Dim Temp_x_data_Node() As Decimal = Nothing
        Dim Temp_y_data_Node() As Decimal = Nothing

        ' The output arrays come back through Temp_x_data_Node and Temp_y_data_Node. A non-empty
        ' settings_Text is shown as a symbol-4 message, but processing continues.
        Signal_Daten_Fenster_sampeln_neu(tmp_node.x_data_Node, tmp_node.y1_data_Node, f_anfang, f_ende, Punkte_Anzahl_Signal_Fenster, True, -1, Temp_x_data_Node, Temp_y_data_Node, settings_Text)

        If settings_Text <> "" Then
            Nachricht_short_text_dBuv = settings_Text
            Nachricht_full_text_dBuv = settings_Text
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If

        ' x_min and x_max collect the y values, and y_min and y_max collect the smallest and
        ' largest step between neighbouring x values. x_max starts at -1e15, so all-negative
        ' levels are taken in as well.
        Dim x_min As Double = 1.0E+15
        Dim x_max As Double = -1.0E+15
        Dim y_min As Double = 1.0E+15
        Dim y_max As Double = 1.0E-15
        '+++++++++++ Achsen einteilen
        For i = 0 To UBound(Temp_x_data_Node)
            ' Each y value is tested against both bounds. The step test starts at i = 1 because
            ' element 0 has no predecessor.
            If Convert.ToDouble(Temp_y_data_Node(i)) >= x_max Then
                x_max = Convert.ToDouble(Temp_y_data_Node(i))
            End If
            If Convert.ToDouble(Temp_y_data_Node(i)) < x_min Then
                x_min = Convert.ToDouble(Temp_y_data_Node(i))
            End If
            If i <> 0 Then
                ' Steps are subtracted in Decimal and then converted. For x = 0, 0.5, 1.5 the loop
                ' ends with y_min = 0.5 and y_max = 1.0.
                If y_min > Convert.ToDouble(Decimal.Subtract(Temp_x_data_Node(i), Temp_x_data_Node(i - 1))) Then
                    y_min = Convert.ToDouble(Decimal.Subtract(Temp_x_data_Node(i), Temp_x_data_Node(i - 1)))
                End If
                If y_max < Convert.ToDouble(Decimal.Subtract(Temp_x_data_Node(i), Temp_x_data_Node(i - 1))) Then
                    y_max = Convert.ToDouble(Decimal.Subtract(Temp_x_data_Node(i), Temp_x_data_Node(i - 1)))
                End If
            End If
        Next
        '------------------------------

        Dim Neuer_knoten_Name As String = tmp_node.Text & "_resample"

        'Den Node erzeugen !
        erzeuge_einen_Knoten_Zeitsignal(Neuer_knoten_Name, Temp_x_data_Node, Temp_y_data_Node, x_min, x_max, "", y_min, y_max)

        ' The progress label and bar are hidden once the new node exists.
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False


    End Sub

    ''' <summary>
    ''' Resamples the time array to a power-of-two length plus one, windows it, runs the FFT,
    ''' converts each bin to magnitude and phase, and returns the lower half of the bins as
    ''' frequency, level and phase arrays through the ByRef parameters. korrektur is reset to 0 here
    ''' and then set from the window choice.
    ''' </summary>
    Public Sub single_Shot_neu_x_y(ByVal x_SignalTimeArray() As Decimal, ByVal y_SignalTimeArray() As Decimal, ByRef x_SignalFrequenz_Array() As Decimal, ByRef y1_SignalFrequenz_Array() As Decimal, ByRef y2_SignalFrequenz_Array() As Decimal, ByRef Error_in_FFT As Boolean, ByRef korrektur As Decimal)

        Dim Anzahl_Sample_Punkte_langer_als_Time_Array As Decimal
        Dim Array_durch_2er_Potenz As Decimal = "0" 'Das Time Array besteht aus 2^n Sample Punkten 1=Ja, 0=Nein 

        Dim Punkte_und_Laenge_Richtig As Decimal

        ' Clears the shared simulation_exit flag in Module_Vars before the run.
        Module_Vars.simulation_exit = False

        korrektur = 0

        Dim scope_rbw As Decimal
        Dim temp_d As Decimal
        Dim i As Integer


        '-------------------------- Test Teil ob RBW und Punkte Stimmen ------------------------
        If Single_Shot_RadioButton1.Checked Then
            ' Dividing the last time value by the entered step gives the number of samples needed.
            ' The loop picks the smallest power of two strictly above it. For example, 0.001 /
            ' 0.000001 = 1000 gives 2^10 = 1024.
            scope_rbw = CDec(Single_Shot_TextBox1.Text)
            temp_d = x_SignalTimeArray(UBound(x_SignalTimeArray)) / scope_rbw
            For i = 1 To 256
                If 2 ^ i > temp_d Then
                    Exit For
                End If
            Next
            Anzahl_Sample_Punkte_langer_als_Time_Array = 2 ^ i

        End If

        ' This is the same power-of-two search, using the step from the second text box.
        If Single_Shot_RadioButton2.Checked Then
            scope_rbw = CDec(Single_Shot_TextBox2.Text)
            temp_d = x_SignalTimeArray(UBound(x_SignalTimeArray)) / scope_rbw


            For i = 1 To 256
                If 2 ^ i > temp_d Then
                    Exit For
                End If
            Next
            Anzahl_Sample_Punkte_langer_als_Time_Array = 2 ^ i

        End If

        ' Here the count is taken directly from the combo box, with no power-of-two check.
        If Single_Shot_RadioButton3.Checked Then
            scope_rbw = 0
            Anzahl_Sample_Punkte_langer_als_Time_Array = CInt(Single_Shot_ComboBox1.Text)


        End If


        Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "FFT anzahl der Sample Punkte : " & Anzahl_Sample_Punkte_langer_als_Time_Array & vbNewLine
        ' The step is recomputed from the chosen count and logged. For example, 0.001 / 1024 ≈
        ' 9.77e-7.
        scope_rbw = x_SignalTimeArray(UBound(x_SignalTimeArray)) / CDec(Anzahl_Sample_Punkte_langer_als_Time_Array)

        Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "neue schrittweite aus 2 hoch n array : " & scope_rbw & vbNewLine

        '-----------------------------------------------------------------------------------------

        'Jetzt weiter mit einem ungerade Array aus 2^n 
        Punkte_und_Laenge_Richtig = Anzahl_Sample_Punkte_langer_als_Time_Array
        Dim scope_von_Punkte As Decimal = 0

        Dim scope_bis_Punkte = x_SignalTimeArray(UBound(x_SignalTimeArray))
        Dim dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft(0) As Decimal
        Dim dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(0) As Decimal
        Dim dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(0) As Decimal
        Dim text_ok As String = ""

        ' Counts of 2 or less are rejected. When none of the three radio buttons is checked, the
        ' count stays 0 and is rejected here too.
        If Punkte_und_Laenge_Richtig <= 2 Then
            MessageBox.Show("minimale Anzahl der Sampling Punkte ist 2", " error ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' One extra point is requested. If the sampler returns 1025 points for a count of 1024,
        ' the FFT tables below are sized 0..1023, which is exactly 1024 bins.
        Punkte_und_Laenge_Richtig += 1
        Dim re_schreibe_x_time_Array_Signal As Decimal() 'Sind keine 2^n
        Dim re_schreibe_y_time_Array_Signal As Decimal() 'Sind keine 2^n

        Signal_Daten_Fenster_sampeln_neu(x_SignalTimeArray, y_SignalTimeArray, scope_von_Punkte, scope_bis_Punkte, Punkte_und_Laenge_Richtig, True, -1, re_schreibe_x_time_Array_Signal, re_schreibe_y_time_Array_Signal, text_ok)

        ' A Nothing result from the sampler is treated as a failed resampling.
        If IsNothing(re_schreibe_x_time_Array_Signal) Then
            MessageBox.Show("Fehler im resampling !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The time step is read from the first two resampled points, so uniform spacing is
        ' assumed.
        Dim time_walk As Decimal = Decimal.Subtract(re_schreibe_x_time_Array_Signal(1), re_schreibe_x_time_Array_Signal(0))


        Dim frq_walk As Decimal = Decimal.Divide(Decimal.Divide(Decimal.One, time_walk), 2)
        scope_rbw = Math.Round(1 / (Convert.ToSingle(time_walk) * Convert.ToSingle(Anzahl_Sample_Punkte_langer_als_Time_Array)) / 1000.0, 3)
        ' Frequency resolution is 1/(step·N), divided by 1000. With a step of 9.77e-7 and N =
        ' 1024, this gives about 1000 / 1000 = 1.0.
        scope_rbw = 1 / (Convert.ToSingle(time_walk) * Convert.ToSingle(Anzahl_Sample_Punkte_langer_als_Time_Array)) / 1000.0

        If scope_rbw = 0 Then
            scope_rbw = 1 / (Convert.ToSingle(time_walk) * Convert.ToSingle(Anzahl_Sample_Punkte_langer_als_Time_Array)) / 1000.0
        End If

        Dim Ergebniss_FFT As Object

        For i = 0 To UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden)
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(i) = -100000
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(i) = -100000
        Next

        ' Both tables hold one element fewer than the resampled array, which is the power-of-two
        ' count.
        Dim FFT_Tabelle_Signal(UBound(re_schreibe_x_time_Array_Signal) - 1) As Decimal
        Dim FFT_Tabelle_Signal_phase(UBound(re_schreibe_x_time_Array_Signal) - 1) As Decimal
        Dim von As Decimal = 0
        Dim bis As Decimal = UBound(re_schreibe_x_time_Array_Signal) - 1
        Dim array_ende As Decimal = UBound(re_schreibe_x_time_Array_Signal)

        ' Each window name selects a level offset in dB that is added to every output level. Where
        ' a case assigns twice, the second value wins, so "Blackman 4th order" gives 0 and "Flat
        ' Top" gives 21. Names that match no case, including no selection, give -6.
        Select Case single_shot_ComboBox_Fenster.SelectedItem
            Case "Welch"
                'mit welch fenster einen wert von -1.25     26.12.2011 -3 
                korrektur = -3
            Case "Hanning"
                korrektur = 0
            Case "Hamming"
                korrektur = -0.5
            Case "Blackman"
                korrektur = 1.8
            Case "Blackman 4th order"
                korrektur = 6
                korrektur = 0
            Case "Flat Top"
                korrektur = 8
                korrektur = 21
            Case "Kaiser a = 6"
                korrektur = 8
            Case "Kaiser a = 18"
                korrektur = 10
            Case Else
                korrektur = -6
        End Select


        '------------------------------------  FFT Neu 09.12.2015 ---------------------------------------------------------------------------

        'Time and Frequeny Domain durch fenster senden.

        Module_Berechne_FFT.Korrektur_durch_Fenster_neu_x_y(re_schreibe_x_time_Array_Signal, re_schreibe_y_time_Array_Signal, CStr(single_shot_ComboBox_Fenster.SelectedItem), von, bis, array_ende, _
        FFT_Tabelle_Signal, FFT_Tabelle_Signal_phase)

        ' The window routine fills the two tables from the resampled signal between von and bis.
        ' After the FFT they are read per bin as the two parts of a complex value.
        Module_Berechne_FFT.FFT_neu_x_y(FFT_Tabelle_Signal, FFT_Tabelle_Signal_phase)

        '------------------------------------------------------------------------------------------------------

        ReDim dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft(UBound(FFT_Tabelle_Signal))
        ' The three work arrays are resized to the full FFT length to hold each bin's frequency,
        ' magnitude and phase.
        ReDim dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(UBound(FFT_Tabelle_Signal))
        ReDim dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(UBound(FFT_Tabelle_Signal))

        'Bin ich bei der FFT
        ProgressBar2_dBuV.Visible = True

        ProgressBar2_dBuV.Minimum = 0
        'OHNE / 2 
        ProgressBar2_dBuV.Maximum = UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft)
        Label2_dBuV.Text = "calc Mag"

        For i = 0 To UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft)
            ' DoEvents repaints the progress bar for each bin and keeps the form responsive, which
            ' also lets other handlers run during the loop.
            My.Application.DoEvents()
            ProgressBar2_dBuV.Value = i
            'Ausgabe als Polar
            If FFT_Tabelle_Signal_phase(i) = 0 Then
                ' A zero second part is replaced by 1e-6. Each bin is then formatted as "a" & "i"
                ' & "b", passed to polar_complex, and its result is split on "i" into magnitude
                ' and angle.
                FFT_Tabelle_Signal_phase(i) = 0.000001
            End If
            Ergebniss_FFT = Split(polar_complex(FFT_Tabelle_Signal(i) & "i" & FFT_Tabelle_Signal_phase(i)), "i")
            '+++++++++++++ Einheitenumrechnung  ++++++++++++++
            Dim PeakValue_freq As Decimal = Ergebniss_FFT(0)
            Dim PeakValue_phase As Decimal = Ergebniss_FFT(1)
            ' Every bin except bin 0 is doubled so the one-sided spectrum carries the energy of
            ' the mirrored half.
            If i <> 0 Then
                PeakValue_freq *= 2
            End If
            ' Amplitude Spektrum 
            PeakValue_freq = PeakValue_freq / ((bis - von) / 2) / Math.Sqrt(2)
            '+++++++++++++------------------------------+++++++++++++++++++++++++++++++++++++++++++


            'Tabelle 1
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft(i) = i * 1000000.0
            'Tabelle 2
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(i) = PeakValue_freq
            'Tabelle 3
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(i) = PeakValue_phase

        Next

        ProgressBar2_dBuV.Minimum = 0
        ' UBound / 2 is a Double and is rounded when converted to Integer. For N = 1024, 1023 / 2
        ' = 511.5 becomes 512, so bins 0..512 are used below.
        ProgressBar2_dBuV.Maximum = UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) / 2
        Label2_dBuV.Text = "copy data"

        ' For N = 1024 each output array gets indices 0..512.
        ReDim x_SignalFrequenz_Array(UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) / 2)
        ReDim y1_SignalFrequenz_Array(UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) / 2)
        ReDim y2_SignalFrequenz_Array(UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) / 2)


        For i = 0 To UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) / 2
            My.Application.DoEvents()
            ProgressBar2_dBuV.Value = i
            '
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft(i) = scope_rbw * CDec(i) * CDec(1000)

            ' Converts the magnitude to 20·log10(v / 1e-6), so 1.0 gives 120 and 0.001 gives 60. A
            ' magnitude of 0 gives negative infinity, which CDec cannot hold.
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(i) = CDec((20 * (Math.Log(CDbl(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(i)) / 0.000001) / Math.Log(10))))
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(i) = dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(i)
            x_SignalFrequenz_Array(i) = CDbl(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft(i)) / 1000000
            ' Only the level curve gets the window offset. y2 carries the phase unchanged.
            y1_SignalFrequenz_Array(i) = dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(i) + korrektur
            y2_SignalFrequenz_Array(i) = dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(i)

        Next
        'Überspringe der Zeitpunkt 0 !
        For i = 1 To UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) / 2
            ' Moves each work-array entry over the first half down by one place, so entry 0 takes
            ' bin 1's values. The output arrays were already filled above.
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft(i - 1) = dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft(i)
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(i - 1) = dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden(i)
            dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(i - 1) = dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft_Grund_Rauschpegel(i)
        Next

        ' The new bound comes from the full-length work array. For N = 1024 the outputs become
        ' 0..1022: Preserve keeps entries 0..512, and the added entries hold 0.
        ReDim Preserve x_SignalFrequenz_Array(UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) - 1)
        ReDim Preserve y1_SignalFrequenz_Array(UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) - 1)
        ReDim Preserve y2_SignalFrequenz_Array(UBound(dc_punkt_auf_schieben_da_ein_min_freqs_vorhanden_nach_fft) - 1)


        ' The progress bar and its label are reset once the spectrum is done.
        ProgressBar2_dBuV.Value = 0
        Label2_dBuV.Text = "calc end !"


    End Sub

    ''' <summary>
    ''' Writes each selected child of root node 0 into the chosen folder as "&lt;node
    ''' text&gt;_VEL3.txt". Nothing is written if the folder dialog is cancelled.
    ''' </summary>
    Private Sub speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem.Click

        Dim Name_SaveFile As String = ""
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then

            For Each m As My_dBuV_Node In TreeView_dBuV.Nodes.Item(0).Nodes
                If m.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    Name_SaveFile = FolderBrowserDialog1.SelectedPath & "\" & m.Text & "_VEL3.txt"
                    save_time_signal_einfach_new(Name_SaveFile, m)
                End If
            Next


        End If

    End Sub

    ''' <summary>
    ''' Builds a result node with four curves sharing one x array. It computes each curve's range
    ''' itself, makes the name unique with Prüfe_Knoten_Name under root node 3, and assigns a style
    ''' index plus four consecutive style-table entries.
    ''' </summary>
    Public Sub erzeuge_einen_Knoten_Ergebnis_dBuV(ByVal Knoten_Text As String, ByVal Knoten_Name As String, ByVal Knoten_Settings As String, ByVal x_Daten() As Decimal, ByVal y1_Daten() As Decimal, _
                                       ByVal y1_Daten_min As Decimal, ByVal y1_Daten_max As Decimal, _
                                       ByVal y2_Daten() As Decimal, ByVal y2_Daten_min As Decimal, ByVal y2_Daten_max As Decimal, _
                                       ByVal y3_Daten() As Decimal, ByVal y3_Daten_min As Decimal, ByVal y3_Daten_max As Decimal, _
                                       ByVal y4_Daten() As Decimal, ByVal y4_Daten_min As Decimal, ByVal y4_Daten_max As Decimal, _
                                       ByVal Settings() As String, _
                                       ByVal y2_phase_oder_avg As String)


        'Das soll nicht an die Außenwelt weitergegeben werden ! Nach 260 Daten geht es schief 
        '26.Okt. 2012
        y1_Daten_min = 1000000000000000
        ' The incoming min and max arguments are ignored. They are reseeded at ±1e15 and rebuilt
        ' from the data, and being ByVal they never reach the caller.
        y1_Daten_max = -1000000000000000

        y2_Daten_min = 1000000000000000
        y2_Daten_max = -1000000000000000

        y3_Daten_min = 1000000000000000
        y3_Daten_max = -1000000000000000

        y4_Daten_min = 1000000000000000
        y4_Daten_max = -1000000000000000


        Dim j As Integer
        ' The loop runs over the length of x_Daten, so all four y arrays need at least that many
        ' elements or indexing throws.
        For j = 0 To UBound(x_Daten)

            If y1_Daten(j) < y1_Daten_min Then
                y1_Daten_min = y1_Daten(j)
            End If
            If y1_Daten(j) > y1_Daten_max Then
                y1_Daten_max = y1_Daten(j)
            End If

            If y2_Daten(j) < y2_Daten_min Then
                y2_Daten_min = y2_Daten(j)
            End If
            If y2_Daten(j) > y2_Daten_max Then
                y2_Daten_max = y2_Daten(j)
            End If


            If y3_Daten(j) < y3_Daten_min Then
                y3_Daten_min = y3_Daten(j)
            End If
            If y3_Daten(j) > y3_Daten_max Then
                y3_Daten_max = y3_Daten(j)
            End If


            If y4_Daten(j) < y4_Daten_min Then
                y4_Daten_min = y4_Daten(j)
            End If
            If y4_Daten(j) > y4_Daten_max Then
                y4_Daten_max = y4_Daten(j)
            End If

        Next


        'Prüfe ob es den Namen bereits gibt und falls ja einen neuen Namen zurück geben !
        Knoten_Text = Prüfe_Knoten_Name(TreeView_dBuV.Nodes(3), Knoten_Text)

        'Test ob ich die 3 Davor vergessen habe

        Dim tmp_Vorhandene_Knoten_Zeit_Diagramm = TreeView_dBuV.Nodes(3).Nodes.Count
        ' Offsets up to count + 4 are read from the style tables. When that would reach the colour
        ' table's upper bound, the offset restarts at 0. For example, with an upper bound of 20
        ' and 16 existing nodes, 20 >= 20, so entries 1..4 are used.
        If tmp_Vorhandene_Knoten_Zeit_Diagramm + 4 >= UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color) Then
            tmp_Vorhandene_Knoten_Zeit_Diagramm = 0
        End If

        'Für den Knoten im Baum
        Dim NeuKnoten_Dialog_Treeview As New My_dBuV_Node

        'Den Node konfigurieren !
        'Name des Knotens !

        'Das wird angezeigt !
        NeuKnoten_Dialog_Treeview.Text = Knoten_Text
        ' Every result node gets the same Name. Its Tag value 3 matches the root index it is added
        ' under.
        NeuKnoten_Dialog_Treeview.Name = "Ergebniss"
        'Die Settings 
        NeuKnoten_Dialog_Treeview.Tag = 3
        NeuKnoten_Dialog_Treeview.FFT_info = Knoten_Settings
        NeuKnoten_Dialog_Treeview.Settings = Settings
        'Also wird es extra gespeichert
        NeuKnoten_Dialog_Treeview.x_data_Node = x_Daten

        ' The style index is the existing child count plus one, or 1 after the wrap above.
        NeuKnoten_Dialog_Treeview.Strich_Farbe_dicke_index = (tmp_Vorhandene_Knoten_Zeit_Diagramm + 1)

        NeuKnoten_Dialog_Treeview.y1_data_Node = y1_Daten
        NeuKnoten_Dialog_Treeview.y1_min_data_Node = y1_Daten_min
        NeuKnoten_Dialog_Treeview.y1_max_data_Node = y1_Daten_max

        NeuKnoten_Dialog_Treeview.y2_data_Node = y2_Daten
        NeuKnoten_Dialog_Treeview.y2_min_data_Node = y2_Daten_min
        NeuKnoten_Dialog_Treeview.y2_max_data_Node = y2_Daten_max

        NeuKnoten_Dialog_Treeview.y2_data_Node_AVG_Phase = y2_phase_oder_avg

        NeuKnoten_Dialog_Treeview.y3_data_Node = y3_Daten
        NeuKnoten_Dialog_Treeview.y3_min_data_Node = y3_Daten_min
        NeuKnoten_Dialog_Treeview.y3_max_data_Node = y3_Daten_max

        NeuKnoten_Dialog_Treeview.y4_data_Node = y4_Daten
        NeuKnoten_Dialog_Treeview.y4_min_data_Node = y4_Daten_min
        NeuKnoten_Dialog_Treeview.y4_max_data_Node = y4_Daten_max

        ' Curves y1 to y4 take four consecutive table entries starting at offset + 1. With 2
        ' existing nodes they use entries 3, 4, 5 and 6.
        NeuKnoten_Dialog_Treeview.Farbe_data_Node_y1 = Linien_Farben_dBuV_Ergebnisse_Parameter_Color(tmp_Vorhandene_Knoten_Zeit_Diagramm + 1)
        NeuKnoten_Dialog_Treeview.Strich_Art_data_Node_y1 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(tmp_Vorhandene_Knoten_Zeit_Diagramm + 1)
        NeuKnoten_Dialog_Treeview.Strich_Dicke_data_Node_y1 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(tmp_Vorhandene_Knoten_Zeit_Diagramm + 1)

        NeuKnoten_Dialog_Treeview.Farbe_data_Node_y2 = Linien_Farben_dBuV_Ergebnisse_Parameter_Color(tmp_Vorhandene_Knoten_Zeit_Diagramm + 2)
        NeuKnoten_Dialog_Treeview.Strich_Art_data_Node_y2 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(tmp_Vorhandene_Knoten_Zeit_Diagramm + 2)
        NeuKnoten_Dialog_Treeview.Strich_Dicke_data_Node_y2 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(tmp_Vorhandene_Knoten_Zeit_Diagramm + 2)

        NeuKnoten_Dialog_Treeview.Farbe_data_Node_y3 = Linien_Farben_dBuV_Ergebnisse_Parameter_Color(tmp_Vorhandene_Knoten_Zeit_Diagramm + 3)
        NeuKnoten_Dialog_Treeview.Strich_Art_data_Node_y3 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(tmp_Vorhandene_Knoten_Zeit_Diagramm + 3)
        NeuKnoten_Dialog_Treeview.Strich_Dicke_data_Node_y3 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(tmp_Vorhandene_Knoten_Zeit_Diagramm + 3)

        NeuKnoten_Dialog_Treeview.Farbe_data_Node_y4 = Linien_Farben_dBuV_Ergebnisse_Parameter_Color(tmp_Vorhandene_Knoten_Zeit_Diagramm + 4)
        NeuKnoten_Dialog_Treeview.Strich_Art_data_Node_y4 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(tmp_Vorhandene_Knoten_Zeit_Diagramm + 4)
        NeuKnoten_Dialog_Treeview.Strich_Dicke_data_Node_y4 = Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(tmp_Vorhandene_Knoten_Zeit_Diagramm + 4)

        ' The root is expanded so the new node is visible straight away.
        TreeView_dBuV.Nodes.Item(3).Nodes.Add(NeuKnoten_Dialog_Treeview)
        TreeView_dBuV.Nodes.Item(3).Expand()

    End Sub
End Class
