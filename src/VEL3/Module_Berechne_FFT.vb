' Turns a sampled time signal into a spectrum in dBµV, one block of output points per row of a
' settings table. Each row goes through the same steps: resample the signal to an even time step,
' cut it into power-of-two windows, weight each window with the named window, transform it in
' place with the radix-2 FFT, and keep per-bin maximum, mean, RMS and quasi-peak values across all
' windows. The fast driver resamples the whole signal once and slides fixed windows over it, with
' or without 50% overlap. The slow driver resamples every window separately and adds a
' charge/discharge quasi-peak detector. Both poll the shared flags FFT_läuft and simulation_exit
' to stop early, and report progress through the Container_dBuV labels and progress bars and the
' Form_Protokol log.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Numerics

''' <summary>
''' Option Strict Off lets this module mix Double, Single, Decimal, Object and string table cells
''' without casts. The Decimal windows take Math results directly, the Object accumulators are
''' compared with Decimals, and string cells are multiplied. All of these depend on the implicit
''' conversions and late binding it allows.
''' </summary>
Module Module_Berechne_FFT

    ''' <summary>
    ''' Modified Bessel function I0 by its power series, the sum of ((x/2)^k / k!)². It stops after
    ''' 100 terms or once a term falls below 1e-8 of the sum.
    ''' </summary>
    Function io_calc(ByVal x As Double) As Double
        Dim y As Double = 0.5 * x
        Dim sum As Double = 1
        Dim term As Double = 1
        Dim i As Integer = 1
        For i = 1 To 100
            term = term * (y / i)
            Dim summand As Double = term * term
            sum = sum + summand
            ' The loop stops once a term drops below 1e-8 of the running sum. For x = 0 the first
            ' summand is 0 and the test 1e-8 - 0 > 0 holds at once, so the result is exactly 1.
            If sum * 1.0E-08 - summand > 0 Then Exit For
        Next i
        io_calc = sum
    End Function

    ''' <summary>
    ''' Multiplies column 1 (the value) of rows Array_Start..Array_Ende of a two-column array by the
    ''' selected window and writes the results from index 0 of the real output. The imaginary output
    ''' is set to zero. Both outputs must already hold at least Array_Ende - Array_Start + 1
    ''' elements. Array_Size is passed ByVal, so the decrement below stays local.
    ''' </summary>
    Sub Korrektur_durch_Fenster(ByVal SignalTimeNewSample_Array As System.Array, ByVal fenster As String, ByVal Array_Start As Double, ByVal Array_Ende As Double, ByVal Array_Size As Double, ByRef Fenster_Real_in As Double(), ByRef Fenster_Imag_in As Double())

        Dim c As Double
        Dim Beta As Single
        Dim b As Double
        ' Dividing by N-1 instead of N places the first sample at phase 0 and the last at 2π when
        ' Array_Ende - Array_Start equals Array_Size - 1, so the weights are symmetric about the
        ' window centre.
        Array_Size = Array_Size - 1

        Select Case fenster
            ' Welch
            Case "Welch"

                For k As Double = Array_Start To Array_Ende
                    ' Example: Array_Size 8 becomes 7, so the half-width is 3.5. The offset 0
                    ' gives c = -1 and weight 0, the offset 7 gives c = 1 and weight 0, and a
                    ' centre offset of 3.5 would give weight 1. This makes a parabola that is zero
                    ' at both ends.
                    c = k - Array_Start - 0.5 * Array_Size
                    c = c / (0.5 * Array_Size)
                    c = 1 - (c * c)
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Hanning"

                For k As Double = Array_Start To Array_Ende
                    c = ((2 * Math.PI) * (k - Array_Start)) / Array_Size
                    c = 0.5 + 0.5 * Math.Cos(c)
                    ' 1 - (0.5 + 0.5·cos) equals 0.5 - 0.5·cos. The weight is 0 at both end
                    ' samples, where cos = 1, and 1 where the phase reaches π.
                    c = 1 - c
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Hamming"

                For k As Double = Array_Start To Array_Ende
                    c = ((2 * Math.PI) * (k - Array_Start)) / Array_Size
                    ' The end samples get 0.54 - 0.46 = 0.08 and the phase-π point gets 0.54 +
                    ' 0.46 = 1, so the edges do not drop to zero.
                    c = 0.54 - 0.46 * Math.Cos(c)
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Blackman"

                For k As Double = Array_Start To Array_Ende
                    c = ((2 * Math.PI) * (k - Array_Start)) / Array_Size
                    c = 0.58 + 0.5 * Math.Cos((2 * Math.PI) * (k - Array_Start) / Array_Size) - 0.08 * Math.Cos((4 * Math.PI) * (k - Array_Start) / Array_Size)
                    ' After the subtraction the weight is 0.42 - 0.5·cos(φ) + 0.08·cos(2φ). At φ =
                    ' 0 that is 0.42 - 0.5 + 0.08 = 0, and at φ = π it is 0.42 + 0.5 + 0.08 = 1.
                    c = 1 - c
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Blackman 4th order"

                For k As Double = Array_Start To Array_Ende
                    ' Four-term cosine sum. At the ends it gives 0.35875 - 0.48829 + 0.14128 -
                    ' 0.01168 = 0.00006, and at the centre the terms add to exactly 1.0.
                    c = 0.35875 - 0.48829 * Math.Cos((2 * Math.PI) * (k - Array_Start) / Array_Size) + 0.14128 * Math.Cos((4 * Math.PI) * (k - Array_Start) / Array_Size) - 0.01168 * Math.Cos((6 * Math.PI) * (k - Array_Start) / Array_Size)
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Flat Top"

                For k As Double = Array_Start To Array_Ende
                    ' Three-term cosine sum. The centre gives 0.2810639 + 0.5208972 + 0.1980399 =
                    ' 1.000001, and the end samples give -0.0417934, so the edge weights here are
                    ' slightly negative.
                    c = 0.2810639 - 0.5208972 * Math.Cos((2 * Math.PI) * (k - Array_Start) / Array_Size) + 0.1980399 * Math.Cos((4 * Math.PI) * (k - Array_Start) / Array_Size)
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k


            Case "Kaiser a = 6"

                Beta = 6
                For k As Double = Array_Start To Array_Ende
                    ' The position u = 2n/N - 1 runs from -1 to 1 across the window. The weight is
                    ' I0(βπ√(1 - u²)) / I0(βπ): 1 at the centre, where u = 0, and 1/I0(βπ) at both
                    ' ends, where the I0 argument is 0 and I0 returns 1.
                    b = i_o(Beta * Math.PI * Math.Sqrt(1 - ((2 * (k - Array_Start) / Array_Size - 1) * (2 * (k - Array_Start) / Array_Size - 1))))
                    Dim b_max As Double = i_o(Math.PI * Beta)
                    c = b / b_max
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Kaiser a = 18"

                Beta = 18
                For k As Double = Array_Start To Array_Ende
                    b = i_o(Beta * Math.PI * Math.Sqrt(1 - ((2 * (k - Array_Start) / Array_Size - 1) * (2 * (k - Array_Start) / Array_Size - 1))))
                    Dim b_max As Double = i_o(Math.PI * Beta)
                    c = b / b_max
                    Fenster_Real_in((k - Array_Start)) = c * SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            ' Any other name, including an empty string, copies the values unweighted, which is a
            ' rectangular window.
            Case Else

                For k As Double = Array_Start To Array_Ende
                    Fenster_Real_in((k - Array_Start)) = SignalTimeNewSample_Array(k, 1)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

        End Select

    End Sub

    ''' <summary>
    ''' Same truncated power series as io_calc. The Kaiser cases in both window routines call it for
    ''' each sample.
    ''' </summary>
    Function i_o(ByVal x As Double) As Double

        Dim y As Double = 0.5 * x
        Dim sum As Double = 1
        Dim term As Double = 1
        Dim i As Integer = 1
        For i = 1 To 100
            term = term * (y / i)
            Dim summand As Double = term * term
            sum = sum + summand
            If sum * 1.0E-08 - summand > 0 Then Exit For
        Next i
        i_o = sum
    End Function

    Private Sub kaiser(ByVal w As Double, ByVal nf As Long, ByVal beta As Double)
        Dim i0beta As Double
        Dim n As Long
        Dim oddn As Long
        Dim xtmp As Double
        Dim bnorm As Double
        i0beta = 1 / i_o(beta)
        'Cheney & Kincaid, page 172, eq 6.38
        oddn = nf Mod 2
        bnorm = (nf - 1) * (nf - 1)
        For n = 0 To (nf - 1)
            If (oddn <> 0) Then
                xtmp = n + 0.5
            Else
                xtmp = n
            End If
            xtmp = 4 * xtmp * xtmp
            w = i_o(beta * Math.Sqrt(1 - xtmp / bnorm)) * i0beta
        Next n
    End Sub

    ''' <summary>
    ''' Sums (x^i / i!)² with x = n/2 held as a Single and fact supplying the factorials. |n| &gt;
    ''' 227 returns 0. The term count is n + 10, capped at 150. For n below -10 the count is
    ''' negative, the For body never runs, and the function returns 0.
    ''' </summary>
    Function io_slow(ByVal n As Double) As Double

        Dim answer As Double
        Dim summand As Double, Nterms As Long, i As Long
        Dim x As Single
        If (n > 227) Then
            io_slow = 0
            Exit Function
        End If
        If n < -227 Then
            io_slow = 0 'implies infinite resistor on the ecb
            Exit Function
        End If
        Nterms = n + 10
        If (Nterms > 150) Then Nterms = 150
        x = n / 2
        For i = 0 To Nterms
            summand = (x ^ (i)) / fact((i))
            answer = answer + (summand * summand)
        Next
        io_slow = answer

    End Function
    ''' <summary>
    ''' There is no As clause, so the result is an Object holding a Double. Negative n and n above
    ''' 170 return 0, because 171! is beyond the Double range. 0 returns 1.
    ''' </summary>
    Function fact(ByVal n As Long)

        Dim i As Long
        Dim temp As Double
        If (n = 0) Then
            fact = 1 : Exit Function
        End If
        If (n < 0) Then
            fact = 0 : Exit Function
        End If
        If (n > 170) Then
            fact = 0 : Exit Function
        End If
        temp = 1
        For i = 1 To n
            temp = temp * i
        Next
        fact = temp
    End Function

    ''' <summary>
    ''' Resamples a two-column array (column 0 time, ascending; column 1 value) between startZeit
    ''' and endZeit onto Sampling_Rate_New evenly spaced rows of SignalTimeNewSample_Array. Output
    ''' times start at 0, measured from startZeit, not in absolute time. A Fensternummer of 0 or
    ''' more, together with the form's check boxes, also writes text dumps before and after
    ''' resampling.
    ''' </summary>
    Sub Signal_Daten_Fenster_sampeln(ByVal SignalTimeArray As Array, ByVal startZeit As Double, ByVal endZeit As Double, ByVal Sampling_Rate_New As Double, ByVal check_sample_numbers As Boolean, ByVal Fensternummer As Decimal, ByRef SignalTimeNewSample_Array As Double(,))

        Dim SamplingZeit As Double
        Dim i, y, AllMax_SignalTimeArray, j, z As Integer
        Dim t1, t2, d1, d2, t_x As Double
        Dim SizeOld As Double
        Dim c As Single

        ' -1 returns at once and leaves the ByRef output array as the caller passed it.
        If Sampling_Rate_New = -1 Then Exit Sub

        ' With checking on, 100 points or fewer are rejected. The output shrinks to a single row,
        ' so the caller still gets a valid array.
        If check_sample_numbers = True AndAlso Sampling_Rate_New <= 100 Then MessageBox.Show("min points = 100", "error", MessageBoxButtons.OK, MessageBoxIcon.Information) : ReDim SignalTimeNewSample_Array(0, 1) : Exit Sub

        Err.Clear()
        ' Only the allocation of the output runs under handler 1000, the memory branch. After it
        ' succeeds, every later error goes to handler 100.
        On Error GoTo 1000
        ReDim SignalTimeNewSample_Array(((Sampling_Rate_New - 1)), 1)
        Err.Clear()
        On Error GoTo 100
        ' This first step covers startZeit..endZeit over n-1 gaps; for example, 0 to 1 ms with 101
        ' points gives 10 µs. Both sampling branches recompute it later from the adjusted end
        ' times.
        SamplingZeit = ((endZeit - startZeit) / (Sampling_Rate_New - 1))

        'Umgebungsdaten wegkopieren
        y = 0
        ' Finds the first sample at or after startZeit, then steps back one. The copied range then
        ' begins with the last sample before the start, which the start interpolation below needs.
        ' A start at or below 0 copies from row 0.
        If startZeit > 0 Then
            For AllMax_SignalTimeArray = 0 To UBound(SignalTimeArray)
                My.Application.DoEvents()
                If SignalTimeArray(AllMax_SignalTimeArray, 0) >= CDbl(CStr(startZeit)) Then
                    AllMax_SignalTimeArray = AllMax_SignalTimeArray - 1
                    Exit For
                End If
            Next AllMax_SignalTimeArray
        Else
            AllMax_SignalTimeArray = 0
        End If

        ' This counting loop and the copy loop below must keep the same bounds and exit test, or the
        ' copy overruns the array sized from y.
        For i = AllMax_SignalTimeArray To UBound(SignalTimeArray)
            My.Application.DoEvents()
            ' y counts every row up to and including the first one at or past endZeit, so the copy
            ' brackets the window on both sides.
            y = y + 1
            If SignalTimeArray(i, 0) >= CDbl(CStr(endZeit)) Then
                Exit For
            End If
        Next i

        'Daten wegkopieren
        Container_dBuV.Label1_dBuV.Visible = True
        Container_dBuV.Label1_dBuV.Text = "Kopiere die Zeitdaten in das Zeitfenster, start"
        Container_dBuV.Label1_dBuV.Refresh()
        Container_dBuV.ProgressBar1_dBuV.Visible = True
        ' The local copy is sized from that count. Rows: y, columns: time and value.
        Dim SignalTime_Array_Original_umgebung(y - 1, 1) As Double
        y = 0
        ' The progress bar runs over source indices, so its Minimum is the first copied source row
        ' and not 0.
        Container_dBuV.ProgressBar1_dBuV.Minimum = AllMax_SignalTimeArray
        Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray)
        For i = AllMax_SignalTimeArray To UBound(SignalTimeArray)
            My.Application.DoEvents()
            Container_dBuV.ProgressBar1_dBuV.Value = i
            SignalTime_Array_Original_umgebung(y, 0) = SignalTimeArray(i, 0)
            SignalTime_Array_Original_umgebung(y, 1) = SignalTimeArray(i, 1)
            y = y + 1
            If SignalTimeArray(i, 0) >= CDbl(CStr(endZeit)) Then
                Exit For
            End If
        Next i
        Container_dBuV.Label1_dBuV.Text = "Kopiere die Zeitdaten in das Zeitfenster, ende"
        Container_dBuV.Label1_dBuV.Refresh()

        '1
        '================================================
        'Startpunkte evaluieren
        t1 = SignalTime_Array_Original_umgebung(0, 0) - SignalTime_Array_Original_umgebung(0, 0)

        'Start-Endpunkte evaluieren
        t2 = SignalTime_Array_Original_umgebung(1, 0) - SignalTime_Array_Original_umgebung(0, 0)

        'interpolieren mit Schnittpunkten
        d1 = SignalTime_Array_Original_umgebung(0, 1)
        d2 = SignalTime_Array_Original_umgebung(1, 1)

        ' Replaces the first value with the straight-line value at startZeit. Example: samples
        ' (0.9, 2) and (1.1, 4) with startZeit 1.0 give slope 2/0.2 = 10, so the value is 10·0.1 +
        ' 2 = 3.
        SignalTime_Array_Original_umgebung(0, 1) = (((d2 - d1) / (t2 - t1)) * (startZeit - SignalTime_Array_Original_umgebung(0, 0))) + d1
        ' The time is overwritten only after the value is computed, because the formula above
        ' still reads the old first time.
        SignalTime_Array_Original_umgebung(0, 0) = startZeit

        '================================================

        '2
        '================================================
        'Endpunkte evaluieren
        t1 = SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1) - 1, 0) - SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1) - 1, 0)

        'Start-Endpunkte evaluieren
        t2 = SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 0) - SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1) - 1, 0)

        'interpolieren mit Schnittpunkten
        d1 = SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1) - 1, 1)
        ' t2 already holds the old gap between the last two samples. Overwriting the last time on
        ' the next line is therefore safe, since the value formula reads only the previous row's
        ' time and the saved t2.
        d2 = SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 1)
        SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 0) = endZeit
        ' Example: previous row (8 µs, 1.0), old last row (10 µs, 2.0), endZeit 9 µs. Slope 0.5
        ' per µs times 1 µs plus 1.0 gives 1.5 at the new end time.
        SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 1) = (((d2 - d1) / (t2 - t1)) * (endZeit - SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1) - 1, 0))) + d1

        '================================================
        If Container_dBuV.CheckBox_speicher_Daten_aller_Fenster.Checked = True And Fensternummer >= 0 And ist_Folder_vorhanden(Container_dBuV.TextBox_speicher_Daten_Nach.Text) Then
            'inj datei schreiben
            Dim datensatz As String
            ' Each row is written as "time value" with string concatenation. The target path is
            ' the folder text joined straight to the file name, so the folder text has to end with
            ' a path separator. FileMode.Create replaces any earlier file of the same window
            ' number.
            Dim fsample As IO.FileStream
            Dim smodus As IO.StreamWriter
            Dim ziel_fsample As String = Container_dBuV.TextBox_speicher_Daten_Nach.Text & "Fenster_Data_" & Fensternummer & ".txt"

            fsample = New IO.FileStream(ziel_fsample, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            smodus = New IO.StreamWriter(fsample)
            Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "schreibe Daten des Fenster nach : " & Container_dBuV.TextBox_speicher_Daten_Nach.Text & "Fenster_Data_" & Fensternummer & ".txt" & vbCrLf
            For i = 0 To UBound(SignalTime_Array_Original_umgebung, 1)
                My.Application.DoEvents()
                datensatz = SignalTime_Array_Original_umgebung(i, 0) & " " & SignalTime_Array_Original_umgebung(i, 1)
                smodus.WriteLine(datensatz)
            Next
            ' The writer is closed before the stream so its buffered lines are flushed to the
            ' file.
            smodus.Close()
            fsample.Close()
            smodus.Dispose()
            fsample.Dispose()
        End If

        'Sampling
        'Fenster Daten auf gleichen zeitbasis sampeln

        Container_dBuV.Label1_dBuV.Text = "sampling, start"
        ' Fewer target points than copied rows selects the downsampling branch. Otherwise every
        ' target point is interpolated between neighbouring source rows.
        If Sampling_Rate_New < UBound(SignalTime_Array_Original_umgebung, 1) Then

            'einzelne samples suchen und interpolieren manchmal gibt es mehrere samples die vom sampling checker entfernt werden sollen : data 101 -> mit startzeit punkt 100 
            y = y - 1
            ' The step now spans the adjusted first and last times. For example, startZeit 0 and
            ' endZeit 1 ms with 101 points gives 10 µs.
            SamplingZeit = ((SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 0) - SignalTime_Array_Original_umgebung(LBound(SignalTime_Array_Original_umgebung, 1), 0)) / (Sampling_Rate_New - 1))
            ' t_0 is the corrected start time. Every source time below is taken relative to it, so
            ' output times begin at 0.
            Dim t_0 As Double = SignalTime_Array_Original_umgebung(LBound(SignalTime_Array_Original_umgebung, 1), 0)
            z = 0

            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(SignalTime_Array_Original_umgebung, 1)

            ' Each source row adds at most one output point, at t_x = z·step, and only once that
            ' time falls at or before the row's relative time. Example: step 2 µs with source rows
            ' every 1 µs. Row 0 emits t = 0, row 1 (1 µs) is skipped, and row 2 emits t = 2 µs
            ' interpolated between 1 and 2 µs.
            For i = 0 To UBound(SignalTime_Array_Original_umgebung, 1)
                My.Application.DoEvents()
                Container_dBuV.ProgressBar1_dBuV.Value = i
                t_x = (z * SamplingZeit)
                If i = 0 Then
                    SignalTimeNewSample_Array((z), 0) = t_x
                    SignalTimeNewSample_Array((z), 1) = SignalTime_Array_Original_umgebung(i, 1)
                    z = z + 1
                ElseIf t_x <= (SignalTime_Array_Original_umgebung(i, 0) - t_0) Then
                    'Startpunkte evaluieren
                    t1 = SignalTime_Array_Original_umgebung(i - 1, 0) - t_0
                    'Start-Endpunkte evaluieren
                    t2 = SignalTime_Array_Original_umgebung(i, 0) - t_0
                    'interpolieren mit Schnittpunkten
                    d1 = SignalTime_Array_Original_umgebung(i - 1, 1)
                    d2 = SignalTime_Array_Original_umgebung(i, 1)


                    ' When the previous source row already lies past t_x, the loop walks further
                    ' back, starting two rows behind, until a source time falls below t_x. The
                    ' interpolation then spans more than one source gap.
                    If t1 > t_x Then
                        j = 2
                        Do
                            t1 = SignalTime_Array_Original_umgebung(i - j, 0) - t_0
                            d1 = SignalTime_Array_Original_umgebung(i - j, 1)
                            j = j + 1
                            If t1 < t_x Then Exit Do
                        Loop
                    End If

                    SignalTimeNewSample_Array((z), 0) = t_x
                    SignalTimeNewSample_Array((z), 1) = (((d2 - d1) / (t2 - t1)) * (t_x - t1)) + d1
                    z = z + 1
                End If
            Next

            z = z - 1
            z = 0
        Else
            ' In this branch z indexes source rows and y indexes output rows. t_x advances by one
            ' step per written output.
            z = 0
            y = 0
            SamplingZeit = ((SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 0) - SignalTime_Array_Original_umgebung(LBound(SignalTime_Array_Original_umgebung, 1), 0)) / (Sampling_Rate_New - 1))
            Dim t_0 As Double = SignalTime_Array_Original_umgebung(LBound(SignalTime_Array_Original_umgebung, 1), 0)
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray, 1)
            Do
                My.Application.DoEvents()
                Container_dBuV.ProgressBar1_dBuV.Value = z
                ' The first output takes the first source value at t_x = 0. t_x has not been
                ' assigned anywhere in this branch yet, so it is still 0.
                If y = 0 Then
                    'Startpunkte
                    SignalTimeNewSample_Array((y), 0) = t_x
                    SignalTimeNewSample_Array((y), 1) = SignalTime_Array_Original_umgebung(z, 1)
                    z = z + 1
                    y = y + 1
                    t_x = t_x + SamplingZeit
                ElseIf t_x < (SignalTime_Array_Original_umgebung(z, 0) - t_0) Then
                    ' Writes stop once y would pass the last row, Sampling_Rate_New - 1.
                    If y > ((Sampling_Rate_New - 1)) Then Exit Do
                    'Startpunkte evaluieren
                    t1 = SignalTime_Array_Original_umgebung(z - 1, 0) - t_0
                    'Start-Endpunkte evaluieren
                    t2 = SignalTime_Array_Original_umgebung(z, 0) - t_0
                    'interpolieren mit Schnittpunkten
                    d1 = SignalTime_Array_Original_umgebung(z - 1, 1)
                    d2 = SignalTime_Array_Original_umgebung(z, 1)

                    SignalTimeNewSample_Array((y), 0) = t_x
                    SignalTimeNewSample_Array((y), 1) = (((d2 - d1) / (t2 - t1)) * (t_x - t1)) + d1

                    y = y + 1
                    t_x = t_x + SamplingZeit
                Else
                    z = z + 1
                End If
            Loop While t_x < (SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 0) - t_0)
            ' If the loop ends before filling the last row, that row's time is still 0. It is
            ' extrapolated by the last step, for example …, 8, 9 µs becomes 10 µs, and takes the
            ' final source value.
            If SignalTimeNewSample_Array(UBound(SignalTimeNewSample_Array, 1), 0) = 0 Then
                SignalTimeNewSample_Array(UBound(SignalTimeNewSample_Array, 1), 0) = SignalTimeNewSample_Array(UBound(SignalTimeNewSample_Array, 1) - 1, 0) + (SignalTimeNewSample_Array(UBound(SignalTimeNewSample_Array, 1) - 1, 0) - SignalTimeNewSample_Array(UBound(SignalTimeNewSample_Array, 1) - 2, 0))
                SignalTimeNewSample_Array(UBound(SignalTimeNewSample_Array, 1), 1) = SignalTime_Array_Original_umgebung(UBound(SignalTime_Array_Original_umgebung, 1), 1)
            End If
        End If

        Container_dBuV.Label1_dBuV.Text = "sampling, ende"
        'fehlende Zeitpunkte berechnen
        Container_dBuV.ProgressBar1_dBuV.Value = 0
        ' Rows from index 3 on whose time is still 0 get the previous time plus the gap between
        ' rows c-10 and c-11, and keep the previous value. c is a Single, converted implicitly to
        ' an index.
        For c = 3 To UBound(SignalTimeNewSample_Array, 1)
            My.Application.DoEvents()
            If SignalTimeNewSample_Array(c, 0) = 0 Then
                SizeOld = (SignalTimeNewSample_Array((c - 10), 0) - SignalTimeNewSample_Array((c - 11), 0))
                SignalTimeNewSample_Array((c), 0) = SignalTimeNewSample_Array((c - 1), 0) + SizeOld
                SignalTimeNewSample_Array((c), 1) = SignalTimeNewSample_Array((c - 1), 1)
            End If
        Next c

        ' Same dump as above, but of the resampled output, into sampling_Data_<window>.txt.
        If Container_dBuV.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.Checked = True And Fensternummer >= 0 And ist_Folder_vorhanden(Container_dBuV.TextBox_speicher_Daten_Nach.Text) Then
            'inj datei schreiben
            Dim datensatz As String
            Dim fsample As IO.FileStream
            Dim smodus As IO.StreamWriter
            Dim ziel_fsample As String = Container_dBuV.TextBox_speicher_Daten_Nach.Text & "sampling_Data_" & Fensternummer & ".txt"

            fsample = New IO.FileStream(ziel_fsample, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            smodus = New IO.StreamWriter(fsample)
            Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "schreibe Daten nach dem Sampling nach : " & Container_dBuV.TextBox_speicher_Daten_Nach.Text & "sampling_Data_" & Fensternummer & ".txt" & vbCrLf
            For i = 0 To UBound(SignalTimeNewSample_Array, 1)
                My.Application.DoEvents()
                datensatz = SignalTimeNewSample_Array(i, 0) & " " & SignalTimeNewSample_Array(i, 1)
                smodus.WriteLine(datensatz)
            Next
            smodus.Close()
            fsample.Close()
            smodus.Dispose()
            fsample.Dispose()
        End If

        ' The normal path leaves here, so the error handlers below run only after a jump.
        Exit Sub
100:
        ' Handler 100 sets the shared simulation_exit flag, which callers poll to stop their
        ' loops, then reports the failure.
        simulation_exit = True
        MessageBox.Show("error in modul Signal Daten Fenster sampeln" & Chr(10) & "use re-sampling button and calculate new !", "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Exit Sub
1000:
        ' Handler 1000 runs when the output array cannot be allocated. It sets the same stop flag
        ' before showing its dialogs.
        Threading.Thread.Sleep(500)
        simulation_exit = True
        If ErrorToString() = "OutOfMemoryException" Then
            MessageBox.Show("memory nix da " & Chr(13) & Chr(10) & ErrorToString() & Chr(13) & Chr(10) & "reload signal from file ?", "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
        MessageBox.Show("error in modul Signal daten Fenster sampeln" & Chr(13) & Chr(10) & ErrorToString() & Chr(13) & Chr(10) & "reload signal from file ?", "error", MessageBoxButtons.YesNo, MessageBoxIcon.Stop)

    End Sub

    'Neu mit decimal REX() IMX()
    Sub FFT_neu_x_y(ByVal REX() As Decimal, ByVal IMX() As Decimal)

        ' REX() and IMX() must be one-dimensional arrays containing the real and
        ' imaginary parts of data, respectively.  They must be dimensioned at
        ' runtime to be 2^M, where M is an integer.  FFT_neu_x_y calculates a
        ' forward Fourier transform in place.

        Dim NS As Decimal
        Dim NV2 As Decimal
        Dim NM1 As Decimal
        Dim TR As Decimal
        Dim TI As Decimal
        Dim Wx As Decimal
        Dim Wy As Decimal
        Dim WR As Decimal
        Dim WI As Decimal
        Dim K As Decimal
        Dim i As Decimal
        Dim i1 As Decimal
        Dim l As Decimal
        Dim Stufe As Decimal
        Dim L1 As Decimal
        Dim L2 As Decimal
        Dim chk As Decimal
        Dim M As Decimal

        ' NS is the element count. The arrays are passed ByVal, but arrays are reference types, so
        ' the in-place changes below reach the caller's arrays.
        NS = UBound(REX) + 1

        ' fehler durch decimal : 7.999999999999999999999999999
        NM1 = NS - 1
        NV2 = NS / 2
        ' Log2 of NS, rounded to the nearest Integer by CType. NS 8192 gives M = 13 butterfly
        ' stages.
        M = CType(System.Math.Log(CType(NS, Double)) / System.Math.Log(2), Integer)

        '  Reorder array, REX, by subroutine Bit Reverse Counter increment

        i1 = NV2
        ' Bit-reversal reorder. i1 holds the bit-reversed index of i. For NS = 8 the swaps are
        ' (1,4) and (3,6); 0, 2, 5 and 7 are their own reversals or already handled.
        For i = 1 To NS - 2
            ' A pair is swapped only while i < i1, so each pair is exchanged once and not swapped
            ' back when i later reaches the larger index.
            If Not i >= i1 Then
                TR = REX(CType(i1, Integer))
                TI = IMX(CType(i1, Integer))
                REX(CType(i1, Integer)) = REX(CType(i, Integer))
                IMX(CType(i1, Integer)) = IMX(CType(i, Integer))
                REX(CType(i, Integer)) = TR
                IMX(CType(i, Integer)) = TI
            End If
            l = NV2
11:
            ' Reversed-carry increment of i1: halve l and subtract while the top bits are set,
            ' then add the first clear bit at label 12.
            If l > i1 Then GoTo 12 Else i1 = i1 - l : l = l / 2
            GoTo 11
12:
            i1 = i1 + l
        Next i

        '  Perform FFT using the Danielson - Lanczos Algorithm

        For Stufe = 1 To M
            ' L1 is the block length of this stage and L2 its half. Stage 1 pairs neighbours
            ' (0,1), (2,3), …, and the last stage spans all NS points.
            L1 = CType(2 ^ Stufe, Single)
            L2 = L1 / 2
            WR = 1
            WI = 0
            ' The twiddle step is e^(-iπ/L2); the minus sign on the sine makes this a forward
            ' transform. WR/WI are advanced by complex multiplication at the end of the K loop instead of
            ' calling Cos/Sin for every K.
            Wx = CType(System.Math.Cos(System.Math.PI / CType(L2, Double)), Decimal)
            Wy = CType(-System.Math.Sin(System.Math.PI / CType(L2, Double)), Decimal)


            For K = 1 To L2
                ' Multiply Corresponding Elements of Real and Imaginary Data by the
                ' Exponential Coefficient

                chk = (K - 1)
                ' For a fixed twiddle, the loop visits the same offset K-1 in every block.
                ' Example: NS 8, stage 2, K = 2 pairs (1,3) and (5,7), both with twiddle e^(-iπ/2)
                ' = -i.
                For i = chk To NM1 Step L1
                    i1 = i + L2
                    ' (TR, TI) is the complex product of element i1 and the current twiddle WR +
                    ' i·WI.
                    TR = ((REX(CType(i1, Integer)) * WR) - (IMX(CType(i1, Integer)) * WI))
                    TI = ((REX(CType(i1, Integer)) * WI) + (IMX(CType(i1, Integer)) * WR))
                    ' The lower element is written from the still-unchanged element i before i
                    ' itself is updated. Reversing the order would feed the new value into the
                    ' subtraction.
                    REX(CType(i1, Integer)) = REX(CType(i, Integer)) - TR
                    IMX(CType(i1, Integer)) = IMX(CType(i, Integer)) - TI
                    REX(CType(i, Integer)) = REX(CType(i, Integer)) + TR
                    IMX(CType(i, Integer)) = IMX(CType(i, Integer)) + TI
                Next i
                ' TR keeps the old WR, because WR is overwritten before the WI update needs it.
                ' The transform is left unscaled, so callers divide the magnitudes themselves.
                TR = WR
                WR = (TR * Wx) - (WI * Wy)
                WI = (TR * Wy) + (WI * Wx)
            Next K
        Next Stufe

    End Sub

    ''' <summary>
    ''' Decimal counterpart of Korrektur_durch_Fenster. It reads amplitudes from the one-dimensional
    ''' y array at absolute index k and writes them from index 0 of the outputs. The fast driver
    ''' passes a slice (t_F_s, t_F_e, NNFFT); the slow driver passes the whole array (0, UBound,
    ''' UBound + 1).
    ''' </summary>
    Sub Korrektur_durch_Fenster_neu_x_y(ByVal x_SignalTimeNewSample_Array() As Decimal, ByVal y_SignalTimeNewSample_Array() As Decimal, ByVal fenster As String, ByVal Array_Start As Double, ByVal Array_Ende As Double, ByVal Array_Size As Double, ByRef Fenster_Real_in() As Decimal, ByRef Fenster_Imag_in() As Decimal)

        Container_dBuV.Label1_dBuV.Text = "Filter Zeitsignal : " & fenster & " , start....."
        Container_dBuV.Label1_dBuV.Refresh()
        ' The progress bar takes the absolute indices, so every k set below stays inside the
        ' Minimum..Maximum range given here.
        Container_dBuV.ProgressBar1_dBuV.Minimum = Array_Start
        Container_dBuV.ProgressBar1_dBuV.Maximum = Array_Ende
        ' As in the two-dimensional version, the denominator becomes N-1. With the fast driver's
        ' t_F_e - t_F_s = NNFFT - 1, the first and last samples sit at phase 0 and 2π.
        Array_Size = Array_Size - 1
        Dim c As Decimal
        Dim Beta As Decimal
        Dim b As Decimal
        Dim b_max As Decimal

        Select Case fenster
            ' Welch
            Case "Welch"

                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    ' The parabola is computed in Decimal; the Double expressions on the right are
                    ' converted implicitly.
                    c = k - Array_Start - 0.5 * Array_Size
                    c = c / (0.5 * Array_Size)
                    c = 1 - (c * c)
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Hanning"

                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    c = (((2 * Math.PI) * (k - Array_Start)) / Array_Size)
                    c = 0.5 + 0.5 * Math.Cos(c)
                    ' Gives 0.5 - 0.5·cos, the same weights as the two-dimensional version, but
                    ' stored as Decimal.
                    c = 1 - c
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Hamming"

                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    c = ((2 * Math.PI) * ((k - Array_Start)) / Array_Size)
                    c = 0.54 - 0.46 * Math.Cos(c)
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Blackman"

                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    c = ((2 * Math.PI) * (k - Array_Start)) / Array_Size
                    c = 0.58 + 0.5 * Math.Cos((2 * Math.PI) * (k - Array_Start) / Array_Size) - 0.08 * Math.Cos((4 * Math.PI) * (k - Array_Start) / Array_Size)
                    c = 1 - c
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Blackman 4th order"

                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    c = 0.35875 - 0.48829 * Math.Cos((2 * Math.PI) * (k - Array_Start) / Array_Size) + 0.14128 * Math.Cos((4 * Math.PI) * (k - Array_Start) / Array_Size) - 0.01168 * Math.Cos((6 * Math.PI) * (k - Array_Start) / Array_Size)
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Flat Top"

                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    c = 0.2810639 - 0.5208972 * Math.Cos((2 * Math.PI) * (k - Array_Start) / Array_Size) + 0.1980399 * Math.Cos((4 * Math.PI) * (k - Array_Start) / Array_Size)
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Kaiser a = 6"

                Beta = 6
                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    ' Same Kaiser weight as above. The I0 values come back as Double and are
                    ' narrowed to Decimal before the division, so the centre weight is still 1.
                    b = i_o(Beta * Math.PI * Math.Sqrt(1 - ((2 * (k - Array_Start) / Array_Size - 1) * (2 * (k - Array_Start) / Array_Size - 1))))
                    b_max = i_o(Math.PI * Beta)
                    c = b / b_max
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case "Kaiser a = 18"

                Beta = 18
                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    b = i_o(Beta * Math.PI * Math.Sqrt(1 - ((2 * (k - Array_Start) / Array_Size - 1) * (2 * (k - Array_Start) / Array_Size - 1))))
                    b_max = i_o(Math.PI * Beta)
                    c = b / b_max
                    Fenster_Real_in((k - Array_Start)) = c * y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

            Case Else

                For k As Double = Array_Start To Array_Ende
                    Container_dBuV.ProgressBar1_dBuV.Value = k
                    ' Unknown names copy the amplitudes unweighted.
                    Fenster_Real_in((k - Array_Start)) = y_SignalTimeNewSample_Array(k)
                    Fenster_Imag_in((k - Array_Start)) = 0
                Next k

        End Select

        Container_dBuV.Label1_dBuV.Text = "Filter Zeitfenster, ende"
        Container_dBuV.Label1_dBuV.Refresh()

    End Sub

    ''' <summary>
    ''' Fast spectrum driver. For each settings row it resamples the whole node signal once, picks a
    ''' power-of-two window size NNFFT, slides windows over the samples, and accumulates per-bin
    ''' magnitudes. It then appends dBµV points for the row's frequency range to the outputs.
    ''' Error_in_FFT is set on failures that abort the run.
    ''' </summary>
    Sub FFT_schnell_1_neu_X_Y(ByVal aktueller_Knoten As My_dBuV_Node, ByVal Daten_Simulation_Array As System.Array, ByRef x_SignalFrequenz_Out_Array() As Decimal, ByRef y1_SignalFrequenz_Out_Array() As Decimal, ByRef y2_SignalFrequenz_Out_Array() As Decimal, ByRef y3_SignalFrequenz_Out_Array() As Decimal, ByRef y4_SignalFrequenz_Out_Array() As Decimal, ByRef Error_in_FFT As Boolean)

        Dim c As Integer
        Dim i As Integer
        Dim i1 As Integer
        Dim temp As Decimal

        Dim SignalTimeNewSample_Array_Sampling() As Decimal
        Dim SignalAmplitudeNewSample_Array_Sampling() As Decimal
        Dim SignalFenster_Real_in() As Decimal
        Dim SignalFenster_Imag_in() As Decimal

        Dim d1 As Double
        Dim d2 As Double
        Dim anz As Double
        Dim Betrag As Decimal
        Dim NNFFT As Decimal
        Nachricht_short_text_dBuv = "start fast FFT.."
        Nachricht_full_text_dBuv = "start fast FFT.."
        Nachricht_symbol_dBuv = 2
        Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Err.Clear()

        Dim Nukleus As Boolean = False
        Dim Nukleus_sample_max As Decimal
        Dim Speicher_Limit As Decimal = 4000000
        Dim Overlay As Integer = 2
        ' The oversampling factor comes from the combo box selection, so the initial 2 is always
        ' replaced.
        Overlay = CType(Container_dBuV.dBuV_over_Sampling_fast_Algo_ComboBox2.SelectedItem, Integer)

        Dim Fensterkorrektur As Decimal = 0
        Dim x_Ergebnis(0) As Decimal
        Dim y1_Ergebnis(0) As Decimal
        Dim y2_Ergebnis(0) As Decimal
        Dim y3_Ergebnis(0) As Decimal
        Dim y4_Ergebnis(0) As Decimal

        Container_dBuV.Label1_dBuV.Visible = True
        Container_dBuV.Label1_dBuV.Text = "berechne, start"
        Container_dBuV.ProgressBar1_dBuV.Visible = True
        Container_dBuV.Label2_dBuV.Visible = True
        Container_dBuV.Label2_dBuV.Text = "berechne Filter- Fenster, warte....."
        Container_dBuV.ProgressBar2_dBuV.Visible = True
        Container_dBuV.ProgressBar2_dBuV.Minimum = 0
        Container_dBuV.ProgressBar2_dBuV.Maximum = 1000000
        Container_dBuV.ProgressBar2_dBuV.Value = 0
        'näxtes Fenster berechnen
        For c = 0 To UBound(Daten_Simulation_Array, 1)
            ' The first row with an empty start or stop, or with an empty bandwidth and a zero in
            ' column 5, ends the table. Later rows are ignored.
            If Daten_Simulation_Array(c, 0) = "" OrElse Daten_Simulation_Array(c, 1) = "" OrElse (Daten_Simulation_Array(c, 2) = "" And CType(Daten_Simulation_Array(c, 5), Double) = 0) Then Exit For
            Container_dBuV.Label1_dBuV.Text = "berechne, start für BW:" & Daten_Simulation_Array(c, 2) & "kHz"
            ' A cleared FFT_läuft aborts with an error. simulation_exit jumps to label 20000,
            ' which hides the progress bar and leaves the output arrays unassigned.
            If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub
            If simulation_exit = True Then GoTo 20000

            'Signal transformieren

            'ggf. nach zeitdiff min auswählen
            Dim A As Decimal = CType(Daten_Simulation_Array(c, 2), Double)
            A *= 1000.0#
            A = 1 / A
            A *= 4
            ' The signal must last at least 4/bandwidth. For a 9 kHz bandwidth that is 4/9000 ≈
            ' 444 µs, compared against the node's last time value.
            If A > CType(aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node)), Decimal) Then
                MessageBox.Show("Zeitsignal zu klein für 5 Fenster", "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Error_in_FFT = True
                Exit Sub
            End If

            'max dT for window
            Dim B As Double = 1 / (Overlay * CType(Daten_Simulation_Array(c, 1), Double) * 1000000)

            'min dT for signal
            temp = CType(1000000000, Decimal)
            ' temp starts at 1e9 as a sentinel and ends as the smallest time gap between
            ' neighbouring node samples. B starts at 1/(Overlay·stop frequency); for example
            ' Overlay 2 and 30 MHz give 16.7 ns.
            For i = 1 To UBound(aktueller_Knoten.x_data_Node)
                If temp > (aktueller_Knoten.x_data_Node(i) - aktueller_Knoten.x_data_Node(i - 1)) Then temp = (aktueller_Knoten.x_data_Node(i) - aktueller_Knoten.x_data_Node(i - 1))
                My.Application.DoEvents()
            Next i
            ' B becomes the smaller of the stop-frequency step and the finest source step.
            If CType(temp, Double) < B Then B = CType(temp, Double)

            'max band width for RBW
            Dim RBW_Faktor As Double = 1 / (1000 * CType(Daten_Simulation_Array(c, 3), Double)) / B
            ' NNFFT is the smallest power of two above (1/resolution)/B. Example: resolution 9 kHz
            ' gives 111.1 µs; divided by 16.67 ns that is 6667, so i = 13 and NNFFT = 8192.
            For i = 1 To 256
                If 2 ^ i > RBW_Faktor Then Exit For
            Next i
            NNFFT = 2 ^ i

            ' The step is then shrunk so that NNFFT samples span exactly 1/resolution. Example:
            ' (1/9000)/8192 ≈ 13.56 ns.
            B = 1 / (1000 * CType(Daten_Simulation_Array(c, 3), Double)) / (2.0# ^ i)
            ' anz is the point count for the whole signal span at that step. A 1 ms span gives
            ' 1e-3·9000·8192 = 73728, and ceiling minus one gives 73727.
            anz = (aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node)) - aktueller_Knoten.x_data_Node(LBound(aktueller_Knoten.x_data_Node))) / B
            d1 = aktueller_Knoten.x_data_Node(LBound(aktueller_Knoten.x_data_Node))
            d2 = aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node))
            anz = Math.Ceiling(anz) - 1.0R
            Nukleus = False
            Nukleus_sample_max = (My.Computer.Info.AvailablePhysicalMemory / 2)
            Nukleus_sample_max = Nukleus_sample_max / 1024
            Nukleus_sample_max = Nukleus_sample_max / 1024
            Nukleus_sample_max = Nukleus_sample_max / 1024
            ' Only this last assignment counts: available physical memory / 2 / 16. For example,
            ' 8e9 bytes available gives a limit of 250,000,000 points.
            Nukleus_sample_max = (My.Computer.Info.AvailablePhysicalMemory / 2 / 16)

            ' The default is 4e6 points. With this option and more than 21474836480 bytes of total
            ' memory, it is 16e6.
            If Container_dBuV.dBuV_Speicher_Max_RadioButton3.Checked = True Then
                Speicher_Limit = 4000000
                If CType(My.Computer.Info.TotalPhysicalMemory, Decimal) > CType(21474836480, Decimal) Then
                    Speicher_Limit = 16000000
                End If
            End If

            If Container_dBuV.dBuV_Speicher_Memory_Max_RadioButton4.Checked = True Then
                Speicher_Limit = Nukleus_sample_max
            End If

            ' The text box gives the limit in millions of points. Non-numeric text shows a message
            ' and keeps whatever limit was already set.
            If Container_dBuV.dBuV_Speicher_user_Limit_Max_RadioButton5.Checked = True Then
                If IsNumeric(Container_dBuV.dBuV_Speicher_user_Limit_Max_TextBox1.Text) = True Then
                    Speicher_Limit = CType(CType(Container_dBuV.dBuV_Speicher_user_Limit_Max_TextBox1.Text, Double) * 1000000.0, Decimal)
                Else
                    MessageBox.Show("error, no number for sample points, set to 4e6", "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            End If

            If anz >= CType(Speicher_Limit, Double) Then
                Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "warning, max sample points [depend on memory] :  " & Speicher_Limit & vbCrLf
                If Container_dBuV.dBuV_Speicher_Memory_Max_RadioButton4.Checked = True Then
                    Nachricht_short_text_dBuv = "warning, max sample points [depend on memory] :  " & Speicher_Limit
                    Nachricht_full_text_dBuv = "warning, max sample points [depend on memory] :  " & Speicher_Limit
                    Nachricht_symbol_dBuv = 4
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                ElseIf Container_dBuV.dBuV_Speicher_user_Limit_Max_RadioButton5.Checked = True Then
                    Nachricht_short_text_dBuv = "warning, max sample points [set by user] :  " & Speicher_Limit
                    Nachricht_full_text_dBuv = "warning, max sample points [set by user] :  " & Speicher_Limit
                    Nachricht_symbol_dBuv = 4
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Else
                    Nachricht_short_text_dBuv = "warning, max sample points [default] :  " & Speicher_Limit
                    Nachricht_full_text_dBuv = "warning, max sample points [default] :  " & Speicher_Limit
                    Nachricht_symbol_dBuv = 4
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                End If
                Nachricht_short_text_dBuv = "warning, sample points for signal :  " & anz
                Nachricht_full_text_dBuv = "warning, sample points for signal :  " & anz
                Nachricht_symbol_dBuv = 4
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                ' Over the limit, Nukleus switches to resampling at the finest source step (B is
                ' set to it below), and NNFFT is chosen again later from the actual step.
                anz = CType(Speicher_Limit, Double)
                Nukleus = True

                'fenster sampeln max band width for RBW
                B = 1 / (Overlay * CType(Daten_Simulation_Array(c, 1), Double) * 1000000)
                'min dT for signal
                If CType(temp, Double) < B Then B = CType(temp, Double)
                ' B is set to the finest source step outright, so the comparison above has no
                ' effect on it. anz is recomputed from that step.
                B = CType(temp, Double)
                anz = (aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node)) - aktueller_Knoten.x_data_Node(LBound(aktueller_Knoten.x_data_Node))) / B
                d1 = aktueller_Knoten.x_data_Node(LBound(aktueller_Knoten.x_data_Node))
                d2 = aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node))
                anz = Math.Ceiling(anz) - 1.0R

            End If

            ' If the point count still reaches the limit, it is clamped and the step widened to
            ' span/limit. Example: a 1 ms span with a 4e6 limit gives B = 250 ps.
            If anz >= CType(Speicher_Limit, Double) Then
                anz = CType(Speicher_Limit, Double)
                B = CType(((aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node)) - aktueller_Knoten.x_data_Node(LBound(aktueller_Knoten.x_data_Node))) / anz), Double)
                Nachricht_short_text_dBuv = "warning, reduce sample points to : " & anz
                Nachricht_full_text_dBuv = "warning, reduce sample points to : " & anz
                Nachricht_symbol_dBuv = 4
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If

            If simulation_exit = True Then Exit Sub
            SignalTimeNewSample_Array_Sampling = Nothing
            SignalAmplitudeNewSample_Array_Sampling = Nothing
            Dim fehler_ausgabe As String = ""
            If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub
            ' The whole node signal, from its first to its last time, is resampled into anz
            ' points. Window number -1 turns off the file dumps. Any returned message other than
            ' "data array correction.." aborts the row with an error.
            Signal_Daten_Fenster_sampeln_neu(aktueller_Knoten.x_data_Node, aktueller_Knoten.y1_data_Node, CType(d1, Decimal), CType(d2, Decimal), CType(anz, Decimal), True, -1, SignalTimeNewSample_Array_Sampling, SignalAmplitudeNewSample_Array_Sampling, fehler_ausgabe)
            If fehler_ausgabe <> "" AndAlso fehler_ausgabe <> "data array correction.." Then MessageBox.Show("Error in re sampling", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop) : Error_in_FFT = True : Exit Sub
            Dim SizeOld As Double
            ' Sample times still at 0 from index 3 on are continued with the previous step, and
            ' the previous amplitude is repeated.
            For x As Integer = 3 To UBound(SignalTimeNewSample_Array_Sampling)
                If SignalTimeNewSample_Array_Sampling(x) = 0 Then
                    SizeOld = CType((SignalTimeNewSample_Array_Sampling(x - 1) - SignalTimeNewSample_Array_Sampling(x - 2)), Double)
                    SignalTimeNewSample_Array_Sampling(x) = CType((SignalTimeNewSample_Array_Sampling(x - 1) + SizeOld), Decimal)
                    SignalAmplitudeNewSample_Array_Sampling(x) = SignalAmplitudeNewSample_Array_Sampling(x - 1)
                End If
            Next x

            ' The sample step is read between rows 1 and 2. Bandbreite is half the sample rate.
            Dim dTime As Decimal = (SignalTimeNewSample_Array_Sampling(2) - SignalTimeNewSample_Array_Sampling(1))
            Dim Bandbreite As Decimal = 1 / (dTime) / 2
            Dim RBW As Decimal
            ' RBW in kHz is the sample rate divided by NNFFT, rounded to two decimals. Example:
            ' 13.56 ns and 8192 give 9000 Hz, so 9 kHz.
            RBW = CType(Math.Round(1 / (CType(dTime, Single) * CType(NNFFT, Single)) / 1000.0#, 2), Decimal)
            If Nukleus = True Then
                dTime = (SignalTimeNewSample_Array_Sampling(2) - SignalTimeNewSample_Array_Sampling(1))
                Bandbreite = 1 / (dTime) / 2
                For i = 1 To 256
                    ' NNFFT is chosen again as the power of two above sample rate / bandwidth. If
                    ' the resulting RBW exceeds 0.62 of the bandwidth, the factor is doubled
                    ' below.
                    If 2 ^ i > CType(2 * Bandbreite, Double) / (CType(Daten_Simulation_Array(c, 2), Double) * 1000) Then Exit For
                Next i
                NNFFT = CType(2 ^ i, Decimal)

                RBW = CType(Math.Round(1 / (CType(dTime, Single) * CType(NNFFT, Single)) / 1000.0#, 2), Decimal)
                ' Example: a 1 ns step (1e9 samples/s) with a 9 kHz bandwidth needs a factor above
                ' 111111, so NNFFT = 131072 and RBW = 7.63 kHz. That exceeds 0.62·9 = 5.58, so the
                ' factor 222222 gives NNFFT = 262144 and RBW = 3.81 kHz.
                If CType((Daten_Simulation_Array(c, 2)), Double) * 0.62 < CType(RBW, Double) Then
                    For i = 1 To 256
                        If 2 ^ i > CType(4 * Bandbreite, Double) / (CType(Daten_Simulation_Array(c, 2), Double) * 1000) Then Exit For
                    Next i
                    NNFFT = CType(2 ^ i, Decimal)

                    RBW = CType(Math.Round(1 / (CType(dTime, Single) * CType(NNFFT, Single)) / 1000.0#, 2), Decimal)
                End If
            End If

            ' Twice the RBW is written back to the table as a string and shown in the next
            ' message.
            Daten_Simulation_Array(c, 6) = CType((RBW * 2), String)

            Nachricht_short_text_dBuv = "window is : " & Daten_Simulation_Array(c, 4) & " with new BW: " & Daten_Simulation_Array(c, 6)
            Nachricht_full_text_dBuv = "window is : " & Daten_Simulation_Array(c, 4) & " with new BW: " & Daten_Simulation_Array(c, 6)
            Nachricht_symbol_dBuv = 1
            Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            If simulation_exit = True Then Exit Sub
            ' Only the first NNFFT/2 bins, those below half the sample rate, are kept. The arrays
            ' are Object, so the arithmetic below is late bound.
            Dim AllMin_Speicher(NNFFT / 2 - 1) As Object
            Dim AllMax_Speicher(NNFFT / 2 - 1) As Object
            Dim AllAvg_Speicher(NNFFT / 2 - 1) As Object
            Dim AllQuasiPeak_Speicher(NNFFT / 2 - 1) As Object
            Dim AllpAvg_Speicher(NNFFT / 2 - 1) As Object

            GC.Collect()
            ' Maximum, average, quasi-peak and power average start at -100000, so the first real
            ' magnitude always becomes the maximum. The frequency array is filled later.
            For i = 0 To UBound(AllMin_Speicher)
                My.Application.DoEvents()
                AllMax_Speicher(i) = -100000
                AllAvg_Speicher(i) = -100000
                AllQuasiPeak_Speicher(i) = -100000
                AllpAvg_Speicher(i) = -100000
            Next i
            If simulation_exit = True Then GoTo 20000

            'alle Fenster durchlaufen
            Dim Fenster_Nummer As Integer = 0
            Container_dBuV.Label2_dBuV.Text = "berechne Filter- Fenster, start"
            Container_dBuV.ProgressBar2_dBuV.Minimum = 0
            Container_dBuV.ProgressBar2_dBuV.Maximum = UBound(SignalTimeNewSample_Array_Sampling)
            Container_dBuV.ProgressBar2_dBuV.Value = 0

            Err.Clear()
            ' From here on, any runtime error jumps to label 30000. It shows the message and sets
            ' Error_in_FFT.
            On Error GoTo 30000

            Dim t_F_s As Decimal
            Dim t_F_e As Decimal

            ' fenn only sets an upper limit. The loop actually ends at the bounds test after label
            ' 2001.
            For fenn As Integer = 1 To UBound(SignalTimeNewSample_Array_Sampling)

                If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub

                My.Application.DoEvents()
                If simulation_exit = True Then GoTo 20000

                ' Without overlap, window n covers samples NNFFT·(n-1) to NNFFT·n - 1. With 8192
                ' that is 0–8191, 8192–16383, and so on.
                If Container_dBuV.dBuV_no_over_Lap_fast_Algo_RadioButton2.Checked = True Then

                    'FFT Bereich berechnen
                    t_F_s = (NNFFT * (fenn - 1))
                    t_F_e = ((NNFFT * (CType(fenn, Decimal))) - 1)

                End If

                If Container_dBuV.dBuV_over_Lap_fast_Algo_RadioButton1.Checked = True Then

                    'FFT Bereich berechnen
                    If fenn = 1 Then
                        t_F_s = 0
                        t_F_e = (NNFFT - 1)
                        ' If the first window fits, it is processed. Otherwise label 1000 reports
                        ' that the signal is too short for the bandwidth.
                        If UBound(SignalTimeNewSample_Array_Sampling) >= t_F_e Then GoTo 2001
                        GoTo 1000
                    Else
                        ' With overlap, each window starts half a window before the previous end:
                        ' 0–8191, 4096–12287, 8192–16383 for NNFFT 8192.
                        t_F_s = (((t_F_e + 1) - (NNFFT / 2)))
                        t_F_e = (t_F_s + (NNFFT - 1))
                    End If

                End If
2001:

                ' A window is processed only while its end lies below the last index. Any trailing
                ' part shorter than a window, or a window ending exactly on the last sample, is
                ' dropped.
                If t_F_e >= UBound(SignalTimeNewSample_Array_Sampling) Then Exit For
                Fenster_Nummer = Fenster_Nummer + 1
                'zeit lesen an stelle t_F_s Amplitude lesen an stelle t_F_s

                Container_dBuV.Label2_dBuV.Text = "berechne Filter- Fenster, " & Fenster_Nummer.ToString
                Container_dBuV.ProgressBar2_dBuV.Value = t_F_e
                'NNFFT siganle ins Fenster
                ReDim SignalFenster_Real_in(t_F_e - t_F_s)
                ReDim SignalFenster_Imag_in(t_F_e - t_F_s)
                GC.Collect()
                ' The dB offset for the chosen window is added to every output value. Where a case
                ' assigns twice, the later value is the one applied.
                Select Case Daten_Simulation_Array(c, 4)
                    ' Welch

                    Case "Welch"
                        Fensterkorrektur = 0.5
                        Fensterkorrektur = -3

                    Case "Hanning"

                        Fensterkorrektur = 3
                        Fensterkorrektur = 0

                    Case "Hamming"

                        Fensterkorrektur = 1.37
                        Fensterkorrektur = -0.5

                    Case "Blackman"

                        Fensterkorrektur = 1.8

                    Case "Blackman 4th order"

                        Fensterkorrektur = 6

                    Case "Flat Top"

                        Fensterkorrektur = 8
                        Fensterkorrektur = 21

                    Case "Kaiser a = 6"

                        Fensterkorrektur = 8
                        Fensterkorrektur = 3

                    Case "Kaiser a = 18"

                        Fensterkorrektur = 10
                        Fensterkorrektur = 6

                    Case Else

                        ' Without a window, the doubled magnitude below is twice the RMS value;
                        ' the -6 dB offset halves it again.
                        Fensterkorrektur = -6

                End Select

                ' A last sample time still at 0 is continued from the step between the third- and
                ' fourth-last rows, and the previous amplitude is repeated.
                If SignalTimeNewSample_Array_Sampling(UBound(SignalTimeNewSample_Array_Sampling)) = 0 Then
                    'Grössen auf konstante Deltas prüfen
                    SizeOld = CType((SignalTimeNewSample_Array_Sampling(UBound(SignalTimeNewSample_Array_Sampling) - 2) - SignalTimeNewSample_Array_Sampling(UBound(SignalTimeNewSample_Array_Sampling) - 3)), Double)
                    SignalTimeNewSample_Array_Sampling(UBound(SignalTimeNewSample_Array_Sampling)) = CType((SignalTimeNewSample_Array_Sampling(UBound(SignalTimeNewSample_Array_Sampling) - 1) + SizeOld), Decimal)
                    SignalAmplitudeNewSample_Array_Sampling(UBound(SignalAmplitudeNewSample_Array_Sampling)) = SignalAmplitudeNewSample_Array_Sampling(UBound(SignalAmplitudeNewSample_Array_Sampling) - 1)
                End If

                If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub
                ' Passing NNFFT as the size makes the denominator NNFFT - 1, which equals t_F_e -
                ' t_F_s, so the window spans the slice exactly from end to end.
                Korrektur_durch_Fenster_neu_x_y(SignalTimeNewSample_Array_Sampling, SignalAmplitudeNewSample_Array_Sampling, Daten_Simulation_Array(c, 4), t_F_s, t_F_e, NNFFT, SignalFenster_Real_in, SignalFenster_Imag_in)
                If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub
                FFT_neu_x_y(SignalFenster_Real_in, SignalFenster_Imag_in)

                'y werte
                Container_dBuV.Label2_dBuV.Text = "berechne Filter- Fenster, " & Fenster_Nummer.ToString
                Container_dBuV.ProgressBar2_dBuV.Value = t_F_e

                For i1 = 0 To UBound(AllMin_Speicher)

                    'y Werte berechnen
                    My.Application.DoEvents()
                    ' Bin magnitude √(re² + im²). Math.Sqrt receives the Decimal sum through an
                    ' implicit conversion to Double.
                    Betrag = CType(Math.Sqrt((SignalFenster_Real_in(i1) * SignalFenster_Real_in(i1)) + (SignalFenster_Imag_in(i1) * SignalFenster_Imag_in(i1))), Decimal)
                    If i1 = 0 Then
                    Else : Betrag = Betrag * 2
                    End If
                    ' Bin 0 is kept single and all others are doubled to fold in the negative
                    ' frequencies. The value is then divided by (NNFFT - 1)/2 and √2. A tone of
                    ' amplitude A centred on a bin, with no window, gives |X| ≈ A·N/2, which
                    ' becomes about √2·A here.
                    Betrag = CType(Betrag / ((t_F_e - t_F_s) / 2) / Math.Sqrt(2), Decimal)

                    ' The frequency slot holds a placeholder until the output stage overwrites it.
                    AllMin_Speicher(i1) = 1000000.0# * i1
                    'y Werte berechnen

                    If Betrag > AllMax_Speicher(i1) Then
                        AllMax_Speicher(i1) = Betrag
                    End If

                    ' The first processed window, number 1 here, initialises the average and the
                    ' sum of squares. Later windows add to them.
                    If Fenster_Nummer = 1 Then
                        AllAvg_Speicher(i1) = Betrag
                        ' The quasi-peak slot is fixed at 1e-6, which becomes 0 dBµV after the
                        ' conversion below.
                        AllQuasiPeak_Speicher(i1) = 1 * 10 ^ (-6)
                        AllpAvg_Speicher(i1) = Math.Pow(Betrag, 2.0)
                    Else
                        AllAvg_Speicher(i1) += Betrag
                        AllQuasiPeak_Speicher(i1) = 1 * 10 ^ (-6)
                        ' AllpAvg_Speicher wird für mean berechnung gebraucht
                        AllpAvg_Speicher(i1) += Math.Pow(Betrag, 2.0)
                    End If

                Next i1
            Next fenn

            Container_dBuV.Label2_dBuV.Text = "berechne Filter- Fenster, ende"
            Container_dBuV.ProgressBar2_dBuV.Value = 0
            Container_dBuV.Label2_dBuV.Text = "erstelle Daten , start"
            Container_dBuV.ProgressBar2_dBuV.Minimum = 0
            Container_dBuV.ProgressBar2_dBuV.Maximum = UBound(AllMin_Speicher)
            If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub
            'Hier werden die max max avg qp vom botm ausgegeben
            For cc As Integer = 0 To UBound(AllMin_Speicher)
                My.Application.DoEvents()
                Container_dBuV.ProgressBar2_dBuV.Value = cc
                'y Werte mitteln
                AllAvg_Speicher(cc) = AllAvg_Speicher(cc) / Fenster_Nummer
                AllQuasiPeak_Speicher(cc) = AllQuasiPeak_Speicher(cc) / Fenster_Nummer
                ' The power average is the square root of the mean square, the RMS across windows.
                ' The bin frequency is then RBW·cc·1000 Hz.
                AllpAvg_Speicher(cc) = Math.Sqrt(CType(AllpAvg_Speicher(cc) / Fenster_Nummer, Double))
                'x Werte erstellen
                AllMin_Speicher(cc) = RBW * cc * 1000
                'y Werte in dbuv umrechnen
                AllMax_Speicher(cc) = 20 * (Math.Log(CType(AllMax_Speicher(cc) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))
                ' Conversion to dBµV: 20·log10(v / 1e-6). For example, v = 1e-3 gives 60 dBµV.
                AllAvg_Speicher(cc) = 20 * (Math.Log(CType(AllAvg_Speicher(cc) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))
                AllQuasiPeak_Speicher(cc) = 20 * (Math.Log(CType(AllQuasiPeak_Speicher(cc) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))
                AllpAvg_Speicher(cc) = 20 * (Math.Log(CType(AllpAvg_Speicher(cc) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))
                ' Keeps bins above the start and up to the stop frequency. With 9 kHz bins and a
                ' 0.15 MHz start, bin 16 (144 kHz) is skipped and bin 17 (153 kHz) kept.
                If (CType(Daten_Simulation_Array(c, 0), Double) * 1000000 < AllMin_Speicher(cc) And CType(Daten_Simulation_Array(c, 1), Double) * 1000000 >= AllMin_Speicher(cc)) Then
                    ' The outputs always keep one spare slot at the end. Each kept bin fills that
                    ' slot, then the arrays grow by one.
                    x_Ergebnis(UBound(x_Ergebnis)) = CType((AllMin_Speicher(cc) / 1000000.0#), Decimal)
                    y1_Ergebnis(UBound(y1_Ergebnis)) = CType((AllMax_Speicher(cc) + Fensterkorrektur), Decimal)
                    y2_Ergebnis(UBound(y2_Ergebnis)) = CType((AllAvg_Speicher(cc) + Fensterkorrektur), Decimal)
                    y3_Ergebnis(UBound(y3_Ergebnis)) = CType((AllQuasiPeak_Speicher(cc) + Fensterkorrektur), Decimal)
                    y4_Ergebnis(UBound(y4_Ergebnis)) = CType((AllpAvg_Speicher(cc) + Fensterkorrektur), Decimal)
                    ReDim Preserve x_Ergebnis(UBound(x_Ergebnis) + 1)
                    ReDim Preserve y1_Ergebnis(UBound(y1_Ergebnis) + 1)
                    ReDim Preserve y2_Ergebnis(UBound(y2_Ergebnis) + 1)
                    ReDim Preserve y3_Ergebnis(UBound(y3_Ergebnis) + 1)
                    ReDim Preserve y4_Ergebnis(UBound(y4_Ergebnis) + 1)
                End If
            Next cc

            ' After each row the spare slot becomes a zero point and a new spare is added, so
            ' every row's points end with a 0 separator.
            x_Ergebnis(UBound(x_Ergebnis)) = 0
            y1_Ergebnis(UBound(y1_Ergebnis)) = 0
            y2_Ergebnis(UBound(y2_Ergebnis)) = 0
            y3_Ergebnis(UBound(y3_Ergebnis)) = 0
            y4_Ergebnis(UBound(y4_Ergebnis)) = 0
            ReDim Preserve x_Ergebnis(UBound(x_Ergebnis) + 1)
            ReDim Preserve y1_Ergebnis(UBound(y1_Ergebnis) + 1)
            ReDim Preserve y2_Ergebnis(UBound(y2_Ergebnis) + 1)
            ReDim Preserve y3_Ergebnis(UBound(y3_Ergebnis) + 1)
            ReDim Preserve y4_Ergebnis(UBound(y4_Ergebnis) + 1)
        Next c
        ' Removing the final spare leaves the last row's 0 separator as the last element.
        ReDim Preserve x_Ergebnis(UBound(x_Ergebnis) - 1)
        ReDim Preserve y1_Ergebnis(UBound(y1_Ergebnis) - 1)
        ReDim Preserve y2_Ergebnis(UBound(y2_Ergebnis) - 1)
        ReDim Preserve y3_Ergebnis(UBound(y3_Ergebnis) - 1)
        ReDim Preserve y4_Ergebnis(UBound(y4_Ergebnis) - 1)
        x_SignalFrequenz_Out_Array = x_Ergebnis
        y1_SignalFrequenz_Out_Array = y1_Ergebnis
        y2_SignalFrequenz_Out_Array = y2_Ergebnis
        y3_SignalFrequenz_Out_Array = y3_Ergebnis
        y4_SignalFrequenz_Out_Array = y4_Ergebnis
        Container_dBuV.Label2_dBuV.Visible = False
        Container_dBuV.ProgressBar2_dBuV.Visible = False
        Exit Sub
1000:
        ' Label 1000 handles a first overlapping window that is larger than the resampled signal.
        MessageBox.Show("Zeitsignal zu klein für Bandbreite", "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Container_dBuV.Label2_dBuV.Visible = False
        Container_dBuV.ProgressBar2_dBuV.Visible = False
        Exit Sub
20000:
        ' Label 20000 is the cancel path. It only hides the second progress display.
        Container_dBuV.Label2_dBuV.Visible = False
        Container_dBuV.ProgressBar2_dBuV.Visible = False
        Exit Sub
30000:
        ' Label 30000 reports the runtime error from the window loop and flags the run as failed.
        MessageBox.Show(ErrorToString(), "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Error_in_FFT = True
        Container_dBuV.Label2_dBuV.Visible = False
        Container_dBuV.ProgressBar2_dBuV.Visible = False
        Exit Sub

    End Sub

    ''' <summary>
    ''' Slow spectrum driver. For each settings row it steps windows of 2/bandwidth every
    ''' 1/bandwidth from time 0 and resamples each window separately to NNFFT points. It keeps each
    ''' window's bin magnitudes for an optional quasi-peak detector and appends dBµV points in the
    ''' same layout as the fast driver.
    ''' </summary>
    Sub FFT_langsam_1_neu_X_Y(ByVal aktueller_Knoten As My_dBuV_Node, ByVal Daten_Simulation_Array As System.Array, ByRef x_SignalFrequenz_Out_Array() As Decimal, ByRef y1_SignalFrequenz_Out_Array() As Decimal, ByRef y2_SignalFrequenz_Out_Array() As Decimal, ByRef y3_SignalFrequenz_Out_Array() As Decimal, ByRef y4_SignalFrequenz_Out_Array() As Decimal, ByRef Error_in_FFT As Boolean)

        Dim SignalTimeNewSample_Array_Sampling() As Decimal
        Dim SignalAmplitudeNewSample_Array_Sampling() As Decimal
        Dim SignalFenster_Real_in() As Decimal
        Dim SignalFenster_Imag_in() As Decimal

        Dim c As Integer
        Dim Delta_T As Decimal
        Dim i As Integer
        Dim k As Integer
        Dim Fenster_Nummer As Integer
        Dim NNFFT As Decimal
        Dim t_F_s As Decimal
        Dim t_F_e As Decimal
        Dim delta_t_new As Decimal
        Dim Tt_halbe As Decimal
        Dim Fensterlaenge As Decimal

        Dim max_fenster As Boolean = False
        Dim max_fenster_number As Integer = 5
        ' A window cap applies only when the check box is set and the text is a whole number of at
        ' least 5. Anything else shows a message and returns with the outputs untouched.
        If Container_dBuV.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked = True Then
            If IsNumeric(Container_dBuV.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text) = True Then
                If CType(Container_dBuV.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text, Integer) >= 5 Then
                    max_fenster = True
                    max_fenster_number = CType(Container_dBuV.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text, Integer)
                Else
                    Nachricht_short_text_dBuv = "min number for max windows is 5"
                    Nachricht_full_text_dBuv = "min number for max windows is 5"
                    Nachricht_symbol_dBuv = 5
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Exit Sub
                End If
            Else
                Nachricht_short_text_dBuv = "no valid number for max windows"
                Nachricht_full_text_dBuv = "no valid number for max windows"
                Nachricht_symbol_dBuv = 5
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If

        End If

        Dim b As Decimal
        Dim Fensterkorrektur As Decimal = 0
        Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "start slow FFT...." & vbCrLf
        Dim x_Ergebnis(0) As Decimal
        Dim y1_Ergebnis(0) As Decimal
        Dim y2_Ergebnis(0) As Decimal
        Dim y3_Ergebnis(0) As Decimal
        Dim y4_Ergebnis(0) As Decimal
        Dim Tt As Decimal

        Dim NFFT_Neg_1 As Decimal = 0

        'Maximale Bandbreite finden
        For c = 0 To UBound(Daten_Simulation_Array)
            ' A cleared FFT_läuft leaves the row loop, but the trimming and output assignment
            ' after the loop still run.
            If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit For

            If Daten_Simulation_Array(c, 0) = "" OrElse Daten_Simulation_Array(c, 1) = "" OrElse (Daten_Simulation_Array(c, 2) = "" And CType(Daten_Simulation_Array(c, 5), Double) = 0) Then Exit For
            'min
            Dim A As Decimal = CType(Daten_Simulation_Array(c, 2), Decimal)
            A *= 1000.0#
            A = 1 / A
            A *= 4
            ' Same minimum signal length of 4/bandwidth as the fast driver.
            If A > CType(aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node)), Decimal) Then
                MessageBox.Show("Zeitsignal zu klein, für Bandbreite !", "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Error_in_FFT = True
                Exit Sub
            End If

            Tt = CType(Daten_Simulation_Array(c, 2), Double) * 1000

            Delta_T = 1 / (Tt / 2)
            ' Example: 9 kHz bandwidth and 30 MHz stop. Delta_T = 2/9000 = 222.2 µs, so NNFFT =
            ' 222.2e-6·30e6 ≈ 6667 samples at the stop-frequency step.
            NNFFT = Delta_T / (1 / (CType(Daten_Simulation_Array(c, 1), Double) * 1000000))

            k = 0
            ' The loop ends with NFFT_Neg_1 at the first power of two strictly above NNFFT; for
            ' 6667 that is 8192.
            Do
                NFFT_Neg_1 = 2.0# ^ k
                k = k + 1
                My.Application.DoEvents()
            Loop While NFFT_Neg_1 <= NNFFT

            ' The combo box factor multiplies it, for example 8192·2 = 16384.
            NNFFT = NFFT_Neg_1 * CType(Container_dBuV.dBuV_over_Sampling_slow_Algo_ComboBox1.SelectedItem, Integer)

            ' It is then raised to at least 65536 and doubled, so the example becomes 131072
            ' points and 65536 kept bins.
            If CType(NNFFT, Double) < 65536 Then NNFFT = 65536

            NNFFT = NNFFT * CType(2, Decimal)

            Dim AllMin_Speicher(NNFFT / 2 - 1) As Object
            Dim AllMax_Speicher(NNFFT / 2 - 1) As Object
            Dim AllAvg_Speicher(NNFFT / 2 - 1) As Object
            Dim AllQuasiPeak_Speicher(NNFFT / 2 - 1) As Object
            Dim AllpAvg_Speicher(NNFFT / 2 - 1) As Object

            ' Only maximum and average are preset. The quasi-peak and power-average slots are
            ' first written by window 0.
            For k = 0 To UBound(AllMin_Speicher)
                AllMax_Speicher(k) = -1000
                AllAvg_Speicher(k) = -1000
            Next k


            ' Windows advance by 1/bandwidth and last 2/bandwidth, so neighbours overlap by half.
            ' At 9 kHz: step 111.1 µs, length 222.2 µs.
            delta_t_new = 1 / Tt
            Tt_halbe = Tt / 2
            Fensterlaenge = 1 / Tt_halbe
            ' Column 6 receives the bandwidth in kHz as a string.
            Daten_Simulation_Array(c, 6) = CType(Tt / 1000, String)

            Fenster_Nummer = 0
            Container_dBuV.Label2_dBuV.Visible = True
            Container_dBuV.ProgressBar2_dBuV.Visible = True

            Fenster_Nummer = 0
            ' This loop only counts windows to size grösse_XY_daten. Its stepping and stop
            ' condition must match the window loop below, or the column index will overrun.
            Do

                ' Example: last time 1 ms with a 111.1 µs step rounds to 9. The count stops once
                ' count + 2 reaches 9, so 7 windows are counted.
                My.Application.DoEvents()

                'FFT Bereich berechnen
                If Fenster_Nummer = 0 Then
                    t_F_s = 0
                    t_F_e = Fensterlaenge
                Else
                    t_F_s = delta_t_new + t_F_s
                    t_F_e = Fensterlaenge + t_F_s
                End If

                ' Schleife bis zum Ende des Datensatzes
                Fenster_Nummer = Fenster_Nummer + 1
            Loop While Fenster_Nummer + 2 < CType(aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node)) / delta_t_new, Integer)

            Container_dBuV.Label2_dBuV.Text = "berechne Filter- Fenster, start"
            Container_dBuV.Label2_dBuV.Refresh()
            Container_dBuV.ProgressBar2_dBuV.Minimum = 0
            Container_dBuV.ProgressBar2_dBuV.Maximum = Fenster_Nummer + 5
            Dim end_of_fenster As Integer = Fenster_Nummer
            ' With a cap below the counted number, the matrix, the progress range and the loop end
            ' all use the cap.
            If max_fenster = True AndAlso max_fenster_number < Fenster_Nummer Then Container_dBuV.ProgressBar2_dBuV.Maximum = max_fenster_number + 1 : end_of_fenster = max_fenster_number : Fenster_Nummer = end_of_fenster
            Dim grösse_XY_daten(1, 1) As Object
            Try
                ' The per-window magnitude matrix has rows for the bins and columns
                ' 0..Fenster_Nummer. If it cannot be allocated, the catch block clears the
                ' messages, hides the progress displays and returns.
                ReDim grösse_XY_daten(UBound(AllMin_Speicher), Fenster_Nummer)
            Catch ex As Exception
                Container_dBuV.Nachrichten_ListView_dBuV.Items.Clear()
                Nachricht_short_text_dBuv = "memory full , to many sample windows....reduce time length !!"
                Nachricht_full_text_dBuv = "memory full , to many sample windows....reduce time length !!"
                Nachricht_symbol_dBuv = 5
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Container_dBuV.Label1_dBuV.Visible = False
                Container_dBuV.ProgressBar1_dBuV.Visible = False
                Container_dBuV.Label2_dBuV.Visible = False
                Container_dBuV.ProgressBar2_dBuV.Visible = False
                Exit Sub
            End Try


            Fenster_Nummer = 0
            Do

                If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Do
                My.Application.DoEvents()
                'FFT Bereich berechnen
                If Fenster_Nummer = 0 Then
                    t_F_s = 0
                    t_F_e = Fensterlaenge
                Else
                    t_F_s = delta_t_new + t_F_s
                    t_F_e = Fensterlaenge + t_F_s
                End If
                Container_dBuV.Label2_dBuV.Text = "berechne Filter- Fenster, " & Fenster_Nummer.ToString & " / " & end_of_fenster & " BW: " & CType(Tt / 1000, String) & "kHz"
                Container_dBuV.ProgressBar2_dBuV.Value = Fenster_Nummer
                Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "Fenster nr.: " & CType(Fenster_Nummer, String) & vbCrLf
                Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "time start : " & CType(t_F_s, String) & vbCrLf
                Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "time ende : " & CType(t_F_e, String) & vbCrLf
                Form_Protokol.TextBox1.Text = Form_Protokol.TextBox1.Text & "sample punkte : " & CType(NNFFT, String) & vbCrLf

                SignalTimeNewSample_Array_Sampling = Nothing
                SignalAmplitudeNewSample_Array_Sampling = Nothing
                Dim fehler_ausgabe As String = ""
                If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub
                ' The window's absolute times t_F_s..t_F_e are resampled into NNFFT points. Window
                ' 0 starts at time 0, not at the node's first time.
                Signal_Daten_Fenster_sampeln_neu(aktueller_Knoten.x_data_Node, aktueller_Knoten.y1_data_Node, t_F_s, t_F_e, NNFFT, True, -1, SignalTimeNewSample_Array_Sampling, SignalAmplitudeNewSample_Array_Sampling, fehler_ausgabe)
                If fehler_ausgabe <> "" AndAlso fehler_ausgabe <> "data array correction.." Then MessageBox.Show("Error in re sampling", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop) : Error_in_FFT = True : Exit Sub
                If simulation_exit = True Then GoTo 20000
                'Fenster mit Korrekturfaktor multiplizieren


                ReDim SignalFenster_Real_in(UBound(SignalTimeNewSample_Array_Sampling))
                ReDim SignalFenster_Imag_in(UBound(SignalAmplitudeNewSample_Array_Sampling))

                Select Case Daten_Simulation_Array(c, 4)
                    ' Welch

                    Case "Welch"
                        Fensterkorrektur = 0.5
                        Fensterkorrektur = -3

                    Case "Hanning"

                        Fensterkorrektur = 3
                        Fensterkorrektur = 0

                    Case "Hamming"

                        Fensterkorrektur = 1.37
                        Fensterkorrektur = -0.5

                    Case "Blackman"

                        Fensterkorrektur = 1.8

                    Case "Blackman 4th order"

                        Fensterkorrektur = 6

                    Case "Flat Top"

                        Fensterkorrektur = 8
                        Fensterkorrektur = 21

                    Case "Kaiser a = 6"

                        Fensterkorrektur = 8
                        Fensterkorrektur = 3

                    Case "Kaiser a = 18"

                        Fensterkorrektur = 10
                        Fensterkorrektur = 6

                    Case Else

                        Fensterkorrektur = -6

                End Select

                If FFT_läuft = False Then Error_in_FFT = True : simulation_exit = True : Exit Sub
                ' The window covers all sampled points. Size UBound + 1 becomes UBound inside,
                ' which makes the weights symmetric over 0..UBound.
                Korrektur_durch_Fenster_neu_x_y(SignalTimeNewSample_Array_Sampling, SignalAmplitudeNewSample_Array_Sampling, Daten_Simulation_Array(c, 4), 0, UBound(SignalTimeNewSample_Array_Sampling), UBound(SignalTimeNewSample_Array_Sampling) + 1, SignalFenster_Real_in, SignalFenster_Imag_in)

                Container_dBuV.Label1_dBuV.Text = "FFT, start......"
                Container_dBuV.Label1_dBuV.Refresh()
                FFT_neu_x_y(SignalFenster_Real_in, SignalFenster_Imag_in)

                Container_dBuV.Label1_dBuV.Text = "FFT, ende"
                Container_dBuV.Label1_dBuV.Refresh()

                'y Werte
                i = 0
                Container_dBuV.Label1_dBuV.Visible = True
                Container_dBuV.Label1_dBuV.Text = "Berechne Frequenzdaten, start......"
                Container_dBuV.Label1_dBuV.Refresh()
                Container_dBuV.ProgressBar1_dBuV.Visible = True
                Container_dBuV.ProgressBar1_dBuV.Minimum = 0
                Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(AllMin_Speicher)
                For i = 0 To UBound(AllMin_Speicher)

                    Container_dBuV.ProgressBar1_dBuV.Value = i

                    'y Werte berechnen
                    b = CType(Math.Sqrt((SignalFenster_Real_in(i) * SignalFenster_Real_in(i)) + (SignalFenster_Imag_in(i) * SignalFenster_Imag_in(i))), Decimal)
                    If i = 0 Then
                    Else : b = b * 2
                    End If
                    ' Same scaling as in the fast driver, but the divisor is half the last index
                    ' of this window.
                    b = CType(b / (UBound(SignalTimeNewSample_Array_Sampling) / 2) / Math.Sqrt(2), Decimal)
                    ' Each bin's magnitude for this window is kept in its own column for the
                    ' quasi-peak pass.
                    grösse_XY_daten(i, Fenster_Nummer) = b
                    AllMin_Speicher(i) = 1000000.0# * i
                    'y Werte berechnen

                    If b > AllMax_Speicher(i) Then
                        AllMax_Speicher(i) = b
                    End If

                    ' Windows are numbered from 0 here, so window 0 initialises the running sums.
                    If Fenster_Nummer = 0 Then
                        AllAvg_Speicher(i) = b
                        AllQuasiPeak_Speicher(i) = 1 * 10 ^ (-6)
                        AllpAvg_Speicher(i) = Math.Pow(b, 2.0)
                    Else
                        AllAvg_Speicher(i) += b
                        AllQuasiPeak_Speicher(i) = 1 * 10 ^ (-6)
                        AllpAvg_Speicher(i) += Math.Pow(b, 2.0)
                    End If

                Next i
                Container_dBuV.Label1_dBuV.Text = "Berechne Frequenzdaten, end"
                Container_dBuV.Label1_dBuV.Refresh()

                Fenster_Nummer = Fenster_Nummer + 1
                ' With a cap set, the loop stops after that many windows, whatever the stop
                ' condition below says.
                If max_fenster = True AndAlso Fenster_Nummer >= max_fenster_number Then Exit Do
                ' Schleife bis zum Ende des Datensatzes
            Loop While Fenster_Nummer + 2 < CType(aktueller_Knoten.x_data_Node(UBound(aktueller_Knoten.x_data_Node)) / delta_t_new, Integer)

            ' The number of windows actually processed divides the sums below. Zero aborts with an
            ' error before any division.
            Dim Z_OP_Werte_Array_Count As Integer = Fenster_Nummer
            If Z_OP_Werte_Array_Count = 0 Then
                MessageBox.Show("error, window number = 0", "error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Error_in_FFT = True
                Exit Sub
            End If

            'calculate qp ( slow quasi peak)     
            If Container_dBuV.qp_slow_CheckBox.CheckState = CheckState.Checked Then
                Dim t1 As Decimal
                Dim t2 As Decimal
                Dim t3 As Decimal
                Dim t4 As Decimal
                Dim t5 As Decimal
                Container_dBuV.Label1_dBuV.Visible = True
                Container_dBuV.Label1_dBuV.Text = "Berechne Quasi- Peak , start......"
                Container_dBuV.Label1_dBuV.Refresh()
                Container_dBuV.ProgressBar1_dBuV.Visible = True
                Container_dBuV.ProgressBar1_dBuV.Minimum = 0
                Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(AllMin_Speicher)
                t2 = NNFFT / delta_t_new
                t2 = delta_t_new / NNFFT
                t2 = delta_t_new
                ' Only this last value is used: the window step in milliseconds, for example
                ' 0.1111 ms at 9 kHz.
                t2 = t2 * 1000

                t1 = CType(t2 * 0.8, Decimal)


                ' t1 = 1 - e^(-t2/(0.8·t2)) = 1 - e^(-1.25) ≈ 0.713, whatever the step.
                t1 = CType(1.0# - Math.Exp(-t2 / t1), Decimal)
                t3 = 1
                If t3 < 0.1 Then t3 = 1 / 10
                ' With time constants of 1 and 160 in the same unit as t2: at 0.1111 ms t3 ≈
                ' 0.105, and t4 and t5 ≈ 0.000694.
                t3 = CType(1.0# - Math.Exp(-t2 / t3), Decimal)
                t4 = 160
                If t4 < 0.1 Then t4 = 1 / 10
                t4 = CType(1.0# - Math.Exp(-t2 / t4), Decimal)
                t5 = 160
                If t5 = 0 Then t5 = 100
                If t5 < 0.1 Then t5 = 1 / 10
                t5 = CType(1.0# - Math.Exp(-t2 / t5), Decimal)

                For i = 0 To UBound(AllMin_Speicher)
                    Container_dBuV.ProgressBar1_dBuV.Value = i
                    ' Initialization
                    Dim peak As Decimal = 0
                    Dim acc As Decimal = 0
                    Dim qp As Decimal = 0
                    Dim qpmax As Decimal = 0
                    Dim dec As Decimal
                    Dim sk As Decimal
                    ' Line loop
                    For k = 0 To UBound(grösse_XY_daten, 2) - 1
                        sk = CType(grösse_XY_daten(i, k), Decimal)

                        ' Difference
                        peak += (sk - peak) * (t1 / 1)


                        ' Charge/discharge
                        If peak > acc Then
                            ' The accumulator charges with t3 while the follower is above it and
                            ' discharges with the much smaller t4 otherwise. Rises are taken up
                            ' quickly and decays slowly.
                            dec = t3
                        Else
                            dec = t4
                        End If


                        ' Attack
                        acc += (peak - acc) * (dec / 1)


                        ' Release
                        qp += (acc - qp) * (t5 / 1)

                        If qp > qpmax Then qpmax = qp

                    Next k
                    ' The quasi-peak stored for the bin is the accumulator value after the last
                    ' window.
                    AllQuasiPeak_Speicher(i) = acc


                    If CType(Daten_Simulation_Array(c, 1), Double) * 1000000 < AllMin_Speicher(i) Then Exit For


                Next i
                Container_dBuV.Label1_dBuV.Text = "Berechne Quasi- Peak , ende"
            End If
            Container_dBuV.ProgressBar1_dBuV.Value = 0
            Container_dBuV.Label1_dBuV.Text = "erstelle Daten , start....."
            Container_dBuV.Label1_dBuV.Refresh()
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(AllMin_Speicher)
            Threading.Thread.Sleep(50)
            ' Bin frequencies come from column 3 (kHz) times the bin index times 1000, in Hz. The
            ' quasi-peak is kept as computed, the mean and RMS use the processed window count, and
            ' all four values go through the same 20·log10(v/1e-6) conversion.
            For i = 0 To UBound(AllMin_Speicher)
                Container_dBuV.ProgressBar1_dBuV.Value = i
                'x Werte erstellen
                AllMin_Speicher(i) = Daten_Simulation_Array(c, 3) * i * 1000
                ' Average
                AllAvg_Speicher(i) = AllAvg_Speicher(i) / Z_OP_Werte_Array_Count
                ' Quasi peak
                AllQuasiPeak_Speicher(i) = AllQuasiPeak_Speicher(i)
                ' P average
                AllpAvg_Speicher(i) = Math.Sqrt(CType(AllpAvg_Speicher(i) / Z_OP_Werte_Array_Count, Double))
                'y Werte in dbuv umrechnen
                AllMax_Speicher(i) = 20 * (Math.Log(CType(AllMax_Speicher(i) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))
                AllAvg_Speicher(i) = 20 * (Math.Log(CType(AllAvg_Speicher(i) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))
                AllQuasiPeak_Speicher(i) = 20 * (Math.Log(CType(AllQuasiPeak_Speicher(i) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))
                AllpAvg_Speicher(i) = 20 * (Math.Log(CType(AllpAvg_Speicher(i) / (1 * 10 ^ (-6)), Double)) / Math.Log(10))

                ' Same range test as the fast driver: above the start and up to the stop
                ' frequency, both in MHz·1e6.
                If (CType(Daten_Simulation_Array(c, 0), Double) * 1000000 < AllMin_Speicher(i) And CType(Daten_Simulation_Array(c, 1), Double) * 1000000 >= AllMin_Speicher(i)) Then
                    x_Ergebnis(UBound(x_Ergebnis)) = CType(AllMin_Speicher(i) / 1000000.0#, Decimal)
                    y1_Ergebnis(UBound(y1_Ergebnis)) = CType(AllMax_Speicher(i) + Fensterkorrektur, Decimal)
                    y2_Ergebnis(UBound(y2_Ergebnis)) = CType(AllAvg_Speicher(i) + Fensterkorrektur, Decimal)
                    y3_Ergebnis(UBound(y3_Ergebnis)) = CType(AllQuasiPeak_Speicher(i) + Fensterkorrektur, Decimal)
                    y4_Ergebnis(UBound(y4_Ergebnis)) = CType(AllpAvg_Speicher(i) + Fensterkorrektur, Decimal)
                    ReDim Preserve x_Ergebnis(UBound(x_Ergebnis) + 1)
                    ReDim Preserve y1_Ergebnis(UBound(y1_Ergebnis) + 1)
                    ReDim Preserve y2_Ergebnis(UBound(y2_Ergebnis) + 1)
                    ReDim Preserve y3_Ergebnis(UBound(y3_Ergebnis) + 1)
                    ReDim Preserve y4_Ergebnis(UBound(y4_Ergebnis) + 1)
                End If
                ' Bins rise in frequency, so the loop ends at the first bin past the stop
                ' frequency.
                If CType(Daten_Simulation_Array(c, 1), Double) * 1000000 < AllMin_Speicher(i) Then Exit For
            Next i
            Container_dBuV.Label1_dBuV.Text = "erstelle Daten , ende"
            Container_dBuV.Label1_dBuV.Refresh()
            ' The spare slot plus this new zero slot leave one 0 separator after the row's points
            ' once the next row fills the spare or the final trim removes it.
            ReDim Preserve x_Ergebnis(UBound(x_Ergebnis) + 1)
            ReDim Preserve y1_Ergebnis(UBound(y1_Ergebnis) + 1)
            ReDim Preserve y2_Ergebnis(UBound(y2_Ergebnis) + 1)
            ReDim Preserve y3_Ergebnis(UBound(y3_Ergebnis) + 1)
            ReDim Preserve y4_Ergebnis(UBound(y4_Ergebnis) + 1)
            x_Ergebnis(UBound(x_Ergebnis)) = CType(0, Decimal)
            y1_Ergebnis(UBound(y1_Ergebnis)) = CType(0, Decimal)
            y2_Ergebnis(UBound(y2_Ergebnis)) = CType(0, Decimal)
            y3_Ergebnis(UBound(y3_Ergebnis)) = CType(0, Decimal)
            y4_Ergebnis(UBound(y4_Ergebnis)) = CType(0, Decimal)

        Next c
        ' Dropping the last spare slot gives the same layout as the fast driver: each row's points
        ' followed by a single 0 entry.
        ReDim Preserve x_Ergebnis(UBound(x_Ergebnis) - 1)
        ReDim Preserve y1_Ergebnis(UBound(y1_Ergebnis) - 1)
        ReDim Preserve y2_Ergebnis(UBound(y2_Ergebnis) - 1)
        ReDim Preserve y3_Ergebnis(UBound(y3_Ergebnis) - 1)
        ReDim Preserve y4_Ergebnis(UBound(y4_Ergebnis) - 1)
        x_SignalFrequenz_Out_Array = x_Ergebnis
        y1_SignalFrequenz_Out_Array = y1_Ergebnis
        y2_SignalFrequenz_Out_Array = y2_Ergebnis
        y3_SignalFrequenz_Out_Array = y3_Ergebnis
        y4_SignalFrequenz_Out_Array = y4_Ergebnis
        Container_dBuV.Label1_dBuV.Visible = False
        Container_dBuV.ProgressBar1_dBuV.Visible = False
        Container_dBuV.Label2_dBuV.Visible = False
        Container_dBuV.ProgressBar2_dBuV.Visible = False
20000:
    End Sub

End Module
