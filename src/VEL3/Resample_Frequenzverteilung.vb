''' <summary>
''' Builds sorted lists of frequency points for plotting. One routine generates linearly and
''' logarithmically spaced points between a start and a stop frequency given in Hz. It converts them
''' to MHz and merges both series into one ascending list without duplicates. Another routine splits
''' a sampled x/y1 curve into buckets, takes from each bucket the x value whose y1 amplitude is
''' largest or smallest, and merges those x values into the list it receives by reference. A third
''' routine interpolates an amplitude on the straight line through two points.
''' </summary>
Module Resample_Frequenzverteilung

    ''' <summary>
    ''' Returns y1 plus the slope (y2 - y1) / (x2 - x1) times the distance of f_punkt from x1.
    ''' Example: points (1, 10) and (3, 30) with f_punkt 2 give 10 * 1 + 10 = 20. Values outside
    ''' x1..x2 are extrapolated along the same line. Equal x1 and x2 make the Double division yield
    ''' infinity or NaN instead of throwing.
    ''' </summary>
    Public Function berechne_Amplitude(x1 As Double, x2 As Double, y1 As Double, y2 As Double, f_punkt As Double) As Double

        Dim berechnete_Amplitude As Double = (((y2 - y1) / (x2 - x1)) * (f_punkt - x1)) + y1
        Return berechnete_Amplitude

    End Function

    ''' <summary>
    ''' Interpoliert die Kurven-Zug-Punkte aus in Bereichen vorberechneten Punkten. Durch Rechenoptimierung werden bereits verdchte Punkte als erstes entfernt (Lin Bereich)
    ''' </summary>
    Public Sub Frequenz_Punkte_Array_Lin_Bereiche(ByVal x_SignalFrequenz_Out_Array() As Decimal, ByVal y1_SignalFrequenz_Out_Array() As Decimal, ByVal y2_SignalFrequenz_Out_Array() As Decimal, ByVal y3_SignalFrequenz_Out_Array() As Decimal, ByVal y4_SignalFrequenz_Out_Array() As Decimal, ByVal punkte As Integer, ByVal Min_Max_Avg As String, ByRef Frequenz_Punkte_Array_neu_Berechnet() As Double, ByRef Error_String As String)

        Dim log As Decimal = 1000000000000000000D

        Dim log2 As Decimal = -1000000000000000000D

        Dim log10 As Decimal = 1000000000000000000D

        Dim log20 As Decimal = -1000000000000000000D

        Dim log100 As Decimal = 1000000000000000000D

        Dim log200 As Decimal = -1000000000000000000D

        Dim log1000 As Decimal = 1000000000000000000D

        Dim log2000 As Decimal = -1000000000000000000D

        ' Holds one picked x value per bucket index k2 from 0 to punkte, hence punkte + 1 slots;
        ' both the Max and the Min branch fill it.
        Dim lin_rec_out_array_max(punkte) As Double

        Dim lin_rec_out_array_max_y(punkte) As Decimal

        Dim lin_rec_out_array_max_y_to_min_y(punkte) As Decimal

        Dim lin_rec_out_array_none_y1(punkte) As Decimal

        Dim lin_rec_out_array_none_y1_2(punkte) As Decimal

        Dim Frequenz_Punkte_Array_neu_Berechnet_Temp() As Double

        ' The caller's array is copied before any work because the ByRef parameter is replaced at
        ' the end. The copy supplies the earlier points that the new picks are appended to.
        ' Nothing means there is nothing to merge.
        If IsNothing(Frequenz_Punkte_Array_neu_Berechnet) Then
            Frequenz_Punkte_Array_neu_Berechnet_Temp = Nothing
        Else
            Frequenz_Punkte_Array_neu_Berechnet_Temp = Frequenz_Punkte_Array_neu_Berechnet.Clone
        End If

        ' lin_bereich 

        Dim punkte_multi_array As Double = (UBound(x_SignalFrequenz_Out_Array)) / punkte

        ' k2 walks the buckets; bucket k2 ends before index (k2 + 1) times the width UBound(x) /
        ' punkte. Example: UBound 100 and punkte 10 give width 10. So k2 = 0 and 1 take samples 0
        ' and 1 directly, k2 = 2 scans indices 2 to 29, k2 = 3 scans 30 to 39, and k2 = 10 scans
        ' from 100 until the UBound check stops it.
        Dim k2 As Integer

        ' Sample index carried from one bucket into the next, so each sample is scanned once; it
        ' is a Double used as an index but only ever holds whole numbers.
        Dim punkte_multi_array_double As Double

        Dim v2 As Integer = 1

        ' Frequenz Bereich max

        If Min_Max_Avg = "Max" Then

            ' Running maximum of y1 in the current bucket; it is reset to -10^7 after each bucket
            ' so the next bucket's samples are compared afresh.
            Dim frequenzbereich_max As Decimal = -10 ^ 7

            Dim frequenzbereich_max_log As Decimal = -10 ^ 7

            Dim frequenzbereich_max_log1 As Decimal = -10 ^ 7

            Dim frequenzbereich_max_log2 As Decimal = -10 ^ 7

            ' x of the bucket's maximum. It is not reset between buckets, so a bucket whose scan
            ' changes nothing repeats the previous x; the Distinct below removes such repeats.
            Dim xx_max As Double = 0.0F

            For k2 = 0 To (punkte)

                ' Samples 0 and 1 are taken as they are, so the lowest x values stay in the list
                ' whether or not they are extremes.
                If k2 = 0 Then

                    punkte_multi_array_double = 0

                    frequenzbereich_max = (y1_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    xx_max = Convert.ToDouble(x_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    lin_rec_out_array_max(k2) = xx_max

                    punkte_multi_array_double = 1

                End If

                If k2 = 1 Then

                    punkte_multi_array_double = 1

                    frequenzbereich_max = (y1_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    xx_max = Convert.ToDouble(x_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    lin_rec_out_array_max(k2) = xx_max

                    frequenzbereich_max = -10 ^ 7

                    punkte_multi_array_double = 2

                End If


                If k2 >= 2 Then

                    ' The upper bound is exclusive; for the last buckets it lies past the array,
                    ' so the UBound check below ends the scan.
                    While punkte_multi_array_double < ((k2 + 1) * punkte_multi_array)

                        If punkte_multi_array_double > UBound(x_SignalFrequenz_Out_Array) Then

                            Exit While

                        End If


                        If ((y1_SignalFrequenz_Out_Array(punkte_multi_array_double))) > frequenzbereich_max Then

                            frequenzbereich_max = (y1_SignalFrequenz_Out_Array(punkte_multi_array_double))

                            xx_max = Convert.ToDouble(x_SignalFrequenz_Out_Array(punkte_multi_array_double))

                        End If

                        punkte_multi_array_double = punkte_multi_array_double + v2

                    End While

                    lin_rec_out_array_max(k2) = xx_max

                    lin_rec_out_array_max_y(k2) = frequenzbereich_max

                    frequenzbereich_max = -10 ^ 7

                End If

            Next k2

            ' Collapses repeated picks before they are merged with the earlier points.
            lin_rec_out_array_max = lin_rec_out_array_max.Distinct.ToArray

            If IsNothing(Frequenz_Punkte_Array_neu_Berechnet_Temp) Then

                Frequenz_Punkte_Array_neu_Berechnet = lin_rec_out_array_max.Clone

            Else

                Frequenz_Punkte_Array_neu_Berechnet = (New Double(Frequenz_Punkte_Array_neu_Berechnet_Temp.Length + lin_rec_out_array_max.Length - 1) {})

                Frequenz_Punkte_Array_neu_Berechnet_Temp.CopyTo(Frequenz_Punkte_Array_neu_Berechnet, 0)

                lin_rec_out_array_max.CopyTo(Frequenz_Punkte_Array_neu_Berechnet, Frequenz_Punkte_Array_neu_Berechnet_Temp.Length)

            End If

            ' Sort then Distinct: the result is ascending, and a point present both in the earlier
            ' list and in the new picks appears once.
            Array.Sort(Frequenz_Punkte_Array_neu_Berechnet)

            Frequenz_Punkte_Array_neu_Berechnet = Frequenz_Punkte_Array_neu_Berechnet.Distinct.ToArray

        End If

        ' Same walk as the Max branch, but keeping the smallest y1 per bucket with a +10^7
        ' sentinel.
        If Min_Max_Avg = "Min" Then

            Dim frequenzbereich_min As Decimal = 10 ^ 7

            Dim frequenzbereich_min_log As Decimal = 10 ^ 7

            Dim frequenzbereich_min_log1 As Decimal = 10 ^ 7

            Dim frequenzbereich_min_log2 As Decimal = 10 ^ 7

            Dim xx_min As Double = 0.0F

            For k2 = 0 To (punkte)

                If k2 = 0 Then

                    punkte_multi_array_double = 0

                    frequenzbereich_min = (y1_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    xx_min = Convert.ToDouble(x_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    lin_rec_out_array_max(k2) = xx_min

                    punkte_multi_array_double = 1

                End If

                If k2 = 1 Then

                    punkte_multi_array_double = 1

                    frequenzbereich_min = (y1_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    xx_min = Convert.ToDouble(x_SignalFrequenz_Out_Array(punkte_multi_array_double))

                    lin_rec_out_array_max(k2) = xx_min

                    frequenzbereich_min = 10 ^ 7

                    punkte_multi_array_double = 2

                End If

                If k2 >= 2 Then

                    While punkte_multi_array_double < ((k2 + 1) * punkte_multi_array)

                        If punkte_multi_array_double > UBound(x_SignalFrequenz_Out_Array) Then Exit While


                        If (y1_SignalFrequenz_Out_Array(punkte_multi_array_double)) < frequenzbereich_min Then

                            frequenzbereich_min = (y1_SignalFrequenz_Out_Array(punkte_multi_array_double))

                            xx_min = Convert.ToDouble(x_SignalFrequenz_Out_Array(punkte_multi_array_double))

                        End If

                        punkte_multi_array_double = punkte_multi_array_double + v2

                    End While

                    lin_rec_out_array_max(k2) = xx_min

                    lin_rec_out_array_max_y(k2) = frequenzbereich_min

                    frequenzbereich_min = 10 ^ 7

                End If

            Next k2

            lin_rec_out_array_max = lin_rec_out_array_max.Distinct.ToArray

            If IsNothing(Frequenz_Punkte_Array_neu_Berechnet_Temp) Then

                Frequenz_Punkte_Array_neu_Berechnet = lin_rec_out_array_max.Clone

            Else

                Frequenz_Punkte_Array_neu_Berechnet = (New Double(Frequenz_Punkte_Array_neu_Berechnet_Temp.Length + lin_rec_out_array_max.Length - 1) {})

                Frequenz_Punkte_Array_neu_Berechnet_Temp.CopyTo(Frequenz_Punkte_Array_neu_Berechnet, 0)

                lin_rec_out_array_max.CopyTo(Frequenz_Punkte_Array_neu_Berechnet, Frequenz_Punkte_Array_neu_Berechnet_Temp.Length)

            End If

            Array.Sort(Frequenz_Punkte_Array_neu_Berechnet)

            Frequenz_Punkte_Array_neu_Berechnet = Frequenz_Punkte_Array_neu_Berechnet.Distinct.ToArray

        End If

    End Sub

    ''' <summary>
    ''' Routine, um die Frequenz-Datenpunkte aller geforderten Bereiche (Lin und Log, die kombiniert werden können) zu erzeugen. Diese Datenpunkte werden dann zur Herstellung des Frequenz-Arrays verwendet, in dem die y-Datenpunkte vorgehalten werden
    ''' </summary>
    Public Sub Frequenz_Punkte_Array_Lin_Log_Kombiniert(ByVal F_Start_in_Hz As Double, ByVal F_Stop_in_Hz As Double, ByVal Lin_Frequenz_Punkte_Reduziert As Integer, ByVal Log_Frequenz_Punkte_Reduziert As Integer, ByRef Frequenz_Punkte_Array_neu_Berechnet() As Double, ByRef Error_String As String)

        Dim temp As Double

        temp = 1

        ' Cleared on entry, so after the call it is empty unless both counts were zero.
        Error_String = ""

        ' With both counts zero there is nothing to generate: the error is reported and the ByRef
        ' output keeps its old value. A count below one only skips its own series.
        If Lin_Frequenz_Punkte_Reduziert = 0 And Log_Frequenz_Punkte_Reduziert = 0 Then

            Error_String = "no data points for Lin and Log"


            Exit Sub

        End If

        Dim Lin_Frequenz_Punkte_Reduziert_neu() As Double = Nothing

        Dim Log_Frequenz_Punkte_Reduziert_neu() As Double = Nothing

        If Lin_Frequenz_Punkte_Reduziert >= 1 Then

            ' One and two points are handled separately because the general case divides by count
            ' - 1. One point is just the start frequency; two are start and stop.
            Select Case Lin_Frequenz_Punkte_Reduziert

                Case 1

                    ReDim Lin_Frequenz_Punkte_Reduziert_neu(Lin_Frequenz_Punkte_Reduziert - 1)

                    Lin_Frequenz_Punkte_Reduziert_neu(LBound(Lin_Frequenz_Punkte_Reduziert_neu)) = F_Start_in_Hz / 1000000

                Case 2


                    ReDim Lin_Frequenz_Punkte_Reduziert_neu(Lin_Frequenz_Punkte_Reduziert - 1)

                    Lin_Frequenz_Punkte_Reduziert_neu(LBound(Lin_Frequenz_Punkte_Reduziert_neu)) = F_Start_in_Hz / 1000000

                    Lin_Frequenz_Punkte_Reduziert_neu(UBound(Lin_Frequenz_Punkte_Reduziert_neu)) = F_Stop_in_Hz / 1000000

                Case Else

                    '! https://www.tecplot.com/2012/11/20/creating-the-log-spaced-numeric-series/



                    Dim Lin_Schrittweite As Double = (F_Stop_in_Hz - F_Start_in_Hz) / (Lin_Frequenz_Punkte_Reduziert - 1)

                    ReDim Lin_Frequenz_Punkte_Reduziert_neu(Lin_Frequenz_Punkte_Reduziert - 1)

                    ' Evenly spaced points, with step = span / (count - 1). Example: 1,000,000 to
                    ' 5,000,000 Hz with 5 points gives a step of 1,000,000 Hz and the values 1, 2,
                    ' 3, 4 and 5 MHz.
                    temp = F_Start_in_Hz

                    Lin_Frequenz_Punkte_Reduziert_neu(LBound(Lin_Frequenz_Punkte_Reduziert_neu)) = temp / 1000000

                    ' Only interior points are accumulated. The last one is written from
                    ' F_Stop_in_Hz directly, so rounding in the repeated additions cannot move it
                    ' off the stop frequency.
                    For i As Integer = 1 To UBound(Lin_Frequenz_Punkte_Reduziert_neu) - 1

                        temp += Lin_Schrittweite

                        Lin_Frequenz_Punkte_Reduziert_neu(i) = temp / 1000000

                    Next

                    Lin_Frequenz_Punkte_Reduziert_neu(UBound(Lin_Frequenz_Punkte_Reduziert_neu)) = F_Stop_in_Hz / 1000000

            End Select

        End If

        If Log_Frequenz_Punkte_Reduziert >= 1 Then

            Select Case Log_Frequenz_Punkte_Reduziert

                Case 1

                    ReDim Log_Frequenz_Punkte_Reduziert_neu(Log_Frequenz_Punkte_Reduziert - 1)

                    Log_Frequenz_Punkte_Reduziert_neu(0) = F_Start_in_Hz / 1000000

                Case 2

                    ReDim Log_Frequenz_Punkte_Reduziert_neu(Log_Frequenz_Punkte_Reduziert - 1)

                    Log_Frequenz_Punkte_Reduziert_neu(LBound(Log_Frequenz_Punkte_Reduziert_neu)) = F_Start_in_Hz / 1000000

                    Log_Frequenz_Punkte_Reduziert_neu(UBound(Log_Frequenz_Punkte_Reduziert_neu)) = F_Stop_in_Hz / 1000000

                Case Else

                    '! https://www.tecplot.com/2012/11/20/creating-the-log-spaced-numeric-series/

                    Dim Delta_Log_Schrittweite As Double = Math.Log10(F_Stop_in_Hz / F_Start_in_Hz) / (Log_Frequenz_Punkte_Reduziert - 1)

                    ' Log spacing steps the exponent: starting at log10(start), each point adds
                    ' log10(stop / start) / (count - 1) and takes 10 to that power. Example: 1,000
                    ' to 100,000 Hz with 3 points gives step 1 and exponents 3, 4 and 5, hence
                    ' 0.001, 0.01 and 0.1 MHz. Start and stop must both be positive for the
                    ' logarithms to be finite.
                    Dim Log_AnzeigenBereichStart_Temp As Double = Math.Log10(F_Start_in_Hz)

                    ReDim Log_Frequenz_Punkte_Reduziert_neu(Log_Frequenz_Punkte_Reduziert - 1)

                    Log_Frequenz_Punkte_Reduziert_neu(LBound(Log_Frequenz_Punkte_Reduziert_neu)) = F_Start_in_Hz / 1000000

                    ' Runs through the last index as well, but that entry is then overwritten with
                    ' the exact stop value.
                    For i As Integer = 1 To UBound(Log_Frequenz_Punkte_Reduziert_neu)

                        Log_AnzeigenBereichStart_Temp += Delta_Log_Schrittweite

                        Log_Frequenz_Punkte_Reduziert_neu(i) = Math.Pow(10.0, Log_AnzeigenBereichStart_Temp)

                        Log_Frequenz_Punkte_Reduziert_neu(i) = Log_Frequenz_Punkte_Reduziert_neu(i) / 1000000

                    Next

                    Log_Frequenz_Punkte_Reduziert_neu(UBound(Log_Frequenz_Punkte_Reduziert_neu)) = F_Stop_in_Hz / 1000000

            End Select

        End If

        Dim Array_Length As Integer = 0

        If Not IsNothing(Lin_Frequenz_Punkte_Reduziert_neu) Then

            Array_Length += UBound(Lin_Frequenz_Punkte_Reduziert_neu) + 1

        End If

        If Not IsNothing(Log_Frequenz_Punkte_Reduziert_neu) Then

            Array_Length += UBound(Log_Frequenz_Punkte_Reduziert_neu) + 1

        End If

        ' If both counts were negative, the length is 0 and the bound -1 creates an empty array,
        ' so the output becomes empty.
        Dim Array_gesamt(Array_Length - 1) As Double

        Dim x As Integer

        Dim l As Integer = 0

        If Not IsNothing(Lin_Frequenz_Punkte_Reduziert_neu) Then

            For x = 0 To UBound(Lin_Frequenz_Punkte_Reduziert_neu)

                Array_gesamt(l) = Lin_Frequenz_Punkte_Reduziert_neu(x)

                l += 1

            Next

        End If

        If Not IsNothing(Log_Frequenz_Punkte_Reduziert_neu) Then

            For x = 0 To UBound(Log_Frequenz_Punkte_Reduziert_neu)

                Array_gesamt(l) = Log_Frequenz_Punkte_Reduziert_neu(x)

                l += 1

            Next

        End If

        ' Both series start at F_Start_in_Hz and, with two or more points, end at F_Stop_in_Hz.
        ' Sorting then Distinct keeps these shared endpoints once and returns an ascending list.
        Array.Sort(Array_gesamt)

        Frequenz_Punkte_Array_neu_Berechnet = Array_gesamt.Distinct.ToArray

    End Sub
End Module
