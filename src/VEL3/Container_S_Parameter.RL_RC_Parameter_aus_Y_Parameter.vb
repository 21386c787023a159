Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts the S-parameter children of a node into per-frequency resistance and reactive
    ''' values through the admittance matrix, then adds the result as an "RL" node. Ziel_impedanz is
    ''' the reference impedance. Zero makes 1/Ziel_impedanz infinite.
    ''' </summary>
    Sub S_Parameter_in_RL_Parameter_aus_Y_Parameter(ByVal soll_Knoten_erzeugt_werden As Boolean, ByVal Knoten_mit_Daten As My_S_Parameter_Node, ByVal Knoten_iD_Nummer As Integer, _
                                                    ByVal Ziel_impedanz As Double)

        ' S-Parameter_in RL- Parameter aus Y_parameter(berchnen          Siemens = 1 / Ohm

        Dim Akt_Kn_su As My_S_Parameter_Node

        Dim anz_frequenz_punkte As Integer

        ' True is a call that clears the messages, requires Tag "S" and passes True with id 0 to
        ' the node creator. False skips the clearing and the check and passes Knoten_iD_Nummer
        ' instead.
        If soll_Knoten_erzeugt_werden = True Then

            ' Nachrichten_ListView zurücksetzen

            Nachrichten_ListView_S_Par.Items.Clear()


            ' Tag is compared late bound to "S". Any other tag logs an error message with symbol 5
            ' and leaves before any calculation.
            If Knoten_mit_Daten.Tag <> "S" Then

                Nachricht_short_text_dBuv = "no S- Parameter selected"
                Nachricht_full_text_dBuv = "no S- Parameter selected"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Exit Sub
            End If


            Akt_Kn_su = Knoten_mit_Daten

            ' Unterknoten X_dataNode
            ' Unterknoten Y_dataNode_re
            ' Unterknoten Y_datanode_im

            TreeView_S_parameter.SelectedNode = Akt_Kn_su


        Else

            ' erzeuge einen Knoten "hinten" mit berechneten S-Parametern


            Akt_Kn_su = Knoten_mit_Daten


            ' The counts and the child loop below read SelectedNode, so it must point at the data
            ' node here as well.
            TreeView_S_parameter.SelectedNode = Knoten_mit_Daten

        End If

        ' Fortschrittsbalken aufbauen

        ' Label Fortschritt aufbauen

        Dim aktiv_Sweep_Knoten_dBuV As My_S_Parameter_Node
        ' Only the first child sizes the arrays. Its x_data_Node upper bound becomes the last
        ' frequency index for all children, so every child needs at least that many points. The
        ' node needs at least one child.
        aktiv_Sweep_Knoten_dBuV = Akt_Kn_su.FirstNode

        System.Threading.Thread.Sleep(100)
        ' Refresh paints at once, because the UI thread stays busy in this method and would
        ' otherwise not repaint until it returns.
        Panel4.Refresh()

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
        lbl_Fortschritt_S_Parameter.Text = "calculation RL- Parameter start.."
        lbl_Fortschritt_S_Parameter.Refresh()

'#######################################################################################################################################
        ' Fortschritt ende

        ' Anzahl der Sweep- Knoten zählen

        Dim anz_y_messpunkte As Integer  ' anz_messpunkte = Datenknoten
        Dim anzahl_messreihen As Integer
        ' Both counts read SelectedNode, not Akt_Kn_su, so the selection set above must stay on
        ' the data node. anz_y_messpunkte is the last child index. anzahl_messreihen is the square
        ' root of the child count, rounded to Integer, so 4 children give a 2x2 matrix. The child
        ' count must be a perfect square for every matrix entry to be written at each frequency
        ' point.
        anz_y_messpunkte = TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
        ' Anzahl der Spalten bei der S-Matrix

        anzahl_messreihen = Math.Sqrt(TreeView_S_parameter.SelectedNode.GetNodeCount(False))

        ' anzahl der Daten in einzelnen
        anz_frequenz_punkte = UBound(aktiv_Sweep_Knoten_dBuV.x_data_Node)
        Dim frequenz As Integer  ' frequenz
        Dim m_zeile As Integer ' zeile
        Dim n_spalte As Integer  ' spalte
        Dim x_zaehler As Integer

        ' y_werte, Anzahl Frequenzpunkte, Anzahl Y-Kurven, Realteil und Imaginärteil
        Dim y_pegel(anz_frequenz_punkte, anz_y_messpunkte, 1) As Decimal
        ' ags_wert, Achse[frequenzpunkt, 0] enthält Messwert   amg_pegel(y_werte, Anzahl Frequenzpunkte, Anzahl Y-Kurven, Y_RE, Y_IM, RL_Ser_parallel, L, C)
        Dim ags_pegel(anz_frequenz_punkte, anz_y_messpunkte, 4) As Decimal

        ' x-Werte, Anzahl frequenzwetre Frequenzpunkte 
        Dim x_werte(anz_frequenz_punkte) As Decimal

        Dim c_S_Matrix As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        Dim my_Complex As System.Numerics.Complex
        my_Complex = New System.Numerics.Complex(1 * 10 ^ 0, 0 * 10 ^ 0)
        Dim c_Eins_Matrix As MathNet.Numerics.LinearAlgebra.Complex32.Matrix

        ' Holds Y = (1/Ziel_impedanz)·(I+S)^-1·(I-S), the admittance matrix for a common reference
        ' impedance. It is declared Object, so the (m, n) indexing and .Real/.Imaginary below are
        ' late bound. One-port example with Ziel_impedanz 50: S = 0 gives Y = 0.02 S, and S = 1
        ' gives Y = 0.
        Dim my_result_Y As Object
        Dim omega As Double

        ' damit alle Unterknoten, also die S-Parameter_Knoten (ebenso Y- z- g- h- , ABCD- Parameter eingelesen werden wird va geloopt
        ' das heißt die Nodes in S- Parameter_(Sweeps) kann nur mit xData_Node.Count-1 zugegriffen weredn
        Dim i_y As Integer
        i_y = 0

        For Each aktiv_Sweep_Knoten_dBuV In TreeView_S_parameter.SelectedNode.Nodes
            ' Sprung in den Sweep_Knoten= Unterknoten des aktiv_dBuV_Knotens
            '#######################################################################################################
            ' Datenfelder ermitteln mit xData_Knoten
            ' Unterknoten A(x_data_Node)   Unterknoten B(y_data_Node)

            ' Pegel holen
            For frequenz = 0 To anz_frequenz_punkte
                ' x_werte is rewritten for each child, so the frequencies of the last child
                ' remain. All children are taken to share one frequency grid.
                x_werte(frequenz) = aktiv_Sweep_Knoten_dBuV.x_data_Node(frequenz)
                ' Y Messpunkte
                y_pegel(frequenz, i_y, 0) = aktiv_Sweep_Knoten_dBuV.y_data_Node_RE(frequenz)
                y_pegel(frequenz, i_y, 1) = aktiv_Sweep_Knoten_dBuV.y_data_Node_IM(frequenz)
            Next
            ' i_y counts the children and runs up to anz_y_messpunkte, the upper bound of the
            ' second index of y_pegel.
            i_y = i_y + 1

        Next


      
        ' 2.Schritt : Berechnung der S-Parameter als komplexe _Matrix
        ' Berechnung über eine Schleife für jeden frequenzpunkt.( ist Matrix_*_Vektor) Impedanz
        ' Initialisierung der Matrizen

        ' S-Matrix anlegen


        c_S_Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(anzahl_messreihen, anzahl_messreihen)
        ' c_S_Matrix starts with random values, but a square child count overwrites every entry at
        ' each frequency point. c_Eins_Matrix is the identity of the same size.
        c_Eins_Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(anzahl_messreihen, anzahl_messreihen, my_Complex)

        ' Punkte ProgressBar aufbauen
        ProgressBar_S_Parameter.Minimum = 0
        ' UBound of the first dimension equals anz_frequenz_punkte, so Value = frequenz stays
        ' within Minimum..Maximum.
        ProgressBar_S_Parameter.Maximum = UBound(y_pegel)  ' muss eigentlich die Spannunsmatrix.der _punkte sein (:2)

        ' Loopen über alle frequenzpunkte
        For frequenz = 0 To anz_frequenz_punkte
            ' Lets the form repaint and handle input between points, so other event handlers can
            ' run while the calculation is still in progress.
            My.Application.DoEvents()


            ' die y Werte in die c_S_Matrix bringen

            m_zeile = 0
            n_spalte = 0
            For x_zaehler = 0 To UBound(y_pegel, 2)
                'und jetzt die eigentliche Berechnung
                Dim l_Y_Complex As New System.Numerics.Complex(y_pegel(frequenz, x_zaehler, 0), y_pegel(frequenz, x_zaehler, 1))
                ' Fills S column by column. The row index advances and wraps after
                ' anzahl_messreihen entries, and then the column advances. With 4 children,
                ' children 0..3 land at (0,0), (1,0), (0,1), (1,1), so the child order fixes which
                ' S entry each curve becomes.
                c_S_Matrix(m_zeile, n_spalte) = l_Y_Complex


                ' nächste Spalte 
                If (x_zaehler + 1) Mod (anzahl_messreihen) = 0 Then
                    ' neue Zeile 
                    m_zeile = 0
                    n_spalte = n_spalte + 1
                Else
                    ' nächste Spalte 
                    m_zeile = m_zeile + 1
                End If
            Next

            ' Matrixberchnungsformel

            my_result_Y = 1 / Ziel_impedanz * (c_Eins_Matrix + c_S_Matrix).Inverse * (c_Eins_Matrix - c_S_Matrix)


            ' die ReZ und ImZ Werte in das ags_pegel[] zurückschreiben         ReZ = I_IM /(w*L) oder ImZ=-I_RE / (w*C)
            ' der result ist eine komplexe Matrix_

            m_zeile = 0
            n_spalte = 0
            ' x values are scaled by 10^6 before taking omega = 2·pi·f. For example, 100 gives
            ' about 6.283e8 rad/s. A zero frequency makes omega zero, so the divisions below give
            ' infinite or NaN values.
            omega = 2 * Math.PI * x_werte(frequenz) * 10 ^ 6  ' f * Kreiszahl
            ' loopen über alle y_Messwerte
            Try
                ' Walks the result matrix in the same column order as the fill loop, so x_zaehler
                ' in ags_pegel matches the child index in y_pegel.
                For x_zaehler = 0 To UBound(y_pegel, 2)
                    'und jetzt die eigentliche Berechnung

                    ' Admittanz Impedance

                    ' Prüfung auf NAn oder infiy Fehler zur Vermeidung einer Exception
                    If Double.IsNaN(my_result_Y(m_zeile, n_spalte).Real) Or Double.IsNaN(my_result_Y(m_zeile, n_spalte).Imaginary) Then
                        ' A NaN from the inverse marks the entry with 1e21 in column 0 and zeros
                        ' elsewhere. The point stays in the result, and a warning names the S
                        ' index as row+1, column+1.
                        ags_pegel(frequenz, x_zaehler, 0) = 1000000000000000000000D
                        ags_pegel(frequenz, x_zaehler, 1) = 0 ' Y_IM
                        ags_pegel(frequenz, x_zaehler, 2) = 0 ' RL_include_RP
                        ags_pegel(frequenz, x_zaehler, 3) = 0 ' RL_seriell
                        ags_pegel(frequenz, x_zaehler, 4) = 0 ' RL_ser_parallel

                        ' Short and full texts are the same. The frequency is passed back scaled
                        ' by 10^6.
                        Nachricht_short_text_dBuv = "Matrix Singular ! für : S" & m_zeile + 1 & n_spalte + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(x_werte(frequenz) * 10 ^ 6)
                        Nachricht_full_text_dBuv = "Matrix Singular ! für : S" & m_zeile + 1 & n_spalte + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(x_werte(frequenz) * 10 ^ 6)
                        Nachricht_symbol_dBuv = 4
                        Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Else
                        Dim b_Complex_y As New System.Numerics.Complex(my_result_Y(m_zeile, n_spalte).Real, my_result_Y(m_zeile, n_spalte).Imaginary)

                        ags_pegel(frequenz, x_zaehler, 0) = 1 / Math.Abs(b_Complex_y.Real) ' Rp
                        ' Lp = 1/(|Im(Y)|·omega) for a negative (inductive) Im(Y); otherwise 1e-21
                        ' stands in. Example: Im(Y) = -0.01 S at 100 gives about 1.59e-7.
                        If b_Complex_y.Imaginary / omega < 0 Then
                            ags_pegel(frequenz, x_zaehler, 1) = 1 / (Math.Abs(b_Complex_y.Imaginary) * omega)
                        Else
                            ags_pegel(frequenz, x_zaehler, 1) = 10 ^ -21
                        End If
                        ' Columns 2 and 3 hold |Re(Y)|, and column 4 copies column 1.
                        ags_pegel(frequenz, x_zaehler, 2) = Math.Abs(b_Complex_y.Real) ' RL parallel-> Rv
                        ags_pegel(frequenz, x_zaehler, 3) = Math.Abs(b_Complex_y.Real) ' RL seriell -> Rs
                        ags_pegel(frequenz, x_zaehler, 4) = ags_pegel(frequenz, x_zaehler, 1) ' ser- parallel

                    End If
                    ' nächste Spalte 
                    If (x_zaehler + 1) Mod (anzahl_messreihen) = 0 Then
                        ' neue Zeile 
                        m_zeile = 0
                        n_spalte = n_spalte + 1
                    Else
                        ' nächste Spalte 
                        m_zeile = m_zeile + 1
                    End If

                Next

            Catch ex As Exception

                ' Any exception at this frequency discards the values already written for it and
                ' copies every entry from the previous frequency point, then logs one warning with
                ' the frequency index. Infinite or very large Double values that fail conversion
                ' to Decimal end up here. At the first point nothing is copied.
                For x_zaehler = 0 To If(frequenz > 0, UBound(y_pegel, 2), -1)
                    ags_pegel(frequenz, x_zaehler, 0) = ags_pegel(frequenz - 1, x_zaehler, 0)  ' Rp
                    ags_pegel(frequenz, x_zaehler, 1) = ags_pegel(frequenz - 1, x_zaehler, 1) ' Y_IM
                    ags_pegel(frequenz, x_zaehler, 2) = ags_pegel(frequenz - 1, x_zaehler, 2) ' RL_include_RP
                    ags_pegel(frequenz, x_zaehler, 3) = ags_pegel(frequenz - 1, x_zaehler, 3) ' RL_seriell
                    ags_pegel(frequenz, x_zaehler, 4) = ags_pegel(frequenz - 1, x_zaehler, 4) ' RL_ser_parallel


                    ' nächste Spalte 
                    If (x_zaehler + 1) Mod (anzahl_messreihen) = 0 Then
                        ' neue Zeile 
                        m_zeile = 0
                        n_spalte = n_spalte + 1
                    Else
                        ' nächste Spalte 
                        m_zeile = m_zeile + 1
                    End If
                Next


                ' Reports the frequency index, not a source line.
                Nachricht_short_text_dBuv = "division durch null in line  " & "! " & frequenz
                Nachricht_full_text_dBuv = "division durch null in line  " & "! " & frequenz
                Nachricht_symbol_dBuv = 4
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try

            ProgressBar_S_Parameter.Value = frequenz
            ProgressBar_S_Parameter.Refresh()

        Next


        ' neuen Knoten erzeugen
        System.Threading.Thread.Sleep(50)
        lbl_Fortschritt_S_Parameter.Text = "calculation RL- Parameter end.."
        lbl_Fortschritt_S_Parameter.Refresh()
        System.Threading.Thread.Sleep(50)
        ProgressBar_S_Parameter.Visible = False
        lbl_Fortschritt_S_Parameter.Visible = False

        If soll_Knoten_erzeugt_werden = True Then

            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Akt_Kn_su, x_werte, ags_pegel, "RL", anzahl_messreihen, "Y", True, 0, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing

        Else

            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Akt_Kn_su, x_werte, ags_pegel, "RL", anzahl_messreihen, "Y", False, Knoten_iD_Nummer, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing

        End If
        TreeView_S_parameter.Focus()
        TreeView_S_parameter.SelectedNode = Nothing

    End Sub


    ''' <summary>
    ''' Same steps as the RL routine. Only the rule for column 1, the label text and the "RC" node
    ''' type differ.
    ''' </summary>
    Sub S_Parameter_in_RC_Parameter_aus_Y_Parameter(ByVal soll_Knoten_erzeugt_werden As Boolean, ByVal Knoten_mit_Daten As My_S_Parameter_Node, ByVal Knoten_iD_Nummer As Integer, _
                                                    ByVal Ziel_impedanz As Double)

        ' S-Parameter_in RC- Parameter aus Y_parameter(berchnen          Siemens = 1 / Ohm

        Dim Akt_Kn_su As My_S_Parameter_Node

        Dim anz_frequenz_punkte As Integer

        If soll_Knoten_erzeugt_werden = True Then

            ' Nachrichten_ListView zurücksetzen

            Nachrichten_ListView_S_Par.Items.Clear()


            ' Any Tag other than "S" logs an error with symbol 5 and leaves before any
            ' calculation.
            If Knoten_mit_Daten.Tag <> "S" Then

                Nachricht_short_text_dBuv = "no S- Parameter selected"
                Nachricht_full_text_dBuv = "no S- Parameter selected"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Exit Sub
            End If


            Akt_Kn_su = Knoten_mit_Daten

            ' Unterknoten X_dataNode
            ' Unterknoten Y_dataNode_re
            ' Unterknoten Y_datanode_im

            TreeView_S_parameter.SelectedNode = Akt_Kn_su


        Else

            ' erzeuge einen Knoten "hinten" mit berechneten S-Parametern


            Akt_Kn_su = Knoten_mit_Daten


            ' The counts and the child loop below read SelectedNode, so it must point at the data
            ' node here as well.
            TreeView_S_parameter.SelectedNode = Knoten_mit_Daten

        End If

        ' Fortschrittsbalken aufbauen

        ' Label Fortschritt aufbauen

        Dim aktiv_Sweep_Knoten_dBuV As My_S_Parameter_Node
        aktiv_Sweep_Knoten_dBuV = Akt_Kn_su.FirstNode

        System.Threading.Thread.Sleep(100)
        Panel4.Refresh()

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
        lbl_Fortschritt_S_Parameter.Text = "calculation RC- Parameter start.." & Knoten_mit_Daten.Text
        lbl_Fortschritt_S_Parameter.Refresh()

        '#######################################################################################################################################
        ' Fortschritt ende

        ' Anzahl der Sweep- Knoten zählen

        Dim anz_y_messpunkte As Integer  ' anz_messpunkte = Datenknoten
        Dim anzahl_messreihen As Integer
        ' Last child index and square-root matrix size, as in the RL routine. The child count must
        ' be a perfect square.
        anz_y_messpunkte = TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
        ' Anzahl der Spalten bei der S-Matrix

        anzahl_messreihen = Math.Sqrt(TreeView_S_parameter.SelectedNode.GetNodeCount(False))

        ' anzahl der Daten in einzelnen
        anz_frequenz_punkte = UBound(aktiv_Sweep_Knoten_dBuV.x_data_Node)
        Dim frequenz As Integer  ' frequenz
        Dim m_zeile As Integer ' zeile
        Dim n_spalte As Integer  ' spalte
        Dim x_zaehler As Integer

        ' y_werte, Anzahl Frequenzpunkte, Anzahl Y-Kurven, Realteil und Imaginärteil
        Dim y_pegel(anz_frequenz_punkte, anz_y_messpunkte, 1) As Decimal
        ' ags_wert, Achse[frequenzpunkt, 0] enthält Messwert   amg_pegel(y_werte, Anzahl Frequenzpunkte, Anzahl Y-Kurven, Y_RE, Y_IM, RL_Ser_parallel, L, C)
        Dim ags_pegel(anz_frequenz_punkte, anz_y_messpunkte, 4) As Decimal

        ' x-Werte, Anzahl frequenzwetre Frequenzpunkte 
        Dim x_werte(anz_frequenz_punkte) As Decimal

        Dim c_S_Matrix As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        Dim my_Complex As System.Numerics.Complex
        my_Complex = New System.Numerics.Complex(1 * 10 ^ 0, 0 * 10 ^ 0)
        Dim c_Eins_Matrix As MathNet.Numerics.LinearAlgebra.Complex32.Matrix

        Dim my_result_Y As Object
        Dim omega As Double

        ' damit alle Unterknoten, also die S-Parameter_Knoten (ebenso Y- z- g- h- , ABCD- Parameter eingelesen werden wird va geloopt
        ' das heißt die Nodes in S- Parameter_(Sweeps) kann nur mit xData_Node.Count-1 zugegriffen weredn
        Dim i_y As Integer
        i_y = 0

        ' The last child's frequencies remain in x_werte. Children fill the S matrix in column
        ' order.
        For Each aktiv_Sweep_Knoten_dBuV In TreeView_S_parameter.SelectedNode.Nodes
            ' Sprung in den Sweep_Knoten= Unterknoten des aktiv_dBuV_Knotens
            '#######################################################################################################
            ' Datenfelder ermitteln mit xData_Knoten
            ' Unterknoten A(x_data_Node)   Unterknoten B(y_data_Node)

            ' Pegel holen
            For frequenz = 0 To anz_frequenz_punkte
                x_werte(frequenz) = aktiv_Sweep_Knoten_dBuV.x_data_Node(frequenz)
                ' Y Messpunkte
                y_pegel(frequenz, i_y, 0) = aktiv_Sweep_Knoten_dBuV.y_data_Node_RE(frequenz)
                y_pegel(frequenz, i_y, 1) = aktiv_Sweep_Knoten_dBuV.y_data_Node_IM(frequenz)
            Next
            i_y = i_y + 1

        Next

        ' 2.Schritt : Berechnung der S-Parameter als komplexe _Matrix
        ' Berechnung über eine Schleife für jeden frequenzpunkt.( ist Matrix_*_Vektor) Impedanz
        ' Initialisierung der Matrizen

        ' S-Matrix anlegen


        c_S_Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(anzahl_messreihen, anzahl_messreihen)
        c_Eins_Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(anzahl_messreihen, anzahl_messreihen, my_Complex)

        ' Punkte ProgressBar aufbauen
        ProgressBar_S_Parameter.Minimum = 0
        ' Matches the loop range 0..anz_frequenz_punkte.
        ProgressBar_S_Parameter.Maximum = UBound(y_pegel)  ' muss eigentlich die Spannunsmatrix.der _punkte sein (:2)

        ' Loopen über alle frequenzpunkte
        For frequenz = 0 To anz_frequenz_punkte
            ' Other event handlers can run between frequency points.
            My.Application.DoEvents()


            ' die y Werte in die c_S_Matrix bringen

            m_zeile = 0
            n_spalte = 0
            For x_zaehler = 0 To UBound(y_pegel, 2)
                'und jetzt die eigentliche Berechnung
                Dim l_Y_Complex As New System.Numerics.Complex(y_pegel(frequenz, x_zaehler, 0), y_pegel(frequenz, x_zaehler, 1))
                c_S_Matrix(m_zeile, n_spalte) = l_Y_Complex


                ' nächste Spalte 
                If (x_zaehler + 1) Mod (anzahl_messreihen) = 0 Then
                    ' neue Zeile 
                    m_zeile = 0
                    n_spalte = n_spalte + 1
                Else
                    ' nächste Spalte 
                    m_zeile = m_zeile + 1
                End If
            Next

            ' Matrixberchnungsformel

            my_result_Y = 1 / Ziel_impedanz * (c_Eins_Matrix + c_S_Matrix).Inverse * (c_Eins_Matrix - c_S_Matrix)


            ' die ReZ und ImZ Werte in das ags_pegel[] zurückschreiben         ReZ = I_IM /(w*L) oder ImZ=-I_RE / (w*C)
            ' der result ist eine komplexe Matrix_

            m_zeile = 0
            n_spalte = 0
            omega = 2 * Math.PI * x_werte(frequenz) * 10 ^ 6  ' f * Kreiszahl
            ' loopen über alle y_Messwerte
            Try
                For x_zaehler = 0 To UBound(y_pegel, 2)
                    'und jetzt die eigentliche Berechnung

                    ' Admittanz Impedance

                    ' Prüfung auf NAn oder infiy Fehler zur Vermeidung einer Exception
                    If Double.IsNaN(my_result_Y(m_zeile, n_spalte).Real) Or Double.IsNaN(my_result_Y(m_zeile, n_spalte).Imaginary) Then
                        ' A NaN from the inverse stores 1e21 in column 0 and zeros elsewhere, then
                        ' a warning is logged.
                        ags_pegel(frequenz, x_zaehler, 0) = 1000000000000000000000D
                        ags_pegel(frequenz, x_zaehler, 1) = 0 ' Y_IM
                        ags_pegel(frequenz, x_zaehler, 2) = 0 ' RL_include_RP
                        ags_pegel(frequenz, x_zaehler, 3) = 0 ' RL_seriell
                        ags_pegel(frequenz, x_zaehler, 4) = 0 ' RL_ser_parallel

                        Nachricht_short_text_dBuv = "Matrix Singular ! für : S" & m_zeile + 1 & n_spalte + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(x_werte(frequenz) * 10 ^ 6)
                        Nachricht_full_text_dBuv = "Matrix Singular ! für : S" & m_zeile + 1 & n_spalte + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(x_werte(frequenz) * 10 ^ 6)
                        Nachricht_symbol_dBuv = 4
                        Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Else
                        Dim b_Complex_y As New System.Numerics.Complex(my_result_Y(m_zeile, n_spalte).Real, my_result_Y(m_zeile, n_spalte).Imaginary)

                        ags_pegel(frequenz, x_zaehler, 0) = 1 / Math.Abs(b_Complex_y.Real) ' Rp
                        ' Cp = Im(Y)/omega for a positive (capacitive) Im(Y); otherwise 1e-21 stands
                        ' in. Example: Im(Y) = 0.01 S at 100 gives about 1.59e-11.
                        If b_Complex_y.Imaginary / omega > 0 Then
                            ags_pegel(frequenz, x_zaehler, 1) = b_Complex_y.Imaginary / omega ' C
                        Else
                            ags_pegel(frequenz, x_zaehler, 1) = 10 ^ -21
                        End If
                        ags_pegel(frequenz, x_zaehler, 2) = Math.Abs(b_Complex_y.Real) ' RL parallel-> Rv
                        ags_pegel(frequenz, x_zaehler, 3) = Math.Abs(b_Complex_y.Real) ' RL seriell -> Rs
                        ags_pegel(frequenz, x_zaehler, 4) = ags_pegel(frequenz, x_zaehler, 1) ' ser- parallel

                    End If
                    ' nächste Spalte 
                    If (x_zaehler + 1) Mod (anzahl_messreihen) = 0 Then
                        ' neue Zeile 
                        m_zeile = 0
                        n_spalte = n_spalte + 1
                    Else
                        ' nächste Spalte 
                        m_zeile = m_zeile + 1
                    End If

                Next

            Catch ex As Exception

                ' On any exception the whole row is copied from the previous frequency point. At
                ' the first point nothing is copied.
                For x_zaehler = 0 To If(frequenz > 0, UBound(y_pegel, 2), -1)
                    ags_pegel(frequenz, x_zaehler, 0) = ags_pegel(frequenz - 1, x_zaehler, 0)  ' Rp
                    ags_pegel(frequenz, x_zaehler, 1) = ags_pegel(frequenz - 1, x_zaehler, 1) ' Y_IM
                    ags_pegel(frequenz, x_zaehler, 2) = ags_pegel(frequenz - 1, x_zaehler, 2) ' RL_include_RP
                    ags_pegel(frequenz, x_zaehler, 3) = ags_pegel(frequenz - 1, x_zaehler, 3) ' RL_seriell
                    ags_pegel(frequenz, x_zaehler, 4) = ags_pegel(frequenz - 1, x_zaehler, 4) ' RL_ser_parallel


                    ' nächste Spalte 
                    If (x_zaehler + 1) Mod (anzahl_messreihen) = 0 Then
                        ' neue Zeile 
                        m_zeile = 0
                        n_spalte = n_spalte + 1
                    Else
                        ' nächste Spalte 
                        m_zeile = m_zeile + 1
                    End If
                Next


                Nachricht_short_text_dBuv = "division durch null in line  " & "! " & frequenz
                Nachricht_full_text_dBuv = "division durch null in line  " & "! " & frequenz
                Nachricht_symbol_dBuv = 4
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try

            ProgressBar_S_Parameter.Value = frequenz
            ProgressBar_S_Parameter.Refresh()

        Next


        ' neuen Knoten erzeugen
        System.Threading.Thread.Sleep(50)
        lbl_Fortschritt_S_Parameter.Text = "calculation RC- Parameter end.."
        lbl_Fortschritt_S_Parameter.Refresh()
        System.Threading.Thread.Sleep(50)
        ProgressBar_S_Parameter.Visible = False
        lbl_Fortschritt_S_Parameter.Visible = False

        If soll_Knoten_erzeugt_werden = True Then

            ' True with id 0 for a checked call, False with Knoten_iD_Nummer otherwise.
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Akt_Kn_su, x_werte, ags_pegel, "RC", anzahl_messreihen, "Y", True, 0, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing

        Else

            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Akt_Kn_su, x_werte, ags_pegel, "RC", anzahl_messreihen, "Y", False, Knoten_iD_Nummer, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing

        End If
        TreeView_S_parameter.Focus()
        TreeView_S_parameter.SelectedNode = Nothing

    End Sub


End Class
