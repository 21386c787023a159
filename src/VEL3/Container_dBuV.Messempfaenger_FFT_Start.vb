' Runs the spectrum calculation for a set of time-signal tree nodes and stores one result node per
' signal, with a naming helper and a menu toggle for the displayed curves.
' Start_FFT_Messempfaenger uses the fast or the slow algorithm, depending on the radio button. For
' each signal it commits and locks the grid, loads the settings into Daten_Simulation_Array, picks
' FFT windows, runs the FFT and applies the correction. It then builds a 26-line parameter header
' and hands everything to erzeuge_einen_Knoten_Ergebnis_dBuV, under the name that Ergebnis_Name
' returns. The form-level flag FFT_läuft marks a running calculation, and the slow path reads it
' back to detect a cancel; any failure ends the whole run after a message and unlocks the grid
' again.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Diese Sub ist für die Baumberechnung gedacht !!
    Public Sub Start_FFT_Messempfaenger(ByVal n_colect() As My_dBuV_Node)
        ' Diese Sub startet die Berechnung

        simulation_exit = False

        ' Shared by the FFT call and the correction call; a True value after either one ends the
        ' run.
        Dim FFT_Berechnung_Fehler As Boolean

        FFT_Berechnung_Fehler = False

        ' The fast branch loops over the signals directly, while the slow branch below adds a
        ' window-count check and an optional parallel mode.
        If use_fast_algo_RadioButton.Checked = True Then

            ' One pass per selected signal; each pass reads its inputs from the grid again.
            For index1 As Integer = 0 To UBound(n_colect)

                ' Status symbol 2 is used for progress messages in this method and 5 for aborts.
                Nachricht_short_text_dBuv = "start FFT fast algo : " & System.DateTime.Now
                Nachricht_full_text_dBuv = "start FFT fast algo : " & System.DateTime.Now
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, _
                                    Nachricht_symbol_dBuv, _
                                    Nachricht_short_text_dBuv, _
                                    Nachricht_full_text_dBuv)

                ' EndEdit commits a cell still being edited before the grid is read, and disabling
                ' the grid keeps the settings fixed while the calculation uses them; every exit
                ' path below enables it again.
                DataGridView1.EndEdit()
                DataGridView1.Enabled = False

                ' Set for each signal in this branch; it is cleared on each abort and once more at
                ' the end of the method.
                FFT_läuft = True

                'hier wird das FFTInput-Array erzeugt

                uebernehme_Daten()

                ' Order matters: settings are taken over first, then written into
                ' Daten_Simulation_Array, which both the FFT call and the parameter header read,
                ' then the window search runs.
                schreibe_Daten_nach_Array()

                suche_FFT_Fenster_auto()

                ' für die Berechnung
                Dim fr1() As Decimal = Nothing  'zu berechnernde Frequenzen
                ' The output arrays start as Nothing and are handed to the FFT call; an fr1 still
                ' Nothing afterwards is reported as sampling with no data.
                Dim peak1() As Decimal = Nothing
                Dim avg1() As Decimal = Nothing
                Dim qp1() As Decimal = Nothing
                Dim an() As Decimal = Nothing

                ' Range bounds start inverted, minimum at 1e18 and maximum at -1e18, and this
                ' method passes them to the node builder without changing them.
                Dim pkEMin As Decimal = 1000000000000000000D 'minimaler Wert 
                Dim pkEMax As Decimal = -1000000000000000000D 'maximaler Wert 

                Dim avgEMin As Decimal = 1000000000000000000D 'minimaler Wert 
                Dim avgEMax As Decimal = -1000000000000000000D

                Dim qpEMin As Decimal = 1000000000000000000D 'minimaler Wert 
                Dim qpEMax As Decimal = -1000000000000000000D

                Dim anEMin As Decimal = 1000000000000000000D    'minimaler Wert 
                Dim anEMax As Decimal = -1000000000000000000D

                ' Works on the current signal node and the settings array and may set
                ' FFT_Berechnung_Fehler.
                FFT_schnell_1_neu_X_Y(n_colect(index1), Daten_Simulation_Array, fr1, peak1, avg1, qp1, an, FFT_Berechnung_Fehler)

                ' Progress labels and bars are hidden before the result checks, so they disappear
                ' on both the abort paths and the success path.
                Label1_dBuV.Visible = False
                Label2_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                ProgressBar2_dBuV.Visible = False

                ' Checked before the error flag, so a missing frequency array gets its own
                ' sampling message instead of the FFT error message.
                If IsNothing(fr1) Then
                    Nachricht_short_text_dBuv = "abort : " & System.DateTime.Now & " error in sampling no data found"
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                    Nachricht_symbol_dBuv = 5
                    Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, _
                                         Nachricht_symbol_dBuv, _
                                         Nachricht_short_text_dBuv, _
                                         Nachricht_full_text_dBuv)
                    FFT_läuft = False 'Berechnung stop
                    DataGridView1.Enabled = True 'wegen dem datenlock !
                    ' Exit Sub leaves the remaining signals unprocessed and skips the common
                    ' cleanup at the end, which is why the flag and the grid are reset just above.
                    Exit Sub

                End If


                If FFT_Berechnung_Fehler Then
                    Nachricht_short_text_dBuv = "abort : " & System.DateTime.Now & " error in FFT"
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                    Nachricht_symbol_dBuv = 5
                    Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, _
                                         Nachricht_symbol_dBuv, _
                                         Nachricht_short_text_dBuv, _
                                         Nachricht_full_text_dBuv)
                    FFT_läuft = False  'Berechnung stop
                    DataGridView1.Enabled = True 'wegen dem datenlock !
                    Exit Sub
                End If

                'hier die Korrektur der Messergebi
                Dim Berechnung As String = "unknown"
                ' Cleared so that only the correction step decides the next abort check.
                FFT_Berechnung_Fehler = False

                ' Passed to the correction as False, together with Berechnung, which starts as
                ' "unknown".
                Dim Nur_Korrektur_der_Peak_Werte As Boolean = False

                ' Receives the arrays the FFT produced, plus the signal name as the last argument,
                ' and may set FFT_Berechnung_Fehler.
                berechne_Korrektur_Ergebnis_neu_x_y(fr1, peak1, avg1, qp1, an, FFT_Berechnung_Fehler, Berechnung, Nur_Korrektur_der_Peak_Werte, n_colect(index1).Text)

                If FFT_Berechnung_Fehler Then
                    Nachricht_short_text_dBuv = "abort : " & System.DateTime.Now & " error in corection !"
                    Nachricht_full_text_dBuv = "abbruch : " & System.DateTime.Now & " fehler in der Korrektur !"
                    Nachricht_symbol_dBuv = 5
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, _
                                         Nachricht_symbol_dBuv, _
                                         Nachricht_short_text_dBuv, _
                                         Nachricht_full_text_dBuv)
                    FFT_läuft = False  'Berechnung stop
                    DataGridView1.Enabled = True 'wegen dem datenlock !
                    Exit Sub
                End If

                ' 26 header lines, indices 0 to 25, stored with the result: identification lines
                ' first, then the settings rows, then the result labels and the column heading.
                Dim parameters(25) As String

                parameters(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"

                parameters(1) = "chksum = &HH00"

                parameters(2) = "scan settings for RE v3.0"

                ' DateTime.Now and the integer on the next assignment are converted to strings
                ' when stored.
                parameters(3) = System.DateTime.Now

                ' Frequency count plus 24: for 1000 frequencies UBound is 999, so the line reads
                ' 1024.
                parameters(4) = UBound(fr1) + 25

                parameters(5) = "vel 3.0 beta develop ///"

                ' Row i of Daten_Simulation_Array goes to slot i + 6, so rows 0 to 7 fill slots 6
                ' to 13, just ahead of the fixed result lines; the seven columns are joined with
                ' bars, and three res placeholders follow.
                For index As Integer = 0 To UBound(Daten_Simulation_Array)
                    parameters(index + 6) = "|" & Daten_Simulation_Array(index, 0) & "|" & Daten_Simulation_Array(index, 1) & _
                                                 "|" & Daten_Simulation_Array(index, 2) & "|" & Daten_Simulation_Array(index, 3) & _
                                                 "|" & Daten_Simulation_Array(index, 4) & "|" & Daten_Simulation_Array(index, 5) & _
                                                 "|" & Daten_Simulation_Array(index, 6) & "|" & "res|res|res|"
                Next

                parameters(14) = "results for RE v3.0"
                parameters(15) = "time signal : " & n_colect(index1).Text
                parameters(16) = "---"
                parameters(17) = "0&H000" 'fft 0
                parameters(18) = "1&H000" 'fft 1
                parameters(19) = "2&H000" 'fft 2
                parameters(20) = "3&H000" 'fft 3
                parameters(21) = "4&H000" 'fft 4
                parameters(22) = "5&H000" 'fft 5
                parameters(23) = "6&H000" 'fft 6
                parameters(24) = "7&H000" 'fft 7
                ' Column heading of the result table, with tabs separating it from the frequency
                ' column.
                parameters(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab _
                                & "peak        avg     qp      xxx"

                ' The node name joins the signal name with the current transducer setting.
                Dim Results_Path_name As String = Ergebnis_Name(n_colect(index1).Text)

                ' The mode is fixed to avg in both branches.
                Dim operation_mode As String = "avg"

                ' Creates the result node from the frequencies, the four level arrays with their
                ' bounds, the header and the mode.
                erzeuge_einen_Knoten_Ergebnis_dBuV(Results_Path_name, "FFT fast algo", "Settings noch hinzufügen", _
                                               fr1, peak1, pkEMin, pkEMax, _
                                               avg1, avgEMin, avgEMax, _
                                               qp1, qpEMin, qpEMax, _
                                               an, anEMin, anEMax, _
                                               parameters, operation_mode)


                ' Completion message for this signal, logged before the next signal starts.
                Nachricht_short_text_dBuv = "ende : " & System.DateTime.Now
                Nachricht_full_text_dBuv = "ende : " & System.DateTime.Now
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, _
                                    Nachricht_symbol_dBuv, _
                                    Nachricht_short_text_dBuv, _
                                    Nachricht_full_text_dBuv)

            Next ' all channels schleife

            DataGridView1.Enabled = True 'wegen dem datenlock !

        Else  'langsamer Algo

            ' Passed only to slow_Algo_Parallel; both start as Nothing and are not read again in
            ' this method.
            Dim Parameters_saver() As String = Nothing
            Dim local_ParametersS() As String = Nothing

            'Höchstwert der Gleichzeitigen BW Fenster prüfen !

            If dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked Then

                ' Checked only when the limit is enabled. A non-numeric entry or a value under 5
                ' stops the run before any grid lock or flag is set: "4" shows the minimum
                ' message, while "7.6" passes because CInt rounds it to 8.
                If IsNumeric(dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text) Then

                    If CInt(dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text) < 5 Then

                        MessageBox.Show("min number for max windows is 5", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub

                    End If

                Else
                    MessageBox.Show("no valid number for max windows", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' The parallel mode needs at least two signals; with a single signal UBound is 0, so
            ' the sequential loop runs instead.
            If FFT_slow_parallel_CheckBox.Checked And UBound(n_colect) >= 1 Then
                FFT_läuft = True
                'slow parallel Berechnung starte
                slow_Algo_Parallel(n_colect, Parameters_saver, local_ParametersS)

            Else

                ' Set once before the loop in this branch rather than per signal, so the cancel
                ' checks after the FFT and after the correction can see it cleared during any
                ' signal.
                FFT_läuft = True

                For index1 As Integer = 0 To UBound(n_colect)

                    Nachricht_short_text_dBuv = "start FFT slow algo : " & System.DateTime.Now
                    Nachricht_full_text_dBuv = "start FFT slow algo : " & System.DateTime.Now
                    Nachricht_symbol_dBuv = 2
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, _
                                        Nachricht_symbol_dBuv, _
                                        Nachricht_short_text_dBuv, _
                                        Nachricht_full_text_dBuv)


                    ' The short text is in English and the full text in German, as with the other
                    ' messages in this branch.
                    Nachricht_short_text_dBuv = "time signal : " & n_colect(index1).Text
                    Nachricht_full_text_dBuv = "Zeitsignal : " & n_colect(index1).Text
                    Nachricht_symbol_dBuv = 2
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, _
                                        Nachricht_symbol_dBuv, _
                                        Nachricht_short_text_dBuv, _
                                        Nachricht_full_text_dBuv)

                    DataGridView1.EndEdit()
                    DataGridView1.Enabled = False

                    'hier wird das FFTInput-Array erzeugt

                    uebernehme_Daten()

                    schreibe_Daten_nach_Array()


                    suche_FFT_Fenster_auto() 'nur die Rechtecke 

                    ' für die Berechnung
                    Dim fr1() As Decimal = Nothing  'zu berechnernde Frequenzen
                    Dim peak1() As Decimal = Nothing
                    Dim avg1() As Decimal = Nothing
                    Dim qp1() As Decimal = Nothing
                    Dim an() As Decimal = Nothing

                    Dim pkEMin As Decimal = 1000000000000000000D 'minimaler Wert 
                    Dim pkEMax As Decimal = -1000000000000000000D 'maximaler Wert 

                    Dim avgEMin As Decimal = 1000000000000000000D 'minimaler Wert 
                    Dim avgEMax As Decimal = -1000000000000000000D

                    Dim qpEMin As Decimal = 1000000000000000000D 'minimaler Wert 
                    Dim qpEMax As Decimal = -1000000000000000000D

                    Dim anEMin As Decimal = 1000000000000000000D    'minimaler Wert 
                    Dim anEMax As Decimal = -1000000000000000000D

                    ' Same output arrays and error flag as the fast call; if FFT_läuft is False
                    ' once it returns, the run is treated as cancelled by the user.
                    FFT_langsam_1_neu_X_Y(n_colect(index1), Daten_Simulation_Array, fr1, peak1, avg1, qp1, an, FFT_Berechnung_Fehler)


                    'Berechnung kann abgebrochen worden sein.
                    If Not FFT_läuft Then

                        ' A cancel exits without a result node and without an error message,
                        ' skipping the remaining signals, and FFT_läuft stays False.
                        Nachricht_short_text_dBuv = "calculation end by user...."
                        Nachricht_full_text_dBuv = "calculation end by user...."
                        Nachricht_symbol_dBuv = 2
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, _
                                            Nachricht_symbol_dBuv, _
                                            Nachricht_short_text_dBuv, _
                                            Nachricht_full_text_dBuv)

                        Label1_dBuV.Visible = False
                        Label2_dBuV.Visible = False
                        ProgressBar1_dBuV.Visible = False
                        ProgressBar2_dBuV.Visible = False
                        DataGridView1.Enabled = True 'wegen dem datenlock !

                        Exit Sub
                    End If


                    ' Reached only when the run was not cancelled; the controls are hidden here
                    ' for both the error path and the success path.
                    Label1_dBuV.Visible = False
                    Label2_dBuV.Visible = False
                    ProgressBar1_dBuV.Visible = False
                    ProgressBar2_dBuV.Visible = False

                    If FFT_Berechnung_Fehler Then
                        Nachricht_short_text_dBuv = "abort : " & System.DateTime.Now & " error in FFT !"
                        Nachricht_full_text_dBuv = "abbruch : " & System.DateTime.Now & " fehler in der FFT !"
                        Nachricht_symbol_dBuv = 5 'hier mal ein error
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, _
                                            Nachricht_symbol_dBuv, _
                                            Nachricht_short_text_dBuv, _
                                            Nachricht_full_text_dBuv)

                        FFT_läuft = False  'Berechnung stop
                        DataGridView1.Enabled = True 'wegen dem datenlock !
                        Exit Sub

                    End If

                    'hier die Korrektur der Messergebi
                    Dim Berechnung As String = "unknown"
                    Dim Nur_Korrektur_der_Peak_Werte As Boolean = False

                    ' FFT_Berechnung_Fehler is not cleared before this call, but it is already
                    ' False on entry, since an FFT error has exited just above.
                    berechne_Korrektur_Ergebnis_neu_x_y(fr1, peak1, avg1, qp1, an, FFT_Berechnung_Fehler, Berechnung, Nur_Korrektur_der_Peak_Werte, n_colect(index1).Text)

                    'Berechnung kann abgebrochen worden sein.
                    If Not FFT_läuft Then

                        ' Second cancel check, for a flag cleared during the correction.
                        Nachricht_short_text_dBuv = "calculation end by user...."
                        Nachricht_full_text_dBuv = "calculation end by user...."
                        Nachricht_symbol_dBuv = 2
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, _
                                            Nachricht_symbol_dBuv, _
                                            Nachricht_short_text_dBuv, _
                                            Nachricht_full_text_dBuv)

                        Label1_dBuV.Visible = False
                        Label2_dBuV.Visible = False
                        ProgressBar1_dBuV.Visible = False
                        ProgressBar2_dBuV.Visible = False
                        DataGridView1.Enabled = True 'wegen dem datenlock !
                        Exit Sub


                    End If

                    If FFT_Berechnung_Fehler Then
                        Nachricht_short_text_dBuv = "abort : " & System.DateTime.Now & "error in corection !"
                        Nachricht_full_text_dBuv = "abbruch : " & System.DateTime.Now & "fehler in der Korrektur !"
                        Nachricht_symbol_dBuv = 5 'hier mal ein error
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, _
                                            Nachricht_symbol_dBuv, _
                                            Nachricht_short_text_dBuv, _
                                            Nachricht_full_text_dBuv)

                        FFT_läuft = False  'Berechnung stop
                        DataGridView1.Enabled = True 'wegen dem datenlock !
                        Exit Sub

                    End If

                    ' Same header layout as the fast branch, except slot 17, which also records
                    ' the state and the text of the window limit.
                    Dim parameters(25) As String

                    parameters(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"

                    parameters(1) = "chksum = &HH00"

                    parameters(2) = "scan settings for RE v3.0"

                    parameters(3) = System.DateTime.Now

                    parameters(4) = UBound(fr1) + 25

                    parameters(5) = "vel 3.0 beta develop ///"


                    For index As Integer = 0 To UBound(Daten_Simulation_Array)
                        parameters(index + 6) = "|" & Daten_Simulation_Array(index, 0) & "|" & Daten_Simulation_Array(index, 1) & _
                                                     "|" & Daten_Simulation_Array(index, 2) & "|" & Daten_Simulation_Array(index, 3) & _
                                                     "|" & Daten_Simulation_Array(index, 4) & "|" & Daten_Simulation_Array(index, 5) & _
                                                     "|" & Daten_Simulation_Array(index, 6) & "|" & "res|res|res|"
                    Next

                    parameters(14) = "results for RE v3.0"
                    parameters(15) = "time signal : " & n_colect(index1).Text
                    parameters(16) = "---"
                    ' For example, with the limit enabled and 10 entered, the line reads "0&H000
                    ' True W Nr.: 10".
                    parameters(17) = "0&H000 " & dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked & " W Nr.: " & dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text
                    parameters(18) = "1&H000"
                    parameters(19) = "2&H000"
                    parameters(20) = "3&H000"
                    parameters(21) = "4&H000"
                    parameters(22) = "5&H000"
                    parameters(23) = "6&H000"
                    parameters(24) = "7&H000"
                    parameters(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab _
                                    & "peak        avg     qp      xxx"


                    ' Same naming as in the fast branch, so both algorithms name their result
                    ' nodes the same way.
                    Dim Results_Path_name As String = Ergebnis_Name(n_colect(index1).Text)

                    Dim operation_mode As String = "avg"

                    erzeuge_einen_Knoten_Ergebnis_dBuV(Results_Path_name, "FFT fast algo", "Settings noch hinzufügen", _
                                                   fr1, peak1, pkEMin, pkEMax, _
                                                   avg1, avgEMin, avgEMax, _
                                                   qp1, qpEMin, qpEMax, _
                                                   an, anEMin, anEMax, _
                                                   parameters, operation_mode)


                    Nachricht_short_text_dBuv = "end : " & System.DateTime.Now
                    Nachricht_full_text_dBuv = "ende : " & System.DateTime.Now
                    Nachricht_symbol_dBuv = 2
                    Meine_Nachricht_dBuV(Me.Nachrichten_ListView_dBuV, _
                                        Nachricht_symbol_dBuv, _
                                        Nachricht_short_text_dBuv, _
                                        Nachricht_full_text_dBuv)

                Next ' all channels schleife
            End If

            DataGridView1.Enabled = True 'wegen dem datenlock !

        End If

        ' Final cleanup after either branch has finished; each early exit above does the grid part
        ' of it by itself.
        FFT_läuft = False

        DataGridView1.Enabled = True 'wegen dem datenlock !

    End Sub

    ''' <summary>
    ''' Name of a result node: the signal name, followed by the transducer that was applied.
    ''' </summary>
    Private Function Ergebnis_Name(ByVal Signal_Name As String) As String
        ' Default when neither transducer option is selected: the plain signal name.
        Ergebnis_Name = Signal_Name

        If Transducer_const_RadioButton.Checked Then
            ' Constant transducer: "Sig1" with a value of 10 gives "Sig1const_10", and the text
            ' box content is used as is.
            Ergebnis_Name = Signal_Name & "const" & "_" & Transduce_const_Wert_TextBox.Text
        End If

        ' Checked after the constant case, so it sets the name if both options are checked.
        If Transducer_file_RadioButton.Checked Then

            ' Needs a second root node that has at least two children; GetNodeCount(False) counts
            ' only direct children, and only a count of exactly one gives a named suffix.
            If TreeView_dBuV.Nodes(1).Nodes(1).GetNodeCount(False) = 1 Then
                ' Uses the text of that tree node itself, not the text of its single child.
                Ergebnis_Name = Signal_Name & "data" & "_" & TreeView_dBuV.Nodes(1).Nodes(1).Text
            Else
                ' Any other child count, zero included, gives the fixed suffix "unbekannt".
                Ergebnis_Name = Signal_Name & "data" & "_" & "unbekannt"
            End If
        End If
    End Function

    ''' <summary>
    ''' Flips Sollen_die_rms_Ergebnisse_Angezeigt_werden and keeps the texts of both menu items in
    ''' step with the new state before redrawing.
    ''' </summary>
    Private Sub rms_werte_on_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rms_werte_on_ToolStripMenuItem.Click
        'toggelt die Anzeigengröße der Messkurven. rms-Werte/Schmalbandmesswerte

        If Sollen_die_rms_Ergebnisse_Angezeigt_werden Then

            ' The texts show the state after the click: a flag that was True becomes False, and
            ' the items read off.
            rms_werte_on_ToolStripMenuItem.Text = "rms- werte off"
            rms_werte_on_über_Box_ToolStripMenuItem.Text = "rms- werte off"
            Sollen_die_rms_Ergebnisse_Angezeigt_werden = False

        Else

            ' The opposite case: a flag that was False becomes True, and both items read on.
            rms_werte_on_ToolStripMenuItem.Text = "rms- werte on"
            rms_werte_on_über_Box_ToolStripMenuItem.Text = "rms- werte on"
            Sollen_die_rms_Ergebnisse_Angezeigt_werden = True

        End If

        ' Redraws every selected result, so the new display mode shows at once.
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

    End Sub

End Class
