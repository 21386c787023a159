' Holds shared line-style and message state, and cuts a time window out of a sampled signal and
' resamples it to a fixed number of points. Signal_Daten_Fenster_sampeln_neu finds the samples
' bracketing the start and end times, copies them, and moves the first and last onto the window
' edges by linear interpolation. It then fills the output arrays at equal time steps, choosing one
' of two loops by comparing the requested point count with the window's sample count. Output x
' values are offsets from the window start, and unfilled trailing slots are padded from the last
' filled one. Progress goes to the default instance of Container_dBuV, and checkboxes there decide
' whether the window and the result are written to text files.
Imports System.Math
Imports System.IO

Module Container_dBuV_Module


    ''' <summary>
    ''' Each style array starts with a single element at index 0; the limit, time and result curves
    ''' each have parallel arrays for colour, line thickness and line style.
    ''' </summary>
    Public Linien_Farben_dBuV_Limit_Parameter_Color(0) As Integer
    Public Linien_Farben_dBuV_Limit_Parameter_StrichDicke(0) As Integer
    Public Linien_Farben_dBuV_Limit_Parameter_StrichArt(0) As Integer

    Public Linien_Farben_dBuV_time_Parameter_Color(0) As Integer
    Public Linien_Farben_dBuV_time_Parameter_StrichDicke(0) As Integer
    Public Linien_Farben_dBuV_time_Parameter_StrichArt(0) As Integer
    Public Linien_Farben_dBuV_Ergebnisse_Parameter_Color(0) As Integer
    Public Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(0) As Integer
    Public Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(0) As Integer

    ''' <summary>
    ''' Shared short text, full text and symbol number for messages; they start as a single space
    ''' and 0.
    ''' </summary>
    Public Nachricht_short_text_dBuv As String = " "
    Public Nachricht_full_text_dBuv As String = " "
    Public Nachricht_symbol_dBuv As Integer = 0

    ''' <summary>
    ''' Every result goes out through the ByRef parameters. Fehler_beim_Resample is set both for
    ''' failures and for the padding notice, so a non-empty text does not by itself mean the output
    ''' is missing.
    ''' </summary>
    Sub Signal_Daten_Fenster_sampeln_neu(ByVal SignalTimeArray_x As Array _
                                                , ByVal SignalTimeArray_y As Array _
                                                , ByVal startZeit As Decimal _
                                                , ByVal endZeit As Decimal _
                                                , ByVal Sampling_Rate_New As Decimal _
                                                , ByVal check_sample_numbers As Boolean _
                                                , ByVal Fensternummer As Decimal _
                                                , ByRef SignalTimeNewSample_Array_x() As Decimal _
                                                , ByRef SignalTimeNewSample_Array_y() As Decimal _
                                                , ByRef Fehler_beim_Resample As String)

        ' Originales SignalTimeArray wird im Zeitfeld mit x Zuerst liegt x0 all x0 < Zeitinkrement dann folgt y1. Wert < 
        Dim count_SignalTimeNewSample_Array_positions As Integer
        Dim Zeitinkrement_resample As Decimal
        Dim Anzahl_getastete_Punkte As Integer
        Dim Abtastzeitpunkt As Decimal
        Dim Fenster_Startzeit As Decimal
        Dim dx0_Dec As Decimal
        Dim dx1_Dec As Decimal
        Dim dy0_Dec As Decimal
        Dim dy1_Dec As Decimal
        Dim i As Integer
        Dim x_interval_start As Integer
        Dim x_interval_end As Integer
        Dim j As Integer
        Dim i_new As Integer
        Dim SignalTimeArray_x_data() As Decimal
        Dim SignalTimeArray_y_data() As Decimal
        Dim x_interval_start_save As Integer
        Dim count_percent As Double

        ' A rate of -1 returns at once, leaving the outputs and the error text untouched.
        If Sampling_Rate_New = -1 Then
            Exit Sub
        End If
        ' With checking on, 2 points or fewer are rejected; the output arrays then keep whatever
        ' they already held.
        If check_sample_numbers = True Then
            If Sampling_Rate_New <= 2 Then
                Fehler_beim_Resample = "error, min sample points = "
                Exit Sub
            End If

        End If

        Try

            ' Sampling_Rate_New is a point count: 11 gives indices 0 to 10. If allocation throws,
            ' both outputs become Nothing and the error text is set.
            ReDim SignalTimeNewSample_Array_x(CInt(Sampling_Rate_New - 1))
            ReDim SignalTimeNewSample_Array_y(CInt(Sampling_Rate_New - 1))
        Catch ex As Exception
            SignalTimeNewSample_Array_x = Nothing
            SignalTimeNewSample_Array_y = Nothing
            Fehler_beim_Resample = "SignalTimeNewSample_Array_x,y Array konnte nicht gebildet werden, Speicher voll ?"
            Exit Sub
        End Try

        ' Example: start 0, end 1 and 11 points give a step of 0.1. Both resampling branches
        ' recompute the step from the adjusted window ends, which carry these same times.
        Zeitinkrement_resample = (endZeit - startZeit) / (Sampling_Rate_New - 1)


        ' Nur die Signale innerhalb des Zeitfenster werden ausgewertet, es wird der index x_interval_start ermittelt
        count_SignalTimeNewSample_Array_positions = 0
        ' Zunächst wird der Signalteil vor dem Zeitfenster bis auf eine Signalnummern ignoriert

        If startZeit > 0 Then
            ' For a positive start, the first sample at or after startZeit is found and the index
            ' steps back one, so the window opens with the sample at or before startZeit and the
            ' first point can be interpolated. For a start of 0 or less, the window begins at the
            ' first sample.
            For x_interval_start = 0 To UBound(SignalTimeArray_x)
                My.Application.DoEvents()
                If SignalTimeArray_x(x_interval_start) >= CDec(CStr(startZeit)) Then
                    ' gehe um einen Punkt zurück
                    If x_interval_start > 0 Then x_interval_start = x_interval_start - 1
                    Exit For
                End If
            Next
        Else
            x_interval_start = 0
        End If
        x_interval_start_save = x_interval_start

        ' Es wird der Zeitpunkt gesucht, bei dem der der y-Zeitwert diesen Abtastwert überschreitet. 

        For x_interval_end = x_interval_start To UBound(SignalTimeArray_x)
            My.Application.DoEvents()
            ' Counts samples from the start index up to and including the first one at or after
            ' endZeit, so the end is bracketed too. Example: x = 0,1,2,3,4,5 with start 1.5 and
            ' end 3.5 gives start index 1 and a count of 4 (samples 1 to 4).
            count_SignalTimeNewSample_Array_positions = count_SignalTimeNewSample_Array_positions + 1
            If SignalTimeArray_x(x_interval_end) >= CDec(CStr(endZeit)) Then
                Exit For
            End If
        Next

        Container_dBuV.Label1_dBuV.Visible = True

        Container_dBuV.Label1_dBuV.Text = "Kopiere die Zeitdaten in das Zeitfenster, start"
        Container_dBuV.Label1_dBuV.Refresh()
        Container_dBuV.ProgressBar1_dBuV.Visible = True


        ' The copy loop stops on the same condition as the counting loop, so it fills exactly
        ' count elements. The code after it indexes elements 0 and 1 and the last two, so the
        ' window needs at least two samples.
        ReDim SignalTimeArray_x_data(count_SignalTimeNewSample_Array_positions - 1)
        ReDim SignalTimeArray_y_data(count_SignalTimeNewSample_Array_positions - 1)
        count_SignalTimeNewSample_Array_positions = 0
        Container_dBuV.ProgressBar1_dBuV.Minimum = x_interval_start
        Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray_x) + 1
        For i = x_interval_start To UBound(SignalTimeArray_x)
            My.Application.DoEvents()
            Container_dBuV.ProgressBar1_dBuV.Value = i
            SignalTimeArray_x_data(count_SignalTimeNewSample_Array_positions) = SignalTimeArray_x(i)
            SignalTimeArray_y_data(count_SignalTimeNewSample_Array_positions) = SignalTimeArray_y(i)
            count_SignalTimeNewSample_Array_positions = count_SignalTimeNewSample_Array_positions + 1
            If SignalTimeArray_x(i) >= CDec(CStr(endZeit)) Then
                Exit For
            End If
        Next
        Container_dBuV.Label1_dBuV.Text = "Kopiere die Zeitdaten in das Zeitfenster, ende"
        Container_dBuV.Label1_dBuV.Refresh()

        ' neue erste x-Wert
        dx0_Dec = (SignalTimeArray_x_data(0) - SignalTimeArray_x_data(0))
        ' dx0 is always 0, making dx1 the spacing of the first two samples.
        dx1_Dec = SignalTimeArray_x_data(1) - SignalTimeArray_x_data(0)
        dy0_Dec = SignalTimeArray_y_data(0)
        dy1_Dec = SignalTimeArray_y_data(1)

        ' y is computed before x(0) is overwritten because the formula needs the original first
        ' time. Example: samples (1,10) and (2,20) with start 1.5 give y = 10/1*0.5+10 = 15.
        SignalTimeArray_y_data(0) = ((dy1_Dec - dy0_Dec) / (dx1_Dec - dx0_Dec)) * (startZeit - SignalTimeArray_x_data(0)) + dy0_Dec
        SignalTimeArray_x_data(0) = startZeit
        ' neue letzte X-Werte
        dx0_Dec = CDec(SignalTimeArray_x_data(UBound(SignalTimeArray_x_data) - 1) - SignalTimeArray_x_data(UBound(SignalTimeArray_x_data) - 1))
        ' Here dx0 is again 0 and dx1 is the spacing of the last two samples, captured before the
        ' last time is replaced.
        dx1_Dec = CDec(SignalTimeArray_x_data(UBound(SignalTimeArray_x_data)) - SignalTimeArray_x_data(UBound(SignalTimeArray_x_data) - 1))
        dy0_Dec = SignalTimeArray_y_data(UBound(SignalTimeArray_y_data) - 1)
        dy1_Dec = SignalTimeArray_y_data(UBound(SignalTimeArray_y_data))

        ' neue letzten x-Wert

        SignalTimeArray_x_data(UBound(SignalTimeArray_x_data)) = endZeit
        ' The last x already equals endZeit, but the formula uses the second-to-last time and the
        ' saved spacing. Example: samples (3,30) and (4,40) with end 3.5 give y = 10/1*0.5+30 =
        ' 35.
        SignalTimeArray_y_data(UBound(SignalTimeArray_y_data)) = ((dy1_Dec - dy0_Dec) / (dx1_Dec - dx0_Dec)) * (endZeit - SignalTimeArray_x_data(UBound(SignalTimeArray_x_data) - 1)) + dy0_Dec


        ' Es Wird geprüft, ob Zeitfensterdaten geschrieben werden müssen
        If Container_dBuV.CheckBox_speicher_Daten_aller_Fenster.Checked = True And Fensternummer >= 0 And ist_Folder_vorhanden(Container_dBuV.TextBox_speicher_Daten_Nach.Text) = True Then

            ' Reached only when the checkbox is set and Fensternummer is not negative. And rather
            ' than AndAlso means the folder check runs even when the box is unchecked. The folder
            ' text is joined directly to the file name, so it must end with a separator.
            ' FileMode.Create replaces any existing file.
            Dim fs_24 As New FileStream(Container_dBuV.TextBox_speicher_Daten_Nach.Text + "Fenster_Data_" + CStr(Fensternummer) + ".txt", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
            Dim sw_24 As New StreamWriter(fs_24)
            Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text + "schreibe Daten des Fenster nach : " + Container_dBuV.TextBox_speicher_Daten_Nach.Text + "Fenster_Data_" + CStr(Fensternummer) + ".txt" + Chr(13) + Chr(10)

            For i = 0 To UBound(SignalTimeArray_x_data)
                My.Application.DoEvents()
                sw_24.WriteLine(CStr(SignalTimeArray_x_data(i)) + " " + CStr(SignalTimeArray_y_data(i)))
            Next
            sw_24.Close()
            fs_24.Close()
            sw_24.Dispose()
            fs_24.Dispose()
        End If

        '**********************************************************************
        ' Durchführung des Resample

        Container_dBuV.Label1_dBuV.Text = "sampling, start......."
        Container_dBuV.Label1_dBuV.Refresh()
        ' When fewer points are requested than the window has intervals, each original sample
        ' yields at most one new point, so this loop walks the samples. Otherwise the Else loop
        ' walks the new time grid.
        If Sampling_Rate_New < UBound(SignalTimeArray_x_data) Then
            count_SignalTimeNewSample_Array_positions = count_SignalTimeNewSample_Array_positions - 1
            ' The step is (endZeit - startZeit)/(N-1), taken from the adjusted window ends. Output
            ' times are offsets from Fenster_Startzeit, so the first output x is 0.
            Zeitinkrement_resample = (SignalTimeArray_x_data(UBound(SignalTimeArray_x_data)) - SignalTimeArray_x_data(LBound(SignalTimeArray_x_data))) / (Sampling_Rate_New - 1)
            Fenster_Startzeit = SignalTimeArray_x_data(LBound(SignalTimeArray_x_data))
            x_interval_start = 0
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray_x_data)
            ' x_interval_start now counts filled output slots, and slot k is sampled at k times
            ' the step.
            For Anzahl_getastete_Punkte = 0 To UBound(SignalTimeArray_x_data)
                If Anzahl_getastete_Punkte Mod 1000 = 0 Then My.Application.DoEvents() : Container_dBuV.ProgressBar1_dBuV.Value = Anzahl_getastete_Punkte
                ' Prüfung, ob Wert innerhalb der n-ten Abtastung liegt
                Abtastzeitpunkt = x_interval_start * Zeitinkrement_resample
                ' Prüfung, ob bei diesem Abtastpunkt der n-te Wert ermittelt wurde
                If Anzahl_getastete_Punkte = 0 Then
                    ' in diesem Fall ist x_interval_start = 0 reinkopieren
                    SignalTimeNewSample_Array_x(x_interval_start) = Abtastzeitpunkt
                    ' The first slot gets time 0 and the window's first y, which was already moved
                    ' onto startZeit.
                    SignalTimeNewSample_Array_y(x_interval_start) = SignalTimeArray_y_data(Anzahl_getastete_Punkte)
                    x_interval_start = x_interval_start + 1
                Else
                    ' start
                    ' i de erste Abtastmöglichkeitb
                    ' check
                    If Abtastzeitpunkt <= SignalTimeArray_x_data(Anzahl_getastete_Punkte) - Fenster_Startzeit Then
                        ' Wert liegt im Intervall größergleich einschließend
                        dx0_Dec = (SignalTimeArray_x_data(Anzahl_getastete_Punkte - 1) - Fenster_Startzeit)
                        ' Reached when the slot's sample time is at or before this sample's
                        ' offset; the point is interpolated between this sample and an earlier
                        ' one. Otherwise nothing is written and the next sample is tried.
                        dx1_Dec = SignalTimeArray_x_data(Anzahl_getastete_Punkte) - Fenster_Startzeit
                        dy0_Dec = SignalTimeArray_y_data(Anzahl_getastete_Punkte - 1)
                        dy1_Dec = SignalTimeArray_y_data(Anzahl_getastete_Punkte)
                        ' If the previous sample already lies after the sample time, the loop
                        ' walks further back until it finds one strictly before it, keeping the
                        ' current sample as the right end.
                        If dx0_Dec > Abtastzeitpunkt Then
                            j = 2
                            Do
                                dx0_Dec = (SignalTimeArray_x_data(Anzahl_getastete_Punkte - j) - Fenster_Startzeit)
                                dy0_Dec = SignalTimeArray_y_data(Anzahl_getastete_Punkte - j)
                                j = j + 1
                            Loop While dx0_Dec >= Abtastzeitpunkt
                        End If
                        SignalTimeNewSample_Array_x(x_interval_start) = Abtastzeitpunkt
                        SignalTimeNewSample_Array_y(x_interval_start) = ((dy1_Dec - dy0_Dec) / (dx1_Dec - dx0_Dec)) * (Abtastzeitpunkt - dx0_Dec) + dy0_Dec
                        x_interval_start = x_interval_start + 1
                    End If
                    ' end
                End If
            Next
            x_interval_start = x_interval_start - 1
            x_interval_start = 0
            ' Unwritten slots still hold 0 from ReDim, and only slot 0 has a genuine x of 0, so
            ' the last nonzero x marks the last filled slot.
            For i_new = UBound(SignalTimeNewSample_Array_x) To 0 Step -1
                If SignalTimeNewSample_Array_x(i_new) <> 0 Then
                    Exit For
                End If
            Next
            Dim Zeit_erster_Wert As Decimal = 0
            Zeit_erster_Wert = SignalTimeNewSample_Array_y(i_new)
            ' Padding continues the last spacing and repeats the last y, e.g. last filled x values
            ' 0.7 and 0.8 give 0.9, 1.0 and so on, all with the same y.
            Dim Zeitkorrektur As Decimal = SignalTimeNewSample_Array_x(i_new) - SignalTimeNewSample_Array_x(i_new - 1)


            For i = i_new + 1 To UBound(SignalTimeNewSample_Array_x)
                SignalTimeNewSample_Array_x(i) = SignalTimeNewSample_Array_x(i - 1) + Zeitkorrektur
                SignalTimeNewSample_Array_y(i) = Zeit_erster_Wert
            Next

            ' Set whenever padding happened, so the error output is non-empty even though every
            ' slot is filled.
            If i_new <> UBound(SignalTimeNewSample_Array_x) Then
                Fehler_beim_Resample = "data array correction.."
            End If

            ' If the final slot still holds 0, it is extrapolated from the two slots before it and
            ' given the window's last y.
            If SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = 0 Then
                SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) + (SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) - SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 2))
                SignalTimeNewSample_Array_y(UBound(SignalTimeNewSample_Array_y)) = SignalTimeArray_y_data(UBound(SignalTimeArray_y_data))
            End If

            ' end
        Else

            ' Sampling Rate ist größer als die anzahl der vorliegenden Punkte im Zeitfenster. es werden überzählige Punkte im end erzeugt

            x_interval_start = 0
            ' Abtastzeitpunkt is not assigned on this path, so it starts at the Decimal default of
            ' 0 and the first output x is 0.
            count_SignalTimeNewSample_Array_positions = 0
            Zeitinkrement_resample = (SignalTimeArray_x_data(UBound(SignalTimeArray_x_data)) - SignalTimeArray_x_data(LBound(SignalTimeArray_x_data))) / (Sampling_Rate_New - 1)
            Fenster_Startzeit = SignalTimeArray_x_data(LBound(SignalTimeArray_x_data))
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            ' The bar spans the whole input while Value is set to the window index, which cannot
            ' exceed that range.
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray_x)
            ' Trace: window offsets 0, 0.5 and 1 with 5 points give a step of 0.25. t = 0.25 is
            ' stored; t = 0.5 is not strictly before 0.5, so the sample index advances; 0.5 and
            ' 0.75 are then stored. t = 1 ends the loop with slot 4 empty, which the padding below
            ' fills with x 1.0 and slot 3's y.
            Do
                If count_SignalTimeNewSample_Array_positions Mod 1000 = 0 Then My.Application.DoEvents() : Container_dBuV.ProgressBar1_dBuV.Value = x_interval_start
                If count_SignalTimeNewSample_Array_positions = 0 Then
                    SignalTimeNewSample_Array_x(count_SignalTimeNewSample_Array_positions) = Abtastzeitpunkt
                    SignalTimeNewSample_Array_y(count_SignalTimeNewSample_Array_positions) = SignalTimeArray_y_data(x_interval_start)
                    x_interval_start = x_interval_start + 1
                    count_SignalTimeNewSample_Array_positions = count_SignalTimeNewSample_Array_positions + 1
                    Abtastzeitpunkt = Abtastzeitpunkt + Zeitinkrement_resample

                Else
                    ' start
                    ' i de erste Abtastmöglichkeitb

                    ' check
                    If Abtastzeitpunkt < SignalTimeArray_x_data(x_interval_start) - Fenster_Startzeit Then
                        ' Wert liegt im Intervall größergleich einschließend
                        If count_SignalTimeNewSample_Array_positions > Sampling_Rate_New - 1 Then
                            ' Leaves once all Sampling_Rate_New slots are filled, before any write
                            ' past the array.
                            Exit Do  '   OK fertig
                        End If
                        dx0_Dec = (SignalTimeArray_x_data(x_interval_start - 1) - Fenster_Startzeit)
                        dx1_Dec = SignalTimeArray_x_data(x_interval_start) - Fenster_Startzeit
                        dy0_Dec = SignalTimeArray_y_data(x_interval_start - 1)
                        dy1_Dec = SignalTimeArray_y_data(x_interval_start)


                        SignalTimeNewSample_Array_x(count_SignalTimeNewSample_Array_positions) = Abtastzeitpunkt
                        SignalTimeNewSample_Array_y(count_SignalTimeNewSample_Array_positions) = ((dy1_Dec - dy0_Dec) / (dx1_Dec - dx0_Dec)) * (Abtastzeitpunkt - dx0_Dec) + dy0_Dec
                        count_SignalTimeNewSample_Array_positions = count_SignalTimeNewSample_Array_positions + 1
                        Abtastzeitpunkt = Abtastzeitpunkt + Zeitinkrement_resample
                    Else
                        ' Advances the sample without moving t. Because the loop ends once t
                        ' reaches the last sample's offset, this index never passes the last
                        ' window sample.
                        x_interval_start = x_interval_start + 1
                    End If
                    ' end
                End If
            Loop Until Abtastzeitpunkt >= SignalTimeArray_x_data(UBound(SignalTimeArray_x_data)) - Fenster_Startzeit

            Dim count_SignalTimeNewSample_Array_positions_ok As Integer
            Dim Zeitkorrektur As Decimal
            Dim Zeit_erster_Wert As Decimal = 0

            ' Same padding as the other branch: find the last nonzero x, then continue its spacing
            ' with the last y.
            For count_SignalTimeNewSample_Array_positions_ok = UBound(SignalTimeNewSample_Array_x) To 0 Step -1
                If SignalTimeNewSample_Array_x(count_SignalTimeNewSample_Array_positions_ok) <> 0 Then
                    Exit For
                End If
            Next

            Zeit_erster_Wert = SignalTimeNewSample_Array_y(count_SignalTimeNewSample_Array_positions_ok)
            Zeitkorrektur = SignalTimeNewSample_Array_x(count_SignalTimeNewSample_Array_positions_ok) - SignalTimeNewSample_Array_x(count_SignalTimeNewSample_Array_positions_ok - 1)

            For i = count_SignalTimeNewSample_Array_positions_ok + 1 To UBound(SignalTimeNewSample_Array_x)
                SignalTimeNewSample_Array_x(i) = SignalTimeNewSample_Array_x(i - 1) + Zeitkorrektur
                SignalTimeNewSample_Array_y(i) = Zeit_erster_Wert
            Next

            If count_SignalTimeNewSample_Array_positions_ok <> UBound(SignalTimeNewSample_Array_x) Then
                Fehler_beim_Resample = "data array correction.."
            End If

            If SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = 0 Then
                SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) + (SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) - SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 2))
                SignalTimeNewSample_Array_y(UBound(SignalTimeNewSample_Array_y)) = SignalTimeArray_y_data(UBound(SignalTimeArray_y_data))
            End If
        End If

        Container_dBuV.Label1_dBuV.Text = "sampling, ende"
        Container_dBuV.Label1_dBuV.Refresh()
        Container_dBuV.ProgressBar1_dBuV.Value = 0
        count_percent = 0.0
        Dim count_percent_i As Integer = 25

        ' Es Wird geprüft, ob Zeitfensterdaten nach dem Sampling geschrieben werden müssen
        If Container_dBuV.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.Checked = True And Fensternummer >= 0 And ist_Folder_vorhanden(Container_dBuV.TextBox_speicher_Daten_Nach.Text) = True Then

            ' Same conditions as the window dump, but with its own checkbox. The written x values
            ' are offsets from startZeit, not the input times.
            Dim fs_24_1 As New FileStream(Container_dBuV.TextBox_speicher_Daten_Nach.Text + "sampling_Data_" + CStr(Fensternummer) + ".txt", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
            Dim sw_24_1 As New StreamWriter(fs_24_1)
            Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text + "schreibe Daten nach dem Sampling nach : " + Container_dBuV.TextBox_speicher_Daten_Nach.Text + "sampling_Data_" + CStr(Fensternummer) + ".txt" + Chr(13) + Chr(10)
            For i = 0 To UBound(SignalTimeNewSample_Array_x)
                My.Application.DoEvents()
                sw_24_1.WriteLine(CStr(SignalTimeNewSample_Array_x(i)) + " " + CStr(SignalTimeNewSample_Array_y(i)))
            Next
            sw_24_1.Close()
            fs_24_1.Close()
            sw_24_1.Dispose()
            fs_24_1.Dispose()
        End If

    End Sub

End Module
