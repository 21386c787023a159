' Form handlers for a round trip from time signal to spectrum and back, using the TreeView_dBuV
' tree. One handler reads a test time-signal text file and checks whether it holds a single run or
' stepped runs. It then adds one tree node for each signal column or for each step. Another
' handler resamples the first child of the first root and runs a MathNet forward FFT, turning each
' bin into dBuV and degrees; it then mirrors a stored single-shot spectrum to full length,
' rebuilds complex bins, runs the inverse FFT and adds the real part as a new time node, writing
' comparison tables to the temp folder along the way. Start_inverse_FFT is reached from a button
' or a menu item; it checks the selected children of the fourth root and passes each one whose
' settings mark it as single-shot results to Berechne_inverse_FFT.
Imports System.IO
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads 001_Zeitsignal.txt from the testdata folder next to the application and turns it into
    ''' time-signal tree nodes. Daten_feld_1 holds the format fields returned as one comma-separated
    ''' string: index 0 is the format tag, 1 and 2 are line positions, 4 is the step marker, 5 is a
    ''' count and 9 holds the step line positions.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'damit kann ich Daten lesen
        Dim data_file_path As String
        data_file_path = My.Application.Info.DirectoryPath
        data_file_path = data_file_path & "\testdata\001_Zeitsignal.txt"
        Dim Daten_feld_2 As Array
        Dim Daten_feld_1
        'daten lesen 
        Daten_feld_2 = Module_dBuV_Datei_Operationen.oeffne_zeit_signal(data_file_path)
        'die bedeutung der arraypositionen wird in den Modul Datei_Operationen.vb erklärt
        Daten_feld_1 = Split(Module_dBuV_Datei_Operationen.ermittle_txt_Zeit_file_format(Daten_feld_2), ",")
        'die Definitionen damit bei single shot immer 
        'etwas im Ausgabearray steht
        Dim y_pos_start As Integer = 0
        ' The start and end fields are converted implicitly from String to Integer here, so a
        ' non-numeric field throws at this point.
        Dim x_pos_start As Integer = Daten_feld_1(1)
        Dim os_pos_end As Integer = UBound(Daten_feld_2)
        Dim x_pos_end As Integer = Daten_feld_1(2)
        ' Sentinel bounds: a minimum of 1E21 and a maximum of 1E-21 lie outside the range of
        ' ordinary positive data values.
        Dim x_daten_min As Decimal = 1000000000000000000000D
        Dim x_daten_max As Decimal = 0.000000000000000000001D
        Dim y_daten_min As Decimal = 1000000000000000000000D
        Dim y_daten_max As Decimal = 0.000000000000000000001D
        Dim x_daten() As Decimal = Nothing
        Dim y_daten_1() As Decimal = Nothing
        Dim array_no_ As Integer = 1
        'handeling Single Shot
        If Daten_feld_1(0) = "LTSpice" And Daten_feld_1(4) = "no_param_Step" Then
            'den Header in einzelne Zeichenketten zerlegen, alle WhiteSpaces 
            'sind ein indikator für das Split
            Dim Array_Result
            ' Splitting on spaces and tabs with RemoveEmptyEntries means runs of whitespace
            ' produce no empty tokens; the loop below uses the tokens from index 1 onward, one per
            ' signal.
            Dim Trennzeichen(1) As String
            Trennzeichen(0) = " "
            Trennzeichen(1) = ControlChars.Tab
            Array_Result = Daten_feld_2(0).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
            'in Array_Result steht der Header des Datenblocks zum ersten Signal 
            y_pos_start = 0
            x_pos_start = Daten_feld_1(1)
            os_pos_end = UBound(Daten_feld_2)
            x_pos_end = Daten_feld_1(2)
            x_pos_end = Daten_feld_1(2)
            ' Runs Daten_feld_1(5) - 1 times, so a count of 3 handles columns 1 and 2; array_no_
            ' is both the loop variable and the column number passed to the helper.
            For array_no_ = 1 To CInt(Daten_feld_1(5)) - 1
                Dim Result As String
                Result = Array_Result(array_no_)
                ' Node name example: a header token V(out) becomes V_out after the two
                ' replacements, and _V_out once the prefix is added.
                Result = Replace(Result, "(", "_")
                Result = Replace(Result, ")", "")
                Result = "_" & Result
                ' The same x_daten, y_daten_1 and bound variables are passed for every column, and
                ' the node is created right after each call, before the next column is read.
                Module_dBuV_Datei_Operationen.erstelle_Zeit_Arrays_für_TreeNode(y_pos_start, Daten_feld_2, x_pos_start, os_pos_end, x_pos_end, x_daten, y_daten_1, x_daten_min, x_daten_max, array_no_, y_daten_min, y_daten_max)
                erzeuge_einen_Knoten_Zeitsignal(data_file_path, x_daten, y_daten_1, x_daten_min, x_daten_max, Result, y_daten_min, y_daten_max)
            Next

        End If

        'handeling Step

        If Daten_feld_1(0) = "LT_param_Step" Then
            Dim Array_Result() As String
            Dim Result As String
            Dim Steps_array
            Steps_array = Split(Daten_feld_1(9), " ")
            For step_no As Integer = 0 To CInt(Daten_feld_1(5)) - 2
                x_pos_start = CInt(Steps_array(step_no)) + 1
                os_pos_end = CInt(Steps_array(step_no + 1)) - 1
                ' Line x_pos_start - 1 is the step header itself, split on single spaces; the
                ' tokens from index 2 onward form the node name. Example: tokens a, b, R1=1.5,
                ' (x:1/2) become R1_1_5(x:1/2) in the loop and R1_1_5_x_1_2 after the replacements
                ' below.
                Array_Result = Split(Daten_feld_2(x_pos_start - 1), " ")
                Result = ""
                For step_name_no As Integer = 2 To UBound(Array_Result)
                    Result = Result & Replace(Array_Result(step_name_no), "=", "_")
                    Result = Replace(Result, ".", "_")
                Next
                Result = Replace(Result, "(", "_")
                Result = Replace(Result, ":", "_")
                Result = Replace(Result, "/", "_")
                Result = Replace(Result, ")", "")

                ' For stepped data x_pos_end is fixed at 9, and array_no_ keeps its initial 1,
                ' because the single-shot branch is the only code that changes it and it cannot
                ' run when the tag is LT_param_Step.
                x_pos_end = 9
                Module_dBuV_Datei_Operationen.erstelle_Zeit_Arrays_für_TreeNode(y_pos_start, Daten_feld_2, x_pos_start, os_pos_end, x_pos_end, x_daten, y_daten_1, x_daten_min, x_daten_max, array_no_, y_daten_min, y_daten_max)
                erzeuge_einen_Knoten_Zeitsignal(data_file_path, x_daten, y_daten_1, x_daten_min, x_daten_max, Result, y_daten_min, y_daten_max)

            Next


        End If

    End Sub
    ''' <summary>
    ''' Needs the first child of the first root, the first child of the fourth root and an integer
    ''' in Single_Shot_ComboBox1; any of these missing makes the handler throw.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim Calculations_node As My_dBuV_Node
        Calculations_node = TreeView_dBuV.Nodes(0).Nodes(0)
        'frage die FFT punkte ab HANN Window nicht implementiert 
        Dim FFT_Points As Integer = CInt(Single_Shot_ComboBox1.Text)
        'definiere die Suchgrenzen
        Dim start_Such_wert As Double = Calculations_node.x_data_Node(LBound(Calculations_node.x_data_Node))
        Dim end_Such_wert As Double = Calculations_node.x_data_Node(UBound(Calculations_node.x_data_Node))
        'definiere einen leeren string 
        Dim text_ As String = ""
        'definiere die zwei varibblen die die werte zurück geben sollen 
        Dim Result_X() As Decimal = Nothing
        Dim Result_Y() As Decimal = Nothing
        ' Resamples the node's whole x range into FFT_Points + 1 points; Result_X and Result_Y
        ' must come back filled, and time_per_step below needs at least two points.
        Container_dBuV_Module.Signal_Daten_Fenster_sampeln_neu(Calculations_node.x_data_Node, Calculations_node.y1_data_Node, start_Such_wert, end_Such_wert, FFT_Points + 1, True, -1, Result_X, Result_Y, text_)
        'die abtastrate ermitteln 
        Dim time_per_step As Decimal = Result_X(1) - Result_X(0)
        Dim abtastrate_in_hz As Decimal = time_per_step
        Dim abtastrate_in_s As Decimal = FFT_Points
        ' abtastrate_in_hz holds the step time and abtastrate_in_s holds the point count. With a
        ' step of 1E-6 and 1024 points, Nyquist_in_hz is 500000 and period_time is 1 / (1E-6 *
        ' 1024) / 1000 = 0.9765625.
        Dim Nyquist_in_hz As Decimal = 1 / abtastrate_in_hz / 2
        Dim Nyquist_in_hz_gerundet As Decimal = Math.Round(1 / (CSng(abtastrate_in_hz) * CSng(abtastrate_in_s)) / 1000.0, 3)
        Dim period_time As Decimal = 1 / (CSng(abtastrate_in_hz) * CSng(abtastrate_in_s)) / 1000.0
        Dim X() As Decimal
        Dim Y() As Decimal
        X = Result_X
        Y = Result_Y
        'die X Y werte zur FFT übergeben mit complex zahlen
        Dim yVals() As System.Numerics.Complex
        Dim i As Integer
        Dim x_re_Vals() As Double
        Dim y_im_Vals() As Double
        'hier beginnt die FFT 
        'die neuen xy werte wieder als Complex Zahlen 
        'Array für den realen Teil 
        ReDim x_re_Vals(UBound(X) - 1)
        'Array für den imaginären Teil 
        ReDim y_im_Vals(UBound(X) - 1)
        'Array als Complex Array mit den Daten füllen die in die FFT übergeben werden sollen 
        ReDim yVals(UBound(X) - 1)
        'die Daten in das Array hinein schreiben.Das Nutzsignal ist bekanntlich der reale teil.
        For i = 0 To UBound(X) - 1
            ' Only the first UBound(X) samples are used, so N + 1 resampled points give N complex
            ' inputs, each with a zero imaginary part.
            x_re_Vals(i) = Y(i)
            y_im_Vals(i) = 0
            yVals(i) = New System.Numerics.Complex(x_re_Vals(i), y_im_Vals(i))
        Next
        'Zu berechnen ist die maximalfrequenz f_max =1/df 
        Dim df As Double = 1 / time_per_step
        'x-Achse in Hz 
        Dim Frequenz_domain_x As Double = df
        Dim Frequenz_domain_x_2 As Double = 1 / Result_X(UBound(Result_X))
        'hier wird die Fourier transformation durchgeführt
        MathNet.Numerics.IntegralTransforms.Fourier.Forward(yVals)
        Dim FFT_konst As Decimal = -6
        Dim Amplitude_in_dBuV_verzerrt() As Decimal
        Dim Phase_in_Grad_verzerrt() As Decimal
        'in dieser Schleife erhalte ich anhand der Daten der FFT die Amplitude in dBuV und Phase in Grad
        Dim Amplitude As Decimal
        Dim Phase As Decimal
        ReDim Amplitude_in_dBuV_verzerrt(0 To UBound(yVals))
        ReDim Phase_in_Grad_verzerrt(0 To UBound(yVals))
        For i = 0 To UBound(yVals)
            'die Berechung beginnt bei 0 freq. Reihe 
            Amplitude = yVals(i).Magnitude * Math.Sqrt(FFT_Points)
            If i <> 0 Then
                Amplitude = Amplitude * 2
            End If
            Amplitude = Amplitude / ((FFT_Points - 1) / 2)
            Amplitude = Amplitude / Math.Sqrt(2)
            'jetzt in dBuV 
            Amplitude = 20 * Math.Log10(Amplitude / 0.000001)
            Amplitude = Amplitude + FFT_konst
            'jetzt die Phase 
            Phase = yVals(i).Phase
            ' Radians to degrees: π/2 gives 90. Complex.Phase lies between -π and π, so the result
            ' lies between -180 and 180.
            Phase = yVals(i).Phase / (2 * Math.PI) * 360
            Amplitude_in_dBuV_verzerrt(i) = Amplitude
            Phase_in_Grad_verzerrt(i) = Phase
        Next
        'jetzt muss ich bis Nyquist spiegeln 
        Dim Single_Shot_Table As My_dBuV_Node
        Single_Shot_Table = TreeView_dBuV.Nodes(3).Nodes(0)
        Dim Punkte(Single_Shot_Table.y1_data_Node.Length) As Double
        'es müssen lediglich die Punkte bis nyquist berechnet werden, die Werte der X-Achse werden berechnet
        Amplitude_in_dBuV_verzerrt = Single_Shot_Table.y1_data_Node
        Phase_in_Grad_verzerrt = Single_Shot_Table.y2_data_Node
        ' UBound / 2 is a Double that is rounded to Integer with banker's rounding: UBound 512
        ' gives 256, and UBound 513 gives 256.5, which rounds to 256.
        Dim Nyquist As Integer = UBound(Amplitude_in_dBuV_verzerrt) / 2
        Nyquist = Nyquist
        Dim Daten_zu_Spiegeldaten_Amplitude(Nyquist) As Decimal
        Dim Daten_zu_Spiegeldaten_Phase_in_Grad(Nyquist) As Decimal
        'kopieren der daten die gespiegelt werden sollen 
        Array.Copy(Amplitude_in_dBuV_verzerrt, 0, Daten_zu_Spiegeldaten_Amplitude, 0, Nyquist + 1)
        Array.Copy(Phase_in_Grad_verzerrt, 0, Daten_zu_Spiegeldaten_Phase_in_Grad, 0, Nyquist + 1)
        'zum spiegeln einmal die Reihenfolge der Daten umdrehen 
        Array.Reverse(Daten_zu_Spiegeldaten_Amplitude)
        Array.Reverse(Daten_zu_Spiegeldaten_Phase_in_Grad)
        'den originalarray um eins vergrößern 
        ReDim Preserve Amplitude_in_dBuV_verzerrt(UBound(Amplitude_in_dBuV_verzerrt) + 1)
        ReDim Preserve Phase_in_Grad_verzerrt(UBound(Phase_in_Grad_verzerrt) + 1)
        ' jetzt die Daten hinten anstückeln
        For i = (UBound(Amplitude_in_dBuV_verzerrt) + 1) \ 2 + 1 To UBound(Amplitude_in_dBuV_verzerrt) - 1
            Amplitude_in_dBuV_verzerrt(i) = Amplitude_in_dBuV_verzerrt(UBound(Amplitude_in_dBuV_verzerrt) + 1 - i)
            Phase_in_Grad_verzerrt(i) = Phase_in_Grad_verzerrt(UBound(Phase_in_Grad_verzerrt) + 1 - i) * (-1)
        Next
        ' The added last slot takes index 1, again with the phase negated, so in the example index
        ' 513 mirrors index 1.
        Amplitude_in_dBuV_verzerrt(UBound(Amplitude_in_dBuV_verzerrt)) = Amplitude_in_dBuV_verzerrt(1)
        Phase_in_Grad_verzerrt(UBound(Phase_in_Grad_verzerrt)) = Phase_in_Grad_verzerrt(1) * (-1)
        Dim file3 As FileStream
        Dim sr3 As StreamWriter
        ' FileMode.Create replaces any earlier file of this name in the temp folder; each row
        ' holds the index, dBuV and degrees, separated by tabs.
        Dim filename3 As String = IO.Path.Combine(IO.Path.GetTempPath(), "Single_Shot_Daten_FFT_Daten_zum_Vergleich_in_dBu_Phase.txt")
        file3 = New FileStream(filename3, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        sr3 = New StreamWriter(file3)
        sr3.WriteLine("Daten in dBu und Phase nach Single Shot ")
        sr3.WriteLine("Nr.:" & ControlChars.Tab & "dBuV" & ControlChars.Tab & "Phase")
        For i = 0 To UBound(Amplitude_in_dBuV_verzerrt)
            sr3.WriteLine(i & ControlChars.Tab & Amplitude_in_dBuV_verzerrt(i) & ControlChars.Tab & Phase_in_Grad_verzerrt(i))
        Next
        sr3.Close()
        file3.Close()
        sr3.Dispose()
        file3.Dispose()


        'hier werden die Daten auf komplexe Werte zurück gerechnet
        Dim Amplitude_in_dBuV_Overload(UBound(Amplitude_in_dBuV_verzerrt)) As Decimal
        Dim Phase_in_Grad_Overload(UBound(Amplitude_in_dBuV_verzerrt)) As Decimal
        Dim yVals_Overload() As System.Numerics.Complex
        ReDim yVals_Overload(UBound(Amplitude_in_dBuV_verzerrt))
        Dim A_dbuV As Decimal
        Dim A_Lin As Decimal
        Dim Phase_in_rad As Decimal
        For i = 0 To UBound(Amplitude_in_dBuV_verzerrt)
            ' Phase_in_Grad_Overload receives the radian value, while the complex conversion below
            ' is given the degree value.
            Phase_in_rad = Phase_in_Grad_verzerrt(i) / 360 * 2 * Math.PI
            Phase_in_Grad_Overload(i) = Phase_in_rad
            ' Reverses the forward chain: remove FFT_konst, convert dBuV to volts, multiply by
            ' sqrt(2) and by (N - 1) / 2, halve every bin except 0, divide by sqrt(N). Example: 54
            ' dBuV becomes 60, and 10^3 * 1E-6 = 0.001 V.
            A_dbuV = Amplitude_in_dBuV_verzerrt(i) - FFT_konst
            'Wechsel in Magnetische Größen umrechnen in linear /1.
            A_Lin = 10 ^ (A_dbuV / 20) * 0.000001 '1uV = 120dbu
            'Wechsel in Power / 2.
            A_Lin = A_Lin * Math.Sqrt(2)
            A_Lin = A_Lin * ((FFT_Points - 1) / 2)
            If i <> 0 Then
                A_Lin = A_Lin / 2
            End If
            A_Lin = A_Lin / Math.Sqrt(FFT_Points)
            Amplitude_in_dBuV_Overload(i) = A_Lin
            'umgerechnet werden 
            Dim y_re_Daten As Double = Modul_Komplex_Rechnen.Mag_lin_Phase_in_re_complex(Amplitude_in_dBuV_Overload(i) & "i" & Phase_in_Grad_verzerrt(i))
            Dim y_imag_Daten As Double = Modul_Komplex_Rechnen.Mag_lin_Phase_in_im_complex(Amplitude_in_dBuV_Overload(i) & "i" & Phase_in_Grad_verzerrt(i))
            Dim Eintrag_in_Komplex As New System.Numerics.Complex(y_re_Daten, y_imag_Daten)
            yVals_Overload(i) = Eintrag_in_Komplex
        Next
        'Ausgabe in Datei zum Vergleich 
        Dim file2 As FileStream
        Dim sr2 As StreamWriter
        Dim filename2 As String = IO.Path.Combine(IO.Path.GetTempPath(), "FFT_Daten_zum_Vergleich_in_RE_IM.txt")
        file2 = New FileStream(filename2, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        sr2 = New StreamWriter(file2)
        Try
        ' Writes the original forward-FFT bins next to the rebuilt ones, with real and imaginary
        ' parts on separate lines; the Finally block closes the writer even if a write throws.
        sr2.WriteLine("Daten in dBu und Phase nach MathNet.Numerics.IntegralTransforms.Fourier.Forward ")
        sr2.WriteLine(("Nr.:") & ControlChars.Tab & "dBuV" & ControlChars.Tab & "Phase")
        For i = 0 To Math.Min(UBound(yVals_Overload), UBound(yVals))
            ' This loop indexes both yVals_Overload and yVals, so it stops at the shorter of the
            ' two.
            sr2.WriteLine(i & ControlChars.Tab & "Orginal RE: " & yVals(i).Real & ControlChars.Tab & "Orginal Zurück RE : " & yVals_Overload(i).Real)
            sr2.WriteLine(i & ControlChars.Tab & "Orginal IM: " & yVals(i).Imaginary & ControlChars.Tab & "Orginal Zurück IM: " & yVals_Overload(i).Imaginary)
        Next
        Finally
        sr2.Close()
        file2.Close()
        sr2.Dispose()
        file2.Dispose()
        End Try
        'Den Zeitarray 
        Dim EE As Integer
        ' EE is the index just past the middle of the node's x data (UBound 512 gives 257). That x
        ' value, multiplied by 1E6 and then by 2, gives y_zeit, and df_for_ifft is its reciprocal.
        ' Example: 0.25 gives 500000 and a step of 2E-6.
        EE = (UBound(Single_Shot_Table.x_data_Node) / 2) + 1
        Dim y_zeit As Double
        y_zeit = Single_Shot_Table.x_data_Node(EE)
        y_zeit = y_zeit * 1000000
        y_zeit = y_zeit * 2
        Dim df_for_ifft As Decimal
        df_for_ifft = 1 / y_zeit
        Dim yVals_Overload_for_ifft() As System.Numerics.Complex
        ' Clone keeps yVals_Overload unchanged, while Fourier.Inverse overwrites the copy in
        ' place.
        yVals_Overload_for_ifft = yVals_Overload.Clone()
        MathNet.Numerics.IntegralTransforms.Fourier.Inverse(yVals_Overload_for_ifft)
        Dim ie As Integer = UBound(yVals_Overload_for_ifft)
        Dim n_x_min_default As Decimal = 1000000000000000000000D
        Dim n_x_max_default As Decimal = -1000000000000000000000D
        Dim n_y_min_default As Decimal = 1000000000000000000000D
        Dim n_y_max_default As Decimal = 0.000000000000000000001D
        Dim x_Verlauf() As Decimal
        Dim y_Verlauf() As Decimal
        ReDim x_Verlauf(ie)
        ReDim y_Verlauf(ie)
        For i = 0 To ie
            x_Verlauf(i) = df_for_ifft * i
            y_Verlauf(i) = yVals_Overload_for_ifft(i).Real
            ' n_x_min_default and n_x_max_default collect the smallest and largest real parts,
            ' starting from ±1E21.
            If y_Verlauf(i) <= n_x_min_default Then n_x_min_default = yVals_Overload_for_ifft(i).Real
            If y_Verlauf(i) >= n_x_max_default Then n_x_max_default = yVals_Overload_for_ifft(i).Real
        Next
        'jetzt kann ich auch wieder skallieren 
        n_y_min_default = 0
        n_y_max_default = df_for_ifft * ie

        Dim file5 As FileStream
        Dim sr5 As StreamWriter
        Dim filename5 As String = IO.Path.Combine(IO.Path.GetTempPath(), "IFFT_Test_Time.txt")
        file5 = New FileStream(filename5, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        sr5 = New StreamWriter(file5)
        sr5.WriteLine("time" & ControlChars.Tab & "Time_nach_iFFT")

        For i = 0 To ie
            sr5.WriteLine((df_for_ifft * i) & ControlChars.Tab & yVals_Overload_for_ifft(i).Real)
        Next
        sr5.Close()
        file5.Close()
        sr5.Dispose()
        file5.Dispose()
        'jetzt soll der Zeitbereich wieder angezeigt werden 
        Dim Schreibe_Baum As String = "iFFT_from_Sinal"
        ' Because + binds tighter than &, ie + 1 is added before the join, so ie = 513 gives the
        ' suffix _iFFT_Points_514. The first argument below is the fixed text iFFT_from_Sinal, in
        ' the slot where Button3 passes a file path.
        Dim Passe_text_an As String = Single_Shot_Table.Text & "_iFFT_Points_" & ie + 1
        erzeuge_einen_Knoten_Zeitsignal(Schreibe_Baum, x_Verlauf, y_Verlauf, n_x_min_default, n_x_max_default, Passe_text_an, n_y_min_default, n_y_max_default)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Same entry point as the Invers FFT menu item.
        Start_inverse_FFT()

    End Sub
    ''' <summary>
    ''' Rebuilds complex bins from dBuV magnitudes and degree phases and returns them through
    ''' FFT_Data, which is resized to the length of Mag_in_dbuV. Korrektur plays the role FFT_konst
    ''' plays in Button4. The point count N used in the scaling is UBound(Mag_in_dbuV) - 1, so 1024
    ''' entries (UBound 1023) give N = 1022.
    ''' </summary>
    Sub Amplitude_in_dBuV_Daten_zurück_rechnen_auf_die_Rohdaten_Re_und_Imag(ByVal Mag_in_dbuV() As Decimal, ByVal Phase_in_Grad() As Decimal, ByRef FFT_Data() As System.Numerics.Complex, ByVal Korrektur As Decimal)

        'der Vollständigkeit halber die FFT Daten zurück rechnen 
        Dim FFT_Punkte_int As Integer = UBound(Mag_in_dbuV)
        FFT_Punkte_int = FFT_Punkte_int - 1
        ReDim FFT_Data(FFT_Punkte_int + 1)
        Dim Mag_lin_Daten As Decimal
        Dim y_re_Daten, y_imag_Daten As Decimal
        Dim y1_phi_in_grad_max_Daten_impl As Decimal
        'die Daten werden zurück auf Komplexe Werte gerechnet um das Ifft zu vergleichen
        For i As Integer = 0 To UBound(Mag_in_dbuV)
            Mag_lin_Daten = Mag_in_dbuV(i)
            y1_phi_in_grad_max_Daten_impl = Phase_in_Grad(i)
            ' The chain is: remove Korrektur, convert dBuV to volts, multiply by sqrt(2) and by (N
            ' - 1) / 2, divide by sqrt(N), then halve every bin except 0. Example: with Korrektur
            ' -6, 54 dBuV becomes 60 dBuV, which is 0.001 V.
            Mag_lin_Daten = Mag_in_dbuV(i) - Korrektur
            Mag_lin_Daten = 10 ^ (Mag_lin_Daten / 20) * 0.000001
            ' Umrechung in VP
            Mag_lin_Daten = Mag_lin_Daten * Math.Sqrt(2)
            'Umrechung in max. Amplitude
            Mag_lin_Daten = Mag_lin_Daten * ((FFT_Punkte_int - 1) / 2)
            Mag_lin_Daten = Mag_lin_Daten / Math.Sqrt(FFT_Punkte_int)
            If i <> 0 Then
                Mag_lin_Daten = Mag_lin_Daten / 2
            End If
            ' Magnitude and degree phase are passed as one string joined by i, each formatted with
            ' Decimal.ToString in the current culture.
            y_re_Daten = Mag_lin_Phase_in_re_complex(Mag_lin_Daten.ToString & "i" & y1_phi_in_grad_max_Daten_impl.ToString)
            y_imag_Daten = Mag_lin_Phase_in_im_complex(Mag_lin_Daten.ToString & "i" & y1_phi_in_grad_max_Daten_impl.ToString)
            Dim x_re_daten As Double, y_re_Daten_D As Double
            x_re_daten = y_re_Daten
            y_re_Daten_D = y_imag_Daten
            Dim Eintrag_in_Komplex As New System.Numerics.Complex(x_re_daten, y_re_Daten_D)
            FFT_Data(i) = Eintrag_in_Komplex
        Next
    End Sub

    Private Sub Invers_FFT_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Invers_FFT_ToolStripMenuItem.Click
        Start_inverse_FFT()
    End Sub
    Sub Start_inverse_FFT()
        ' Each message works by setting the shared Nachricht_short_text_dBuv,
        ' Nachricht_full_text_dBuv and Nachricht_symbol_dBuv fields and then calling
        ' Meine_Nachricht_dBuV. Symbol 1 marks the start, 2 marks each started node and 5 marks
        ' problems.
        Nachrichten_ListView_dBuV.Items.Clear()
        Nachricht_short_text_dBuv = "invers FFT start : " & System.DateTime.Now
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 1
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Dim Calculations_node As My_dBuV_Node
        Dim Calculations_node_array(0) As My_dBuV_Node
        Calculations_node_array(0) = Nothing
        ' Collects the children of the fourth root whose back colour marks them as selected. The
        ' array grows by one slot after each hit, so its last slot always stays Nothing, and slot
        ' 0 is Nothing only when nothing was selected.
        For Each Calculations_node In TreeView_dBuV.Nodes(3).Nodes
            If Calculations_node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Calculations_node_array(UBound(Calculations_node_array)) = Calculations_node
                ReDim Preserve Calculations_node_array(UBound(Calculations_node_array) + 1)
            End If
        Next
        If IsNothing(Calculations_node_array(0)) Then
            Nachricht_short_text_dBuv = "no results selected"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If
        Dim z As Integer
        ' Stops at UBound - 1 to skip the trailing empty slot.
        For z = 0 To UBound(Calculations_node_array) - 1
            ' InStr returns the 1-based position of the text in Settings(2), which converts to
            ' True when the text is found and to False (0) when it is not.
            If InStr(Calculations_node_array(z).Settings(2), "single shot settings") Then
                Nachricht_short_text_dBuv = "start invers FFT for : " & Calculations_node_array(z).Text
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Berechne_inverse_FFT(Calculations_node_array(z))
            Else
                Nachricht_short_text_dBuv = "no single shot results for : " & Calculations_node_array(z).Text
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If
        Next
    End Sub
End Class
