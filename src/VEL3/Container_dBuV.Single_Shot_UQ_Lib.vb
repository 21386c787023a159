' Turns selected time signals into frequency-domain results and exports frequency data as LTspice
' subcircuit and symbol files. The start button checks the time-step input and collects the
' highlighted child nodes under the first tree root. For each node it calls single_Shot_neu_x_y to
' get frequency, level and phase arrays, builds a 26-line header, and passes all of it to
' erzeuge_einen_Knoten_Ergebnis_dBuV. When the panel is shown, the smallest sample spacing of a
' single selected signal is put into the step box. Two KeyUp handlers keep the step box and the Hz
' box as reciprocals. The .lib writers and the .asy writer have to be called with the same path
' and filename, because the symbol refers to "filename.lib" and to the subcircuit of that name.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ' Knoten markierungsfarbe

    ''' <summary>
    ''' event vom single shot start button 
    ''' </summary>
    Private Sub single_shot_start_Button4_Click(sender As System.Object, e As System.EventArgs) Handles single_shot_start_Button4.Click

        ' This is the For Each loop variable, and it is read again after the loop. After the loop
        ' it holds the last child that was enumerated, or Nothing if Nodes(0) has no children. In
        ' the Nothing case the whole processing block is skipped without any message.
        Dim aktueller_zu_scannender_Knoten As My_dBuV_Node
        ' The array always ends with one Nothing slot, so UBound equals the number of selected
        ' nodes. For example, with two selected nodes, indices 0 and 1 are filled, index 2 is
        ' Nothing, and UBound is 2.
        Dim selektierte_Knoten() As My_dBuV_Node

        Dim xi As Integer
        Dim welche_Quellen_kommen_zum_einsatz As String


        ' Listview für Ausgaben löschen
        Nachrichten_ListView_dBuV.Items.Clear()

        ' testen ob die eingaben verwertbar sind
        Single_Shot_TextBox1.Text = wandle_text_mit_n_p_f_in_ENG(Single_Shot_TextBox1.Text)
        ' Both boxes are normalised before the check. Only the box that belongs to the checked
        ' radio button must be numeric, and the ComboBox choice behind RadioButton3 is not
        ' validated here.
        Single_Shot_TextBox2.Text = wandle_text_mit_n_p_f_in_ENG(Single_Shot_TextBox2.Text)

        If Single_Shot_RadioButton1.Checked = True Then
            If IsNumeric(Single_Shot_TextBox1.Text) = False Then
                MessageBox.Show("error in : time step from signal", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        If Single_Shot_RadioButton2.Checked = True Then
            If IsNumeric(Single_Shot_TextBox2.Text) = False Then
                MessageBox.Show("error in : time step from user", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        ' für die kennlinie
        ReDim selektierte_Knoten(0)
        ' Keeping element 0 as Nothing is how the code marks "nothing selected" for the check
        ' further down.
        selektierte_Knoten(0) = Nothing

        ' Suche nach den Zeitsignalen
        For Each aktueller_zu_scannender_Knoten In Me.TreeView_dBuV.Nodes(0).Nodes()
            ' Only direct children of Nodes(0) are scanned. A node counts as selected only if its
            ' BackColor equals Knoten_Selektiert_Back_Farbe_dBuV exactly.
            If aktueller_zu_scannender_Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                selektierte_Knoten(UBound(selektierte_Knoten)) = aktueller_zu_scannender_Knoten
                ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
            End If
        Next

        ' wenn knoten selektiert wurde, dann
        If Not aktueller_zu_scannender_Knoten Is Nothing Then

            ' wenn kein knoten selektiert wurde, dann
            If selektierte_Knoten(0) Is Nothing Then
                ' This point is reached when the root has children but none of them is
                ' highlighted.
                MessageBox.Show("no time signal !", "info !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Names are joined with line breaks, up to eleven of them. For example, with 3
            ' selected the loop ends with xi = 3, which is not below UBound 3, so no dots are
            ' added. With 15 selected it leaves at xi = 10 after the eleventh name, and because 10
            ' < 15 the dots are added.
            welche_Quellen_kommen_zum_einsatz = ""
            For xi = 0 To UBound(selektierte_Knoten) - 1
                welche_Quellen_kommen_zum_einsatz = welche_Quellen_kommen_zum_einsatz & selektierte_Knoten(xi).Text
                If xi >= 10 Then
                    Exit For
                End If
                welche_Quellen_kommen_zum_einsatz = welche_Quellen_kommen_zum_einsatz & vbNewLine
            Next
            If xi < UBound(selektierte_Knoten) Then
                welche_Quellen_kommen_zum_einsatz = welche_Quellen_kommen_zum_einsatz & " ................"
            End If

            ' simulation_exit für den Fall keine Frqs gefunden wurden
            simulation_exit = False
            ' This flag is passed to single_Shot_neu_x_y with each signal. Once it is True the
            ' handler leaves, so signals after the failing one get no result, while earlier ones
            ' keep theirs.
            Dim Konvergenzfehler_aufgetreten As Boolean = False

            ' h holds the 26 header lines, h(0) to h(25), that go with each result. The same array
            ' is refilled for every signal.
            Dim h(25) As String

            ' The upper bound is UBound - 1, so the trailing Nothing slot is never processed.
            For xi = 0 To UBound(selektierte_Knoten) - 1
                ' integrierte messdaten auswerten
                Dim sig_Ausgabe2_x_mhz As Decimal() = Nothing
                Dim sig_Ausgabe2_y_dbuV As Decimal() = Nothing
                Dim sig_Ausgabe2_y_FFT_Phase As Decimal() = Nothing

                ' These ±1E18 values and the Grenze values below are passed unchanged into
                ' erzeuge_einen_Knoten_Ergebnis_dBuV.
                Dim TDR_UC_A As Decimal = 1000000000000000000D
                Dim TDR_UC_Z As Decimal = -1000000000000000000D
                Dim TDR_uC_ZL As Decimal = 1000000000000000000D
                Dim TDR_uC_ZS As Decimal = -1000000000000000000D
                ' time_signal_form starts at 0, is handed to single_Shot_neu_x_y, and ends up at
                ' the end of header line h(2).
                Dim time_signal_form As Decimal = 0
                ' hier wird entschieden ob eine kurve mit fft gebildet wird oder ob der symbolische rechenmodus verwendet wird
                single_Shot_neu_x_y(selektierte_Knoten(xi).x_data_Node, selektierte_Knoten(xi).y1_data_Node, sig_Ausgabe2_x_mhz, sig_Ausgabe2_y_dbuV, sig_Ausgabe2_y_FFT_Phase, Konvergenzfehler_aufgetreten, time_signal_form)
                ' The labels and progress bars are hidden again after each conversion, whether it
                ' succeeded or not.
                Label1_dBuV.Visible = False
                Label2_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                ProgressBar2_dBuV.Visible = False

                ' Konvergenzfehler beim FFT ?
                If Konvergenzfehler_aufgetreten = True Then
                    Nachricht_short_text_dBuv = DateTime.Now & " error in FFT"
                    Nachricht_full_text_dBuv = DateTime.Now & " error in FFT"
                    ' Symbol 5 marks the FFT error entry in the message list. The entry is written
                    ' before the handler leaves.
                    Nachricht_symbol_dBuv = 5
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Exit Sub
                End If

                ' Assigning an array copies only the reference, so both "copies" point to the same
                ' array as sig_Ausgabe2_y_dbuV. A change made through one of them is visible
                ' through all three.
                Dim copy_of_sig_ausgabe2_y_dbuV As Decimal() = sig_Ausgabe2_y_dbuV
                Dim Grenze_oben_1 As Decimal = 1000000000000000000D
                Dim Grenze_unten_1 As Decimal = -1000000000000000000D
                Dim copy2_of_sig_ausgabe2_y_dbuV As Decimal() = sig_Ausgabe2_y_dbuV
                Dim Grenze_oben_2 As Decimal = 1000000000000000000D
                Dim Grenze_unten_2 As Decimal = -1000000000000000000D

                ' Messergebnis liegt jetzt VOR, wert wird z.B. im Messprotokoll gespeichert
                h(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                h(1) = "chksum = &HH00"
                h(2) = "single shot settings for RE v3.0 :" & time_signal_form
                h(3) = DateTime.Now
                ' Worked example: 1001 frequency points give UBound 1000, so this line holds 1025.
                h(4) = UBound(sig_Ausgabe2_x_mhz) + 25 ' Anzahl Zeilen
                h(5) = "vel 3.0 beta develop ///"

                h(6) = "|||||0|0|res|res|res|"
                h(7) = "|||||0|0|res|res|res|"
                h(8) = "|||||0|0|res|res|res|"
                h(9) = "|||||0|0|res|res|res|"
                h(10) = "|||||0|0|res|res|res|"
                h(11) = "|||||0|0|res|res|res|"
                h(12) = "|||||0|0|res|res|res|"
                h(13) = "|||||0|0|res|res|res|"
                h(14) = "results for RE v3.0"
                h(15) = "time signal : " & selektierte_Knoten(xi).Text
                h(16) = "---"
                h(17) = "0&H000"
                ' h(17) keeps "0&H000" unless one of the three radio buttons is checked. In that
                ' case it records the value of the matching input.
                If Single_Shot_RadioButton1.Checked = True Then
                    h(17) = "Single Shot mit : " & Single_Shot_TextBox1.Text & " Punkten"
                End If
                If Single_Shot_RadioButton2.Checked = True Then
                    h(17) = "Single Shot mit : " & Single_Shot_TextBox2.Text & " max Frequenz"
                End If
                If Single_Shot_RadioButton3.Checked = True Then
                    h(17) = "Single Shot mit : " & Single_Shot_ComboBox1.Text & " Punkten"
                End If
                h(18) = "1&H000"
                h(19) = "2&H000"
                h(20) = "3&H000"
                h(21) = "4&H000"
                h(22) = "5&H000"
                h(23) = "6&H000"
                h(24) = "7&H000"

                ' spaltenüberschriften
                h(25) = "f[MHz]" & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & "mag        phase     xxx      xxx"

                ' letzter spalteneintrag für simsave-datei
                Dim speicherdatei_Enderung As String
                ' This text becomes the last column name when the result is saved.
                speicherdatei_Enderung = "phase"
                erzeuge_einen_Knoten_Ergebnis_dBuV(selektierte_Knoten(xi).Text, "Single_Shot",
                                           "Settings noch hinzufügen", sig_Ausgabe2_x_mhz,
                                           sig_Ausgabe2_y_dbuV, TDR_UC_A, TDR_UC_Z, sig_Ausgabe2_y_FFT_Phase, TDR_uC_ZL, TDR_uC_ZS, copy_of_sig_ausgabe2_y_dbuV,
                                           Grenze_oben_1, Grenze_unten_1, copy2_of_sig_ausgabe2_y_dbuV, Grenze_oben_2,
                                           Grenze_unten_2, h, speicherdatei_Enderung)

                Nachricht_short_text_dBuv = "single shot end : " & DateTime.Now
                Nachricht_full_text_dBuv = "single shot end : " & DateTime.Now
                ' Symbol 2 marks a successful end. One message is added for each processed signal.
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Next
        End If


    End Sub

    ''' <summary>
    ''' This handler does work only when the panel becomes visible. Hiding the panel does nothing.
    ''' </summary>
    Private Sub Single_Shot_Panel_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Single_Shot_Panel.VisibleChanged
        Dim aktueller_zu_scannender_Knoten As My_dBuV_Node
        Dim selektierte_Knoten() As My_dBuV_Node

        If Single_Shot_Panel.Visible = True Then
            If IsNumeric(Single_Shot_TextBox2.Text) = True Then
                ' The Hz box shows the reciprocal of the step. For example, a step of 1E-9 shows
                ' 1E9. The step text is not normalised here, so a value with a suffix fails
                ' IsNumeric and the Hz box keeps its old text.
                Single_Shot_TextBox2_in_Hz.Text = 1 / CDbl(Single_Shot_TextBox2.Text)
            End If

            ' für die kennlinie
            ReDim selektierte_Knoten(0)

            ' hier nur den kennlinie-knoten auswerten
            If Me.TreeView_dBuV.Nodes(0).BackColor() = Knoten_Selektiert_Back_Farbe_dBuV Then
                ' If the root node itself is highlighted, all of its children count as selected,
                ' whatever their own colour.
                For Each aktueller_zu_scannender_Knoten In Me.TreeView_dBuV.Nodes(0).Nodes()
                    selektierte_Knoten(UBound(selektierte_Knoten)) = aktueller_zu_scannender_Knoten
                    ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                Next
            Else
                For Each aktueller_zu_scannender_Knoten In Me.TreeView_dBuV.Nodes(0).Nodes()
                    If aktueller_zu_scannender_Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        selektierte_Knoten(UBound(selektierte_Knoten)) = aktueller_zu_scannender_Knoten
                        ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                    End If
                Next
            End If

            If selektierte_Knoten(0) Is Nothing Then
                Exit Sub
            End If
            ' The signal-based step is switched off by default and switched on again only when
            ' exactly one signal is selected and a step was found.
            Single_Shot_TextBox1.Enabled = False
            Single_Shot_RadioButton1.Enabled = False
            ' UBound 1 means exactly one selected node. With several nodes, a checked RadioButton1
            ' is moved over to RadioButton2.
            If UBound(selektierte_Knoten) <> 1 And Single_Shot_RadioButton1.Checked = True Then
                Single_Shot_RadioButton2.Checked = True
            End If
            Single_Shot_RadioButton1.Text = "time step from signal : ----"
            ' aktuellen minimalen zeitschritt suchen
            If UBound(selektierte_Knoten) <> 1 Then
                Exit Sub
            End If

            ' A minimal step already stored on the node is used directly, which avoids scanning
            ' every sample again.
            If IsNothing(selektierte_Knoten(0).x_data_Node_minimaler_Zeitschritt) = False Then
                Single_Shot_RadioButton1.Text = "time step from signal : " & selektierte_Knoten(0).Text
                Single_Shot_TextBox1.Text = wandle_Zahl_in_m_u_n_p_neu(selektierte_Knoten(0).x_data_Node_minimaler_Zeitschritt)
                Single_Shot_TextBox1.Enabled = True
                Single_Shot_RadioButton1.Enabled = True
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Exit Sub
            Else
                Label1_dBuV.Visible = True
                Label1_dBuV.Text = "suche kleinsten Zeitschritt : " & selektierte_Knoten(0).Text
                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ' The progress range covers the sample indices of the time axis.
                ProgressBar1_dBuV.Maximum = UBound(selektierte_Knoten(0).x_data_Node, 1)
                ProgressBar1_dBuV.Value = 0
            End If

            ' With fewer than two samples the loop does not run and 1E9 is shown as the
            ' step.
            Dim minimaler_zeitschritt As Decimal = 1000000000
            Dim ix As Integer

            ' The loop looks for the smallest difference between neighbouring time samples. For
            ' example, x = 0, 1E-9, 3E-9 gives differences 1E-9 and 2E-9, so the result is 1E-9.
            For ix = 1 To UBound(selektierte_Knoten(0).x_data_Node, 1)
                ' When ix reaches the last index it equals Maximum, so Maximum is raised first.
                ' This keeps the Value that is set next inside the allowed range.
                If ix >= ProgressBar1_dBuV.Maximum Then
                    ProgressBar1_dBuV.Maximum = ix + 100
                End If
                ProgressBar1_dBuV.Value = ix
                If minimaler_zeitschritt > selektierte_Knoten(0).x_data_Node(ix) - selektierte_Knoten(0).x_data_Node(ix - 1) Then
                    minimaler_zeitschritt = selektierte_Knoten(0).x_data_Node(ix) - selektierte_Knoten(0).x_data_Node(ix - 1)
                End If
                ' DoEvents redraws the progress bar during long scans. It also lets other UI
                ' events run before the scan finishes.
                My.Application.DoEvents()
            Next

            Single_Shot_RadioButton1.Text = "time step from signal : " & selektierte_Knoten(0).Text
            ' The Decimal minimum is turned into a Single before it is formatted. The cached value
            ' at the earlier branch is passed in without this conversion.
            Single_Shot_TextBox1.Text = wandle_Zahl_in_m_u_n_p_neu(Convert.ToSingle(minimaler_zeitschritt))
            Single_Shot_TextBox1.Enabled = True
            Single_Shot_RadioButton1.Enabled = True
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' The step box is set to "---" first, so it keeps that placeholder when the frequency text is
    ''' not numeric. Otherwise it gets the unformatted value 1/f.
    ''' </summary>
    Private Sub Single_Shot_TextBox2_in_Hz_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Single_Shot_TextBox2_in_Hz.KeyUp
        Single_Shot_TextBox2.Text = "---"
        Dim frq As String = wandle_text_mit_n_p_f_in_ENG(Single_Shot_TextBox2_in_Hz.Text)
        If IsNumeric(frq) = True Then
            Single_Shot_TextBox2.Text = 1 / CDbl(frq)
        End If
    End Sub

    ''' <summary>
    ''' This is the reverse of the Hz-box handler. Here the reciprocal is formatted through
    ''' wandle_Zahl_in_m_u_n_p after being narrowed to Single.
    ''' </summary>
    Private Sub Single_Shot_TextBox2_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Single_Shot_TextBox2.KeyUp
        Single_Shot_TextBox2_in_Hz.Text = "---"
        Dim zeitschritt As String = wandle_text_mit_n_p_f_in_ENG(Single_Shot_TextBox2.Text)
        If IsNumeric(zeitschritt) = True Then
            Single_Shot_TextBox2_in_Hz.Text = wandle_Zahl_in_m_u_n_p(CSng(1 / CDbl(zeitschritt)))
        End If
    End Sub

    ''' <summary>
    ''' daten auf zahlenwerte testen 
    ''' </summary>
    Public Function check_Daten_für_dBuV_F_Bereich(x_Daten_Array() As Decimal, y1_Daten_Array() As Decimal, y2_Daten_Array() As Decimal) As Boolean
        ' True means a non-numeric entry was found, and a message box names the column and index.
        ' y1 and y2 are indexed over the range of x, so they must be at least as long as x.
        Dim Error_Aufgetreten As Boolean = False
        Dim i As Integer

        ' test der daten
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(x_Daten_Array)
        ProgressBar1_dBuV.Value = 0
        Label1_dBuV.Text = "check daten"

        ' checken nur wenn die datei nicht größer als maximal 10000 datenpunkte ist
        If ProgressBar1_dBuV.Maximum >= 10000 Then
            ' Arrays of 10001 or more points are not checked. They return False, the same result
            ' as data that passed the check.
            Return False
        End If

        For i = 0 To UBound(x_Daten_Array)
            Label1_dBuV.Text = "check daten zeile : " & CStr(i)
            ProgressBar1_dBuV.Value = i
            My.Application.DoEvents()
            If IsNumeric(x_Daten_Array(i)) = False Then
                Error_Aufgetreten = True
                MessageBox.Show("kein gültiger Wert für die Frequenz in Zeile : " & CStr(i), "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit For
            End If
            If IsNumeric(y1_Daten_Array(i)) = False Then
                Error_Aufgetreten = True
                MessageBox.Show("kein gültiger Wert für die Mag in Zeile : " & CStr(i), "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit For
            End If
            If IsNumeric(y2_Daten_Array(i)) = False Then
                Error_Aufgetreten = True
                MessageBox.Show("kein gültiger Wert für die Phase in Zeile : " & CStr(i), "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit For
            End If
        Next

        Return Error_Aufgetreten
    End Function

    ''' <summary>
    ''' The AC-source panel is opened to fill the form, and earlier messages are cleared.
    ''' </summary>
    Private Sub ToLTSpiceBToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToLTSpiceBToolStripMenuItem.Click
        f_Source_for_AC_simulation.Dock = DockStyle.Fill
        f_Source_for_AC_simulation.Visible = True
        Nachrichten_ListView_dBuV.Items.Clear()

    End Sub

    ''' <summary>
    ''' Writes a subcircuit named after filename with the ports 1 and 2. FileMode.Create overwrites
    ''' an existing file of the same name.
    ''' </summary>
    Public Sub UQ_Lib_file_erstellen_for_peak_werte(path As String, filename As String, SignalFrequenz_Array As My_dBuV_Node)
        Dim ix_libfile As String = ""
        ix_libfile = path & filename & ".lib"
        Dim ix As Integer
        Dim we_Volt As Double = 0
        Dim we_dBVolt As Double = 0

        Dim file_stream_ix As New System.IO.FileStream(ix_libfile, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        Dim stream_writer_ix As New System.IO.StreamWriter(file_stream_ix)
        stream_writer_ix.WriteLine("*******from VEL3")
        stream_writer_ix.WriteLine("*******" & DateTime.Now)
        stream_writer_ix.WriteLine("*******")
        stream_writer_ix.WriteLine("*******")
        stream_writer_ix.WriteLine("*******")
        stream_writer_ix.WriteLine(".subckt " & filename & " 1 2")
        ' The "+(" lines below continue this B1 line, one triple of frequency, dB value and phase
        ' per sample. V1 supplies the AC 1 reference at node 11 that B1 reads.
        stream_writer_ix.WriteLine("B1 1 2 V=V(11,0) DB FREQ=")
        ' With "avg" the phase column is written as 0. Otherwise y2_data_Node supplies the phase.
        ' The level always comes from y1_data_Node.
        If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
            For ix = 0 To UBound(SignalFrequenz_Array.x_data_Node)
                ' dBµV is turned into volts and then into dBV, which amounts to subtracting 120.
                ' For example, 60 dBµV gives 1E-3 V, which is -60 dBV. The frequency is multiplied
                ' by 1E6, so 2.5 MHz is written as 2500000.
                we_Volt = 10 ^ (SignalFrequenz_Array.y1_data_Node(ix) / 20) * 10 ^ (-6)
                we_dBVolt = 20 * Math.Log10(we_Volt)
                stream_writer_ix.WriteLine("+(" & SignalFrequenz_Array.x_data_Node(ix) * 10 ^ (+6) & "," & we_dBVolt & "," & "0" & ")")
            Next
        Else
            For ix = 0 To UBound(SignalFrequenz_Array.x_data_Node)
                we_Volt = 10 ^ (SignalFrequenz_Array.y1_data_Node(ix) / 20) * 10 ^ (-6)
                we_dBVolt = 20 * Math.Log10(we_Volt)
                stream_writer_ix.WriteLine("+(" & SignalFrequenz_Array.x_data_Node(ix) * 10 ^ (+6) & "," & we_dBVolt & "," & SignalFrequenz_Array.y2_data_Node(ix) & ")")
            Next
        End If
        stream_writer_ix.WriteLine("V1 11 0 AC 1")
        stream_writer_ix.WriteLine(".ends")
        ' Closing the writer flushes the buffered lines into the file. The Close and Dispose calls
        ' that follow do nothing further.
        stream_writer_ix.Close()
        file_stream_ix.Close()
        stream_writer_ix.Dispose()
        file_stream_ix.Dispose()

    End Sub

    ''' <summary>
    ''' The file layout matches the peak writer, including overwriting an existing .lib file. The
    ''' two differ only in which column supplies the level when the mode is "avg".
    ''' </summary>
    Public Sub UQ_Lib_file_erstellen_for_avg_werte(path As String, filename As String, SignalFrequenz_Array As My_dBuV_Node)
        Dim ix_libfile As String = ""
        ix_libfile = path & filename & ".lib"
        Dim ix As Integer
        Dim we_Volt As Double = 0
        Dim we_dBVolt As Double = 0

        Dim file_stream_ix As New System.IO.FileStream(ix_libfile, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        Dim stream_writer_ix As New System.IO.StreamWriter(file_stream_ix)
        stream_writer_ix.WriteLine("*******from VEL3")
        stream_writer_ix.WriteLine("*******" & DateTime.Now)
        stream_writer_ix.WriteLine("*******")
        stream_writer_ix.WriteLine("*******")
        stream_writer_ix.WriteLine("*******")
        stream_writer_ix.WriteLine(".subckt " & filename & " 1 2")
        stream_writer_ix.WriteLine("B1 1 2 V=V(11,0) DB FREQ=")

        ' Unlike the peak variant, with "avg" the level comes from y2_data_Node and the phase
        ' is written as 0; otherwise y2 holds the phase and the level is y1.
        If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
            For ix = 0 To UBound(SignalFrequenz_Array.x_data_Node)
                ' The same dBµV-to-dBV conversion is used, applied to y2 here. For example, y2 =
                ' 40 gives -80 dBV.
                we_Volt = 10 ^ (SignalFrequenz_Array.y2_data_Node(ix) / 20) * 10 ^ (-6)
                we_dBVolt = 20 * Math.Log10(we_Volt)
                stream_writer_ix.WriteLine("+(" & SignalFrequenz_Array.x_data_Node(ix) * 10 ^ (+6) & "," & we_dBVolt & "," & "0" & ")")
            Next
        Else
            For ix = 0 To UBound(SignalFrequenz_Array.x_data_Node)
                we_Volt = 10 ^ (SignalFrequenz_Array.y1_data_Node(ix) / 20) * 10 ^ (-6)
                we_dBVolt = 20 * Math.Log10(we_Volt)
                stream_writer_ix.WriteLine("+(" & SignalFrequenz_Array.x_data_Node(ix) * 10 ^ (+6) & "," & we_dBVolt & "," & SignalFrequenz_Array.y2_data_Node(ix) & ")")
            Next
        End If

        stream_writer_ix.WriteLine("V1 11 0 AC 1")
        stream_writer_ix.WriteLine(".ends")
        stream_writer_ix.Close()
        file_stream_ix.Close()
        stream_writer_ix.Dispose()
        file_stream_ix.Dispose()


    End Sub
    ''' <summary>
    ''' Writes the .asy block symbol with the same FileMode.Create overwrite behaviour. welche_Werte
    ''' is shown as text below the rectangle.
    ''' </summary>
    Public Sub UQ_Symbol_for_Lib(path As String, filename As String, welche_Werte As String)
        Dim ix_libfile As String = ""
        ix_libfile = path & filename & ".asy"

        Dim file_stream_ix As New System.IO.FileStream(ix_libfile, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        Dim stream_writer_ix As New System.IO.StreamWriter(file_stream_ix)

        stream_writer_ix.WriteLine("Version 4")
        stream_writer_ix.WriteLine("SymbolType BLOCK")
        stream_writer_ix.WriteLine("RECTANGLE Normal -112 -24 112 24")

        stream_writer_ix.WriteLine("TEXT -37 12 Left 2 VEL3.0")
        stream_writer_ix.WriteLine("Text -1 64 Center 2 " & welche_Werte)
        stream_writer_ix.WriteLine("WINDOW 0 0 -24 Bottom 2")
        stream_writer_ix.WriteLine("WINDOW 3 0 24 Top 2")


        ' Value and ModelFile must use the same filename that was passed to the .lib writer.
        ' Otherwise the symbol cannot find the matching subcircuit.
        stream_writer_ix.WriteLine("SYMATTR Value " & filename)
        stream_writer_ix.WriteLine("SYMATTR Prefix X")
        stream_writer_ix.WriteLine("SYMATTR ModelFile " & filename & ".lib")
        ' The pins sit at the two short ends of the rectangle, at x = ±112. Their SpiceOrder 1 and
        ' 2 map onto the subcircuit ports "1 2" in that order.
        stream_writer_ix.WriteLine("PIN -112 0 LEFT 8")
        stream_writer_ix.WriteLine("PINATTR PinName 1")
        stream_writer_ix.WriteLine("PINATTR SpiceOrder 1")
        stream_writer_ix.WriteLine("PIN 112 0 RIGHT 8")
        stream_writer_ix.WriteLine("PINATTR PinName 2")
        stream_writer_ix.WriteLine("PINATTR SpiceOrder 2")


        stream_writer_ix.Close()
        file_stream_ix.Close()
        stream_writer_ix.Dispose()
        file_stream_ix.Dispose()
    End Sub

End Class
