' Exports result nodes to files and derives a single-shot spectrum from a time signal, all inside
' the dBµV form. Two export routines write a node's x axis and its four y series to a
' comma-separated file; one converts the y values from dB back to linear values. The single-shot
' handler resamples the first signal node, runs a forward FFT, converts the bins to dBµV and
' phase, and writes diagnostic files to the temp folder. It then inverts the FFT and adds the half
' spectrum as a new result node. A second handler does only the resample, forward FFT and inverse
' round trip, and shares the file IFFT_Test_Time.txt with the first, so each click replaces it.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

#Region "exports to File"

    ''' <summary>
    ''' Writes the node's points as CSV at path &amp; filename &amp; ".csv". The two strings are
    ''' joined without a separator, so path must already end with one. Each y value is turned from
    ''' dB back to linear as 10^(y/20)·1e-6, so 60 gives 10^3·1e-6 = 0.001. The x value is
    ''' multiplied by 1e6 for the column headed Hz, so 1.5 becomes 1500000. Columns follow y1 to y4
    ''' in that order.
    ''' </summary>
    Sub Freq_MAG_AVG_RMS_QP_file_erstellen(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)

        Dim strFile As String
        Dim objStreamWriter As System.IO.StreamWriter
        Dim datei As System.IO.FileStream

        Dim x As Integer
        Dim pos_faktor As Integer


        strFile = path + filename + ".csv"
        x = UBound(SignalFrequenz_Array.x_data_Node)
        pos_faktor = 0
        ' A non-numeric last x entry is left out of the export by ending the loop one point
        ' earlier.
        If IsNumeric(SignalFrequenz_Array.x_data_Node(x)) = True Then
            pos_faktor = 0
        Else
            pos_faktor = 1
        End If

        ' FileMode.Create truncates an existing file of that name, and FileShare.Read lets other
        ' readers open it while it is being written.
        datei = New System.IO.FileStream(strFile, System.IO.FileMode.Create, _
              System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        objStreamWriter = New System.IO.StreamWriter(datei)

        objStreamWriter.WriteLine("#    Hz  Pk  Avg QP RMS")

        For x = 0 To UBound(SignalFrequenz_Array.x_data_Node) - pos_faktor

            objStreamWriter.WriteLine((SignalFrequenz_Array.x_data_Node(x) * 1000000.0) & "," & (10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(x)) / 20) * 0.000001) & "," & (10 ^ (CDbl(SignalFrequenz_Array.y2_data_Node(x)) / 20) * 0.000001) & "," & (10 ^ (CDbl(SignalFrequenz_Array.y3_data_Node(x)) / 20) * 0.000001) & "," & (10 ^ (CDbl(SignalFrequenz_Array.y4_data_Node(x)) / 20) * 0.000001))

        Next

        ' Closing the writer flushes its buffered lines; without it the end of the file can be
        ' missing.
        objStreamWriter.Close()        ' schließen
        datei.Close()                  ' schließen

        objStreamWriter.Dispose()   ' freigeben
        datei.Dispose()             ' freigeben

    End Sub

    ''' <summary>
    ''' Same layout and rules as the linear export, but y1 to y4 are written exactly as stored, so
    ''' they stay in dB; only x is scaled by 1e6.
    ''' </summary>
    Sub Freq_dBuV_MAG_AVG_RMS_QP_file_erstellen(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)

        Dim strFile As String
        Dim objStreamWriter As System.IO.StreamWriter
        Dim datei As System.IO.FileStream

        Dim x As Integer
        Dim pos_faktor As Integer


        strFile = path + filename + ".csv"
        x = UBound(SignalFrequenz_Array.x_data_Node)
        pos_faktor = 0
        If IsNumeric(SignalFrequenz_Array.x_data_Node(x)) = True Then
            pos_faktor = 0
        Else
            pos_faktor = 1
        End If

        datei = New System.IO.FileStream(strFile, System.IO.FileMode.Create, _
              System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        objStreamWriter = New System.IO.StreamWriter(datei)

        objStreamWriter.WriteLine("#    Hz  Pk  Avg QP RMS")

        For x = 0 To UBound(SignalFrequenz_Array.x_data_Node) - pos_faktor

            objStreamWriter.WriteLine((SignalFrequenz_Array.x_data_Node(x) * 1000000.0) & "," & (SignalFrequenz_Array.y1_data_Node(x)) & "," & (SignalFrequenz_Array.y2_data_Node(x)) & "," & (SignalFrequenz_Array.y3_data_Node(x)) & "," & (SignalFrequenz_Array.y4_data_Node(x)))
        Next

        objStreamWriter.Close()        ' schließen
        datei.Close()                  ' schließen

        objStreamWriter.Dispose()   ' freigeben
        datei.Dispose()             ' freigeben

    End Sub

#End Region




    ''' <summary>
    ''' Opens the dBµV start topic in the HTML help.
    ''' </summary>
    Private Sub help_Berechne_Damping_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles help_Berechne_Damping_Button.Click

        Dim iGrund As Integer
        Dim sThema As String
        iGrund = 1
        sThema = "dBuV_Seite/dBuV_Start.html#dummy"
        Call HTMLHelp.ZeigeHelpTopic(iGrund, sThema)

    End Sub

    ''' <summary>
    ''' Copies colour, line style and line width for all four series from the first child of
    ''' top-level node 3 to every child, the first one included. GetNodeCount(False) counts only
    ''' direct children, so at least two results must exist; otherwise an error entry goes to the
    ''' message list. The loop converts each child to My_dBuV_Node, so a child of another type
    ''' throws.
    ''' </summary>
    Private Sub CopyLinePropertiesFromFirstToAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyLinePropertiesFromFirstToAllToolStripMenuItem.Click

        Dim dBuV_data As My_dBuV_Node()
        ReDim dBuV_data(0)
        Dim meineNode As My_dBuV_Node


        If TreeView_dBuV.Nodes(3).GetNodeCount(False) >= 2 Then
            meineNode = TreeView_dBuV.Nodes(3).FirstNode


            For Each gefundeneNode As My_dBuV_Node In TreeView_dBuV.Nodes(3).Nodes
                gefundeneNode.Farbe_data_Node_y1 = meineNode.Farbe_data_Node_y1
                gefundeneNode.Farbe_data_Node_y2 = meineNode.Farbe_data_Node_y2
                gefundeneNode.Farbe_data_Node_y3 = meineNode.Farbe_data_Node_y3
                gefundeneNode.Farbe_data_Node_y4 = meineNode.Farbe_data_Node_y4
                gefundeneNode.Strich_Art_data_Node_y1 = meineNode.Strich_Art_data_Node_y1
                gefundeneNode.Strich_Art_data_Node_y2 = meineNode.Strich_Art_data_Node_y2
                gefundeneNode.Strich_Art_data_Node_y3 = meineNode.Strich_Art_data_Node_y3
                gefundeneNode.Strich_Art_data_Node_y4 = meineNode.Strich_Art_data_Node_y4
                gefundeneNode.Strich_Dicke_data_Node_y1 = meineNode.Strich_Dicke_data_Node_y1
                gefundeneNode.Strich_Dicke_data_Node_y2 = meineNode.Strich_Dicke_data_Node_y2
                gefundeneNode.Strich_Dicke_data_Node_y3 = meineNode.Strich_Dicke_data_Node_y3
                gefundeneNode.Strich_Dicke_data_Node_y4 = meineNode.Strich_Dicke_data_Node_y4
            Next

        Else
            Nachricht_short_text_dBuv = "error, min results : 2 !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


        End If


    End Sub

#Region "Single_Shot"

    ''' <summary>
    ''' Builds a single-shot spectrum from the first signal node: resample, forward FFT, dBµV
    ''' conversion, back conversion and inverse FFT. The lower half of the spectrum is then stored
    ''' as a new result node, and intermediate data goes to three fixed files in the temp folder.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Knoten_Signal As My_dBuV_Node
        Dim Signal_input() As Decimal
        Dim Points_input() As Decimal
        Dim i As Integer
        Dim SinglePoint As Integer
        Dim y4_Daten_min As Decimal

        Dim FenstersamplingsFrequenz As Decimal

        Dim Fenster_von As Double
        Dim Fenster_bis As Double

        Knoten_Signal = TreeView_dBuV.Nodes(0).Nodes(0)

        ' The combo box text is converted implicitly to the FFT size, so non-numeric text throws
        ' here.
        SinglePoint = Single_Shot_ComboBox1.Text

        ' The window spans the whole stored x range, from the first point to the last.
        Fenster_von = Knoten_Signal.x_data_Node(LBound(Knoten_Signal.x_data_Node))
        Fenster_bis = Knoten_Signal.x_data_Node(UBound(Knoten_Signal.x_data_Node))

        Dim sampeln As Boolean
        sampeln = True

        Dim path_file As String
        path_file = ""

        ' Requests SinglePoint+1 points across the window; Points_input and Signal_input come back
        ' filled, and everything below relies on them.
        Call Signal_Daten_Fenster_sampeln_neu(Knoten_Signal.x_data_Node, Knoten_Signal.y1_data_Node, Fenster_von, Fenster_bis, SinglePoint + 1, sampeln, -1, Points_input, Signal_input, path_file)
        ' Spacing of the first two resampled points; the formulas below use it as the time step.
        FenstersamplingsFrequenz = Points_input(1) - Points_input(0)

        Dim MeßFenster_Neu_Aufloesung As Decimal
        Dim N_Zeit_Points As Decimal

        MeßFenster_Neu_Aufloesung = 1 / FenstersamplingsFrequenz / 2
        N_Zeit_Points = SinglePoint
        Dim sampel_Zeit As Decimal

        sampel_Zeit = Math.Round(1 / (CSng(FenstersamplingsFrequenz) * CSng(N_Zeit_Points)) / 1000.0, 3)
        ' Only this unrounded value is kept: 1/(step·N)/1000, with step and N passed through
        ' Single, so about seven significant digits survive. With a step of 1e-8 and N = 1024 it
        ' is 1/1.024e-5/1000 = 97.65625.
        sampel_Zeit = 1 / (CSng(FenstersamplingsFrequenz) * CSng(N_Zeit_Points)) / 1000.0

        ' The arrays end at UBound(Points_input)-1, which drops the last resampled point. When
        ' SinglePoint+1 points come back as requested, the transform gets exactly SinglePoint
        ' samples, for example 1024.
        Dim Set_Signal_input(UBound(Points_input) - 1) As System.Numerics.Complex
        Dim Set_Signal_input_real(UBound(Points_input) - 1) As Double
        Dim Set_Signal_input_im(UBound(Points_input) - 1) As Double

        For i = 0 To UBound(Points_input) - 1
            Set_Signal_input_real(i) = Signal_input(i)
            Set_Signal_input_im(i) = 0
            Set_Signal_input(i) = New System.Numerics.Complex(Set_Signal_input_real(i), Set_Signal_input_im(i))
        Next

        Dim reale As Double
        reale = 1 / FenstersamplingsFrequenz
        reale = 1 / Points_input(UBound(Points_input))
        ' Transforms in place. With MathNet's default options the result is scaled by
        ' 1/Sqrt(length), and the magnitude steps below undo that scaling.
        MathNet.Numerics.IntegralTransforms.Fourier.Forward(Set_Signal_input)

        Dim Dateiname_Rohdaten_RE_IM As String
        ' Fixed name in the temp folder, replaced on each run through FileMode.Create.
        Dateiname_Rohdaten_RE_IM = IO.Path.Combine(IO.Path.GetTempPath(), "FFT_Test_Roh_Daten_Math_Numerics_RE_IM.txt")

        Dim outputFile_math_net_numerics_Komplex As System.IO.FileStream
        Dim outputData_math_net_numerics_Komplex As IO.StreamWriter
        outputFile_math_net_numerics_Komplex = New System.IO.FileStream(Dateiname_Rohdaten_RE_IM, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        outputData_math_net_numerics_Komplex = New IO.StreamWriter(outputFile_math_net_numerics_Komplex)
        outputData_math_net_numerics_Komplex.WriteLine("Rohdaten nach MathNet.Numerics.IntegralTransforms.Fourier.Forward ")
        outputData_math_net_numerics_Komplex.WriteLine("Nr.:" + vbTab + "RE" + vbTab + "IM")
        Dim k As Integer
        For k = 0 To UBound(Set_Signal_input)
            outputData_math_net_numerics_Komplex.WriteLine(k & vbTab & Set_Signal_input(k).Real & vbTab & Set_Signal_input(k).Imaginary)
        Next
        outputData_math_net_numerics_Komplex.Close()
        outputFile_math_net_numerics_Komplex.Close()
        outputData_math_net_numerics_Komplex.Dispose()
        outputFile_math_net_numerics_Komplex.Dispose()
        '*******************************************************************************************************************************************************
        Dim Dateiname_Rohdaten_Mag_Phase As String
        ' Second temp file, with one line per bin holding frequency, dBµV and phase in degrees.
        Dateiname_Rohdaten_Mag_Phase = IO.Path.Combine(IO.Path.GetTempPath(), "FFT_Test_Roh_Daten_Math_Numerics.txt")

        Dim outputFile_math_net_numerics As System.IO.FileStream
        Dim outputData_math_net_numerics As IO.StreamWriter
        outputFile_math_net_numerics = New System.IO.FileStream(Dateiname_Rohdaten_Mag_Phase, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        outputData_math_net_numerics = New IO.StreamWriter(outputFile_math_net_numerics)
        outputData_math_net_numerics.WriteLine("Freq" + vbTab + "MAG" + vbTab + "Phase")
        Dim Mag_lin As Decimal
        Dim Phase_grad As Decimal
        Dim corr_dB As Decimal
        ' A fixed -6 dB is added to every bin after the dB step; it also goes into the node header
        ' and is removed again in the back conversion.
        corr_dB = -6
        ' Finally closes the file even if a bin throws. For example, a zero magnitude gives Log10
        ' = negative infinity, which cannot be stored in a Decimal.
        Try
        ' Covers every bin, including the mirrored upper half; only this file receives that half.
        For j = 0 To UBound(Set_Signal_input)

            ' Undo the 1/Sqrt(N) scaling, double every bin except DC to fold in the mirrored half,
            ' divide by (N-1)/2 for amplitude and by Sqrt(2) for RMS, then take dB relative to
            ' 1e-6. For a 1 V sine exactly on a bin with N = 1024: 16·32 = 512, ·2 = 1024, /511.5
            ' = 2.002, /1.414 = 1.416, 20·log10(1.416e6) = 123.02, and minus 6 gives 117.02, close
            ' to the 116.99 dBµV of 0.707 V RMS.
            Mag_lin = Set_Signal_input(j).Magnitude * Math.Sqrt(SinglePoint)

            If j <> 0 Then
                Mag_lin = Mag_lin * 2
            End If
            Mag_lin = Mag_lin / ((SinglePoint - 1) / 2)

            Mag_lin = Mag_lin / Math.Sqrt(2)

            Mag_lin = 20 * Math.Log10(Mag_lin / 0.000001)

            Mag_lin = Mag_lin + corr_dB

            Phase_grad = Set_Signal_input(j).Phase
            ' Complex.Phase lies between -π and π, so the degrees lie between -180 and 180.
            Phase_grad = Set_Signal_input(j).Phase / (2 * Math.PI) * 360
            ' sampel_Zeit·j·1000/1e6 equals j/(step·N)/1e6, the bin frequency scaled by 1e-6,
            ' which is MHz when the step is in seconds. With a step of 1e-8 and N = 1024, bin 1
            ' gives 0.09765625.
            outputData_math_net_numerics.WriteLine((sampel_Zeit * j * 1000) / 1000000.0 & vbTab & Mag_lin & vbTab & Phase_grad)
        Next
        Finally
        outputData_math_net_numerics.Close()
        outputFile_math_net_numerics.Close()
        outputData_math_net_numerics.Dispose()
        outputFile_math_net_numerics.Dispose()
        End Try
        '*******************************************************************************************************************************************************

        ' für die Mag = dBuV + Phase
        Dim Frequenz() As Decimal
        Dim Mag_dbuV() As Decimal
        Dim Phase_deg() As Decimal
        ' UBound(Set_Signal_input) \ 2 drops the remainder. For 1024 points, 1023 \ 2 = 511, so
        ' the arrays get 512 entries, matching the loop below, which stops at kk = 511.
        ReDim Frequenz(UBound(Set_Signal_input) \ 2)
        ReDim Mag_dbuV(UBound(Set_Signal_input) \ 2)
        ReDim Phase_deg(UBound(Set_Signal_input) \ 2)

        ' Repeats the conversion of the file loop for the lower half only, keeping frequency, dBµV
        ' and phase per bin as the data of the new node.
        For kk As Double = 0 To UBound(Set_Signal_input) / 2

            Mag_lin = Set_Signal_input(kk).Magnitude * Math.Sqrt(SinglePoint)

            If kk <> 0 Then
                Mag_lin = Mag_lin * 2
            End If
            Mag_lin = Mag_lin / ((SinglePoint - 1) / 2)
            Mag_lin = Mag_lin / Math.Sqrt(2)
            Mag_lin = 20 * Math.Log10(Mag_lin / 0.000001)

            Phase_grad = Set_Signal_input(kk).Phase / (2 * Math.PI) * 360
            Frequenz(kk) = (sampel_Zeit * kk * 1000) / 1000000
            Mag_lin = Mag_lin + corr_dB
            Mag_dbuV(kk) = Mag_lin
            Phase_deg(kk) = Phase_grad

        Next

        Dim Set_Signal_input_test() As System.Numerics.Complex
        ' Hands the dBµV and phase arrays, with the same correction, to the back-conversion
        ' routine; Set_Signal_input_test starts as Nothing.
        Call Amplitude_in_dBuV_Daten_zurück_rechnen_auf_die_Rohdaten_Re_und_Imag(Mag_dbuV, Phase_deg, Set_Signal_input_test, corr_dB)

        ' Reverses each step above in the opposite order to regain the scaled FFT magnitude. For
        ' the 117.02 example: +6 = 123.02, 10^(123.02/20)·1e-6 = 1.416, ·1.414 = 2.002, ·511.5 =
        ' 1024, /32 = 32, and /2 = 16, which equals 512/Sqrt(1024).
        For kk As Double = 0 To UBound(Set_Signal_input) / 2
            Dim Mag_lin_test As Decimal
            Dim Mag_lin_test_dB As Decimal
            Dim Phase_deg_kalk As Decimal
            Dim Phase_rad_kalk As Decimal
            Mag_lin_test_dB = Mag_dbuV(kk)
            Phase_deg_kalk = Phase_deg(kk)
            Mag_lin_test_dB = Mag_dbuV(kk) - corr_dB
            Mag_lin_test = 10 ^ (Mag_lin_test_dB / 20) * 0.000001
            Mag_lin_test = Mag_lin_test * Math.Sqrt(2)
            Mag_lin_test = Mag_lin_test * ((SinglePoint - 1) / 2)
            Mag_lin_test = Mag_lin_test / Math.Sqrt(SinglePoint)
            If kk <> 0 Then
                Mag_lin_test = Mag_lin_test / 2
            End If

            Phase_rad_kalk = Math.PI / 180 * Phase_deg_kalk

            ' Magnitude and phase in degrees are joined with "i" into one string and passed to
            ' both routines; Call discards any return value.
            Call Mag_lin_Phase_in_re_complex(Mag_lin_test.ToString & "i" & Phase_deg_kalk.ToString)
            Call Mag_lin_Phase_in_im_complex(Mag_lin_test.ToString & "i" & Phase_deg_kalk.ToString)
        Next

        ' Set_Signal_input still holds the forward result, because the loops above only read it.
        ' The inverse also divides by Sqrt(length), so this recovers the resampled time samples.
        MathNet.Numerics.IntegralTransforms.Fourier.Inverse(Set_Signal_input)

        ' zeitskala für die Zeitverlauf nach inverserFFT
        Dim knoten_abstand_zeit As Double = Frequenz(UBound(Frequenz)) * 1000000.0
        ' Twice the highest stored bin frequency, back in the unscaled unit, approximates the
        ' sample rate. With a step of 1e-8 and N = 1024: 511·97656.25 = 49,902,343.75, doubled to
        ' 99,804,687.5, so zeit_abstand ≈ 1.002e-8. That is slightly above the true step, because
        ' the top stored bin is N/2-1.
        knoten_abstand_zeit *= 2
        Dim zeit_abstand As Decimal = 1 / knoten_abstand_zeit
        Dim Dateiname_iFFT_Zeit As String
        Dateiname_iFFT_Zeit = IO.Path.Combine(IO.Path.GetTempPath(), "IFFT_Test_Time.txt")
        Dim outputFile_math_net_numerics_itime As System.IO.FileStream
        Dim outputData_math_net_numerics_itime As IO.StreamWriter
        outputFile_math_net_numerics_itime = New System.IO.FileStream(Dateiname_iFFT_Zeit, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        outputData_math_net_numerics_itime = New IO.StreamWriter(outputFile_math_net_numerics_itime)
        outputData_math_net_numerics_itime.WriteLine("time" + vbTab + "Time_nach_iFFT")

        ' Time starts at zero rather than at the window start; only the real part is written,
        ' because every input sample had a zero imaginary part.
        For k = 0 To UBound(Set_Signal_input)
            outputData_math_net_numerics_itime.WriteLine(zeit_abstand * k & vbTab & Set_Signal_input(k).Real)
        Next

        outputData_math_net_numerics_itime.Close()
        outputFile_math_net_numerics_itime.Close()
        outputData_math_net_numerics_itime.Dispose()
        outputFile_math_net_numerics_itime.Dispose()
        '*****************************************************************************************************************************************************************************
        ' create single shot to file 
        Dim array(25) As String
        Dim Array_Frequenz() As Decimal
        Dim Array_Mag_dBuV() As Decimal
        Dim Array_Phase() As Decimal
        Dim y1_Daten_min As Decimal
        Dim y1_Daten_max As Decimal
        Dim y4_Daten_max As Decimal
        Dim y2_Daten_min As Decimal
        Dim y2_Daten_max As Decimal
        Dim y3_Daten_min As Decimal
        Dim y3_Daten_max As Decimal


        ' These lines assign array references, so the new node gets the same arrays as Frequenz,
        ' Mag_dbuV and Phase_deg, not copies.
        Array_Frequenz = Frequenz
        Array_Mag_dBuV = Mag_dbuV
        Array_Phase = Phase_deg
        ' Minimum values start at 1e18 and maximum values at -1e18, the opposite extremes, before
        ' being passed on.
        y1_Daten_min = 1000000000000000000D
        y1_Daten_max = -1000000000000000000D
        y4_Daten_max = -1000000000000000000D
        y2_Daten_min = 1000000000000000000D
        y2_Daten_max = -1000000000000000000D
        y3_Daten_min = 1000000000000000000D
        y3_Daten_max = -1000000000000000000D
        y4_Daten_min = 1000000000000000000D

        array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
        array(1) = "chksum = &HH00"
        array(2) = "single shot settings for RE v3.0"
        array(3) = DateTime.Now
        ' With 512 entries this gives 511 + 25 = 536.
        array(4) = UBound(Array_Frequenz) + 25
        array(5) = "vel 3.0 beta develop ///"
        array(6) = "|||||0|0|res|res|res|"
        array(7) = "|||||0|0|res|res|res|"
        array(8) = "|||||0|0|res|res|res|"
        array(9) = "|||||0|0|res|res|res|"
        array(10) = "|||||0|0|res|res|res|"
        array(11) = "|||||0|0|res|res|res|"
        array(12) = "|||||0|0|res|res|res|"
        array(13) = "|||||0|0|res|res|res|"
        array(14) = "results for RE v3.0"
        array(15) = "time signal : testsignal"
        array(16) = "---"
        array(17) = "0&H000"
        ' The three checks run in sequence, so when more than one button is checked the last one
        ' wins; with none checked, the placeholder above stays.
        If Single_Shot_RadioButton1.Checked = True Then
            array(17) = "Single Shot mit : " & Single_Shot_TextBox1.Text & " Punkten"
        End If

        If Single_Shot_RadioButton2.Checked = True Then
            array(17) = "Single Shot mit : " & Single_Shot_TextBox2.Text & " max Frequenz"
        End If
        If Single_Shot_RadioButton3.Checked = True Then
            array(17) = "Single Shot mit : " & Single_Shot_ComboBox1.Text & " Punkten"
        End If
        array(18) = "FFT Points:" & SinglePoint
        array(19) = "corr : " & corr_dB
        array(20) = "3&H000"
        array(21) = "4&H000"
        array(22) = "5&H000"
        array(23) = "6&H000"
        array(24) = "7&H000"
        array(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "mag        phase     xxx      xxx"
        Dim neue_spalte As String = "phase"

        ' The magnitude array serves as y1, y3 and y4 and the phase array as y2; the header lines
        ' and the extra column name are passed along with them.
        Call erzeuge_einen_Knoten_Ergebnis_dBuV("Neu_Single_Shot", "Single_Shot", "Settings noch hinzufügen", Array_Frequenz, Array_Mag_dBuV, y1_Daten_min, y1_Daten_max, Array_Phase, y2_Daten_min, y2_Daten_max, Array_Mag_dBuV, y3_Daten_min, y3_Daten_max, Array_Mag_dBuV, y4_Daten_min, y4_Daten_max, array, neue_spalte)

        '*****************************************************************************************************************************************************************************
    End Sub

    ''' <summary>
    ''' Round-trip check without any dBµV step. It resamples and runs the forward FFT as the
    ''' single-shot handler does, dumps the raw bins, then writes the inverse transform as a time
    ''' series.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Knoten_Signal As My_dBuV_Node
        Dim Signal_input() As Decimal
        Dim Points_input() As Decimal
        Dim i As Integer
        Dim SinglePoint As Integer

        Dim FenstersamplingsFrequenz As Decimal

        Dim Fenster_von As Double
        Dim Fenster_bis As Double

        Knoten_Signal = TreeView_dBuV.Nodes(0).Nodes(0)

        SinglePoint = Single_Shot_ComboBox1.Text

        Fenster_von = Knoten_Signal.x_data_Node(LBound(Knoten_Signal.x_data_Node))
        Fenster_bis = Knoten_Signal.x_data_Node(UBound(Knoten_Signal.x_data_Node))

        Dim sampeln As Boolean
        sampeln = True

        Dim path_file As String
        path_file = ""

        Call Signal_Daten_Fenster_sampeln_neu(Knoten_Signal.x_data_Node, Knoten_Signal.y1_data_Node, Fenster_von, Fenster_bis, SinglePoint + 1, sampeln, -1, Points_input, Signal_input, path_file)
        ' Spacing of the resampled points, used below as the time step.
        FenstersamplingsFrequenz = Points_input(1) - Points_input(0)

        Dim MeßFenster_Neu_Aufloesung As Decimal
        Dim N_Zeit_Points As Decimal

        MeßFenster_Neu_Aufloesung = 1 / FenstersamplingsFrequenz / 2
        N_Zeit_Points = SinglePoint
        Dim sampel_Zeit As Decimal

        sampel_Zeit = Math.Round(1 / (CSng(FenstersamplingsFrequenz) * CSng(N_Zeit_Points)) / 1000.0, 3)
        sampel_Zeit = 1 / (CSng(FenstersamplingsFrequenz) * CSng(N_Zeit_Points)) / 1000.0

        Dim Set_Signal_input(UBound(Points_input) - 1) As System.Numerics.Complex
        Dim Set_Signal_input_real(UBound(Points_input) - 1) As Double
        Dim Set_Signal_input_im(UBound(Points_input) - 1) As Double

        For i = 0 To UBound(Points_input) - 1
            Set_Signal_input_real(i) = Signal_input(i)
            Set_Signal_input_im(i) = 0
            Set_Signal_input(i) = New System.Numerics.Complex(Set_Signal_input_real(i), Set_Signal_input_im(i))
        Next

        Dim reale As Double
        reale = 1 / FenstersamplingsFrequenz
        reale = 1 / Points_input(UBound(Points_input))

        MathNet.Numerics.IntegralTransforms.Fourier.Forward(Set_Signal_input)

        Dim Dateiname_Rohdaten_RE_IM As String
        ' Has its own raw-data file name, but the time file written below has the same name as the
        ' one the single-shot handler writes.
        Dateiname_Rohdaten_RE_IM = IO.Path.Combine(IO.Path.GetTempPath(), "Math_Frequenz_Rohdaten_aus_ZeitKnoten0.txt")

        Dim outputFile_math_net_numerics_Komplex As System.IO.FileStream
        Dim outputData_math_net_numerics_Komplex As IO.StreamWriter
        outputFile_math_net_numerics_Komplex = New System.IO.FileStream(Dateiname_Rohdaten_RE_IM, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        outputData_math_net_numerics_Komplex = New IO.StreamWriter(outputFile_math_net_numerics_Komplex)
        outputData_math_net_numerics_Komplex.WriteLine("Rohdaten nach VEL Single Shot ")
        outputData_math_net_numerics_Komplex.WriteLine("Nr.:" + vbTab + "RE" + vbTab + "IM")
        Dim k As Integer
        For k = 0 To UBound(Set_Signal_input)
            outputData_math_net_numerics_Komplex.WriteLine(k & vbTab & Set_Signal_input(k).Real & vbTab & Set_Signal_input(k).Imaginary)
        Next
        outputData_math_net_numerics_Komplex.Close()
        outputFile_math_net_numerics_Komplex.Close()
        outputData_math_net_numerics_Komplex.Dispose()
        outputFile_math_net_numerics_Komplex.Dispose()
        '*******************************************************************************************************************************************************

        MathNet.Numerics.IntegralTransforms.Fourier.Inverse(Set_Signal_input)

        ' zeitskala für die Zeitverlauf nach inverserFFT
        Dim knoten_abstand_zeit As Double = 1 / FenstersamplingsFrequenz
        ' 1/(1/step) returns the resampling step itself, so the time column reads 0, 1e-8, 2e-8
        ' and so on for a step of 1e-8.
        Dim zeit_abstand As Decimal = 1 / knoten_abstand_zeit
        Dim Dateiname_iFFT_Zeit As String
        Dateiname_iFFT_Zeit = IO.Path.Combine(IO.Path.GetTempPath(), "IFFT_Test_Time.txt")
        Dim outputFile_math_net_numerics_itime As System.IO.FileStream
        Dim outputData_math_net_numerics_itime As IO.StreamWriter
        outputFile_math_net_numerics_itime = New System.IO.FileStream(Dateiname_iFFT_Zeit, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        outputData_math_net_numerics_itime = New IO.StreamWriter(outputFile_math_net_numerics_itime)
        outputData_math_net_numerics_itime.WriteLine("time" + vbTab + "Time_nach_iFFT")

        For k = 0 To UBound(Set_Signal_input)
            outputData_math_net_numerics_itime.WriteLine(zeit_abstand * k & vbTab & Set_Signal_input(k).Real)
        Next

        outputData_math_net_numerics_itime.Close()
        outputFile_math_net_numerics_itime.Close()
        outputData_math_net_numerics_itime.Dispose()
        outputFile_math_net_numerics_itime.Dispose()

    End Sub

#End Region

End Class
