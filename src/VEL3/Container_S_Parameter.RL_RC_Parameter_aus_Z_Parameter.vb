' Converts the children of an S-parameter tree node into per-element resistance plus inductance or
' capacitance values, with one child per matrix element holding real and imaginary traces over
' frequency. The results go to erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten, which
' builds a new model node or refills an existing one. Both conversion methods follow the same
' path: check and select the node, copy the child traces into arrays, rebuild a square complex S
' matrix at each frequency point, turn it into a Z matrix with the reference impedance, and split
' each Z entry into a real part and a reactive element. They share the form's progress label and
' bar and the message list with its Nachricht_* fields. The remaining handlers open help topics
' and, for a highlighted Y-parameter root node, switch the panels to set up a voltage dependent
' current source model.
Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ' berechnung Werte ###########################
    Public Sub S_Parameter_in_RL_Parameter_aus_Z_Parameter(soll_Knoten_erzeugt_werden As Boolean, Knoten_mit_Daten As My_S_Parameter_Node, Knoten_iD_Nummer As Integer, Ziel_impedanz As Double)
        ' bekommt  einen S_Parameter  Ndoe Y oder Z_Parameter ,
        ' wandelt die Parameter in :
        ' RL Parameter um .
        ' wenn ein neuer Graph erstellt werden soll wird übergew
        ' auch der funktionsaufruf kan mit einem markierten Knoten erfolgen.  dann geht die ausgabe auch in den übergebenen Knoten
        'das heisst die zu dem übergebenen Knoten gehörigen child( Modell) Knoten müssen gelöscht werden und neue erzeugt werden
        Dim Knoten As My_S_Parameter_Node = Knoten_mit_Daten
        ' The flag selects the mode. True means a fresh conversion, so the message list is reset
        ' and the node must carry Tag "S". False means an existing model node is recalculated, and
        ' the node is used without the tag check. In both modes the node becomes the tree's
        ' SelectedNode, because the counts below are read from SelectedNode rather than from
        ' Knoten.
        If soll_Knoten_erzeugt_werden Then
            Nachrichten_ListView_S_Par.Items.Clear()
            If Knoten.Tag <> "S" Then
                Nachricht_short_text_dBuv = "no S- Parameter selected"
                Nachricht_full_text_dBuv = "no S- Parameter selected"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            TreeView_S_parameter.SelectedNode = Knoten
        Else
            Knoten = Knoten_mit_Daten
            TreeView_S_parameter.SelectedNode = Knoten_mit_Daten
        End If
        ' The first child supplies the number of data points through the last index of
        ' x_data_Node. Every child must hold at least as many points in x_data_Node,
        ' y_data_Node_RE and y_data_Node_IM, since all of them are read up to this bound.
        Dim ausgabe_Knoten As My_S_Parameter_Node = Knoten.FirstNode
        ' für progressbar u label einstellungen
        Threading.Thread.Sleep(100)
        Me.Panel4.Refresh()
        '
        Me.lbl_Fortschritt_S_Parameter.Top = 50
        Me.lbl_Fortschritt_S_Parameter.Left = 10
        Me.lbl_Fortschritt_S_Parameter.Height = 20
        Me.lbl_Fortschritt_S_Parameter.Width = 500

        Me.ProgressBar_S_Parameter.Top = Me.lbl_Fortschritt_S_Parameter.Top + 25
        Me.ProgressBar_S_Parameter.Left = 20
        Me.ProgressBar_S_Parameter.Height = 10
        Me.ProgressBar_S_Parameter.Width = 75

        Me.lbl_Fortschritt_S_Parameter.Visible = True
        Me.ProgressBar_S_Parameter.Visible = True
        Threading.Thread.Sleep(100)
        Me.lbl_Fortschritt_S_Parameter.Text = "calculation RC- Parameter start.." & Knoten_mit_Daten.Text
        Me.lbl_Fortschritt_S_Parameter.Refresh()
        '##############

        Dim Number_GraphNodes As Integer, Number_ports As Integer
        ' Number_GraphNodes is the upper bound, one less than the child count, so it serves
        ' directly as the second dimension of the arrays below.
        Number_GraphNodes = Me.TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
        ' Assigning the Double from Math.Sqrt to an Integer rounds to the nearest whole number, so
        ' 4 children give 2 ports and 9 give 3. The child count must be a perfect square for each
        ' matrix entry below to be overwritten by a child.
        Number_ports = Math.Sqrt((Me.TreeView_S_parameter.SelectedNode.GetNodeCount(False)))
        Dim anzahl_datenpunkte As Integer
        anzahl_datenpunkte = UBound(ausgabe_Knoten.x_data_Node)
        Dim i_zz As Integer, j_zz As Integer, n As Integer, m As Integer
        Dim Array_S_Y(anzahl_datenpunkte, Number_GraphNodes, 1) As Decimal ' erster index datpunkt 2 index frequenz 3ter stelle real (0),img(1)
        Dim Array_S_RC(anzahl_datenpunkte, Number_GraphNodes, 4) As Decimal ' erster index datpunkt 2 index frequenz 3ter stelle real (0),imp (R) 2te stelle imag (C) 3 te stelle direkt (C) 4 te stelle(D)
        Dim Array_frequenz(anzahl_datenpunkte) As Decimal
        ' Reset so it now counts the children as the column index into Array_S_Y while the loop
        ' walks them in tree order.
        Number_GraphNodes = 0
        For Each ausgabe_Knoten In TreeView_S_parameter.SelectedNode.Nodes
            For i_zz = 0 To anzahl_datenpunkte
                ' Each child overwrites the frequency axis, so the values of the last child
                ' remain. The children must share one frequency grid for the entries to line up.
                Array_frequenz(i_zz) = ausgabe_Knoten.x_data_Node(i_zz)
                Array_S_Y(i_zz, Number_GraphNodes, 0) = ausgabe_Knoten.y_data_Node_RE(i_zz)
                Array_S_Y(i_zz, Number_GraphNodes, 1) = ausgabe_Knoten.y_data_Node_IM(i_zz) ' hier ist ohne angepasste Impedanz gemessen
            Next i_zz
            Number_GraphNodes += 1
        Next

        ' nun die Funktion y => z Parameter  Matrix und R C Werte ausgeben
        ' also die einheits Matrix braucht man als  welche Größe .
        Dim matrix_S As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        ' Random only allocates a ports by ports Complex32 matrix. With a square child count each
        ' entry is overwritten at every frequency point before it is used.
        matrix_S = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(Number_ports, Number_ports)
        Dim Zahl_1 As System.Numerics.Complex
        Zahl_1 = New System.Numerics.Complex(1, 0)
        Dim matrix_E As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        ' matrix_E is the identity matrix of the same size, needed for both E - S and E + S.
        matrix_E = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(Number_ports, Number_ports, CType(Zahl_1, MathNet.Numerics.Complex32))
        ' die Z_Parameter berechnen
        Dim matrix_z As Object
        Dim Omega As Double

        Me.ProgressBar_S_Parameter.Minimum = 0
        ' Maximum equals anzahl_datenpunkte, so setting Value to i_zz runs exactly from 0 to
        ' Maximum and stays in range.
        Me.ProgressBar_S_Parameter.Maximum = UBound(Array_S_Y, 1)
        ' für jeden frequenz Punkt 
        For i_zz = 0 To anzahl_datenpunkte
            ' DoEvents lets the form repaint and process input between frequency points, since the
            ' whole calculation runs on the UI thread.
            My.Application.DoEvents()
            n = 0
            m = 0
            'für jeden kreisuncten knoten punkt 
            ' die Z_Parameter Matrix erzeugen

            For j_zz = 0 To UBound(Array_S_Y, 2)
                ' Each child's value at point i_zz becomes one complex S entry, narrowed to
                ' single-precision Complex32 for MathNet.
                Dim n_Zahl As New System.Numerics.Complex(Array_S_Y(i_zz, j_zz, 0), Array_S_Y(i_zz, j_zz, 1))
                matrix_S(n, m) = CType(n_Zahl, MathNet.Numerics.Complex32)
                ' Children fill the matrix column by column, with n as row and m as column. With 2
                ' ports, children 0, 1, 2, 3 go to (0,0), (1,0), (0,1), (1,1), that is S11, S21,
                ' S12, S22 in tree order.
                If (j_zz + 1) Mod Number_ports = 0 Then
                    n = 0
                    m = m + 1
                Else
                    n = n + 1
                End If
            Next j_zz
            ' die Matrix oder Komplexe Zahl umrechnen:
            matrix_z = ((matrix_E - matrix_S).Inverse * (matrix_E + matrix_S)) * CType(Ziel_impedanz, MathNet.Numerics.Complex32)
            ' die Werte berechnen und in Array_RC packen
            n = 0
            ' matrix_z is Z = (E - S)^-1 (E + S) times Ziel_impedanz, the common reference
            ' impedance of all ports. It is held as Object, so the element accesses below are late
            ' bound. n and m restart to walk the Z matrix in the same column order as the S
            ' children.
            m = 0
            ' The x values are taken as MHz, so a value of 1 gives Omega = 2π·1e6 ≈ 6.283e6 rad/s.
            ' A frequency of 0 makes Omega 0, and the divisions below then yield infinity or NaN.
            Omega = 2 * Math.PI * Array_frequenz(i_zz) * 1000000
            ' Every value is stored into Decimal arrays. An infinity or a magnitude beyond the
            ' Decimal range raises OverflowException on assignment, which sends the whole
            ' frequency point to the Catch block. The markers 1e21 and 1e-21 both fit in Decimal.
            Try
                For j_zz = 0 To UBound(Array_S_Y, 2)
                    ' A NaN in either part marks the element as unusable: index 0 is set to 1e21
                    ' and the other slots to 0. A warning then names the element as
                    ' S<row><column>, with the frequency converted from MHz to Hz.
                    If Double.IsNaN(matrix_z(n, m).Real) Or Double.IsNaN(matrix_z(n, m).Imaginary) Then
                        Array_S_RC(i_zz, j_zz, 0) = 1.0E+21
                        Array_S_RC(i_zz, j_zz, 1) = 0
                        Array_S_RC(i_zz, j_zz, 2) = 0 '  siehe oben 2000000000000000000
                        Array_S_RC(i_zz, j_zz, 3) = 0 ' siehe oben 2000000000000000000
                        Array_S_RC(i_zz, j_zz, 4) = 0
                        Nachricht_short_text_dBuv = "Matrix Singular ! für : S" & n + 1 & m + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(Array_frequenz(i_zz) * 1000000.0)
                        Nachricht_full_text_dBuv = "Matrix Singular ! für : S" & n + 1 & m + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(Array_frequenz(i_zz) * 1000000.0)
                        Nachricht_symbol_dBuv = 4
                        Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Else
                        Dim n_Zahl_Z As New System.Numerics.Complex(matrix_z(n, m).Real, matrix_z(n, m).Imaginary) 'ist noch eine Widerstands Zahl in Ohm
                        ' Index 0 holds |Re(Z)| in ohms. Indices 2 and 3 repeat this value, and
                        ' index 4 repeats index 1.
                        Array_S_RC(i_zz, j_zz, 0) = Math.Abs(n_Zahl_Z.Real)
                        ' Only a positive (inductive) ratio gives L = Im(Z) / Omega. Zero,
                        ' negative or NaN ratios store 1e-21 instead. Example: Im(Z) = 62.83 Ω at
                        ' 10 MHz gives Omega ≈ 6.283e7 and L ≈ 1e-6 H.
                        If (n_Zahl_Z.Imaginary / Omega) > 0 Then
                            Array_S_RC(i_zz, j_zz, 1) = (n_Zahl_Z.Imaginary / Omega)
                        Else
                            Array_S_RC(i_zz, j_zz, 1) = 1.0E-21
                        End If
                        Array_S_RC(i_zz, j_zz, 2) = Math.Abs(n_Zahl_Z.Real)  '  siehe oben  1441.00790571791
                        Array_S_RC(i_zz, j_zz, 3) = Math.Abs(n_Zahl_Z.Real)  ' siehe oben 1010 56.9228347463292
                        Array_S_RC(i_zz, j_zz, 4) = Array_S_RC(i_zz, j_zz, 1) '  die identität vom parallelrechnung also Omega*L parrallel -1/(Omegs *C) =1,6*10(hoch-21)
                    End If
                    ' This is the same column-major step used when building matrix_S, so j_zz
                    ' addresses the same element in Array_S_RC as in Array_S_Y.
                    If (j_zz + 1) Mod Number_ports = 0 Then
                        n = 0
                        m = m + 1
                    Else
                        n = n + 1
                    End If
                Next j_zz
            Catch ex As Exception
                ' On an exception, the values of the previous frequency point are copied over the
                ' whole row, replacing anything this point had already written. At the first point
                ' there is no predecessor, so the upper bound becomes -1 and the loop does not
                ' run. That row keeps its default zeros or whatever was written before the
                ' exception.
                For j_zz = 0 To If(i_zz > 0, UBound(Array_S_Y, 2), -1)
                    Array_S_RC(i_zz, j_zz, 0) = Array_S_RC(i_zz - 1, j_zz, 0)
                    Array_S_RC(i_zz, j_zz, 1) = Array_S_RC(i_zz - 1, j_zz, 1)
                    Array_S_RC(i_zz, j_zz, 2) = Array_S_RC(i_zz - 1, j_zz, 2) ' siehe oben getestet
                    Array_S_RC(i_zz, j_zz, 3) = Array_S_RC(i_zz - 1, j_zz, 3) ' siehe oben getestet
                    Array_S_RC(i_zz, j_zz, 4) = Array_S_RC(i_zz - 1, j_zz, 4)
                    If (j_zz + 1) Mod Number_ports = 0 Then
                        n = 0
                        m = m + 1
                    Else
                        n = n + 1
                    End If
                Next j_zz

                ' The warning carries the zero-based frequency index i_zz, not a frequency value.
                Nachricht_short_text_dBuv = "division durch null in line  ! " & i_zz
                Nachricht_full_text_dBuv = "division durch null in line  ! " & i_zz
                Nachricht_symbol_dBuv = 4
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            End Try
            Me.ProgressBar_S_Parameter.Value = i_zz
            Me.ProgressBar_S_Parameter.Refresh()
        Next i_zz
        ' The short sleeps give the final label text a moment on screen before both controls are
        ' hidden.
        Threading.Thread.Sleep(50)
        Me.lbl_Fortschritt_S_Parameter.Text = "calculation RC- Parameter end.."
        Me.lbl_Fortschritt_S_Parameter.Refresh()
        Threading.Thread.Sleep(50)
        Me.ProgressBar_S_Parameter.Visible = False
        Me.lbl_Fortschritt_S_Parameter.Visible = False
        If soll_Knoten_erzeugt_werden = True Then
            ' The new-node mode passes True and id 0, while the recalculation mode passes False
            ' and Knoten_iD_Nummer so the results go to that existing model node. "RL" here is
            ' what separates this hand-off from the RC method's.
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Knoten, Array_frequenz, Array_S_RC, "RL", Number_ports, "Z", True, 0, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        Else
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Knoten, Array_frequenz, Array_S_RC, "RL", Number_ports, "Z", False, Knoten_iD_Nummer, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        End If

        ' Focus and deselection are repeated after both branches, so the tree ends with no
        ' selected node whichever path ran.
        TreeView_S_parameter.Focus()
        TreeView_S_parameter.SelectedNode = Nothing
    End Sub
    ''' <summary>
    ''' Follows the same flow as S_Parameter_in_RL_Parameter_aus_Z_Parameter, including the column
    ''' order, the NaN marking and the Catch fallback. Only the reactive slots differ: they hold a
    ''' capacitance derived from a negative Im(Z) instead of an inductance, and the result is passed
    ''' on as "RC".
    ''' </summary>
    Public Sub S_Parameter_in_RC_Parameter_aus_Z_Parameter(soll_Knoten_erzeugt_werden As Boolean, Knoten_mit_Daten As My_S_Parameter_Node, Knoten_iD_Nummer As Integer, Ziel_impedanz As Double)
        ' bekommt  einen S_Parameter  Ndoe Y oder Z_Parameter ,
        ' wandelt die Parameter in :
        ' RC Parameter um .
        ' wenn ein neuer Graph erstellt werden soll wird übergew
        ' auch der funktionsaufruf kan mit einem markierten Knoten erfolgen.  dann geht die ausgabe auch in den übergebenen Knoten
        'das heisst die zu dem übergebenen Knoten gehörigen child( Modell) Knoten müssen gelöscht werden und neue erzeugt werden
        Dim Knoten As My_S_Parameter_Node = Knoten_mit_Daten
        If soll_Knoten_erzeugt_werden Then
            Nachrichten_ListView_S_Par.Items.Clear()
            If Knoten.Tag <> "S" Then
                Nachricht_short_text_dBuv = "no S- Parameter selected"
                Nachricht_full_text_dBuv = "no S- Parameter selected"
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
            TreeView_S_parameter.SelectedNode = Knoten
        Else
            Knoten = Knoten_mit_Daten
            TreeView_S_parameter.SelectedNode = Knoten_mit_Daten
        End If
        Dim ausgabe_Knoten As My_S_Parameter_Node = Knoten.FirstNode
        ' für progressbar u label einstellungen
        Threading.Thread.Sleep(100)
        Me.Panel4.Refresh()
        '
        Me.lbl_Fortschritt_S_Parameter.Top = 50
        Me.lbl_Fortschritt_S_Parameter.Left = 10
        Me.lbl_Fortschritt_S_Parameter.Height = 20
        Me.lbl_Fortschritt_S_Parameter.Width = 500

        Me.ProgressBar_S_Parameter.Top = Me.lbl_Fortschritt_S_Parameter.Top + 25
        Me.ProgressBar_S_Parameter.Left = 20
        Me.ProgressBar_S_Parameter.Height = 10
        Me.ProgressBar_S_Parameter.Width = 75

        Me.lbl_Fortschritt_S_Parameter.Visible = True
        Me.ProgressBar_S_Parameter.Visible = True
        Threading.Thread.Sleep(100)
        Me.lbl_Fortschritt_S_Parameter.Text = "calculation RC- Parameter start.." & Knoten_mit_Daten.Text
        Me.lbl_Fortschritt_S_Parameter.Refresh()
        '##############

        Dim Number_GraphNodes As Integer, Number_ports As Integer
        Number_GraphNodes = Me.TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
        ' The square root is rounded the same way as in the RL method, so a 3-port network needs 9
        ' child nodes.
        Number_ports = Math.Sqrt((Me.TreeView_S_parameter.SelectedNode.GetNodeCount(False)))
        Dim anzahl_datenpunkte As Integer
        anzahl_datenpunkte = UBound(ausgabe_Knoten.x_data_Node)
        Dim i_zz As Integer, j_zz As Integer, n As Integer, m As Integer
        Dim Array_S_Y(anzahl_datenpunkte, Number_GraphNodes, 1) As Decimal ' erster index datpunkt 2 index frequenz 3ter stelle real (0),img(1)
        Dim Array_S_RC(anzahl_datenpunkte, Number_GraphNodes, 4) As Decimal ' erster index datpunkt 2 index frequenz 3ter stelle real (0),imp (R) 2te stelle imag (C) 3 te stelle direkt (C) 4 te stelle(D)
        Dim Array_frequenz(anzahl_datenpunkte) As Decimal
        Number_GraphNodes = 0
        For Each ausgabe_Knoten In TreeView_S_parameter.SelectedNode.Nodes
            For i_zz = 0 To anzahl_datenpunkte
                Array_frequenz(i_zz) = ausgabe_Knoten.x_data_Node(i_zz)
                Array_S_Y(i_zz, Number_GraphNodes, 0) = ausgabe_Knoten.y_data_Node_RE(i_zz)
                Array_S_Y(i_zz, Number_GraphNodes, 1) = ausgabe_Knoten.y_data_Node_IM(i_zz) ' hier ist ohne angepasste Impedanz gemessen
            Next i_zz
            Number_GraphNodes += 1
        Next

        ' nun die Funktion y => z Parameter  Matrix und R C Werte ausgeben
        ' also die einheits Matrix braucht man als  welche Größe .
        Dim matrix_S As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        matrix_S = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(Number_ports, Number_ports)
        Dim Zahl_1 As System.Numerics.Complex
        Zahl_1 = New System.Numerics.Complex(1, 0)
        Dim matrix_E As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        matrix_E = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(Number_ports, Number_ports, CType(Zahl_1, MathNet.Numerics.Complex32))
        ' die Z_Parameter berechnen
        Dim matrix_z As Object
        Dim Omega As Double

        Me.ProgressBar_S_Parameter.Minimum = 0
        Me.ProgressBar_S_Parameter.Maximum = UBound(Array_S_Y, 1)
        ' für jeden frequenz Punkt 
        For i_zz = 0 To anzahl_datenpunkte
            My.Application.DoEvents()
            n = 0
            m = 0
            'für jeden kreisuncten knoten punkt 
            ' die Z_Parameter Matrix erzeugen

            For j_zz = 0 To UBound(Array_S_Y, 2)
                Dim n_Zahl As New System.Numerics.Complex(Array_S_Y(i_zz, j_zz, 0), Array_S_Y(i_zz, j_zz, 1))
                matrix_S(n, m) = CType(n_Zahl, MathNet.Numerics.Complex32)
                If (j_zz + 1) Mod Number_ports = 0 Then
                    n = 0
                    m = m + 1
                Else
                    n = n + 1
                End If
            Next j_zz
            ' die Matrix oder Komplexe Zahl umrechnen:
            matrix_z = ((matrix_E - matrix_S).Inverse * (matrix_E + matrix_S)) * CType(Ziel_impedanz, MathNet.Numerics.Complex32)
            ' die Werte berechnen und in Array_RC packen
            n = 0
            m = 0
            ' At 0 MHz Omega is 0. A negative Im(Z) then gives 1 / (|Im| · 0) = infinity, which
            ' overflows the Decimal slot and ends in the Catch block.
            Omega = 2 * Math.PI * Array_frequenz(i_zz) * 1000000
            Try
                For j_zz = 0 To UBound(Array_S_Y, 2)
                    If Double.IsNaN(matrix_z(n, m).Real) Or Double.IsNaN(matrix_z(n, m).Imaginary) Then
                        Array_S_RC(i_zz, j_zz, 0) = 1.0E+21
                        Array_S_RC(i_zz, j_zz, 1) = 0
                        Array_S_RC(i_zz, j_zz, 2) = 0 '  siehe oben 2000000000000000000
                        Array_S_RC(i_zz, j_zz, 3) = 0 ' siehe oben 2000000000000000000
                        Array_S_RC(i_zz, j_zz, 4) = 0
                        Nachricht_short_text_dBuv = "Matrix Singular ! für : S" & n + 1 & m + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(Array_frequenz(i_zz) * 1000000.0)
                        Nachricht_full_text_dBuv = "Matrix Singular ! für : S" & n + 1 & m + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(Array_frequenz(i_zz) * 1000000.0)
                        Nachricht_symbol_dBuv = 4
                        Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Else
                        Dim n_Zahl_Z As New System.Numerics.Complex(matrix_z(n, m).Real, matrix_z(n, m).Imaginary) 'ist noch eine Widerstands Zahl in Ohm
                        Array_S_RC(i_zz, j_zz, 0) = Math.Abs(n_Zahl_Z.Real)
                        ' Only a negative (capacitive) Im(Z) / Omega yields C = 1 / (|Im(Z)| * Omega);
                        ' otherwise 1e-21 is stored. Example: Im(Z) = -159.15 Ohm at 1 MHz gives 1
                        ' / (159.15 * 6.283e6), about 1e-9 F.
                        If (n_Zahl_Z.Imaginary / Omega) < 0 Then
                            Array_S_RC(i_zz, j_zz, 1) = 1 / (Math.Abs(n_Zahl_Z.Imaginary) * (Omega))
                        Else
                            Array_S_RC(i_zz, j_zz, 1) = 1.0E-21
                        End If
                        Array_S_RC(i_zz, j_zz, 2) = Math.Abs(n_Zahl_Z.Real)  '  siehe oben  1441.00790571791
                        Array_S_RC(i_zz, j_zz, 3) = Math.Abs(n_Zahl_Z.Real)  ' siehe oben 1010 56.9228347463292
                        ' Index 4 copies the capacitance from index 1, just as the RL method
                        ' copies the inductance.
                        Array_S_RC(i_zz, j_zz, 4) = Array_S_RC(i_zz, j_zz, 1) '  die identität vom parallelrechnung also Omega*L parrallel -1/(Omegs *C) =1,6*10(hoch-21)

                    End If
                    If (j_zz + 1) Mod Number_ports = 0 Then
                        n = 0
                        m = m + 1
                    Else
                        n = n + 1
                    End If
                Next j_zz
            Catch ex As Exception
                ' The row is copied from i_zz - 1, and nothing is copied at the first point.
                For j_zz = 0 To If(i_zz > 0, UBound(Array_S_Y, 2), -1)
                    Array_S_RC(i_zz, j_zz, 0) = Array_S_RC(i_zz - 1, j_zz, 0)
                    Array_S_RC(i_zz, j_zz, 1) = Array_S_RC(i_zz - 1, j_zz, 1)
                    Array_S_RC(i_zz, j_zz, 2) = Array_S_RC(i_zz - 1, j_zz, 2) ' siehe oben getestet
                    Array_S_RC(i_zz, j_zz, 3) = Array_S_RC(i_zz - 1, j_zz, 3) ' siehe oben getestet
                    Array_S_RC(i_zz, j_zz, 4) = Array_S_RC(i_zz - 1, j_zz, 4)
                    If (j_zz + 1) Mod Number_ports = 0 Then
                        n = 0
                        m = m + 1
                    Else
                        n = n + 1
                    End If
                Next j_zz

                Nachricht_short_text_dBuv = "division durch null in line  ! " & i_zz
                Nachricht_full_text_dBuv = "division durch null in line  ! " & i_zz
                Nachricht_symbol_dBuv = 4
                Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            End Try
            Me.ProgressBar_S_Parameter.Value = i_zz
            Me.ProgressBar_S_Parameter.Refresh()
        Next i_zz
        Threading.Thread.Sleep(50)
        Me.lbl_Fortschritt_S_Parameter.Text = "calculation RC- Parameter end.."
        Me.lbl_Fortschritt_S_Parameter.Refresh()
        Threading.Thread.Sleep(50)
        Me.ProgressBar_S_Parameter.Visible = False
        Me.lbl_Fortschritt_S_Parameter.Visible = False
        If soll_Knoten_erzeugt_werden = True Then
            ' Passing "RC" instead of "RL" is the only difference in the hand-off to the node
            ' builder.
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Knoten, Array_frequenz, Array_S_RC, "RC", Number_ports, "Z", True, 0, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        Else
            erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(Knoten, Array_frequenz, Array_S_RC, "RC", Number_ports, "Z", False, Knoten_iD_Nummer, "")
            TreeView_S_parameter.Focus()
            TreeView_S_parameter.SelectedNode = Nothing
        End If

        TreeView_S_parameter.Focus()
        TreeView_S_parameter.SelectedNode = Nothing

    End Sub

    ''' <summary>
    ''' Each help button opens one anchor of S_Parameter_Start.html through ZeigeHelpTopic with the
    ''' content mode value 1. This one targets the source model section.
    ''' </summary>
    Private Sub S_Parameter_Help_AC_Quellen_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles S_Parameter_Help_AC_Quellen_Button.Click
        Dim HH_HELP_CONTENT As Integer = 1
        Dim Helptopic As String = "S_Parameter_Seite/S_Parameter_Start.html#Quellen_Modell"
        ZeigeHelpTopic(HH_HELP_CONTENT, Helptopic)
    End Sub

    ''' <summary>
    ''' The same call targets the display section.
    ''' </summary>
    Private Sub S_Parameter_Help_Show_Filter_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles S_Parameter_Help_Show_Filter_Button.Click
        Dim HH_HELP_CONTENT As Integer = 1
        Dim Helptopic As String = "S_Parameter_Seite/S_Parameter_Start.html#Anzeige"
        ZeigeHelpTopic(HH_HELP_CONTENT, Helptopic)
    End Sub


#Region "Suche Quellen Methoden für RLC Sonne"

    ''' <summary>
    ''' The status text and the RLC model and node property panels are undocked and hidden, so the
    ''' AC model panel docked with Fill at the end has the area to itself.
    ''' </summary>
    Private Sub HQuelleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HQuelleToolStripMenuItem.Click
        Me.TxT_RLC_Status.Dock = DockStyle.None
        Me.TxT_RLC_Status.Visible = False
        Me.RLC_Model_Eigenschaften_Panel.Dock = DockStyle.None
        Me.RLC_Model_Eigenschaften_Panel.Visible = False
        Me.Knoten_Eigenschaften_Panel.Dock = DockStyle.None
        Me.Knoten_Eigenschaften_Panel.Visible = False
        Dim Knoten As My_S_Parameter_Node = Nothing
        ' Only root nodes are scanned, and the highlighted one is recognised by its BackColor
        ' matching Knoten_Selektiert_Back_Farbe. Reaching a root whose text is "no data" before it
        ' ends the handler without a message.
        For Each Knoten In Me.TreeView_S_parameter.Nodes
            If Knoten.Text = "no data" Then Exit Sub
            If Knoten.BackColor = Me.Knoten_Selektiert_Back_Farbe Then Exit For
        Next
        ' A For Each without Exit For leaves Knoten on the last root node, so its colour tells
        ' whether a highlighted root was found; Nothing means the tree has no root nodes.
        If IsNothing(Knoten) = True OrElse Knoten.BackColor <> Me.Knoten_Selektiert_Back_Farbe Then
            Nachrichten_ListView_S_Par.Items.Clear()
            Nachricht_short_text_dBuv = "no data selected !"
            Nachricht_full_text_dBuv = "no data selected !"
            Nachricht_symbol_dBuv = 5
            Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If
        ' The source model is built only from Y-parameter data, so a highlighted root with any
        ' other Tag is rejected with a message.
        If Knoten.Tag <> "Y" Then
            Nachrichten_ListView_S_Par.Items.Clear()
            Nachricht_short_text_dBuv = "no Y-Parameter data selected !"
            Nachricht_full_text_dBuv = "no Y-Parameter data selected !"
            Nachricht_symbol_dBuv = 5
            Call Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If
        Me.Welche_Quelle_Label.Text = "selected data: " & Knoten.Text
        ' The chosen node is kept in the form field tmp_Knoten and handed to
        ' suche_aus_Daten_fstart_fstop_für_Quellen_Model_generierung before the panel is shown.
        ' The label text set before that call is replaced right after it.
        tmp_Knoten = Knoten
        suche_aus_Daten_fstart_fstop_für_Quellen_Model_generierung(Knoten)
        Me.Welche_Quelle_Label.Text = "create model with : Voltage Dependent Current Source"
        Me.AC_Model_Eigenschaften_Panel.Dock = DockStyle.Fill
        Me.AC_Model_Eigenschaften_Panel.Visible = True
    End Sub

#End Region
End Class
