' Builds a SPICE netlist that derives pull-up and pull-down scaling factors (KPU, KPD) from the
' IBIS pull-up and pull-down I-V tables of aktueller_Node_IBIS, appending all text to
' Model_IBIS2Spice_TextBox. erzeuge_Berechnung_K_Faktoren clears the box and writes a subcircuit
' with two 5 V fixtures, one loaded by 50 ohm to supply and one by 50 ohm to ground. It then calls
' erzeuge_Spice_Model_mit_Pull_up_down_Quellen_zur_K_Berechnung with two instances, each turning
' the tables into summed step sources plus compensation capacitors. Finally it adds behavioral
' sources that combine the currents of the two fixtures into KPU and KPD, and saves the text to a
' file.
Imports System.Convert
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one driver model per instance z; the node and element names end in CStr(z), so the
    ''' two calls from erzeuge_Berechnung_K_Faktoren give instance 1 (KPU header) and instance 2
    ''' (KPD header) their own nodes.
    ''' </summary>
    Public Sub erzeuge_Spice_Model_mit_Pull_up_down_Quellen_zur_K_Berechnung(Anzahl_der_Modelle As Integer)
        Dim ä, steig, y_Achsen_Offset As Decimal
        Dim x_Schritt_Abstand As Integer = 1
        Dim ANwert As Double
        Const Zoom As Integer = 1
        Dim Blöcke_anzahl As Integer
        Dim n As Integer
        Dim Steigung As Double
        ANwert = wandle_text_mit_n_p_f_in_ENG(Model_Info_C_comp_Typ_TXB.Text)
        ' The capacitance is split by the ratio from the text box, which Visual Basic converts
        ' implicitly to Double; for ANwert 2e-12 and ratio 0.3, C_komp is 0.6e-12 to the supply
        ' side and C_GND is 1.4e-12 to ground, and the two always sum to ANwert.
        Dim C_komp As Double = ANwert * TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text
        Dim C_GND As Double = ANwert * (1 - TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text)
        For z = 1 To Anzahl_der_Modelle
            If z = 1 Then
                Model_IBIS2Spice_TextBox.AppendText("*Model für KPU*****************************************************" + vbCrLf)
            Else
                Model_IBIS2Spice_TextBox.AppendText("*Model für KPD*****************************************************" + vbCrLf)
            End If
            Model_IBIS2Spice_TextBox.AppendText("*Strom in Kondensator up" + vbCrLf)

            ' Zero-volt sources act as ammeters in series with each capacitor; the K formulas
            ' later read I(V_C_C_pu1), I(V_C_C_pd2) and so on by these exact names.
            Model_IBIS2Spice_TextBox.AppendText("V_C_C_pu" + CStr(z) + " PWR_Plus" + CStr(z) + " PWR_pu" + CStr(z) + " 0" + vbCrLf)
            Model_IBIS2Spice_TextBox.AppendText("C_Comp_pu" + CStr(z) + " PWR_pu" + CStr(z) + " out" + CStr(z) + " " + C_komp.ToString + vbCrLf)
            Model_IBIS2Spice_TextBox.AppendText("*Strom in Kondensator down" + vbCrLf)
            Model_IBIS2Spice_TextBox.AppendText("V_C_C_pd" + CStr(z) + " out" + CStr(z) + " out_pd" + CStr(z) + " 0" + vbCrLf)
            Model_IBIS2Spice_TextBox.AppendText("C_Comp_pd" + CStr(z) + " out_pd" + CStr(z) + " PWR_GND" + CStr(z) + " " + C_GND.ToString + vbCrLf)

            Dim dY As Double = 0.000001
            ' The text box value overwrites the 1e-6 default; dY shifts every step threshold away
            ' from zero.
            dY = IBIS_Offset_TextBox1.Text
            Dim String_Parameterübergabe As String = ""
            ' Erzeuge die PullUp Quellen daten
            Blöcke_anzahl = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullUp, 2)
            If Blöcke_anzahl > 2 Then
                steig = 0
                Model_IBIS2Spice_TextBox.AppendText("* Pullup start" + vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("*RGipu" + CStr(z) + " PWR_Plus" + CStr(z) + " out" + CStr(z) + " 1e9" + vbCrLf)
                Dim Stromzoom As Double = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, 0) * Zoom
                Dim pupstart As Double = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, 0)
                Dim pupStop As Double = aktueller_Node_IBIS.Modelle_IBIS_PullUp(x_Schritt_Abstand, 0)
                Dim upstrom1 As Double = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, 1)
                Dim upstrom2 As Double = aktueller_Node_IBIS.Modelle_IBIS_PullUp(x_Schritt_Abstand, 1)
                Steigung = (upstrom2 - pupStop) / (upstrom1 - pupstart) 'Steigung der Strthöhen für den Stromoffset nach unten
                ä = Stromzoom
                ' With Zoom fixed at 1, Stromzoom minus pupstart is zero, so this extrapolation
                ' gives exactly the first table current whatever the slope is.
                y_Achsen_Offset = Steigung * (Stromzoom - pupstart) + pupStop
                n = 0
                ä = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, 0) * 10
                ' A positive threshold gets plus dY and a negative one minus dY, so the threshold
                ' always moves away from zero.
                If ä >= 0 Then
                    Model_IBIS2Spice_TextBox.AppendText("B_G_pu" + CStr(n) + CStr(z) + " n_pu" + CStr(n) + CStr(z) + " 0 V=u(V(PWR_Plus" + CStr(z) + ",out" + CStr(z) + ")-(" + ä.ToString("E") + "+" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("B_G_pu" + CStr(n) + CStr(z) + " n_pu" + CStr(n) + CStr(z) + " 0 V=u(V(PWR_Plus" + CStr(z) + ",out" + CStr(z) + ")-(" + ä.ToString("E") + "-" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                End If
                ' steig keeps the previous point's current, so each later source adds only the
                ' difference to it.
                steig = y_Achsen_Offset
                String_Parameterübergabe = ""
                ' Example with voltages -1, 0, 1, 2 and currents -0.02, 0, 0.01, 0.03: the step
                ' heights are -0.02 (base), 0, 0.02, 0.01 and 0.02. Above 1+dY the sum is 0.01, so
                ' the staircase holds the current of the last point passed.
                For n = 0 To Blöcke_anzahl
                    ä = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, n)
                    y_Achsen_Offset = aktueller_Node_IBIS.Modelle_IBIS_PullUp(x_Schritt_Abstand, n)
                    If n <> Blöcke_anzahl Then
                        String_Parameterübergabe = String_Parameterübergabe + CStr(ä) + " " + CStr(y_Achsen_Offset) + ","
                    Else
                        String_Parameterübergabe = String_Parameterübergabe + CStr(ä) + " " + CStr(y_Achsen_Offset)
                    End If
                    If ä >= 0 Then
                        Model_IBIS2Spice_TextBox.AppendText("B_G_pu" + CStr(n + 1) + CStr(z) + " n_pu" + CStr(n + 1) + CStr(z) + " 0 V=u(V(PWR_Plus" + CStr(z) + ",out" + CStr(z) + ")-(" + ä.ToString("E") + "+" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                    Else
                        Model_IBIS2Spice_TextBox.AppendText("B_G_pu" + CStr(n + 1) + CStr(z) + " n_pu" + CStr(n + 1) + CStr(z) + " 0 V=u(V(PWR_Plus" + CStr(z) + ",out" + CStr(z) + ")-(" + ä.ToString("E") + "-" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                    End If

                    steig = y_Achsen_Offset
                Next
                Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("*Berechne die SummenSpannung in Strom PullUp" + vbCrLf)
                ' The behavioral current source adds the small constant and the B+2 step voltages
                ' n_pu0 through n_pu(B+1), which are numerically the staircase current.
                Model_IBIS2Spice_TextBox.AppendText("B_sum_pu" + CStr(z) + " 0 ipu" + CStr(z) + " I=")
                n = 0
                Model_IBIS2Spice_TextBox.AppendText("15e-12+V(n_pu" + CStr(n) + CStr(z) + ")+")
                For n = 0 To Blöcke_anzahl
                    If n <> Blöcke_anzahl Then
                        Model_IBIS2Spice_TextBox.AppendText("V(n_pu" + CStr(n + 1) + CStr(z) + ")+")
                    Else
                        Model_IBIS2Spice_TextBox.AppendText("V(n_pu" + CStr(n + 1) + CStr(z) + ")")
                    End If
                Next
                Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("*Strom in Pull up Quelle" + vbCrLf)
                ' The summed current flows through a 1 ohm resistor, with a zero-volt ammeter in
                ' series; I(V_PQ_pu1) and I(V_PQ_pu2) feed the K formulas.
                Model_IBIS2Spice_TextBox.AppendText("Ripu" + CStr(z) + " 0 ipu_1" + CStr(z) + " 1" + vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("V_PQ_pu" + CStr(z) + " ipu_1" + CStr(z) + " ipu" + CStr(z) + " 0" + vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
                ' Erzeuge die PullDown Quellen Daten
            Else
                Model_IBIS2Spice_TextBox.AppendText("*No Pullup" + vbCrLf)
            End If
            ' steig must be reset here, because the pull-up block leaves it at the last pull-up
            ' current; otherwise the first pull-down step would be offset by that value.
            steig = 0
            Blöcke_anzahl = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullDown, 2)
            ' Same staircase construction as the pull-up, but switched by V(out,PWR_GND) and
            ' summed into ipd with its own constant.
            If Blöcke_anzahl > 2 Then
                Model_IBIS2Spice_TextBox.AppendText("* PullDown start" + vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("*RGipd" + CStr(z) + " out" + CStr(z) + " PWR_GND" + CStr(z) + " 1e9" + vbCrLf)
                Dim Stromzoom As Double = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, 0) * Zoom
                Dim pupstart As Double = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, 0)
                Dim pupStop As Double = aktueller_Node_IBIS.Modelle_IBIS_PullDown(x_Schritt_Abstand, 0)
                Dim upstrom1 As Double = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, 1)
                Dim upstrom2 As Double = aktueller_Node_IBIS.Modelle_IBIS_PullDown(x_Schritt_Abstand, 1)
                Steigung = (upstrom2 - pupStop) / (upstrom1 - pupstart) 'Steigung der Strthöhen für den Stromoffset nach unten
                ä = Stromzoom
                y_Achsen_Offset = Steigung * (Stromzoom - pupstart) + pupStop
                n = 0
                ä = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, 0) * 10
                If ä >= 0 Then
                    Model_IBIS2Spice_TextBox.AppendText("B_G_pd" + CStr(n) + CStr(z) + " n_pd" + CStr(n) + CStr(z) + " 0 V=u(V(out" + CStr(z) + ",PWR_GND" + CStr(z) + ")-(" + ä.ToString("E") + "+" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                Else
                    Model_IBIS2Spice_TextBox.AppendText("B_G_pd" + CStr(n) + CStr(z) + " n_pd" + CStr(n) + CStr(z) + " 0 V=u(V(out" + CStr(z) + ",PWR_GND" + CStr(z) + ")-(" + ä.ToString("E") + "-" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                End If
                steig = y_Achsen_Offset
                String_Parameterübergabe = ""
                For n = 0 To Blöcke_anzahl
                    ä = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, n)
                    y_Achsen_Offset = aktueller_Node_IBIS.Modelle_IBIS_PullDown(x_Schritt_Abstand, n)
                    If n <> Blöcke_anzahl Then
                        String_Parameterübergabe = String_Parameterübergabe + CStr(ä) + " " + CStr(y_Achsen_Offset) + ","
                    Else
                        String_Parameterübergabe = String_Parameterübergabe + CStr(ä) + " " + CStr(y_Achsen_Offset)
                    End If
                    If ä >= 0 Then
                        Model_IBIS2Spice_TextBox.AppendText("B_G_pd" + CStr(n + 1) + CStr(z) + " n_pd" + CStr(n + 1) + CStr(z) + " 0 V=u(V(out" + CStr(z) + ",PWR_GND" + CStr(z) + ")-(" + ä.ToString("E") + "+" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                    Else
                        Model_IBIS2Spice_TextBox.AppendText("B_G_pd" + CStr(n + 1) + CStr(z) + " n_pd" + CStr(n + 1) + CStr(z) + " 0 V=u(V(out" + CStr(z) + ",PWR_GND" + CStr(z) + ")-(" + ä.ToString("E") + "-" + dY.ToString("E") + "))*" + (y_Achsen_Offset - steig).ToString("E") + vbCrLf)
                    End If

                    steig = y_Achsen_Offset
                Next
                Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("*Berechne die SummenSpannung in Strom PullDown" + vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("B_sum_pd" + CStr(z) + " 0 ipd" + CStr(z) + " I=")
                n = 0
                Model_IBIS2Spice_TextBox.AppendText("-16e-12+V(n_pd" + CStr(n) + CStr(z) + ")+")
                For n = 0 To Blöcke_anzahl
                    If n <> Blöcke_anzahl Then
                        Model_IBIS2Spice_TextBox.AppendText("V(n_pd" + CStr(n + 1) + CStr(z) + ")+")
                    Else
                        Model_IBIS2Spice_TextBox.AppendText("V(n_pd" + CStr(n + 1) + CStr(z) + ")")
                    End If
                Next
                Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("*Strom in Pull down Quelle" + vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("Ripd" + CStr(z) + " 0 ipd_1" + CStr(z) + " 1" + vbCrLf)
                Model_IBIS2Spice_TextBox.AppendText("V_PQ_pd" + CStr(z) + " ipd_1" + CStr(z) + " ipd" + CStr(z) + " 0" + vbCrLf)

                Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
            Else
                Model_IBIS2Spice_TextBox.AppendText("*No PullDown" + vbCrLf)
            End If
            ' The closing header follows the same rule as the opening one: instance 1 is marked
            ' KPU and every other instance KPD.
            If z = 1 Then
                Model_IBIS2Spice_TextBox.AppendText("*Model für KPU   END*****************************************************" + vbCrLf)
            Else
                Model_IBIS2Spice_TextBox.AppendText("*Model für KPD   END*****************************************************" + vbCrLf)
            End If
            Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
            Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
            Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Next
    End Sub
    ''' <summary>
    ''' Writes the complete K-factor netlist and saves it to path_for_Lib. It needs
    ''' aktueller_Node_IBIS tables and the text-box settings to be filled first.
    ''' </summary>
    Public Sub erzeuge_Berechnung_K_Faktoren(path_for_Lib As String)
        ' Clearing first makes each call replace the earlier netlist instead of appending to it.
        Model_IBIS2Spice_TextBox.Clear()
        Model_IBIS2Spice_TextBox.AppendText(".SUBCKT LT_K_Calc KPU KPD" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(".include p_Down_Wave.lib" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(".include p_Up_Wave.lib" + vbCrLf)


        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        ' Both fixtures use the same 5 V supply, so the two equations differ only in their load
        ' and stimulus.
        Model_IBIS2Spice_TextBox.AppendText("V_Pu PWR_Plus1 PWR_GND1 5" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("V_Pd PWR_Plus2 PWR_GND2 5" + vbCrLf)

        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("**Stimulus an PullUp" + vbCrLf)
        ' Fixture 1 drives out1 with p_Up_Wave and loads it with 50 ohm to PWR_Plus1; SPICE node
        ' names ignore case, so Out1 is the same node as out1.
        Model_IBIS2Spice_TextBox.AppendText("xU1 out1 PWR_GND1 p_Up_Wave" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("Rdu Out1 PWR14 50" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("V_i_Rup_50 PWR_Plus1 PWR14 0" + vbCrLf)

        Model_IBIS2Spice_TextBox.AppendText("**Stimulus an Pulldown" + vbCrLf)
        ' Fixture 2 drives out2 with p_Down_Wave and loads it with 50 ohm to ground through the
        ' ammeter V_i_Rdown_50.
        Model_IBIS2Spice_TextBox.AppendText("xU2 out2 PWR_GND2 p_Down_Wave" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("Rdd Out2 PWR_GND24 50" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("V_i_Rdown_50 PWR_GND2 PWR_GND24 0" + vbCrLf)
        ' The 1e-9 ohm resistors tie each fixture's local ground to node 0, so the floating
        ' supplies have a DC reference.
        Model_IBIS2Spice_TextBox.AppendText("R_GND1 PWR_GND1 0 1e-9" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("R_GND2 PWR_GND2 0 1e-9" + vbCrLf)


        ' The argument must stay 2, because the formulas below refer to the instance 1 and
        ' instance 2 ammeter names.
        erzeuge_Spice_Model_mit_Pull_up_down_Quellen_zur_K_Berechnung(2)
        ' Each fixture gives one current balance at its pin: pull-up current, pull-down current,
        ' capacitor currents and load current. KPD is found by scaling fixture 2's balance by
        ' I(V_PQ_pu1)/I(V_PQ_pu2), which removes the pull-up term, and then dividing by what is
        ' left of the pull-down term.
        Model_IBIS2Spice_TextBox.AppendText("B_KPD 0 KPD I=-1*((I(V_C_C_pu1)-I(V_C_C_pd1))-((I(V_C_C_pu2)-I(V_C_C_pd2))*I(V_PQ_pu1)/I(V_PQ_pu2))+I(V_i_Rup_50)+(I(V_PQ_pu1)/I(V_PQ_pu2)*I(V_i_Rdown_50))) / (I(V_PQ_pd1)-(I(V_PQ_pd2)/I(V_PQ_pu2)*I(V_PQ_pu1)))" + vbCrLf)
        ' The 1 ohm resistor turns the computed current into a voltage of the same number, so
        ' V(KPD) reads as the factor.
        Model_IBIS2Spice_TextBox.AppendText("R_KPD 0 KPD 1" + vbCrLf)

        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        ' KPU mirrors KPD: fixture 1's balance is scaled by I(V_PQ_pd2)/I(V_PQ_pd1) to remove the
        ' pull-down term, and the result is divided by what remains of the pull-up term.
        Model_IBIS2Spice_TextBox.AppendText("B_KPU 0 KPU I=-1*((I(V_C_C_pu2)-I(V_C_C_pd2))-((I(V_C_C_pu1)-I(V_C_C_pd1))*I(V_PQ_pd2)/I(V_PQ_pd1))+I(V_i_Rdown_50)-(I(V_PQ_pd2)/I(V_PQ_pd1)*I(V_i_Rup_50))) / (I(V_PQ_pu2)-(I(V_PQ_pu1)/I(V_PQ_pd1)*I(V_PQ_pd2)))" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("R_KPU 0 KPU 1" + vbCrLf)

        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        ' The time step comes from the text box unchanged and is not checked; the stop time is
        ' fixed at 20 microseconds.
        Model_IBIS2Spice_TextBox.AppendText(".tran " + IBIS_Time_Step_TextBox1.Text + " " + "20u" + vbCrLf)

        Model_IBIS2Spice_TextBox.AppendText(".print tran V(KPD) V(KPU)" + vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)

        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(".end" + vbCrLf)
        ' The whole text box content is handed to the file routine, so anything appended before
        ' this call ends up in the library file.
        Modul_Datei_Operation.speicher_TxTBox_in_Datei(path_for_Lib, Model_IBIS2Spice_TextBox)

    End Sub
End Class
