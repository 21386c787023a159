''' <summary>
''' Turns a sampled time record into per-bin level spectra. FFT_langsam_1_neu_X_Y walks the rows of
''' a settings table, derives a bandwidth, an FFT length and a window hop from each row, and slides
''' overlapping windows across the record. For each window it calls Signal_Daten_Fenster_sampeln_neu
''' to interpolate the samples onto an even grid, Korrektur_durch_Fenster_neu_x_y to apply the taper
''' named in the row, and FFT_neu_x_y to transform the result in place. Bin magnitudes from all
''' windows are combined into a peak hold, a mean, a root-mean-square value and, when enabled, a
''' charge/discharge detector value, converted to 20·log10(v/1e-6) and appended to result arrays for
''' bins inside the row's frequency range. All routines share the progress labels, bars and log box
''' on Main_Window_for_FFT, and call My.Application.DoEvents so the form keeps processing messages
''' during long loops.
''' </summary>
Module FFT

    ''' <summary>
    ''' Power series I0(x) = Σ ((x/2)^k / k!)². At most 100 terms are summed. Summing stops early
    ''' once the newest term is smaller than 1e-8 of the sum. x = 2 gives about 2.2796.
    ''' </summary>
    Function ModifiedBesselI0(ByVal x As Double) As Double

        Dim d, ds, de As Double
        Dim i As Integer

        ' d is x/2. ds starts as the k = 0 term (x/2)^0/0! = 1, and the result already holds that
        ' term's square, so the loop begins at k = 1.
        d = 0.5 * x
        ds = 1
        ModifiedBesselI0 = 1
        For i = 1 To 100
            ' Multiplying by d/i turns (x/2)^(i-1)/(i-1)! into (x/2)^i/i! with no separate powers
            ' or factorials; for x = 4 the squared terms run 1, 4, 4, 1.78, 0.44, 0.07 … and the
            ' sum approaches 11.30.
            ds = ds * (d / i)
            de = ds * ds
            ModifiedBesselI0 = ModifiedBesselI0 + de
            ' The test runs after the term has been added, so the stopping term is part of the
            ' result; it exits when that term falls below 1e-8 of the running sum. Large x needs
            ' more passes before the terms shrink, and the 100-pass limit ends the sum in any
            ' case.
            If ModifiedBesselI0 * 1e-8 - de > 0 Then
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Evaluates the Kaiser formula I0(beta·ys)/I0(beta) with ys = sqrt(1 - (2·xk)²/(nf-1)²) for k
    ''' = 0 .. nf-1, assigning each value to w in turn.
    ''' </summary>
    Private Sub kaiser(ByVal w As Double, ByVal nf As Long, ByVal beta As Double)

        Dim k, nk1 As Long
        Dim bk, nf1, xk, ys As Double

        ' The reciprocal of I0(beta) is computed once, so each point needs one Bessel evaluation
        ' and a multiplication.
        bk = 1 / ModifiedBesselI0(beta)
        ' For an odd nf the positions are shifted by half a sample. Example nf = 5: nf1 = 16; k =
        ' 0 gives xk = 0.5, then 4·0.25 = 1 and ys = sqrt(1 - 1/16) ≈ 0.968.
        nk1 = nf Mod 2
        nf1 = (nf - 1) * (nf - 1)
        For k = 0 To nf - 1
            If nk1 <> 0 Then
                xk = k + 0.5
            Else
                xk = k
            End If
            xk = 4 * xk * xk
            ys = Math.Sqrt(1 - xk / nf1)
            w = ModifiedBesselI0(beta * ys) * bk
        Next k
    End Sub

    ''' <summary>
    ''' Sums the same series as ModifiedBesselI0, ((n/2)^i/i!)², but over a fixed number of terms
    ''' with no early exit; any n above 227 or below -227 returns 0 without summing.
    ''' </summary>
    Function io_slow(ByVal n As Double) As Double

        Dim k As Long
        Dim ds As Double
        Dim z As Single

        io_slow = 0
        If n > 227 Then
            io_slow = 0
        ElseIf n < -227 Then
            io_slow = 0
        Else
            ''erweiterte Rechnung
            ''http://support.sas.com/documentation/cdl/en/lrdict/64316/HTML/default/viewer.htm#a003169814.htm

            k = CLng(n + 10)
            ' k is n + 10 rounded by CLng. The cap of 150 keeps every i passed to Factorial inside
            ' its 0..170 range, where it returns a nonzero product. An n below -10 gives k < 0, so
            ' the loop does not run and 0 is returned; for example, n = -20 gives k = -10.
            If k > 150 Then k = 150
            ' z is a Single, so n/2 is rounded to single precision before being raised to powers;
            ' squaring each term makes the sign of n irrelevant. Example n = 4: k = 14, z = 2, and
            ' the sum is about 11.30.
            z = n / 2
            For i As Long = 0 To k
                ds = z ^ i / Factorial(i)
                io_slow = io_slow + ds * ds
            Next i
        End If
    End Function

    ''' <summary>
    ''' Has no As clause, so the result is Object. Returns 1 for 0, 0 for a negative n or an n above
    ''' 170, and otherwise the product 1·2·…·n accumulated in a Double.
    ''' </summary>
    Public Function Factorial(ByVal n As Long)

        Dim i As Long
        Dim s As Double

        If n = 0 Then
            Factorial = 1
        ElseIf n < 0 Then
            Factorial = 0
        ElseIf n > 170 Then
            Factorial = 0
        Else
            s = 1
            For i = 1 To n
                s = s * i
            Next i
            Factorial = s
        End If
    End Function

    '##################################################################################################################################################################
    '##################################################################################################################################################################
    '##################################################################################################################################################################
    Public Sub FFT_neu_x_y(ByVal REX() As Decimal, ByVal IMX() As Decimal)
        ' ###############################################################
        ' FFT-Subroutine
        ' ###############################################################
        ' VARIABLEN:  REX, IMX:    Vektor mit Eingangs-/Ausgangsdaten
        '         KPNT:     Anzahl an Datenpunkten
        ' ###############################################################

        Dim NRS As Decimal
        Dim NV2 As Decimal
        Dim KPNT As Decimal
        Dim m As Decimal
        Dim Ld As Decimal
        Dim PTR As Decimal
        Dim k As Decimal
        Dim XT As Decimal
        Dim XTT As Decimal
        Dim WW As Decimal
        Dim uu As Decimal
        Dim wi As Decimal
        Dim LDP As Decimal
        Dim Ip As Decimal
        Dim j As Decimal
        Dim l As Decimal
        Dim Wip As Decimal


        ' ###############################################################
        ' Bit-Reversal-Algorithmus 
        ' ###############################################################
        KPNT = UBound(REX) + 1
        ' REX and IMX are passed ByVal, but only the array reference is copied, so the swaps and
        ' butterflies below rewrite the caller's arrays; those rewritten arrays are the result.
        ' The length must be a power of two for the reversal and the stages to reach every
        ' element. No 1/N scaling is applied here; the caller divides the magnitudes.
        NRS = KPNT - 1
        NV2 = KPNT / 2
        ' m is the number of butterfly stages, log2 of the length rounded by CInt: 8 points give
        ' 3, and 131072 points give 17.
        m = CInt(Math.Log(KPNT) / Math.Log(2))
        ' PTR starts at the bit-reversed partner of index 1, which is half the length.
        PTR = NV2

        ' Indices 0 and KPNT-1 are their own bit reversals, so only 1..KPNT-2 are visited.
        For l = 1 To KPNT - 2
            ' Swapping only when l is below its partner exchanges each pair once; a second swap
            ' would undo the first.
            If (l < PTR) Then
                XT = REX(PTR)
                XTT = IMX(PTR)
                REX(PTR) = REX(l)
                IMX(PTR) = IMX(l)
                REX(l) = XT
                IMX(l) = XTT
            End If
            ' Adds one to PTR in reversed bit order: set bits are cleared from the top down, then
            ' the first clear bit is set. Trace for 8 points: l = 1 with PTR = 4 swaps 1 and 4,
            ' then 4 is cleared and 2 added, so PTR = 2; l = 2 leaves PTR = 6; l = 3 swaps 3 and
            ' 6.
            k = NV2
            Do
                If (k > PTR) Then
                    Exit Do
                End If
                PTR = PTR - k
                k = k / 2
            Loop
            PTR = PTR + k
        Next l

        ' ---------------------------------------------------------------
        ' Hauptberechnung
        ' ---------------------------------------------------------------

        For l = 1 To m

            ' Ld is the butterfly group size of stage l (2, 4, 8 …), and NV2 is the distance
            ' between the two partners of a butterfly.
            Ld = CSng(2 ^ l)
            NV2 = Ld / 2
            ' PTR and Wip are reused here as the real and imaginary parts of the twiddle factor,
            ' starting at 1 + 0i for the first butterfly of each group.
            PTR = 1
            Wip = 0
            ' uu + i·wi is a rotation by -π/NV2 applied once per j, so the twiddle factor steps
            ' through exp(-iπ(j-1)/NV2); the negative sine makes this a forward transform. In
            ' stage 1, NV2 = 1 and only the factor 1 is used, so adjacent pairs become sum and
            ' difference.
            uu = Math.Cos(Math.PI / NV2)
            wi = -Math.Sin(Math.PI / NV2)

            For j = 1 To NV2
                LDP = j - 1

                ' k visits offset j-1 in every group of Ld elements, up to the last index.
                For k = LDP To NRS Step Ld
                    Ip = k + NV2
                    ' XT + i·XTT is the complex product of the partner element and the twiddle
                    ' factor.
                    XT = REX(Ip) * PTR - IMX(Ip) * Wip
                    XTT = REX(Ip) * Wip + IMX(Ip) * PTR
                    ' Butterfly step: the partner slot receives the difference and the lower slot
                    ' the sum. The partner is written first because both results need the
                    ' unchanged REX(k) and IMX(k).
                    REX(Ip) = REX(k) - XT
                    IMX(Ip) = IMX(k) - XTT
                    REX(k) = REX(k) + XT
                    IMX(k) = IMX(k) + XTT
                Next k

                ' WW keeps the old real part, so the imaginary update uses the value from before
                ' the rotation.
                WW = PTR
                PTR = (WW * uu - Wip * wi)
                Wip = WW * wi + Wip * uu
            Next j
        Next l
    End Sub

    '##################################################################################################################################################################
    '##################################################################################################################################################################
    '##################################################################################################################################################################
    Public Sub Signal_Daten_Fenster_sampeln_neu(ByVal SignalTimeArray_x As System.Array, ByVal SignalTimeArray_y As System.Array, ByVal startZeit As Decimal, ByVal endZeit As Decimal, ByVal Sampling_Rate_New As Decimal, ByVal check_sample_numbers As Boolean, ByVal Fensternummer As Decimal, ByRef SignalTimeNewSample_Array_x() As Decimal, ByRef SignalTimeNewSample_Array_y() As Decimal, ByRef Fehler_beim_Resample As String)
        '    Fehler_beim_Resample : "" if no error

        Dim gesamt_time_length_i, z_schritt_new_delta_time_s, actuel_lin_array_time_z, time_a, time_b, y_a, y_b As Decimal
        Dim counter_z, counter_i, counter_k, counter_m As Integer
        Dim Auswertung_time_x() As Decimal
        Dim Auswertung_Data_y() As Decimal

        ' A count of -1 skips all work and leaves the outputs and Fehler_beim_Resample as the
        ' caller passed them. Sampling_Rate_New serves as the number of output points, not as a
        ' rate.
        If Sampling_Rate_New <> -1 Then
            If check_sample_numbers = True Then
                ' With checking on, 2 or fewer points are rejected before any array is allocated.
                If Sampling_Rate_New <= 2 Then
                    Fehler_beim_Resample = "error, min sample points = "
                    Exit Sub
                End If
            End If

            ''Array bilden
            Try
                ' Both outputs get exactly Sampling_Rate_New elements, all zero; the tail search
                ' further down relies on that zero default to find unwritten entries. If
                ' allocation throws, both outputs become Nothing and the method returns with a
                ' message.
                ReDim SignalTimeNewSample_Array_x(0 To Sampling_Rate_New - 1)
                ReDim SignalTimeNewSample_Array_y(0 To Sampling_Rate_New - 1)
            Catch ex As Exception
                SignalTimeNewSample_Array_x = Nothing
                SignalTimeNewSample_Array_y = Nothing

                Fehler_beim_Resample = "SignalTimeNewSample_Array_x,y Array konnte nicht gebildet werden, Speicher voll ?"
                Exit Sub
            End Try

            ''time step delta für time new Array
            z_schritt_new_delta_time_s = (endZeit - startZeit) / (Sampling_Rate_New - 1)

            ''Daten der Auswertezeit rauskopieren und den Zeitoffset dazurechnen
            counter_k = 0
            ' Finds the first input time not below startZeit and steps back one index. The copied
            ' slice therefore begins with a sample before the start, which serves as the left
            ' interpolation neighbour. A start of 0 or less copies from index 0.
            If startZeit > 0 Then
                For counter_m = 0 To UBound(SignalTimeArray_x)
                    ' DoEvents lets the form process pending messages, including user input,
                    ' during long scans.
                    My.Application.DoEvents()
                    ' SignalTimeArray_x is an untyped System.Array, so its elements are Object and
                    ' the comparison is late-bound against the Decimal produced by the string
                    ' round trip.
                    If Not (SignalTimeArray_x(counter_m) < CDec(CStr(startZeit))) Then
                        counter_m = counter_m - 1

                        Exit For
                    End If
                Next counter_m
            Else
                counter_m = 0
            End If

            ' This first pass only counts the slice length, up to and including the first sample
            ' at or after endZeit, so the buffers can be sized exactly.
            For counter_i = counter_m To UBound(SignalTimeArray_x)
                My.Application.DoEvents()
                counter_k = counter_k + 1
                If SignalTimeArray_x(counter_i) >= CDec(CStr(endZeit)) Then
                    Exit For
                End If
            Next counter_i

            Main_Window_for_FFT.Label1_dBuV.Visible = True
            Main_Window_for_FFT.Label1_dBuV.Text = "Kopiere die Zeitdaten in das Zeitfenster, start"
            Main_Window_for_FFT.Label1_dBuV.Refresh()
            Main_Window_for_FFT.ProgressBar1_dBuV.Visible = True

            ' Sized from the count of the first pass; the copy loop below uses the same start
            ' index and stop test, so it fills every slot.
            ReDim Auswertung_time_x(0 To counter_k - 1)
            ReDim Auswertung_Data_y(0 To counter_k - 1)

            counter_k = 0


            Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = counter_m
            Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray_x)

            ' Copies the slice into Decimal buffers while the progress bar follows the source
            ' index.
            For counter_i = counter_m To UBound(SignalTimeArray_x)
                My.Application.DoEvents()
                Main_Window_for_FFT.ProgressBar1_dBuV.Value = counter_i
                Auswertung_time_x(counter_k) = CType(SignalTimeArray_x(counter_i), Decimal)
                Auswertung_Data_y(counter_k) = CType(SignalTimeArray_y(counter_i), Decimal)

                counter_k = counter_k + 1
                If SignalTimeArray_x(counter_i) >= CDec(CStr(endZeit)) Then
                    Exit For
                End If
            Next counter_i
            Main_Window_for_FFT.Label1_dBuV.Text = "Kopiere die Zeitdaten in das Zeitfenster, ende"
            Main_Window_for_FFT.Label1_dBuV.Refresh()

            ''Timeoffset hinzufügen
            ''links
            time_a = Auswertung_time_x(0) - Auswertung_time_x(0)
            ' Times here are relative to the first sample, so time_a is 0 and time_b is the first
            ' spacing.
            time_b = Auswertung_time_x(1) - Auswertung_time_x(0)
            y_a = Auswertung_Data_y(0)
            y_b = Auswertung_Data_y(1)

            ' Replaces the first sample by the linear interpolation at startZeit, so the slice
            ' starts exactly there. Example: samples at 0.9 and 1.1 with values 2 and 4, and a
            ' start of 1.0, give a slope of 10 × 0.1 + 2 = 3.
            Auswertung_Data_y(0) = (y_b - y_a) / (time_b - time_a) * (startZeit - Auswertung_time_x(0)) + y_a
            Auswertung_time_x(0) = startZeit

            ''rechts
            time_a = CType(Auswertung_time_x(UBound(Auswertung_time_x) - 1), Decimal) - CType(Auswertung_time_x(UBound(Auswertung_time_x) - 1), Decimal)
            ' Same step at the right edge, measured from the second-to-last sample; both edges
            ' need the slice to hold at least two samples.
            time_b = CType(Auswertung_time_x(UBound(Auswertung_time_x)), Decimal) - CType(Auswertung_time_x(UBound(Auswertung_time_x) - 1), Decimal)
            y_a = Auswertung_Data_y(UBound(Auswertung_Data_y) - 1)
            ' y_b is read before the last value is replaced, so the interpolation uses the
            ' original endpoint sample.
            y_b = Auswertung_Data_y(UBound(Auswertung_Data_y))

            Auswertung_time_x(UBound(Auswertung_time_x)) = endZeit
            ' Example: neighbours at 4.8 and 5.2 with values 1 and 3, and endZeit 5.0, give a
            ' slope of 5 × 0.2 + 1 = 2.
            Auswertung_Data_y(UBound(Auswertung_Data_y)) = (y_b - y_a) / (time_b - time_a) * (endZeit - Auswertung_time_x(UBound(Auswertung_time_x) - 1)) + y_a

            ''new sampling
            Main_Window_for_FFT.Label1_dBuV.Text = "sampling, start......."
            Main_Window_for_FFT.Label1_dBuV.Refresh()

            ''''Interpolation
            If Sampling_Rate_New < UBound(Auswertung_time_x) Then

                ' This branch runs when fewer points are requested than the slice's upper index,
                ' for example 100 points from 1000 copied samples; otherwise the upsampling branch
                ' below runs.
                counter_i = counter_i - 1

                ' The trimmed slice runs from startZeit to endZeit, so the spacing is (endZeit -
                ' startZeit)/(N-1); a span of 0 to 1 ms with 5 points gives 0.25 ms.
                z_schritt_new_delta_time_s = (CType(Auswertung_time_x(UBound(Auswertung_time_x)), Decimal) - CType(Auswertung_time_x(LBound(Auswertung_time_x)), Decimal)) / (Sampling_Rate_New - 1)
                ' The origin is the slice start, so every output time is relative to the window
                ' start and the first one is 0.
                actuel_lin_array_time_z = CType(Auswertung_time_x(LBound(Auswertung_time_x)), Decimal)

                counter_k = 0


                ''downsampling
                Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = 0
                Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(Auswertung_time_x)

                ' Walks the input samples. Each sample emits at most one output point: the next
                ' grid time, once the sample's relative time has reached it. Grid times skipped
                ' this way are filled in by the tail fill below.
                For counter_i = 0 To UBound(Auswertung_time_x)
                    My.Application.DoEvents()
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = counter_i
                    gesamt_time_length_i = CType(counter_k, Decimal) * z_schritt_new_delta_time_s
                    ' The first input sample yields grid time 0 with its own value.
                    If counter_i = 0 Then
                        ''Anfang
                        SignalTimeNewSample_Array_x(counter_k) = gesamt_time_length_i
                        SignalTimeNewSample_Array_y(counter_k) = Auswertung_Data_y(counter_i)
                        counter_k = counter_k + 1
                    Else
                        ''normal condition
                        If gesamt_time_length_i <= (Auswertung_time_x(counter_i) - actuel_lin_array_time_z) Then
                            ''affine gleichung
                            time_a = Auswertung_time_x(counter_i - 1) - actuel_lin_array_time_z
                            time_b = Auswertung_time_x(counter_i) - actuel_lin_array_time_z
                            y_a = Auswertung_Data_y(counter_i - 1)
                            y_b = Auswertung_Data_y(counter_i)

                            ' If the previous sample already lies beyond the grid time, earlier
                            ' samples are checked until one lies strictly before it, so the two
                            ' points bracket the grid time. counter_m starts at 2 because
                            ' counter_i-1 has already been checked.
                            If time_a > gesamt_time_length_i Then

                                counter_m = 2
                                Do
                                    time_a = Auswertung_time_x(counter_i - counter_m) - actuel_lin_array_time_z
                                    y_a = Auswertung_Data_y(counter_i - counter_m)
                                    counter_m = counter_m + 1

                                Loop While time_a >= gesamt_time_length_i
                            End If

                            SignalTimeNewSample_Array_x(counter_k) = gesamt_time_length_i
                            ' Linear interpolation between the bracketing samples. Example:
                            ' relative times 0.2 and 0.4, values 10 and 20, and grid time 0.25
                            ' give 50 × 0.05 + 10 = 12.5.
                            SignalTimeNewSample_Array_y(counter_k) = (y_b - y_a) / (time_b - time_a) * (gesamt_time_length_i - time_a) + y_a
                            counter_k = counter_k + 1

                        End If
                    End If
                Next counter_i
                counter_k = counter_k - 1

                counter_k = 0
                ' Searches from the end for the last written time; untouched slots are still 0,
                ' and only index 0 holds time 0 as a real value.
                For counter_z = UBound(SignalTimeNewSample_Array_x) To 0 Step -1
                    If SignalTimeNewSample_Array_x(counter_z) <> 0 Then
                        Exit For
                    End If
                Next counter_z

                Dim letzter_y As Decimal = Nothing
                Dim letzter_x As Decimal = Nothing
                ' Fills every slot after the last written one by repeating the last spacing and
                ' holding the last value. Example: a last written index 97 at 0.97 with spacing
                ' 0.01 fills 0.98 and 0.99, both with the value from index 97.
                letzter_y = SignalTimeNewSample_Array_y(counter_z)
                letzter_x = SignalTimeNewSample_Array_x(counter_z) - SignalTimeNewSample_Array_x(counter_z - 1)
                For counter_m = counter_z + 1 To UBound(SignalTimeNewSample_Array_x)
                    SignalTimeNewSample_Array_x(counter_m) = SignalTimeNewSample_Array_x(counter_m - 1) + letzter_x
                    SignalTimeNewSample_Array_y(counter_m) = letzter_y
                Next counter_m

                ' Reports the fill through the error string; the caller treats any non-empty
                ' string as a resampling error, logs it and continues.
                If counter_z <> UBound(SignalTimeNewSample_Array_x) Then
                    Fehler_beim_Resample = "data array correction.."
                End If
                ' If the final time is still 0, it is extrapolated by one more spacing and given
                ' the last slice value.
                If SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = 0 Then
                    SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) + (SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) - SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 2))
                    SignalTimeNewSample_Array_y(UBound(SignalTimeNewSample_Array_y)) = Auswertung_Data_y(UBound(Auswertung_Data_y))
                End If

                ''Upsampling
            Else
                ' counter_i indexes the output and counter_k the slice, and the two advance like a
                ' merge. gesamt_time_length_i is still 0 here, because only the downsampling
                ' branch assigns it earlier.
                counter_k = 0
                counter_i = 0
                z_schritt_new_delta_time_s = (CType(Auswertung_time_x(UBound(Auswertung_time_x)), Decimal) - CType(Auswertung_time_x(LBound(Auswertung_time_x)), Decimal)) / (Sampling_Rate_New - 1)
                actuel_lin_array_time_z = CType(Auswertung_time_x(LBound(Auswertung_time_x)), Decimal)

                Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = 0
                Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray_x)
                Do

                    My.Application.DoEvents()
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = counter_k

                    ' The first output is grid time 0 with the first slice value.
                    If counter_i = 0 Then
                        SignalTimeNewSample_Array_x(counter_i) = gesamt_time_length_i
                        SignalTimeNewSample_Array_y(counter_i) = Auswertung_Data_y(counter_k)
                        counter_k = counter_k + 1
                        counter_i = counter_i + 1
                        gesamt_time_length_i += z_schritt_new_delta_time_s
                    Else
                        ' While the grid time lies before slice sample counter_k, the code
                        ' interpolates between counter_k-1 and counter_k and advances the grid;
                        ' otherwise it moves on to the next slice sample.
                        If gesamt_time_length_i < (Auswertung_time_x(counter_k) - actuel_lin_array_time_z) Then

                            ' Stops once all Sampling_Rate_New points have been written.
                            If counter_i > (Sampling_Rate_New - 1) Then
                                Exit Do
                            End If

                            ''affine gleichung
                            time_a = Auswertung_time_x(counter_k - 1) - actuel_lin_array_time_z
                            time_b = Auswertung_time_x(counter_k) - actuel_lin_array_time_z
                            y_a = Auswertung_Data_y(counter_k - 1)
                            y_b = Auswertung_Data_y(counter_k)

                            SignalTimeNewSample_Array_x(counter_i) = gesamt_time_length_i
                            SignalTimeNewSample_Array_y(counter_i) = (y_b - y_a) / (time_b - time_a) * (gesamt_time_length_i - time_a) + y_a
                            counter_i = counter_i + 1
                            gesamt_time_length_i += z_schritt_new_delta_time_s
                        Else
                            counter_k = counter_k + 1
                        End If
                    End If
                Loop While gesamt_time_length_i < (Auswertung_time_x(UBound(Auswertung_time_x)) - actuel_lin_array_time_z)

                ' The loop above ends when the grid reaches the slice end, so the final grid point
                ' is usually left to this fill. Example: 5 points over 1 ms write 0, 0.25, 0.5 and
                ' 0.75; the fill then adds 1.0 with the value from 0.75 and sets the error string.
                For counter_z = UBound(SignalTimeNewSample_Array_x) To 0 Step -1
                    If SignalTimeNewSample_Array_x(counter_z) <> 0 Then
                        Exit For
                    End If
                Next counter_z

                Dim letzter_y As Decimal = Nothing
                Dim letzter_x As Decimal = Nothing
                letzter_y = SignalTimeNewSample_Array_y(counter_z)
                letzter_x = SignalTimeNewSample_Array_x(counter_z) - SignalTimeNewSample_Array_x(counter_z - 1)
                For counter_m = counter_z + 1 To UBound(SignalTimeNewSample_Array_x)
                    SignalTimeNewSample_Array_x(counter_m) = SignalTimeNewSample_Array_x(counter_m - 1) + letzter_x
                    SignalTimeNewSample_Array_y(counter_m) = letzter_y
                Next counter_m

                If counter_z <> UBound(SignalTimeNewSample_Array_x) Then
                    Fehler_beim_Resample = "data array correction.."
                End If
                If SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = 0 Then
                    SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x)) = SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) + (SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 1) - SignalTimeNewSample_Array_x(UBound(SignalTimeNewSample_Array_x) - 2))
                    SignalTimeNewSample_Array_y(UBound(SignalTimeNewSample_Array_y)) = Auswertung_Data_y(UBound(Auswertung_Data_y))
                End If
            End If

            Main_Window_for_FFT.Label1_dBuV.Text = "sampling, ende"
            Main_Window_for_FFT.Label1_dBuV.Refresh()
            Main_Window_for_FFT.ProgressBar1_dBuV.Value = 0
            Dim Sampling_Rate_New_fkt As Double = Nothing
            Dim z_zoom As Integer = Nothing
            Sampling_Rate_New_fkt = 0
            z_zoom = 25 ''bereich in dem interpoliert werden soll

        End If
    End Sub

    '###############################################################
    ' Fenstern Signaldaten 
    '###############################################################
    Public Sub Korrektur_durch_Fenster_neu_x_y(ByVal x_SignalTimeNewSample_Array() As Decimal, ByVal y_SignalTimeNewSample_Array() As Decimal, ByVal fenster As String, ByVal Array_Start As Double, ByVal Array_Ende As Double, ByVal Array_Size As Double, ByRef Fenster_Real_in() As Decimal, ByRef Fenster_Imag_in() As Decimal)
        ' Applies the taper named by fenster to the y values from Array_Start to Array_Ende,
        ' writing weighted real parts from index 0 into Fenster_Real_in and zeros into
        ' Fenster_Imag_in. Both outputs must already hold Array_Ende - Array_Start + 1 elements,
        ' because they are not resized here.
        Dim a, fenster_kaiser, io_beta_a, io_beta_a_1 As Decimal
        Dim arrayI As Double

        Main_Window_for_FFT.Label1_dBuV.Text = "Filter Zeitsignal : " & fenster & " , start....."
        Main_Window_for_FFT.Label1_dBuV.Refresh()
        Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = CType(Array_Start, Integer)
        Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = CType(Array_Ende, Integer)
        ' Array_Size becomes N-1, so the cosine argument reaches 2π at the last sample and each
        ' taper is symmetric; the caller passes the point count as Array_Size.
        Array_Size = Array_Size - 1

        ''zeitdaten fenstern

        Select Case fenster
            ' Welch: 1 - ((i - (N-1)/2) / ((N-1)/2))², which is 0 at both ends and 1 in the
            ' centre. Example N = 5: i = 0 gives 0, i = 1 gives 0.75 and i = 2 gives 1.
            Case "Welch"
                ' In every case the input is read at its absolute index arrayI, while the output
                ' index starts at 0.
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    a = (arrayI - Array_Start) - (0.5 * Array_Size)
                    a = a / (0.5 * Array_Size)
                    a = 1 - (a * a)

                    ''fenstern
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0

                    arrayI = arrayI + 1
                Loop

            ' Hanning: 1 - (0.5 + 0.5·cos) equals 0.5 - 0.5·cos(2πi/(N-1)), which is 0 at the ends
            ' and 1 in the centre.
            Case "Hanning"
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    a = (2 * Math.PI * (arrayI - Array_Start)) / (Array_Size)
                    a = 0.5 + (0.5 * Math.Cos(a))
                    a = 1 - a
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0

                    arrayI = arrayI + 1
                Loop
            ' Hamming: 0.54 - 0.46·cos(2πi/(N-1)), which is 0.08 at the ends and 1 in the centre.
            Case "Hamming"
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    a = (2 * Math.PI * (arrayI - Array_Start)) / (Array_Size)
                    a = 0.54 - (0.46 * Math.Cos(a))
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0
                    arrayI = arrayI + 1
                Loop
            ' Blackman: 1 - (0.58 + 0.5·cos - 0.08·cos2) equals 0.42 - 0.5·cos + 0.08·cos2. The
            ' ends give 1 - 1 = 0 and the centre gives 1 - 0 = 1.
            Case "Blackman"
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    a = (2 * Math.PI * (arrayI - Array_Start)) / (Array_Size)
                    a = 0.58 + 0.5 * Math.Cos(2 * Math.PI * (arrayI - Array_Start) / (Array_Size)) - 0.08 * Math.Cos(2 * 2 * Math.PI * (arrayI - Array_Start) / (Array_Size))
                    a = 1 - a
                    ''fenstern
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0
                    arrayI = arrayI + 1
                Loop

            ' Four-term cosine sum: 0.00006 at the ends and 1.0 in the centre.
            Case "Blackman 4th order"
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    a = 0.35875 - 0.48829 * Math.Cos(2 * Math.PI * (arrayI - Array_Start) / (Array_Size)) + 0.14128 * Math.Cos(2 * 2 * Math.PI * (arrayI - Array_Start) / (Array_Size)) - 0.01168 * Math.Cos(3 * 2 * Math.PI * (arrayI - Array_Start) / (Array_Size))
                    ''fenstern
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0
                    arrayI = arrayI + 1
                Loop

            ' Three-term cosine sum with the coefficients as written: -0.0418 at the ends and
            ' 1.000001 in the centre, so the edge samples change sign.
            Case "Flat Top"
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    a = 0.2810639 - 0.5208972 * Math.Cos(2 * Math.PI * (arrayI - Array_Start) / (Array_Size)) + 0.1980399 * Math.Cos(2 * 2 * Math.PI * (arrayI - Array_Start) / (Array_Size))

                    ''fenstern
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0
                    arrayI = arrayI + 1
                Loop

            ' Kaiser with β = a·π: I0(β·sqrt(1 - (2i/(N-1) - 1)²)) / I0(β), which is 1 in the
            ' centre and 1/I0(β) at the ends. The denominator does not depend on i.
            Case "Kaiser a = 6"

                fenster_kaiser = 6
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    io_beta_a = ModifiedBesselI0(fenster_kaiser * Math.PI * Math.Sqrt(1 - ((2 * (arrayI - Array_Start) / (Array_Size) - 1) * (2 * (arrayI - Array_Start) / (Array_Size) - 1))))
                    io_beta_a_1 = ModifiedBesselI0(Math.PI * fenster_kaiser)

                    ''fenstern
                    a = io_beta_a / io_beta_a_1
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0

                    arrayI = arrayI + 1
                Loop

            ' Same formula with a = 18, so β ≈ 56.5 and the taper falls off faster toward the ends
            ' than with a = 6.
            Case "Kaiser a = 18"

                fenster_kaiser = 18
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    io_beta_a = ModifiedBesselI0(fenster_kaiser * Math.PI * Math.Sqrt(1 - (((2 * (arrayI - Array_Start) / Array_Size) - 1) * ((2 * (arrayI - Array_Start) / Array_Size) - 1))))
                    io_beta_a_1 = ModifiedBesselI0(Math.PI * fenster_kaiser)
                    a = io_beta_a / io_beta_a_1
                    ''fenstern
                    Fenster_Real_in(arrayI - Array_Start) = a * y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0

                    arrayI = arrayI + 1
                Loop

            ' Any other name, including an empty one, copies the samples unchanged (a rectangular
            ' window).
            Case Else
                arrayI = Array_Start
                Do Until arrayI > Array_Ende
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = CType(arrayI, Integer)
                    ''''fenstern
                    Fenster_Real_in(arrayI - Array_Start) = y_SignalTimeNewSample_Array(arrayI)
                    Fenster_Imag_in(arrayI - Array_Start) = 0
                    arrayI = arrayI + 1
                Loop
        End Select

        Main_Window_for_FFT.Label1_dBuV.Text = "Filter Zeitfenster, ende"
        Main_Window_for_FFT.Label1_dBuV.Refresh()
    End Sub


    '#################################################################################################
    '#################################################################################################
    ' ###############################################################
    ' langsame FFT-Subroutine --> zum Test
    ' ###############################################################
    '#################################################################################################

    Public Sub FFT_langsam_1_neu_X_Y(ByVal x_Time_Data() As Double, ByVal y_Time_Data() As Double, ByVal Daten_Simulation_Array As Array, ByRef x_SignalFrequenz_Out_Array() As Decimal, ByRef y1_SignalFrequenz_Out_Array() As Decimal, ByRef y2_SignalFrequenz_Out_Array() As Decimal, ByRef y3_SignalFrequenz_Out_Array() As Decimal, ByRef y4_SignalFrequenz_Out_Array() As Decimal, ByRef Error_in_FFT As Boolean)
        Dim counter_i As Integer
        Dim maximale_Bandbreite As Decimal
        Dim AbtastzeitNew As Decimal
        Dim TimeNewStart, TimeNewEnde As Decimal
        Dim Windows_max_check_count As Integer
        Main_Window_for_FFT.Log_Data_TextBox.AppendText("Bearbeite Signal : " & Variablen.Knoten_Text & CType(DateTime.Now, String) & vbNewLine)
        Dim max_window_chekck As Boolean = False
        Dim max_window_numbers As Integer = 5
        Dim counter_k As Integer
        Dim Abtastrate As Decimal
        ' The optional window limit must be numeric and at least 5; otherwise an error is logged
        ' and the method returns before any output is assigned. For example, entering 3 logs the
        ' minimum error.
        If Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked = True Then
            If IsNumeric(Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text) = True Then
                If CInt(Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text) >= 5 Then
                    max_window_chekck = True
                    max_window_numbers = CInt(Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text)
                Else
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("error, min number for max windows is 5" & vbNewLine)
                    Exit Sub
                End If
            Else
                Main_Window_for_FFT.Log_Data_TextBox.AppendText("error, no valid number for max windows" & vbNewLine)
                Exit Sub
            End If
        End If

        ' dB offset added to every output level; its value is chosen below from the window name.
        Dim vor_faktor As Decimal = 0

        Main_Window_for_FFT.Log_Data_TextBox.AppendText("start slow FFT...." & vbNewLine)

        ' Each result array starts with one slot. The last slot is always the next write position:
        ' it is filled, then the array grows by one.
        Dim strValues_f_erg(0) As Decimal
        Dim strValues_Bc9_erg(0) As Decimal
        Dim strValues_BavT_erg(0) As Decimal
        Dim strValues_Bav_erg(0) As Decimal
        Dim strValues_BRms_erg(0) As Decimal
        Dim Auswertezeit As Decimal = 0

        ' UBound of the two-dimensional table gives the last row. Columns used: 0 and 1 are the
        ' start and stop frequency (×1e6 for Hz), 2 the bandwidth (×1000 for Hz), 3 the bin
        ' spacing (×1000 for Hz) and 4 the window name; 5 appears only in the end test, and 6 is
        ' written back.
        For counter_z = 0 To UBound(Daten_Simulation_Array)
            ''''''auswerten start und enden check
            If Daten_Simulation_Array(counter_z, 0) = "" OrElse Daten_Simulation_Array(counter_z, 1) = "" OrElse (Daten_Simulation_Array(counter_z, 2) = "" And CDbl(Daten_Simulation_Array(counter_z, 5)) = 0) Then
                Exit For
            Else
                Dim AbtastZeitArrayMS As Decimal
                Dim AbtastZeitArrayMS_min As Decimal

                ' The minimum record length is four periods of the bandwidth: 9 kHz gives 4/9000 ≈
                ' 0.444 ms. A shorter record only logs a warning, and processing continues.
                AbtastZeitArrayMS_min = CType(Daten_Simulation_Array(counter_z, 2), Decimal)
                AbtastZeitArrayMS_min = CType(CDbl(AbtastZeitArrayMS_min) * 1000, Decimal)
                AbtastZeitArrayMS_min = 1 / CType(AbtastZeitArrayMS_min, Decimal)
                AbtastZeitArrayMS_min = CType(AbtastZeitArrayMS_min, Decimal) * 4
                Dim AbtastZeitArrayMS_min_new_time_a As Decimal
                AbtastZeitArrayMS_min_new_time_a = CType(x_Time_Data(UBound(x_Time_Data)), Decimal)

                If AbtastZeitArrayMS_min > AbtastZeitArrayMS_min_new_time_a Then
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("Zeitsignal zu klein, für Bandbreite !" & vbNewLine)
                End If

                Dim bandbreite As Decimal
                bandbreite = CDbl(Daten_Simulation_Array(counter_z, 2)) * 1000

                ' (2/BW)/(1/fstop) equals 2·fstop/BW. Example: a stop of 30 MHz and a bandwidth of
                ' 9 kHz give about 6666.7.
                AbtastZeitArrayMS = (1 / (bandbreite / 2)) / (1 / (CDbl(Daten_Simulation_Array(counter_z, 1)) * 1000000))

                ' Finds the smallest power of two above that value, 8192 in the example. The loop
                ' body runs at least once, so the result is at least 1.
                counter_k = 0
                Do
                    Abtastrate = 2 ^ counter_k
                    counter_k = counter_k + 1
                    My.Application.DoEvents()
                Loop While Abtastrate <= AbtastZeitArrayMS

                ''dBuV_over_Sampling_slow_Algo
                AbtastZeitArrayMS = Abtastrate * 4
                ' Only this product is kept, scaled by the integer in the over-sampling box; a
                ' factor of 4 gives 32768. The length stays a power of two, as FFT_neu_x_y
                ' expects, as long as the factor is a power of two.
                AbtastZeitArrayMS = Abtastrate * CType(Main_Window_for_FFT.dBuV_over_Sampling_slow_Algo_Text.Text, Integer)

                ' The length is raised to at least 65536 and then doubled, so each window is
                ' resampled to at least 131072 points.
                If CType(AbtastZeitArrayMS, Double) < 65536 Then
                    AbtastZeitArrayMS = 65536
                End If

                AbtastZeitArrayMS = AbtastZeitArrayMS * 2

                ' The spectrum arrays cover bins 0 .. N/2-1, the half of the transform that is not
                ' mirrored for real input. They are declared without a type, so they are Object
                ' arrays.
                Dim x_SignalFrequenzNew_Array(0 To AbtastZeitArrayMS / 2 - 1)
                Dim strValues_quasi_max(0 To AbtastZeitArrayMS / 2 - 1)
                Dim strValues_Bav(0 To AbtastZeitArrayMS / 2 - 1)
                Dim strValues_Bav_T(0 To AbtastZeitArrayMS / 2 - 1)
                Dim strValues_Brms(0 To AbtastZeitArrayMS / 2 - 1)

                ' The start value of -1000 lies below any magnitude, so the first window always
                ' replaces it.
                For counter_i = 0 To UBound(x_SignalFrequenzNew_Array)
                    strValues_quasi_max(counter_i) = -1000
                    strValues_Bav(counter_i) = -1000
                Next counter_i

                ' Windows are 2/BW long and advance by 1/BW, so neighbouring windows overlap by
                ' half. Example at 9 kHz: a hop of 111.1 µs and a length of 222.2 µs.
                AbtastzeitNew = 1 / bandbreite
                maximale_Bandbreite = bandbreite / 2
                Auswertezeit = 1 / maximale_Bandbreite

                ''set sampling rate in cell
                Daten_Simulation_Array(counter_z, 6) = CType(bandbreite / 1000, String)

                Windows_max_check_count = 0

                ''''''''''''zeitfenster durchzählen
                Main_Window_for_FFT.Label2_dBuV.Visible = True
                Main_Window_for_FFT.ProgressBar2_dBuV.Visible = True
                Windows_max_check_count = 0
                ' A dry run with the same start/end stepping as the processing loop, used only to
                ' count windows. It ends when count + 2 reaches the record end divided by the hop,
                ' rounded; a 10 ms record at 9 kHz gives 90, so 88 windows.
                Do
                    My.Application.DoEvents()
                    If Windows_max_check_count = 0 Then
                        TimeNewStart = 0
                        TimeNewEnde = Auswertezeit
                    Else
                        TimeNewStart = AbtastzeitNew + TimeNewStart
                        TimeNewEnde = Auswertezeit + TimeNewStart
                    End If
                    Windows_max_check_count = Windows_max_check_count + 1
                Loop Until (Windows_max_check_count + 2) >= CInt(x_Time_Data(UBound(x_Time_Data)) / AbtastzeitNew)

                Main_Window_for_FFT.Label2_dBuV.Text = "berechne Filter- Fenster, start"
                Main_Window_for_FFT.Label2_dBuV.Refresh()
                Main_Window_for_FFT.ProgressBar2_dBuV.Minimum = 0
                Main_Window_for_FFT.ProgressBar2_dBuV.Maximum = Windows_max_check_count + 5
                Dim Windows_max_check_count_max As Integer = Windows_max_check_count
                ' When the limit is smaller than the counted windows, the count is cut to the
                ' limit.
                If max_window_chekck = True Then
                    If max_window_numbers < Windows_max_check_count Then
                        Main_Window_for_FFT.ProgressBar2_dBuV.Maximum = max_window_numbers + 1
                        Windows_max_check_count_max = max_window_numbers
                        Windows_max_check_count = Windows_max_check_count_max
                    End If
                End If

                ''fft results für jede Frequenz und jedes Zeitfenster
                Dim fftresults(,) As Object = New Object(1, 1) {}
                ' fftresults holds the magnitude of every bin for every window, with one row per
                ' bin and one column per window, plus one extra column. If allocation fails, the
                ' progress controls are hidden and the method returns without assigning the
                ' outputs.
                Try
                    ReDim fftresults(0 To UBound(x_SignalFrequenzNew_Array), 0 To Windows_max_check_count)
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("ReDim fftresults(UBound(x_SignalFrequenzNew_Array), Aktuelles_Fenster)" & vbNewLine)
                Catch ex As Exception
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("memory full , to many sample windows....reduce time length !!" & vbNewLine)
                    Main_Window_for_FFT.Label1_dBuV.Visible = False
                    Main_Window_for_FFT.ProgressBar1_dBuV.Visible = False
                    Main_Window_for_FFT.Label2_dBuV.Visible = False
                    Main_Window_for_FFT.ProgressBar2_dBuV.Visible = False
                    Exit Sub
                End Try

                ''rechteck fenster
                Windows_max_check_count = 0
                Do
                    My.Application.DoEvents()
                    If Windows_max_check_count = 0 Then
                        TimeNewStart = 0
                        TimeNewEnde = Auswertezeit
                    Else
                        TimeNewStart = AbtastzeitNew + TimeNewStart
                        TimeNewEnde = Auswertezeit + TimeNewStart
                    End If

                    Main_Window_for_FFT.Label2_dBuV.Text = "berechne Filter- Fenster, " & Windows_max_check_count.ToString & " / " & Windows_max_check_count_max & " BW: " & CType(bandbreite / 1000, String) & "kHz"
                    Main_Window_for_FFT.ProgressBar2_dBuV.Value = Windows_max_check_count

                    Main_Window_for_FFT.Label2_dBuV.Refresh()
                    My.Application.DoEvents()
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("Fenster nr.: " & Windows_max_check_count & vbNewLine)
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("time start : " & TimeNewStart & vbNewLine)
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("time ende : " & TimeNewEnde & vbNewLine)
                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("sample punkte : " & AbtastZeitArrayMS & vbNewLine)
                    Dim x_SignalTimeNewSample_Array() As Decimal = Nothing
                    Dim y_SignalTimeNewSample_Array() As Decimal = Nothing
                    Dim Fehler_beim_Resample As String = ""
                    ' Resamples the window onto AbtastZeitArrayMS points, with times starting at
                    ' 0.
                    Signal_Daten_Fenster_sampeln_neu(x_Time_Data, y_Time_Data, TimeNewStart, TimeNewEnde, AbtastZeitArrayMS, True, -1, x_SignalTimeNewSample_Array, y_SignalTimeNewSample_Array, Fehler_beim_Resample)
                    ' Any non-empty message is logged, including the tail-fill notice that the
                    ' resampler sets routinely, and processing continues.
                    If Fehler_beim_Resample <> "" Then
                        Main_Window_for_FFT.Log_Data_TextBox.AppendText("Error in re sapling" & vbNewLine)
                    End If

                    ' Buffers for the windowed real part and the zero imaginary part; FFT_neu_x_y
                    ' later overwrites both in place.
                    Dim x_SignalTimeNewSample_Out_Array(UBound(x_SignalTimeNewSample_Array)) As Decimal
                    Dim y_SignalTimeNewSample_Out_Array(UBound(y_SignalTimeNewSample_Array)) As Decimal

                    ''Fenster mit Zeitdaten rechnen
                    Select Case Daten_Simulation_Array(counter_z, 4)
                        ' Picks the dB offset for the window; in cases with two assignments, the
                        ' second value is the one used.
                        Case "Welch"
                            vor_faktor = 0.5
                            vor_faktor = -3

                        Case "Hanning"
                            vor_faktor = 3
                            vor_faktor = 0
                        Case "Hamming"
                            vor_faktor = 1.37
                            vor_faktor = -0.5

                        Case "Blackman"
                            vor_faktor = 1.8

                        Case "Blackman 4th order"
                            vor_faktor = 6

                        Case "Flat Top"
                            vor_faktor = 8
                            vor_faktor = 21

                        Case "Kaiser a = 6"
                            vor_faktor = 8 '''''quellen Kaiser beta 6 und 18 englisch wiki
                            vor_faktor = 3

                        Case "Kaiser a = 18"
                            vor_faktor = 10
                            vor_faktor = 6

                        Case Else
                            vor_faktor = -6
                    End Select

                    ' Start 0, end UBound and size UBound + 1 taper the whole buffer with a
                    ' denominator of N-1.
                    Korrektur_durch_Fenster_neu_x_y(x_SignalTimeNewSample_Array, y_SignalTimeNewSample_Array, Daten_Simulation_Array(counter_z, 4), 0, UBound(x_SignalTimeNewSample_Array), UBound(x_SignalTimeNewSample_Array) + 1, x_SignalTimeNewSample_Out_Array, y_SignalTimeNewSample_Out_Array)

                    ''''''''''''''''''berechne mittels FFT
                    Main_Window_for_FFT.Label1_dBuV.Text = "FFT, start......"
                    Main_Window_for_FFT.Label1_dBuV.Refresh()
                    FFT_neu_x_y(x_SignalTimeNewSample_Out_Array, y_SignalTimeNewSample_Out_Array)
                    Main_Window_for_FFT.Label1_dBuV.Text = "FFT, ende"
                    Main_Window_for_FFT.Label1_dBuV.Refresh()

                    ''''''''''''''''''berechne frequenzdaten
                    Dim y_berechnung As Decimal
                    Dim counter_a As Integer = 0
                    Main_Window_for_FFT.Label1_dBuV.Visible = True
                    Main_Window_for_FFT.Label1_dBuV.Text = "Berechne Frequenzdaten, start......"
                    Main_Window_for_FFT.Label1_dBuV.Refresh()
                    Main_Window_for_FFT.ProgressBar1_dBuV.Visible = True

                    Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = 0
                    Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenzNew_Array)


                    ' For each bin, the magnitude of the complex result is doubled except at bin
                    ' 0, to fold in the mirrored half, then divided by (N-1)/2 and by √2. Example:
                    ' a real part of 3 and an imaginary part of 4 at a nonzero bin give 10 before
                    ' the division.
                    For counter_a = 0 To UBound(x_SignalFrequenzNew_Array)
                        Main_Window_for_FFT.ProgressBar1_dBuV.Value = counter_a
                        y_berechnung = CType(Math.Sqrt((x_SignalTimeNewSample_Out_Array(counter_a) * x_SignalTimeNewSample_Out_Array(counter_a)) + (y_SignalTimeNewSample_Out_Array(counter_a) * y_SignalTimeNewSample_Out_Array(counter_a))), Decimal)

                        If counter_a <> 0 Then
                            y_berechnung = y_berechnung * 2
                        End If
                        y_berechnung = CType(y_berechnung / (UBound(x_SignalTimeNewSample_Array) / 2) / Math.Sqrt(2), Decimal)

                        ''''must be here, else min values wrong result, y_berechune is changing with the counter, in case of min (quasi min hold)
                        fftresults(counter_a, Windows_max_check_count) = y_berechnung

                        ' Bin frequency in Hz, from the bin spacing in column 3.
                        x_SignalFrequenzNew_Array(counter_a) = Daten_Simulation_Array(counter_z, 3) * counter_a * 1000 ''in Hz
                        ' Peak hold across windows.
                        If y_berechnung > strValues_quasi_max(counter_a) Then
                            strValues_quasi_max(counter_a) = y_berechnung
                        End If

                        ''''''''''''''''''''''''''Av
                        If Windows_max_check_count = 0 Then
                            ' The first window starts the sum and the sum of squares, and later
                            ' windows add to them; both are divided by the window count after the
                            ' loop. Bav_T is set to 1e-6, which becomes 0 dB unless the detector
                            ' overwrites it.
                            strValues_Bav(counter_a) = y_berechnung
                            strValues_Bav_T(counter_a) = 0.000001
                            strValues_Brms(counter_a) = y_berechnung ^ 2

                        Else
                            strValues_Bav(counter_a) = strValues_Bav(counter_a) + y_berechnung
                            strValues_Bav_T(counter_a) = 0.000001
                            strValues_Brms(counter_a) = strValues_Brms(counter_a) + y_berechnung ^ 2
                        End If

                    Next

                    Main_Window_for_FFT.Log_Data_TextBox.AppendText("Berechne Frequenzdaten, end" & vbNewLine)
                    Main_Window_for_FFT.Label1_dBuV.Refresh()
                    Windows_max_check_count = Windows_max_check_count + 1
                    ' Stops once the limit is reached; otherwise the end test matches the dry run.
                    If max_window_chekck = True Then
                        If Windows_max_check_count >= max_window_numbers Then
                            Exit Do
                        End If
                    End If
                Loop Until (Windows_max_check_count + 2) >= CInt(x_Time_Data(UBound(x_Time_Data)) / AbtastzeitNew)

                Dim counter_f As Integer
                ' counter_f, the number of processed windows, is the divisor for the mean and the
                ' RMS value.
                counter_f = Windows_max_check_count

                If counter_f = 0 Then
                    MessageBox.Show("error, window number = 0", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Error_in_FFT = True
                    Exit Sub
                End If

                ' The detector chain runs only when this checkbox is checked.
                If Main_Window_for_FFT.qp_slow_CheckBox.CheckState = CheckState.Checked Then

                    Main_Window_for_FFT.Label1_dBuV.Visible = True
                    Main_Window_for_FFT.Label1_dBuV.Text = "Berechne Quasi- Peak , start......"
                    Main_Window_for_FFT.Label1_dBuV.Refresh()
                    Main_Window_for_FFT.ProgressBar1_dBuV.Visible = True
                    Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = 0
                    Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenzNew_Array)
                    ''Sampel Periode
                    Dim SampleRate_time_step As Decimal  ''sampe perdiode p in sec

                    ' Only the last assignment is kept, so the detector step is the window hop
                    ' AbtastzeitNew, converted to ms to match the millisecond time constants.
                    SampleRate_time_step = AbtastZeitArrayMS / AbtastzeitNew
                    SampleRate_time_step = AbtastzeitNew / AbtastZeitArrayMS
                    SampleRate_time_step = AbtastzeitNew

                    SampleRate_time_step = SampleRate_time_step * 1000 ''in ms damit die Zeitkonstanten richtig sind

                    ''''' CHARGE
                    ''''charge quasi peak ms
                    Dim T_c As Decimal
                    ' Each coefficient 1 - exp(-Δt/T) is the step of a first-order filter, y += (x
                    ' - y)·a. With T_c = 0.8·Δt, a_c = 1 - exp(-1.25) ≈ 0.713 for any bandwidth.
                    T_c = CType(SampleRate_time_step, Decimal) * 0.8
                    Dim a_c As Decimal
                    a_c = CType(1 - Math.Exp(CType(-SampleRate_time_step, Decimal) / CType(T_c, Decimal)), Decimal)

                    ''''' CHARGE
                    ''''charge Av ms
                    Dim T_c_Av As Decimal
                    ' T_c_Av is 1 ms; at 9 kHz, Δt ≈ 0.111 ms and a_c_Av ≈ 0.105. The 0.1 ms floor
                    ' has no effect for this constant.
                    T_c_Av = CType(1, Decimal)
                    If CType(T_c_Av, Double) < 0.1 Then
                        T_c_Av = 0.1
                    End If

                    Dim a_c_Av As Decimal
                    a_c_Av = CType(1 - Math.Exp(CType(-SampleRate_time_step, Decimal) / CType(T_c_Av, Decimal)), Decimal)

                    ''''' DISCHARGE
                    ''''Discharge Shield ms
                    Dim T_d_shield As Decimal
                    ' A 160 ms discharge gives a_d_shield ≈ 0.000694 at 9 kHz.
                    T_d_shield = 160
                    If CType(T_d_shield, Double) < 0.1 Then
                        T_d_shield = 0.1
                    End If

                    Dim a_d_shield As Decimal
                    a_d_shield = CType(1 - Math.Exp(CType(-SampleRate_time_step, Decimal) / CType(T_d_shield, Decimal)), Decimal)


                    ''''' DISCHARGE
                    ''''Discharge Quasi peak ms
                    Dim T_d As Decimal
                    ' Also 160 ms; the zero and floor checks have no effect for this value, so a_d
                    ' equals a_d_shield.
                    T_d = 160
                    If T_d = 0 Then
                        T_d = 100
                    End If

                    If CType(T_d, Double) < 0.1 Then
                        T_d = 0.1
                    End If
                    Dim a_d As Decimal
                    a_d = CType(1 - Math.Exp(CType(-SampleRate_time_step, Decimal) / CType(T_d, Decimal)), Decimal)

                    Dim C_f_old As Decimal

                    C_f_old = -1000000000000

                    '''''''''''''''''''''''''''''''quasiMax
                    Dim Shield_Bc9_lin As Decimal
                    Dim Shield_BavT_lin As Decimal
                    Dim Shield_Bav_lin As Decimal
                    Dim Shield_Brms_lin As Decimal
                    Dim T_d_Bav As Decimal
                    ' For each bin, the window magnitudes run in time order through a chain.
                    ' Shield_Bc9_lin follows the input with a_c. Shield_BavT_lin charges toward it
                    ' with a_c_Av while it is above, and otherwise discharges with a_d_shield.
                    ' Shield_Bav_lin smooths that with a_d, and Shield_Brms_lin keeps the maximum
                    ' of Shield_Bav_lin. Only the final Shield_BavT_lin is stored, and every state
                    ' restarts at 0 for each bin.
                    Dim fft_result_filter As Decimal

                    ''''''quasi peak and Av
                    For counter_q As Integer = 0 To UBound(x_SignalFrequenzNew_Array)

                        Main_Window_for_FFT.ProgressBar1_dBuV.Value = counter_q

                        ''''''''''''RBW 9kHz
                        Shield_Bc9_lin = 0
                        Shield_BavT_lin = 0
                        Shield_Bav_lin = 0
                        Shield_Brms_lin = 0

                        '''''''''' MAX LIN nach Start von neuer Frequenz
                        For counter_i = 0 To UBound(fftresults, 2) - 1
                            ' UBound - 1 is the last column written, since fftresults has one
                            ' column more than the windows processed: 88 windows give columns
                            ' 0..88, and this loop reads 0..87.
                            fft_result_filter = CType(fftresults(counter_q, counter_i), Decimal)
                            ''''' 9pK   charge detektor

                            ''''quasi peak
                            Shield_Bc9_lin = Shield_Bc9_lin + ((fft_result_filter - Shield_Bc9_lin) * (a_c / 1))

                            If Shield_Bc9_lin > Shield_BavT_lin Then
                                T_d_Bav = a_c_Av
                            Else
                                T_d_Bav = a_d_shield
                            End If

                            Shield_BavT_lin = Shield_BavT_lin + ((Shield_Bc9_lin - Shield_BavT_lin) * (T_d_Bav / 1))
                            Shield_Bav_lin = Shield_Bav_lin + ((Shield_BavT_lin - Shield_Bav_lin) * (a_d / 1))
                            If Shield_Bav_lin > Shield_Brms_lin Then
                                Shield_Brms_lin = Shield_Bav_lin
                            End If
                        Next
                        ''AV 9khz
                        strValues_Bav_T(counter_q) = Shield_BavT_lin
                        ' Bins above the stop frequency keep their earlier value.
                        If CType(Daten_Simulation_Array(counter_z, 1), Double) * 1000000 < x_SignalFrequenzNew_Array(counter_q) Then
                            Exit For
                        End If
                    Next
                    Main_Window_for_FFT.Label1_dBuV.Text = "Berechne Quasi- Peak , ende"
                End If

                Main_Window_for_FFT.ProgressBar1_dBuV.Value = 0

                Main_Window_for_FFT.Label1_dBuV.Text = "erstelle Daten , start....."
                Main_Window_for_FFT.Label1_dBuV.Refresh()
                Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = 0
                Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenzNew_Array)
                Threading.Thread.Sleep(50)

                ' Final pass per bin: mean = sum / counter_f and RMS = sqrt(mean of squares). Each
                ' value then becomes 20·log10(v / 1e-6), so v = 1e-3 gives 60.
                For counter_i = 0 To UBound(x_SignalFrequenzNew_Array)
                    Main_Window_for_FFT.ProgressBar1_dBuV.Value = counter_i

                    x_SignalFrequenzNew_Array(counter_i) = Daten_Simulation_Array(counter_z, 3) * counter_i * 1000 ''kHz
                    strValues_Bav(counter_i) = strValues_Bav(counter_i) / counter_f

                    strValues_Bav_T(counter_i) = strValues_Bav_T(counter_i)
                    ''''brms mittelwert bilden
                    strValues_Brms(counter_i) = Math.Sqrt(CType((strValues_Brms(counter_i) / counter_f), Double))

                    ''logp quasi peak
                    strValues_quasi_max(counter_i) = 20 * (Math.Log(CDbl(strValues_quasi_max(counter_i) / 0.000001)) / Math.Log(10))
                    strValues_Bav(counter_i) = 20 * (Math.Log(CDbl(strValues_Bav(counter_i) / 0.000001)) / Math.Log(10))
                    strValues_Bav_T(counter_i) = 20 * (Math.Log(CDbl(strValues_Bav_T(counter_i) / 0.000001)) / Math.Log(10))
                    strValues_Brms(counter_i) = 20 * (Math.Log(CDbl(strValues_Brms(counter_i) / 0.000001)) / Math.Log(10))

                    ' Keeps bins with start < f ≤ stop, where both limits are in MHz and converted
                    ' to Hz.
                    If (CDbl(Daten_Simulation_Array(counter_z, 0)) * 1000000 < x_SignalFrequenzNew_Array(counter_i)) And (CDbl(Daten_Simulation_Array(counter_z, 1)) * 1000000 >= x_SignalFrequenzNew_Array(counter_i)) Then
                        ''FFT basis arrays
                        strValues_f_erg(UBound(strValues_f_erg)) = x_SignalFrequenzNew_Array(counter_i) / 1000000.0
                        ' Writes into the free last slot, with the frequency converted from Hz
                        ' back to MHz, then grows each array by one. Mapping: Bc9 receives the
                        ' peak hold, BavT the mean, Bav the detector value and BRms the RMS value,
                        ' each plus vor_faktor.
                        strValues_Bc9_erg(UBound(strValues_Bc9_erg)) = strValues_quasi_max(counter_i) + vor_faktor ''' korrigierung durch fenster
                        strValues_BavT_erg(UBound(strValues_BavT_erg)) = strValues_Bav(counter_i) + vor_faktor ''' korrigierung durch fenster
                        strValues_Bav_erg(UBound(strValues_Bav_erg)) = strValues_Bav_T(counter_i) + vor_faktor ''' korrigierung durch fenster
                        strValues_BRms_erg(UBound(strValues_BRms_erg)) = strValues_Brms(counter_i) + vor_faktor ''' korrigierung durch fenster

                        ReDim Preserve strValues_f_erg(0 To UBound(strValues_f_erg) + 1)
                        ReDim Preserve strValues_Bc9_erg(0 To UBound(strValues_Bc9_erg) + 1)
                        ReDim Preserve strValues_BavT_erg(0 To UBound(strValues_BavT_erg) + 1)
                        ReDim Preserve strValues_Bav_erg(0 To UBound(strValues_Bav_erg) + 1)
                        ReDim Preserve strValues_BRms_erg(0 To UBound(strValues_BRms_erg) + 1)

                    End If

                    ' Bin frequencies rise with the index, so the scan stops at the first bin
                    ' above the stop frequency.
                    If CDbl(Daten_Simulation_Array(counter_z, 1)) * 1000000 < x_SignalFrequenzNew_Array(counter_i) Then
                        Exit For
                    End If
                Next
                Main_Window_for_FFT.Label1_dBuV.Text = "erstelle Daten , ende"
                Main_Window_for_FFT.Label1_dBuV.Refresh()
                ' After each row, one more slot is added and zeroed. The old free slot stays 0 and
                ' separates this row's bins from the next row's, and the new slot becomes the next
                ' write position. Example: 3 bins leave 3 values, a 0 entry and a free slot.
                ReDim Preserve strValues_f_erg(0 To UBound(strValues_f_erg) + 1)
                ReDim Preserve strValues_Bc9_erg(0 To UBound(strValues_Bc9_erg) + 1)
                ReDim Preserve strValues_BavT_erg(0 To UBound(strValues_BavT_erg) + 1)
                ReDim Preserve strValues_Bav_erg(0 To UBound(strValues_Bav_erg) + 1)
                ReDim Preserve strValues_BRms_erg(0 To UBound(strValues_BRms_erg) + 1)

                strValues_f_erg(UBound(strValues_f_erg)) = 0
                strValues_Bc9_erg(UBound(strValues_Bc9_erg)) = 0
                strValues_BavT_erg(UBound(strValues_BavT_erg)) = 0
                strValues_Bav_erg(UBound(strValues_Bav_erg)) = 0
                strValues_BRms_erg(UBound(strValues_BRms_erg)) = 0
            End If
        Next

        ' Drops the final free slot, so the result ends with the last row's 0 separator; if no row
        ' was processed, the arrays become empty.
        ReDim Preserve strValues_f_erg(0 To UBound(strValues_f_erg) - 1)
        ReDim Preserve strValues_Bc9_erg(0 To UBound(strValues_Bc9_erg) - 1)
        ReDim Preserve strValues_BavT_erg(0 To UBound(strValues_BavT_erg) - 1)
        ReDim Preserve strValues_Bav_erg(0 To UBound(strValues_Bav_erg) - 1)
        ReDim Preserve strValues_BRms_erg(0 To UBound(strValues_BRms_erg) - 1)


        ' Clone returns shallow copies typed as Object, which are converted to Decimal() when
        ' assigned to the ByRef outputs.
        x_SignalFrequenz_Out_Array = strValues_f_erg.Clone
        y1_SignalFrequenz_Out_Array = strValues_Bc9_erg.Clone
        y2_SignalFrequenz_Out_Array = strValues_BavT_erg.Clone
        y3_SignalFrequenz_Out_Array = strValues_Bav_erg.Clone
        y4_SignalFrequenz_Out_Array = strValues_BRms_erg.Clone

        ' Hides the progress controls shown during processing.
        Main_Window_for_FFT.Label1_dBuV.Visible = False
        Main_Window_for_FFT.ProgressBar1_dBuV.Visible = False
        Main_Window_for_FFT.Label2_dBuV.Visible = False
        Main_Window_for_FFT.ProgressBar2_dBuV.Visible = False

    End Sub

End Module
