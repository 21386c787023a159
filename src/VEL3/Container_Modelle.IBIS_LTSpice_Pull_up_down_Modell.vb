' Builds a SPICE subcircuit from the current node's IBIS tables and the form's entries, saves it
' to a .lib file the user picks and, in LTspice table mode, writes a matching .asy symbol.
' create_LTSpice_pull_up_down collects the package and C_comp values and hands them to the drawing
' routine. It then calls save_IBIS_2_LTSpice_pull_up_down, first asking Yes/No if requested. The
' save routine builds the netlist line by line in Model_IBIS2Spice_TextBox, which works as a
' shared buffer: the netlist has to be written to disk before speicher_IBIS_2_Spice_Symbol clears
' and refills that buffer, and the buffer is emptied at the end.
Imports System.Windows.Forms
Imports System.Media


Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    'Speichert die IBIS_model. Clamp, R_comp, C_comp in eine LTSpice Datei
    Sub save_IBIS_2_LTSpice_pull_up_down(ByVal RPkg As String, ByVal LPkg As String, ByVal CPkg As String)
        ' The dialog only offers .lib; the symbol path is derived from the chosen name further
        ' down.
        SaveFileDialog1.Filter = "lib spice files (*.lib)|*.lib"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True

        Dim var_Datei_mit_Pfad As String
        Dim var_Datei_mit_Pfad_asy As String

        ' Everything below runs only after the dialog is confirmed; on Cancel no text is built and
        ' no file is written.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim temper_file As String
            temper_file = SaveFileDialog1.FileName
            var_Datei_mit_Pfad = temper_file
            ' The .asy file shares the .lib file's stem, and that stem also becomes the .SUBCKT
            ' name, so symbol and model refer to each other by the same name.
            var_Datei_mit_Pfad_asy = System.IO.Path.ChangeExtension(SaveFileDialog1.FileName, ".asy")

            '********************************************************************************
            Dim I As Integer

            Dim Power_Clamp_U As Decimal
            Dim Power_Clamp_I As Decimal
            Dim GND_Clamp_U As Decimal
            Dim GND_Clamp_I As Decimal
            Dim ii, y2, y1, x1, x2 As Double
            ' Used as the row index for current in every IBIS table, while row 0 is read as
            ' voltage; each column is one curve point.
            Dim checken As Integer = 1

            '*********************************
            'Check Power_Clamp
            'Kontrolle Werte
            If Not IsNumeric(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_U_min_max_Clamp.Text)) Then
                ' A value that does not convert is replaced by 100 in the textbox itself, so the
                ' fallback also stays for later runs.
                Modelle__TextBox_Status.AppendText("no valid value in: U[V] min/max," & vbNewLine)
                Modelle__TextBox_Status.AppendText("U[V] min/max set automaticly to 100V" & vbNewLine)
                TextBox_IBIS_U_min_max_Clamp.Text = 100
            End If
            Dim U_min_max As Double
            Dim x3, y3 As Double
            ' Math.Abs makes the sign irrelevant: an entry of -50 gives an extrapolation range of
            ' -50 V to +50 V.
            U_min_max = Math.Abs(CDbl(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_U_min_max_Clamp.Text)))
            Dim x0 As Double
            Dim spice_mode As Boolean = False
            ' Any CheckState other than Unchecked converts to True and selects the TABLE { V(...)
            ' } = (x, y) syntax without a symbol; otherwise the LTspice table=( ... ) syntax with
            ' "+" continuation lines is used.
            spice_mode = IBIS_Modell_PSpiceformatCheckBox1.CheckState
            '*********************************
            Model_IBIS2Spice_TextBox.Clear()
            ' Port order PWR_Plus, PWR_GND, Pin_out must match SpiceOrder 1 to 3 in the symbol
            ' written by speicher_IBIS_2_Spice_Symbol.
            Model_IBIS2Spice_TextBox.AppendText(".SUBCKT " + nur_FileName_ohne_Extension(var_Datei_mit_Pfad_asy) + " PWR_Plus PWR_GND Pin_out" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("*" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("*Package" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("*" + vbNewLine)
            ' The package chain runs Pin_out, R_pkg, N001, L_pkg, out. An entry of "0" or one that
            ' does not convert gives 1e-12 ohm instead of a missing or zero element, so N001 stays
            ' connected.
            If RPkg = "0" Then
                Model_IBIS2Spice_TextBox.AppendText("R_pkg N001 Pin_out 1e-12" + vbNewLine)
            Else
                If IsNumeric(wandle_text_mit_n_p_f_in_ENG(RPkg)) Then
                    Model_IBIS2Spice_TextBox.AppendText("R_pkg N001 Pin_out " + wandle_text_mit_n_p_f_in_ENG(RPkg) + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("R_pkg N001 Pin_out 1e-12" + vbNewLine)
                End If
            End If
            ' Same rule for the inductance: "0" or an invalid entry gives 1e-21 H; Rser=1e-9 is
            ' always appended.
            If LPkg = "0" Then
                Model_IBIS2Spice_TextBox.AppendText("L_pkg N001 out 1e-21 Rser=1e-9" + vbNewLine)
            Else
                If IsNumeric(wandle_text_mit_n_p_f_in_ENG(LPkg)) Then
                    Model_IBIS2Spice_TextBox.AppendText("L_pkg N001 out " + wandle_text_mit_n_p_f_in_ENG(LPkg) + " Rser=1e-9" + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("L_pkg N001 out 1e-21 Rser=1e-9" + vbNewLine)
                End If
            End If
            ' C_pkg goes from Pin_out to PWR_GND, with 1e-21 F as the fallback.
            If CPkg = "0" Then
                Model_IBIS2Spice_TextBox.AppendText("C_pkg Pin_out PWR_GND 1e-21" + vbNewLine)
            Else
                If IsNumeric(wandle_text_mit_n_p_f_in_ENG(CPkg)) Then
                    Model_IBIS2Spice_TextBox.AppendText("C_pkg Pin_out PWR_GND " + wandle_text_mit_n_p_f_in_ENG(CPkg) + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("C_pkg Pin_out PWR_GND 1e-21" + vbNewLine)
                End If
            End If
            ' These 1e9 ohm resistors give node out a DC path to both rails even when no clamp or
            ' driver table is written.
            Model_IBIS2Spice_TextBox.AppendText("R_High PWR_Plus out 1e9" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("R_Low PWR_GND out 1e9" + vbNewLine)
            'C_comp
            Model_IBIS2Spice_TextBox.AppendText("*" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("*C_comp" + vbNewLine)
            ' C_comp is split by the ratio in TextBox_IBIS_Modell_C_comp_Verhaeltnis, whose text
            ' is converted to Double implicitly. A non-numeric ratio raises an
            ' InvalidCastException.
            Dim Ccomp As Double = wandle_text_mit_n_p_f_in_ENG(Model_Info_C_comp_Typ_TXB.Text)
            ' Example: C_comp 4e-12 and ratio 0.25 give 1e-12 toward PWR_Plus and 3e-12 toward
            ' PWR_GND.
            Dim Ccomp_fall As Double = Ccomp * TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text
            Dim Ccomp_rise As Double = Ccomp * (1 - TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text)

            Model_IBIS2Spice_TextBox.AppendText("C_Comp_pu PWR_Plus out " + Ccomp_fall.ToString + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("C_Comp_pd PWR_GND out " + Ccomp_rise.ToString + vbNewLine)

            'Power_Clamp
            I = UBound(aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp, 2)
            If I > 2 Then
                Model_IBIS2Spice_TextBox.AppendText("* Clamp PWR" + vbNewLine)
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("G1_clp out PWR_Plus out PWR_Plus table=(" + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("G1_clp out PWR_Plus TABLE { V(out,PWR_Plus) } = ")
                End If

                ' Before the measured points, the table gets an extra point at -U_min_max,
                ' extrapolated along the line through the first two points.
                x3 = U_min_max * -1
                x0 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 0) '0 -> x Achse
                y1 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(checken, 0)
                x2 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 1)
                ' Slope between the first two points. Example: (-5 V, -0.1 A) and (-4 V, -0.05 A)
                ' give 0.05 A/V, so at -100 V the value is 0.05*(-100+5)-0.1 = -4.85 A.
                y3 = (CDbl(aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(checken, 1)) - y1) / (x2 - x0)
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("+ " + x3.ToString("E") + " " + CStr(y3 * (x3 - x0) + y1.ToString("E")) + "," + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText(" (" + x3.ToString("E") + ", " + CStr(y3 * (x3 - x0) + y1.ToString("E")) + ")")
                End If

                ' Writes every measured point in column order; SPICE tables expect rising x
                ' values, so the IBIS voltages must already be sorted.
                For i0 = 0 To I
                    Power_Clamp_U = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, i0)
                    Power_Clamp_I = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(checken, i0)
                    'iteriert durch ibis model, schreibt alle 0,1; 2,3; 4,5 Werte in lib
                    If Not spice_mode Then
                        Model_IBIS2Spice_TextBox.AppendText("+ " + Power_Clamp_U.ToString("E") + " " + Power_Clamp_I.ToString("E") + "," + vbNewLine)
                    Else
                        Model_IBIS2Spice_TextBox.AppendText(" (" + Power_Clamp_U.ToString("E") + ", " + Power_Clamp_I.ToString("E") + ")")
                    End If
                Next i0
                ' At +U_min_max the last measured current is repeated, so above the table the
                ' curve continues flat.
                x3 = U_min_max
                y1 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(checken, I)
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("+ " + x3.ToString("E") + " " + y1.ToString("E") + "," + vbNewLine)
                    ' Only the LTspice syntax needs a closing "+)"; the other syntax ends the line
                    ' after the last pair.
                    Model_IBIS2Spice_TextBox.AppendText("+)" + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText(" (" + x3.ToString("E") + ", " + y1.ToString("E") + ")" + vbNewLine)
                End If

            Else
                Model_IBIS2Spice_TextBox.AppendText("* Clamp PWR" + vbNewLine)

            End If

            '*************
            'GND_Clamp
            I = UBound(aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp, 2)
            ' The GND clamp uses the same scheme, with current controlled by V(out,PWR_GND)
            ' instead of the PWR_Plus voltage.
            If I > 2 Then
                Model_IBIS2Spice_TextBox.AppendText("* Clamp GND" + vbNewLine)
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("G2_clp out PWR_GND out PWR_GND table=(" + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("G2_clp out PWR_GND TABLE { V(out,PWR_GND) } =")
                End If

                x3 = U_min_max * -1
                x0 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 0) '0 -> x Achse
                y1 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(checken, 0)
                x2 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 1)
                ' Slope of the first GND-clamp segment, used for the -U_min_max point exactly as
                ' for the power clamp.
                y3 = (CDbl(aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(checken, 1)) - y1) / (x2 - x0)
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("+ " + x3.ToString("E") + " " + CStr(y3 * (x3 - x0) + y1.ToString("E")) + "," + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText(" (" + x3.ToString("E") + ", " + CStr(y3 * (x3 - x0) + y1.ToString("E")) + ")")
                End If

                For i0 = 0 To I
                    GND_Clamp_U = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, i0)
                    GND_Clamp_I = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(checken, i0)
                    'iteriert durch ibis model, schreibt alle 0,1; 2,3; 4,5 Werte in lib
                    If Not spice_mode Then
                        Model_IBIS2Spice_TextBox.AppendText("+ " + GND_Clamp_U.ToString("E") + " " + GND_Clamp_I.ToString("E") + "," + vbNewLine)
                    Else
                        Model_IBIS2Spice_TextBox.AppendText(" (" + GND_Clamp_U.ToString("E") + ", " + GND_Clamp_I.ToString("E") + ")")
                    End If
                Next i0
                ' The GND clamp is likewise held flat above its last point.
                x3 = U_min_max
                y1 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(checken, I)
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("+ " + x3.ToString("E") + " " + y1.ToString("E") + "," + vbNewLine)
                    Model_IBIS2Spice_TextBox.AppendText("+)" + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText(" (" + x3.ToString("E") + ", " + y1.ToString("E") + ")" + vbNewLine)
                End If

            Else
                Model_IBIS2Spice_TextBox.AppendText("* No Clamp GND" + vbNewLine)

            End If

            'Pullup
            I = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullUp, 2)
            ' Pull-up and pull-down tables are written without extrapolated end points, unlike the
            ' clamps.
            If I > 2 Then
                Model_IBIS2Spice_TextBox.AppendText("* Pullup" + vbNewLine)
                ' A 1 ohm resistor from ground to ipu turns the table current into a voltage at
                ' node ipu with the same value, so it can serve as a controlling voltage below.
                Model_IBIS2Spice_TextBox.AppendText("Ripu 0 ipu 1" + vbNewLine)
                If Not spice_mode Then
                    ' The pull-up current is looked up from V(PWR_Plus,out), the voltage the
                    ' output sits below the supply.
                    Model_IBIS2Spice_TextBox.AppendText("Gipu 0 ipu PWR_Plus out table=(" + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("Gipu 0 ipu TABLE { V(PWR_Plus, out) } =")
                End If

                For i0 = 0 To I
                    Power_Clamp_U = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, i0)
                    Power_Clamp_I = aktueller_Node_IBIS.Modelle_IBIS_PullUp(checken, i0)
                    'iteriert durch ibis model, schreibt alle 0,1; 2,3; 4,5 Werte in lib
                    If Not spice_mode Then
                        Model_IBIS2Spice_TextBox.AppendText("+ " + Power_Clamp_U.ToString("E") + " " + Power_Clamp_I.ToString("E") + "," + vbNewLine)
                    Else
                        Model_IBIS2Spice_TextBox.AppendText(" (" + Power_Clamp_U.ToString("E") + ", " + Power_Clamp_I.ToString("E") + ")")
                    End If
                Next i0
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("+)" + vbNewLine)
                End If
                ' Ends the PSpice-style pair line, or adds a blank line after "+)".
                Model_IBIS2Spice_TextBox.AppendText(vbNewLine)

                ' POLY(2) with coefficients 0 0 0 0 1 0 keeps only the cross term, so the current
                ' is V(in_H)*V(ipu): the table current scaled by the 0 to 1 drive signal.
                Model_IBIS2Spice_TextBox.AppendText("Gpoly_ipu  out   PWR_Plus  POLY(2)" + vbTab + "(in_H,0) " + vbTab + "(ipu,0)      0 0 0 0 1 0" + vbNewLine)
            Else
                Model_IBIS2Spice_TextBox.AppendText("*No Pullup" + vbNewLine)

            End If


            'Pulldown
            I = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullDown, 2)
            If I > 2 Then
                Model_IBIS2Spice_TextBox.AppendText("* PullDown" + vbNewLine)
                ' Same 1 ohm conversion for the pull-down, with the table controlled by
                ' V(out,PWR_GND).
                Model_IBIS2Spice_TextBox.AppendText("Ripd 0 ipd 1" + vbNewLine)
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("Gipd 0 ipd out PWR_GND table=(" + vbNewLine)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("Gipd 0 ipd TABLE { V(out, PWR_GND) } =")
                End If

                For i0 = 0 To I
                    Power_Clamp_U = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, i0)
                    Power_Clamp_I = aktueller_Node_IBIS.Modelle_IBIS_PullDown(checken, i0)
                    'iteriert durch ibis model, schreibt alle 0,1; 2,3; 4,5 Werte in lib
                    If Not spice_mode Then
                        Model_IBIS2Spice_TextBox.AppendText("+ " + Power_Clamp_U.ToString("E") + " " + Power_Clamp_I.ToString("E") + "," + vbNewLine)
                    Else
                        Model_IBIS2Spice_TextBox.AppendText(" (" + Power_Clamp_U.ToString("E") + ", " + Power_Clamp_I.ToString("E") + ")")
                    End If
                Next i0
                If Not spice_mode Then
                    Model_IBIS2Spice_TextBox.AppendText("+)" + vbNewLine)
                End If
                Model_IBIS2Spice_TextBox.AppendText(vbNewLine)

                ' Here the product is V(ipd)*V(in_L), so the pull-down conducts only while in_L is
                ' high.
                Model_IBIS2Spice_TextBox.AppendText("Gpoly_ipd  out  PWR_GND   POLY(2)" + vbTab + "(ipd,0)" + vbTab + vbTab + "(in_L,0)   0 0 0 0 1 0" + vbNewLine)
            Else
                Model_IBIS2Spice_TextBox.AppendText("*No PullDown" + vbNewLine)

            End If

            Dim rise_time, fall_time As Double
            Dim f As Double

            ' The dV/dt text must contain a slash; the part after the first slash is taken as the
            ' time. Without a slash, index 1 is out of range.
            rise_time = wandle_text_mit_n_p_f_in_ENG(Model_Info_dV_dt_rise_Typ_TXB_100.Text.Split("/")(1))
            fall_time = wandle_text_mit_n_p_f_in_ENG(Model_Info_dV_dt_fall_Typ_TXB_100.Text.Split("/")(1))
            ' Switching frequency in Hz; it sets the pulse width and period below.
            f = wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text)
            'Signale
            Model_IBIS2Spice_TextBox.AppendText("*" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("*U Driver up" + vbNewLine)
            ' PULSE(V1 V2 delay rise fall width period). Example: f = 1e6 and fall 1e-9 give width
            ' 5e-7-1e-9 = 4.99e-7 and period 1e-6, so each edge plus plateau fits half a period.
            Model_IBIS2Spice_TextBox.AppendText("V_pu in_H 0 PULSE(0 1 0 " + rise_time.ToString + " " + fall_time.ToString + " " + (0.5 / f - fall_time).ToString + " " + (1 / f).ToString + ")" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("*U Driver pd" + vbNewLine)
            ' The inverse pulse (1 to 0) drives in_L, so pull-down and pull-up are active in
            ' opposite half-periods.
            Model_IBIS2Spice_TextBox.AppendText("V_pd in_L 0 PULSE(1 0 0 " + rise_time.ToString + " " + fall_time.ToString + " " + (0.5 / f - fall_time).ToString + " " + (1 / f).ToString + ")" + vbNewLine)

            Model_IBIS2Spice_TextBox.AppendText("*" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText("*" + vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText(vbNewLine)
            Model_IBIS2Spice_TextBox.AppendText(".ENDS")

            ' Must come before the symbol call, because speicher_IBIS_2_Spice_Symbol clears the
            ' same textbox.
            speicher_TxTBox_in_Datei(var_Datei_mit_Pfad, Model_IBIS2Spice_TextBox)
            Modelle__TextBox_Status.AppendText("save model *.lib" + vbNewLine)

            ' A symbol is written only in LTspice table mode.
            If Not spice_mode Then speicher_IBIS_2_Spice_Symbol(var_Datei_mit_Pfad_asy)
            ' Leaves the shared buffer empty for the next use.
            Model_IBIS2Spice_TextBox.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Writes the LTspice symbol of an IBIS Spice model (ports PWR_Plus, PWR_GND, Pin_out, named
    ''' after the file) to the .asy path given, with Model_IBIS2Spice_TextBox as the buffer.
    ''' </summary>
    Sub speicher_IBIS_2_Spice_Symbol(ByVal var_Datei_mit_Pfad_asy As String)
        ' The netlist buffer is reused here; callers must have saved its previous contents
        ' already.
        Model_IBIS2Spice_TextBox.Clear()
        ' Lines follow the LTspice .asy text format: header, block outline, then attributes and
        ' pins.
        Model_IBIS2Spice_TextBox.AppendText("Version 4" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("SymbolType BLOCK" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("RECTANGLE Normal -161 -32 160 112" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("WINDOW 3 3 -50 Center 2" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("SYMATTR Prefix X" + vbNewLine)
        ' Value is the file stem, the same name that save_IBIS_2_LTSpice_pull_up_down uses for
        ' .SUBCKT, so an X instance resolves to that subcircuit.
        Model_IBIS2Spice_TextBox.AppendText("SYMATTR Value " + nur_FileName_ohne_Extension(var_Datei_mit_Pfad_asy) + vbNewLine)
        ' ModelFile names the .lib by the same stem, without a directory.
        Model_IBIS2Spice_TextBox.AppendText("SYMATTR ModelFile " + nur_FileName_ohne_Extension(var_Datei_mit_Pfad_asy) + ".lib" + vbNewLine)
        ' These four short lines draw a small glyph inside the block; they have no electrical
        ' meaning.
        Model_IBIS2Spice_TextBox.AppendText("LINE Normal 6 -20 0 -20" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("LINE Normal 6 -20 6 -14" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("LINE Normal 6 -14 10 -24" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("LINE Normal 10 -24 20 -24" + vbNewLine)
        ' Two pins on the left edge and one on the right. SpiceOrder 1, 2, 3 maps them in order
        ' onto the subcircuit ports PWR_Plus, PWR_GND, Pin_out.
        Model_IBIS2Spice_TextBox.AppendText("PIN -160 0 LEFT 8" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PINATTR PinName PWR_Plus" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PINATTR SpiceOrder 1" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PIN -160 80 LEFT 8" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PINATTR PinName PWR_GND" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PINATTR SpiceOrder 2" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PIN 160 32 RIGHT 8" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PINATTR PinName Pin_out" + vbNewLine)
        Model_IBIS2Spice_TextBox.AppendText("PINATTR SpiceOrder 3" + vbNewLine)

        ' The file is written from the textbox contents, so the symbol text must be complete
        ' before this call.
        speicher_TxTBox_in_Datei(var_Datei_mit_Pfad_asy, Model_IBIS2Spice_TextBox)
        Modelle__TextBox_Status.AppendText("save symbol *.asy" + vbNewLine)
    End Sub

    ''' <summary>
    ''' Entry point for building the model. It reads package R, L, C as raw text, computes the two
    ''' C_comp shares in "E" format, passes both sets to IBIS_2_Spice_Zeichne_RLC_in_pBox, and then
    ''' saves. With frage_Nach_Speichern True the save runs only after Yes; with False it runs
    ''' directly, but the save routine still shows its file dialog.
    ''' </summary>
    Sub create_LTSpice_pull_up_down(ByVal frage_Nach_Speichern As Boolean)
        Modelle__TextBox_Status.Clear()
        Modelle__TextBox_Status.AppendText("start spice model calc ..." + vbNewLine)
        '----------------------------------------
        Dim tempdata_I_R As String = "--"
        Dim tempdata_I_L As String = "--"
        Dim tempdata_I_C As String = "--"

        Dim tempdata_II_R As String = "--"
        Dim tempdata_II_L As String = "--"
        Dim tempdata_II_C As String = "--"


        Dim tempDatei_mit_Pfad As String = "--"
        '----------------------------------------
        tempdata_I_R = Pin_Info_R_Typ_TXB.Text
        tempdata_I_L = Pin_Info_L_Typ_TXB.Text
        tempdata_I_C = Pin_Info_C_Typ_TXB.Text

        Dim C_comp As Double

        C_comp = wandle_text_mit_n_p_f_in_ENG(Model_Info_C_comp_Typ_TXB.Text)
        ' Same split as in the save routine: the ratio share goes in tempdata_II_L, the rest in
        ' tempdata_II_C. Example: 4e-12 and 0.25 give "1.000000E-012" and "3.000000E-012".
        tempdata_II_L = (C_comp * TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text).ToString("E")
        tempdata_II_C = (C_comp * (1 - TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text)).ToString("E")

        IBIS_2_Spice_Zeichne_RLC_in_pBox(tempdata_I_R, tempdata_I_L, tempdata_I_C, tempdata_II_R, tempdata_II_L, tempdata_II_C, tempDatei_mit_Pfad, False)

        If frage_Nach_Speichern Then
            If MessageBox.Show("save spice model", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                save_IBIS_2_LTSpice_pull_up_down(tempdata_I_R, tempdata_I_L, tempdata_I_C)
            End If
        Else
            ' Without the prompt, the save starts immediately and can still be cancelled in its
            ' file dialog.
            save_IBIS_2_LTSpice_pull_up_down(tempdata_I_R, tempdata_I_L, tempdata_I_C)
        End If

    End Sub


End Class
