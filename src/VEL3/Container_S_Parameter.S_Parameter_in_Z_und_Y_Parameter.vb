' Converts the S-parameter matrix stored under a tree node into Z or Y parameters, one frequency
' point at a time, and passes the result to
' erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten. Both routines read each child node of
' the selected node as one matrix element. They place the elements column by column into an N×N
' complex matrix, apply the conversion with the reference impedance, and store dB, phase,
' magnitude, real and imaginary part for every element. The form's message list, progress label,
' progress bar and tree selection are shared UI state that both routines set and reset in the same
' order. The node must be selected in the tree before its children are read, because counts and
' data come from TreeView_S_parameter.SelectedNode rather than from the argument.
Option Explicit On

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes Z = (E − S)⁻¹ · (E + S) · Ziel_impedanz for each frequency point. With
    ''' soll_Knoten_erzeugt_werden True, the node must carry Tag "S" and 0 is passed on as the ID.
    ''' With False, the node is used as it is and Knoten_iD_Nummer is passed on. The first child's
    ''' frequency array sets the size of all arrays, so every child must hold at least that many
    ''' points. One-port example: S = 0.5 with Ziel_impedanz = 50 gives Z = 1.5 / 0.5 · 50 = 150.
    ''' </summary>
    Public Sub S_Parameter_in_Z_Parameter(soll_Knoten_erzeugt_werden As Boolean,
                              Knoten_mit_Daten As My_S_Parameter_Node,
                              Knoten_iD_Nummer As Integer,
                              ByVal Ziel_impedanz As Double)

        Dim aktueller_Knoten As My_S_Parameter_Node
        aktueller_Knoten = Knoten_mit_Daten
        'Ist der Knoten mit den S-Parameter Daten ein vorhandener Knoten oder soll er erst erzeugt werden
        If soll_Knoten_erzeugt_werden Then
            ' The message list is cleared only on the node-creating path, so a call with False
            ' adds its messages to those already listed.
            Nachrichten_ListView_S_Par.Items.Clear()
            ' Any tag other than "S" ends the call after one message with symbol 5, before the
            ' selection or the progress display is changed.
            If aktueller_Knoten.Tag <> "S" Then
                Nachricht_short_text_dBuv = "no S- Parameter selected"
                Nachricht_full_text_dBuv = "no S- Parameter selected"
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            ' Selecting the node is required, because the counting and reading below go through
            ' TreeView_S_parameter.SelectedNode and not through aktueller_Knoten.
            TreeView_S_parameter.SelectedNode = aktueller_Knoten
        Else
            'Unterknoten mit den s-parameter Frequenz Daten
            aktueller_Knoten = Knoten_mit_Daten
            'Parent Knoten f. spätere Erzeugung von Y-Parameter
            TreeView_S_parameter.SelectedNode = Knoten_mit_Daten
        End If
        Dim Tree_Node_S_Neu As My_S_Parameter_Node
        ' The first child only supplies the number of frequency points; the For Each below reuses
        ' this variable as its loop variable.
        Tree_Node_S_Neu = aktueller_Knoten.FirstNode()
        ' The pause runs on the UI thread and blocks it. Refresh then redraws the panel at once,
        ' before the long calculation starts.
        Threading.Thread.Sleep(100)
        Panel4.Refresh()

        ' The label and the progress bar are placed at fixed positions on every call, with the bar
        ' 25 pixels below the top of the label.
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
        Threading.Thread.Sleep(100)

        lbl_Fortschritt_S_Parameter.Text = "berechne Z- Parameter start..."
        lbl_Fortschritt_S_Parameter.Refresh()

        ' This is the upper bound of the element dimension: four children give 3, so slots 0..3
        ' exist. The same variable is reset to 0 below and then counts the children as they are
        ' read.
        Dim Anzahl_Eintraege As Integer = TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
        'für alle Knoten nachschauen wie viele Einträge für Frequenz-Punkte es gibt

        Dim messpunkte_matrix_kreis_diagramm As Integer = CInt(Math.Sqrt(TreeView_S_parameter.SelectedNode.GetNodeCount(False)))
        'Anzahl der Untereinträge- entspricht der Anzahl der Matrix 1*1, 2*2, 3*3 usw.
        Dim ende_daten_bereich As Integer
        ' The frequency count comes from the first child alone; 201 points give 200 here, so each
        ' array gets 201 slots along that axis.
        ende_daten_bereich = UBound(Tree_Node_S_Neu.x_data_Node)
        Dim zeiger_x, zeiger_y As Integer
        ' Indexed as (frequency, element, 0 = real / 1 = imaginary), holding the raw S values as
        ' Decimal.
        Dim matrix_z(ende_daten_bereich, Anzahl_Eintraege, 1) As Decimal
        'Ende_Daten_bereich -> Anzahl der Frequenzpunkte
        '1 -> Re & Im Teil des S-Parameters
        Dim y_data_Matix(ende_daten_bereich, Anzahl_Eintraege, 4) As Decimal
        ' Each child overwrites this array, so the frequencies of the last child read are the ones
        ' kept and passed on.
        Dim y_data_Frequenz(ende_daten_bereich) As Decimal
        Anzahl_Eintraege = 0

        ' Children are read in tree order, and that order decides where each element lands in the
        ' matrix.
        For Each Tree_Node_S_Neu In TreeView_S_parameter.SelectedNode.Nodes
            For zeiger_x = 0 To ende_daten_bereich

                y_data_Frequenz(zeiger_x) = CDec(Tree_Node_S_Neu.x_data_Node(zeiger_x))

                matrix_z(zeiger_x, Anzahl_Eintraege, 0) = CDec(Tree_Node_S_Neu.y_data_Node_RE(zeiger_x))
                matrix_z(zeiger_x, Anzahl_Eintraege, 1) = CDec(Tree_Node_S_Neu.y_data_Node_IM(zeiger_x))
            Next
            Anzahl_Eintraege += 1
        Next
        'größte Nummerierung der S-Parameter
        Dim Arry_Groesse_max As Integer = messpunkte_matrix_kreis_diagramm
        Dim zeiger_Zeile, zeiger_Spalte As Integer

        Dim matrix_Z_kleingross As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        ' N is the rounded square root of the child count, so 4 children give a 2×2 matrix and 9
        ' give 3×3. The random start values are replaced for every frequency when the child count
        ' is exactly N·N.
        matrix_Z_kleingross = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(Arry_Groesse_max, Arry_Groesse_max)

        ' The value 1 on the diagonal makes matrix_E_diagonale the identity matrix E used in the
        ' formula.
        Dim wert_i_eins As New Numerics.Complex(1, 0)
        Dim matrix_E_diagonale As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        'Eyh-Matrix
        matrix_E_diagonale = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(Arry_Groesse_max, Arry_Groesse_max, wert_i_eins)

        ProgressBar_S_Parameter.Minimum = 0
        ' Maximum is the last frequency index, and each pass sets Value to its own index, so the
        ' bar is full after the last pass.
        ProgressBar_S_Parameter.Maximum = UBound(matrix_z, 1)
        For zeiger_y = 0 To ende_daten_bereich
            ' DoEvents lets the form handle pending window messages during the loop, so user input
            ' can reach the form while the calculation runs.
            My.Application.DoEvents()
            zeiger_Zeile = 0
            zeiger_Spalte = 0

            ' Element k goes to row k mod N and column k \ N, that is, column by column. With N =
            ' 2, children 0, 1, 2 and 3 land at (0,0), (1,0), (0,1) and (1,1), which are S11, S21,
            ' S12 and S22 in one-based naming.
            For zeiger_x = 0 To UBound(matrix_z, 2)
                Dim temp_wert As New System.Numerics.Complex(CDec(matrix_z(zeiger_y, zeiger_x, 0)), CDec(matrix_z(zeiger_y, zeiger_x, 1)))
                matrix_Z_kleingross(zeiger_Zeile, zeiger_Spalte) = temp_wert


                If (zeiger_x + 1) Mod Arry_Groesse_max = 0 Then
                    zeiger_Zeile = 0
                    zeiger_Spalte += 1
                Else
                    zeiger_Zeile += 1
                End If
            Next

            'Z = (np.eye(len(S)) - S) ** -1 * (np.eye(len(S)) + S) * Zo
            Dim matrix_Z_berechnet
            ' matrix_Z_berechnet is declared without a type, so it holds an Object and the element
            ' accesses below are late-bound. For a one-port, S = 1 makes E − S zero.
            matrix_Z_berechnet = (matrix_E_diagonale - matrix_Z_kleingross).Inverse * (matrix_E_diagonale + matrix_Z_kleingross) * CType(Ziel_impedanz, MathNet.Numerics.Complex32)

            ' Row and column start again from zero, so the result is read back in the same
            ' column-major order in which it was filled.
            zeiger_Zeile = 0
            zeiger_Spalte = 0

            Try
                For zeiger_x = 0 To UBound(matrix_z, 2)
                    ' Only NaN is tested here. An infinite result reaches
                    ' CDec in the Else branch, which throws and lands in the Catch.
                    If Double.IsNaN(matrix_Z_berechnet(zeiger_Zeile, zeiger_Spalte).Real) Or Double.IsNaN(matrix_Z_berechnet(zeiger_Zeile, zeiger_Spalte).Imaginary) Then
                        ' A NaN element gets 1E21 in the dB slot and zero in the other four slots.
                        ' One message names that element, and the loop goes on with the next
                        ' element.
                        y_data_Matix(zeiger_y, zeiger_x, 0) = 1000000000000000000000D
                        y_data_Matix(zeiger_y, zeiger_x, 1) = 0
                        y_data_Matix(zeiger_y, zeiger_x, 2) = 0
                        y_data_Matix(zeiger_y, zeiger_x, 3) = 0
                        y_data_Matix(zeiger_y, zeiger_x, 4) = 0

                        ' The label is the one-based row, then the column: zeiger_Zeile 1 and
                        ' zeiger_Spalte 0 give "S21". The frequency is multiplied by 1,000,000
                        ' before it is formatted and followed by "Hz".
                        Nachricht_short_text_dBuv = "Matrix Singular for frequency : S" & CStr(zeiger_Zeile + 1) & CStr(zeiger_Spalte + 1) & " @ f:" & wandle_Zahl_in_m_u_n_p(CSng(y_data_Frequenz(zeiger_y) * 1000000.0)) & "Hz"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 4
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Else
                        'complex_zahl_in_Ploar_umwandeln
                        Dim complex_Wert As New System.Numerics.Complex(matrix_Z_berechnet(zeiger_Zeile, zeiger_Spalte).Real, matrix_Z_berechnet(zeiger_Zeile, zeiger_Spalte).Imaginary)

                        ' The slots hold dB, phase in degrees, magnitude, real part and imaginary
                        ' part. For example, |Z| = 150 gives 20*Log10(150) ≈ 43.5 dB, while a
                        ' magnitude of zero is taken as Double.Epsilon (about -6466 dB), as -Infinity can't be a Decimal.
                        y_data_Matix(zeiger_y, zeiger_x, 0) = CDec(20 * Math.Log10(Math.Max(complex_Wert.Magnitude, Double.Epsilon)))
                        ' Complex.Phase returns radians in −π..π, so the stored phase lies in
                        ' −180..180 degrees. For example, a purely imaginary positive value gives
                        ' 90.
                        y_data_Matix(zeiger_y, zeiger_x, 1) = CDec(180 / Math.PI * complex_Wert.Phase)
                        y_data_Matix(zeiger_y, zeiger_x, 2) = CDec(complex_Wert.Magnitude)
                        y_data_Matix(zeiger_y, zeiger_x, 3) = CDec(complex_Wert.Real)
                        y_data_Matix(zeiger_y, zeiger_x, 4) = CDec(complex_Wert.Imaginary)
                    End If

                    ' The stepping is the same column-major stepping used for filling, so slot
                    ' zeiger_x stays tied to the same child.
                    If (zeiger_x + 1) Mod Arry_Groesse_max = 0 Then
                        zeiger_Zeile = 0
                        zeiger_Spalte += 1

                    Else
                        zeiger_Zeile += 1
                    End If
                Next
            Catch ex As Exception
                ' The whole row is replaced by the previous frequency point's values, including
                ' cells already written before the failure. At the first point nothing is copied.
                For zeiger_x = 0 To If(zeiger_y > 0, UBound(matrix_z, 2), -1)
                    ' letzten wert aus y_data (Wert vorher) übernehmen

                    y_data_Matix(zeiger_y, zeiger_x, 0) = y_data_Matix(zeiger_y - 1, zeiger_x, 0)
                    y_data_Matix(zeiger_y, zeiger_x, 1) = y_data_Matix(zeiger_y - 1, zeiger_x, 1)
                    y_data_Matix(zeiger_y, zeiger_x, 2) = y_data_Matix(zeiger_y - 1, zeiger_x, 2)
                    y_data_Matix(zeiger_y, zeiger_x, 3) = y_data_Matix(zeiger_y - 1, zeiger_x, 3)
                    y_data_Matix(zeiger_y, zeiger_x, 4) = y_data_Matix(zeiger_y - 1, zeiger_x, 4)

                    If (zeiger_x + 1) Mod Arry_Groesse_max = 0 Then
                        zeiger_Zeile = 0
                        zeiger_Spalte += 1
                    Else
                        zeiger_Zeile += 1
                    End If
                Next
                ' The number shown is the zero-based frequency index zeiger_y. The same text is
                ' written for any exception caught above.
                Nachricht_short_text_dBuv = "division durch null in line  ! " & CStr(zeiger_y)
                Nachricht_full_text_dBuv = "division durch null in line  ! " & CStr(zeiger_y)
                Nachricht_symbol_dBuv = 4
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try
            ' Value runs from 0 to ende_daten_bereich, which stays within the Minimum..Maximum
            ' range set before the loop.
            ProgressBar_S_Parameter.Value = zeiger_y
            ProgressBar_S_Parameter.Refresh()
        Next
        ' The short pauses around the end text keep it visible for a moment before the label and
        ' the bar are hidden.
        Threading.Thread.Sleep(50)

        lbl_Fortschritt_S_Parameter.Text = "berechne Z- Parameter ende..."
        lbl_Fortschritt_S_Parameter.Refresh()
        Threading.Thread.Sleep(50)
        ProgressBar_S_Parameter.Visible = False
        lbl_Fortschritt_S_Parameter.Visible = False

        ' The node-creating call passes type "Z", size N, True and ID 0. The other branch differs
        ' only in passing False and Knoten_iD_Nummer.
        If soll_Knoten_erzeugt_werden Then
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(aktueller_Knoten, y_data_Frequenz,
                                                  y_data_Matix, "Z", Arry_Groesse_max, "", True, 0, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        Else
            'YY-Berechnung -> Der nachfolgenden Knoten (aktueller Knoten) wird wieder angesprungen
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(aktueller_Knoten, y_data_Frequenz,
                                                  y_data_Matix, "Z", Arry_Groesse_max, "", False, Knoten_iD_Nummer, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        End If
        'ich bekomme sofort Punkt,punkt nicht weggenommen
        TreeView_S_parameter.Focus()
        ' Focusing the tree and then clearing its selection leaves no node selected when the call
        ' returns, whichever branch ran.
        TreeView_S_parameter.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Computes Y = (1/Ziel_impedanz) · (E + S)⁻¹ · (E − S) with the same node checks, reading,
    ''' column-major placement, per-element storage and error handling as the Z conversion. Example:
    ''' S = 0.5 with 50 gives Y = (1/50) · 0.5/1.5 ≈ 0.00667. For a one-port, S = −1 makes E + S
    ''' zero, and a Ziel_impedanz of 0 makes 1/Ziel_impedanz infinite in Double arithmetic.
    ''' </summary>
    Public Sub S_Parameter_in_Y_Parameter(soll_Knoten_erzeugt_werden As Boolean,
                              Knoten_mit_Daten As My_S_Parameter_Node,
                              Knoten_iD_Nummer As Integer,
                              ByVal Ziel_impedanz As Double)

        Dim aktueller_Knoten As My_S_Parameter_Node
        aktueller_Knoten = Knoten_mit_Daten
        'Ist der Knoten mit den S-Parameter Daten ein vorhandener Knoten oder soll er erst erzeugt werden
        If soll_Knoten_erzeugt_werden Then
            ' As in the Z conversion, old messages are removed only when a new node is to be
            ' created.
            Nachrichten_ListView_S_Par.Items.Clear()
            If aktueller_Knoten.Tag <> "S" Then
                Nachricht_short_text_dBuv = "no S- Parameter selected"
                Nachricht_full_text_dBuv = "no S- Parameter selected"
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            ' The conversion below reads the children of the selected node, so this selection must
            ' be set before the counting starts.
            TreeView_S_parameter.SelectedNode = aktueller_Knoten
        Else
            'Unterknoten mit den s-parameter Frequenz Daten
            aktueller_Knoten = Knoten_mit_Daten
            'Parent Knoten f. spätere Erzeugung von Y-Parameter
            TreeView_S_parameter.SelectedNode = Knoten_mit_Daten
        End If
        Dim Tree_Node_S_Neu As My_S_Parameter_Node
        Tree_Node_S_Neu = aktueller_Knoten.FirstNode()
        Threading.Thread.Sleep(100)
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
        Threading.Thread.Sleep(100)

        lbl_Fortschritt_S_Parameter.Text = "berechne Y- Parameter start..."
        lbl_Fortschritt_S_Parameter.Refresh()

        Dim Anzahl_Eintraege As Integer = TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
        'für alle Knoten nachschauen wie viele Einträge für Frequenz-Punkte es gibt

        Dim messpunkte_matrix_kreis_diagramm As Integer = CInt(Math.Sqrt(TreeView_S_parameter.SelectedNode.GetNodeCount(False)))
        'Anzahl der Untereinträge- entspricht der Anzahl der Matrix 1*1, 2*2, 3*3 usw.
        Dim ende_daten_bereich As Integer
        ' The point count is taken from the first child; all arrays below are sized from it and
        ' from the child count.
        ende_daten_bereich = UBound(Tree_Node_S_Neu.x_data_Node)
        Dim zeiger_x, zeiger_y As Integer
        Dim matrix_z(ende_daten_bereich, Anzahl_Eintraege, 1) As Decimal
        'Ende_Daten_bereich -> Anzahl der Frequenzpunkte
        '1 -> Re & Im Teil des S-Parameters
        Dim y_data_Matix(ende_daten_bereich, Anzahl_Eintraege, 4) As Decimal
        Dim y_data_Frequenz(ende_daten_bereich) As Decimal
        Anzahl_Eintraege = 0

        For Each Tree_Node_S_Neu In TreeView_S_parameter.SelectedNode.Nodes
            For zeiger_x = 0 To ende_daten_bereich

                y_data_Frequenz(zeiger_x) = CDec(Tree_Node_S_Neu.x_data_Node(zeiger_x))
                matrix_z(zeiger_x, Anzahl_Eintraege, 0) = CDec(Tree_Node_S_Neu.y_data_Node_RE(zeiger_x))
                matrix_z(zeiger_x, Anzahl_Eintraege, 1) = CDec(Tree_Node_S_Neu.y_data_Node_IM(zeiger_x))
            Next
            Anzahl_Eintraege += 1
        Next
        'größte Nummerierung der S-Parameter
        Dim Arry_Groesse_max As Integer = messpunkte_matrix_kreis_diagramm
        Dim zeiger_Zeile, zeiger_Spalte As Integer

        Dim matrix_Z_kleingross As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        matrix_Z_kleingross = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(Arry_Groesse_max, Arry_Groesse_max)

        Dim wert_i_eins As New Numerics.Complex(1, 0)
        Dim matrix_E_diagonale As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        'Eyh-Matrix
        matrix_E_diagonale = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(Arry_Groesse_max, Arry_Groesse_max, wert_i_eins)

        ProgressBar_S_Parameter.Minimum = 0
        ProgressBar_S_Parameter.Maximum = UBound(matrix_z, 1)
        For zeiger_y = 0 To ende_daten_bereich
            My.Application.DoEvents()
            zeiger_Zeile = 0
            zeiger_Spalte = 0

            ' Filling is column by column, as in the Z conversion: with N = 3, child 4 goes to row
            ' 1, column 1 (S22).
            For zeiger_x = 0 To UBound(matrix_z, 2)
                Dim temp_wert As New System.Numerics.Complex(CDec(matrix_z(zeiger_y, zeiger_x, 0)), CDec(matrix_z(zeiger_y, zeiger_x, 1)))
                matrix_Z_kleingross(zeiger_Zeile, zeiger_Spalte) = temp_wert


                If (zeiger_x + 1) Mod Arry_Groesse_max = 0 Then
                    zeiger_Zeile = 0
                    zeiger_Spalte += 1
                Else
                    zeiger_Zeile += 1
                End If
            Next
            ' Declared without a type, it holds an Object, so the indexing and .Real/.Imaginary
            ' below are late-bound at run time.
            Dim matrix_Y_berechnet
            'Y=1/Zo * (np.eye(len(S))+S)**-1 * (np.eye(len(S))-S)

            matrix_Y_berechnet = CType(1 / Ziel_impedanz, MathNet.Numerics.Complex32) * (matrix_E_diagonale + matrix_Z_kleingross).Inverse() * (matrix_E_diagonale - matrix_Z_kleingross)

            zeiger_Zeile = 0
            zeiger_Spalte = 0

            Try
                For zeiger_x = 0 To UBound(matrix_z, 2)
                    If Double.IsNaN(matrix_Y_berechnet(zeiger_Zeile, zeiger_Spalte).Real) Or Double.IsNaN(matrix_Y_berechnet(zeiger_Zeile, zeiger_Spalte).Imaginary) Then
                        ' NaN elements are marked in the same way as in the Z conversion: 1E21 in
                        ' the dB slot, zeros elsewhere, plus one message.
                        y_data_Matix(zeiger_y, zeiger_x, 0) = 1000000000000000000000D
                        y_data_Matix(zeiger_y, zeiger_x, 1) = 0
                        y_data_Matix(zeiger_y, zeiger_x, 2) = 0
                        y_data_Matix(zeiger_y, zeiger_x, 3) = 0
                        y_data_Matix(zeiger_y, zeiger_x, 4) = 0
                        Nachricht_short_text_dBuv = "Matrix Singular for frequency : S" & CStr(zeiger_Zeile + 1) & CStr(zeiger_Spalte + 1) & " @ f:" & wandle_Zahl_in_m_u_n_p(CSng(y_data_Frequenz(zeiger_y) * 1000000.0)) & "Hz"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 4
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Else
                        'complex_zahl_in_Ploar_umwandeln
                        Dim complex_Wert As New System.Numerics.Complex(matrix_Y_berechnet(zeiger_Zeile, zeiger_Spalte).Real, matrix_Y_berechnet(zeiger_Zeile, zeiger_Spalte).Imaginary)

                        ' Example: |Y| = 0.00667 gives 20 · Log10(0.00667) ≈ −43.5 dB. A magnitude
                        ' of zero is clamped to Double.Epsilon before the logarithm.
                        y_data_Matix(zeiger_y, zeiger_x, 0) = CDec(20 * Math.Log10(Math.Max(complex_Wert.Magnitude, Double.Epsilon)))
                        y_data_Matix(zeiger_y, zeiger_x, 1) = CDec(180 / Math.PI * complex_Wert.Phase)
                        y_data_Matix(zeiger_y, zeiger_x, 2) = CDec(complex_Wert.Magnitude)
                        y_data_Matix(zeiger_y, zeiger_x, 3) = CDec(complex_Wert.Real)
                        y_data_Matix(zeiger_y, zeiger_x, 4) = CDec(complex_Wert.Imaginary)
                    End If

                    ' This stepping must match the filling loop, or stored slots would no longer
                    ' line up with the children.
                    If (zeiger_x + 1) Mod Arry_Groesse_max = 0 Then
                        zeiger_Zeile = 0
                        zeiger_Spalte += 1

                    Else
                        zeiger_Zeile += 1
                    End If
                Next
            Catch ex As Exception
                ' Copies the previous frequency row as in the Z conversion. At the first point
                ' nothing is copied.
                For zeiger_x = 0 To If(zeiger_y > 0, UBound(matrix_z, 2), -1)
                    ' letzten wert aus y_data (Wert vorher) übernehmen

                    y_data_Matix(zeiger_y, zeiger_x, 0) = y_data_Matix(zeiger_y - 1, zeiger_x, 0)
                    y_data_Matix(zeiger_y, zeiger_x, 1) = y_data_Matix(zeiger_y - 1, zeiger_x, 1)
                    y_data_Matix(zeiger_y, zeiger_x, 2) = y_data_Matix(zeiger_y - 1, zeiger_x, 2)
                    y_data_Matix(zeiger_y, zeiger_x, 3) = y_data_Matix(zeiger_y - 1, zeiger_x, 3)
                    y_data_Matix(zeiger_y, zeiger_x, 4) = y_data_Matix(zeiger_y - 1, zeiger_x, 4)

                    If (zeiger_x + 1) Mod Arry_Groesse_max = 0 Then
                        zeiger_Zeile = 0
                        zeiger_Spalte += 1
                    Else
                        zeiger_Zeile += 1
                    End If
                Next
                ' The reported number is the frequency index of the failed pass, not a position in
                ' the code.
                Nachricht_short_text_dBuv = "division durch null in line  ! " & CStr(zeiger_y)
                Nachricht_full_text_dBuv = "division durch null in line  ! " & CStr(zeiger_y)
                Nachricht_symbol_dBuv = 4
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try
            ' Progress advances once per frequency point, whether the pass succeeded or was
            ' caught.
            ProgressBar_S_Parameter.Value = zeiger_y
            ProgressBar_S_Parameter.Refresh()
        Next
        Threading.Thread.Sleep(50)

        lbl_Fortschritt_S_Parameter.Text = "berechne Y- Parameter ende..."
        lbl_Fortschritt_S_Parameter.Refresh()
        Threading.Thread.Sleep(50)
        ProgressBar_S_Parameter.Visible = False
        lbl_Fortschritt_S_Parameter.Visible = False

        If soll_Knoten_erzeugt_werden Then
            ' The result is handed on with type "Y"; only the flag and the ID differ between the
            ' two branches.
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(aktueller_Knoten, y_data_Frequenz,
                                                  y_data_Matix, "Y", Arry_Groesse_max, "", True, 0, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        Else
            'YY-Berechnung -> Der nachfolgenden Knoten (aktueller Knoten) wird wieder angesprungen
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(aktueller_Knoten, y_data_Frequenz,
                                                  y_data_Matix, "Y", Arry_Groesse_max, "", False, Knoten_iD_Nummer, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        End If
        'ich bekomme sofort Punkt,punkt nicht weggenommen
        TreeView_S_parameter.Focus()
        ' After either branch, the tree keeps the focus with no node selected.
        TreeView_S_parameter.SelectedNode = Nothing
    End Sub


End Class
