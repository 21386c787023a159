' Runs the 3D method-of-moments simulation over a frequency sweep and turns the solver output into
' result tree entries. The click handler checks the inputs and writes one .nec input file per
' frequency into a tmp3D folder under the startup path. It then starts solver processes in
' batches, or one after another, and waits on the UI thread, pumping DoEvents until one of the
' shared flags pause, Abbruch or Fehler is set. The output handlers update each process's label
' and progress bar, and they set Fehler and Abbruch on any unexpected text. Afterwards the handler
' reads currents from each .out file, derives voltages across series and parallel RLC elements,
' and adds both as tree nodes.
Imports System.Threading

Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Some UI state is reset before the frequency fields are checked, so an invalid frequency
    ''' still leaves the log cleared and the result groups emptied.
    ''' </summary>
    Private Sub Button_Start_MoM_Click(sender As Object, e As System.EventArgs) Handles Button_Start_MoM.Click
        Dim verschiedene_Frequenz_3D_Simulation As Decimal() = Nothing
        Dim dateien_Namen_array_Frquenzabhängig As String() = Nothing
        Dim ordner_tmp3D As String = Nothing
        Dim x As Double

        ' The text 'not defined' in the ground plane node's child means no ground plane was set,
        ' so that node is selected and expanded to show the user where to define one.
        If TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Text = "not defined" Then
            MessageBox.Show("no GND defined", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TreeView_3D.SelectedNode = TreeView_3D.Nodes(Treeview_3D_GND_Plane)
            TreeView_3D.SelectedNode.Expand()
            Exit Sub
        End If

        ' The output handlers set Fehler and Abbruch, and the batch wait loop below exits only
        ' when pause, Abbruch or Fehler becomes True, so all three are cleared before a run.
        pause = False
        Abbruch = False
        Fehler = False
        Protokol_3D_TextBox.Dock = DockStyle.Fill
        Protokol_3D_TextBox.Clear()
        Protokol_3D_TextBox.Visible = True
        Simulation_Fortschritt.Visible = False


        ' Child 1 of the results node later receives the current curves and child 2 the voltage
        ' curves; old entries are removed first.
        TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(0).Nodes.Clear()
        TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(1).Nodes.Clear()
        TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(2).Nodes.Clear()


        ordner_tmp3D = Application.StartupPath

        If IsNumeric(TextBox_3D_fstart.Text) = False Then
            MessageBox.Show("Start frequncy is not valid !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If IsNumeric(TextBox_3D_fstop.Text) = False Then
            MessageBox.Show("Stop frequncy is not valid !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If IsNumeric(TextBox_3D_step_Punkte_Anzahl.Text) = False Then
            MessageBox.Show("point number is not valid !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' CDbl cannot fail on these three fields because IsNumeric has checked each one. The point
        ' count is passed reduced by one, and the spacing follows the distribution text in the
        ' combo box.
        verschiedene_Frequenz_3D_Simulation = erzeuge_Frequenz_Array_3D_Simualtion(CDbl(TextBox_3D_fstart.Text), CDbl(TextBox_3D_fstop.Text), CDbl(TextBox_3D_step_Punkte_Anzahl.Text) - 1, ComboBox_3D_f_step_Verteilung.Text)
        ReDim dateien_Namen_array_Frquenzabhängig(UBound(verschiedene_Frequenz_3D_Simulation))

        For x = 0 To UBound(verschiedene_Frequenz_3D_Simulation)
            ' This builds the file base name per frequency with three decimals and the dot
            ' replaced by an underscore. For example, 14.2 gives "14.200" and then "14_200" where
            ' the dot is the decimal separator. The same name is used for the .nec input and the
            ' .out result.
            dateien_Namen_array_Frquenzabhängig(x) = Replace(verschiedene_Frequenz_3D_Simulation(x).ToString("0.000"), ".", "_")
        Next x

        'lösche tmp3D falls vorhanden
        If ist_Folder_vorhanden(ordner_tmp3D + "\tmp3D") = False Then
            erstelle_dir(ordner_tmp3D + "\tmp3D")
        Else
            ' An existing tmp3D is deleted and created again, so .nec or .out files from an
            ' earlier run cannot be mixed into this one. The 500 ms pause comes between the
            ' deletion and the new creation.
            delete_folder(ordner_tmp3D + "\tmp3D")
            Thread.Sleep(500)
            erstelle_dir(ordner_tmp3D + "\tmp3D")
        End If

        ' erstelle Datein
        Dim NEC_Input_File = New ArrayList

        ' akt_f is overwritten for each frequency, and top_f, the stop frequency, is passed to
        ' every file build alongside it.
        Dim akt_f As Double = 1
        Dim top_f As Double = CDbl(TextBox_3D_fstop.Text)

        For x = 0 To UBound(verschiedene_Frequenz_3D_Simulation)
            Protokol_3D_TextBox.AppendText("Erstelle Datensatz für " + verschiedene_Frequenz_3D_Simulation(x).ToString("0.000") + "MHz" + vbNewLine)
            akt_f = verschiedene_Frequenz_3D_Simulation(x)
            ' NEC_Input_File is one list used by all iterations. It is filled for akt_f and
            ' written to tmp3D\<name>.nec straight after.
            erzeuge_Input_Files_zur_Simulation(akt_f, top_f, NEC_Input_File, TextBox_3D_min_Anzahl_für_Segmente_RLC.Text, TextBox_3D_min_Anzahl_für_Segmente_Quellen.Text)
            Speicher_Array_List_in_Datei(ordner_tmp3D + "\tmp3D\" + dateien_Namen_array_Frquenzabhängig(x) + ".nec", NEC_Input_File)
        Next x


        Thread.Sleep(500)
        ' This switches from the log to the progress panel, whose labels and progress bars
        ' fill_label and fill_p_bar search by Tag.
        Protokol_3D_TextBox.Visible = False
        Simulation_Fortschritt.Dock = DockStyle.Fill
        Simulation_Fortschritt.Visible = True
        Thread.Sleep(500)

        'Start Prozess
        Dim Anzahl_simu As Integer = UBound(verschiedene_Frequenz_3D_Simulation)
        ' Anzahl_simu is the last frequency index, not the count. The batch size comes from the
        ' combo box and is forced to 1 when the UAC checkbox is set.
        Dim Anzahl_Prozesse_gleichzeitig As Integer = CInt(ComboBox_max_parallel.Text)
        Dim y As Integer
        If CheckBox_NEC_Hat_Probleme_mit_UAC.Checked = True Then
            Anzahl_Prozesse_gleichzeitig = 1
        End If

        x = 0
        Dim akt_Run As Integer = 0

        ' Each run akt_Run starts at index akt_Run*batch, and the loop continues while that index
        ' is still a valid frequency index. Example with 10 frequencies (Anzahl_simu 9) and batch
        ' 4: runs 0, 1 and 2 start 4, 4 and 2 processes, then 3*4 = 12 > 9 ends the loop.
        Do While akt_Run * Anzahl_Prozesse_gleichzeitig <= Anzahl_simu
            If Fehler = True Then
                Exit Do
            End If
            If CheckBox_NEC_Hat_Probleme_mit_UAC.Checked = True Then
                ' In UAC mode one run is handled per pass with no wait loop here, and
                ' prozesse_gestartet is passed with whatever value it already holds.
                starte_Prozesse_Nacheinander(prozesse_gestartet, akt_Run, verschiedene_Frequenz_3D_Simulation, dateien_Namen_array_Frquenzabhängig)
                akt_Run += 1
            Else
                pause = False

                ' A full batch is started while at least batch indices remain after this run's
                ' first index; otherwise the remainder plus one, since Anzahl_simu is an index.
                ' With Anzahl_simu 8 and batch 4, run 2 has 8 - 8 = 0 left and starts 1 process.
                If (Anzahl_simu - akt_Run * Anzahl_Prozesse_gleichzeitig) >= Anzahl_Prozesse_gleichzeitig Then
                    prozesse_gestartet = Anzahl_Prozesse_gleichzeitig
                Else
                    prozesse_gestartet = 1 + (Anzahl_simu - akt_Run * Anzahl_Prozesse_gleichzeitig)
                End If
                If Fehler = True Then
                    Exit Do
                End If
                starte_Prozesse(prozesse_gestartet, akt_Run, verschiedene_Frequenz_3D_Simulation, dateien_Namen_array_Frquenzabhängig)
                akt_Run += 1

                ' The pause before waiting grows with the number of processes just started, 200 ms
                ' each.
                Thread.Sleep(200 * prozesse_gestartet)

                ' This blocks the handler while pumping messages, so the form and Timer1 keep
                ' running. The loop ends only when pause, Abbruch or Fehler turns True, and
                ' fill_label sets the latter two on solver error text. pause is set back to False
                ' at the start of each batch.
                Timer1.Start()
                Do
                    Application.DoEvents()
                Loop Until pause = True Or Abbruch = True Or Fehler = True
                Timer1.Stop()
            End If

        Loop

        Thread.Sleep(1000)
        ' The per-process progress controls are removed, so the panel is empty for the next run.
        Simulation_Fortschritt.Controls.Clear()
        Simulation_Fortschritt.Visible = False
        Protokol_3D_TextBox.Dock = DockStyle.Fill
        Protokol_3D_TextBox.Clear()
        Protokol_3D_TextBox.Visible = True
        ' Fehler is tested before Abbruch because fill_label sets both on an error, and only the
        ' error path reports Fehler_Beschreibung.
        If Fehler = True Then
            Protokol_3D_TextBox.AppendText("Fehler in MOM Solver  ........ " + vbNewLine)
            Protokol_3D_TextBox.AppendText(Fehler_Beschreibung + vbNewLine)
            Exit Sub
        End If
        If Abbruch = True Then
            Protokol_3D_TextBox.AppendText("Abbruch ........ " + vbNewLine)
            Exit Sub
        End If

        'Beginn Daten einsammeln
        Protokol_3D_TextBox.AppendText("Sammel Daten ein ........ " + vbNewLine)
        ' Index 0 of the second dimension holds the part of the node name after its last colon.
        ' Name, Text and Tag are stored only at frequency slot 0, while slots 4 and 5 vary over
        ' the third, frequency, index.
        Dim Liste_Segmente(,,) As String

        'x=Segment Nr.
        'y= 1 Name (guid und pfad)
        'y=2 Text (Zeichnungs Name)
        'y=3 Tag (Verbindungen/koordinaten)
        'y=4 Strom Mag für alle Simulierten Frequenzen
        'y=5 Strom Phase für alle Simulierten Frequenzen

        Dim akt_Segment_zu_Liste As Integer = 0
        ' The first dimension's upper bound equals the node count, which leaves one spare row
        ' after the last element, so the loops below stop at UBound - 1.
        ReDim Liste_Segmente(TreeView_3D.Nodes(Treeview_3D_Quellen).Nodes.Count + TreeView_3D.Nodes(Treeview_3D_RLC).Nodes.Count, 6, UBound(dateien_Namen_array_Frquenzabhängig))

        ' RLC nodes are listed before the sources. Row x also selects the line colour
        ' Linien_Farben_3D_Simulation(x), so this order decides the colours.
        For Each akt_Node As TreeNode In TreeView_3D.Nodes(Treeview_3D_RLC).Nodes
            ' Everything up to and including the last ':' is removed. For example, 'a:b:7' gives
            ' InStrRev 4, prefix 'a:b:' and result '7'.
            Liste_Segmente(akt_Segment_zu_Liste, 0, 0) = Replace(akt_Node.Name, akt_Node.Name.Substring(0, InStrRev(akt_Node.Name, ":")), "")
            Liste_Segmente(akt_Segment_zu_Liste, 1, 0) = akt_Node.Name
            Liste_Segmente(akt_Segment_zu_Liste, 2, 0) = akt_Node.Text
            Liste_Segmente(akt_Segment_zu_Liste, 3, 0) = akt_Node.Tag
            akt_Segment_zu_Liste += 1
        Next
        For Each akt_Node As TreeNode In TreeView_3D.Nodes(Treeview_3D_Quellen).Nodes
            Liste_Segmente(akt_Segment_zu_Liste, 0, 0) = Replace(akt_Node.Name, akt_Node.Name.Substring(0, InStrRev(akt_Node.Name, ":")), "")
            Liste_Segmente(akt_Segment_zu_Liste, 1, 0) = akt_Node.Name
            Liste_Segmente(akt_Segment_zu_Liste, 2, 0) = akt_Node.Text
            Liste_Segmente(akt_Segment_zu_Liste, 3, 0) = akt_Node.Tag
            akt_Segment_zu_Liste += 1
        Next

        For y = 0 To UBound(dateien_Namen_array_Frquenzabhängig)
            ' Each frequency's .out file, named like its .nec input, is parsed by lese_Strom_Daten
            ' into frequency slot y of Liste_Segmente.
            lese_Strom_Daten(ordner_tmp3D + "\tmp3D\" + dateien_Namen_array_Frquenzabhängig(y) + ".out", y, Liste_Segmente)
        Next

        ' The second dimension holds 0 = frequency in MHz, 1 = current magnitude and 2 = current
        ' phase, for each element row and frequency index.
        ReDim Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(UBound(Liste_Segmente) - 1, 2, UBound(Liste_Segmente, 3))
        Dim str_str As String
        Dim neuer_Knoten As TreeNode

        For x = 0 To UBound(Liste_Segmente) - 1
            str_str = ""
            For y = 0 To UBound(Liste_Segmente, 3)
                Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(x, 0, y) = CDbl(verschiedene_Frequenz_3D_Simulation(y))
                Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(x, 1, y) = CDbl(Liste_Segmente(x, 4, y))
                Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(x, 2, y) = CDbl(Liste_Segmente(x, 5, y))
                ' The Tag text is a flat list of 'frequency magnitude phase' triples separated by
                ' single spaces, with a trailing space.
                str_str = str_str + verschiedene_Frequenz_3D_Simulation(y).ToString + " " + Liste_Segmente(x, 4, y).ToString + " " + Liste_Segmente(x, 5, y).ToString + " "
            Next y
            neuer_Knoten = New TreeNode()
            neuer_Knoten.Text = Liste_Segmente(x, 2, 0)
            ' The name joins five fields with a fixed separator token: a segment label, a
            ' placeholder path, the row's line colour, and the constants 2 and 0.
            neuer_Knoten.Name = "Seg Nr.: 1" + "62suaMelluM" + "pfad_der_Datei" + "62suaMelluM" + CStr(Linien_Farben_3D_Simulation(x)) + "62suaMelluM" + "2" + "62suaMelluM" + "0"
            neuer_Knoten.Tag = str_str
            neuer_Knoten.BackColor = Color.White
            neuer_Knoten.ForeColor = Color.Black
            TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(1).Nodes.Add(neuer_Knoten)
        Next


        ' The counter starts at -1, so after counting the RLC_Ser and RLC_Par rows it equals their
        ' count minus one, which is the upper bound the ReDim below needs.
        Dim akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz As Integer = -1


        For x = 0 To UBound(Liste_Segmente) - 1
            Dim sub_str As String()

            ' Field 1 of the comma-separated node name holds the element kind.
            sub_str = Liste_Segmente(x, 1, 0).Split(CChar(","))

            If sub_str(1) = "RLC_Ser" Then
                akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz += 1
            End If
            If sub_str(1) = "RLC_Par" Then
                akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz += 1
            End If

        Next


        ReDim Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 2, UBound(Liste_Segmente, 3))
        ' Reset so the second pass assigns rows 0, 1, ... in the same order as the count.
        akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz = -1


        For x = 0 To UBound(Liste_Segmente) - 1
            Dim sub_str As String()
            Dim sub_str_2 As String


            sub_str = Liste_Segmente(x, 1, 0).Split(CChar(","))
            sub_str_2 = ""
            If sub_str(1) = "RLC_Ser" Or sub_str(1) = "RLC_Par" Then

                If sub_str(1) = "RLC_Ser" Then
                    akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz += 1

                    ' For a series element, fields 10 to 12 hold R, L and C once their R_Ser,
                    ' L_Ser and C_Ser prefixes are stripped.
                    Dim R As Double = CDbl(Replace(sub_str(10), "R_Ser", ""))
                    Dim L As Double = CDbl(Replace(sub_str(11), "L_Ser", ""))
                    Dim C As Double = CDbl(Replace(sub_str(12), "C_Ser", ""))
                    Dim freq As Double
                    Dim Z_ges As String
                    Dim I_Re_Im As String
                    Dim U_Re_Im As String
                    Dim X_L As Double
                    Dim X_C As Double

                    For y = 0 To UBound(Liste_Segmente, 3)
                        freq = CDbl(verschiedene_Frequenz_3D_Simulation(y))
                        I_Re_Im = Mag_lin_Phase_in_re_im_complex(Liste_Segmente(x, 4, y) + "i" + Liste_Segmente(x, 5, y))
                        ' freq is in MHz, so ω = 2π·freq·1e6. X_L is the inductive reactance ωL,
                        ' but X_C holds ωC, so 1/X_C is the capacitive reactance. Example: L = 1
                        ' µH at 10 MHz gives X_L ≈ 62.83 Ω.
                        X_L = 2 * Math.PI * freq * 1000000.0 * L
                        X_C = 2 * Math.PI * freq * 1000000.0 * C

                        ' The series impedance is Z = R + j(ωL - 1/(ωC)), with the terms of
                        ' zero-valued parts left out. If R, L and C are all zero, Z stays 1 + j0,
                        ' so U equals I. Complex values are strings of the form real, 'i',
                        ' imaginary.
                        Z_ges = "1i0"
                        If R <> 0 And L <> 0 And C <> 0 Then
                            Z_ges = add_complex(CStr(R) + "i0", "0i" + CStr(X_L - 1 / (X_C)))
                        End If
                        If R <> 0 And L <> 0 And C = 0 Then
                            Z_ges = add_complex(CStr(R) + "i0", "0i" + CStr(X_L))
                        End If
                        If R <> 0 And L = 0 And C <> 0 Then
                            Z_ges = add_complex(CStr(R) + "i0", "0i" + CStr(0 - 1 / (X_C)))
                        End If
                        If R = 0 And L <> 0 And C <> 0 Then
                            Z_ges = add_complex("0i0", "0i" + CStr(X_L - 1 / (X_C)))
                        End If
                        If R <> 0 And L = 0 And C = 0 Then
                            Z_ges = add_complex(CStr(R) + "i0", "0i0")
                        End If
                        If R = 0 And L <> 0 And C = 0 Then
                            Z_ges = add_complex("0i0", "0i" + CStr(X_L))
                        End If
                        If R = 0 And L = 0 And C <> 0 Then
                            Z_ges = add_complex("0i0", "0i" + CStr(0 - 1 / (X_C)))
                        End If

                        ' The voltage across the element is U = I·Z, which is then converted to
                        ' magnitude and phase for storage.
                        U_Re_Im = mul_complex(I_Re_Im, Z_ges)

                        U_Re_Im = re_im_nach_Mag_Lin_Phase_Complex(U_Re_Im)
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 0, y) = freq
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 1, y) = CDbl(nur_Mag(U_Re_Im))
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 2, y) = CDbl(nur_phase(U_Re_Im))
                        sub_str_2 = sub_str_2 + CStr(freq) + " " + nur_Mag(U_Re_Im) + " " + nur_phase(U_Re_Im) + " "
                    Next
                End If


                If sub_str(1) = "RLC_Par" Then
                    akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz += 1

                    ' Same field layout as the series case, with R_Par, L_Par and C_Par prefixes.
                    Dim R As Double = CDbl(Replace(sub_str(10), "R_Par", ""))
                    Dim L As Double = CDbl(Replace(sub_str(11), "L_Par", ""))
                    Dim C As Double = CDbl(Replace(sub_str(12), "C_Par", ""))
                    Dim freq As Double
                    Dim Z_ges As String
                    Dim I_Re_Im As String
                    Dim U_Re_Im As String
                    Dim X_L As Double
                    Dim X_C As Double


                    For y = 0 To UBound(Liste_Segmente, 3)
                        freq = CDbl(verschiedene_Frequenz_3D_Simulation(y))
                        I_Re_Im = Mag_lin_Phase_in_re_im_complex(Liste_Segmente(x, 4, y) + "i" + Liste_Segmente(x, 5, y))
                        X_L = 2 * Math.PI * freq * 1000000.0 * L
                        X_C = 2 * Math.PI * freq * 1000000.0 * C

                        ' In the first four cases Z_ges holds the admittance Y = 1/R + j(ωC -
                        ' 1/(ωL)), with zero-valued branches left out, so U = I / Y. Example: R =
                        ' 100 Ω and C = 1 nF at 1 MHz give Y = 0.01 + j0.00628.
                        Z_ges = "1i0"
                        If R <> 0 And L <> 0 And C <> 0 Then
                            Z_ges = add_complex(CStr(1 / R) + "i0", "0i" + CStr(X_C - 1 / (X_L)))
                        End If
                        If R <> 0 And L <> 0 And C = 0 Then
                            Z_ges = add_complex(CStr(1 / R) + "i0", "0i" + CStr(-(1 / (X_L))))
                        End If
                        If R <> 0 And L = 0 And C <> 0 Then
                            Z_ges = add_complex(CStr(1 / R) + "i0", "0i" + CStr(X_C))
                        End If
                        If R = 0 And L <> 0 And C <> 0 Then
                            Z_ges = add_complex("0i0", "0i" + CStr(X_C - 1 / (X_L)))
                        End If
                        U_Re_Im = div_complex(I_Re_Im, Z_ges)

                        ' With only one element nonzero, the parallel circuit reduces to that
                        ' element's impedance, so U = I·Z as in the series case.
                        If R <> 0 And L = 0 And C = 0 Then
                            Z_ges = add_complex(CStr(R) + "i0", "0i0")
                            U_Re_Im = mul_complex(I_Re_Im, Z_ges)
                        End If
                        If R = 0 And L <> 0 And C = 0 Then
                            Z_ges = add_complex("0i0", "0i" + CStr(X_L))
                            U_Re_Im = mul_complex(I_Re_Im, Z_ges)
                        End If

                        If R = 0 And L = 0 And C <> 0 Then
                            Z_ges = add_complex("0i0", "0i" + CStr(0 - 1 / (X_C)))
                            U_Re_Im = mul_complex(I_Re_Im, Z_ges)
                        End If

                        U_Re_Im = re_im_nach_Mag_Lin_Phase_Complex(U_Re_Im)
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 0, y) = freq
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 1, y) = CDbl(nur_Mag(U_Re_Im))
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(akt_pos_Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 2, y) = CDbl(nur_phase(U_Re_Im))
                        sub_str_2 = sub_str_2 + CStr(freq) + " " + nur_Mag(U_Re_Im) + " " + nur_phase(U_Re_Im) + " "
                    Next

                End If

                neuer_Knoten = New TreeNode()
                neuer_Knoten.Text = Liste_Segmente(x, 2, 0)
                ' Same name layout as the current nodes. Voltage nodes go to results child 2, and
                ' their colour is picked by the segment row x.
                neuer_Knoten.Name = "Seg Nr.: 1" + "62suaMelluM" + "pfad_der_Datei" + "62suaMelluM" + CStr(Linien_Farben_3D_Simulation(x)) + "62suaMelluM" + "2" + "62suaMelluM" + "0"
                neuer_Knoten.Tag = sub_str_2
                neuer_Knoten.BackColor = Color.White
                neuer_Knoten.ForeColor = Color.Black
                TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(2).Nodes.Add(neuer_Knoten)
            End If
        Next

        Protokol_3D_TextBox.AppendText("Aufräumen Start !" + vbNewLine)

        ' ReDim without Preserve drops the voltage values, so after this they remain only in the
        ' node tags.
        ReDim Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(0, 0, 0)

        TreeView_3D.Nodes(Treeview_3D_Ergebnisse).ExpandAll()

        Thread.Sleep(500)
        ' tmp3D, with all its .nec and .out files, is removed once the results are in the tree.
        If ist_Folder_vorhanden(ordner_tmp3D + "\tmp3D") Then delete_folder(ordner_tmp3D + "\tmp3D")
        Protokol_3D_TextBox.AppendText("Aufräumen Ende !!!!!!!!!" + vbNewLine)
        Thread.Sleep(1000)
        Protokol_3D_TextBox.Clear()

    End Sub


    ''' <summary>
    ''' Runs for each line a solver process writes to standard output, possibly on a thread other
    ''' than the UI thread, which is why the fill routines use Invoke. The sender's hash code, as
    ''' text, is the key matched against the Tag of that process's label and progress bar. Numeric
    ''' lines are progress values, and all other lines are status text.
    ''' </summary>
    Private Sub OutputDataReceivedHandler(ByVal sendingProcess As Object,
        ByVal outLine As DataReceivedEventArgs)

        If IsNumeric(outLine.Data) = True Then
            fill_p_bar(sendingProcess.GetHashCode.ToString, CInt(outLine.Data))
        Else
            fill_label(sendingProcess.GetHashCode.ToString, outLine.Data)
        End If
    End Sub
    ''' <summary>
    ''' Null text, which arrives when the output stream closes, is ignored. Only 'Start' and 'ENDE'
    ''' are accepted as status. Any other non-numeric line shows an error text in the label, keeps
    ''' the line in Fehler_Beschreibung, and sets Fehler and Abbruch, which ends the wait loop in
    ''' Button_Start_MoM_Click.
    ''' </summary>
    Sub fill_label(ByVal id As String, ByVal wert As String)
        If IsNothing(wert) = False Then
            Dim tmp As Object
            For Each tmp In Simulation_Fortschritt.Controls
                ' The controls are held as Object, so Tag and Invoke are late-bound, and Tag is
                ' compared with the process key as text.
                If TypeOf tmp Is Label And tmp.tag = id Then
                    If wert <> "Start" And wert <> "ENDE" Then
                        tmp.Invoke(New UpdateLabelHandler(AddressOf UpdateLabelsControl), tmp, "Error in MOM .......................")
                        Fehler = True
                        Fehler_Beschreibung = wert
                        Abbruch = True

                    Else
                        ' Invoke is used when called off the UI thread; otherwise the label is
                        ' updated directly.
                        If tmp.InvokeRequired Then
                            tmp.Invoke(New UpdateLabelHandler(AddressOf UpdateLabelsControl), tmp, wert)
                        Else
                            UpdateLabelsControl(CType(tmp, Label), wert)
                        End If
                    End If
                    Thread.Sleep(5)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sets the progress bar whose Tag equals the process key to wert, marshalling to the UI thread
    ''' when needed. A 5 ms sleep follows each update, as in fill_label.
    ''' </summary>
    Sub fill_p_bar(ByVal id As String, ByVal wert As Integer)
        Dim tmp As Object
        For Each tmp In Simulation_Fortschritt.Controls
            If TypeOf tmp Is ProgressBar And tmp.tag = id Then
                If tmp.InvokeRequired Then
                    tmp.Invoke(New UpdateprogressHandler(AddressOf UpdateprogressControl), tmp, wert)
                Else
                    UpdateprogressControl(CType(tmp, ProgressBar), wert)
                End If
                Thread.Sleep(5)
            End If
        Next

    End Sub

End Class
