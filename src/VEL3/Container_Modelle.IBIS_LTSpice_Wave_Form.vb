' Builds a SPICE subcircuit for an IBIS buffer model from data held on the form and writes it to a
' .lib file. For LTspice it also writes a matching .asy symbol. create_LTSpice_2_wave_form reads
' the package R, L and C text boxes and substitutes defaults for unusable values. It then draws
' the RLC figure, checks the supply and load boxes, and either asks the user or goes straight to
' save_IBIS_2_LTSpice_2_wave_Form. The save method uses Model_IBIS2Spice_TextBox as a scratch
' buffer: it clears it, appends netlist lines in a fixed order, saves the text, then clears and
' refills it for the symbol. A checkbox chooses LTspice or PSpice syntax for every table and PWL
' source.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RPkg, LPkg and CPkg are package values as text. Each is compared to the exact string "0"
    ''' before any conversion, so "0.0" takes the numeric branch and is written as converted.
    ''' Nothing is written unless the save dialog returns OK.
    ''' </summary>
    Public Sub save_IBIS_2_LTSpice_2_wave_Form(ByVal RPkg As String, ByVal LPkg As String, ByVal CPkg As String)
        Dim str_Lib_Name As String
        Dim str_Asy_Name As String
        Dim Tabelle_x_Wert As Decimal
        Dim Tabelle_y_Wert As Decimal
        Dim i As Integer
        Dim N As Integer
        ' Row 0 of each IBIS table array holds x values, and this index picks row 1 as the y
        ' values for all four I/V tables.
        Dim y_Index As Integer = 1
        ' Both start as Nothing. The loops further down call UBound on them and read rows 0 and 1,
        ' so the K-factor call must fill them before the netlist is built.
        Dim Ku_up_1 As Array = Nothing
        Dim Ku_dn_1 As Array = Nothing
        Dim temp_lx, temp_ly As Double
        Dim temp_uy As Double

        SaveFileDialog1.Filter = "lib spice files (*.lib)|*.lib"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True
        ' Cancelling the dialog skips everything, including the K-factor calculation, and the
        ' buffer box is left untouched.
        If (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            str_Lib_Name = SaveFileDialog1.FileName
            ' The symbol file gets the same folder and base name as the chosen .lib file. Only its
            ' extension differs.
            str_Asy_Name = System.IO.Path.ChangeExtension(str_Lib_Name, ".asy")

            ' This call must run before the K Driver sections, which read Ku_up_1 and Ku_dn_1 as
            ' two-row arrays of time and value points.
            Call IBIS_Start_K_Faktoren_Berechnung_LTSpice(Ku_up_1, Ku_dn_1, "Modell") ' 20211003

            ' Clamp
            ' if the type is not valid
            If Not IsNumeric(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_U_min_max_Clamp.Text)) Then
                ' When the converted clamp limit is not numeric, the user is told and the box is
                ' set to 100. The ulimit read just after then gets 100.
                Modelle__TextBox_Status.AppendText("no valid value in: U[V] min/max," & vbCrLf)
                Modelle__TextBox_Status.AppendText("U[V] min/max set automaticly to 100V" & vbCrLf)
                TextBox_IBIS_U_min_max_Clamp.Text = 100
            End If

            ' getting the maximal value for the clamp
            Dim ulimit As Double = Math.Abs(CDbl(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_U_min_max_Clamp.Text)))
            Dim neg_ulimit As Double ' negative value

            ' PSPICE
            Dim IBIS_Modell_PSpiceformat As Boolean = False
            ' Converting CheckState to Boolean makes Unchecked False and both Checked and
            ' Indeterminate True, so only an unchecked box gives LTspice syntax.
            IBIS_Modell_PSpiceformat = IBIS_Modell_PSpiceformatCheckBox1.CheckState

            ' writing all inf to lib file
            Call Model_IBIS2Spice_TextBox.Clear()
            ' The subcircuit is named after the file's base name. Its pin order is PWR_Plus,
            ' PWR_GND, Pin_out, which is the same as SpiceOrder 1, 2, 3 in the symbol written
            ' later.
            Call Model_IBIS2Spice_TextBox.AppendText(".SUBCKT " & nur_FileName_ohne_Extension(str_Asy_Name) & " PWR_Plus PWR_GND Pin_out" & vbCrLf)
            Call Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)

            ' Package
            Call Model_IBIS2Spice_TextBox.AppendText("*Package" & vbCrLf)
            Call Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)

            ' Pin R
            If RPkg = "0" Then
                ' The package chain runs from internal node out through L_pkg to N001, then
                ' through R_pkg to Pin_out. A "0" or a non-numeric resistance becomes 1e-12 rather
                ' than zero.
                Call Model_IBIS2Spice_TextBox.AppendText("R_pkg " & "N001" & " " & "Pin_out" & " " & "1e-12" & vbCrLf)
            Else
                If IsNumeric(wandle_text_mit_n_p_f_in_ENG(RPkg)) Then
                    Call Model_IBIS2Spice_TextBox.AppendText("R_pkg " & "N001" & " " & "Pin_out" & " " & wandle_text_mit_n_p_f_in_ENG(RPkg) & vbCrLf)
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("R_pkg " & "N001" & " " & "Pin_out" & " " & "1e-12" & vbCrLf)
                End If
            End If

            ' Pin L
            If LPkg = "0" Then
                ' The inductor carries a series resistance of 1e-9. A "0" or unusable inductance
                ' becomes 1e-21.
                Call Model_IBIS2Spice_TextBox.AppendText("L_pkg " & "N001" & " " & "out" & " " & "1e-21" & " Rser=1e-9" & vbCrLf)
            Else
                If IsNumeric(wandle_text_mit_n_p_f_in_ENG(LPkg)) Then
                    Call Model_IBIS2Spice_TextBox.AppendText("L_pkg " & "N001" & " " & "out" & " " & wandle_text_mit_n_p_f_in_ENG(LPkg) & " Rser=1e-9" & vbCrLf)
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("L_pkg " & "N001" & " " & "out" & " " & "1e-21" & " Rser=1e-9" & vbCrLf)
                End If
            End If

            ' Pin C
            If CPkg = "0" Then
                ' C_pkg ties Pin_out to PWR_GND. Like L, a "0" or unusable value becomes 1e-21.
                Call Model_IBIS2Spice_TextBox.AppendText("C_pkg " & "Pin_out" & " " & "PWR_GND" & " " & "1e-21" & vbCrLf)
            Else
                If IsNumeric(wandle_text_mit_n_p_f_in_ENG(CPkg)) Then
                    Call Model_IBIS2Spice_TextBox.AppendText("C_pkg " & "Pin_out" & " " & "PWR_GND" & " " & wandle_text_mit_n_p_f_in_ENG(CPkg) & vbCrLf)
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("C_pkg " & "Pin_out" & " " & "PWR_GND" & " " & "1e-21" & vbCrLf)
                End If
            End If

            ' These two 1e9 resistors give node out a high-resistance path to each supply pin,
            ' alongside the capacitors and controlled sources attached to it.
            Call Model_IBIS2Spice_TextBox.AppendText("R_High" & " " & "PWR_Plus" & " " & "out" & " " & "1e9" & vbCrLf)
            Call Model_IBIS2Spice_TextBox.AppendText("R_Low" & " " & "PWR_GND" & " " & "out" & " " & "1e9" & vbCrLf)
            Call Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)

            ' C_comp
            Call Model_IBIS2Spice_TextBox.AppendText("*C_comp" & vbCrLf)

            ' The total C_comp is split by the ratio text box between the two rails. For example,
            ' a total of 5e-12 with ratio 0.4 gives cPu = 2e-12 from PWR_Plus to out and cPd =
            ' 3e-12 from PWR_GND to out.
            Dim c_comp_total As Double = wandle_text_mit_n_p_f_in_ENG(Model_Info_C_comp_Typ_TXB.Text)
            Dim cPu As Double = c_comp_total * TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text
            Dim cPd As Double = c_comp_total * (1 - TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text)
            Call Model_IBIS2Spice_TextBox.AppendText("C_Comp_pu" & " " & "PWR_Plus" & " " & "out" & " " & cPu.ToString & vbCrLf)
            Call Model_IBIS2Spice_TextBox.AppendText("C_Comp_pd" & " " & "PWR_GND" & " " & "out" & " " & cPd.ToString & vbCrLf)

            ' Pin GND (1) (PWR_GND)
            ulimit = Math.Abs(CDbl(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_U_min_max_Clamp.Text)))
            ' UBound over dimension 2 gives the last column index. The table is written only when
            ' N > 2, meaning at least four points; otherwise a "* No Clamp PWR" comment line is
            ' written instead.
            N = UBound(Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp, 2)
            If (N > 2) Then
                ' LTspice syntax is a G source with "table=(" followed by one "+ x y,"
                ' continuation line per point, closed by "+)". PSpice syntax is "TABLE { V(out,
                ' PWR_Plus) } =" followed by " (x, y)" pairs on the same line.
                Call Model_IBIS2Spice_TextBox.AppendText("* Clamp PWR" & vbCrLf)

                ' Table
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    ' Table
                    Call Model_IBIS2Spice_TextBox.AppendText("G1_clp" & " " & "out" & " " & "PWR_Plus" & " " & "out" & " " & "PWR_Plus" & " table=(" & vbCrLf)
                Else
                    ' Table
                    Call Model_IBIS2Spice_TextBox.AppendText("G1_clp" & " " & "out" & " " & "PWR_Plus" & " " & "TABLE { V(out, PWR_Plus) } = ")
                End If

                ' Start
                neg_ulimit = ulimit * -1.0

                temp_lx = Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 0)
                temp_uy = Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(y_Index, 0)
                temp_ly = Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 1)

                Dim Steigung_erster_Abschnitt As Double = (CDbl(Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(y_Index, 1)) - temp_uy) / (temp_ly - temp_lx)

                ' The loop writes N + 1 points. Values pass through Decimal and are printed with
                ' format "E", so 1.5 appears as 1.500000E+000.
                For i = 0 To N
                    Tabelle_x_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, i)
                    Tabelle_y_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(y_Index, i)

                    If IBIS_Modell_PSpiceformat = False Then ' LT SPICE

                        Call Model_IBIS2Spice_TextBox.AppendText("+ " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & "," & vbCrLf)

                    Else ' Pspice
                        Call Model_IBIS2Spice_TextBox.AppendText(" (" + Tabelle_x_Wert.ToString("E") + ", " & Tabelle_y_Wert.ToString("E") & ")")

                    End If
                Next

                ' Ende = clamp
                neg_ulimit = ulimit
                ' After the data, one more point is appended at x = +ulimit with the y of the last
                ' column, which holds the current flat up to the clamp limit. For example, ulimit
                ' 100 and a last point (5, 0.02) add the point (100, 0.02).
                temp_uy = Me.aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(y_Index, N)
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    Call Model_IBIS2Spice_TextBox.AppendText("+ " & neg_ulimit.ToString("E") & " " & temp_uy.ToString("E") & "," & vbCrLf)
                    Call Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf) ' Enad
                Else ' Pspice

                    Call Model_IBIS2Spice_TextBox.AppendText(" (" + neg_ulimit.ToString("E") + ", " & temp_uy.ToString("E") & ")" & vbCrLf)

                End If
            Else
                Call Model_IBIS2Spice_TextBox.AppendText("* No Clamp PWR" & vbCrLf)
            End If

            ' Pin PWR (2) (PWR_supply)
            N = UBound(Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp, 2)
            ' The GND clamp uses the same layout, sensed between out and PWR_GND. Here the table
            ' is closed right after its data points, without the extra point at the limit.
            If (N > 2) Then
                Call Model_IBIS2Spice_TextBox.AppendText("* Clamp GND" & vbCrLf)

                ' Table
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    Call Model_IBIS2Spice_TextBox.AppendText("G2_clp" & " " & "out" & " " & "PWR_GND" & " " & "out" & " " & "PWR_GND" & " table=(" & vbCrLf)
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("G2_clp" & " " & "out" & " " & "PWR_GND" & " TABLE { V(out, PWR_GND) } =")
                End If

                ' Start
                neg_ulimit = ulimit * -1.0

                temp_lx = Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 0)
                temp_uy = Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(y_Index, 0)
                temp_ly = Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 1)

                Dim Steigung_erster_Abschnitt As Double = (CDbl(Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(y_Index, 1)) - temp_uy) / (temp_ly - temp_lx)

                For i = 0 To N
                    Tabelle_x_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, i)
                    Tabelle_y_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(y_Index, i)

                    If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                        Call Model_IBIS2Spice_TextBox.AppendText("+ " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & "," & vbCrLf)

                    Else

                        Call Model_IBIS2Spice_TextBox.AppendText(" (" + Tabelle_x_Wert.ToString("E") + ", " & Tabelle_y_Wert.ToString("E") & ")")

                    End If

                Next

                ' Ende = clamp
                neg_ulimit = ulimit
                temp_uy = Me.aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(y_Index, N)
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    ' LTspice closes the table with "+)". PSpice only needs a line break to end
                    ' the single line of pairs.
                    Call Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf) ' Enad

                Else
                    Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
                End If
            Else
                Call Model_IBIS2Spice_TextBox.AppendText("* No Clamp GND" & vbCrLf)
            End If

            ' PU
            N = UBound(Me.aktueller_Node_IBIS.Modelle_IBIS_PullUp, 2)
            ' The pull-up table is written only with at least four points, the same rule as the
            ' clamps.
            If (N > 2) Then

                Call Model_IBIS2Spice_TextBox.AppendText("* Pullup" & vbCrLf)
                ' A 1-ohm resistor from ipu to ground makes V(ipu) numerically equal to the
                ' current Gipu pushes into it, so the table result becomes a voltage for the POLY
                ' source.
                Call Model_IBIS2Spice_TextBox.AppendText("Ripu ipu 0 1" & vbCrLf)

                ' table
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE

                    ' Gipu looks up the pull-up table with V(PWR_Plus, out) as its input.
                    Call Model_IBIS2Spice_TextBox.AppendText("Gipu 0 ipu PWR_Plus out table=(" & vbCrLf)
                Else ' Pspice
                    Call Model_IBIS2Spice_TextBox.AppendText("Gipu 0 ipu TABLE { V(PWR_Plus, out) } =")
                End If

                ' Start
                For i = 0 To N

                    Tabelle_x_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, i)
                    Tabelle_y_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_PullUp(y_Index, i)

                    If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                        Call Model_IBIS2Spice_TextBox.AppendText("+ " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & "," & vbCrLf)

                    Else
                        Call Model_IBIS2Spice_TextBox.AppendText(" (" + Tabelle_x_Wert.ToString("E") + ", " & Tabelle_y_Wert.ToString("E") & ")")

                    End If

                Next

                ' Ende
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    Call Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
                End If
                ' This ends the table line in both formats. The POLY(2) source that follows uses
                ' the coefficients 0 0 0 0 1 0, which keep only the x1·x2 term, so its current
                ' from out to PWR_Plus is V(in_H)·V(ipu). For example, 0.5 × 0.04 gives 0.02 A.
                Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf) ' Enad

                ' Verhalten
                Call Model_IBIS2Spice_TextBox.AppendText("Gpoly_ipu  out   PWR_Plus  POLY(2)" & vbTab & "(in_H,0) " & vbTab & "(ipu,0)      0 0 0 0 1 0" & vbCrLf)

            Else
                ' Without enough pull-up points, no Gipu, Ripu or Gpoly_ipu is written.
                Call Model_IBIS2Spice_TextBox.AppendText("*No Pullup" & vbCrLf)

            End If

            ' PD
            N = UBound(Me.aktueller_Node_IBIS.Modelle_IBIS_PullDown, 2)
            If (N > 2) Then
                Call Model_IBIS2Spice_TextBox.AppendText("* PullDown" & vbCrLf)
                ' This mirrors the pull-up: the 1-ohm Ripd turns the table current into V(ipd).
                Call Model_IBIS2Spice_TextBox.AppendText("Ripd ipd 0 1" & vbCrLf)

                ' LUT nach Modell_TABLE
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    ' The pull-down table is looked up with V(out, PWR_GND), the reverse sense of
                    ' the pull-up input.
                    Call Model_IBIS2Spice_TextBox.AppendText("Gipd 0 ipd out PWR_GND table=(" & vbCrLf)
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("Gipd 0 ipd TABLE { V(out, PWR_GND) } =")
                End If

                ' Start
                For i = 0 To N

                    Tabelle_x_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, i)
                    Tabelle_y_Wert = Me.aktueller_Node_IBIS.Modelle_IBIS_PullDown(y_Index, i)

                    If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                        Call Model_IBIS2Spice_TextBox.AppendText("+ " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & "," & vbCrLf)

                    Else
                        Call Model_IBIS2Spice_TextBox.AppendText(" (" + Tabelle_x_Wert.ToString("E") + ", " & Tabelle_y_Wert.ToString("E") & ")")

                    End If

                Next

                ' Ende
                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    Call Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
                End If
                ' By the same POLY(2) rule, Gpoly_ipd drives V(ipd)·V(in_L) from out to PWR_GND.
                Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf) ' Enad

                ' Verhalten
                Call Model_IBIS2Spice_TextBox.AppendText("Gpoly_ipd  out  PWR_GND   POLY(2)" & vbTab & "(ipd,0)" & vbTab & vbTab & "(in_L,0)   0 0 0 0 1 0" & vbCrLf)

            Else
                Call Model_IBIS2Spice_TextBox.AppendText("*No PullDown" & vbCrLf)
            End If

            Call Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)

            ' K_up
            Call Model_IBIS2Spice_TextBox.AppendText("*K Driver up" & vbCrLf)

            ' The K Driver up source is always written, with no point-count check. It sets node
            ' in_H, which scales the pull-up current.
            N = UBound(Ku_up_1, 2)

            If IBIS_Modell_PSpiceformat = False Then ' LT SPICE

                ' table
                If (IBIS_Modell_LT_Repeat_CheckBox1.Checked = False) Then
                    ' With the repeat box checked, the LTspice PWL wraps its points in "repeat
                    ' forever … endrepeat", so the waveform loops. PSpice output ignores this box.
                    Call Model_IBIS2Spice_TextBox.AppendText("V_pu in_H 0 PWL(" & vbCrLf)
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("V_pu in_H 0 PWL(repeat forever " & vbCrLf)
                End If
            Else
                Call Model_IBIS2Spice_TextBox.AppendText("V_pu in_H 0 PWL(")
            End If


            For i = 0 To N

                ' Row 0 of the K array gives the PWL time and row 1 gives the value at that time.
                Tabelle_x_Wert = Ku_up_1(0, i)
                Tabelle_y_Wert = Ku_up_1(1, i)

                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    Call Model_IBIS2Spice_TextBox.AppendText("+ " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & "," & vbCrLf)

                Else
                    ' In PSpice form the points are space-separated pairs on one line, closed by
                    ' ")".
                    Call Model_IBIS2Spice_TextBox.AppendText(" " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & " ")

                End If

            Next

            ' Endphase
            If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                If (IBIS_Modell_LT_Repeat_CheckBox1.Checked = False) Then
                    ' The closing line must match the opening: "+)" for a plain PWL and
                    ' "+endrepeat)" for the repeating form.
                    Call Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
                    Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf) ' Enad
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("+endrepeat)" & vbCrLf)
                    Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf) ' Enad
                End If
            Else
                Call Model_IBIS2Spice_TextBox.AppendText(")" & vbCrLf)
            End If


            ' Verhalten
            Call Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)

            'Kd
            Call Model_IBIS2Spice_TextBox.AppendText("*K Driver down" & vbCrLf)

            ' table
            N = UBound(Ku_dn_1, 2)

            ' K Driver down repeats the up logic on Ku_dn_1 and drives node in_L, which scales the
            ' pull-down current.
            If IBIS_Modell_PSpiceformat = False Then ' LT SPICE

                If (IBIS_Modell_LT_Repeat_CheckBox1.Checked = False) Then
                    Call Model_IBIS2Spice_TextBox.AppendText("V_pd in_L 0 PWL(" & vbCrLf)
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("V_pd in_L 0 PWL(repeat forever " & vbCrLf)
                End If
            Else
                Call Model_IBIS2Spice_TextBox.AppendText("V_pd in_L 0 PWL(")
            End If

            For i = 0 To N

                ' As with the up table, row 0 gives the time and row 1 gives the value.
                Tabelle_x_Wert = Ku_dn_1(0, i)
                Tabelle_y_Wert = Ku_dn_1(1, i)

                If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                    Call Model_IBIS2Spice_TextBox.AppendText("+ " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & "," & vbCrLf)

                Else
                    Call Model_IBIS2Spice_TextBox.AppendText(" " & Tabelle_x_Wert.ToString("E") & " " & Tabelle_y_Wert.ToString("E") & " ")

                End If

            Next

            ' Endphase
            If IBIS_Modell_PSpiceformat = False Then ' LT SPICE
                If (IBIS_Modell_LT_Repeat_CheckBox1.Checked = False) Then
                    ' The closing rule matches the opening choice made from the repeat box.
                    Call Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
                    Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf) ' Enad
                Else
                    Call Model_IBIS2Spice_TextBox.AppendText("+endrepeat)" & vbCrLf)
                    Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf) ' Enad
                End If
            Else
                Call Model_IBIS2Spice_TextBox.AppendText(")" & vbCrLf)
            End If


            ' Verhalten 

            Call Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
            Call Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
            Call Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
            ' ".ENDS" is the last text in the buffer, with no trailing line break, and is written
            ' just before the buffer is saved to the .lib file.
            Call Model_IBIS2Spice_TextBox.AppendText(".ENDS")

            ' save

            Call speicher_TxTBox_in_Datei(str_Lib_Name, Model_IBIS2Spice_TextBox)

            ' The buffer is emptied before the symbol is built so the .asy file contains only
            ' symbol lines.
            Call Model_IBIS2Spice_TextBox.Clear()

            ' only Pspice format dependes on  "If IBIS_Modell_PSpiceformat = False Then"
            ' in LTspice the simbol will be normaly fetched from package

            If IBIS_Modell_PSpiceformat = False Then ' LT SPICE

                ' asy Files ltspice
                Call Model_IBIS2Spice_TextBox.AppendText("Version 4" & vbCrLf)
                ' Fixed LTspice symbol text follows: a block body, a prefix X so it is placed as a
                ' subcircuit call, and three pins.
                Call Model_IBIS2Spice_TextBox.AppendText("SymbolType BLOCK" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("RECTANGLE Normal -161 -32 160 112" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("WINDOW 3 3 -50 Center 2" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("SYMATTR Prefix X" & vbCrLf)
                ' Value and ModelFile use the base file name, so the symbol points to the .lib
                ' file saved beside it and to the .SUBCKT name inside it.
                Call Model_IBIS2Spice_TextBox.AppendText("SYMATTR Value " & nur_FileName_ohne_Extension(str_Asy_Name) & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("SYMATTR ModelFile " & nur_FileName_ohne_Extension(str_Asy_Name) & ".lib" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("LINE Normal 6 -20 0 -20" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("LINE Normal 6 -20 6 -14" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("LINE Normal 6 -14 10 -24" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("LINE Normal 10 -24 20 -24" & vbCrLf)
                ' The SpiceOrder values 1 to 3 must follow the node order of the .SUBCKT line:
                ' PWR_Plus, PWR_GND, Pin_out.
                Call Model_IBIS2Spice_TextBox.AppendText("PIN -160 0 LEFT 8" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PINATTR PinName PWR_Plus" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PINATTR SpiceOrder 1" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PIN -160 80 LEFT 8" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PINATTR PinName PWR_GND" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PINATTR SpiceOrder 2" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PIN 160 32 RIGHT 8" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PINATTR PinName Pin_out" & vbCrLf)
                Call Model_IBIS2Spice_TextBox.AppendText("PINATTR SpiceOrder 3" & vbCrLf)

                'save
                Call speicher_TxTBox_in_Datei(str_Asy_Name, Model_IBIS2Spice_TextBox)
            End If

            ' The buffer is left empty after both files are written.
            Call Model_IBIS2Spice_TextBox.Clear()

        End If
    End Sub

    ''' <summary>
    ''' When frage_Nach_Speichern is True, the user is asked before saving. When False, the method
    ''' goes straight to the save dialog. Either way the figure is redrawn first.
    ''' </summary>
    Public Sub create_LTSpice_2_wave_form(ByVal frage_Nach_Speichern As Boolean)

        ' Every value starts as "--". The two look-up-table strings keep that value when they are
        ' passed to the drawing call.
        Dim R_Package_IBIS As String = "--"
        Dim L_Package_IBIS As String = "--"
        Dim C_Package_IBIS As String = "--"
        Dim r_look_up_table_PWR As String = "--"
        Dim r_look_up_table_GND As String = "--"
        Dim C_comp_IBIS_pd As String = "--"
        Dim C_comp_IBIS_pu As String = "--"


        Modelle__TextBox_Status.Clear()
        Modelle__TextBox_Status.AppendText("start spice model calc ..." & vbCrLf)
        ' Package values are taken from the typical-column text boxes.
        R_Package_IBIS = Pin_Info_R_Typ_TXB.Text
        L_Package_IBIS = Pin_Info_L_Typ_TXB.Text
        C_Package_IBIS = Pin_Info_C_Typ_TXB.Text

        ' Plausibbilitycheck and correcting
        If Not IsNumeric(wandle_text_mit_n_p_f_in_ENG(R_Package_IBIS)) Then
            ' A value whose conversion is not numeric is replaced by "1e-12". These replacements
            ' reach both the drawing and the .lib file.
            R_Package_IBIS = "1e-12"
        End If
        If Not IsNumeric(wandle_text_mit_n_p_f_in_ENG(L_Package_IBIS)) Then
            L_Package_IBIS = "1e-12"
        End If
        If Not IsNumeric(wandle_text_mit_n_p_f_in_ENG(C_Package_IBIS)) Then
            C_Package_IBIS = "1e-12"
        End If


        If R_Package_IBIS = "" Then
            R_Package_IBIS = "1e-12"
        End If
        If L_Package_IBIS = "" Then
            L_Package_IBIS = "1e-15"
        End If


        If L_Package_IBIS = "" Then
            L_Package_IBIS = "1e-15"
        End If

        ' The same C_comp split as in the save method is done here, formatted with "E" as text for
        ' the drawing.
        Dim c_comp_total As Double = wandle_text_mit_n_p_f_in_ENG(Model_Info_C_comp_Typ_TXB.Text)
        C_comp_IBIS_pu = (c_comp_total * TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text).ToString("E")
        C_comp_IBIS_pd = (c_comp_total * (1 - TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text)).ToString("E")

        ' The figure is drawn before the fixture checks, so it updates even when validation then
        ' stops the method.
        Call IBIS_2_Spice_Zeichne_RLC_in_pBox(R_Package_IBIS, L_Package_IBIS, C_Package_IBIS, r_look_up_table_PWR, C_comp_IBIS_pu, C_comp_IBIS_pd, r_look_up_table_GND, False)

        ' The supply and load boxes are tested with IsNumeric on their raw text, without the
        ' conversion used for the package values. On failure the user is shown an error, the
        ' spice-model tab is selected, the box gets focus, and nothing is saved.
        If Not IsNumeric(TextBox_IBIS_Modell_PWR_Supply.Text) Then
            MessageBox.Show("error, no valid power supply found (V_fixture) !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl_IBIS_Kurven.SelectedTab = TabPage_SpiceModel
            TextBox_IBIS_Modell_PWR_Supply.Focus()
            Exit Sub
        End If

        If Not IsNumeric(TextBox_IBIS_Modell_R_load.Text) Then
            MessageBox.Show("error, no valid load resistor found (R_fixture) !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl_IBIS_Kurven.SelectedTab = TabPage_SpiceModel
            TextBox_IBIS_Modell_R_load.Focus()
            Exit Sub
        End If

        ' Answering No at the prompt ends the method without writing any file.
        If frage_Nach_Speichern Then
            Select Case MessageBox.Show("save spice model", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Call save_IBIS_2_LTSpice_2_wave_Form(R_Package_IBIS, L_Package_IBIS, C_Package_IBIS)

                Case Else           'button no
            End Select
        Else
            Call save_IBIS_2_LTSpice_2_wave_Form(R_Package_IBIS, L_Package_IBIS, C_Package_IBIS)
        End If


    End Sub


End Class
