' Converts measured S-parameters to Z-parameters at each frequency point and drives a one-port RLC
' model study on a tree of data nodes. The driver copies the first Z entry of an original node
' into a new branch and writes fit input to a scratch folder below the startup path. For pole
' counts from 1 up to the user's value, it then runs the vector fit and RLC synthesis started
' through Start_Vector_Fit_Fortran and Start_Vector_Fit_RLC_erstelle_Im_Fortran, and reads their
' output files back into new sub-nodes. The depth-first tree search returns its hit through the
' shared field Knoten_ID_Nummer_gefunden, so callers clear that field first and read it
' afterwards. Messages go to the list view through Meine_Nachricht_S_Par, and the scratch folder
' is removed at the end.
Imports System.IO
Imports System.Threading
Imports System.Convert

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives Z_Parameter_Datenpunkte one row per input row and five columns per matrix entry: 0 dB
    ''' (20*log10|Z|), 1 phase in degrees, 2 magnitude, 3 real, 4 imaginary. In the input's third
    ''' index, 0 holds the real part and 1 the imaginary part. Each row is converted as Z = Z0 * (I
    ''' - S)^-1 * (I + S), with Z0 = Ziel_impedanz.
    ''' </summary>
    Public Sub Berechne_Z_aus_S(ByVal S_Parameter_Datenpunkte As Array, ByVal Ziel_impedanz As Double, ByRef Z_Parameter_Datenpunkte(,,) As Double)
        Dim anzahl_ports As Integer

        ' One port gives UBound 0, so one entry and n = 1.
        anzahl_ports = CInt(Math.Sqrt(UBound(S_Parameter_Datenpunkte, 2) + 1))              'calc number of ports ( eg. Zxx from 0 to max 3 then ports = 2 

        Dim A_single_9x9 As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        Dim Test As System.Numerics.Complex = New System.Numerics.Complex(1, 0)
        Dim I_single_9x9 As MathNet.Numerics.LinearAlgebra.Complex32.Matrix

        ' Only the size matters here, because every element is overwritten in the fill loop before
        ' the matrix is used.
        A_single_9x9 = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(anzahl_ports, anzahl_ports)
        ' Identity matrix of the same size, built by placing 1+0i on the diagonal.
        I_single_9x9 = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(anzahl_ports, anzahl_ports, Test)

        ' Declared Object, so the indexing and the .Real/.Imaginary reads below are late bound.
        Dim XY_Matrix As Object

        ProgressBar_S_Parameter.Minimum = 0
        ProgressBar_S_Parameter.Maximum = UBound(S_Parameter_Datenpunkte, 1)
        Dim sx As Integer
        Dim sy As Integer

        Dim S_Anzahl_koordinaten As Integer = UBound(S_Parameter_Datenpunkte, 1)

        ' Keeps the input's first two bounds and adds five value columns; ReDim discards anything
        ' the ByRef array held before.
        ReDim Z_Parameter_Datenpunkte(S_Anzahl_koordinaten, UBound(S_Parameter_Datenpunkte, 2), 4)

        For tx As Integer = 0 To S_Anzahl_koordinaten Step 1
            ' Lets the form repaint and handle clicks between frequency rows, since this loop runs
            ' on the UI thread.
            My.Application.DoEvents()
            sx = 0
            sy = 0
            ' Entries are taken in column-major order: index ty goes to row ty Mod n, column ty \
            ' n. For 2 ports, ty 0, 1, 2 and 3 land at (0,0), (1,0), (0,1) and (1,1).
            For ty = 0 To UBound(S_Parameter_Datenpunkte, 2) Step 1
                Dim aktuell_s As New System.Numerics.Complex(S_Parameter_Datenpunkte(tx, ty, 0), S_Parameter_Datenpunkte(tx, ty, 1))
                A_single_9x9(sx, sy) = aktuell_s
                ' After every n-th entry the row index restarts and the column advances.
                If (ty + 1) Mod anzahl_ports = 0 Then
                    sx = 0
                    sy = sy + 1
                Else
                    sx = sx + 1
                End If

            Next

            ' Two outcomes of a singular (I - S) are handled below: NaN elements get a marker
            ' value, and an exception copies the previous row.
            XY_Matrix = ((I_single_9x9 - A_single_9x9).Inverse * (I_single_9x9 + A_single_9x9)) * Ziel_impedanz     ' berechne neue Z to S werte   is matrix now 
            ' Reset so the output walks the matrix in the same column-major order as the input.
            sx = 0
            sy = 0
            Try

                For ty = 0 To UBound(S_Parameter_Datenpunkte, 2) Step 1
                    ' mit index = 0 & 1 kein wert vorhanden, da #real / imagine  also kann aus diesem index
                    ' den wert holen, wenn er singular ist, also gehts
                    If (Double.IsNaN(XY_Matrix(sx, sy).Real)) Or _
                        (Double.IsNaN(XY_Matrix(sx, sy).Imaginary)) Then

                        ' A NaN entry gets 1e21 in the dB column and zeros in the other four. The
                        ' message names the entry as S plus its 1-based row and column, so row 0,
                        ' column 1 gives S12.
                        Z_Parameter_Datenpunkte(tx, ty, 0) = (1.0E+21)                              '  db spalte
                        Z_Parameter_Datenpunkte(tx, ty, 1) = (0.0)                                  '  phase  spalte
                        Z_Parameter_Datenpunkte(tx, ty, 2) = (0.0)                                  '  mag spalte
                        Z_Parameter_Datenpunkte(tx, ty, 3) = (0.0)                                  '  real spalte
                        Z_Parameter_Datenpunkte(tx, ty, 4) = (0.0)                                  '  imagine  spalt

                        Nachricht_short_text_dBuv = "Matrix Singular in S: " & CStr(sx + 1) & CStr(sy + 1) & " @ line: " & tx
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 4
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Else

                        Dim aktuell_Z As New System.Numerics.Complex(XY_Matrix(sx, sy).Real, XY_Matrix(sx, sy).Imaginary)

                        ' Example: a magnitude of 50 gives 20*log10(50), about 33.98 dB.
                        ' Complex.Phase is in radians from -pi to pi, so the phase column spans
                        ' -180 to 180 degrees.
                        Z_Parameter_Datenpunkte(tx, ty, 0) = 20.0 * Math.Log10(aktuell_Z.Magnitude)       '  db spalte
                        Z_Parameter_Datenpunkte(tx, ty, 1) = (180.0 / Math.PI) * aktuell_Z.Phase    '  phase  spalte
                        Z_Parameter_Datenpunkte(tx, ty, 2) = aktuell_Z.Magnitude                    '  mag spalte
                        Z_Parameter_Datenpunkte(tx, ty, 3) = aktuell_Z.Real                         '  real spalte
                        Z_Parameter_Datenpunkte(tx, ty, 4) = aktuell_Z.Imaginary                    '  imagine  spalte

                    End If
                    If (ty + 1) Mod anzahl_ports = 0 Then
                        sx = 0
                        sy = sy + 1
                    Else
                        sx = sx + 1
                    End If

                Next

            Catch ex As Exception
                ' On any exception, the whole row tx is copied from row tx - 1, so the row repeats
                ' its neighbour and a message reports the row index.
                For ty = 0 To UBound(S_Parameter_Datenpunkte, 2) Step 1
                    Z_Parameter_Datenpunkte(tx, ty, 0) = Z_Parameter_Datenpunkte(tx - 1, ty, 0)
                    Z_Parameter_Datenpunkte(tx, ty, 1) = Z_Parameter_Datenpunkte(tx - 1, ty, 1)
                    Z_Parameter_Datenpunkte(tx, ty, 2) = Z_Parameter_Datenpunkte(tx - 1, ty, 2)
                    Z_Parameter_Datenpunkte(tx, ty, 3) = Z_Parameter_Datenpunkte(tx - 1, ty, 3)
                    Z_Parameter_Datenpunkte(tx, ty, 4) = Z_Parameter_Datenpunkte(tx - 1, ty, 4)
                    If (ty + 1) Mod anzahl_ports = 0 Then
                        sx = 0
                        sy = sy + 1
                    Else
                        sx = sx + 1
                    End If
                Next
                Nachricht_short_text_dBuv = "division durch null in line  ! " & tx
                Nachricht_full_text_dBuv = "division durch null in line  ! " & tx
                Nachricht_symbol_dBuv = 4
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try
            ' The progress maximum is the last row index, so the bar is full once the last row is
            ' done.
            ProgressBar_S_Parameter.Value = tx
            ProgressBar_S_Parameter.Refresh()

        Next
    End Sub

    ''' <summary>
    ''' Depth-first search of the whole tree for a node whose Knoten_ID_Nummer equals Knoten_ID. The
    ''' hit is stored in Knoten_ID_Nummer_gefunden and left untouched when nothing matches. A
    ''' top-level match ends the search at once, but a deeper match does not stop the outer loop, so
    ''' with duplicate IDs a later match overwrites an earlier one.
    ''' </summary>
    Public Sub suche_im_Tree_nach_Knoten_mit_ID(ByVal Knoten_ID As Integer)
        Dim my_knoten As My_S_Parameter_Node

        ' For Each casts each node to My_S_Parameter_Node, so every node in the tree must be of
        ' that type.
        For Each my_knoten In TreeView_S_parameter.Nodes
            If my_knoten.Knoten_ID_Nummer = Knoten_ID Then
                Knoten_ID_Nummer_gefunden = my_knoten
                Exit Sub
            End If
            suche_im_Tree_nach_UnterKnoten_mit_ID_Rekursive(my_knoten, Knoten_ID)
        Next


        Exit Sub
    End Sub

    ''' <summary>
    ''' Exit Sub ends only the current level, so callers keep scanning their remaining siblings
    ''' after a hit.
    ''' </summary>
    Public Sub suche_im_Tree_nach_UnterKnoten_mit_ID_Rekursive(ByVal treeNode As My_S_Parameter_Node, ByVal Knoten_ID As Integer)
        Dim unterknote As My_S_Parameter_Node

        For Each unterknote In treeNode.Nodes

            If unterknote.Knoten_ID_Nummer = Knoten_ID Then
                Knoten_ID_Nummer_gefunden = unterknote
                Exit Sub
            End If
            suche_im_Tree_nach_UnterKnoten_mit_ID_Rekursive(unterknote, Knoten_ID)
        Next

        Exit Sub
    End Sub

    ''' <summary>
    ''' Expects Knoten_mit_orginal_Daten to hold S data and frequencies that
    ''' Erstelle_S_Paramter_Array_aus_Knoten and Erstelle_Frequency_Paramter_Array_aus_Knoten can
    ''' read. Only matrix entry 0 (Z11) is used, which suits one-port data. The results are new tree
    ''' nodes plus messages; nothing is returned.
    ''' </summary>
    Public Sub Start_RLC_VektorFit_max_pole_berechnen_1_port(ByVal Knoten_mit_orginal_Daten As My_S_Parameter_Node)
        Dim folder_name As String = Application.StartupPath
        Dim sub_folder_name As String = "\tmp_S_Par"
        Dim max_pole As Integer
        ' The scratch folder is always recreated empty, so files from an earlier run cannot be
        ' read back as results; the short sleep separates the delete from the create.
        If Not ist_Folder_vorhanden(folder_name + sub_folder_name) Then
            erstelle_dir(folder_name + sub_folder_name)
        Else
            delete_folder(folder_name + sub_folder_name)
            Thread.Sleep(50)
            erstelle_dir(folder_name + sub_folder_name)
        End If
        ' Still 0 when the first info text is built, so that text's "/is:" part shows 0.
        max_pole = 0
        Dim pfad_tmp As String = folder_name + sub_folder_name

        ' löschen
        Lösche_im_Treeview_S_Parameter_alle_Selekted_Nodes()
        ' Raising the shared counter gives the new main node an ID that the top-level search below
        ' then looks for.
        Knoten_ID_Nummer = Knoten_ID_Nummer + 10
        Dim neuer_knoten_text As String = "RLC_" & Knoten_mit_orginal_Daten.Text

        Dim new_re_daten(0) As Double
        Dim new_im_daten(0) As Double
        Dim accu_MAG_S As String = "Z"
        Erzeuge_einen_Hauptknoten_fuer_informationen_zum_Vektor_Fit_und_RLC_Modell(neuer_knoten_text, max_pole, Knoten_ID_Nummer, accu_MAG_S)

        Dim Unterknoten As New My_S_Parameter_Node
        ' Intermediate nodes use their own counter, stepped by 55.
        Zwischen_Knoten_ID_Nummer = Zwischen_Knoten_ID_Nummer + 55
        Unterknoten.Text = "Fit_Data_for_" & Knoten_mit_orginal_Daten.Text & "_Z1"
        Unterknoten.Name = "Fit_Data_for_" & Knoten_mit_orginal_Daten.Text & "_Z1"
        Unterknoten.Tag = "Zwischenknoten"
        Unterknoten.Knoten_ID_Nummer = Zwischen_Knoten_ID_Nummer

        Unterknoten.SelectedImageIndex = 0
        Unterknoten.StateImageIndex = 0
        Unterknoten.ImageIndex = 0


        Dim Knoten_gefunden As New My_S_Parameter_Node

        ' Only top-level nodes are searched. If none matches, the For Each variable keeps the last
        ' node visited and the sub-node is added there; with an empty tree it stays the fresh node
        ' created above.
        For Each Knoten_gefunden In TreeView_S_parameter.Nodes
            If Knoten_gefunden.Knoten_ID_Nummer = Knoten_ID_Nummer Then
                Exit For
            End If
        Next

        TreeView_S_parameter.SelectedNode = Knoten_gefunden
        TreeView_S_parameter.SelectedNode.Nodes.Add(Unterknoten)
        TreeView_S_parameter.SelectedNode.Expand()

        ' The selection was used only to reach the node and is cleared again here.
        TreeView_S_parameter.SelectedNode = Nothing


        '------------- erzeuge neue Knote an den Tree
        Dim S_Parameter_Datenpunkte As Array
        ' Berechne_Z_aus_S redimensions this ByRef, so its starting size does not matter.
        Dim s_parameter_data(,,) As Double = New Double(0, 0, 0) {}
        Dim my_freq_paramter As Decimal() = Nothing
        S_Parameter_Datenpunkte = Erstelle_S_Paramter_Array_aus_Knoten(Knoten_mit_orginal_Daten)
        my_freq_paramter = Erstelle_Frequency_Paramter_Array_aus_Knoten(Knoten_mit_orginal_Daten)
        ' One value per frequency point, indexed the same way as my_freq_paramter.
        Dim Z_re_parameter_data(UBound(my_freq_paramter)) As Decimal
        Dim Z_im_parameter_data(UBound(my_freq_paramter)) As Decimal
        Dim Z_db_parameter_data(UBound(my_freq_paramter)) As Decimal
        Dim Z_magni_parameter_data(UBound(my_freq_paramter)) As Decimal
        Dim Z_phase_parameter_data(UBound(my_freq_paramter)) As Decimal
        ' Subtracting it selects matrix entry 0, which is Z11 in column-major order.
        Dim von_eins_nach_null As Integer = 1    ' weil Array von 0 bis´und nicht von 1 bis
        ' With 50 ohms, an S11 of 0 gives Z11 = 50, and an S11 of 0.5 gives 50 * 1.5 / 0.5 = 150.
        Berechne_Z_aus_S(S_Parameter_Datenpunkte, 50.0, s_parameter_data)                                    ' aus den S-paramter berechne ich die Z-parameter  wenn 50 dann is ein Lastwiderstand oder 1 so ist es mir lieber


        For count_wert = 0 To UBound(my_freq_paramter)

            ' Columns 0 to 4 (dB, phase, magnitude, real, imaginary, as written by
            ' Berechne_Z_aus_S) go into the re, im, db, magni and phase arrays in that order. The
            ' 1e21 marker of a NaN entry still fits in a Decimal.
            Z_re_parameter_data(count_wert) = New Decimal(s_parameter_data(count_wert, von_eins_nach_null - 1, 0))
            Z_im_parameter_data(count_wert) = New Decimal(s_parameter_data(count_wert, von_eins_nach_null - 1, 1))
            Z_db_parameter_data(count_wert) = New Decimal(s_parameter_data(count_wert, von_eins_nach_null - 1, 2))
            Z_magni_parameter_data(count_wert) = New Decimal(s_parameter_data(count_wert, von_eins_nach_null - 1, 3))
            Z_phase_parameter_data(count_wert) = New Decimal(s_parameter_data(count_wert, von_eins_nach_null - 1, 4))
        Next
        ' The same value is searched for at the node lookup further down, and that hit becomes the
        ' parent of all fit and RLC nodes.
        neue_KnotenID = neue_KnotenID + 78
        Dim neuer_Knoten_info_text_db As String = "Freq start : " & TextBox_F_Start.Text & "MHz ||  " & _
            "Freq end : " & TextBox_F_Ende.Text & "MHz ||  " & _
            "pole from user : " & Anzahl_der_Pole_TextBox.Text & "/is: " & max_pole & " || iter : " & RLC_VektorFit_Max_Iteration_TextBox.Text
        Erzeuge_nur_einen_beliebigen_Unterknoten(Knoten_gefunden, "Z_orginal", "Z_orginal", "Z", _
                                                 my_freq_paramter, Z_re_parameter_data, Z_im_parameter_data, Z_db_parameter_data, Z_magni_parameter_data, Z_phase_parameter_data, _
                                                 Knoten_ID_Nummer, "Z", "Test", Knoten_gefunden, 0, 1, neue_KnotenID, neuer_Knoten_info_text_db)

        ' wenn ist HACK !!!
        ' auf den gleichen Ebene wie bei der Schleife noch ein Knote dazu !!!!


        ' vector fitting fortran starten

        Dim max_iterate As Integer
        Dim pole_Count As Integer
        ' Text that is not a number counts as 0. Values of zero or below are raised to 1, and
        ' the box is updated to show the value actually used.
        max_iterate = If(IsNumeric(RLC_VektorFit_Max_Iteration_TextBox.Text), CInt(RLC_VektorFit_Max_Iteration_TextBox.Text), 0)
        max_pole = If(IsNumeric(Anzahl_der_Pole_TextBox.Text), CInt(Anzahl_der_Pole_TextBox.Text), 0)

        ' Writing the box first and then reading it back keeps the box and the variable in step.
        If max_iterate <= 0 Then
            RLC_VektorFit_Max_Iteration_TextBox.Text = "1"
            RLC_VektorFit_Max_Iteration_TextBox.Refresh()
            max_iterate = RLC_VektorFit_Max_Iteration_TextBox.Text
            MessageBox.Show("min iteration = 1 !, start with 1 ", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


        ' Because the box itself is corrected, pole_Count read from it below is at least 1, so the
        ' pole loop runs at least once.
        If max_pole <= 0 Then
            Anzahl_der_Pole_TextBox.Text = "1"
            Anzahl_der_Pole_TextBox.Refresh()
            max_pole = Anzahl_der_Pole_TextBox.Text
            MessageBox.Show("min pole = 1 !, start with 1 ", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Dim grafik_fromFrequency As Double
        Dim grafik_toFrequency As Double

        ' The default range is the first and last frequency point; numeric text in the start and
        ' end boxes overrides each bound separately.
        grafik_fromFrequency = ToDouble(my_freq_paramter(LBound(my_freq_paramter)))
        grafik_toFrequency = ToDouble(my_freq_paramter(UBound(my_freq_paramter)))

        If IsNumeric(TextBox_F_Start.Text) Then
            grafik_fromFrequency = CDbl(TextBox_F_Start.Text)
        End If

        If IsNumeric(TextBox_F_Ende.Text) Then
            grafik_toFrequency = CDbl(TextBox_F_Ende.Text)
        End If


        ' Reset first because the search leaves the field unchanged when no node matches.
        Knoten_ID_Nummer_gefunden = Nothing
        suche_im_Tree_nach_Knoten_mit_ID(neue_KnotenID)
        Dim neu_erstellter_Folder_Knoten As My_S_Parameter_Node = Knoten_ID_Nummer_gefunden
        ' Written once for the chosen frequency range and shared by every pole count below.
        Erzeuge_Vector_Fit_RE_IM_Daten(pfad_tmp, neu_erstellter_Folder_Knoten, grafik_fromFrequency, grafik_toFrequency)
        Nachricht_short_text_dBuv = "start vector fitting"
        Nachricht_full_text_dBuv = "start vector fitting"
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        ' Cleared before the loop and checked after DoEvents and before each external run, so a
        ' stop request ends the loop at the next check.
        Vector_Fitting_Stop = False
        Dim py_mag_sum(0) As Double
        Dim py_pole_num(0) As Double
        Dim py_error_mag(0) As Double

        ' -1 means no RLC model yet. The first success overwrites slot 0 with a pole count of at
        ' least 1, which the final check relies on.
        py_pole_num(0) = -1
        py_mag_sum(0) = 0
        py_error_mag(0) = 0

        pole_Count = Anzahl_der_Pole_TextBox.Text
        ' max_pole is reused as the loop counter, so each fit and every info text inside the loop
        ' uses the current pole count, from 1 up to the box value.
        For max_pole = 1 To pole_Count Step 1
            My.Application.DoEvents()
            If Vector_Fitting_Stop Then
                Exit For
            End If
            ' Rewritten for each pole count with the current max_pole and iteration limit.
            Erzeuge_Vector_Fit_INI_Daten(pfad_tmp, max_pole, max_iterate)

            Button2.Visible = False
            TextBox_S_Parameter_TMP.Visible = False
            TextBox_S_Parameter_TMP.Width = 750
            TextBox_S_Parameter_TMP.Height = 100
            ' Emptied for each pole count, so the success marker searched for below cannot come
            ' from an earlier pass unless it is written again.
            TextBox_S_Parameter_TMP.Clear()

            If Vector_Fitting_Stop Then
                Exit For
            End If
            Start_Vector_Fit_Fortran(folder_name)
            System.Threading.Thread.Sleep(50)
            ' Only with this option set are f_data.out and Vfit.coe read back and shown as a
            ' FitData_pole_n node.
            If S_Parameter_Solver_Settings.show_all_VectorFit_data_CheckBox.Checked Then
                Dim f_data_freq_out_para As Decimal() = Nothing
                Dim f_data_mag_in_para As Decimal() = Nothing
                Dim f_data_mag_out_para As Decimal() = Nothing
                Dim f_data_rest_error_out_para As Decimal() = Nothing
                Dim f_data_deg_in_para As Decimal() = Nothing
                Dim f_data_deg_out_para As Decimal() = Nothing
                lese_f_data_out(pfad_tmp & "\f_data.out", _
                                f_data_freq_out_para, f_data_mag_in_para, f_data_mag_out_para, f_data_rest_error_out_para, f_data_deg_in_para, f_data_deg_out_para)

                ' lese vfit coe aus und erstelle  RLC element baum oder so

                Dim datei_text As String() = Nothing
                lese_Vfit_coe(pfad_tmp & "\Vfit.coe", datei_text)

                ' Overwritten for each pole count; after a successful synthesis, the content of
                ' impedance.lib replaces it again.
                neu_erstellter_Folder_Knoten.Info_Text_Node = datei_text

                neuer_Knoten_info_text_db = "Freq start : " & TextBox_F_Start.Text & "MHz ||  " & _
                    "Freq end : " & TextBox_F_Ende.Text & "MHz ||  " & _
                    "pole from user : " & Anzahl_der_Pole_TextBox.Text & "/is: " & max_pole & " || iter : " & RLC_VektorFit_Max_Iteration_TextBox.Text
                Erzeuge_nur_einen_beliebigen_Unterknoten(neu_erstellter_Folder_Knoten, "FitData_pole_" & max_pole, "FitData_pole" & max_pole, "Z", _
                                                         f_data_freq_out_para, f_data_mag_in_para, f_data_mag_out_para, f_data_rest_error_out_para, f_data_deg_in_para, f_data_deg_out_para, _
                                                         Knoten_ID_Nummer, "Z", "Test", neu_erstellter_Folder_Knoten, 2, 1, neue_KnotenID, neuer_Knoten_info_text_db)
            End If

            TextBox_S_Parameter_TMP.AppendText(vbNewLine)
            TextBox_S_Parameter_TMP.AppendText("start...  RLC...." & vbNewLine)
            TextBox_S_Parameter_TMP.AppendText(vbNewLine)
            Threading.Thread.Sleep(500)
            If Vector_Fitting_Stop Then
                Exit For
            End If
            ' The synthesis runs whether or not the fit output was read above.
            Start_Vector_Fit_RLC_erstelle_Im_Fortran(folder_name)
            Threading.Thread.Sleep(20)

            Dim pos As Integer
            ' InStr returns a 1-based position or 0, and If treats any nonzero value as True, so
            ' success means the marker appears anywhere in the box.
            pos = InStr(TextBox_S_Parameter_TMP.Text, "network_synthesis:Finished_Correctly")

            If pos Then
                Nachricht_short_text_dBuv = "RLC model create pole number : " & max_pole
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 3
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                ' error ausrechnen orginal mit den ideal model , bzw interpolate oder schätzung
                Dim impedanz_lib() As String
                Try
                    ' A missing or unreadable file leaves Nothing as the node's info text instead
                    ' of stopping the loop.
                    impedanz_lib = IO.File.ReadAllLines(folder_name & sub_folder_name & "\impedance.lib")
                Catch ex As Exception
                    impedanz_lib = Nothing
                End Try

                neu_erstellter_Folder_Knoten.Info_Text_Node = impedanz_lib

                ' einlesen orginal RLC daten aus file impedanz.lib

                Dim freq_para() As Decimal = my_freq_paramter
                ' freq_para starts as Nothing, so the loops below depend on
                ' Berechne_den_Fehler_nach_Fortran_Fit filling it along with the Z and model
                ' arrays.
                freq_para = Nothing
                Dim z_re_para() As Decimal = Nothing
                Dim z_im_para() As Decimal = Nothing
                Dim z_phase_para() As Decimal = Nothing
                Dim z_mag_para() As Decimal = Nothing
                Dim z_db_para() As Decimal = Nothing

                ' check if I ok mit den IDEAL stimmt

                Dim RLC_Model_re As Decimal() = Nothing
                Dim RLC_Model_im As Decimal() = Nothing
                Dim RLC_Model_phase As Decimal() = Nothing
                Dim RLC_Model_mag As Decimal() = Nothing
                Dim RLC_Model_db As Decimal() = Nothing

                Dim fehler_info_text As String = ""

                Nachricht_short_text_dBuv = "calc error start"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Berechne_den_Fehler_nach_Fortran_Fit(Knoten_mit_orginal_Daten, neu_erstellter_Folder_Knoten, folder_name & sub_folder_name, max_pole, freq_para, z_re_para, z_im_para, z_phase_para, z_mag_para, z_db_para, _
                                            RLC_Model_re, RLC_Model_im, RLC_Model_phase, RLC_Model_mag, RLC_Model_db, _
                                            fehler_info_text, grafik_fromFrequency, grafik_toFrequency)

                ' erstelle Node with diff data .. phase & mag

                neuer_Knoten_info_text_db = "Freq start : " & TextBox_F_Start.Text & "MHz ||  " & _
                       "Freq end : " & TextBox_F_Ende.Text & "MHz ||  " & _
                       "pole from user : " & Anzahl_der_Pole_TextBox.Text & "/is: " & max_pole & " || iter : " & RLC_VektorFit_Max_Iteration_TextBox.Text
                ' Each success adds two nodes: RLC_calc_n with the Z arrays and error_calc_n with
                ' the model arrays.
                Erzeuge_nur_einen_beliebigen_Unterknoten(neu_erstellter_Folder_Knoten, "RLC_calc_" & max_pole, "RLC_calc_" & max_pole, "Error2", freq_para, z_re_para, z_im_para, z_phase_para, z_mag_para, z_db_para, _
                                                         Knoten_ID_Nummer, "Z", "Test", neu_erstellter_Folder_Knoten, 1, 1, neue_KnotenID, neuer_Knoten_info_text_db)


                neuer_Knoten_info_text_db = "Freq start : " & TextBox_F_Start.Text & "MHz ||  " & _
                              "Freq end : " & TextBox_F_Ende.Text & "MHz ||  " & _
                              "pole from user : " & Anzahl_der_Pole_TextBox.Text & "/is: " & max_pole & " || iter : " & RLC_VektorFit_Max_Iteration_TextBox.Text
                Erzeuge_nur_einen_beliebigen_Unterknoten(neu_erstellter_Folder_Knoten, "error_calc_" & max_pole, "error_calc_" & max_pole, "Error1", freq_para, RLC_Model_re, RLC_Model_im, RLC_Model_phase, RLC_Model_mag, RLC_Model_db, _
                                                         Knoten_ID_Nummer, "Z", "Test", neu_erstellter_Folder_Knoten, 0, 1, neue_KnotenID, neuer_Knoten_info_text_db)


                ' Averages over all frequency points one complex number whose real part sums
                ' RLC_Model_mag and whose imaginary part sums RLC_Model_db; the modulus of the
                ' mean is this pole count's error. Example: a mean mag of 3 and a mean dB of 4
                ' give 5.
                Dim sum_diff_db As New System.Numerics.Complex()

                For count_wert = 0 To UBound(freq_para)
                    Dim xy As New System.Numerics.Complex(RLC_Model_mag(count_wert), RLC_Model_db(count_wert))
                    sum_diff_db += xy

                Next
                ' This divides by the point count. With 101 frequency
                ' points the sum is divided by 101.
                sum_diff_db /= (UBound(freq_para) + 1)      ' mean value , average

                ' Stored in the trailing free slot, and all three arrays then grow together so the
                ' next success lands in a new slot.
                py_mag_sum(UBound(py_mag_sum)) = Math.Sqrt(sum_diff_db.Real ^ 2 + sum_diff_db.Imaginary ^ 2)
                py_pole_num(UBound(py_mag_sum)) = max_pole
                py_error_mag(UBound(py_mag_sum)) = 0.0

                ' After this, each array always ends with one unused slot.
                ReDim Preserve py_mag_sum(UBound(py_mag_sum) + 1)
                ReDim Preserve py_pole_num(UBound(py_pole_num) + 1)
                ReDim Preserve py_error_mag(UBound(py_error_mag) + 1)

            Else
                ' nix RLC found
                Nachricht_short_text_dBuv = "no RLC found for : " & max_pole
                ' A failure for one pole count is only reported, and the loop goes on with the
                ' next one.
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If
        Next

        ' in py_pole steht wert 0 ,1, 2 ... bis max_pole    in mag_sum steht der mag db wert
        ' reduzieren array  muss

        If py_pole_num(0) >= 1 Then

            ' Reached only after at least one success, since slot 0 then holds a pole number
            ' instead of -1. Drops the unused trailing slot: successes for poles 1 to 3 leave four
            ' slots, trimmed to three.
            ReDim Preserve py_mag_sum(UBound(py_mag_sum) - 1)
            ReDim Preserve py_pole_num(UBound(py_pole_num) - 1)
            ReDim Preserve py_error_mag(UBound(py_error_mag) - 1)

            ' After a full loop, max_pole is one past the last pole count, so a box value of 5
            ' shows "/is: 6"; after a stop it shows the pole count at which the stop was seen.
            neuer_Knoten_info_text_db = "Freq start : " & TextBox_F_Start.Text & "MHz ||  " & _
                  "Freq end : " & TextBox_F_Ende.Text & "MHz ||  " & _
                  "pole from user : " & Anzahl_der_Pole_TextBox.Text & "/is: " & max_pole & " || iter : " & RLC_VektorFit_Max_Iteration_TextBox.Text
            ' The summary node goes beside the fit folder, under its parent, with pole numbers as
            ' the x axis and the mean errors as value columns.
            Erzeuge_nur_einen_beliebigen_Unterknoten(neu_erstellter_Folder_Knoten.Parent, "error_calc", "error_calc", "Error2", py_pole_num, py_mag_sum, py_error_mag, py_mag_sum, py_error_mag, py_mag_sum, _
                                                     Knoten_ID_Nummer, "Z", "Test", neu_erstellter_Folder_Knoten, 0, 1, neue_KnotenID, neuer_Knoten_info_text_db)
        End If


        Nachricht_short_text_dBuv = "calc end....."
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        ' Removes the scratch folder and all fit files in it, so results remain only in the tree
        ' nodes.
        If ist_Folder_vorhanden(folder_name + sub_folder_name) Then
            delete_folder(folder_name + sub_folder_name)
        End If

    End Sub

End Class
