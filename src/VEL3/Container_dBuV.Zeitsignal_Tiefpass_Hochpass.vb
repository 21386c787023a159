' Filters a node's time signal with four recursive filters: first-order low-pass, second-order
' low-pass, first-order high-pass and second-order high-pass. Each method takes the node's
' x_data_Node times and y1_data_Node values and finds the smallest time step between neighbouring
' points. It turns the span into a point count, caps that count at
' max_Sample_points_abhänging_vonVersion_x86_oder_64 with a warning, and passes the window to
' Signal_Daten_Fenster_sampeln_neu. The arrays that call returns run through a difference equation
' whose coefficients come from a cutoff in MHz read from a text box, plus a Q entry for second
' order. All four share the form's message fields, simulation_exit, Label1_dBuV and
' ProgressBar1_dBuV, and hand their results back through two ByRef arrays.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies a first-order RC low-pass, in which each output moves a fraction alpha of the way
    ''' from the previous output towards the current input. The x values are passed through
    ''' unchanged, and new arrays reach the caller through x_Neues_SignalTimeArray and
    ''' y_Neues_SignalTimeArray.
    ''' </summary>
    Public Sub filter_zeitsignal_lo_pass_1(knoten As My_dBuV_Node, ByRef x_Neues_SignalTimeArray() As Decimal, ByRef y_Neues_SignalTimeArray() As Decimal)

        Dim x_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal
        Dim y_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal

        x_SignalTimeArray = knoten.x_data_Node
        y_SignalTimeArray = knoten.y1_data_Node

        Dim i As Single
        Dim dT As Double, Signaldauer As Double, Signal_Start As Double, Signal_End As Double
        Dim min_dT As Double = 1000000000

        ' Finds the smallest gap between neighbouring x values, starting from 1e9 so that any real
        ' gap replaces it. With a single point the loop does not run and dT keeps 1e9. The
        ' coefficients below use this one step as the spacing between samples.
        For i = 1 To UBound(knoten.x_data_Node, 1)
            If min_dT > (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1)) Then ' ist es neu DA
                min_dT = (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1))
            End If

            ' Lets the form process pending messages during the scan, so other event handlers can
            ' run before this method finishes.
            My.Application.DoEvents()
        Next i

        dT = min_dT     ' delta Time

        ' The span divided by dT gives the number of intervals; for example, x from 0 to 1 µs with
        ' dT of 1 ns gives 1000.
        Signaldauer = (knoten.x_data_Node(UBound(knoten.x_data_Node, 1)) - knoten.x_data_Node(LBound(knoten.x_data_Node, 1))) / dT           'signal dauer bestimmen
        Signal_Start = knoten.x_data_Node(LBound(knoten.x_data_Node, 1))                                                                    'Signal Start fest legen
        Signal_End = knoten.x_data_Node(UBound(knoten.x_data_Node, 1))
        ' Rounds up and subtracts one, so the 1000 intervals above become 999; this count is what
        ' gets capped and handed to Signal_Daten_Fenster_sampeln_neu.
        Signaldauer = Math.Ceiling(Signaldauer) - 1

        ' When there are too many points, posts a warning with symbol 4 to
        ' Nachrichten_ListView_dBuV through Meine_Nachricht_dBuV and clamps the count to the
        ' limit.
        If Signaldauer > max_Sample_points_abhänging_vonVersion_x86_oder_64 Then
            Nachricht_short_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_full_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Signaldauer = max_Sample_points_abhänging_vonVersion_x86_oder_64
        End If

        simulation_exit = False


        Dim x_Signal_Data_Array() As Decimal = Nothing
        Dim y_Signal_Data_Array() As Decimal = Nothing
        Dim Message As String = ""


        ' Passes the node's arrays, the window limits and the point count. Everything below works
        ' only on the x_Signal_Data_Array and y_Signal_Data_Array this call fills, and the output
        ' arrays are sized from their upper bound.
        Signal_Daten_Fenster_sampeln_neu(knoten.x_data_Node, knoten.y1_data_Node, Signal_Start, Signal_End, Signaldauer, True, Decimal.MinusOne, x_Signal_Data_Array, y_Signal_Data_Array, Message)

        Dim x_Signal_SynchronArray(UBound(x_Signal_Data_Array, 1)) As Decimal
        Dim y_Signal_SynchronArray(UBound(y_Signal_Data_Array, 1)) As Decimal

        Dim Cutoff_frequency As Single = 60000000
        ' The text box holds MHz, which is scaled to Hz here. A non-numeric entry makes CType
        ' throw at this point, after the sampling call has already run.
        Cutoff_frequency = CType(filter_Signal_TextBox1.Text, Single) * 1000000.0
        ' Time constant of an RC stage with this cutoff; 10 MHz gives about 15.9 ns, and an entry
        ' of 0 makes rc infinite.
        Dim rc As Single = 1 / (2 * Math.PI * Cutoff_frequency)     ' RC zeit konstate

        ' Smoothing factor dT/(rc+dT); with rc of 15.9 ns and dT of 1 ns, alpha is about 0.059. An
        ' infinite rc gives alpha 0, so every output stays at the first sample.
        Dim alpha As Single = dT / (rc + dT)
        Dim j As Single


        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "calculate low -pass 1'st filter with : " & filter_Signal_TextBox1.Text & "MHz"
        Label1_dBuV.Refresh()

        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(x_Signal_Data_Array, 1)
        ProgressBar1_dBuV.Value = 0

        ' Seeds the recursion with the first input, so the output starts at the signal level
        ' instead of ramping up from zero.
        j = 0
        x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
        y_Signal_SynchronArray(j) = y_Signal_Data_Array(j)

        For j = 1 To UBound(x_Signal_Data_Array, 1)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = j
            x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
            ' Exponential smoothing: with the alpha above, a step from 0 to 1 reaches 1 - 0.941^n
            ' after n samples, about 0.46 after 10.
            y_Signal_SynchronArray(j) = alpha * y_Signal_Data_Array(j) + (1 - alpha) * y_Signal_SynchronArray(j - 1)
        Next j

        Label1_dBuV.Text = "calculate filter end"
        ProgressBar1_dBuV.Value = 0
        ' Replaces the caller's array references with the newly built arrays.
        x_Neues_SignalTimeArray = x_Signal_SynchronArray
        y_Neues_SignalTimeArray = y_Signal_SynchronArray

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

        ' Forces a garbage collection once the large temporary arrays are out of use.
        GC.Collect()

    End Sub

    ''' <summary>
    ''' Second-order low-pass, in which each output combines the current and two previous inputs
    ''' with the two previous outputs. The time step, point count, capping and sampling call work as
    ''' in filter_zeitsignal_lo_pass_1.
    ''' </summary>
    Public Sub filter_zeitsignal_lo_pass_2(knoten As My_dBuV_Node, ByRef x_Neues_SignalTimeArray() As Decimal, ByRef y_Neues_SignalTimeArray() As Decimal)

        Dim x_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal
        Dim y_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal

        x_SignalTimeArray = knoten.x_data_Node
        y_SignalTimeArray = knoten.y1_data_Node

        Dim i As Single
        Dim dT As Double, Signaldauer As Double, Signal_Start As Double, Signal_End As Double

        Dim min_dT As Double = 1000000000

        For i = 1 To UBound(knoten.x_data_Node, 1)
            If min_dT > (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1)) Then ' ist es neu DA
                min_dT = (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1))
            End If
            My.Application.DoEvents()
        Next i

        dT = min_dT     ' delta Time

        Signaldauer = (knoten.x_data_Node(UBound(knoten.x_data_Node, 1)) - knoten.x_data_Node(LBound(knoten.x_data_Node, 1))) / dT           'signal dauer bestimmen
        Signal_Start = knoten.x_data_Node(LBound(knoten.x_data_Node, 1))                                                                    'Signal Start fest legen
        Signal_End = knoten.x_data_Node(UBound(knoten.x_data_Node, 1))
        Signaldauer = Math.Ceiling(Signaldauer) - 1

        If Signaldauer > max_Sample_points_abhänging_vonVersion_x86_oder_64 Then
            Nachricht_short_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_full_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Signaldauer = max_Sample_points_abhänging_vonVersion_x86_oder_64
        End If


        simulation_exit = False


        Dim x_Signal_Data_Array() As Decimal = Nothing
        Dim y_Signal_Data_Array() As Decimal = Nothing
        Dim Message As String = ""


        Signal_Daten_Fenster_sampeln_neu(knoten.x_data_Node, knoten.y1_data_Node, Signal_Start, Signal_End, Signaldauer, True, Decimal.MinusOne, x_Signal_Data_Array, y_Signal_Data_Array, Message)

        Dim x_Signal_SynchronArray(UBound(x_Signal_Data_Array, 1)) As Decimal
        Dim y_Signal_SynchronArray(UBound(y_Signal_Data_Array, 1)) As Decimal



        Dim Cutoff_frequency As Single = 60000000
        ' Cutoff in MHz from filter_Signal_TextBox2.
        Cutoff_frequency = CType(filter_Signal_TextBox2.Text, Single) * 1000000.0
        ' Holds the reciprocal of the number entered in filter_Signal_TextBox4, so it multiplies
        ' OU_konstante directly in the coefficients below; an entry of 0.707 gives about 1.414.
        Dim Q_factor = 1 / (CType(filter_Signal_TextBox4.Text, Single))
        Dim rc As Single = 1 / (2 * Math.PI * Cutoff_frequency)     ' RC zeit konstate

        Dim alpha As Single = dT / (rc + dT)
        Dim j As Single

        ' Since 1/dT is the sample rate, this is 1 / tan(π·fc·dT). With fc of 10 MHz and dT of 1
        ' ns, tan(0.0314) ≈ 0.0314, so the constant is about 31.8.
        Dim OU_konstante As Single = 1 / ((Math.Tan(Math.PI * Cutoff_frequency / (1 / dT))))  ' zum test

        ' Normalising term; with the numbers above and 0.707 entered, 1 + 1.414·31.8 + 31.8² ≈
        ' 1057, so a0 ≈ 0.00095.
        Dim Old_correct_double_pole_lp_filter_a0 As Single = 1 / (1 + Q_factor * OU_konstante + OU_konstante * OU_konstante)
        Dim Old_correct_double_pole_lp_filter_a1 As Single = 2 * Old_correct_double_pole_lp_filter_a0
        Dim Old_correct_double_pole_lp_filter_a2 As Single = Old_correct_double_pole_lp_filter_a0
        ' Feedback coefficients. The sum a0+a1+a2 is 4·a0, and 1+b1+b2 also works out to 4·a0, so
        ' a constant input passes with gain 1.
        Dim Old_correct_double_pole_lp_filter_b1 As Single = 2 * (1 - OU_konstante * OU_konstante) * Old_correct_double_pole_lp_filter_a0
        Dim Old_correct_double_pole_lp_filter_b2 As Single = (1 - Q_factor * OU_konstante + OU_konstante * OU_konstante) * Old_correct_double_pole_lp_filter_a0


        ' The first two samples are copied unchanged, because the recursion needs outputs at j-1
        ' and j-2 before it can start.
        j = 0
        x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
        y_Signal_SynchronArray(j) = y_Signal_Data_Array(j)

        j = 1
        x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
        y_Signal_SynchronArray(j) = y_Signal_Data_Array(j)

        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "calculate low -pass 2'nd filter with : " & filter_Signal_TextBox2.Text & "MHz"
        Label1_dBuV.Refresh()

        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(x_Signal_Data_Array, 1)
        ProgressBar1_dBuV.Value = 0

        ' Starts at 2, the first index that has two earlier inputs and outputs.
        For j = 2 To UBound(x_Signal_Data_Array, 1)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = j
            x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
            ' Direct-form difference equation: the feed-forward terms use the sampled input, and
            ' the feedback terms subtract outputs already written in y_Signal_SynchronArray.
            y_Signal_SynchronArray(j) = Old_correct_double_pole_lp_filter_a0 * y_Signal_Data_Array(j) +
                                        Old_correct_double_pole_lp_filter_a1 * y_Signal_Data_Array(j - 1) +
                                        Old_correct_double_pole_lp_filter_a2 * y_Signal_Data_Array(j - 2) -
                                        Old_correct_double_pole_lp_filter_b1 * y_Signal_SynchronArray(j - 1) -
                                        Old_correct_double_pole_lp_filter_b2 * y_Signal_SynchronArray(j - 2)

        Next j

        Label1_dBuV.Text = "calculate filter end"
        ProgressBar1_dBuV.Value = 0
        x_Neues_SignalTimeArray = x_Signal_SynchronArray
        y_Neues_SignalTimeArray = y_Signal_SynchronArray

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

        GC.Collect()

    End Sub

    ''' <summary>
    ''' First-order RC high-pass, in which each output keeps a fraction alpha of the previous output
    ''' plus the same fraction of the input change, so only changes pass. The setup matches
    ''' filter_zeitsignal_lo_pass_1.
    ''' </summary>
    Public Sub filter_zeitsignal_hi_pass_1(knoten As My_dBuV_Node, ByRef x_Neues_SignalTimeArray() As Decimal, ByRef y_Neues_SignalTimeArray() As Decimal)

        Dim x_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal
        Dim y_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal

        x_SignalTimeArray = knoten.x_data_Node
        y_SignalTimeArray = knoten.y1_data_Node

        Dim i As Single
        Dim dT As Double, Signaldauer As Double, Signal_Start As Double, Signal_End As Double

        Dim min_dT As Double = 1000000000

        For i = 1 To UBound(knoten.x_data_Node, 1)
            If min_dT > (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1)) Then ' ist es neu DA
                min_dT = (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1))
            End If
            My.Application.DoEvents()
        Next i

        dT = min_dT     ' delta Time

        Signaldauer = (knoten.x_data_Node(UBound(knoten.x_data_Node, 1)) - knoten.x_data_Node(LBound(knoten.x_data_Node, 1))) / dT           'signal dauer bestimmen
        Signal_Start = knoten.x_data_Node(LBound(knoten.x_data_Node, 1))                                                                    'Signal Start fest legen
        Signal_End = knoten.x_data_Node(UBound(knoten.x_data_Node, 1))
        Signaldauer = Math.Ceiling(Signaldauer) - 1

        If Signaldauer > max_Sample_points_abhänging_vonVersion_x86_oder_64 Then
            Nachricht_short_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_full_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Signaldauer = max_Sample_points_abhänging_vonVersion_x86_oder_64
        End If


        simulation_exit = False


        Dim x_Signal_Data_Array() As Decimal = Nothing
        Dim y_Signal_Data_Array() As Decimal = Nothing
        Dim Message As String = ""


        Signal_Daten_Fenster_sampeln_neu(knoten.x_data_Node, knoten.y1_data_Node, Signal_Start, Signal_End, Signaldauer, True, Decimal.MinusOne, x_Signal_Data_Array, y_Signal_Data_Array, Message)

        Dim x_Signal_SynchronArray(UBound(x_Signal_Data_Array, 1)) As Decimal
        Dim y_Signal_SynchronArray(UBound(y_Signal_Data_Array, 1)) As Decimal


        Dim Cutoff_frequency As Single = 60000000
        ' Cutoff in MHz from filter_Signal_TextBox3, the same box that filter_zeitsignal_hi_pass_2
        ' reads.
        Cutoff_frequency = CType(filter_Signal_TextBox3.Text, Single) * 1000000.0
        Dim rc As Single = 1 / (2 * Math.PI * Cutoff_frequency)     ' RC zeit konstant

        ' rc/(rc+dT), the complement of the low-pass factor; 10 MHz with dT of 1 ns gives about
        ' 0.941.
        Dim alpha As Single = rc / (rc + dT)
        Dim j As Single

        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "calculate higgh -pass 1'st filter with : " & filter_Signal_TextBox3.Text & "MHz"
        Label1_dBuV.Refresh()

        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(x_Signal_Data_Array, 1)
        ProgressBar1_dBuV.Value = 0

        ' The output starts equal to the first input, and any constant level then decays by alpha
        ' each step; a constant 5 becomes 4.70 after one step and about 2.7 after ten.
        j = 0
        x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
        y_Signal_SynchronArray(j) = y_Signal_Data_Array(j)

        For j = 1 To UBound(x_Signal_Data_Array, 1)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = j
            x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
            ' alpha times (previous output + input difference); a constant input adds nothing, so
            ' the output tends towards zero.
            y_Signal_SynchronArray(j) = alpha * y_Signal_SynchronArray(j - 1) + alpha * (y_Signal_Data_Array(j) - y_Signal_Data_Array(j - 1))
        Next j

        Label1_dBuV.Text = "calculate filter end"
        ProgressBar1_dBuV.Value = 0
        x_Neues_SignalTimeArray = x_Signal_SynchronArray
        y_Neues_SignalTimeArray = y_Signal_SynchronArray

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

        GC.Collect()
    End Sub

    ''' <summary>
    ''' Second-order high-pass using the same two-pole recursion as filter_zeitsignal_lo_pass_2 but
    ''' with high-pass coefficients. Setup, progress display and output handling match the other
    ''' filters.
    ''' </summary>
    Public Sub filter_zeitsignal_hi_pass_2(knoten As My_dBuV_Node, ByRef x_Neues_SignalTimeArray() As Decimal, ByRef y_Neues_SignalTimeArray() As Decimal)

        Dim x_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal
        Dim y_SignalTimeArray(UBound(knoten.x_data_Node, 1)) As Decimal

        x_SignalTimeArray = knoten.x_data_Node
        y_SignalTimeArray = knoten.y1_data_Node

        Dim i As Single
        Dim dT As Double, Signaldauer As Double, Signal_Start As Double, Signal_End As Double

        Dim min_dT As Double = 1000000000

        For i = 1 To UBound(knoten.x_data_Node, 1)
            If min_dT > (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1)) Then ' ist es neu DA
                min_dT = (knoten.x_data_Node(i) - knoten.x_data_Node(i - 1))
            End If
            My.Application.DoEvents()
        Next i

        dT = min_dT     ' delta Time

        Signaldauer = (knoten.x_data_Node(UBound(knoten.x_data_Node, 1)) - knoten.x_data_Node(LBound(knoten.x_data_Node, 1))) / dT           'signal dauer bestimmen
        Signal_Start = knoten.x_data_Node(LBound(knoten.x_data_Node, 1))                                                                    'Signal Start fest legen
        Signal_End = knoten.x_data_Node(UBound(knoten.x_data_Node, 1))
        Signaldauer = Math.Ceiling(Signaldauer) - 1

        If Signaldauer > max_Sample_points_abhänging_vonVersion_x86_oder_64 Then
            Nachricht_short_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_full_text_dBuv = "warning max sample points is " & max_Sample_points_abhänging_vonVersion_x86_oder_64
            Nachricht_symbol_dBuv = 4
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Signaldauer = max_Sample_points_abhänging_vonVersion_x86_oder_64
        End If


        simulation_exit = False


        Dim x_Signal_Data_Array() As Decimal = Nothing
        Dim y_Signal_Data_Array() As Decimal = Nothing
        Dim Message As String = ""


        Signal_Daten_Fenster_sampeln_neu(knoten.x_data_Node, knoten.y1_data_Node, Signal_Start, Signal_End, Signaldauer, True, Decimal.MinusOne, x_Signal_Data_Array, y_Signal_Data_Array, Message)

        Dim x_Signal_SynchronArray(UBound(x_Signal_Data_Array, 1)) As Decimal
        Dim y_Signal_SynchronArray(UBound(y_Signal_Data_Array, 1)) As Decimal


        Dim Cutoff_frequency As Single = 60000000
        ' Cutoff in MHz from filter_Signal_TextBox3; the reciprocal of the filter_Signal_TextBox5
        ' entry below plays the part Q_factor plays in the low-pass.
        Cutoff_frequency = CType(filter_Signal_TextBox3.Text, Single) * 1000000.0
        Dim Q_factor = 1 / (CType(filter_Signal_TextBox5.Text, Single))                             ' Q-factor
        Dim rc As Single = 1 / (2 * Math.PI * Cutoff_frequency)
        Dim alpha As Single = CType(dT / (rc + dT), Single)
        ' Here the constant is tan(π·fc·dT) itself rather than its reciprocal as in the low-pass;
        ' 10 MHz at dT of 1 ns gives about 0.0314.
        Dim OU_konstante As Single = (Math.Tan(Math.PI * Cutoff_frequency / (1 / dT)))              ' Ou konstante

        ' Normalising term. Because a1 = -2·a0 and a2 = a0, the feed-forward coefficients sum to
        ' zero, so a constant input contributes nothing and the output settles to zero.
        Dim Old_correct_double_pole_Hip_filter_a0 As Single = 1 / (1 + Q_factor * OU_konstante + OU_konstante * OU_konstante)
        Dim Old_correct_double_pole_Hip_filter_a1 As Single = (-2) * Old_correct_double_pole_Hip_filter_a0
        Dim Old_correct_double_pole_Hip_filter_a2 As Single = Old_correct_double_pole_Hip_filter_a0
        ' Feedback coefficients from the same constant; with 0.0314 and 0.707 entered, a0 ≈ 0.957,
        ' b1 ≈ -1.91 and b2 ≈ 0.915.
        Dim Old_correct_double_pole_Hip_filter_b1 As Single = 2 * (OU_konstante * OU_konstante - 1) * Old_correct_double_pole_Hip_filter_a0
        Dim Old_correct_double_pole_Hip_filter_b2 As Single = (1 - Q_factor * OU_konstante + OU_konstante * OU_konstante) * Old_correct_double_pole_Hip_filter_a0


        Dim j As Single
        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "calculate higgh -pass 2'nd filter with : " & filter_Signal_TextBox3.Text & "MHz"
        Label1_dBuV.Refresh()

        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(x_Signal_Data_Array, 1)
        ProgressBar1_dBuV.Value = 0

        j = 0
        x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
        y_Signal_SynchronArray(j) = y_Signal_Data_Array(j)

        ' Guard so that a one-sample window only copies index 0; the loop below then does not run.
        If UBound(x_Signal_Data_Array, 1) >= 1 Then
            j = 1
            x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
            y_Signal_SynchronArray(j) = y_Signal_Data_Array(j)
        End If


        ' Starts at 2 because the equation reads two earlier inputs and two earlier outputs.
        For j = 2 To UBound(x_Signal_Data_Array, 1)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = j
            x_Signal_SynchronArray(j) = x_Signal_Data_Array(j)
            y_Signal_SynchronArray(j) = Old_correct_double_pole_Hip_filter_a0 * y_Signal_Data_Array(j) +
                                        Old_correct_double_pole_Hip_filter_a1 * y_Signal_Data_Array(j - 1) +
                                        Old_correct_double_pole_Hip_filter_a2 * y_Signal_Data_Array(j - 2) -
                                        Old_correct_double_pole_Hip_filter_b1 * y_Signal_SynchronArray(j - 1) -
                                        Old_correct_double_pole_Hip_filter_b2 * y_Signal_SynchronArray(j - 2)

        Next j

        Label1_dBuV.Text = "calculate filter end"
        ProgressBar1_dBuV.Value = 0
        ' Passes the results back by reference before the label and progress bar are hidden.
        x_Neues_SignalTimeArray = x_Signal_SynchronArray
        y_Neues_SignalTimeArray = y_Signal_SynchronArray

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

        GC.Collect()

    End Sub

End Class
