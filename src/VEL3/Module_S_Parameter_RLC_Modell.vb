' Turns measured network data from the S-parameter tree view into an RLC equivalent circuit, and
' writes such circuits out as schematic text.
' suche_aus_Daten_fstart_fstop_für_RLC_Model_generierung fills the start and stop frequency boxes
' from the selected node. RLC_als_shunt_von_2Port_Daten reads the four child entries of a selected
' two-port node, computes an impedance curve over the chosen band and passes it to
' Berechne_RLC_Netzwerk_für_einen_Impedanzverlauf. That routine smooths the curve, finds phase
' sign changes and flat regions, and derives local arrays of series R, L, C and parallel R,
' reporting progress through the shared string_tmp_S_Parameter. The two erstelle_Stromlaufplan
' functions append FLAG, WIRE, SYMBOL and SYMATTR lines to a TextBox and return a y coordinate 400
' below their last row, so circuits can be stacked; both treat an index whose L and C equal 1e-15
' as the end of the chain.
Imports VEL3.Modul_Datei_Operation

Module Module_S_Parameter_RLC_Modell
    ''' <summary>
    ''' Reads the tag of the selected top-level node, a space-separated list of triplets (frequency,
    ''' two values), and writes the first and last frequency into the start and stop text boxes.
    ''' Example: tag "1.5 -3 45 2 -4 50" gives UBound 5 and two columns, with frequencies 1500000
    ''' and 2000000 after scaling, so fStart shows 1.5 and fStop shows 2. A first token "hallo"
    ''' skips all parsing, and nothing happens when no top-level node is selected.
    ''' </summary>
    Public Sub suche_aus_Daten_fstart_fstop_für_RLC_Model_generierung()



        ' One-slot holder for the selected node. When several top-level nodes report IsSelected,
        ' the last one in collection order wins. Child nodes are never visited.
        Dim node_th(0) As TreeNode
        For Each node_tmp As TreeNode In Container_S_Parameter.TreeView_S_parameter.Nodes
            If node_tmp.IsSelected = True Then
                node_th(0) = node_tmp
            End If

        Next
        Container_S_Parameter.TreeView_S_parameter.Focus()
        Dim Substrings_tmp
        If node_th(0) IsNot Nothing Then

            ' Trim strips leading and trailing blanks so that token 0 is the first frequency.
            ' Inner double blanks would still create empty tokens and shift the triplets.
            Substrings_tmp = Split(Trim(node_th(0).Tag), " ")
            If Substrings_tmp(0) = "hallo" Then
            Else

                ' The column bound is UBound/3 - 1 converted to an Integer. For 6 tokens, 5/3 - 1
                ' = 0.67 rounds to 1, giving two columns, one per triplet.
                Dim data_tmp(1, UBound(Substrings_tmp) / 3 - 1) As String

                For i = 0 To UBound(Substrings_tmp) Step 3
                    ' The frequency token is scaled by 1e6 and stored as text. The other two
                    ' tokens are joined as "a i b", the complex-pair string format that every
                    ' routine in this module splits on "i".
                    data_tmp(0, i / 3) = Substrings_tmp(i) * 1000000
                    data_tmp(1, i / 3) = Substrings_tmp(i + 1) & "i" & Substrings_tmp(i + 2)
                Next
                ' Dividing by 1000000 (its string form is converted back to a number) undoes the
                ' scaling, so the box shows the frequency in the tag's own units. UBound(data_tmp,
                ' 2) selects the last triplet for the stop box.
                Container_S_Parameter.RLC_fStart_TextBox.Text = data_tmp(0, 0) / 1000000.ToString
                Container_S_Parameter.RLC_fStart_TextBox.Refresh()
                Container_S_Parameter.RLC_fStop_TextBox.Text = data_tmp(0, UBound(data_tmp, 2)) / 1000000.ToString
                Container_S_Parameter.RLC_fStop_TextBox.Refresh()
            End If
        End If
    End Sub
    '
    Public Function erstelle_Stromlaufplan_für_R_L_symetrisch(anzahl_der_phasenspruenge As Integer, Induktivitaet_Model As Array, Widerstand_Model_in_Reihe As Array, Kondensator_Model As Array, Widerstand_Model_in_Parallel As Array, Flag_in As String, Flag_out As String, Offset_x As Integer, Offset_y As Integer, Laufende_Nummer As Integer, ByVal Txt_tmp As TextBox) As Integer


        ' Builds a chain mirrored around index 0. The first loop draws indices n down to 1 with
        ' halved series values. The second loop draws index 0 at full value, then indices 1 up to
        ' n halved again, so every index except 0 appears on both sides. Each stage has R and L on
        ' the top rail (y 16), C on y 336 and the parallel R on y 528, tied together by vertical
        ' wires. Despite its name, letzte_Frequenz_in_MHz holds a y coordinate. All four model
        ' arrays must have slots 0 to n.
        Dim letzte_Frequenz_in_MHz As String = "-1"
        Dim Offset_x_tmp As Integer = 0
        Dim Return_val As Integer = -1

        Dim i As Integer

        ' The input pin sits at x 0. Its wire runs right to x 192 and then down to y 400, at the
        ' left edge of the first stage.
        Txt_tmp.AppendText("FLAG 0 " & 16 + Offset_y & " " & Flag_in & vbNewLine)
        Txt_tmp.AppendText("IOPIN 0 " & 16 + Offset_y & " BiDir" & vbNewLine)

        Txt_tmp.AppendText("WIRE " & 0 & " " & 16 + Offset_y & " " & 192 & " " & 16 + Offset_y & vbNewLine)
        Txt_tmp.AppendText("WIRE " & 192 & " " & 16 + Offset_y & " " & 192 & " " & 400 + Offset_y & vbNewLine)


        ' Left half: the model arrays are read from index n down to 1, so index n sits next to the
        ' input. Instance names carry that index plus Laufende_Nummer, which keeps names distinct
        ' when several circuits share one text box.
        For i = 0 To anzahl_der_phasenspruenge - 1
            Txt_tmp.AppendText("SYMBOL res " & 192 * i + 288 & " " & 0 + Offset_y & " R90" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR InstName R_L" & anzahl_der_phasenspruenge - i & "_" & Laufende_Nummer & vbNewLine)
            ' Series values are halved here and the parallel resistor is doubled a few lines
            ' below. This matches the treatment the same index gets again in the second loop.
            Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Widerstand_Model_in_Reihe(anzahl_der_phasenspruenge - i) / 2) & vbNewLine)
            Txt_tmp.AppendText("WIRE " & 192 * i + 272 & " " & 16 + Offset_y & " " & 192 * i + 288 & " " & 16 + Offset_y & vbNewLine)

            Txt_tmp.AppendText("SYMBOL ind " & 192 * i + 384 & " " & 0 + Offset_y & " R90" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR InstName L_L" & anzahl_der_phasenspruenge - i & "_" & Laufende_Nummer & vbNewLine)
            Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Induktivitaet_Model(anzahl_der_phasenspruenge - i) / 2) & vbNewLine)
            Txt_tmp.AppendText("SYMATTR SpiceLine Rser=1p" & vbNewLine)
            ' From the second stage on, a short joint plus a vertical wire at x 192*i+176 link
            ' this stage's rails to the previous stage. Stage 0 is fed by the input wire instead.
            If i > 0 Then
                Txt_tmp.AppendText("WIRE " & 192 * i + 176 & " " & 16 + Offset_y & " " & 192 * i + 192 & " " & 16 + Offset_y & vbNewLine)
                Txt_tmp.AppendText("WIRE " & 192 * i + 176 & " " & 16 + Offset_y & " " & 192 * i + 176 & " " & 528 + Offset_y & vbNewLine)
            End If

            Txt_tmp.AppendText("WIRE " & 192 * i + 256 & " " & 336 + Offset_y & " " & 192 * i + 368 & " " & 336 + Offset_y & vbNewLine)
            Txt_tmp.AppendText("SYMBOL cap " & 192 * i + 256 & " " & 320 + Offset_y & " R90" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR InstName C_L" & anzahl_der_phasenspruenge - i & "_" & Laufende_Nummer & vbNewLine)
            Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Kondensator_Model(anzahl_der_phasenspruenge - i) / 2) & vbNewLine)

            Txt_tmp.AppendText("WIRE " & 192 * i + 272 & " " & 528 + Offset_y & " " & 192 * i + 368 & " " & 528 + Offset_y & vbNewLine)
            Txt_tmp.AppendText("SYMBOL res " & 192 * i + 288 & " " & 512 + Offset_y & " R90" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR InstName R_L" & anzahl_der_phasenspruenge - i & "_" & Laufende_Nummer & "p" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Widerstand_Model_in_Parallel(anzahl_der_phasenspruenge - i) * 2) & vbNewLine)

            Txt_tmp.AppendText("WIRE " & 192 * i + 192 & " " & 16 + Offset_y & " " & 192 * i + 192 & " " & 528 + Offset_y & vbNewLine)
            ' For n = 0 this loop never runs, so Offset_x_tmp stays 0 and the centre stage starts
            ' at the left edge.
            Offset_x_tmp = 192 * (i - 1) + 192 + 16
        Next
        ' After the loop, i equals n. These wires close the left half at x 192*n+176. The shift
        ' then becomes 192*(n-1)+192, for example 384 for n = 2, so the right half starts beyond
        ' the mirrored stages.
        If anzahl_der_phasenspruenge > 0 Then
            Txt_tmp.AppendText("WIRE " & 192 * i + 176 & " " & 16 + Offset_y & " " & 192 * i + 176 & " " & 528 + Offset_y & vbNewLine)
            Txt_tmp.AppendText("WIRE " & 192 * i + 176 & " " & 16 + Offset_y & " " & 192 * i + 192 & " " & 16 + Offset_y & vbNewLine)
            Offset_x_tmp = 192 * (i - 1) + 176 + 16
        End If
        ' Right half: index 0 is drawn unhalved (names L_M0, R_M0, C_M0). Indices 1 to n are drawn
        ' halved (L_R, R_R, C_R) with the parallel R doubled. The loop stops at the first index
        ' whose L and C both equal 1e-15, the placeholder the fitting routine leaves in unused
        ' slots.
        For i = 0 To anzahl_der_phasenspruenge
            If Induktivitaet_Model(i) = 1 * 10 ^ -15 And Kondensator_Model(i) = 1 * 10 ^ -15 Then
                Exit For
            Else
                Txt_tmp.AppendText("SYMBOL ind " & 192 * i + 288 + Offset_x_tmp & " " & 0 + Offset_y & " R90" & vbNewLine)
                If i = 0 Then
                    Txt_tmp.AppendText("SYMATTR InstName L_M" & i & "_" & Laufende_Nummer & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Induktivitaet_Model(i)) & vbNewLine)
                Else
                    Txt_tmp.AppendText("SYMATTR InstName L_R" & i & "_" & Laufende_Nummer & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Induktivitaet_Model(i) / 2) & vbNewLine)
                End If
                Txt_tmp.AppendText("SYMATTR SpiceLine Rser=1p" & vbNewLine)
                Txt_tmp.AppendText("WIRE " & 192 * i + 272 + Offset_x_tmp & " " & 16 + Offset_y & " " & 192 * i + 288 + Offset_x_tmp & " " & 16 + Offset_y & vbNewLine)

                Txt_tmp.AppendText("SYMBOL res " & 192 * i + 384 + Offset_x_tmp & " " & 0 + Offset_y & " R90" & vbNewLine)
                If i = 0 Then
                    Txt_tmp.AppendText("SYMATTR InstName R_M" & i & "_" & Laufende_Nummer & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Widerstand_Model_in_Reihe(i)) & vbNewLine)
                Else
                    Txt_tmp.AppendText("SYMATTR InstName R_R" & i & "_" & Laufende_Nummer & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Widerstand_Model_in_Reihe(i) / 2) & vbNewLine)
                End If
                If i > 0 Then
                    Txt_tmp.AppendText("WIRE " & 192 * i + 176 + Offset_x_tmp & " " & 16 + Offset_y & " " & 192 * i + 192 + Offset_x_tmp & " " & 16 + Offset_y & vbNewLine)
                    Txt_tmp.AppendText("WIRE " & 192 * i + 176 + Offset_x_tmp & " " & 16 + Offset_y & " " & 192 * i + 176 + Offset_x_tmp & " " & 528 + Offset_y & vbNewLine)
                End If
                Txt_tmp.AppendText("WIRE " & 192 * i + 256 + Offset_x_tmp & " " & 336 + Offset_y & " " & 192 * i + 368 + Offset_x_tmp & " " & 336 + Offset_y & vbNewLine)
                Txt_tmp.AppendText("SYMBOL cap " & 192 * i + 256 + Offset_x_tmp & " " & 320 + Offset_y & " R90" & vbNewLine)
                If i = 0 Then
                    Txt_tmp.AppendText("SYMATTR InstName C_M" & i & "_" & Laufende_Nummer & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Kondensator_Model(i)) & vbNewLine)
                Else
                    Txt_tmp.AppendText("SYMATTR InstName C_R" & i & "_" & Laufende_Nummer & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Kondensator_Model(i) / 2) & vbNewLine)
                End If
                Txt_tmp.AppendText("WIRE " & 192 * i + 272 + Offset_x_tmp & " " & 528 + Offset_y & " " & 192 * i + 368 + Offset_x_tmp & " " & 528 + Offset_y & vbNewLine)
                Txt_tmp.AppendText("SYMBOL res " & 192 * i + 288 + Offset_x_tmp & " " & 512 + Offset_y & " R90" & vbNewLine)
                If i = 0 Then
                    Txt_tmp.AppendText("SYMATTR InstName R_M" & i & "_" & Laufende_Nummer & "p" & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Widerstand_Model_in_Parallel(i)) & vbNewLine)
                Else
                    Txt_tmp.AppendText("SYMATTR InstName R_R" & i & "_" & Laufende_Nummer & "p" & vbNewLine)
                    Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Widerstand_Model_in_Parallel(i) * 2) & vbNewLine)
                End If
                Txt_tmp.AppendText("WIRE " & 192 * i + 192 + Offset_x_tmp & " " & 16 + Offset_y & " " & 192 * i + 192 + Offset_x_tmp & " " & 528 + Offset_y & vbNewLine)
                ' Records the bottom-rail y of each drawn stage. If index 0 is already a
                ' placeholder, nothing is drawn, the value stays "-1" and the function returns
                ' 399.
                letzte_Frequenz_in_MHz = 528 + Offset_y
            End If
        Next
        ' i is now n + 1 after a full pass, or the index where the placeholder stopped the loop.
        ' The closing vertical wire and the output wire below are positioned relative to it.
        If anzahl_der_phasenspruenge > 0 Then
            Txt_tmp.AppendText("WIRE " & 192 * i + 176 + Offset_x_tmp & " " & 16 + Offset_y & " " & 192 * i + 176 + Offset_x_tmp & " " & 528 + Offset_y & vbNewLine)
        Else
            Txt_tmp.AppendText("WIRE " & 192 * (i - 1) + 368 + Offset_x_tmp & " " & 16 + Offset_y & " " & 192 * (i - 1) + 368 + Offset_x_tmp & " " & 528 + Offset_y & vbNewLine)
        End If
        ' The output wire runs 192 units to the right to Flag_out, which is declared a
        ' bidirectional pin like the input.
        Txt_tmp.AppendText("WIRE " & 192 * (i - 1) + 368 + Offset_x_tmp & " " & 16 + Offset_y & " " & 192 * (i - 1) + 560 + Offset_x_tmp & " " & 16 + Offset_y & vbNewLine)
        Txt_tmp.AppendText("FLAG " & 192 * (i - 1) + 560 + Offset_x_tmp & " " & 16 + Offset_y & " " & Flag_out & vbNewLine)
        Txt_tmp.AppendText("IOPIN " & 192 * (i - 1) + 560 + Offset_x_tmp & " " & 16 + Offset_y & " " & "BiDir" & vbNewLine)

        ' The return value is the last bottom rail plus 400, for example 928 for Offset_y 0.
        ' Passing it as the next Offset_y stacks the next circuit without overlap.
        Return_val = CInt(letzte_Frequenz_in_MHz) + 400

        Txt_tmp.AppendText(vbNewLine)
        Txt_tmp.AppendText(vbNewLine)
        Txt_tmp.AppendText(vbNewLine)
        Return Return_val
    End Function
    '
    Public Sub RLC_als_shunt_von_2Port_Daten(f_start As Double, f_ende As Double, Model_Pfad As String, Model_Name As String, Betrieb As String)

        ' Reads the selected top-level node, whose children must number four for two-port data,
        ' and collects the child tags. It converts every frequency inside [f_start, f_ende] into a
        ' complex impedance and passes the frequency/impedance table to
        ' Berechne_RLC_Netzwerk_für_einen_Impedanzverlauf. In "test" mode the caller's band, name
        ' and path are replaced from the node and its data.
        Dim anzahl_der_werte As Integer = -1
        Dim i As Integer
        Dim k As Integer
        Dim Substrings_tmp

        Dim node_th As TreeNode
        Dim data_tmp(,) As String

        For Each node_th In Container_S_Parameter.TreeView_S_parameter.Nodes
            If node_th.IsSelected = True Then
                ' The port count is the square root of the child count, assigned to an Integer: 4
                ' children give 2 and 9 give 3, but 5 or 6 children also round to 2. Any value
                ' other than 2 ends the method without a message.
                anzahl_der_werte = Math.Sqrt(Container_S_Parameter.TreeView_S_parameter.Nodes(Container_S_Parameter.TreeView_S_parameter.SelectedNode.Index).Nodes.Count)
                If Betrieb = "test" Then
                    Model_Name = node_th.Text
                    ' The path is the node name with its file-name part (from nur_FileName)
                    ' removed. Replace removes every occurrence of that text.
                    Model_Pfad = Replace(node_th.Name, nur_FileName(node_th.Name), "")
                End If
            End If
        Next
        If anzahl_der_werte <> -1 Then ' Es wurden S_Parameter ausgewählt
            If anzahl_der_werte = 2 Then 'Es wurden S_Parameter ausgewählt
                ' Row 0 keeps each child's Text and row 1 its Tag with the space-separated
                ' triplets. The column bound equals the child count, one more than the number of
                ' children filled in.
                ReDim data_tmp(1, Container_S_Parameter.TreeView_S_parameter.Nodes(Container_S_Parameter.TreeView_S_parameter.SelectedNode.Index).Nodes.Count)
                For i = 0 To Container_S_Parameter.TreeView_S_parameter.Nodes(Container_S_Parameter.TreeView_S_parameter.SelectedNode.Index).Nodes.Count - 1
                    data_tmp(0, i) = Container_S_Parameter.TreeView_S_parameter.Nodes(Container_S_Parameter.TreeView_S_parameter.SelectedNode.Index).Nodes(i).Text
                    data_tmp(1, i) = Container_S_Parameter.TreeView_S_parameter.Nodes(Container_S_Parameter.TreeView_S_parameter.SelectedNode.Index).Nodes(i).Tag
                Next
                Substrings_tmp = Split(data_tmp(1, 0), " ")
                ' Both arrays are sized from the first child's token count. S_tmp row i holds
                ' child i in the tree's child order, which the code below reads as S11, S12, S21,
                ' S22.
                Dim f_tmp(UBound(Substrings_tmp) / 3 - 1) As String ' frequenz in kHz
                Dim S_tmp(3, UBound(Substrings_tmp) / 3 - 1) As String ' In Spalte 0 steht der Betrag ' In Spalte 1 steht die Phaser
                For i = 0 To UBound(data_tmp, 2) Step 1

                    Substrings_tmp = Split(data_tmp(1, i), " ")
                    ' The loop stops at UBound-1, so a single trailing token does not start a new
                    ' triplet. Frequencies are scaled by 1e6, as in the start/stop routine.
                    For k = 0 To UBound(Substrings_tmp) - 1 Step 3
                        f_tmp(k / 3) = Substrings_tmp(k) * 1000000
                        S_tmp(i, k / 3) = Substrings_tmp(k + 1) & "i" & Substrings_tmp(k + 2)
                    Next
                Next
                ' In "test" mode the band spans all frequencies that were read, so every point
                ' passes the band test below.
                If Betrieb = "test" Then
                    f_start = f_tmp(0)
                    f_ende = f_tmp(UBound(f_tmp))
                End If
                Dim Anzahl_der_neuen_f As Integer = -1
                ' This first pass only counts the points inside the band so that data can be
                ' sized. A count of -1 means no point fell inside.
                For i = 0 To UBound(f_tmp) Step 1
                    If f_tmp(i) >= f_start And f_tmp(i) <= f_ende Then
                        Anzahl_der_neuen_f += 1
                    End If
                Next
                If Anzahl_der_neuen_f = -1 Then
                    MessageBox.Show("f start oder f stop stimmen nicht !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' In data, row 0 holds the frequency and row 1 the impedance string, in columns 0
                ' to count.
                Dim data(1, Anzahl_der_neuen_f) As String
                Dim Von_komplexer_Impedanz_auf_Z0_normieren As String = "50i0"
                Dim Eins As String = "1i0"

                ' The second pass repeats the same band test, so its running index lines up with
                ' the count taken above.
                Anzahl_der_neuen_f = -1
                For i = 0 To UBound(f_tmp) Step 1
                    If f_tmp(i) >= f_start And f_tmp(i) <= f_ende Then
                        Anzahl_der_neuen_f += 1
                        Dim S11_re_im As String = S_tmp(0, i)
                        Dim S12_re_im As String = S_tmp(1, i)
                        Dim S21_re_im As String = S_tmp(2, i)
                        Dim S22_re_im As String = S_tmp(3, i)
                        ' Each pair is converted with Mag_dB_Phase_in_re_im_complex before the
                        ' complex arithmetic, which works on real/imaginary strings.
                        S11_re_im = Mag_dB_Phase_in_re_im_complex(S11_re_im)
                        S12_re_im = Mag_dB_Phase_in_re_im_complex(S12_re_im)
                        S21_re_im = Mag_dB_Phase_in_re_im_complex(S21_re_im)
                        S22_re_im = Mag_dB_Phase_in_re_im_complex(S22_re_im)
                        data(0, Anzahl_der_neuen_f) = f_tmp(i)
                        Dim Z_in_zaehler As String = mul_complex("2i0", S21_re_im) ' Minus
                        ' Computes Z = 50 * 2*S21 / ((1-S11)(1-S22) - S12*S21) with mul_complex,
                        ' sub_complex and div_complex. The result is then converted with
                        ' re_im_nach_Mag_Lin_Phase_Complex. Example: with S11 = S22 = 0 and S12 =
                        ' S21 = 0.5, the denominator is 1 - 0.25 = 0.75, the numerator is 1, and Z
                        ' = 50/0.75 ≈ 66.7.
                        Dim Z_in_nenner As String = sub_complex(mul_complex(sub_complex(Eins, S11_re_im), sub_complex(Eins, S22_re_im)), mul_complex(S12_re_im, S21_re_im))
                        data(1, Anzahl_der_neuen_f) = div_complex(Z_in_zaehler, Z_in_nenner)
                        data(1, Anzahl_der_neuen_f) = mul_complex(Von_komplexer_Impedanz_auf_Z0_normieren, data(1, Anzahl_der_neuen_f))
                        data(1, Anzahl_der_neuen_f) = re_im_nach_Mag_Lin_Phase_Complex(data(1, Anzahl_der_neuen_f))
                    End If
                Next


                ' Calls the fitter with durchlauf 1 and filtering off, so none of its smoothing or
                ' pause blocks run. The file name is the model path plus "VEL3_RLC_" plus the
                ' model name.
                Berechne_RLC_Netzwerk_für_einen_Impedanzverlauf(data, Model_Pfad & "VEL3_RLC_" & Model_Name, 1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fits an RLC ladder to an impedance curve: row 0 holds the frequency and row 1 an "a i b"
    ''' string. The optional filters rewrite row 1 in place, and because an array is a reference
    ''' type, the caller sees those changes. The sign of the second part at the first point then
    ''' picks the inductive or capacitive branch. Both branches convert points to R, inductance and
    ''' capacitance rows, locate sign changes and flat points through helper functions, and turn the
    ''' filtered frequencies into L and C values with L·C = 1/(2πf)².
    ''' </summary>
    Public Sub Berechne_RLC_Netzwerk_für_einen_Impedanzverlauf(Daten_Satz_Z_Parameter As Array, file_name As String, durchlauf As Integer, Filter_Aktivieren As Boolean)

        Dim i As Integer
        Dim j As Integer

        Dim neue_i As Integer
        Dim Substrings_tmp
        Dim Substrings_tmp_komplex_evaluating
        Dim data_komplex_evaluating = New Double(0) {}
        Dim Dummy_Array = New Object(0) {}
        Dim Realteil As Double
        Dim Imaginaerteil As Double
        Dim schalter_hin_her As Integer
        Dim Sign_tmp As Integer
        Dim top_limit As Double
        Dim hilfsstring As String
        Dim Anzahl_der_notwendigen_spulen_reaktanzen As Integer = -1
        Dim data_reihen_glieder_Widerstand_in_Reihe(0) As Double
        Dim data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(0) As Double
        Dim data_reihen_glieder_erst_angenommener_C(0) As Double
        Dim data_reihen_glieder_eingesetzte_werte(0) As Double
        Dim y_Frequenzpunkte_array() As Integer = New Integer(0) {} ' Datenpunkte nicht frequenzen
        Dim a_zaehler_tmp_neu As Double
        Dim anzahl_der_start_Induktivitaet_ermitteln As Double
        Dim Anzahl_Frequenzpunkte_Leer As Integer
        ' With durchlauf -1, this block and its copies below only pump the message queue once per
        ' point and then wait 500 ms. The split results are not kept.
        If durchlauf = -1 Then
            For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                My.Application.DoEvents()
                Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i), "i")
            Next
            ' aber hier muss man doch noch immer  eines holen aber wenn es gleich der letzte exit for
            Threading.Thread.Sleep(500)
        End If

        ' The filter chain runs in this order: clip values >= 1e9; a 20-point min/mean window if
        ' at least 500 points were clipped; a moving average; a 5-point geometric mean for
        ' durchlauf -1; and a 5-point harmonic mean when CheckBox_AVG_Filter_on_off is ticked.
        ' Each window looks forward from i and writes entry i, so later windows of the same filter
        ' read entries it has not yet changed. The last window-size entries are left as they are.
        If Filter_Aktivieren = True Then
            'Enfernen spitze am Ende
            Anzahl_Frequenzpunkte_Leer = 0
            top_limit = 1000000000
            For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                My.Application.DoEvents()
                Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i), "i")
                ' The first part is compared as a number. Clipped points get a fixed 1e9 value
                ' with a tiny negative second part and are counted.
                If Substrings_tmp_komplex_evaluating(0) >= top_limit Then
                    Daten_Satz_Z_Parameter(1, i) = "1e9i-0.00000001"
                    Anzahl_Frequenzpunkte_Leer = Anzahl_Frequenzpunkte_Leer + 1

                End If
            Next
            string_tmp_S_Parameter = "Anzahl der Begrenzten Punkte : " & Anzahl_Frequenzpunkte_Leer
            ' With fewer than 500 clipped points, the clipped values stay in place and no 20-point
            ' window runs.
            If Anzahl_Frequenzpunkte_Leer >= 500 Then
                Dim anzahl_der_begrenzten_datenpunkte As Integer = 20
                For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) - anzahl_der_begrenzten_datenpunkte Step 1
                    My.Application.DoEvents()
                    ' The real part becomes the minimum over entries i to i+19, starting from a
                    ' 1e6 cap so that larger values never win. The second part becomes the plain
                    ' mean of the same 20 entries.
                    Dim Realteil_gemittelt As Double = 1 * 10 ^ 6
                    Dim Imaginaerteil_gemittelt As Double = 0
                    For j = 0 To anzahl_der_begrenzten_datenpunkte - 1 Step 1
                        Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i + j), "i")
                        If Substrings_tmp_komplex_evaluating(0) < Realteil_gemittelt Then
                            Realteil_gemittelt = Substrings_tmp_komplex_evaluating(0)
                        End If
                        Imaginaerteil_gemittelt += Substrings_tmp_komplex_evaluating(1)
                    Next
                    Imaginaerteil_gemittelt = Imaginaerteil_gemittelt / anzahl_der_begrenzten_datenpunkte
                    Daten_Satz_Z_Parameter(1, i) = Realteil_gemittelt & "i" & Imaginaerteil_gemittelt
                Next
                If durchlauf = -1 Then
                    For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                        My.Application.DoEvents()
                        Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i), "i")
                    Next
                    ' aber hier muss man doch noch immer  eines holen aber wenn es gleich der letzte exit for
                    Threading.Thread.Sleep(500)
                End If
            End If

            If durchlauf = -1 Then
                For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                    My.Application.DoEvents()
                    Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i), "i")
                Next
                ' aber hier muss man doch noch immer  eines holen aber wenn es gleich der letzte exit for
                Threading.Thread.Sleep(500)
            End If


            ' Window size for the moving average: above 1000 points it is UBound/100 rounded to an
            ' Integer, then scaled by 10/50. For example, UBound 5000 gives 50 and then 10, and
            ' UBound 2000 gives 20 and then 4. Up to 1000 points the size is 5.
            If UBound(Daten_Satz_Z_Parameter, 2) > 1000 Then
                anzahl_der_notwendigen_spulen_reaktanzen = UBound(Daten_Satz_Z_Parameter, 2) / 100
                anzahl_der_notwendigen_spulen_reaktanzen = anzahl_der_notwendigen_spulen_reaktanzen / 50 * 10
            Else
                anzahl_der_notwendigen_spulen_reaktanzen = 5
            End If

            ' Takes the arithmetic mean of both parts over entries i to i+n-1.
            For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) - anzahl_der_notwendigen_spulen_reaktanzen Step 1
                My.Application.DoEvents()
                Dim Realteil_gemittelt As Double = 0
                Dim Imaginaerteil_gemittelt As Double = 0
                For j = 0 To anzahl_der_notwendigen_spulen_reaktanzen - 1 Step 1
                    Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i + j), "i")
                    Realteil_gemittelt += Substrings_tmp_komplex_evaluating(0)
                    Imaginaerteil_gemittelt += Substrings_tmp_komplex_evaluating(1)
                Next
                Realteil_gemittelt = Realteil_gemittelt / anzahl_der_notwendigen_spulen_reaktanzen
                Imaginaerteil_gemittelt = Imaginaerteil_gemittelt / anzahl_der_notwendigen_spulen_reaktanzen
                Daten_Satz_Z_Parameter(1, i) = Realteil_gemittelt & "i" & Imaginaerteil_gemittelt
            Next
            If durchlauf = -1 Then

                ' Geometric mean over 5 entries: the product of the real parts is raised to the
                ' power 1/5. A negative product of the second parts is not rooted; it is replaced
                ' by -1e-8 instead.
                anzahl_der_notwendigen_spulen_reaktanzen = 5
                For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) - anzahl_der_notwendigen_spulen_reaktanzen Step 1
                    My.Application.DoEvents()
                    Dim Realteil_gemittelt As Double = 1
                    Dim Imaginaerteil_gemittelt As Double = 1
                    For j = 0 To anzahl_der_notwendigen_spulen_reaktanzen - 1 Step 1
                        Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i + j), "i")
                        Realteil_gemittelt *= Substrings_tmp_komplex_evaluating(0)
                        Imaginaerteil_gemittelt *= Substrings_tmp_komplex_evaluating(1)
                    Next
                    Realteil_gemittelt = Realteil_gemittelt ^ (1 / anzahl_der_notwendigen_spulen_reaktanzen)
                    If Imaginaerteil_gemittelt >= 0 Then
                        Imaginaerteil_gemittelt = Imaginaerteil_gemittelt ^ (1 / anzahl_der_notwendigen_spulen_reaktanzen)
                    Else
                        Imaginaerteil_gemittelt = -0.00000001
                    End If
                    Daten_Satz_Z_Parameter(1, i) = Realteil_gemittelt & "i" & Imaginaerteil_gemittelt
                Next
                For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                    My.Application.DoEvents()
                    Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i), "i")
                Next
                ' aber hier muss man doch noch immer  eines holen aber wenn es gleich der letzte exit for
                Threading.Thread.Sleep(500)
            End If
            ' Harmonic mean over 5 entries, computed separately for both parts: 5 divided by the
            ' sum of the reciprocals. Example: for 1, 1, 1, 1, 2 the reciprocals sum to 4.5,
            ' giving 5/4.5 ≈ 1.11.
            If Container_S_Parameter.CheckBox_AVG_Filter_on_off.Checked = True Then
                anzahl_der_notwendigen_spulen_reaktanzen = 5
                For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) - anzahl_der_notwendigen_spulen_reaktanzen Step 1
                    My.Application.DoEvents()
                    Dim Realteil_gemittelt As Double = 0
                    Dim Imaginaerteil_gemittelt As Double = 0
                    For j = 0 To anzahl_der_notwendigen_spulen_reaktanzen - 1 Step 1
                        Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i + j), "i")
                        Realteil_gemittelt += 1 / Substrings_tmp_komplex_evaluating(0)
                        Imaginaerteil_gemittelt += 1 / Substrings_tmp_komplex_evaluating(1)
                    Next
                    Realteil_gemittelt = anzahl_der_notwendigen_spulen_reaktanzen / Realteil_gemittelt
                    Imaginaerteil_gemittelt = anzahl_der_notwendigen_spulen_reaktanzen / Imaginaerteil_gemittelt
                    Daten_Satz_Z_Parameter(1, i) = Realteil_gemittelt & "i" & Imaginaerteil_gemittelt
                Next
            End If
            If durchlauf = -1 Then
                For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                    My.Application.DoEvents()
                    Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i), "i")
                Next
                ' aber hier muss man doch noch immer  eines holen aber wenn es gleich der letzte exit for
                Threading.Thread.Sleep(500)
            End If


        End If
        ' The first point decides the branch: a second part >= 0 selects the R/L fit, and a
        ' negative one selects the capacitor fit.
        Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, 0), "i")

        Dim data_reihen_glieder(,) As Double
        Dim frequenz_zwischengespeichert As Double
        Dim tatsaechliches_R_Model As Integer
        If Substrings_tmp_komplex_evaluating(1) >= 0 Then  ' wenn es beim ersten Datenpunkt eine positive Steigung gibt dann muss das ein Induktor sein.
            string_tmp_S_Parameter = "R/L"
            ' data_reihen_glieder rows: 0 = |real part|, 1 = |X/(2πf)|, 2 = |1/(2πf·X)|, where X
            ' is the imaginary part after Mag_lin_Phase_in_re_im_complex. Example: f 1e6 and X 10
            ' give row 1 ≈ 1.59e-6 and row 2 ≈ 1.59e-8. frequenz_zwischengespeichert carries the
            ' row 2 value.
            ReDim data_reihen_glieder(2, UBound(Daten_Satz_Z_Parameter, 2))
            For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                My.Application.DoEvents()
                hilfsstring = Mag_lin_Phase_in_re_im_complex(Daten_Satz_Z_Parameter(1, i))
                Realteil = re_complex(hilfsstring)
                frequenz_zwischengespeichert = 1 / (2 * Math.PI * Daten_Satz_Z_Parameter(0, i) * im_complex(hilfsstring))
                Imaginaerteil = im_complex(hilfsstring) / (2 * Math.PI * Daten_Satz_Z_Parameter(0, i))

                data_reihen_glieder(0, i) = Math.Abs(Realteil)
                data_reihen_glieder(1, i) = Math.Abs(Imaginaerteil)
                data_reihen_glieder(2, i) = Math.Abs(frequenz_zwischengespeichert)

            Next
            ' The helper returns tab-separated fields. Field 0 is used as the data index of the
            ' first sign change, and 0 means none was found.
            Substrings_tmp = Split(Ermittle_Vorzeichen_Wechsel_in_S11_Phase_Frequenzpunkte_und_Anzahl(Daten_Satz_Z_Parameter), vbTab)
            If Substrings_tmp(0) = 0 Then
                MessageBox.Show("Achtung kein Phasensprung gefunden im Induktor", "Achtung kein Phasensprung gefunden im Induktor", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Without a sign change, the arrays shrink to one slot holding fixed defaults. L
                ' and C at 1e-15 mark the end of the chain for the schematic writers.
                anzahl_der_notwendigen_spulen_reaktanzen = 0
                ReDim data_reihen_glieder_Widerstand_in_Reihe(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_C(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_eingesetzte_werte(anzahl_der_notwendigen_spulen_reaktanzen)
                data_reihen_glieder_Widerstand_in_Reihe(0) = 10000000
                data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(0) = 10000000
                data_reihen_glieder_erst_angenommener_C(0) = 1 * 10 ^ -15
                data_reihen_glieder_eingesetzte_werte(0) = 1 * 10 ^ -15
            Else
                Sign_tmp = Substrings_tmp(0)
                ' The second helper returns tab-separated data indices of flat points. The loops
                ' below stop one field short of UBound.
                Substrings_tmp = Split(Suche_Frequenzpunkte_wo_Impedanz_keine_Steigung_hat(Daten_Satz_Z_Parameter), vbTab)
                string_tmp_S_Parameter = "ertser Nulldurchgang in MHZ : " & Daten_Satz_Z_Parameter(0, Sign_tmp) / 1000000
                For i = 0 To UBound(Substrings_tmp) - 1 Step 1

                    string_tmp_S_Parameter = "Frequnzpunkte wo Impedanz keine Steigung hat in MHZ : " & Daten_Satz_Z_Parameter(0, CInt(Substrings_tmp(i))) / 1000000
                Next

                ' y_Frequenzpunkte_array starts with the first sign change and then receives every
                ' flat point at or after it. Each append fills the spare last slot and grows the
                ' array by one, so the spare slot is trimmed afterwards.
                y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array)) = Sign_tmp
                ReDim Preserve y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array) + 1)

                For i = 0 To UBound(Substrings_tmp) - 1 Step 1
                    If Substrings_tmp(i) >= Sign_tmp Then
                        y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array)) = Substrings_tmp(i)
                        ReDim Preserve y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array) + 1)
                    End If
                Next
                If UBound(y_Frequenzpunkte_array) = 0 Then
                    y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array)) = Sign_tmp
                Else
                    ReDim Preserve y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array) - 1)
                End If
                For i = 0 To UBound(y_Frequenzpunkte_array) Step 1
                    string_tmp_S_Parameter = "f" & i & "  " & wandle_Zahl_in_m_u_n_p(Daten_Satz_Z_Parameter(0, y_Frequenzpunkte_array(i)))
                Next
                ' The indices are mapped to frequencies and thinned by
                ' Filter_die_gefundenen_Frequenzpunkte with 0.1. An empty result falls back to the
                ' first sign-change frequency alone.
                Dim f_tmp_notwendiger_Induktor(UBound(y_Frequenzpunkte_array)) As Double
                For i = 0 To UBound(y_Frequenzpunkte_array) Step 1
                    f_tmp_notwendiger_Induktor(i) = Daten_Satz_Z_Parameter(0, y_Frequenzpunkte_array(i))
                Next
                Dim f_tmp() As Double = Filter_die_gefundenen_Frequenzpunkte(f_tmp_notwendiger_Induktor, 0.1)


                If UBound(f_tmp) = -1 Then
                    ReDim f_tmp(0)
                    f_tmp(0) = Daten_Satz_Z_Parameter(0, Sign_tmp)
                End If
                ' ist schon richtig da es wenn es 2 Frequenzpunkte in einem Bereich gibt ja wirklich 2 Induktoren braucht

                string_tmp_S_Parameter = "Frequnzpunkte gefiltert"
                For i = 0 To UBound(f_tmp) Step 1
                    string_tmp_S_Parameter = "f" & i & "  " & wandle_Zahl_in_m_u_n_p(CSng(f_tmp(i)))
                Next
                ' die nachbereitung
                anzahl_der_notwendigen_spulen_reaktanzen = UBound(f_tmp)
                ' There is one slot per filtered frequency (0 to UBound(f_tmp)). R, C and L start
                ' at 1e-15 so that unfilled slots act as chain-end placeholders.
                ReDim data_reihen_glieder_Widerstand_in_Reihe(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_C(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_eingesetzte_werte(anzahl_der_notwendigen_spulen_reaktanzen)
                For i = 0 To anzahl_der_notwendigen_spulen_reaktanzen Step 1
                    data_reihen_glieder_Widerstand_in_Reihe(i) = 1 * 10 ^ -15
                    data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(i) = 10000000
                    data_reihen_glieder_erst_angenommener_C(i) = 1 * 10 ^ -15
                    data_reihen_glieder_eingesetzte_werte(i) = 1 * 10 ^ -15 ' der Induktor
                Next
                ' gehen wir jetzt an die Induktivitätsfindung
                ' erstes Element Induktor
                Dim Anzahl_der_gefundenen_punkte As Integer = 0
                ' Finds the start value for the first inductor by searching downward from the
                ' first sign change for neighbouring points whose row 1 values differ by less than
                ' 10^-j. The threshold starts at 1e-21 and loosens one decade per pass down to
                ' 1e-3; the first pass with a finite, non-zero mean wins. The sums carry over from
                ' pass to pass.
                Dim schwellenbetrag As Double = "1e-21"
                j = 21
                Dim Induktor_tmp As Double = 0
                Dim Frequenz_tmp As Double = 0
                Do
                    schwellenbetrag = "1e-" & j
                    For i = y_Frequenzpunkte_array(0) To 1 Step -1
                        If Math.Abs(data_reihen_glieder(1, i) - data_reihen_glieder(1, i - 1)) < schwellenbetrag Then
                            Induktor_tmp += Math.Abs(data_reihen_glieder(1, i))
                            Frequenz_tmp += data_reihen_glieder(0, i)
                            Anzahl_der_gefundenen_punkte += 1
                        End If
                    Next
                    ' 0/0 gives NaN and a zero sum gives 0, so both mean that no usable flat
                    ' points have been found yet.
                    If Not (Double.IsInfinity(Induktor_tmp / Anzahl_der_gefundenen_punkte) _
                        Or Double.IsNaN(Induktor_tmp / Anzahl_der_gefundenen_punkte) _
                        Or Induktor_tmp / Anzahl_der_gefundenen_punkte = 0) Then
                        '
                        Exit Do
                    Else
                        j = j - 1
                    End If
                Loop Until j < 3
                ' If even the 1e-3 threshold found nothing usable, the fit stops with an error
                ' message.
                If Double.IsInfinity(Induktor_tmp / Anzahl_der_gefundenen_punkte) _
                        Or Double.IsNaN(Induktor_tmp / Anzahl_der_gefundenen_punkte) _
                        Or Induktor_tmp / Anzahl_der_gefundenen_punkte = 0 Then
                    MessageBox.Show("kein Startwert für Induktor gefunden", "error ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' After the downward loop, i is 0, so C0 comes from f_tmp(0) as C = (1/(2πf))²/L.
                ' Example: f 10 MHz and L 1 µH give (1/(2πf))² ≈ 2.53e-16 and C0 ≈ 253 pF. The
                ' frequency-point slot 0 takes row 0 at the first sign change, and the series slot
                ' takes the mean row 0 of the flat points.
                data_reihen_glieder_eingesetzte_werte(0) = Induktor_tmp / Anzahl_der_gefundenen_punkte
                data_reihen_glieder_erst_angenommener_C(0) = (1 / (f_tmp(i) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_eingesetzte_werte(0) 'Errechne_den_C()
                data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(0) = data_reihen_glieder(0, y_Frequenzpunkte_array(0))
                data_reihen_glieder_Widerstand_in_Reihe(0) = Frequenz_tmp / Anzahl_der_gefundenen_punkte
                string_tmp_S_Parameter = "Datenpunkt : " & y_Frequenzpunkte_array(0)
                string_tmp_S_Parameter = "L0 : " & data_reihen_glieder_eingesetzte_werte(0)
                string_tmp_S_Parameter = "C0 : " & data_reihen_glieder_erst_angenommener_C(0)
                string_tmp_S_Parameter = "R0p : " & data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(0)
                string_tmp_S_Parameter = "R0s : " & data_reihen_glieder_Widerstand_in_Reihe(0)
                string_tmp_S_Parameter = "neujahr !!! Start"
                tatsaechliches_R_Model = 1
                ' Walks the remaining frequencies alternately. An odd step splits a new L(k) =
                ' (1/(2πf_i))²/C(k-1) off L(k-1), recomputes C(k-1) for f_i from the reduced
                ' L(k-1), and moves k on. An even step recomputes C(k-1) from f_i and L(k-1) and
                ' records row 0 at that point. A step is skipped when its source value is 0.
                For i = 1 To anzahl_der_notwendigen_spulen_reaktanzen
                    If i Mod 2 = 1 Then
                        If data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model - 1) <> 0 Then
                            data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model) = (1 / (f_tmp(i) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_erst_angenommener_C(tatsaechliches_R_Model - 1)  'Errechne_den_L()
                            data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model - 1) = data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model - 1) - data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model)
                            string_tmp_S_Parameter = "Berechne L" & tatsaechliches_R_Model & "  aus f" & i & "  C" & tatsaechliches_R_Model - 1
                            string_tmp_S_Parameter = "somit ist L" & tatsaechliches_R_Model - 1 & "   " & wandle_Zahl_in_m_u_n_p(data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model - 1))
                            string_tmp_S_Parameter = "somit ist L" & tatsaechliches_R_Model & "   " & wandle_Zahl_in_m_u_n_p(data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model))
                            string_tmp_S_Parameter = "Neu Berechnung von C" & tatsaechliches_R_Model - 1 & " da sich L" & tatsaechliches_R_Model - 1 & " geändert hat"
                            data_reihen_glieder_erst_angenommener_C(tatsaechliches_R_Model - 1) = (1 / (f_tmp(i) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model - 1)
                            string_tmp_S_Parameter = "somit ist C" & tatsaechliches_R_Model - 1 & "   " & wandle_Zahl_in_m_u_n_p(data_reihen_glieder_erst_angenommener_C(tatsaechliches_R_Model - 1))
                            tatsaechliches_R_Model = tatsaechliches_R_Model + 1
                        End If
                    Else ' REAKTANZ wird zur 0
                        ' Es wird ein Kondensator gerechnet
                        If data_reihen_glieder_erst_angenommener_C(tatsaechliches_R_Model - 1) <> 0 Then
                            data_reihen_glieder_erst_angenommener_C(tatsaechliches_R_Model - 1) = (1 / (f_tmp(i) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_eingesetzte_werte(tatsaechliches_R_Model - 1)
                            data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(tatsaechliches_R_Model - 1) = data_reihen_glieder(0, y_Frequenzpunkte_array(i))
                            string_tmp_S_Parameter = "Berechne C" & tatsaechliches_R_Model - 1 & "  aus f" & i & "  L" & tatsaechliches_R_Model - 1
                            string_tmp_S_Parameter = "somit ist C" & tatsaechliches_R_Model - 1 & "   " & wandle_Zahl_in_m_u_n_p(data_reihen_glieder_erst_angenommener_C(tatsaechliches_R_Model - 1))
                        End If
                    End If
                Next

            End If
        Else
            'Kondensator suchen
            string_tmp_S_Parameter = "C"
            ' Capacitor branch: it builds the same three rows as the R/L branch. A point with both
            ' parts exactly 0 is first rewritten with 1e-18 magnitudes, so the conversion never
            ' sees an exact zero pair.
            ReDim data_reihen_glieder(2, UBound(Daten_Satz_Z_Parameter, 2))
            For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                My.Application.DoEvents()
                Substrings_tmp_komplex_evaluating = Split(Daten_Satz_Z_Parameter(1, i), "i")
                neue_i = Math.Sign(CDbl(Substrings_tmp_komplex_evaluating(1)))
                If Substrings_tmp_komplex_evaluating(0) = 0 And Substrings_tmp_komplex_evaluating(1) = 0 Then
                    If neue_i = -1 Or neue_i = 0 Then
                        Daten_Satz_Z_Parameter(1, i) = (1 * 10 ^ -18).ToString & "i" & (-1 * 10 ^ -18).ToString
                    Else
                        Daten_Satz_Z_Parameter(1, i) = (1 * 10 ^ -18).ToString & "i" & (1 * 10 ^ -18).ToString
                    End If
                End If
                hilfsstring = Mag_lin_Phase_in_re_im_complex(Daten_Satz_Z_Parameter(1, i))
                Realteil = re_complex(hilfsstring)
                frequenz_zwischengespeichert = 1 / (2 * Math.PI * Daten_Satz_Z_Parameter(0, i) * im_complex(hilfsstring))
                Imaginaerteil = im_complex(hilfsstring) / (2 * Math.PI * Daten_Satz_Z_Parameter(0, i))

                data_reihen_glieder(0, i) = Math.Abs(Realteil)
                data_reihen_glieder(1, i) = Math.Abs(Imaginaerteil)
                data_reihen_glieder(2, i) = Math.Abs(frequenz_zwischengespeichert)

            Next
            Substrings_tmp = Split(Ermittle_Vorzeichen_Wechsel_in_S11_Phase_Frequenzpunkte_und_Anzahl(Daten_Satz_Z_Parameter), vbTab)
            ' With no sign change there is a single slot: R and frequency point are set to 1e6,
            ' and L and C to the 1e-15 placeholders.
            If Substrings_tmp(0) = 0 Then
                anzahl_der_notwendigen_spulen_reaktanzen = 0
                ReDim data_reihen_glieder_Widerstand_in_Reihe(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_C(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_eingesetzte_werte(anzahl_der_notwendigen_spulen_reaktanzen)
                data_reihen_glieder_Widerstand_in_Reihe(0) = 1 * 10 ^ 6
                data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(0) = 1 * 10 ^ 6
                data_reihen_glieder_erst_angenommener_C(0) = 1 * 10 ^ -15
                data_reihen_glieder_eingesetzte_werte(0) = 1 * 10 ^ -15
                anzahl_der_start_Induktivitaet_ermitteln = 1
            Else
                ' The point list, frequency thinning and array sizing follow the R/L branch,
                ' except that the R and frequency-point slots start at 1e6.
                Sign_tmp = Substrings_tmp(0)
                Substrings_tmp = Split(Suche_Frequenzpunkte_wo_Impedanz_keine_Steigung_hat(Daten_Satz_Z_Parameter), vbTab)
                string_tmp_S_Parameter = "ertser Nulldurchgang in MHZ : " & Daten_Satz_Z_Parameter(0, Sign_tmp) / 1000000
                For i = 0 To UBound(Substrings_tmp) - 1 Step 1
                    string_tmp_S_Parameter = "Frequnzpunkte wo Impedanz keine Steigung hat in MHZ : " & Daten_Satz_Z_Parameter(0, CInt(Substrings_tmp(i))) / 1000000
                Next
                y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array)) = Sign_tmp
                ReDim Preserve y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array) + 1)
                For i = 0 To UBound(Substrings_tmp) - 1 Step 1
                    If Substrings_tmp(i) >= Sign_tmp Then
                        y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array)) = Substrings_tmp(i)
                        ReDim Preserve y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array) + 1)
                    End If
                Next
                If UBound(y_Frequenzpunkte_array) = 0 Then
                    y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array)) = Sign_tmp
                Else
                    ReDim Preserve y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array) - 1)
                End If
                For i = 0 To UBound(y_Frequenzpunkte_array) Step 1
                    string_tmp_S_Parameter = "f" & i & "  " & wandle_Zahl_in_m_u_n_p(Daten_Satz_Z_Parameter(0, y_Frequenzpunkte_array(i)))
                Next
                Dim f_tmp_notwendiger_Induktor(UBound(y_Frequenzpunkte_array)) As Double
                For i = 0 To UBound(y_Frequenzpunkte_array) Step 1
                    f_tmp_notwendiger_Induktor(i) = Daten_Satz_Z_Parameter(0, y_Frequenzpunkte_array(i))
                Next
                Dim f_tmp() As Double = Filter_die_gefundenen_Frequenzpunkte(f_tmp_notwendiger_Induktor, 0.1)

                If UBound(f_tmp) = -1 Then
                    ReDim f_tmp(0)
                    f_tmp(0) = Daten_Satz_Z_Parameter(0, Sign_tmp)
                End If
                ' ist schon richtig da es wenn es 2 Frequenzpunkte in einem Bereich gibt ja wirklich 2 Induktoren braucht

                string_tmp_S_Parameter = "Frequnzpunkte gefiltert"
                For i = 0 To UBound(f_tmp) Step 1
                    string_tmp_S_Parameter = "f" & i & "  " & wandle_Zahl_in_m_u_n_p(CSng(f_tmp(i)))
                Next
                ' die nachbereitung
                anzahl_der_notwendigen_spulen_reaktanzen = UBound(f_tmp)
                ReDim data_reihen_glieder_Widerstand_in_Reihe(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_erst_angenommener_C(anzahl_der_notwendigen_spulen_reaktanzen)
                ReDim data_reihen_glieder_eingesetzte_werte(anzahl_der_notwendigen_spulen_reaktanzen)
                For i = 0 To anzahl_der_notwendigen_spulen_reaktanzen Step 1
                    data_reihen_glieder_Widerstand_in_Reihe(i) = 1 * 10 ^ 6
                    data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(i) = 1 * 10 ^ 6
                    data_reihen_glieder_erst_angenommener_C(i) = 1 * 10 ^ -15
                    data_reihen_glieder_eingesetzte_werte(i) = 1 * 10 ^ -15 ' der Induktor
                Next
                ' gehen wir jetzt an die Kapazitätsfindung
                Dim Anzahl_der_gefundenen_punkte As Integer = 0
                ' Finds the start value for C0 with the same loosening-threshold search as the
                ' first inductor, but on row 2. The accumulated row 0 mean ends up in
                ' Frequenz_tmp.
                Dim schwellenbetrag As Double = "1e-21"
                j = 21
                Dim Kapazitaet As Double = 0
                Dim Frequenz_tmp As Double = 0
                Do
                    schwellenbetrag = "1e-" & j
                    For i = y_Frequenzpunkte_array(0) To 1 Step -1
                        If Math.Abs(data_reihen_glieder(2, i) - data_reihen_glieder(2, i - 1)) < schwellenbetrag Then
                            Kapazitaet += Math.Abs(data_reihen_glieder(2, i))
                            Frequenz_tmp += Math.Abs(data_reihen_glieder(0, i))
                            Anzahl_der_gefundenen_punkte += 1
                        End If
                    Next
                    If Not (Double.IsInfinity(Kapazitaet / Anzahl_der_gefundenen_punkte) _
                        Or Double.IsNaN(Kapazitaet / Anzahl_der_gefundenen_punkte) _
                        Or Kapazitaet / Anzahl_der_gefundenen_punkte = 0) Then
                        '
                        Exit Do
                    Else
                        j = j - 1
                    End If
                Loop Until j < 3
                If Double.IsInfinity(Kapazitaet / Anzahl_der_gefundenen_punkte) _
                        Or Double.IsNaN(Kapazitaet / Anzahl_der_gefundenen_punkte) _
                        Or Kapazitaet / Anzahl_der_gefundenen_punkte = 0 Then
                    MessageBox.Show("kein Startwert für Kondensator gefunden", "error ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                data_reihen_glieder_erst_angenommener_C(0) = Kapazitaet / Anzahl_der_gefundenen_punkte
                Frequenz_tmp = Frequenz_tmp / Anzahl_der_gefundenen_punkte

                ' Parallelkapazitäten ausrechnen
                If (Container_S_Parameter.CheckBox1.Checked = True) Then
                    ' With CheckBox1 ticked, the method only reports. The C array shrinks to two
                    ' slots, and for each point C1 = 1/(1/row2 - 1/C0) is logged when not
                    ' negative, with its minimum tracked. Example: C0 100 pF and row 2 80 pF give
                    ' 1/(1.25e10 - 1e10) = 400 pF. The method then exits without building a
                    ' ladder.
                    ReDim Preserve data_reihen_glieder_erst_angenommener_C(1)
                    string_tmp_S_Parameter = "C1 : " & data_reihen_glieder_erst_angenommener_C(0)
                    string_tmp_S_Parameter = "R1 : " & "1e10"
                    Dim Min_Wert_C As Double = 1000000
                    For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                        data_reihen_glieder_erst_angenommener_C(1) = 1 / ((1 / data_reihen_glieder(2, i)) - (1 / data_reihen_glieder_erst_angenommener_C(0)))
                        If Math.Sign(data_reihen_glieder_erst_angenommener_C(1)) <> -1 Then
                            If data_reihen_glieder_erst_angenommener_C(1) < Min_Wert_C Then
                                Min_Wert_C = data_reihen_glieder_erst_angenommener_C(1)
                            End If
                            string_tmp_S_Parameter = Daten_Satz_Z_Parameter(0, i) & vbTab & data_reihen_glieder_erst_angenommener_C(1)
                        End If
                    Next
                    string_tmp_S_Parameter = "Min Kondensator bis zur Resonanzfrequenz : " & Min_Wert_C
                    ' These scans leave i at the first point at or above 1e6 and then at the first
                    ' at or above 3e5. Only the second result feeds
                    ' Parallel_kapazitaet_ausgerechnet.
                    For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                        If (Daten_Satz_Z_Parameter(0, i)) >= 1000000 Then
                            Exit For
                        End If
                    Next
                    For i = 0 To UBound(Daten_Satz_Z_Parameter, 2) Step 1
                        If (Daten_Satz_Z_Parameter(0, i)) >= 300000 Then
                            Exit For
                        End If
                    Next
                    Dim Parallel_kapazitaet_ausgerechnet As Double = 1 / ((1 / data_reihen_glieder_erst_angenommener_C(0)) - (1 / data_reihen_glieder(2, i)))
                    Exit Sub
                End If
                ' L0 follows from C0 and the first filtered frequency, and R0 is row 0 at the
                ' first sign change. Frequency-point slot 0 takes row 0 at the second point, or
                ' 1e15 when there is only one stage.
                data_reihen_glieder_eingesetzte_werte(0) = (1 / (f_tmp(0) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_erst_angenommener_C(0)
                data_reihen_glieder_Widerstand_in_Reihe(0) = data_reihen_glieder(0, y_Frequenzpunkte_array(0))
                string_tmp_S_Parameter = "C0 : " & data_reihen_glieder_erst_angenommener_C(0)
                string_tmp_S_Parameter = "L0 : " & data_reihen_glieder_eingesetzte_werte(0)
                string_tmp_S_Parameter = "R0 : " & data_reihen_glieder_Widerstand_in_Reihe(0)
                If anzahl_der_notwendigen_spulen_reaktanzen >= 1 Then
                    data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(0) = data_reihen_glieder(0, y_Frequenzpunkte_array(0 + 1))
                Else
                    data_reihen_glieder_erst_angenommener_frequeuenz_Punkt(0) = 1 * 10 ^ 15
                End If

                ' For each inner stage, the series resistance is the minimum row 0 value between
                ' its own point and the next one, starting from 1e6.
                For i = 1 To anzahl_der_notwendigen_spulen_reaktanzen - 1 Step 1
                    data_reihen_glieder_Widerstand_in_Reihe(i) = 1000000
                    string_tmp_S_Parameter = "Suche Rmin zwischen : " & wandle_Zahl_in_m_u_n_p(CSng(f_tmp(i))) & "   " & wandle_Zahl_in_m_u_n_p(CSng(f_tmp(i + 1)))
                    For j = y_Frequenzpunkte_array(i) To y_Frequenzpunkte_array(i + 1) Step 1 ' frequenz_reellere_werte
                        If data_reihen_glieder(0, j) <= data_reihen_glieder_Widerstand_in_Reihe(i) Then
                            data_reihen_glieder_Widerstand_in_Reihe(i) = data_reihen_glieder(0, j)
                        End If
                    Next
                Next
                ' Alternating pass as in the R/L branch, but led by capacitors. An odd step
                ' derives C(s) from f_i and L(s-1), subtracts it from every earlier C, and
                ' recomputes L(j) for odd j < s from f_tmp(j). An even step derives L(s-1) from
                ' f_i and C(s-1).
                schalter_hin_her = 1
                For i = 1 To anzahl_der_notwendigen_spulen_reaktanzen
                    If i Mod 2 = 1 Then
                        If data_reihen_glieder_eingesetzte_werte(schalter_hin_her - 1) <> 0 Then
                            string_tmp_S_Parameter = "Kondensator ausrechnen für f: " & wandle_Zahl_in_m_u_n_p(CSng(f_tmp(i)))
                            data_reihen_glieder_erst_angenommener_C(schalter_hin_her) = (1 / (f_tmp(i) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_eingesetzte_werte(schalter_hin_her - 1)
                            string_tmp_S_Parameter = "Berechne C" & schalter_hin_her & "  aus f" & i & "  L" & schalter_hin_her - 1 & " ist : " & data_reihen_glieder_erst_angenommener_C(schalter_hin_her)
                            For j = 0 To schalter_hin_her - 1 Step 1
                                string_tmp_S_Parameter = "Berechne C" & j & "  minus C" & schalter_hin_her & " somit iist C" & j & " : " & data_reihen_glieder_erst_angenommener_C(j) - data_reihen_glieder_erst_angenommener_C(schalter_hin_her)
                                data_reihen_glieder_erst_angenommener_C(j) = data_reihen_glieder_erst_angenommener_C(j) - data_reihen_glieder_erst_angenommener_C(schalter_hin_her)
                            Next
                            For j = 0 To schalter_hin_her - 1 Step 1
                                If j Mod 2 = 1 Then
                                    string_tmp_S_Parameter = "Berechne L" & j & " neu da sich C" & j & " geändert hat somit ist L" & j & " : " & (1 / (f_tmp(j) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_erst_angenommener_C(j)
                                    data_reihen_glieder_eingesetzte_werte(j) = (1 / (f_tmp(j) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_erst_angenommener_C(j)  'Errechne_den_L()
                                End If

                            Next

                            schalter_hin_her = schalter_hin_her + 1
                        End If
                    Else
                        If data_reihen_glieder_erst_angenommener_C(schalter_hin_her - 1) <> 0 Then
                            string_tmp_S_Parameter = "Induktivität ausrechnen für f: " & wandle_Zahl_in_m_u_n_p(CSng(f_tmp(i)))
                            data_reihen_glieder_eingesetzte_werte(schalter_hin_her - 1) = (1 / (f_tmp(i) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_erst_angenommener_C(schalter_hin_her - 1)  'Errechne_den_L()
                            string_tmp_S_Parameter = "Berechne L" & schalter_hin_her - 1 & "  aus f" & i & "  C" & schalter_hin_her - 1
                            string_tmp_S_Parameter = "somit ist L" & schalter_hin_her - 1 & "   " & wandle_Zahl_in_m_u_n_p(data_reihen_glieder_eingesetzte_werte(schalter_hin_her - 1))

                        End If
                    End If
                Next
                ' When the pass has advanced s to the stage count, the last active L is recomputed
                ' from f_tmp(s-1) and its series resistance is multiplied by 100.
                ' a_zaehler_tmp_neu gathers the sum of all C slots.
                If schalter_hin_her = anzahl_der_notwendigen_spulen_reaktanzen Then
                    For i = 0 To UBound(data_reihen_glieder_erst_angenommener_C)
                        a_zaehler_tmp_neu = a_zaehler_tmp_neu + data_reihen_glieder_erst_angenommener_C(i)
                    Next
                    data_reihen_glieder_eingesetzte_werte(schalter_hin_her - 1) = (1 / (f_tmp(schalter_hin_her - 1) * 2 * Math.PI)) ^ 2 / data_reihen_glieder_erst_angenommener_C(schalter_hin_her - 1)  'Errechne_den_L()
                    data_reihen_glieder_Widerstand_in_Reihe(schalter_hin_her - 1) = data_reihen_glieder_Widerstand_in_Reihe(schalter_hin_her - 1) * 100
                    string_tmp_S_Parameter = "L" & schalter_hin_her - 1 & " : " & data_reihen_glieder_eingesetzte_werte(schalter_hin_her - 1)
                End If

                ' letzte Induktivität ermitteln
                Anzahl_der_gefundenen_punkte = 0
                ' Last inductor: the threshold search runs on row 1 from the second-to-last entry
                ' of y_Frequenzpunkte_array to the end of the data. A found mean is subtracted
                ' from L0 and kept in anzahl_der_start_Induktivitaet_ermitteln; otherwise that
                ' value stays 1e-15.
                anzahl_der_start_Induktivitaet_ermitteln = 1 * 10 ^ -15
                schwellenbetrag = "1e-21"
                Dim Induktor_letzter As Double = 0
                If anzahl_der_notwendigen_spulen_reaktanzen > 0 Then
                    j = 21
                    Do
                        schwellenbetrag = "1e-" & j
                        For i = y_Frequenzpunkte_array(UBound(y_Frequenzpunkte_array) - 1) To UBound(data_reihen_glieder, 2)
                            If Math.Abs(data_reihen_glieder(1, i) - data_reihen_glieder(1, i - 1)) < schwellenbetrag Then
                                Induktor_letzter += Math.Abs(data_reihen_glieder(1, i)) ' Induktor
                                Anzahl_der_gefundenen_punkte += 1
                            End If
                        Next
                        If Not (Double.IsInfinity(Induktor_letzter / Anzahl_der_gefundenen_punkte) _
                                    Or Double.IsNaN(Induktor_letzter / Anzahl_der_gefundenen_punkte) _
                                    Or Induktor_letzter / Anzahl_der_gefundenen_punkte = 0) Then
                            '
                            Exit Do
                        Else
                            j = j - 1
                        End If
                    Loop Until j < 3
                    If Anzahl_der_gefundenen_punkte <> 0 Then
                        anzahl_der_start_Induktivitaet_ermitteln = Induktor_letzter / Anzahl_der_gefundenen_punkte
                        string_tmp_S_Parameter = "letztes L : " & Induktor_letzter / Anzahl_der_gefundenen_punkte

                        data_reihen_glieder_eingesetzte_werte(0) = data_reihen_glieder_eingesetzte_werte(0) - anzahl_der_start_Induktivitaet_ermitteln
                    End If
                End If

            End If ' alles fertig
            ' Leaves i one past the first placeholder slot (L and C both 1e-15), or at count + 2
            ' when every slot is filled.
            For i = 0 To anzahl_der_notwendigen_spulen_reaktanzen Step 1
                If data_reihen_glieder_eingesetzte_werte(i) = 1 * 10 ^ -15 And data_reihen_glieder_erst_angenommener_C(i) = 1 * 10 ^ -15 Then
                    Exit For
                End If
            Next
            i = i + 1
        End If
        '
    End Sub
    ''' <summary>
    ''' Turns each impedance string into an admittance string by dividing 1 + 0i by it with
    ''' div_complex. All columns of rows 1 and up are converted; row 0 is skipped and stays Nothing
    ''' in the result.
    ''' </summary>
    Public Function berechne_Leitwert_Matrix(Z_Daten_Array As Array) As Array
        'Berechnet den Leitwert aus den Z Daten in einem Complexwert
        ' es wird nicht mehr im Kopf gerechnet sondern mit Literalen ähnlich wie im Übungsbuch REchenoperationen mit komplex

        Dim A_tmp(UBound(Z_Daten_Array, 1), UBound(Z_Daten_Array, 2)) As String
        For x = 1 To UBound(Z_Daten_Array, 1)
            For y = 0 To UBound(Z_Daten_Array, 2)
                A_tmp(x, y) = div_complex("1i0", Z_Daten_Array(x, y))
            Next
        Next
        Return A_tmp
    End Function
    ''' <summary>
    ''' Draws a parallel bank of series R-L-C rows between two vertical rails, plus a bypass and an
    ''' output inductor. Row i sits at y 288*i+16+Offset_y, with R at x 192, L at x 288 and C at x
    ''' 352, all from index i at full value. A wire at Offset_y-80 carries a fixed 10Meg resistor
    ''' from x 0 to x 688. The top wire from x 496 to the output at x 688 carries
    ''' Letzte_Induktivität at x 640.
    ''' </summary>
    Public Function erstelle_Stromlaufplan_für_C(anzahl_der_phasenspruenge As Integer, Induktivitaet_Model As Array, Widerstand_Model_in_Reihe As Array, Kondensator_Model As Array, Widerstand_Model_in_Parallel As Array, Flag_in As String, Flag_out As String, Offset_x As Integer, Offset_y As Integer, Laufende_Nummer As Integer, ByVal Txt_tmp As TextBox, Letzte_Induktivität As Double) As Integer


        Dim letzte_Frequenz_in_MHz As String = "-1"

        Dim i As Integer
        Dim Return_val As Integer = -1

        Txt_tmp.AppendText("FLAG 0 " & 16 + Offset_y & " " & Flag_in & vbNewLine)
        Txt_tmp.AppendText("IOPIN 0 " & 16 + Offset_y & " BiDir" & vbNewLine)


        Txt_tmp.AppendText("WIRE " & 16 + 480 & " " & 16 + Offset_y & " " & 672 + 16 & " " & 16 + Offset_y & vbNewLine)

        Txt_tmp.AppendText("WIRE " & 0 & " " & 16 + Offset_y & " " & 0 & " " & 16 + Offset_y - 96 & vbNewLine)
        Txt_tmp.AppendText("WIRE " & 688 & " " & 16 + Offset_y & " " & 688 & " " & 16 + Offset_y - 96 & vbNewLine)
        Txt_tmp.AppendText("WIRE " & 0 & " " & 16 + Offset_y - 96 & " " & 96 & " " & 16 + Offset_y - 96 & vbNewLine)
        Txt_tmp.AppendText("WIRE " & 80 + 96 & " " & 16 + Offset_y - 96 & " " & 688 & " " & 16 + Offset_y - 96 & vbNewLine)
        Txt_tmp.AppendText("SYMBOL res 192 " & 0 + Offset_y - 96 & " R90" & vbNewLine)
        Txt_tmp.AppendText("SYMATTR InstName Rpa1" & Laufende_Nummer & vbNewLine)
        Txt_tmp.AppendText("SYMATTR Value 10Meg" & vbNewLine)
        Txt_tmp.AppendText("SYMBOL ind 640 " & 0 + Offset_y & " R90" & vbNewLine)
        Txt_tmp.AppendText("SYMATTR InstName L_ser_End01_" & Laufende_Nummer & vbNewLine)
        Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Letzte_Induktivität) & vbNewLine)
        Txt_tmp.AppendText("SYMATTR SpiceLine Rser=1u" & vbNewLine)

        Txt_tmp.AppendText("FLAG 688 " & 16 + Offset_y & " " & Flag_out & vbNewLine)
        Txt_tmp.AppendText("IOPIN 688 " & 16 + Offset_y & " BiDir" & vbNewLine)

        ' Rows are drawn for indices 0 to n. The placeholder test comes after the drawing, so the
        ' first row whose L and C both equal 1e-15 is still written before the loop stops.
        For i = 0 To anzahl_der_phasenspruenge
            Txt_tmp.AppendText("WIRE " & 96 - 96 & " " & 288 * i + 16 + Offset_y & " " & 96 & " " & 288 * i + 16 + Offset_y + 0 & vbNewLine)
            Txt_tmp.AppendText("SYMBOL res 192 " & 288 * i + 0 + Offset_y & " R90" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR InstName R" & i & "_" & Laufende_Nummer & vbNewLine)
            Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Widerstand_Model_in_Reihe(i)) & vbNewLine)
            Txt_tmp.AppendText("WIRE " & 80 + 96 & " " & 288 * i + 16 + Offset_y & " " & 192 & " " & 288 * i + 16 + Offset_y + 0 & vbNewLine)

            Txt_tmp.AppendText("SYMBOL ind 288 " & 288 * i + 0 + Offset_y & " R90" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR InstName L" & i & "_" & Laufende_Nummer & vbNewLine)
            Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Induktivitaet_Model(i)) & vbNewLine)
            Txt_tmp.AppendText("SYMATTR SpiceLine Rser=1u" & vbNewLine)
            Txt_tmp.AppendText("WIRE " & 80 + 192 & " " & 288 * i + 16 + Offset_y & " " & 96 + 192 & " " & 288 * i + 16 + Offset_y & vbNewLine)

            Txt_tmp.AppendText("SYMBOL cap 352 " & 288 * i + 0 + Offset_y & " R90" & vbNewLine)
            Txt_tmp.AppendText("SYMATTR InstName C" & i & "_" & Laufende_Nummer & vbNewLine)
            Txt_tmp.AppendText("SYMATTR Value " & wandle_Zahl_in_m_u_n_p(Kondensator_Model(i)) & vbNewLine)
            Txt_tmp.AppendText("WIRE " & 80 + 272 & " " & 288 * i + 16 + Offset_y & " " & 96 + 400 & " " & 288 * i + 16 + Offset_y & vbNewLine)
            Txt_tmp.AppendText(vbNewLine)
            letzte_Frequenz_in_MHz = 288 * i + 16 + Offset_y
            If Induktivitaet_Model(i) = 1 * 10 ^ -15 And Kondensator_Model(i) = 1 * 10 ^ -15 Then
                Exit For
            End If
        Next
        ' Afterwards, i is the number of rows drawn. An early stop at index k leaves k, which
        ' becomes k+1; a full pass already leaves n+1.
        If i <= anzahl_der_phasenspruenge Then i = i + 1
        ' For n > 0, the vertical rails at x 0 and x 496 join the first row to the last, putting
        ' the rows in parallel. With n = 0, the single row hangs only on the input and top wires.
        If anzahl_der_phasenspruenge > 0 Then
            Txt_tmp.AppendText("WIRE " & 0 & " " & 16 + Offset_y & " " & 0 & " " & 288 * (i - 1) + 16 + Offset_y & vbNewLine)
            Txt_tmp.AppendText("WIRE " & 80 + 416 & " " & 16 + Offset_y & " " & 80 + 416 & " " & 288 * (i - 1) + 16 + Offset_y & vbNewLine)

        End If
        ' The return value is the last row's y plus 400. Example: with Offset_y 0 and three full
        ' rows, the rows sit at 16, 304 and 592, and the result is 992.
        Return_val = CInt(letzte_Frequenz_in_MHz) + 400

        Return Return_val
    End Function
End Module
