' Combines two selected multiport parameter data sets per frequency point and adds the result to
' the tree as a new data set. Data_Mathe reads the operator from a combo box and finds the two
' top-level tree nodes named in Welche_Daten_wurden_Selektiert. It copies their child curves into
' arrays, loads both into square complex matrices at each frequency, applies add, subtract,
' multiply or multiply-by-inverse, and converts every result entry to dB, degrees, linear
' magnitude, real and imaginary parts. That five-value array, indexed by frequency, entry and
' value kind, goes to erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten. That method builds
' one child node per matrix entry with its own min/max ranges and line style, and clears the
' selection list.
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics
Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    Public Sub Data_Mathe()

        ' SelectedItem is Nothing when no entry is chosen, so CStr yields Nothing and the check
        ' below stops before any tree lookup.
        Dim ID_operator As String = CStr(S_Z_Y_Data_Mathe.ComboBox1.SelectedItem)

        If IsNothing(ID_operator) Then
            MessageBox.Show("no operation select !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim S_param_Knoten_1, S_param_Knoten_2, S_param_Knoten_3 As My_S_Parameter_Node
        S_param_Knoten_1 = Nothing
        S_param_Knoten_2 = Nothing
        S_param_Knoten_3 = Nothing
#Region "sichere Zieldaten auf der Platte !"

        ' Both inputs are looked up by exact text among the top-level tree nodes only, and the
        ' first match wins. The first selected name becomes operand A and the second becomes
        ' operand B.
        For Each Knoten As My_S_Parameter_Node In TreeView_S_parameter.Nodes
            If Knoten.Text = Welche_Daten_wurden_Selektiert(0).ToString Then
                S_param_Knoten_1 = Knoten
                Exit For
            End If
        Next
        For Each Knoten As My_S_Parameter_Node In TreeView_S_parameter.Nodes
            If Knoten.Text = Welche_Daten_wurden_Selektiert(1).ToString Then
                S_param_Knoten_2 = Knoten
                Exit For
            End If
        Next

        ' Each top-level node has one child per matrix entry, so n ports give n² children. The
        ' data "count" here is really the highest child index: 16 children give 15, and 4 ports.
        ' The square root is converted to Integer by rounding, so a child count that is not a
        ' square gives a rounded port count.
        Dim Daten_Anzahl_1 As Integer = S_param_Knoten_1.GetNodeCount(False) - 1 'Anzahl der Daten Datenpunkte
        Dim Port_Anzahl_1 As Integer = Math.Sqrt(S_param_Knoten_1.GetNodeCount(False))
        Dim Daten_Anzahl_2 As Integer = S_param_Knoten_2.GetNodeCount(False) - 1 'Anzahl der Daten Datenpunkte
        Dim Port_Anzahl_2 As Integer = Math.Sqrt(S_param_Knoten_2.GetNodeCount(False))
        ' Only the child counts and the frequency upper bound of each first child are compared;
        ' the frequency values themselves are not compared with each other.
        If Daten_Anzahl_1 <> Daten_Anzahl_2 Then
            MessageBox.Show("data not match !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim x_UBound As Integer = UBound(DirectCast(S_param_Knoten_1.FirstNode, My_S_Parameter_Node).x_data_Node)
        Dim x_UBound_2 As Integer = UBound(DirectCast(S_param_Knoten_2.FirstNode, My_S_Parameter_Node).x_data_Node)
        If x_UBound <> x_UBound_2 Then
            MessageBox.Show("data not match !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim x, y, z As Integer
        ' Daten_re holds operand A and Daten_im holds operand B, and the last index selects the
        ' real part (0) or the imaginary part (1). Berechnete_Daten keeps five values per
        ' frequency and entry: dB, phase in degrees, linear magnitude, real and imaginary.
        Dim Daten_re(x_UBound, Daten_Anzahl_1, 1) As Decimal
        Dim Daten_im(x_UBound, Daten_Anzahl_1, 1) As Decimal
        Dim x_Data(x_UBound) As Decimal
        Dim Berechnete_Daten(x_UBound, Daten_Anzahl_1, 4) As Decimal

#Region " umwandeln in komplex matrix 12x12 x-Achse"

        Dim Index As Integer = 0
        ' Child order fixes the entry index, so both nodes must list their children in the same
        ' order for the entries to pair up.
        For Each S_param_Knoten As My_S_Parameter_Node In S_param_Knoten_1.Nodes
            For x = 0 To x_UBound
                x_Data(x) = S_param_Knoten.x_data_Node(x)
                Daten_re(x, Index, 0) = S_param_Knoten.y_data_Node_RE(x)
                Daten_re(x, Index, 1) = S_param_Knoten.y_data_Node_IM(x)
            Next
            Index += 1
        Next

        Index = 0
        For Each S_param_Knoten As My_S_Parameter_Node In S_param_Knoten_2.Nodes
            For x = 0 To x_UBound
                ' x_Data is written by both loops, so the second operand's frequency values are
                ' the ones that end up in the result.
                x_Data(x) = S_param_Knoten.x_data_Node(x)
                Daten_im(x, Index, 0) = S_param_Knoten.y_data_Node_RE(x)
                Daten_im(x, Index, 1) = S_param_Knoten.y_data_Node_IM(x)
            Next
            Index += 1
        Next
        Dim Matrix_re As LinearAlgebra.Complex32.Matrix
        Dim Matrix_im As LinearAlgebra.Complex32.Matrix
        ' The random fill only allocates a matrix of the right size; every entry is overwritten
        ' for each frequency before the operation runs.
        Matrix_re = LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(Port_Anzahl_1, Port_Anzahl_1)
        Matrix_im = LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(Port_Anzahl_1, Port_Anzahl_1)

        ' Declared without a type, so it is Object, and the indexing and Real/Imaginary reads
        ' below are late-bound on the MathNet matrix.
        Dim Matrix_result

        ProgressBar_S_Parameter.Minimum = 0
        ' Maximum is the last frequency index, which matches the Value set at the end of each
        ' pass.
        ProgressBar_S_Parameter.Maximum = UBound(Berechnete_Daten, 1)

        For x = 0 To x_UBound
            ' Lets the form repaint and handle input between frequencies, since the whole
            ' calculation runs on the UI thread.
            My.Application.DoEvents()
            Dim Zeile As Integer = 0
            Dim Spalte As Integer = 0
            For y = 0 To UBound(Daten_re, 2)
                ' The complex value is built from Decimal values and then narrowed to Complex32,
                ' so each matrix operation works in single precision.
                Dim Komplex_RE As New Numerics.Complex(Daten_re(x, y, 0), Daten_re(x, y, 1))
                Dim Komplex_im As New Numerics.Complex(Daten_im(x, y, 0), Daten_im(x, y, 1))
                Matrix_re(Zeile, Spalte) = CType(Komplex_RE, MathNet.Numerics.Complex32)
                Matrix_im(Zeile, Spalte) = CType(Komplex_im, MathNet.Numerics.Complex32)
                ' Children fill the matrix row by row: with 2 ports, y = 0, 1, 2, 3 land at
                ' (0,0), (0,1), (1,0), (1,1). The read-back loop below walks the same way, so each
                ' result is stored at the y it was read from.
                If (y + 1) Mod Port_Anzahl_1 = 0 Then
                    Spalte = 0
                    Zeile += 1
                Else
                    Spalte += 1
                End If
            Next

            ' The case strings must match the combo box items exactly. A*B and A*B.inverse are
            ' matrix products, not entry-wise products, so each result entry depends on a whole
            ' row of A and a whole column of B.
            Select Case ID_operator
                Case "A-B"
                    Matrix_result = Matrix_re - Matrix_im
                Case "A+B"
                    Matrix_result = Matrix_re + Matrix_im
                Case "A*B"
                    Matrix_result = Matrix_re * Matrix_im
                Case "A*B.inverse"
                    Matrix_result = Matrix_re * Matrix_im.Inverse()
            End Select

            Zeile = 0
            Spalte = 0
            Try
                For y = 0 To UBound(Daten_re, 2)
                    ' A NaN marks a result the matrix operation could not produce, for example
                    ' from inverting a singular B. The entry then gets 1e21 in the dB slot and
                    ' zero in the other slots, and a message names the entry and the frequency.
                    ' The frequency is multiplied by 10^6 before it is formatted with a Hz suffix.
                    If Double.IsNaN(Matrix_result(Zeile, Spalte).Real) Or Double.IsNaN(Matrix_result(Zeile, Spalte).Imaginary) Then
                        Berechnete_Daten(x, y, 0) = 1000000000000000000000D
                        Berechnete_Daten(x, y, 1) = 0
                        Berechnete_Daten(x, y, 2) = 0
                        Berechnete_Daten(x, y, 3) = 0
                        Berechnete_Daten(x, y, 4) = 0
                        Nachricht_short_text_dBuv = "Matrix Singular for frequency : S" & Zeile + 1 & Spalte + 1 & " @ f:" & wandle_Zahl_in_m_u_n_p(x_Data(x) * 1000000.0) & "Hz"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 4
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Else
                        Dim Komplex As New Numerics.Complex(Matrix_result(Zeile, Spalte).Real, Matrix_result(Zeile, Spalte).Imaginary)
                        ' Worked example: a result of 0 + 0.5i has magnitude 0.5, which gives
                        ' 20·log10(0.5) ≈ −6.02 dB, and phase π/2 rad, which gives 90 degrees.
                        Berechnete_Daten(x, y, 0) = 20 * Math.Log10(Komplex.Magnitude)
                        Berechnete_Daten(x, y, 1) = 180 / Math.PI * Komplex.Phase
                        Berechnete_Daten(x, y, 2) = Komplex.Magnitude
                        Berechnete_Daten(x, y, 3) = Komplex.Real
                        Berechnete_Daten(x, y, 4) = Komplex.Imaginary
                    End If
                    ' Uses the same row-major walk as the fill loop, so Zeile and Spalte point at
                    ' the entry that came from index y.
                    If (y + 1) Mod Port_Anzahl_1 = 0 Then
                        Spalte = 0
                        Zeile += 1
                    Else
                        Spalte += 1
                    End If

                Next
            Catch ex As Exception
                ' Any exception in the conversion, such as the Decimal overflow from 20 * Log10(0)
                ' = -Infinity, makes this frequency repeat the previous frequency's five values
                ' for every entry. At the first frequency nothing is copied.
                For y = 0 To If(x > 0, UBound(Daten_re, 2), -1)
                    Berechnete_Daten(x, y, 0) = Berechnete_Daten(x - 1, y, 0)
                    Berechnete_Daten(x, y, 1) = Berechnete_Daten(x - 1, y, 1)
                    Berechnete_Daten(x, y, 2) = Berechnete_Daten(x - 1, y, 2)
                    Berechnete_Daten(x, y, 3) = Berechnete_Daten(x - 1, y, 3)
                    Berechnete_Daten(x, y, 4) = Berechnete_Daten(x - 1, y, 4)
                    If (y + 1) Mod Port_Anzahl_1 = 0 Then
                        Zeile = 0
                        Spalte += 1
                    Else
                        Zeile += 1
                    End If
                Next
                ' The message reports the frequency index x, not the frequency value.
                Nachricht_short_text_dBuv = "division durch null in line  ! " & x
                Nachricht_full_text_dBuv = "division durch null in line  ! " & x
                Nachricht_symbol_dBuv = 4
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try
            ProgressBar_S_Parameter.Value = x
            ProgressBar_S_Parameter.Refresh()

        Next
        ' The short pauses with Refresh keep the "math ende..." label visible briefly before the
        ' progress bar and the label are hidden.
        Threading.Thread.Sleep(50)
        lbl_Fortschritt_S_Parameter.Text = "math ende..."
        lbl_Fortschritt_S_Parameter.Refresh()
        Threading.Thread.Sleep(50)
        ProgressBar_S_Parameter.Visible = False
        lbl_Fortschritt_S_Parameter.Visible = False
#End Region

#End Region

#Region "baue neuen Baum auf"
        ' The new data set takes the first operand's Tag as its parameter kind. Its text joins
        ' both operand names with "_minus_" whatever operator was chosen. Passing True with ID 0
        ' makes the callee create a new top-level node instead of adding to an existing one.
        Dim Knoten_umgerechnet_nach As String = S_param_Knoten_1.Tag
        Dim Knoten_Text_1_minus_2 As String = S_param_Knoten_1.Text & "_minus_" & S_param_Knoten_2.Text
        erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(S_param_Knoten_1, x_Data, Berechnete_Daten, Knoten_umgerechnet_nach, Port_Anzahl_1, "", True, 0, Knoten_Text_1_minus_2)
#End Region
        TreeView_S_parameter.Focus()
        TreeView_S_parameter.SelectedNode = Nothing
    End Sub

#Region "erzeuge Baum nach algebraischen mathe"
    Public Sub erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(ByVal Selected_Knoten As My_S_Parameter_Node, ByVal x_Daten As Array, ByVal Berechnete_Daten As Array, ByVal Umrechnung_Nach As String, ByVal port_Anzahl As Integer, ByVal Info As String, ByVal Soll_Haupt_Knoten_erzeugt_werden As Boolean, ByVal Knoten_ID_Nummer As Integer, Optional ByVal Knoten_Text As String = "")

        ' Clearing the list of selected names means a following Data_Mathe call needs two new
        ' selections.
        Welche_Daten_wurden_Selektiert.Clear()

        ' Start values of ±1e15 let the first real sample replace them, and they are reset for
        ' each entry further down. Values outside that range, such as the 1e21 placeholder, still
        ' become the extreme.
        Dim Mini_dB As Decimal = 1000000000000000D
        Dim Maxi_dB As Decimal = -1000000000000000D
        Dim Mini_Phase As Decimal = 1000000000000000D
        Dim Maxi_Phase As Decimal = -1000000000000000D
        Dim Mini_Lin As Decimal = 1000000000000000D
        Dim Maxi_Lin As Decimal = -1000000000000000D
        Dim Mini_re As Decimal = 1000000000000000D
        Dim Maxi_re As Decimal = -1000000000000000D
        Dim Mini_im As Decimal = 1000000000000000D
        Dim Maxi_im As Decimal = -1000000000000000D

        ' Without explicit text, the name is taken from the source node, passed through
        ' Prüfe_Knoten_Name, and prefixed with Umrechnung_Nach and "_", with Info and another "_"
        ' inserted when Info is not empty.
        If Knoten_Text = "" Then
            Knoten_Text = Selected_Knoten.Text
            Knoten_Text = Prüfe_Knoten_Name(Selected_Knoten, Knoten_Text)
            If Info = "" Then
                Knoten_Text = Umrechnung_Nach & "_" & Knoten_Text
            Else
                Knoten_Text = Umrechnung_Nach & "_" & Info & "_" & Knoten_Text
            End If
        End If
        Dim Index As Integer = 0
        Dim Haupt_S_param_Knoten As My_S_Parameter_Node
        ' The line style index starts at the total child count of all top-level nodes, counted
        ' before the new main node is added, so new curves continue the style sequence. Past the end
        ' of the colour table it starts again at 0, as after each curve below.
        For Each Haupt_S_param_Knoten In TreeView_S_parameter.Nodes
            Index += Haupt_S_param_Knoten.GetNodeCount(False)
        Next
        If Index > UBound(Linien_Farben_S_Parameter, 1) Then Index = 0

        '################ erzeuge Hauptknoten ###################
        If Soll_Haupt_Knoten_erzeugt_werden = True Then

            ' The main node carries the source node's data type and data lines but no header
            ' lines. It is appended last among the top-level nodes, and the sub-node loop relies
            ' on that position.
            Dim Baum_Neuer_Haupt_Knoten As New My_S_Parameter_Node
            Baum_Neuer_Haupt_Knoten.Text = Knoten_Text
            Baum_Neuer_Haupt_Knoten.Name = Umrechnung_Nach & "_Parameter_Hauptknoten"
            Baum_Neuer_Haupt_Knoten.Tag = Umrechnung_Nach
            Baum_Neuer_Haupt_Knoten.S_param_Daten_Typ = Selected_Knoten.S_param_Daten_Typ
            Baum_Neuer_Haupt_Knoten.S_param_data_Node_Kopfzeilen = Nothing
            Baum_Neuer_Haupt_Knoten.S_param_data_Node_Datenzeilen = Selected_Knoten.S_param_data_Node_Datenzeilen
            Baum_Neuer_Haupt_Knoten.SelectedImageIndex = 0
            Baum_Neuer_Haupt_Knoten.ImageIndex = 0
            TreeView_S_parameter.Nodes.Add(Baum_Neuer_Haupt_Knoten)
            TreeView_S_parameter.SelectedNode = Nothing
        End If

#Region "anzahl der notwendigen subNodes berechnen "
        Dim Root As Integer = Math.Pow(port_Anzahl, 2)
        ' Frequence_Index does not count frequencies. It counts matrix entries from 0 to n²−1 in
        ' row-major order, matching the y index under which Data_Mathe stored the results.
        Dim Port_Zeile, Port_Spalte, Frequence_Index, x, Frequence_Anzahl_minus_1 As Integer
        Port_Zeile = 0
        Port_Spalte = 0
        Frequence_Index = 0
        Frequence_Anzahl_minus_1 = UBound(x_Daten, 1)

        ' Example for 2 ports: row 0, column 1 reads entry 1 and is named Tag & "1,2", while row
        ' 1, column 0 reads entry 2 and gets Tag & "2,1".
        For Port_Zeile = 0 To port_Anzahl - 1
            For Port_Spalte = 0 To port_Anzahl - 1
                Mini_dB = 1000000000000000D
                Maxi_dB = -1000000000000000D
                Mini_Phase = 1000000000000000D
                Maxi_Phase = -1000000000000000D
                Mini_Lin = 1000000000000000D
                Maxi_Lin = -1000000000000000D
                Mini_re = 1000000000000000D
                Maxi_re = -1000000000000000D
                Mini_im = 1000000000000000D
                Maxi_im = -1000000000000000D
                ' New arrays are made for each entry, so sub nodes do not share y data. Only
                ' x_Daten is shared: every sub node references the same array object.
                Dim y_Data_1(Frequence_Anzahl_minus_1) As Decimal
                Dim y_Data_2(Frequence_Anzahl_minus_1) As Decimal
                Dim y_Data_3(Frequence_Anzahl_minus_1) As Decimal
                Dim y_Data_4(Frequence_Anzahl_minus_1) As Decimal
                Dim y_Data_5(Frequence_Anzahl_minus_1) As Decimal
                ' One pass copies each value kind into its own curve and also tracks that curve's
                ' minimum and maximum over all frequencies.
                For x = 0 To UBound(x_Daten, 1)
                    If Berechnete_Daten(x, Frequence_Index, 0) < Mini_dB Then Mini_dB = Berechnete_Daten(x, Frequence_Index, 0)
                    If Berechnete_Daten(x, Frequence_Index, 0) > Maxi_dB Then Maxi_dB = Berechnete_Daten(x, Frequence_Index, 0)
                    If Berechnete_Daten(x, Frequence_Index, 1) < Mini_Phase Then Mini_Phase = Berechnete_Daten(x, Frequence_Index, 1)
                    If Berechnete_Daten(x, Frequence_Index, 1) > Maxi_Phase Then Maxi_Phase = Berechnete_Daten(x, Frequence_Index, 1)
                    If Berechnete_Daten(x, Frequence_Index, 2) < Mini_Lin Then Mini_Lin = Berechnete_Daten(x, Frequence_Index, 2)
                    If Berechnete_Daten(x, Frequence_Index, 2) > Maxi_Lin Then Maxi_Lin = Berechnete_Daten(x, Frequence_Index, 2)
                    If Berechnete_Daten(x, Frequence_Index, 3) < Mini_re Then Mini_re = Berechnete_Daten(x, Frequence_Index, 3)
                    If Berechnete_Daten(x, Frequence_Index, 3) > Maxi_re Then Maxi_re = Berechnete_Daten(x, Frequence_Index, 3)
                    If Berechnete_Daten(x, Frequence_Index, 4) < Mini_im Then Mini_im = Berechnete_Daten(x, Frequence_Index, 4)
                    If Berechnete_Daten(x, Frequence_Index, 4) > Maxi_im Then Maxi_im = Berechnete_Daten(x, Frequence_Index, 4)
                    y_Data_1(x) = Berechnete_Daten(x, Frequence_Index, 0)
                    y_Data_2(x) = Berechnete_Daten(x, Frequence_Index, 1)
                    y_Data_3(x) = Berechnete_Daten(x, Frequence_Index, 2)
                    y_Data_4(x) = Berechnete_Daten(x, Frequence_Index, 3)
                    y_Data_5(x) = Berechnete_Daten(x, Frequence_Index, 4)
                Next
                Dim Baum_subknoten As New My_S_Parameter_Node
                Baum_subknoten.Text = Umrechnung_Nach & Port_Zeile + 1 & "," & Port_Spalte + 1
                Baum_subknoten.Name = Umrechnung_Nach & Port_Zeile + 1 & "," & Port_Spalte + 1
                Baum_subknoten.Tag = Umrechnung_Nach
                Baum_subknoten.x_data_Node = x_Daten
                Baum_subknoten.y_data_Node_MAG_LOG = y_Data_1
                Baum_subknoten.y_data_Node_Phase = y_Data_2
                Baum_subknoten.y_data_Node_MAG_Lin = y_Data_3
                Baum_subknoten.y_data_Node_RE = y_Data_4
                Baum_subknoten.y_data_Node_IM = y_Data_5
                Baum_subknoten.y_max_data_Node_MAG_LOG = Maxi_dB
                Baum_subknoten.y_max_data_Node_Phase = Maxi_Phase
                Baum_subknoten.y_max_data_Node_MAG_LIN = Maxi_Lin
                Baum_subknoten.y_max_data_Node_RE = Maxi_re
                Baum_subknoten.y_max_data_Node_IM = Maxi_im
                Baum_subknoten.y_min_data_Node_MAG_LOG = Mini_dB
                Baum_subknoten.y_min_data_Node_Phase = Mini_Phase
                Baum_subknoten.y_min_data_Node_MAG_LIN = Mini_Lin
                Baum_subknoten.y_min_data_Node_RE = Mini_re
                Baum_subknoten.y_min_data_Node_IM = Mini_im
                ' Colour, thickness and line style all come from three parallel tables at the same
                ' Index. The index is stored on the node so the style can be found again later.
                Baum_subknoten.S_param_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(Index)
                Baum_subknoten.S_param_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(Index)
                Baum_subknoten.S_param_data_Node_Strich_Art = Linien_Art_S_Parameter(Index)
                Baum_subknoten.Strich_Farbe_dicke_index = Index
                Baum_subknoten.SelectedImageIndex = 0
                Baum_subknoten.ImageIndex = 0

                ' When a new main node was made, the sub node goes to the last top-level node,
                ' which is the one just added. Otherwise the first top-level node whose
                ' Knoten_ID_Nummer matches is selected, receives the sub node, is expanded and
                ' then deselected.
                If Soll_Haupt_Knoten_erzeugt_werden = True Then
                    TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes.Add(Baum_subknoten)
                Else
                    For Each My_Selected_s_parameter_Node As My_S_Parameter_Node In TreeView_S_parameter.Nodes

                        If My_Selected_s_parameter_Node.Knoten_ID_Nummer = Knoten_ID_Nummer Then


                            TreeView_S_parameter.SelectedNode = My_Selected_s_parameter_Node
                            Exit For

                        End If

                    Next
                    TreeView_S_parameter.SelectedNode.Nodes.Add(Baum_subknoten)
                    TreeView_S_parameter.SelectedNode.Expand()
                    TreeView_S_parameter.SelectedNode = Nothing
                End If

                ' Advances the style for each curve and wraps to 0 past the last colour, so with a
                ' table of 8 colours the ninth curve reuses the first style.
                Index += 1
                If Index > UBound(Linien_Farben_S_Parameter, 1) Then Index = 0

                Frequence_Index += 1
            Next '__ Port_Spalte
        Next '_____ Port_Zeile

#End Region


    End Sub
#End Region

End Class
