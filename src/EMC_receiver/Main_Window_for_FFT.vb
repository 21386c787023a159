''' <summary>
''' Runs as a one-shot batch step: on load it reads the settings, an optional transducer table and a
''' time-signal file named on the command line, runs an FFT, corrects the spectrum for the
''' transducer, writes the result and then closes itself. Form1_Load drives that sequence. It hands
''' its spectrum arrays by reference to berechne_Korrektur_Ergebnis_neu_x_y, which may swap them for
''' shorter corrected copies before they are saved. Progress and errors go to Log_Data_TextBox,
''' whose text the FormClosed handler writes to a .err file beside the time data once that path is
''' known.
''' </summary>
Public Class Main_Window_for_FFT

    Private Sub Main_Window_for_FFT_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed fires after FormClosing, so these entries follow the closing entries in the
        ' log.
        Log_Data_TextBox.AppendText("closed start.. " + Date.Now + vbCrLf)
        Log_Data_TextBox.AppendText("programm ende durch " & e.CloseReason & "  " & Date.Now & vbCrLf)
        Log_Data_TextBox.AppendText("closed ende.. " + Date.Now + vbCrLf)
        ' The path is emptied at the start of Load and set only after the argument checks pass, so
        ' a close caused by bad arguments writes no log file.
        If (Path_for_Log_File <> "") Then
            save_Textbox_in_File(Path_for_Log_File, Log_Data_TextBox)
        End If
        Threading.Thread.Sleep(200)
    End Sub

    Private Sub Main_Window_for_FFT_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Log_Data_TextBox.AppendText("closing start.. " + Date.Now + vbCrLf)
        Log_Data_TextBox.AppendText("programm ende durch " & e.CloseReason & "  " & Date.Now & vbCrLf)
        ' The handler only logs e.Cancel and never sets it, so it never blocks the close.
        Log_Data_TextBox.AppendText("programm cancel durch " & e.Cancel & "  " & Date.Now & vbCrLf)
        Log_Data_TextBox.AppendText("closing ende.. " + Date.Now + vbCrLf)
    End Sub


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Setze globale Dezimaltrennzeichen
        My.Application.ChangeCulture(("en-US"))
        ' With en-US in force, CDec on the constant transducer text box and the numbers written
        ' into the log use "." as the decimal separator.
        My.Application.ChangeUICulture(("en-US"))

        Path_for_Settings = ""
        Path_for_Log_File = ""

        Me.Visible = True

        Dim i As Integer
        Dim args As String() = Environment.GetCommandLineArgs
        Dim Test As Boolean = False

        ' Test is forced to False here, so the argument checks always run and the hard-coded
        ' tmp_FFT paths below are never used.
        Test = False
        If Test = False Then
            ' Exactly seven arguments must follow the executable path. Only positions 1, 3, 5 and
            ' 7 are read: 1 is compared with a fixed value, 3 is the settings file, 5 is the time
            ' data and 7 is the output file.
            If args.Length = 8 Then
                If args(1) = "LICENSE_KEY_PLACEHOLDER" Then
                    Me.Text = "FFT Solver, start...."
                    Threading.Thread.Sleep(50)
                Else
                    Me.Text = "FFT Solver, error no licensing......"
                    ' Refresh, DoEvents and the pause make the error title visible before the
                    ' modal message box appears.
                    Me.Refresh()
                    My.Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                    MessageBox.Show("FFT Solver, error no licensing......", "error..", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Close is called from inside Load, so Exit Sub is needed to stop the rest of
                    ' Load from running.
                    Me.Close()
                    Exit Sub
                End If
            Else
                Me.Text = "FFT Solver, error no args.."
                Me.Refresh()
                My.Application.DoEvents()
                Threading.Thread.Sleep(1000)
                MessageBox.Show("FFT Solver, error no args..", "error..", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
        End If
        ' EMC_receiver.Set.ini Step_TestU_s_10_Run_1_3.txt Step_TestU_s_10_Run_1_3.fdd

        Dim Time_Data_File_Pfad As String = ""
        Dim FFT_file_Pfad As String = ""

        If Test = True Then
            Dim Path As String = Application.StartupPath()
            Path_for_Settings = Path & "\tmp_FFT\" & "Set.ini"
            Time_Data_File_Pfad = Path & "\tmp_FFT\" & "Step_TestU_s_10_Run_1_3.txt"
            FFT_file_Pfad = Path & "\tmp_FFT\" & "Step_TestU_s_10_Run_1_3.fdd"

        Else
            Path_for_Settings = args(3)
            Time_Data_File_Pfad = args(5)
            FFT_file_Pfad = args(7)
        End If
        ' For example, "D:\run\a.txt" gives "D:\run\a.err". A name without ".txt", such as
        ' "a.dat", comes back unchanged and so becomes "a.dat.err". Replace changes every ".txt"
        ' in the path, not only the extension.
        Path_for_Log_File = Replace(Time_Data_File_Pfad, ".txt", ".err")
        If (Path_for_Log_File = Time_Data_File_Pfad) Then
            Path_for_Log_File = Time_Data_File_Pfad & ".err"
        End If

        Log_Data_TextBox.AppendText("Start Log.....   " + Date.Now + vbCrLf)
        Log_Data_TextBox.AppendText("load settings : " + Path_for_Settings + vbCrLf)

        Dim anz As Integer = 0
        Dim max As Integer = 9
        Dim Time_Data_File_Pfad_only As String = System.IO.Path.GetFileName(Time_Data_File_Pfad)
        Me.Text = "FFT Solver with : " & Time_Data_File_Pfad_only
        ' For example, a 30-character file name gives a width of 30*8+300 = 540 pixels.
        Me.Width = (Time_Data_File_Pfad_only.Length * 8 + 300)
        Me.Refresh()

        ' Each pass logs, counts up and waits 200 ms, and the loop quits once anz reaches 10. A
        ' locked file is therefore polled at most 10 times, with 9 pauses of 200 ms, about 1.8 s
        ' in all.
        While (FileInUse(Path_for_Settings))
            Log_Data_TextBox.AppendText("Lese ini File Versuch : " & Date.Now & anz & vbCrLf)
            anz += 1
            Log_Data_TextBox.AppendText(anz & " ...load settings : " & Path_for_Settings & vbCrLf)
            If (anz > max) Then
                Exit While
            End If
            Threading.Thread.Sleep(200)
        End While

        ' Gives up only when the file is still locked after the retries. Load stops here, so no
        ' FFT is run and nothing is saved.
        If ((FileInUse(Path_for_Settings)) And (anz > max - 1)) Then
            Log_Data_TextBox.AppendText("Lese ini File Versuch error " & Date.Now & anz & vbCrLf)
            Exit Sub
        End If

        Log_Data_TextBox.AppendText("Lese ini start" + Date.Now + vbCrLf)
        Lese_Settings(Path_for_Settings)
        Me.Refresh()
        My.Application.DoEvents()
        ' Eleven rounds of DoEvents with 10 ms pauses keep the window painting for about 110 ms
        ' after the settings are read.
        For i = 0 To 10
            My.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next i

        Log_Data_TextBox.AppendText("Lese ini ende" + vbCrLf)

        ' The radio button is tested only after Lese_Settings has run, so its state at this point
        ' decides whether the transducer table is loaded. The same wait-and-retry rule as for the
        ' settings file applies.
        If (Transducer_file_RadioButton.Checked) Then
            anz = 0
            While (FileInUse(Transducer_FilePfad_Label.Text))
                Log_Data_TextBox.AppendText("Lese Transducer File Versuch : " & Date.Now & anz & vbCrLf)
                anz += 1
                Log_Data_TextBox.AppendText(anz & " ...load Transducer : " & Transducer_FilePfad_Label.Text & vbCrLf)
                If (anz > max) Then
                    Exit While
                End If
                Threading.Thread.Sleep(200)
            End While

            If ((FileInUse(Transducer_FilePfad_Label.Text)) And (anz > max - 1)) Then
                Log_Data_TextBox.AppendText("Lese Transducer File Versuch error " & Date.Now & anz & vbCrLf)
                Exit Sub
            End If

            Log_Data_TextBox.AppendText("Lese Transducer start" + Date.Now + vbCrLf)
            lese_Transducer_daten()
            Me.Refresh()
            My.Application.DoEvents()
            For i = 0 To 10
                My.Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next i


            Log_Data_TextBox.AppendText("Lese Transducer ende" + vbCrLf)


        End If

        Log_Data_TextBox.AppendText("load time file : " + Time_Data_File_Pfad + vbCrLf)
        Log_Data_TextBox.AppendText("Lese time data start" + Date.Now + vbCrLf)
        lese_time_Signal(Time_Data_File_Pfad)
        Log_Data_TextBox.AppendText("Lese time data ende : " + Date.Now + vbCrLf)
        My.Application.DoEvents()
        ' A settings or time file that could not be read leaves its data empty: no FFT, no result.
        If (IsNothing(x_Time_Data) Or IsNothing(Daten_Simulation_Array(0, 0))) Then
            Me.Close()
            Exit Sub
        End If

        Dim x_SignalFrequenz_Bewertet_Array() As Decimal = Nothing
        Dim y_SignalFrequenz_Bewertet_Array() As Decimal = Nothing
        Dim y2_SignalFrequenz_Bewertet_Array() As Decimal = Nothing
        Dim y3_SignalFrequenz_Bewertet_Array() As Decimal = Nothing
        Dim y4_SignalFrequenz_Bewertet_Array() As Decimal = Nothing

        ' Variablen Setzen
        Dim Start_Frequency As Decimal = 1000000000000000000D
        Dim Stop_Frequency As Decimal = -1000000000000000000D
        Dim Frequency_Step As Decimal = 1000000000000000000D
        Dim resolution As Decimal = -1000000000000000000D
        Dim Integrations_Time As Decimal = 1000000000000000000D
        Dim Vorfilter_Time As Decimal = -1000000000000000000D
        Dim Nachfilter_Time As Decimal = 1000000000000000000D
        Dim NF_Pegel_Transducer_Profil_Frequentz_dBm_Y_Min_Achse As Decimal = -1000000000000000000D

        Dim Error_in_FFT As Boolean = False
        ' FFT


        Log_Data_TextBox.AppendText("start FFT " + Date.Now + vbCrLf)
        ' The five result arrays go in as Nothing, and the later steps use them as the filled
        ' spectrum: frequency in x and four level series in y to y4.
        FFT.FFT_langsam_1_neu_X_Y(x_Time_Data, y_Time_Data, Daten_Simulation_Array, x_SignalFrequenz_Bewertet_Array, y_SignalFrequenz_Bewertet_Array, y2_SignalFrequenz_Bewertet_Array, y3_SignalFrequenz_Bewertet_Array, y4_SignalFrequenz_Bewertet_Array, Error_in_FFT)

        Log_Data_TextBox.AppendText("ende FFT " + Date.Now + vbCrLf)
        ' On an FFT error the form closes without running the correction and without saving a
        ' result.
        If (Error_in_FFT) Then
            Log_Data_TextBox.AppendText("error FFT " + Date.Now + vbCrLf)
            Me.Close()
            Exit Sub
        End If

        Dim korrektur_durch As String = "unknown"
        Error_in_FFT = False

        ' This call may replace all five arrays with shorter corrected copies. Whatever they hold
        ' afterwards is what gets saved.
        berechne_Korrektur_Ergebnis_neu_x_y(x_SignalFrequenz_Bewertet_Array, y_SignalFrequenz_Bewertet_Array, y2_SignalFrequenz_Bewertet_Array, y3_SignalFrequenz_Bewertet_Array, y4_SignalFrequenz_Bewertet_Array, Error_in_FFT, korrektur_durch)


        Log_Data_TextBox.AppendText("save results start " + Date.Now + vbCrLf)
        Speicher_FFT_Ergebnisse(FFT_file_Pfad, x_SignalFrequenz_Bewertet_Array, y_SignalFrequenz_Bewertet_Array, y2_SignalFrequenz_Bewertet_Array, y3_SignalFrequenz_Bewertet_Array, y4_SignalFrequenz_Bewertet_Array)
        Log_Data_TextBox.AppendText("save results ende " + Date.Now + vbCrLf)

        ' Pumps the message queue 10001 times and then pauses, so the log and window can update
        ' before the final close.
        For i = 0 To 10000
            My.Application.DoEvents()
        Next i
        Threading.Thread.Sleep(50)
        Me.Close()

    End Sub


    ''' <summary>
    ''' Corrects the four level series in place according to the selected transducer mode. Off
    ''' leaves them untouched. Const subtracts one fixed value from every point. File subtracts a
    ''' value linearly interpolated from the correction table and keeps only the points inside the
    ''' table's frequency range.
    ''' </summary>
    Public Sub berechne_Korrektur_Ergebnis_neu_x_y(ByRef x_SignalFrequenz_Array() As Decimal, ByRef y1_SignalFrequenz_Array() As Decimal, ByRef y2_SignalFrequenz_Array() As Decimal, ByRef y3_SignalFrequenz_Array() As Decimal, ByRef y4_SignalFrequenz_Array() As Decimal, ByRef Error_in_FFT As Boolean, ByRef korrektur_durch As String)

        'Randbedingungen Transducer 

        ' kein Transducer
        If (Transducer_off_RadioButton.Checked = True) Then
            korrektur_durch = "Transducer: off"
            Exit Sub
        End If
        ' konstanter Transducer
        If (Transducer_const_RadioButton.Checked = True) Then

            ' For example, a text of "2.5" with a level of 40.0 gives 37.5. Text that is not a
            ' number makes CDec throw.
            Dim Calibration_Faktor As Decimal = CDec(Transduce_const_Wert_TextBox.Text)
            Dim k As Decimal
            Label1_dBuV.Visible = True
            Label1_dBuV.Text = "berechne Transducer, start ..."
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ' The progress value runs from 0 to UBound, one step per spectrum point.
            ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenz_Array)
            ProgressBar1_dBuV.Value = 0
            Threading.Thread.Sleep(100)
            ' Each of the four y arrays must have at least as many elements as the x array, since
            ' the same index k is used for all five.
            For k = 0 To UBound(x_SignalFrequenz_Array)

                My.Application.DoEvents()
                ProgressBar1_dBuV.Value = k
                y1_SignalFrequenz_Array(k) = y1_SignalFrequenz_Array(k) - Calibration_Faktor
                y2_SignalFrequenz_Array(k) = y2_SignalFrequenz_Array(k) - Calibration_Faktor
                y3_SignalFrequenz_Array(k) = y3_SignalFrequenz_Array(k) - Calibration_Faktor
                y4_SignalFrequenz_Array(k) = y4_SignalFrequenz_Array(k) - Calibration_Faktor
            Next k
            korrektur_durch = "Transducer const. : true" & Transduce_const_Wert_TextBox.Text
            ProgressBar1_dBuV.Value = 0
            Label1_dBuV.Text = "berechne Transducer, ende ..."
            Label1_dBuV.Refresh()
            Threading.Thread.Sleep(100)

            Exit Sub
        End If
        If (Transducer_file_RadioButton.Checked = True) Then

            ' Each output array starts with one spare slot. Every matched point is written into
            ' the last slot, and then the array grows by one, so a spare trailing slot always
            ' remains until it is trimmed below.
            Dim x_SignalFrequenz_File_neu_Array() As Decimal = {0}       ' Array für die Signal Spektrum Frequenz
            Dim y1_SignalFrequenz_File_neu_Array() As Decimal = {0}       ' Array für die Signal Spektrum Pegel
            Dim y2_SignalFrequenz_File_neu_Array() As Decimal = {0}       ' Array für die Signal Spektrum Pegel
            Dim y3_SignalFrequenz_File_neu_Array() As Decimal = {0}       ' Array für die Signal Spektrum Pegel
            Dim y4_SignalFrequenz_File_neu_Array() As Decimal = {0}       ' Array für die Signal Spektrum Pegel

            ' These names refer to the same correction arrays, not to copies of them.
            Dim x_File_Array() As Decimal = x_Korrektur_Daten_Array
            Dim y_File_Array() As Decimal = y_Korrektur_Daten_Array

            Dim i, k As Decimal
            Dim Erg As Decimal

            i = 0
            Label1_dBuV.Visible = True
            Label1_dBuV.Text = "berechne Transducer, start ..."
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenz_Array)
            ProgressBar1_dBuV.Value = 0
            Threading.Thread.Sleep(100)
            ' A spectrum that starts below the table's first frequency is only logged. Its low
            ' points are dropped later by the range test.
            If (x_SignalFrequenz_Array(LBound(x_SignalFrequenz_Array)) < x_File_Array(LBound(x_File_Array))) Then
                Log_Data_TextBox.AppendText("die Start Frequenz für Korrektur ist : " & x_File_Array(LBound(x_File_Array)) & " die Simulationsdaten starten bei :" & x_SignalFrequenz_Array(LBound(x_SignalFrequenz_Array)) & " MHz" + vbCrLf)
            End If
            Dim x_Korrektur_Daten_Ende As Decimal
            ' Finds the highest spectrum frequency by skipping up to three trailing zero entries
            ' at the end of the array. The result is used only for the log check below.
            x_Korrektur_Daten_Ende = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array))
            If (x_Korrektur_Daten_Ende = 0) Then
                x_Korrektur_Daten_Ende = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array) - 1)
                If (x_Korrektur_Daten_Ende = 0) Then
                    x_Korrektur_Daten_Ende = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array) - 2)
                    If (x_Korrektur_Daten_Ende = 0) Then
                        x_Korrektur_Daten_Ende = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array) - 3)
                    End If
                End If
            End If
            If (x_Korrektur_Daten_Ende > x_File_Array(UBound(x_File_Array))) Then
                Log_Data_TextBox.AppendText("error, f max passt nicht @ f : " & vbCrLf)
            End If


            For k = 0 To UBound(x_SignalFrequenz_Array)
                My.Application.DoEvents()
                ProgressBar1_dBuV.Value = k
                ' Points outside the table's first-to-last frequency range get no match and are
                ' left out of the corrected arrays.
                If (x_SignalFrequenz_Array(k) >= x_File_Array(LBound(x_File_Array))) And (x_SignalFrequenz_Array(k) <= x_File_Array(UBound(x_File_Array))) Then
                    ' Takes the first table segment that brackets the frequency, so the table's x
                    ' values are expected to rise. A point lying exactly on a table entry matches
                    ' the earlier segment.
                    For i = 0 To UBound(x_File_Array) - 1
                        If (x_SignalFrequenz_Array(k) >= x_File_Array(i)) And (x_SignalFrequenz_Array(k) <= x_File_Array(i + 1)) Then
                            ' Linear interpolation. For example, with table points (100, 2) and
                            ' (200, 6), a frequency of 150 gives (6-2)/(200-100)*(150-100)+2 = 4,
                            ' so a level of 40 becomes 36.
                            Erg = ((((y_File_Array(i + 1) - y_File_Array(i)) / (x_File_Array(i + 1) - x_File_Array(i))) * (x_SignalFrequenz_Array(k) - x_File_Array(i))) + y_File_Array(i))

                            x_SignalFrequenz_File_neu_Array(UBound(x_SignalFrequenz_File_neu_Array)) = x_SignalFrequenz_Array(k)
                            y1_SignalFrequenz_File_neu_Array(UBound(y1_SignalFrequenz_File_neu_Array)) = y1_SignalFrequenz_Array(k) - Erg
                            y2_SignalFrequenz_File_neu_Array(UBound(y2_SignalFrequenz_File_neu_Array)) = y2_SignalFrequenz_Array(k) - Erg
                            y3_SignalFrequenz_File_neu_Array(UBound(y3_SignalFrequenz_File_neu_Array)) = y3_SignalFrequenz_Array(k) - Erg
                            y4_SignalFrequenz_File_neu_Array(UBound(y4_SignalFrequenz_File_neu_Array)) = y4_SignalFrequenz_Array(k) - Erg

                            ReDim Preserve x_SignalFrequenz_File_neu_Array(UBound(x_SignalFrequenz_File_neu_Array) + 1)
                            ReDim Preserve y1_SignalFrequenz_File_neu_Array(UBound(y1_SignalFrequenz_File_neu_Array) + 1)
                            ReDim Preserve y2_SignalFrequenz_File_neu_Array(UBound(y2_SignalFrequenz_File_neu_Array) + 1)
                            ReDim Preserve y3_SignalFrequenz_File_neu_Array(UBound(y3_SignalFrequenz_File_neu_Array) + 1)
                            ReDim Preserve y4_SignalFrequenz_File_neu_Array(UBound(y4_SignalFrequenz_File_neu_Array) + 1)

                            Exit For
                        End If
                    Next i
                End If
            Next k
            ' A length above 3 means at least three points matched. The spare slot is trimmed off,
            ' and the ByRef arrays are replaced. With fewer matches, the caller's arrays are left
            ' as they were, uncorrected.
            If (x_SignalFrequenz_File_neu_Array.Length > 3) Then
                ReDim Preserve x_SignalFrequenz_File_neu_Array(UBound(x_SignalFrequenz_File_neu_Array) - 1)
                ReDim Preserve y1_SignalFrequenz_File_neu_Array(UBound(y1_SignalFrequenz_File_neu_Array) - 1)
                ReDim Preserve y2_SignalFrequenz_File_neu_Array(UBound(y2_SignalFrequenz_File_neu_Array) - 1)
                ReDim Preserve y3_SignalFrequenz_File_neu_Array(UBound(y3_SignalFrequenz_File_neu_Array) - 1)
                ReDim Preserve y4_SignalFrequenz_File_neu_Array(UBound(y4_SignalFrequenz_File_neu_Array) - 1)

                x_SignalFrequenz_Array = x_SignalFrequenz_File_neu_Array
                y1_SignalFrequenz_Array = y1_SignalFrequenz_File_neu_Array
                y2_SignalFrequenz_Array = y2_SignalFrequenz_File_neu_Array
                y3_SignalFrequenz_Array = y3_SignalFrequenz_File_neu_Array
                y4_SignalFrequenz_Array = y4_SignalFrequenz_File_neu_Array

            End If
            ' The mode text is set whether or not the arrays were replaced above.
            korrektur_durch = "Transducer file. : true" & Transducer_FileName_TextBox.Text
            ProgressBar1_dBuV.Value = 0
            Label1_dBuV.Text = "berechne Transducer, ende ..."
            Label1_dBuV.Refresh()
            Threading.Thread.Sleep(100)
            Exit Sub

        End If


    End Sub

End Class
