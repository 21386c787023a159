' Menu handlers of the S-parameter form act on the top-level nodes of TreeView_S_parameter. A node
' counts as marked when its BackColor equals Knoten_Selektiert_Back_Farbe, not through the tree's
' own SelectedNode. Most handlers collect the marked nodes and pass each one to a routine that
' converts S data into RL, RC, Z or Y form. The voltage-source entry checks a single marked node
' and opens the AC model panel. The shunt handler reads a 2-port's four child series point by
' point, turns them into a 1-port reflection and appends the result as a new parent with one
' child. A parent whose Text is "no data" marks an empty tree: the delete handler recreates it
' when the last node goes, and several handlers stop when they meet it.
Imports VEL3.Modul_S_parameter
Imports VEL3.Container_dBuV_Module
Imports VEL3.Modul_Komplex_Rechnen


Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares a voltage-dependent voltage source model for one marked node. It needs exactly one
    ''' usable marked parent whose Tag is "S". The first marked parent in tree order wins, and any
    ''' others are ignored.
    ''' </summary>
    Private Sub EQuelleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EQuelleToolStripMenuItem.Click
        Dim Knoten As My_S_Parameter_Node

        ' die Panel "Knoten_Eigenschaften_Panel und "RLC_Model_Eigenschaften_Panel l ausblenden
        TxT_RLC_Status.Dock = DockStyle.None
        ' The panels are hidden before any check runs, so they stay hidden even when one of the
        ' early exits below is taken.
        TxT_RLC_Status.Visible = False
        RLC_Model_Eigenschaften_Panel.Dock = DockStyle.None
        RLC_Model_Eigenschaften_Panel.Visible = False
        Knoten_Eigenschaften_Panel.Dock = DockStyle.None
        Knoten_Eigenschaften_Panel.Visible = False

        ' ist im TreeView_S_parameter ein Knoten selektiert ?
        Dim tmp_Knoten As My_S_Parameter_Node = Nothing
        ' Only top-level nodes are scanned, so a marked child node is never picked up here.
        For Each Knoten In TreeView_S_parameter.Nodes
            ' A "no data" placeholder met before any marked node ends the handler without a
            ' message.
            If Knoten.Text = "no data" Then ' da sind keine S_Parameter Daten vorhanden
                Exit Sub
            End If
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                tmp_Knoten = Knoten
                Exit For
            End If
        Next

        If IsNothing(tmp_Knoten) Then
            ' The message list is cleared first, so the user sees only this one message.
            Nachrichten_ListView_S_Par.Items.Clear()
            ' kein Knoten ist ausgewählt
            Nachricht_short_text_dBuv = "no data selected !"
            Nachricht_full_text_dBuv = "no data selected !"
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        ' S_Parameter Daten vorhanden ?
        If tmp_Knoten.Tag <> "S" Then
            '  keine S-Parameter-Daten vorhanden
            Nachrichten_ListView_S_Par.Items.Clear()
            ' A marked node without Tag "S" is rejected. Shunt results built further down carry
            ' Tag "S" and are accepted.
            Nachricht_short_text_dBuv = "no S-Parameter data selected !"
            Nachricht_full_text_dBuv = "no S-Parameter data selected !"
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        ' The label tells the user which source type the panel below will create.
        Welche_Quelle_Label.Text = "create model with : Voltage Dependent Voltage Source"

        ' Copies the local choice into the form-level field of the same name, so the node stays
        ' reachable on this form after the handler returns.
        Me.tmp_Knoten = tmp_Knoten

        ' übergeben der x-Daten fstart und fstop an die Eigenschaften der Quelle
        suche_aus_Daten_fstart_fstop_für_Quellen_Model_generierung(tmp_Knoten)

        '------------------------------------------------------------------------------------------------------
        ' die Eigenschaften der Quelle anzeigen
        AC_Model_Eigenschaften_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        ' The AC panel is shown only after the fstart/fstop values have been handed over by the
        ' call above.
        AC_Model_Eigenschaften_Panel.Visible = True
        '------------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Converts every marked parent to an RL model from its Y-parameter view. The next four
    ''' handlers repeat the same collection pattern and differ only in the conversion routine they
    ''' call.
    ''' </summary>
    Private Sub FromYParameterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromYParameterToolStripMenuItem.Click

        Dim Knoten As My_S_Parameter_Node
        ' The array always keeps one empty trailing slot. With no marked node it has length 1 with
        ' a Nothing entry. With two marked nodes, slots 0 and 1 are filled and UBound is 2.
        Dim tmp_Knoten(0) As My_S_Parameter_Node  ' die Nodes, die selektiert sind
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                tmp_Knoten(UBound(tmp_Knoten)) = Knoten
                ' Growing after each store keeps the trailing slot free for the next match, at the
                ' cost of copying the array each time.
                ReDim Preserve tmp_Knoten(UBound(tmp_Knoten) + 1)
            End If
        Next

        ' Only the first collected entry is checked for Nothing and for "no data". Because of the
        ' trailing slot, the loop bound UBound - 1 visits exactly the filled entries.
        If Not (tmp_Knoten(0) Is Nothing) AndAlso tmp_Knoten(0).Text <> "no data" Then
            For x As Integer = 0 To UBound(tmp_Knoten) - 1
                ' Every node is passed with the same fixed flag, the shared Knoten_ID_Nummer and
                ' 50, as in the sibling handlers.
                S_Parameter_in_RL_Parameter_aus_Y_Parameter(True, tmp_Knoten(x), Knoten_ID_Nummer, 50)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same marked-node collection as the RL-from-Y handler, but each node goes to the RL
    ''' conversion from Z parameters.
    ''' </summary>
    Private Sub FromZParameterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromZParameterToolStripMenuItem.Click

        Dim Knoten As My_S_Parameter_Node
        Dim tmp_Knoten(0) As My_S_Parameter_Node  ' die Nodes, die selektiert sind
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                tmp_Knoten(UBound(tmp_Knoten)) = Knoten
                ReDim Preserve tmp_Knoten(UBound(tmp_Knoten) + 1)
            End If
        Next

        If Not (tmp_Knoten(0) Is Nothing) AndAlso tmp_Knoten(0).Text <> "no data" Then
            For x As Integer = 0 To UBound(tmp_Knoten) - 1
                S_Parameter_in_RL_Parameter_aus_Z_Parameter(True, tmp_Knoten(x), Knoten_ID_Nummer, 50)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same collection pattern, but it produces RC models from Y parameters.
    ''' </summary>
    Private Sub FromYParameterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromYParameterToolStripMenuItem1.Click

        Dim Knoten As My_S_Parameter_Node
        Dim tmp_Knoten(0) As My_S_Parameter_Node  ' die Nodes, die selektiert sind
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                tmp_Knoten(UBound(tmp_Knoten)) = Knoten
                ReDim Preserve tmp_Knoten(UBound(tmp_Knoten) + 1)
            End If
        Next

        If Not (tmp_Knoten(0) Is Nothing) AndAlso tmp_Knoten(0).Text <> "no data" Then
            For x As Integer = 0 To UBound(tmp_Knoten) - 1
                S_Parameter_in_RC_Parameter_aus_Y_Parameter(True, tmp_Knoten(x), Knoten_ID_Nummer, 50)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same collection pattern, but it produces RC models from Z parameters.
    ''' </summary>
    Private Sub FromZParameterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromZParameterToolStripMenuItem1.Click

        Dim Knoten As My_S_Parameter_Node
        Dim tmp_Knoten(0) As My_S_Parameter_Node  ' die Nodes, die selektiert sind
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                tmp_Knoten(UBound(tmp_Knoten)) = Knoten
                ReDim Preserve tmp_Knoten(UBound(tmp_Knoten) + 1)
            End If
        Next

        If Not (tmp_Knoten(0) Is Nothing) AndAlso tmp_Knoten(0).Text <> "no data" Then
            For x As Integer = 0 To UBound(tmp_Knoten) - 1
                S_Parameter_in_RC_Parameter_aus_Z_Parameter(True, tmp_Knoten(x), Knoten_ID_Nummer, 50)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Converts every marked parent's S data into Z parameters, using the shared collection pattern
    ''' above.
    ''' </summary>
    Private Sub Berechne_Z_ParameterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Berechne_Z_ParameterToolStripMenuItem.Click

        ' die markierten Knoten-Nummer (oder die einzigen) aufsammeln
        Dim Knoten As My_S_Parameter_Node
        Dim tmp_Knoten(0) As My_S_Parameter_Node  ' die Nodes, die selektiert sind
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                tmp_Knoten(UBound(tmp_Knoten)) = Knoten
                ReDim Preserve tmp_Knoten(UBound(tmp_Knoten) + 1)
            End If
        Next

        If Not (tmp_Knoten(0) Is Nothing) AndAlso tmp_Knoten(0).Text <> "no data" Then
            For x As Integer = 0 To UBound(tmp_Knoten) - 1
                S_Parameter_in_Z_Parameter(True, tmp_Knoten(x), Knoten_ID_Nummer, 50)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Converts every marked parent's S data into Y parameters, using the shared collection pattern
    ''' above.
    ''' </summary>
    Private Sub Berechne_Y_ParameterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Berechne_Y_ParameterToolStripMenuItem.Click

        ' die markierten Knoten-Nummer (oder die einzigen) aufsammeln
        Dim Knoten As My_S_Parameter_Node
        Dim tmp_Knoten(0) As My_S_Parameter_Node  ' die Nodes, die selektiert sind
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                tmp_Knoten(UBound(tmp_Knoten)) = Knoten
                ReDim Preserve tmp_Knoten(UBound(tmp_Knoten) + 1)
            End If
        Next

        If Not (tmp_Knoten(0) Is Nothing) AndAlso tmp_Knoten(0).Text <> "no data" Then
            For x As Integer = 0 To UBound(tmp_Knoten) - 1
                S_Parameter_in_Y_Parameter(True, tmp_Knoten(x), Knoten_ID_Nummer, 50)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Turns a marked 2-port into a 1-port. It works out the impedance between the ports at each
    ''' frequency and re-expresses it as a reflection coefficient. The result is stored under a new
    ''' parent node whose single child holds every derived series and its min/max.
    ''' </summary>
    Private Sub Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem.Click

        ' ist ein S-Parameter Node selektiert ?
        Dim Knoten As My_S_Parameter_Node = Nothing
        ' The loop stops at the first marked parent.
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.Text = "no data" Then
                Exit Sub
            End If
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                Exit For
            End If
        Next

        ' Setting SelectedNode makes the later SelectedNode.Index lookups refer to the same parent
        ' as Knoten.
        TreeView_S_parameter.SelectedNode = Knoten
        Dim xx As Integer = Knoten.Index

        ' wie viele Ports gibt es, dies ist auch die Anzahl der Daten-Zeilen
        Dim Anzahl_Ports As Integer = CInt(Math.Sqrt(Knoten.GetNodeCount(0)))
        Dim PortNummer As Integer = Knoten.GetNodeCount(0) - 1

        ' wie viele Werte gibt es fuer fstart fstop je S-Parameter
        Dim Anzahl_Daten_j_S_Parameter As Integer = UBound(CType(Knoten.Nodes(0), My_S_Parameter_Node).x_data_Node)

        If Anzahl_Ports <> 2 Then
            MessageBox.Show("keine 2- Port Daten", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        ' The second dimension is one larger than the child count, so one spare column follows the
        ' copied Text/Tag pairs.
        Dim Port_Nummer(1, TreeView_S_parameter.Nodes(TreeView_S_parameter.SelectedNode.Index).Nodes.Count) As String
        ' ermittle die Nummer der Nodes 
        For j = 0 To TreeView_S_parameter.Nodes(TreeView_S_parameter.SelectedNode.Index).Nodes.Count - 1
            Port_Nummer(0, j) = TreeView_S_parameter.Nodes(TreeView_S_parameter.SelectedNode.Index).Nodes(j).Text
            Port_Nummer(1, j) = TreeView_S_parameter.Nodes(TreeView_S_parameter.SelectedNode.Index).Nodes(j).Tag
        Next


        ' The work runs on the UI thread, so explicit Refresh calls are needed to repaint the
        ' panel and label before the long loop starts.
        System.Threading.Thread.Sleep(100)
        Panel4.Refresh()

        ' in der Anzeige im Anzeige-Panel den Start und das Ende der Erzeugung der s/m1p ausgeben
        lbl_Fortschritt_S_Parameter.Top = 50
        lbl_Fortschritt_S_Parameter.Left = 10
        lbl_Fortschritt_S_Parameter.Height = 20
        lbl_Fortschritt_S_Parameter.Width = 500

        ProgressBar_S_Parameter.Top = lbl_Fortschritt_S_Parameter.Top + 25
        ProgressBar_S_Parameter.Left = 20
        ProgressBar_S_Parameter.Height = 10
        ProgressBar_S_Parameter.Width = 75


        lbl_Fortschritt_S_Parameter.Visible = True
        ProgressBar_S_Parameter.Visible = True

        System.Threading.Thread.Sleep(100)
        lbl_Fortschritt_S_Parameter.Text = "calculate S- Parameter start..."

        lbl_Fortschritt_S_Parameter.Refresh()

        ' die x-Achsendaten (fstart fstop) für jeden S-Port-Knoten übertragen nur für 2-Ports s21 s12 s11 s22
        Dim x_Achsenwerte(Anzahl_Daten_j_S_Parameter) As String
        Dim Nodes_x_Achsen_Daten_j_Port(3, Anzahl_Daten_j_S_Parameter) As String
        Dim Port_Zeiger() As Integer = {0, 1, 2, 0}
        Port_Zeiger(3) = 3
        Dim Hilfswert_i As Integer
        Dim S_Port_Knoten As My_S_Parameter_Node

        ' für die 2-Port Daten, also s11 s21 s12 s22
        Hilfswert_i = 0
        ' The row index follows child order. The loop below reads rows 0 to 3 as S11, S21, S12,
        ' S22, so the children must appear in that order.
        For Each S_Port_Knoten In Knoten.Nodes
            lbl_Fortschritt_S_Parameter.Text = "start, save Daten for : " & S_Port_Knoten.Text
            lbl_Fortschritt_S_Parameter.Refresh()
            For j = 0 To Anzahl_Daten_j_S_Parameter
                ' Frequencies are scaled by 1e6 and kept as strings, then divided back at the end.
                ' For example, 100 becomes "100000000" and then 100 again.
                x_Achsenwerte(j) = CDbl(S_Port_Knoten.x_data_Node(j)) * 1000000.0
                ' Each point becomes one "magnitude i phase" string, for example -3.5 and 45 give
                ' "-3.5i45". This is the form that Mag_dB_Phase_in_re_im_complex takes in.
                Nodes_x_Achsen_Daten_j_Port(Hilfswert_i, j) = S_Port_Knoten.y_data_Node_MAG_LOG(j).ToString & "i" & _
                                                              S_Port_Knoten.y_data_Node_Phase(j).ToString
            Next
            Hilfswert_i = Hilfswert_i + 1
        Next


        ' die Port-Daten zu einer x-Achse in Komplexe-Eingangswert umrechnen (S11, S21, S12, S22)
        ' die Port-Daten passend zu genau 1 x-Adchsen-Wert auslesen
        ' die Port-Daten sind nicht zur x-Achse synchronisiert

        Dim S11_Daten(1, UBound(x_Achsenwerte)) As String
        Dim S22_Daten(1, UBound(x_Achsenwerte)) As String
        ' Both strings encode the complex value 1 + 0i in the "re i im" form used by the complex
        ' helpers.
        Dim Parallel_Konstante As String = "1i0"
        Dim Unendlich_Ohm As String = "1i0"

        With ProgressBar_S_Parameter
            .Minimum = 0
            ' The maximum equals the point count, so every Value i set in the loop stays in range.
            .Maximum = UBound(x_Achsenwerte) + 1
        End With

        Dim Frequenz_Daten_MultiPort(UBound(x_Achsenwerte)) As Double

        Dim Reihen_Magnituden_Werte_dbV(UBound(x_Achsenwerte)) As Double
        Dim Reihen_Magnituden_Werte_LNV(UBound(x_Achsenwerte)) As Double
        Dim Reihen_Magnituden_Werte_dBm(UBound(x_Achsenwerte)) As Double
        Dim Reihen_Magnituden_Werte_dBpW(UBound(x_Achsenwerte)) As Double
        Dim Reihen_Phasen_Werte_GRAD(UBound(x_Achsenwerte)) As Double

        Dim Liste_MulitPort_Ausgabe As New ArrayList

        ' The extreme opposite start values make the first sample replace both the minimum and the
        ' maximum of each pair.
        Dim Max_Reihe_dBuV_Multiline As Decimal = -1000000000000000.0
        Dim Min_Reihe_dBuV_Multiline As Decimal = 1000000000000000.0

        Dim Max_Reihe_grad_Multiline As Decimal = -1000000000000000.0
        Dim Min_Reihe_grad_Multiline As Decimal = 1000000000000000.0

        Dim Max_Reihe_Volt_Lin_Multiline As Decimal = -1000000000000000.0
        Dim Min_Reihe_Volt_Lin_Multiline As Decimal = 1000000000000000.0

        Dim Max_Reihe_LNV_Multiline As Decimal = -1000000000000000.0
        Dim Min_Reihe_LNV_Multiline As Decimal = 1000000000000000.0

        Dim Max_Reihe_dBpW_Multiline As Decimal = -1000000000000000.0
        Dim Min_Reihe_dBpW_Multiline As Decimal = 1000000000000000.0

        Dim S11_dbV As String
        Dim S21_dbV As String
        Dim S12_dbV As String
        Dim S22_dbV As String

        Dim Y_Bar As String
        Dim Y_Ref_Fest As String

        ' The loop handles one frequency point per pass and reads all four S terms at the same
        ' index.
        For i = 0 To UBound(x_Achsenwerte)
            ' die laufende Prozess-Anzeige - ProgressBar_S_Parameter - forsetzen
            ProgressBar_S_Parameter.Value = i
            ProgressBar_S_Parameter.Refresh()
            ' DoEvents lets the window repaint the progress bar and handle input during the loop.
            My.Application.DoEvents()

            ' alle 4 - Ports eines Reihen-Index am UBOUND(x_Achsenwerte) auswerten
            S11_dbV = Nodes_x_Achsen_Daten_j_Port(0, i)
            S21_dbV = Nodes_x_Achsen_Daten_j_Port(1, i)
            S12_dbV = Nodes_x_Achsen_Daten_j_Port(2, i)
            S22_dbV = Nodes_x_Achsen_Daten_j_Port(3, i)

            ' umrechnen aus dBV gain phase in re im
            S11_dbV = Mag_dB_Phase_in_re_im_complex(S11_dbV)
            S21_dbV = Mag_dB_Phase_in_re_im_complex(S21_dbV)
            S12_dbV = Mag_dB_Phase_in_re_im_complex(S12_dbV)
            S22_dbV = Mag_dB_Phase_in_re_im_complex(S22_dbV)

            S11_Daten(0, i) = x_Achsenwerte(i)
            ' This computes the normalized S-to-Z transfer term, z = 2·S12 / ((1 − S11)(1 − S22) −
            ' S21·S12). For example, a shunt element with S11 = S22 = -1/3 and S21 = S12 = 2/3
            ' gives 4/3 over (16/9 − 4/9) = 1.
            Y_Bar = mul_complex("2i0", S12_dbV)
            Y_Ref_Fest = sub_complex(mul_complex(sub_complex(Unendlich_Ohm, S11_dbV), sub_complex(Unendlich_Ohm, S22_dbV)), mul_complex(S21_dbV, S12_dbV))
            S11_Daten(1, i) = div_complex(Y_Bar, Y_Ref_Fest)
            ' Normierung auf den Z0 Widerstand, im Programm ist die Normierung auf 1 Ohm eingestellt
            S11_Daten(1, i) = mul_complex(Parallel_Konstante, S11_Daten(1, i))

            ' The code turns z into a 1-port reflection, Γ = (z − 1)/(z + 1). With z = 1, Γ = 0;
            ' with z = 0, Γ = -1.
            Y_Bar = sub_complex(S11_Daten(1, i), "1i0")
            Y_Ref_Fest = add_complex(S11_Daten(1, i), "1i0")
            S22_Daten(0, i) = x_Achsenwerte(i)
            S22_Daten(1, i) = div_complex(Y_Bar, Y_Ref_Fest)
            ' Converts the result back to "dB i phase" form, so nur_Mag and nur_phase can split
            ' it.
            S22_Daten(1, i) = re_im_nach_Mag_dB_Phase_Complex(S22_Daten(1, i))

            Frequenz_Daten_MultiPort(i) = CDbl(S22_Daten(0, i)) / 1000000.0
            Reihen_Magnituden_Werte_dbV(i) = nur_Mag(S22_Daten(1, i))
            Reihen_Phasen_Werte_GRAD(i) = nur_phase(S22_Daten(1, i))
            ' Linear magnitude is 10^(dB/20), so -6 dB gives about 0.501.
            Reihen_Magnituden_Werte_LNV(i) = 10 ^ (CDbl((nur_Mag(S22_Daten(1, i)))) / 20)
            ' These two arrays receive the real and imaginary parts of Γ and later become the
            ' child's RE and IM series.
            Reihen_Magnituden_Werte_dBm(i) = Mag_dB_Phase_in_re_complex(CDbl(nur_Mag(S22_Daten(1, i))) & "i" & CDbl(nur_phase(S22_Daten(1, i))))
            Reihen_Magnituden_Werte_dBpW(i) = Mag_dB_Phase_in_im_complex(CDbl(nur_Mag(S22_Daten(1, i))) & "i" & CDbl(nur_phase(S22_Daten(1, i))))
            ' Each text line holds frequency, magnitude and phase, separated by tabs. The list
            ' becomes the new parent's data lines.
            Liste_MulitPort_Ausgabe.Add(CDbl(S22_Daten(0, i)) / 1000000.0 & vbTab & CDbl(nur_Mag(S22_Daten(1, i))) & vbTab & CDbl(nur_phase(S22_Daten(1, i))))
            ' die Max und Min Werte eines Multi Dateien Ports suchen
            If Reihen_Magnituden_Werte_dbV(i) < Min_Reihe_dBuV_Multiline Then
                Min_Reihe_dBuV_Multiline = Reihen_Magnituden_Werte_dbV(i)
            End If
            If Reihen_Magnituden_Werte_dbV(i) > Max_Reihe_dBuV_Multiline Then
                Max_Reihe_dBuV_Multiline = Reihen_Magnituden_Werte_dbV(i)
            End If

            If Reihen_Phasen_Werte_GRAD(i) < Min_Reihe_grad_Multiline Then
                Min_Reihe_grad_Multiline = Reihen_Phasen_Werte_GRAD(i)
            End If
            If Reihen_Phasen_Werte_GRAD(i) > Max_Reihe_grad_Multiline Then
                Max_Reihe_grad_Multiline = Reihen_Phasen_Werte_GRAD(i)
            End If

            If Reihen_Magnituden_Werte_LNV(i) < Min_Reihe_Volt_Lin_Multiline Then
                Min_Reihe_Volt_Lin_Multiline = Reihen_Magnituden_Werte_LNV(i)
            End If
            If Reihen_Magnituden_Werte_LNV(i) > Max_Reihe_Volt_Lin_Multiline Then
                Max_Reihe_Volt_Lin_Multiline = Reihen_Magnituden_Werte_LNV(i)
            End If

            ' This min/max pair follows the Reihen_Magnituden_Werte_dBm series, which is later
            ' stored as the RE range.
            If Reihen_Magnituden_Werte_dBm(i) < Min_Reihe_LNV_Multiline Then
                Min_Reihe_LNV_Multiline = Reihen_Magnituden_Werte_dBm(i)
            End If
            If Reihen_Magnituden_Werte_dBm(i) > Max_Reihe_LNV_Multiline Then
                Max_Reihe_LNV_Multiline = Reihen_Magnituden_Werte_dBm(i)
            End If

            If Reihen_Magnituden_Werte_dBpW(i) < Min_Reihe_dBpW_Multiline Then
                Min_Reihe_dBpW_Multiline = Reihen_Magnituden_Werte_dBpW(i)
            End If
            If Reihen_Magnituden_Werte_dBpW(i) > Max_Reihe_dBpW_Multiline Then
                Max_Reihe_dBpW_Multiline = Reihen_Magnituden_Werte_dBpW(i)
            End If
        Next
        ' end der Schleife - Synchronisieren der Ports an jedem X-Wert
        System.Threading.Thread.Sleep(50)
        lbl_Fortschritt_S_Parameter.Text = "calculate S- Parameter end..."
        lbl_Fortschritt_S_Parameter.Refresh()
        System.Threading.Thread.Sleep(750)
        ProgressBar_S_Parameter.Visible = False
        lbl_Fortschritt_S_Parameter.Visible = False

        Nachrichten_ListView_S_Par.Items.Clear()

        Dim Parameter_Anzahl As Integer = 0
        ' Counts the direct children of every parent. The colour choice below starts from this
        ' total.
        For Each Eltern_Knoten As Object In TreeView_S_parameter.Nodes
            Parameter_Anzahl = Parameter_Anzahl + Eltern_Knoten.GetNodeCount(False)
        Next

        ' den 1-Port Shunt als eigenen oberen Elternknoten einfügen
        Dim Shunt_Knoten_neu As New My_S_Parameter_Node
        ' The new parent carries Tag "S", so the voltage-source handler accepts it.
        Shunt_Knoten_neu.Text = "S1P_shunt_from_" & Knoten.Text
        Shunt_Knoten_neu.Name = "Umgewandelt nach S1P aus : " & Knoten.Name
        Shunt_Knoten_neu.S_param_Daten_Typ = "S"
        Shunt_Knoten_neu.Tag = "S"
        Shunt_Knoten_neu.S_param_data_Node_Kopfzeilen = Nothing
        Shunt_Knoten_neu.S_param_data_Node_Datenzeilen = Liste_MulitPort_Ausgabe
        Shunt_Knoten_neu.SelectedImageIndex = 0
        Shunt_Knoten_neu.ImageIndex = 0
        TreeView_S_parameter.Nodes.Add(Shunt_Knoten_neu)
        ' Clearing SelectedNode leaves marking to the BackColor rule only.
        TreeView_S_parameter.SelectedNode = Nothing

        ' Start value one below the child total. The increment below brings it to the total and
        ' wraps to 0 past the palette end. For example, 9 children with a palette UBound of 7 give
        ' index 0.
        Dim Farben_zeiger As Int32 = Parameter_Anzahl - 1
        Dim S11_neu_Knoten As New My_S_Parameter_Node
        S11_neu_Knoten.Text = "S1,1"
        S11_neu_Knoten.Name = "S11"
        S11_neu_Knoten.Tag = "S"
        ' Arrays are reference types, so the node shares these arrays instead of getting copies.
        S11_neu_Knoten.x_data_Node = Frequenz_Daten_MultiPort
        S11_neu_Knoten.y_data_Node_MAG_LOG = Reihen_Magnituden_Werte_dbV
        S11_neu_Knoten.y_data_Node_Phase = Reihen_Phasen_Werte_GRAD
        S11_neu_Knoten.y_data_Node_MAG_Lin = Reihen_Magnituden_Werte_LNV
        S11_neu_Knoten.y_data_Node_RE = Reihen_Magnituden_Werte_dBm
        S11_neu_Knoten.y_data_Node_IM = Reihen_Magnituden_Werte_dBpW

        S11_neu_Knoten.y_max_data_Node_MAG_LOG = Max_Reihe_dBuV_Multiline
        S11_neu_Knoten.y_max_data_Node_Phase = Max_Reihe_grad_Multiline
        S11_neu_Knoten.y_max_data_Node_MAG_LIN = Max_Reihe_Volt_Lin_Multiline
        S11_neu_Knoten.y_max_data_Node_RE = Max_Reihe_LNV_Multiline
        S11_neu_Knoten.y_max_data_Node_IM = Max_Reihe_dBpW_Multiline

        S11_neu_Knoten.y_min_data_Node_MAG_LOG = Min_Reihe_dBuV_Multiline
        S11_neu_Knoten.y_min_data_Node_Phase = Min_Reihe_grad_Multiline
        S11_neu_Knoten.y_min_data_Node_MAG_LIN = Min_Reihe_Volt_Lin_Multiline
        S11_neu_Knoten.y_min_data_Node_RE = Min_Reihe_LNV_Multiline
        S11_neu_Knoten.y_min_data_Node_IM = Min_Reihe_dBpW_Multiline

        ' für jeden Knoten eine neue Farbe, Art und Dicke wählen
        Farben_zeiger = Farben_zeiger + 1
        If Farben_zeiger > UBound(Linien_Farben_S_Parameter) Then Farben_zeiger = 0
        S11_neu_Knoten.S_param_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(Farben_zeiger)
        S11_neu_Knoten.S_param_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(Farben_zeiger)
        S11_neu_Knoten.S_param_data_Node_Strich_Art = Linien_Art_S_Parameter(Farben_zeiger)

        S11_neu_Knoten.SelectedImageIndex = 0
        S11_neu_Knoten.ImageIndex = 0

        ' Relies on the parent added above being the last top-level node, because Nodes.Add
        ' appends to the end of the collection.
        TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes.Add(S11_neu_Knoten)
        TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Expand()

        TreeView_S_parameter.SelectedNode = Nothing

    End Sub

    Private Sub save_file_ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_file_ToolStripMenuItem1.Click
        ' Hands an empty string to Speicher_in_Touchstone; the meaning of the argument lies inside
        ' that routine.
        Speicher_in_Touchstone("")
    End Sub

    Private Sub erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1_Click _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1.Click
        ' Sizes the input form and shows only its start panel. ShowDialog blocks until the user
        ' closes the form.
        Container_S_Parameter_Eingaben.Width = 340
        Container_S_Parameter_Eingaben.Height = 180

        Container_S_Parameter_Eingaben.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Visible = False
        Container_S_Parameter_Eingaben.Container_fuer_Eingabe_sNp_Daten_Panel1.Visible = False
        Container_S_Parameter_Eingaben.Start_sNp_Panel1.Visible = True
        Container_S_Parameter_Eingaben.Start_sNp_Panel1.Dock = DockStyle.Fill
        Container_S_Parameter_Eingaben.ShowDialog()

    End Sub

    ''' <summary>
    ''' Removes every marked parent node. If the tree ends up empty, the "no data" placeholder is
    ''' put back.
    ''' </summary>
    Private Sub DeleteSParameterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteSParameterToolStripMenuItem.Click

        ' ist ein S-Parameter Knoten selektiert ?
        Dim Knoten As My_S_Parameter_Node
        ' A placeholder anywhere in the tree means there is nothing to delete.
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.Text = "no data" Then
                Exit Sub
            End If
        Next
GeheZuWeiter:
        ' Knoten im TreeView_S_parameter löschen -------------------------------------
        For Each Knoten In TreeView_S_parameter.Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                Knoten.Remove()
                ' Enumeration restarts after each removal, because the collection changed under
                ' the For Each. With two marked nodes there are three passes: two that each remove
                ' a node and one that finds none.
                GoTo GeheZuWeiter
            End If
        Next
        System.Threading.Thread.Sleep(10)
        ' The placeholder's Text "no data" is what the other handlers test to recognise an empty
        ' tree.
        If TreeView_S_parameter.Nodes.Count = 0 Then
            Dim Start_Knoten As New My_S_Parameter_Node
            Start_Knoten.SelectedImageIndex = 0
            Start_Knoten.ImageIndex = 0
            Start_Knoten.Name = "start_Node"
            Start_Knoten.Text = "no data"
            Start_Knoten.Tag = "no data"
            TreeView_S_parameter.Nodes.Add(Start_Knoten)
        End If

    End Sub

End Class
