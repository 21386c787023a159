' Shows and computes the impedance view for a ferrite ring core on the Container_Modelle form,
' using System.Numerics.Complex for the per-frequency arithmetic.
' Inductor_zeige_Impedanz_und_Geometrie fills the core geometry boxes from a level-2 node's
' parent, lays the geometry panel over the phase chart and passes control to
' Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich.
' Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich validates the axis text boxes and stores them
' in form-level axis fields. It then plots each node's RE data on the magnitude box and IM data on
' the phase box against an MHz x axis. Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_algo
' turns a node's complex permeability data and the ring's radii and depth into impedance arrays,
' using either a log-ratio formula or a Craik cross-section constant, and widens caller-supplied
' min/max bounds for each output.
Imports System.Numerics

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only a level-2 node copies geometry into the text boxes; at any other level they keep their
    ''' earlier values. The magnitude group is recaptioned Z(f), the phase group is hidden and the
    ''' geometry panel is shown in its place.
    ''' </summary>
    Public Sub Inductor_zeige_Impedanz_und_Geometrie(ByVal n As My_Modelle_Node)

        Dim ACT_Nodes(1) As My_Modelle_Node
        ACT_Nodes(0) = n


        ' Geometry is read from the parent node, so a level-2 node is treated as an entry under a
        ' core node that carries the Modell_Kern_* values; the assignments rely on implicit
        ' conversion to text.
        If n.Level = 2 Then
            Dim Eigenschaft As My_Modelle_Node = n.Parent
            Induktor_Outer_radius_TextBox_1.Text = Eigenschaft.Modell_Kern_Radius_aussen
            Induktor_Inner_radius_TextBox_1.Text = Eigenschaft.Modell_Kern_Radius_innen
            Induktor_Core_Lenght_TextBox_1.Text = Eigenschaft.Modell_Kern_Laenge

            Induktor_number_of_Wire_TextBox_1.Text = Eigenschaft.Modell_Kern_Wire_Anzahl
        End If


        GroupBox_Impedanz_Inductor_Mag.Text = "Z(f)"

        GroupBox_Impedanz_Inductor_Phase.Visible = False

        ' The panel takes the Left, Top, Width and Height of PictureBox_Phase_Impedanz_Inductor,
        ' so it occupies the area of the phase chart whose group is hidden just above.
        Panel_Geometrie_Kerne.Left = PictureBox_Phase_Impedanz_Inductor.Left
        Panel_Geometrie_Kerne.Top = PictureBox_Phase_Impedanz_Inductor.Top
        Panel_Geometrie_Kerne.Width = PictureBox_Phase_Impedanz_Inductor.Width
        Panel_Geometrie_Kerne.Height = PictureBox_Phase_Impedanz_Inductor.Height
        Panel_Geometrie_Kerne.Visible = True
        Inductor_Panel.Visible = False

        ReDim ACT_Nodes(0)

        n = n.Parent


        For Each Impedanz_Indikator As My_Modelle_Node In n.Nodes
            Dim anzahl As Integer = InStr(Impedanz_Indikator.Tag, "Impedanz_aus_Mue")
        Next

        Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(ACT_Nodes, "")

    End Sub

    ''' <summary>
    ''' Nothing is drawn unless every axis text box passes IsNumeric; a failed test leaves the
    ''' charts as they were, with no message. The Mag max box and both phase limit boxes are
    ''' rewritten through wandle_text_mit_n_p_f_in_ENG before their test, so they show the converted
    ''' text afterwards.
    ''' </summary>
    Public Sub Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(ByVal n_colect() As My_Modelle_Node)

        If IsNumeric(TextBox_Mag_Min_Impedanz_Inductor.Text) Then
            TextBox_Mag_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Max_Impedanz_Inductor.Text)
            If IsNumeric(TextBox_Mag_Max_Impedanz_Inductor.Text) Then
                TextBox_Phase_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Max_Impedanz_Inductor.Text)
                If IsNumeric(TextBox_Phase_Max_Impedanz_Inductor.Text) Then
                    TextBox_Phase_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Phase_Min_Impedanz_Inductor.Text)
                    If IsNumeric(TextBox_Phase_Min_Impedanz_Inductor.Text) Then
                        If IsNumeric(TextBox_Frequenz_Max_Impedanz_Inductor.Text) Then
                            If IsNumeric(TextBox_Frequenz_Min_Impedanz_Inductor.Text) Then

                                If (TextBox_Frequenz_Min_Impedanz_Inductor.Text = "" And TextBox_Frequenz_Max_Impedanz_Inductor.Text = "") = False Then
                                    If (TextBox_Frequenz_Min_Impedanz_Inductor.Text = "" And TextBox_Frequenz_Max_Impedanz_Inductor.Text = "") = False Then
                                        'Prüfen ob fmin > als fmax ist
                                        If CDbl(TextBox_Frequenz_Min_Impedanz_Inductor.Text) >= CDbl(TextBox_Frequenz_Max_Impedanz_Inductor.Text) Then
                                            TextBox_Frequenz_Min_Impedanz_Inductor.Text = "0.1"
                                            TextBox_Frequenz_Max_Impedanz_Inductor.Text = "1000"
                                        End If

                                        ' These form-level fields carry one axis range to both
                                        ' chart calls and to every curve in the loop, so all
                                        ' curves share a scale; they are set from the validated
                                        ' text by implicit conversion.
                                        x_Achse_Start_Wert_Impedanz_Inductor = TextBox_Frequenz_Min_Impedanz_Inductor.Text
                                        x_Achse_Ende_Wert_Impedanz_Inductor = TextBox_Frequenz_Max_Impedanz_Inductor.Text
                                        y_Achse_Start_Wert_Mag_Impedanz_Inductor = TextBox_Mag_Min_Impedanz_Inductor.Text
                                        y_Achse_Ende_Wert_Mag_Impedanz_Inductor = TextBox_Mag_Max_Impedanz_Inductor.Text
                                        y_Achse_Start_Wert_Phase_Impedanz_Inductor = TextBox_Phase_Min_Impedanz_Inductor.Text
                                        y_Achse_Ende_Wert_Phase_Impedanz_Inductor = TextBox_Phase_Max_Impedanz_Inductor.Text

                                        GroupBox_Impedanz_Inductor_Mag.Visible = True
                                        GroupBox_Impedanz_Inductor_Phase.Visible = True
                                        ' Recaptioning to u' and u'' and hiding the geometry panel
                                        ' reverses the layout that
                                        ' Inductor_zeige_Impedanz_und_Geometrie sets up.
                                        GroupBox_Impedanz_Inductor_Mag.Text = "u'"
                                        GroupBox_Impedanz_Inductor_Phase.Text = "u''"

                                        Panel_Geometrie_Kerne.Visible = False
                                        Dim Font As New Font("Arial", 8)
                                        ' MHz matches the frequency unit that
                                        ' Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_algo
                                        ' multiplies by 10^6 to get Hz.
                                        Dim x_Achsen_Einheit As String = "MHz"
                                        Dim y_Achsen_Einheit_Mag As String = "u'"
                                        Dim y_Achsen_Einheit_Phase As String = "u''"
                                        Dim X_Achse_Log As Boolean = RadioButton_X_Achse_Log_Impedanz_Inductor.Checked
                                        Dim Y_Achse_Log_Mag As Boolean = RadioButton_log_Mag_Impedanz_Inductor.Checked
                                        Dim Y_Achse_Log_Phase As Boolean = RadioButton_Log_Phase_Impedanz_Inductor.Checked




                                        '###################################Hier die Kurven anpassen
                                        zeichne_Chart_mit_Koordinaten(PictureBox_Mag_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, X_Achse_Log, Y_Achse_Log_Mag, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Mag_Impedanz_Inductor, y_Achse_Ende_Wert_Mag_Impedanz_Inductor, x_Achsen_Einheit, y_Achsen_Einheit_Mag, Font)
                                        '############ Ferrit selber
                                        zeichne_Chart_mit_Koordinaten(PictureBox_Phase_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, X_Achse_Log, Y_Achse_Log_Phase, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Phase_Impedanz_Inductor, y_Achse_Ende_Wert_Phase_Impedanz_Inductor, x_Achsen_Einheit, y_Achsen_Einheit_Phase, Font)
                                        Dim pen As System.Drawing.Pen

                                        ' The black width-4 settings are placeholders; color, dash
                                        ' style and width are replaced for each node inside the
                                        ' loop before anything is drawn.
                                        pen = New System.Drawing.Pen(Color.Black, 4)

                                        Dim zeige_daten_punkte As Boolean = False
                                        ' Text equal to "data points on" gives no point markers;
                                        ' any other text turns the markers on.
                                        If ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Text = "data points on" Then
                                            zeige_daten_punkte = False
                                        Else
                                            zeige_daten_punkte = True
                                        End If
                                        Dim force_punkte_anzeige As Boolean = False
                                        Dim Punkte_kleine_dicke As Integer = 1
                                        Dim Collect_counter As Integer = 0
                                        Dim PreView_FrequenzPoints As Boolean = False
                                        ' Indices run from 0 to UBound−1 and the loop stops at the
                                        ' first Nothing, so an array declared with upper bound 3
                                        ' draws at most indices 0 to 2.
                                        For Collect_counter = 0 To UBound(n_colect) - 1
                                            If IsNothing(n_colect(Collect_counter)) = True Then Exit For
                                            ' Each node's stored Win32 color, dash style and
                                            ' thickness plus one style both of its curves, so a
                                            ' thickness of 0 draws at width 1.
                                            pen.Color = System.Drawing.ColorTranslator.FromWin32(n_colect(Collect_counter).Modelle_data_Node_Strich_Farbe)
                                            pen.DashStyle = n_colect(Collect_counter).Modelle_data_Node_Strich_Art
                                            pen.Width = n_colect(Collect_counter).Modelle_data_Node_Strich_Dicke + 1
                                            ' InStr is 1-based and returns 0 when the text is not
                                            ' found, so >= 1 means the Tag contains
                                            ' "PreView_FrequencyPoints" anywhere.
                                            If InStr(n_colect(Collect_counter).Tag, "PreView_FrequencyPoints") >= 1 Then
                                                PreView_FrequenzPoints = True
                                            Else
                                                PreView_FrequenzPoints = False
                                            End If
                                            ' RE data goes on the magnitude box (captioned u') and
                                            ' IM data on the phase box (captioned u''), both
                                            ' against the same x_data_Node.
                                            zeichne_Chart_mit_Daten_X_Y(PictureBox_Mag_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, X_Achse_Log, Y_Achse_Log_Mag, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Mag_Impedanz_Inductor, y_Achse_Ende_Wert_Mag_Impedanz_Inductor, 1, n_colect(Collect_counter).x_data_Node, n_colect(Collect_counter).y_data_Node_RE, pen, zeige_daten_punkte, force_punkte_anzeige, Punkte_kleine_dicke, False, PreView_FrequenzPoints)
                                            zeichne_Chart_mit_Daten_X_Y(PictureBox_Phase_Impedanz_Inductor, Zeichenbereich_offset_links_Impedanz_Inductor, Zeichenbereich_offset_rechts_Impedanz_Inductor, Zeichenbereich_offset_oben_Impedanz_Inductor, Zeichenbereich_offset_unten_Impedanz_Inductor, X_Achse_Log, Y_Achse_Log_Phase, x_Achse_Start_Wert_Impedanz_Inductor, x_Achse_Ende_Wert_Impedanz_Inductor, y_Achse_Start_Wert_Phase_Impedanz_Inductor, y_Achse_Ende_Wert_Phase_Impedanz_Inductor, 1, n_colect(Collect_counter).x_data_Node, n_colect(Collect_counter).y_data_Node_IM, pen, zeige_daten_punkte, force_punkte_anzeige, Punkte_kleine_dicke, False, PreView_FrequenzPoints)

                                        Next
                                        ' The pen and font are created and disposed inside the
                                        ' same validated block, so they are released after the
                                        ' last curve on this path.
                                        pen.Dispose()
                                        Font.Dispose()

                                    End If
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Output arrays are resized here. The ten min/max values are only widened, never reset, so the
    ''' caller must seed them and values carry over across calls. y_data_Node_RE and y_data_Node_IM
    ''' need at least as many entries as x_data_Node. Geometry is passed ByVal, so the scaling in
    ''' the second branch never reaches the caller.
    ''' </summary>
    Public Sub Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_algo(ByVal n As My_Modelle_Node, ByRef Impedanz_Inductor_Frequenz() As Decimal, ByRef Impedanz_Inductor_Mag() As Decimal, ByRef Impedanz_Inductor_Mag_in_dB() As Decimal, ByRef Impedanz_Inductor_Phase() As Decimal, ByRef Impedanz_Inductor_RE() As Decimal, ByRef Impedanz_Inductor_IM() As Decimal, ByRef y_Daten_min_MAG_LOG As Decimal, ByRef y_Daten_max_MAG_LOG As Decimal, ByRef y_Daten_min_Phase As Decimal, ByRef y_Daten_max_Phase As Decimal, ByRef y_Daten_min_MAG_LIN As Decimal, ByRef y_Daten_max_MAG_LIN As Decimal, ByRef y_Daten_min_RE As Decimal, ByRef y_Daten_max_RE As Decimal, ByRef y_Daten_min_IM As Decimal, ByRef y_Daten_max_IM As Decimal, ByVal Impedanz_Inductor_Core_Radius_Aussen As Double, ByVal Impedanz_Inductor_Core_Radius_Innen As Double, ByVal Impedanz_Inductor_Core_Tiefe As Double, ByVal Impedanz_Inductor_Core_Anzahl_der_Leiter As Integer, ByVal SolverTyp As String)

        Impedanz_Inductor_Frequenz = n.x_data_Node
        Dim Mue_Daten_IM() As Decimal = n.y_data_Node_IM
        Dim Mue_Daten_RE() As Decimal = n.y_data_Node_RE

        ' Every output gets the frequency array's upper bound, so index i in each output belongs
        ' to frequency i.
        ReDim Impedanz_Inductor_Mag(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_Mag_in_dB(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_Phase(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_RE(UBound(Impedanz_Inductor_Frequenz))
        ReDim Impedanz_Inductor_IM(UBound(Impedanz_Inductor_Frequenz))

        ' Vacuum permeability 4π·10^-7 H/m, about 1.2566e-6.
        Dim myue0 As Double = 4 * Math.PI * 10 ^ -7
        Dim Frequenzpunkt_Counter As Integer
        ' SolverTyp must equal "Stadler" to take this branch; any other value uses the Craik
        ' constant below.
        If SolverTyp = "Stadler" Then

            For Frequenzpunkt_Counter = 0 To UBound(Impedanz_Inductor_Frequenz)
                Dim Eingang_vereigenschaftswerte_re_und_im As Complex = New Complex(Mue_Daten_IM(Frequenzpunkt_Counter), Mue_Daten_RE(Frequenzpunkt_Counter))
                Dim Ausgang As Complex = New Complex(0, 0)
                ' Z = ω·μ0·(depth/2π)·ln(ra/ri)·(mu'' + j·mu'), with frequency scaled from MHz to
                ' Hz. Example: ra 0.01, ri 0.005, depth 0.005, 1 MHz, mu' 100, mu'' 0. Then ω·μ0 ≈
                ' 7.896, times 7.958e-4 and ln 2 ≈ 0.693 gives 4.355e-3, so Z ≈ j0.4355. Both
                ' radii must be positive. Equal radii give ln 1 = 0 and zero impedance.
                Ausgang = 2 * Math.PI * (Impedanz_Inductor_Frequenz(Frequenzpunkt_Counter) * 1000000.0) * Eingang_vereigenschaftswerte_re_und_im * myue0 * (Impedanz_Inductor_Core_Tiefe / (2 * Math.PI)) * Math.Log(Impedanz_Inductor_Core_Radius_Aussen / Impedanz_Inductor_Core_Radius_Innen)
                Ausgang = Ausgang
                Impedanz_Inductor_Mag(Frequenzpunkt_Counter) = Ausgang.Magnitude
                ' Math.Max turns the −Infinity that Log10 returns for a zero magnitude into −1e15
                ' before it is stored in a Decimal array, which cannot hold infinity. For the
                ' example above, 20·log10(0.4355) ≈ −7.22 dB.
                Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) = Math.Max(20 * Math.Log10(Ausgang.Magnitude), -1.0E+15)
                ' Complex.Phase is in radians within (−π, π]; multiplying by 180/π gives degrees.
                ' That is 90 for the purely imaginary example and 45 when mu' equals mu''.
                Impedanz_Inductor_Phase(Frequenzpunkt_Counter) = Ausgang.Phase * (180 / Math.PI)
                Impedanz_Inductor_RE(Frequenzpunkt_Counter) = Ausgang.Real
                Impedanz_Inductor_IM(Frequenzpunkt_Counter) = Ausgang.Imaginary

                ' Each output is bounded to ±1e15 before it enters the min/max tracking, so no
                ' single point can stretch a plot range beyond that.
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_Phase(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_Phase(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_Mag(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_Mag(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_RE(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_RE(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_IM(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_IM(Frequenzpunkt_Counter) = 1000000000000000


                ' The bounds are compared against the caller's incoming values rather than seeded
                ' from the first point, so a seed that is already wider than the data is kept.
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) < y_Daten_min_MAG_LOG Then y_Daten_min_MAG_LOG = Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter)
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) > y_Daten_max_MAG_LOG Then y_Daten_max_MAG_LOG = Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter)

                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) < y_Daten_min_Phase Then y_Daten_min_Phase = Impedanz_Inductor_Phase(Frequenzpunkt_Counter)
                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) > y_Daten_max_Phase Then y_Daten_max_Phase = Impedanz_Inductor_Phase(Frequenzpunkt_Counter)

                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) < y_Daten_min_MAG_LIN Then y_Daten_min_MAG_LIN = Impedanz_Inductor_Mag(Frequenzpunkt_Counter)
                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) > y_Daten_max_MAG_LIN Then y_Daten_max_MAG_LIN = Impedanz_Inductor_Mag(Frequenzpunkt_Counter)


                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) < y_Daten_min_RE Then y_Daten_min_RE = Impedanz_Inductor_RE(Frequenzpunkt_Counter)
                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) > y_Daten_max_RE Then y_Daten_max_RE = Impedanz_Inductor_RE(Frequenzpunkt_Counter)

                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) < y_Daten_min_IM Then y_Daten_min_IM = Impedanz_Inductor_IM(Frequenzpunkt_Counter)
                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) > y_Daten_max_IM Then y_Daten_max_IM = Impedanz_Inductor_IM(Frequenzpunkt_Counter)


            Next
        Else
            ' The scaling by 1000 cancels below: Sw grows by 10^6 and L0 by 10^3, so Sw/L0 grows
            ' by 10^3, and the factor 1000000·10^-9 removes that again. The constant ends up in
            ' the caller's own length units.
            Impedanz_Inductor_Core_Radius_Aussen = Impedanz_Inductor_Core_Radius_Aussen * 1000
            Impedanz_Inductor_Core_Radius_Innen = Impedanz_Inductor_Core_Radius_Innen * 1000
            Impedanz_Inductor_Core_Tiefe = Impedanz_Inductor_Core_Tiefe * 1000
            Dim Elektromagnetische_konstante_nach_Craik_1 As Double = 0
            Dim L0_nach_Craik_1 As Double = 0
            Dim Sw_nach_Craik_1 As Double = 0
            ' (2ra − 2ri)/2·depth reduces to (ra − ri)·depth, the rectangular cross-section of the
            ' ring.
            Sw_nach_Craik_1 = ((Impedanz_Inductor_Core_Radius_Aussen * 2 - Impedanz_Inductor_Core_Radius_Innen * 2) / 2 * Impedanz_Inductor_Core_Tiefe)
            ' π·(ra + ri) is the circumference at the mean diameter, the mean path length around
            ' the ring.
            L0_nach_Craik_1 = ((Impedanz_Inductor_Core_Radius_Aussen * 2 + Impedanz_Inductor_Core_Radius_Innen * 2) / 2) * Math.PI
            'Nach Craik: Elektromagnetische Konstante. Quelle Buch. Seite 98
            Elektromagnetische_konstante_nach_Craik_1 = (myue0 * Sw_nach_Craik_1 / L0_nach_Craik_1) * 1000000 * 10 ^ -9

            For Frequenzpunkt_Counter = 0 To UBound(Impedanz_Inductor_Frequenz)
                ' As in the Stadler branch, (mu'', mu') is j·(mu' − j·mu''), so the result is
                ' ω·k·(mu'' + j·mu'): loss as real part, reactance as imaginary part.
                Dim Eingang_vereigenschaftswerte_re_und_im As Complex = New Complex(Mue_Daten_IM(Frequenzpunkt_Counter), Mue_Daten_RE(Frequenzpunkt_Counter))
                Dim Ausgang As Complex = New Complex(0, 0)
                ' Identical to the other branch except that geometry enters only through the Craik
                ' constant; frequency is again scaled from MHz to Hz.
                Ausgang = 2 * Math.PI * (Impedanz_Inductor_Frequenz(Frequenzpunkt_Counter) * 1000000.0) * Eingang_vereigenschaftswerte_re_und_im * Elektromagnetische_konstante_nach_Craik_1
                Impedanz_Inductor_Mag(Frequenzpunkt_Counter) = Ausgang.Magnitude
                Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) = 20 * Math.Log10(Ausgang.Magnitude)
                Impedanz_Inductor_Phase(Frequenzpunkt_Counter) = Ausgang.Phase * (180 / Math.PI)
                Impedanz_Inductor_RE(Frequenzpunkt_Counter) = Ausgang.Real
                Impedanz_Inductor_IM(Frequenzpunkt_Counter) = Ausgang.Imaginary

                ' The same ±1e15 bounds apply as in the first branch, so both solvers fill the
                ' outputs on the same terms.
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_Phase(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_Phase(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_Mag(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_Mag(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_RE(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_RE(Frequenzpunkt_Counter) = 1000000000000000

                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) < -1.0E+15 Then Impedanz_Inductor_IM(Frequenzpunkt_Counter) = -1000000000000000
                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) > 1.0E+15 Then Impedanz_Inductor_IM(Frequenzpunkt_Counter) = 1000000000000000

                ' The min/max widening mirrors the first branch, so the ten ByRef bounds cover
                ' whichever solver ran, plus any earlier calls that used the same variables.
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) < y_Daten_min_MAG_LOG Then y_Daten_min_MAG_LOG = Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter)
                If Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter) > y_Daten_max_MAG_LOG Then y_Daten_max_MAG_LOG = Impedanz_Inductor_Mag_in_dB(Frequenzpunkt_Counter)

                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) < y_Daten_min_Phase Then y_Daten_min_Phase = Impedanz_Inductor_Phase(Frequenzpunkt_Counter)
                If Impedanz_Inductor_Phase(Frequenzpunkt_Counter) > y_Daten_max_Phase Then y_Daten_max_Phase = Impedanz_Inductor_Phase(Frequenzpunkt_Counter)


                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) < y_Daten_min_MAG_LIN Then y_Daten_min_MAG_LIN = Impedanz_Inductor_Mag(Frequenzpunkt_Counter)
                If Impedanz_Inductor_Mag(Frequenzpunkt_Counter) > y_Daten_max_MAG_LIN Then y_Daten_max_MAG_LIN = Impedanz_Inductor_Mag(Frequenzpunkt_Counter)

                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) < y_Daten_min_RE Then y_Daten_min_RE = Impedanz_Inductor_RE(Frequenzpunkt_Counter)
                If Impedanz_Inductor_RE(Frequenzpunkt_Counter) > y_Daten_max_RE Then y_Daten_max_RE = Impedanz_Inductor_RE(Frequenzpunkt_Counter)

                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) < y_Daten_min_IM Then y_Daten_min_IM = Impedanz_Inductor_IM(Frequenzpunkt_Counter)
                If Impedanz_Inductor_IM(Frequenzpunkt_Counter) > y_Daten_max_IM Then y_Daten_max_IM = Impedanz_Inductor_IM(Frequenzpunkt_Counter)
            Next
        End If
    End Sub

End Class
