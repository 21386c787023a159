' Computes a ferrite ring core's impedance over frequency from a node's complex permeability data,
' and plots impedance curves for a set of nodes. The calculation takes frequency (MHz) and the
' real and imaginary data from one node. It applies one of two geometry formulas, fills
' caller-owned arrays with magnitude, dB, phase, real and imaginary values, and widens caller-held
' min/max bounds. The display routine checks and normalises the range text boxes and stores the
' axis ranges in form fields. It then draws both coordinate systems and one curve pair per node. A
' toolbar handler opens a help page.
Imports System.Numerics
Imports VEL3_decomp
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the five result arrays gets one slot per frequency point. n.y_data_Node_RE and
    ''' n.y_data_Node_IM need at least as many entries as n.x_data_Node, or indexing past their end
    ''' throws. Both branches share the derivation, the clamping and the bound updates; they differ
    ''' only in the real scale factor applied to ω times the swapped data.
    ''' </summary>
    Sub Berechne_Impedanz_eines_Ferrit_Ringes_nach_Tellelia_algo(ByVal n As My_Modelle_Node, ByRef Impedanz_Inductor_Frequenz() As Decimal, ByRef Impedanz_Inductor_Mag() As Decimal, ByRef Impedanz_Inductor_Mag_in_dB() As Decimal, ByRef Impedanz_Inductor_Phase() As Decimal, ByRef Impedanz_Inductor_RE() As Decimal, ByRef Impedanz_Inductor_IM() As Decimal, ByRef y_Daten_min_MAG_LOG As Decimal, ByRef y_Daten_max_MAG_LOG As Decimal, ByRef y_Daten_min_Phase As Decimal, ByRef y_Daten_max_Phase As Decimal, ByRef y_Daten_min_MAG_LIN As Decimal, ByRef y_Daten_max_MAG_LIN As Decimal, ByRef y_Daten_min_RE As Decimal, ByRef y_Daten_max_RE As Decimal, ByRef y_Daten_min_IM As Decimal, ByRef y_Daten_max_IM As Decimal, ByVal Impedanz_Inductor_Core_Radius_Aussen As Double, ByVal Impedanz_Inductor_Core_Radius_Innen As Double, ByVal Impedanz_Inductor_Core_Tiefe As Double, ByVal Impedanz_Inductor_Core_Anzahl_der_Leiter As Integer, ByVal SolverTyp As String)
        Dim i As Integer
        Dim y_Punkt_Impedanz_Complex As Complex
        Dim Admittanz_Swap_Complex As Complex
        ' Assigning the array makes the caller's variable refer to the node's own array object, so
        ' a later change through either one is seen by both.
        Impedanz_Inductor_Frequenz = n.x_data_Node

        Dim Impedanz_Inductor_RE2() As Decimal = n.y_data_Node_RE
        Dim Impedanz_Inductor_IM2() As Decimal = n.y_data_Node_IM
        ' ReDim without Preserve discards whatever arrays the caller passed and allocates fresh
        ' zero-filled ones sized to the frequency data.
        ReDim Impedanz_Inductor_Mag(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_Mag_in_dB(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_Phase(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_RE(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_IM(UBound(Impedanz_Inductor_Frequenz))



        Dim u_0 As Double
        ' Vacuum permeability, 4π·10^-7 ≈ 1.2566e-6 H/m; both formulas use it.
        u_0 = (Math.PI * 4) * 10 ^ -7

        ' The comparison is exact and case-sensitive. Any other string, including an empty one,
        ' selects the Tellelia branch.
        If SolverTyp = "Velritec" Then
            ' An empty frequency array (UBound −1) runs no iterations, so the outputs stay empty
            ' and the bounds keep their incoming values.
            For i = 0 To UBound(Impedanz_Inductor_Frequenz)
                ' IM2 becomes the real part and RE2 the imaginary part, the same swap the Tellelia
                ' branch makes.
                y_Punkt_Impedanz_Complex = New Complex(Impedanz_Inductor_IM2(i), Impedanz_Inductor_RE2(i))


                Admittanz_Swap_Complex = New Complex(0, 0)

                ' Z = jω·μ·μ0·(h/2π)·ln(ra/ri) with μ = μ' − jμ'', so (μ'', μ') is taken as above,
                ' with the frequency in MHz. Example: f=1 MHz, ra=0.01, ri=0.005, h=0.005 gives
                ' μ0·h/2π = 1e-9, times ln2 ≈ 6.931e-10, times ω=6.283e6 ≈ 4.355e-3 per unit μ. So
                ' μ'=100, μ''=50 gives RE≈0.218, IM≈0.4355.
                Admittanz_Swap_Complex = (2 * Math.PI * (Impedanz_Inductor_Frequenz(i) * 10 ^ 6)) * y_Punkt_Impedanz_Complex * u_0 * (Impedanz_Inductor_Core_Tiefe / (2 * Math.PI)) * Math.Log(Impedanz_Inductor_Core_Radius_Aussen / Impedanz_Inductor_Core_Radius_Innen)
                Admittanz_Swap_Complex = Admittanz_Swap_Complex


                ' Complex.Phase is in radians in (−π, π] and is turned into degrees. Continuing
                ' the example above (RE≈0.218, IM≈0.4355): magnitude ≈0.487, dB ≈−6.25, phase
                ' ≈63.4°. Each Double is converted to Decimal on assignment.
                Impedanz_Inductor_Mag(i) = Admittanz_Swap_Complex.Magnitude
                ' 20·log10|Z|: |Z|=1 gives 0 dB and |Z|=10 gives 20 dB.
                Impedanz_Inductor_Mag_in_dB(i) = 20 * Math.Log10(Admittanz_Swap_Complex.Magnitude)
                Impedanz_Inductor_Phase(i) = Admittanz_Swap_Complex.Phase * (180 / Math.PI)
                Impedanz_Inductor_RE(i) = Admittanz_Swap_Complex.Real
                Impedanz_Inductor_IM(i) = Admittanz_Swap_Complex.Imaginary

                ' Each of the five stored values is clamped to ±1e15 before it reaches the bounds
                ' below, so the bounds gathered from this loop stay inside that range.
                If CDbl(Impedanz_Inductor_Mag_in_dB(i)) < -1E+15 Then
                    Impedanz_Inductor_Mag_in_dB(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_Mag_in_dB(i)) > 1E+15 Then
                    Impedanz_Inductor_Mag_in_dB(i) = 1E+15
                End If


                If CDbl(Impedanz_Inductor_Phase(i)) < -1E+15 Then
                    Impedanz_Inductor_Phase(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_Phase(i)) > 1E+15 Then
                    Impedanz_Inductor_Phase(i) = 1E+15
                End If

                If CDbl(Impedanz_Inductor_Mag(i)) < -1E+15 Then
                    Impedanz_Inductor_Mag(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_Mag(i)) > 1E+15 Then
                    Impedanz_Inductor_Mag(i) = 1E+15
                End If

                If CDbl(Impedanz_Inductor_RE(i)) < -1E+15 Then
                    Impedanz_Inductor_RE(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_RE(i)) > 1E+15 Then
                    Impedanz_Inductor_RE(i) = 1E+15
                End If

                If CDbl(Impedanz_Inductor_IM(i)) < -1E+15 Then
                    Impedanz_Inductor_IM(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_IM(i)) > 1E+15 Then
                    Impedanz_Inductor_IM(i) = 1E+15
                End If


                ' Bounds are only widened, never reset, so the caller must seed them before the
                ' call. Reusing the same variables over several calls keeps the extremes of all of
                ' them. Example: with min_MAG_LOG seeded at 0 and dB values from −6 to −2,
                ' min_MAG_LOG becomes −6, and max_MAG_LOG is left unchanged if it already lies
                ' above −2.
                If Impedanz_Inductor_Mag_in_dB(i) < y_Daten_min_MAG_LOG Then
                    y_Daten_min_MAG_LOG = Impedanz_Inductor_Mag_in_dB(i)
                End If
                If Impedanz_Inductor_Mag_in_dB(i) > y_Daten_max_MAG_LOG Then
                    y_Daten_max_MAG_LOG = Impedanz_Inductor_Mag_in_dB(i)
                End If

                If Impedanz_Inductor_Phase(i) < y_Daten_min_Phase Then
                    y_Daten_min_Phase = Impedanz_Inductor_Phase(i)
                End If
                If Impedanz_Inductor_Phase(i) > y_Daten_max_Phase Then
                    y_Daten_max_Phase = Impedanz_Inductor_Phase(i)
                End If

                If Impedanz_Inductor_Mag(i) < y_Daten_min_MAG_LIN Then
                    y_Daten_min_MAG_LIN = Impedanz_Inductor_Mag(i)
                End If
                If Impedanz_Inductor_Mag(i) > y_Daten_max_MAG_LIN Then
                    y_Daten_max_MAG_LIN = Impedanz_Inductor_Mag(i)
                End If

                If Impedanz_Inductor_RE(i) < y_Daten_min_RE Then
                    y_Daten_min_RE = Impedanz_Inductor_RE(i)
                End If
                If Impedanz_Inductor_RE(i) > y_Daten_max_RE Then
                    y_Daten_max_RE = Impedanz_Inductor_RE(i)
                End If

                If Impedanz_Inductor_IM(i) < y_Daten_min_IM Then
                    y_Daten_min_IM = Impedanz_Inductor_IM(i)
                End If
                If Impedanz_Inductor_IM(i) > y_Daten_max_IM Then
                    y_Daten_max_IM = Impedanz_Inductor_IM(i)
                End If
            Next

        Else

            ' The geometry parameters are ByVal, so this ×1000 scaling changes only local copies;
            ' 0.01 becomes 10. The Velritec branch uses the values unscaled.
            Impedanz_Inductor_Core_Radius_Aussen = Impedanz_Inductor_Core_Radius_Aussen * 1000
            Impedanz_Inductor_Core_Radius_Innen = Impedanz_Inductor_Core_Radius_Innen * 1000
            Impedanz_Inductor_Core_Tiefe = Impedanz_Inductor_Core_Tiefe * 1000


            Dim Induktionsweg As Double = 0
            Dim Mue_r_Badapter_Konstante As Double = 0
            Dim Mue_r_Badapter As Double = 0

            ' By operator precedence this is ((2ra−2ri)/2)·h = (ra−ri)·h, the rectangular
            ' cross-section of the ring. With ra=10, ri=5, h=5 it is 25.
            Mue_r_Badapter_Konstante = (Impedanz_Inductor_Core_Radius_Aussen * 2 - Impedanz_Inductor_Core_Radius_Innen * 2) / 2 * Impedanz_Inductor_Core_Tiefe
            ' (2ra+2ri)/2·π = (ra+ri)·π, the circumference at the mean radius. For 10 and 5 it is
            ' 15π ≈ 47.12.
            Induktionsweg = (Impedanz_Inductor_Core_Radius_Aussen * 2 + Impedanz_Inductor_Core_Radius_Innen * 2) / 2 * Math.PI

            ' 10^6·10^-9 = 10^-3 turns the mm²/mm ratio back into metres. Example:
            ' 1.2566e-6·25/47.12·1e-3 ≈ 6.667e-10. The Velritec factor for the same ring is
            ' 6.931e-10, because ln(ra/ri)=ln2 is replaced here by 2(ra−ri)/(ra+ri)=0.667.
            Mue_r_Badapter = (u_0 * Mue_r_Badapter_Konstante) / Induktionsweg * 10 ^ 6 * 10 ^ -9


            For i = 0 To UBound(Impedanz_Inductor_Frequenz)
                ' The measured imaginary data becomes the real part here and the measured real
                ' data the imaginary part. Because the factor below is real, Real ends up as
                ' ω·factor·IM2 and Imaginary as ω·factor·RE2, as in the Velritec branch.
                y_Punkt_Impedanz_Complex = New Complex(Impedanz_Inductor_IM2(i), Impedanz_Inductor_RE2(i))


                Admittanz_Swap_Complex = New Complex(0, 0)

                ' Example at f=1 MHz: ω·6.667e-10 ≈ 4.189e-3 per unit of data. So μ'=100 and
                ' μ''=50 give Real≈0.209 and Imaginary≈0.419, slightly below the Velritec results
                ' for the same input.
                Admittanz_Swap_Complex = (2 * Math.PI * (Impedanz_Inductor_Frequenz(i) * 10 ^ 6)) * y_Punkt_Impedanz_Complex * Mue_r_Badapter


                ' From here on the steps match the Velritec branch exactly: polar values, ±1e15
                ' clamps, then bound widening.
                Impedanz_Inductor_Mag(i) = Admittanz_Swap_Complex.Magnitude
                Impedanz_Inductor_Mag_in_dB(i) = 20 * Math.Log10(Admittanz_Swap_Complex.Magnitude)
                Impedanz_Inductor_Phase(i) = Admittanz_Swap_Complex.Phase * (180 / Math.PI)
                Impedanz_Inductor_RE(i) = Admittanz_Swap_Complex.Real
                Impedanz_Inductor_IM(i) = Admittanz_Swap_Complex.Imaginary

                If CDbl(Impedanz_Inductor_Mag_in_dB(i)) < -1E+15 Then
                    Impedanz_Inductor_Mag_in_dB(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_Mag_in_dB(i)) > 1E+15 Then
                    Impedanz_Inductor_Mag_in_dB(i) = 1E+15
                End If


                If CDbl(Impedanz_Inductor_Phase(i)) < -1E+15 Then
                    Impedanz_Inductor_Phase(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_Phase(i)) > 1E+15 Then
                    Impedanz_Inductor_Phase(i) = 1E+15
                End If

                If CDbl(Impedanz_Inductor_Mag(i)) < -1E+15 Then
                    Impedanz_Inductor_Mag(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_Mag(i)) > 1E+15 Then
                    Impedanz_Inductor_Mag(i) = 1E+15
                End If

                If CDbl(Impedanz_Inductor_RE(i)) < -1E+15 Then
                    Impedanz_Inductor_RE(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_RE(i)) > 1E+15 Then
                    Impedanz_Inductor_RE(i) = 1E+15
                End If

                If CDbl(Impedanz_Inductor_IM(i)) < -1E+15 Then
                    Impedanz_Inductor_IM(i) = -1E+15
                End If
                If CDbl(Impedanz_Inductor_IM(i)) > 1E+15 Then
                    Impedanz_Inductor_IM(i) = 1E+15
                End If


                ' Both branches write into the same ByRef bound variables, so a caller that reuses
                ' them across solver types gets bounds mixed from both formulas.
                If Impedanz_Inductor_Mag_in_dB(i) < y_Daten_min_MAG_LOG Then
                    y_Daten_min_MAG_LOG = Impedanz_Inductor_Mag_in_dB(i)
                End If
                If Impedanz_Inductor_Mag_in_dB(i) > y_Daten_max_MAG_LOG Then
                    y_Daten_max_MAG_LOG = Impedanz_Inductor_Mag_in_dB(i)
                End If

                If Impedanz_Inductor_Phase(i) < y_Daten_min_Phase Then
                    y_Daten_min_Phase = Impedanz_Inductor_Phase(i)
                End If
                If Impedanz_Inductor_Phase(i) > y_Daten_max_Phase Then
                    y_Daten_max_Phase = Impedanz_Inductor_Phase(i)
                End If

                If Impedanz_Inductor_Mag(i) < y_Daten_min_MAG_LIN Then
                    y_Daten_min_MAG_LIN = Impedanz_Inductor_Mag(i)
                End If
                If Impedanz_Inductor_Mag(i) > y_Daten_max_MAG_LIN Then
                    y_Daten_max_MAG_LIN = Impedanz_Inductor_Mag(i)
                End If

                If Impedanz_Inductor_RE(i) < y_Daten_min_RE Then
                    y_Daten_min_RE = Impedanz_Inductor_RE(i)
                End If
                If Impedanz_Inductor_RE(i) > y_Daten_max_RE Then
                    y_Daten_max_RE = Impedanz_Inductor_RE(i)
                End If

                If Impedanz_Inductor_IM(i) < y_Daten_min_IM Then
                    y_Daten_min_IM = Impedanz_Inductor_IM(i)
                End If
                If Impedanz_Inductor_IM(i) > y_Daten_max_IM Then
                    y_Daten_max_IM = Impedanz_Inductor_IM(i)
                End If
            Next 'Tellelia Algorithmus

        End If 'Wahl der Kern-Typen-Berechnung


    End Sub

    ''' <summary>
    ''' Mode is chosen by comparing nur_Mag with the exact string "nur_Mag". Any other value,
    ''' including the default empty string, plots the real part in the upper chart and the imaginary
    ''' part in the lower chart. If any of the range boxes is not numeric the routine returns
    ''' without drawing and without creating the font or the pen.
    ''' </summary>
    Sub Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(ByVal n_colect() As My_Modelle_Node, Optional ByVal nur_Mag As String = "")
        ' The font and the pen below are created only on the fully validated path and disposed at
        ' its end.
        Dim ESR_Font As Font 'Für Ausgabe Text
        Dim ESR_x_Achse_Text_aussen As String 'Für Ausgabe Text
        Dim ESR_y_Achse_Text_aussen As String 'Für Ausgabe Text
        Dim ESR_y_Achse_Text_innen As String 'Für Ausgabe Text

        Dim Einstellungen_ohmsches_Gesetz_ESR As Pen
        Dim Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_1_geschlossen As Boolean
        Dim Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_2_geschlossen As Boolean

        Dim Temp_index As Integer

        ' All six range boxes must be numeric, or nothing is drawn. Each magnitude and phase box
        ' is rewritten by wandle_text_mit_n_p_f_in_ENG before its own IsNumeric
        ' check. The frequency boxes are checked as typed.
        TextBox_Mag_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Min_Impedanz_Inductor.Text)
        If IsNumeric(TextBox_Mag_Min_Impedanz_Inductor.Text) Then
            TextBox_Mag_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_Impedanz_Inductor.Text)
            If IsNumeric(TextBox_Mag_Max_Impedanz_Inductor.Text) Then
                TextBox_Phase_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Max_Impedanz_Inductor.Text)
                If IsNumeric(TextBox_Phase_Max_Impedanz_Inductor.Text) Then
                    TextBox_Phase_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Min_Impedanz_Inductor.Text)
                    If IsNumeric(TextBox_Phase_Min_Impedanz_Inductor.Text) Then

                        If IsNumeric(TextBox_Frequenz_Max_Impedanz_Inductor.Text) Then
                            If IsNumeric(TextBox_Frequenz_Min_Impedanz_Inductor.Text) Then

                                If Not (TextBox_Frequenz_Min_Impedanz_Inductor.Text = "" And TextBox_Frequenz_Max_Impedanz_Inductor.Text = "") Then

                                    ' An inverted or empty frequency range resets both boxes. For
                                    ' example min 500 and max 100, or 10 and 10, become 0.1 and
                                    ' 1000.
                                    If CDbl(TextBox_Frequenz_Min_Impedanz_Inductor.Text) >= CDbl(TextBox_Frequenz_Max_Impedanz_Inductor.Text) Then
                                        TextBox_Frequenz_Min_Impedanz_Inductor.Text = "0.1"
                                        TextBox_Frequenz_Max_Impedanz_Inductor.Text = "1000"
                                    End If

                                    ' These form fields hold the axis ranges used by the chart
                                    ' calls. They are read again from the boxes after the mode
                                    ' branch, and those later values are the ones drawn.
                                    x_Achse_Start_Wert_Impedanz_Inductor = CDbl(TextBox_Frequenz_Min_Impedanz_Inductor.Text)
                                    x_Achse_Ende_Wert_Impedanz_Inductor = CDbl(TextBox_Frequenz_Max_Impedanz_Inductor.Text)


                                    y_Achse_Start_Wert_Mag_Impedanz_Inductor = CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Mag_Impedanz_Inductor = CDbl(TextBox_Mag_Max_Impedanz_Inductor.Text)

                                    y_Achse_Start_Wert_Phase_Impedanz_Inductor = CDbl(TextBox_Phase_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Phase_Impedanz_Inductor = CDbl(TextBox_Phase_Max_Impedanz_Inductor.Text)

                                    'Diese Werte aendern sich
                                    ESR_Font = New Font("Arial", 8)
                                    ' Default axis labels; nur_Mag mode replaces the outer y
                                    ' label, and the else branch sets the same three labels again.
                                    ESR_x_Achse_Text_aussen = "MHz"
                                    ESR_y_Achse_Text_aussen = "Z[RE]"
                                    ESR_y_Achse_Text_innen = "Z[IM]"

                                    ' The sentinel extremes make the first comparison with real
                                    ' data replace them.
                                    Dim y_Achse_Start_Wert_LIN_vor_Punkt_Impedanz_Inductor As Double = 10 ^ 21
                                    Dim y_Achse_Ende_Wert_LIN_vor_Punkt_Impedanz_Inductor As Double = 10 ^ -21
                                    If nur_Mag = "nur_Mag" Then
                                        GroupBox_Impedanz_Inductor_Mag.Visible = True
                                        GroupBox_Impedanz_Inductor_Phase.Visible = False

                                        GroupBox_Impedanz_Inductor_Mag.Text = "Z[ohm]"
                                        GroupBox_Impedanz_Inductor_Phase.Text = "not visible"

                                        ESR_x_Achse_Text_aussen = "MHz"
                                        ESR_y_Achse_Text_aussen = "Z[ohm]"

                                        ' Only the first magnitude point of n_colect(0) is
                                        ' examined here. n_colect(0) and its magnitude array must
                                        ' exist and be non-empty, or this line throws.
                                        If n_colect(0).y_data_Node_MAG_Lin(0) < y_Achse_Start_Wert_LIN_vor_Punkt_Impedanz_Inductor Then
                                            y_Achse_Start_Wert_LIN_vor_Punkt_Impedanz_Inductor = n_colect(0).y_data_Node_MAG_Lin(0)
                                        End If
                                        If n_colect(0).y_data_Node_MAG_Lin(0) > y_Achse_Ende_Wert_LIN_vor_Punkt_Impedanz_Inductor Then
                                            y_Achse_Ende_Wert_LIN_vor_Punkt_Impedanz_Inductor = n_colect(0).y_data_Node_MAG_Lin(0)
                                        End If
                                        ' The Doubles are converted to text implicitly. The
                                        ' frequency boxes take the first and last x value of the
                                        ' first node, e.g. 0.1 and 300. These values bypass the
                                        ' min/max reset above.
                                        TextBox_Mag_Min_Impedanz_Inductor.Text = y_Achse_Start_Wert_LIN_vor_Punkt_Impedanz_Inductor
                                        TextBox_Frequenz_Min_Impedanz_Inductor.Text = n_colect(0).x_data_Node(LBound(n_colect(0).x_data_Node))
                                        TextBox_Frequenz_Max_Impedanz_Inductor.Text = n_colect(0).x_data_Node(UBound(n_colect(0).x_data_Node))
                                        y_Achse_Start_Wert_Mag_Impedanz_Inductor = CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text)
                                        ' The search starts at −1e21, so any data value replaces
                                        ' it; it covers every magnitude point of the first node
                                        ' only.
                                        Dim y_Achse_Max_Wert_LIN_Impedanz_Inductor As Double = -10 ^ 21

                                        For jjj As Integer = 0 To UBound(n_colect(0).y_data_Node_MAG_Lin)
                                            If n_colect(0).y_data_Node_MAG_Lin(jjj) > y_Achse_Max_Wert_LIN_Impedanz_Inductor Then
                                                y_Achse_Max_Wert_LIN_Impedanz_Inductor = n_colect(0).y_data_Node_MAG_Lin(jjj)
                                            End If
                                        Next
                                        y_Achse_Ende_Wert_Mag_Impedanz_Inductor = y_Achse_Max_Wert_LIN_Impedanz_Inductor
                                        ' The magnitude axis becomes 0 to CInt(max)+10. CInt
                                        ' rounds to the nearest integer with ties to even: a max
                                        ' of 47.6 gives 58, and 46.5 gives 56.
                                        TextBox_Mag_Min_Impedanz_Inductor.Text = 0
                                        TextBox_Mag_Max_Impedanz_Inductor.Text = CInt(y_Achse_Max_Wert_LIN_Impedanz_Inductor) + 10
                                    Else
                                        'aber Phase und f
                                        GroupBox_Impedanz_Inductor_Mag.Visible = True
                                        ' In real/imaginary mode both charts are shown and the
                                        ' core geometry panel is hidden; nur_Mag mode leaves that
                                        ' panel as it was.
                                        GroupBox_Impedanz_Inductor_Phase.Visible = True

                                        GroupBox_Impedanz_Inductor_Mag.Text = "Z[RE]"
                                        GroupBox_Impedanz_Inductor_Phase.Text = "Z[IM]"
                                        Panel_Geometrie_Kerne.Visible = False

                                        ESR_x_Achse_Text_aussen = "MHz"
                                        ESR_y_Achse_Text_aussen = "Z[RE]"
                                        ESR_y_Achse_Text_innen = "Z[IM]"

                                    End If
                                    ' Re-reading the boxes makes the auto range computed in
                                    ' nur_Mag mode, or the reset frequency range, the values
                                    ' passed to the chart calls.
                                    y_Achse_Start_Wert_Mag_Impedanz_Inductor = CDbl(TextBox_Mag_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Mag_Impedanz_Inductor = CDbl(TextBox_Mag_Max_Impedanz_Inductor.Text)


                                    x_Achse_Start_Wert_Impedanz_Inductor = CDbl(TextBox_Frequenz_Min_Impedanz_Inductor.Text)
                                    x_Achse_Ende_Wert_Impedanz_Inductor = CDbl(TextBox_Frequenz_Max_Impedanz_Inductor.Text)

                                    y_Achse_Start_Wert_Phase_Impedanz_Inductor = CDbl(TextBox_Phase_Min_Impedanz_Inductor.Text)
                                    y_Achse_Ende_Wert_Phase_Impedanz_Inductor = CDbl(TextBox_Phase_Max_Impedanz_Inductor.Text)


                                    ' The axes for both charts share the x range, the drawing
                                    ' offsets and the log/linear choice for x. Each chart has its
                                    ' own y range and its own y log flag.
                                    zeichne_Chart_mit_Koordinaten(PictureBox_Mag_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, RadioButton_X_Achse_Log_Impedanz_Inductor.Checked, RadioButton_log_Mag_Impedanz_Inductor.Checked, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Mag_Impedanz_Inductor, y_Achse_Ende_Wert_Mag_Impedanz_Inductor, ESR_x_Achse_Text_aussen, ESR_y_Achse_Text_aussen, ESR_Font)

                                    zeichne_Chart_mit_Koordinaten(PictureBox_Phase_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, RadioButton_X_Achse_Log_Impedanz_Inductor.Checked, RadioButton_Log_Phase_Impedanz_Inductor.Checked, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Phase_Impedanz_Inductor, y_Achse_Ende_Wert_Phase_Impedanz_Inductor, ESR_x_Achse_Text_aussen, ESR_y_Achse_Text_innen, ESR_Font)


                                    ' One pen serves every curve; its initial red colour and width
                                    ' 4 are replaced from each node before it is used.
                                    Einstellungen_ohmsches_Gesetz_ESR = New Pen(Color.Red, 4)
                                    Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_1_geschlossen = False
                                    Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_2_geschlossen = False

                                    ' The same curve number and the two closure flags are passed
                                    ' unchanged to every curve call.
                                    Dim Strich_Nr As Integer = 1
                                    If Not IsNothing(n_colect(0)) Then
                                        ' Indexes run only up to UBound−1, so the last element of
                                        ' n_colect is not drawn; a one-element array plots no
                                        ' curves.
                                        For Temp_index = 0 To UBound(n_colect) - 1

                                            ' FromWin32 reads the stored integer as a Windows
                                            ' COLORREF, with red in the low byte; width and dash
                                            ' style come from the same node.
                                            Einstellungen_ohmsches_Gesetz_ESR.Color = ColorTranslator.FromWin32(n_colect(Temp_index).Modelle_data_Node_Strich_Farbe)
                                            Einstellungen_ohmsches_Gesetz_ESR.Width = n_colect(Temp_index).Modelle_data_Node_Strich_Dicke
                                            Einstellungen_ohmsches_Gesetz_ESR.DashStyle = n_colect(Temp_index).Modelle_data_Node_Strich_Art

                                            Dim PreView_FrequencyPoints As Boolean
                                            PreView_FrequencyPoints = False
                                            ' InStr returns a 1-based position, or 0 when the text
                                            ' is absent, so the marker anywhere in the node's Tag
                                            ' turns on the frequency-point preview.
                                            If InStr(n_colect(Temp_index).Tag, "PreView_FrequencyPoints") > 0 Then
                                                PreView_FrequencyPoints = True
                                            End If



                                            ' In nur_Mag mode the upper chart shows linear
                                            ' magnitude; otherwise it shows the real part against
                                            ' the same y range.
                                            If nur_Mag = "nur_Mag" Then
                                                zeichne_Chart_mit_Daten_X_Y(PictureBox_Mag_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, RadioButton_X_Achse_Log_Impedanz_Inductor.Checked, RadioButton_log_Mag_Impedanz_Inductor.Checked, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Mag_Impedanz_Inductor, y_Achse_Ende_Wert_Mag_Impedanz_Inductor, 1, n_colect(Temp_index).x_data_Node, n_colect(Temp_index).y_data_Node_MAG_Lin, Einstellungen_ohmsches_Gesetz_ESR, Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_1_geschlossen, Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_2_geschlossen, Strich_Nr, False, PreView_FrequencyPoints)
                                            Else
                                                zeichne_Chart_mit_Daten_X_Y(PictureBox_Mag_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, RadioButton_X_Achse_Log_Impedanz_Inductor.Checked, RadioButton_log_Mag_Impedanz_Inductor.Checked, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Mag_Impedanz_Inductor, y_Achse_Ende_Wert_Mag_Impedanz_Inductor, 1, n_colect(Temp_index).x_data_Node, n_colect(Temp_index).y_data_Node_RE, Einstellungen_ohmsches_Gesetz_ESR, Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_1_geschlossen, Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_2_geschlossen, Strich_Nr, False, PreView_FrequencyPoints)
                                            End If
                                            ' The lower chart always receives the imaginary data,
                                            ' also in nur_Mag mode, where its group box is hidden.
                                            zeichne_Chart_mit_Daten_X_Y(PictureBox_Phase_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, RadioButton_X_Achse_Log_Impedanz_Inductor.Checked, RadioButton_Log_Phase_Impedanz_Inductor.Checked, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Phase_Impedanz_Inductor, y_Achse_Ende_Wert_Phase_Impedanz_Inductor, 1, n_colect(Temp_index).x_data_Node, n_colect(Temp_index).y_data_Node_IM, Einstellungen_ohmsches_Gesetz_ESR, Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_1_geschlossen, Einstellungen_ohmsches_Gesetz_ESR_Masche_1_Seite_2_geschlossen, Strich_Nr, False, PreView_FrequencyPoints)

                                        Next



                                    End If
                                    ' The pen and the font are released here because both are
                                    ' created only on this path.
                                    Einstellungen_ohmsches_Gesetz_ESR.Dispose()
                                    ESR_Font.Dispose()

                                End If

                            End If


                        End If

                    End If
                End If
            End If
        End If
    End Sub

#Region "HELP Events"
    ''' <summary>
    ''' Opens help topic ID 1 at the anchor given with the page path.
    ''' </summary>
    Private Sub ToolStripButton_Help_IGBT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Help_IGBT.Click
        Dim NeueID As Integer = 1
        ZeigeHelpTopic(NeueID, "Modelle_Seite/Modelle_Start.html#Transistor_IGBT")
    End Sub
#End Region 'HELP
End Class
