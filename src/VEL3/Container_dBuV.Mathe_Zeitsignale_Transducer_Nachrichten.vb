' Handles the form's arithmetic on time signals, transducer correction of selected results,
' editing of bandwidth and step size in DataGridView1, and the message list. Both math routines
' read their operation and operand from dbuV_Mathe_Zeitsignale_Form and find their input nodes
' among the children of TreeView_dBuV root 0. They compute a new y array with its minimum and
' maximum and pass it to erzeuge_einen_Knoten_Zeitsignal. The transducer handler works on root 3,
' runs berechne_Korrektur_Ergebnis_neu_x_y on copies of each selected node's arrays and creates
' result nodes. Status and errors go through the shared Nachricht_* fields into
' Meine_Nachricht_dBuV, while the grid editors depend on aktuell_row_new and aktuell_col_new,
' where 99 means no cell is active.
Imports System.Math
Imports System.IO.Ports
Imports System.Management
Imports System.Threading

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies one scalar operation (/, *, - or +) with the typed factor to the y1 data of every
    ''' selected time signal and creates one new node per signal. Each validation failure posts a
    ''' message with icon 5 and leaves before anything is computed.
    ''' </summary>
    Public Sub Mathe_Zeitsignale_nur_ein_Signal()
        Dim counter, counter2 As Integer
        Nachrichten_ListView_dBuV.Items.Clear()
        Dim operation_als_string As String

        ' SelectedItem is Nothing while no operation is chosen, which the next check catches.
        operation_als_string = dbuV_Mathe_Zeitsignale_Form.ComboBox2.SelectedItem

        If IsNothing(operation_als_string) Then
            Nachricht_short_text_dBuv = "no operation select !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        Dim faktor As Double = 0

        Dim faktor_als_string As String = dbuV_Mathe_Zeitsignale_Form.TextBox1.Text
        ' Commas become dots before the numeric check, so a factor entered with either separator
        ' goes through the same IsNumeric and CDbl path.
        faktor_als_string = Replace(faktor_als_string, ",", ".")
        If IsNumeric(faktor_als_string) = False Then
            Nachricht_short_text_dBuv = "factor is not a number"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        faktor = CDbl(faktor_als_string)

        ' Zero is rejected for all four operations, which also keeps the "/" case from dividing by
        ' zero.
        If faktor = 0 Then
            Nachricht_short_text_dBuv = "factor is zero"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        Dim mein_Knoten As My_dBuV_Node
        ' A node counts as selected when its BackColor equals Knoten_Selektiert_Back_Farbe_dBuV.
        ' The array grows by one after each match, so it always ends with one empty slot. With two
        ' selected nodes, UBound is 2 and entries 0 and 1 hold the nodes.
        Dim Sel_Knoten(0) As My_dBuV_Node

        For Each mein_Knoten In TreeView_dBuV.Nodes(0).Nodes
            If mein_Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Sel_Knoten(UBound(Sel_Knoten)) = mein_Knoten
                ReDim Preserve Sel_Knoten(UBound(Sel_Knoten) + 1)
            End If
        Next

        ' Sel_Knoten(0) stays Nothing when no child of root 0 matched the selection colour.
        If IsNothing(Sel_Knoten(0)) OrElse Sel_Knoten(0).Text = "" Then
            Nachricht_short_text_dBuv = "no time signal select !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If

        Dim x_data_den_ich_nutze As Array = Nothing
        Dim max_y_Wert As Double = +1.0E+21
        Dim min_y_Wert As Double = +1.0E-21

        Dim neuer_start_x_Wert As Double = +1.0E+21
        Dim neuer_end_x_Wert As Double = +1.0E-21

        Dim neuer_Knoten_name As String

        Dim neuer_y_Array() As Decimal = Nothing

        ' Stopping at UBound - 1 skips the trailing empty slot left by the collection loop above.
        For counter = 0 To UBound(Sel_Knoten) - 1

            neuer_Knoten_name = Sel_Knoten(counter).Text

            ' One result value per time point of the current source node, indexed like its x data.
            ReDim neuer_y_Array(UBound(Sel_Knoten(counter).x_data_Node))

            ' The four cases differ only in the arithmetic on each sample and in the name suffix.
            ' The operation text must match the ComboBox2 item exactly.
            Select Case operation_als_string

                Case "/"

                    x_data_den_ich_nutze = Sel_Knoten(counter).x_data_Node
                    ' For a node "U1" and factor 4, the name becomes "U1_division_4".
                    neuer_Knoten_name = neuer_Knoten_name & "_division_" & CStr(faktor)

                    ' The minimum and maximum start at opposite extremes, so the first computed
                    ' sample replaces both.
                    max_y_Wert = -1.0E+21
                    min_y_Wert = +1.0E+21

                    ' The new node's x range runs from 0 to the last x value of the source signal.
                    neuer_start_x_Wert = 0
                    neuer_end_x_Wert = Sel_Knoten(counter).x_data_Node(UBound(Sel_Knoten(counter).x_data_Node))

                    Label1_dBuV.Visible = True
                    ProgressBar1_dBuV.Visible = True

                    ' The maximum is the last index plus 10, so Value, which goes up to UBound,
                    ' never exceeds Maximum.
                    ProgressBar1_dBuV.Maximum = UBound(x_data_den_ich_nutze) + 10
                    ProgressBar1_dBuV.Minimum = 0

                    ' The loop runs on the UI thread without pumping messages, so explicit Refresh
                    ' calls and a short sleep make the label and the bar paint before the work
                    ' starts.
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Threading.Thread.Sleep(50)
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Label1_dBuV.Text = "calculate :" & Sel_Knoten(counter).Text
                    Label1_dBuV.Refresh()

                    For counter2 = 0 To UBound(Sel_Knoten(counter).x_data_Node)

                        ' The bar is repainted on every sample, so its cost grows with the length
                        ' of the signal.
                        ProgressBar1_dBuV.Value = counter2
                        ProgressBar1_dBuV.Refresh()

                        ' Only the y1 channel is transformed, and x values are reused unchanged
                        ' through x_data_den_ich_nutze.
                        neuer_y_Array(counter2) = Sel_Knoten(counter).y1_data_Node(counter2) / faktor

                        If neuer_y_Array(counter2) < min_y_Wert Then min_y_Wert = (neuer_y_Array(counter2))
                        If neuer_y_Array(counter2) > max_y_Wert Then max_y_Wert = (neuer_y_Array(counter2))

                    Next

                Case "*"

                    x_data_den_ich_nutze = Sel_Knoten(counter).x_data_Node
                    ' For a node "U1" and factor 3, the name becomes "U1_multiplication_3".
                    neuer_Knoten_name = neuer_Knoten_name & "_multiplication_" & CStr(faktor)

                    max_y_Wert = -1.0E+21
                    min_y_Wert = +1.0E+21

                    neuer_start_x_Wert = 0
                    neuer_end_x_Wert = Sel_Knoten(counter).x_data_Node(UBound(Sel_Knoten(counter).x_data_Node))

                    Label1_dBuV.Visible = True
                    ProgressBar1_dBuV.Visible = True

                    ProgressBar1_dBuV.Maximum = UBound(x_data_den_ich_nutze) + 10
                    ProgressBar1_dBuV.Minimum = 0

                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Threading.Thread.Sleep(50)
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Label1_dBuV.Text = "calculate :" & Sel_Knoten(counter).Text
                    Label1_dBuV.Refresh()

                    For counter2 = 0 To UBound(Sel_Knoten(counter).x_data_Node)

                        ProgressBar1_dBuV.Value = counter2
                        ProgressBar1_dBuV.Refresh()

                        ' Each sample is scaled by the factor. The extremes are tracked on the
                        ' scaled values, so a negative factor swaps which source sample gives the
                        ' minimum.
                        neuer_y_Array(counter2) = Sel_Knoten(counter).y1_data_Node(counter2) * faktor
                        If neuer_y_Array(counter2) < min_y_Wert Then min_y_Wert = (neuer_y_Array(counter2))
                        If neuer_y_Array(counter2) > max_y_Wert Then max_y_Wert = (neuer_y_Array(counter2))

                    Next

                Case "-"

                    x_data_den_ich_nutze = Sel_Knoten(counter).x_data_Node
                    ' For a node "U1" and factor 3, the name becomes "U1_subtraction_3".
                    neuer_Knoten_name = neuer_Knoten_name & "_subtraction_" & CStr(faktor)

                    max_y_Wert = -1.0E+21
                    min_y_Wert = +1.0E+21

                    neuer_start_x_Wert = 0
                    neuer_end_x_Wert = Sel_Knoten(counter).x_data_Node(UBound(Sel_Knoten(counter).x_data_Node))

                    Label1_dBuV.Visible = True
                    ProgressBar1_dBuV.Visible = True

                    ProgressBar1_dBuV.Maximum = UBound(x_data_den_ich_nutze) + 10
                    ProgressBar1_dBuV.Minimum = 0

                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Threading.Thread.Sleep(50)
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Label1_dBuV.Text = "calculate :" & Sel_Knoten(counter).Text
                    Label1_dBuV.Refresh()

                    For counter2 = 0 To UBound(Sel_Knoten(counter).x_data_Node)

                        ProgressBar1_dBuV.Value = counter2
                        ProgressBar1_dBuV.Refresh()

                        ' The factor shifts every sample down by the same amount. For example,
                        ' with factor 3, a sample of 10 becomes 7 and the range moves by 3.
                        neuer_y_Array(counter2) = Sel_Knoten(counter).y1_data_Node(counter2) - faktor
                        If neuer_y_Array(counter2) < min_y_Wert Then min_y_Wert = (neuer_y_Array(counter2))
                        If neuer_y_Array(counter2) > max_y_Wert Then max_y_Wert = (neuer_y_Array(counter2))
                    Next

                Case "+"

                    x_data_den_ich_nutze = Sel_Knoten(counter).x_data_Node
                    ' For a node "U1" and factor 3, the name becomes "U1_addition_3".
                    neuer_Knoten_name = neuer_Knoten_name & "_addition_" & CStr(faktor)

                    max_y_Wert = -1.0E+21
                    min_y_Wert = +1.0E+21

                    neuer_start_x_Wert = 0
                    neuer_end_x_Wert = Sel_Knoten(counter).x_data_Node(UBound(Sel_Knoten(counter).x_data_Node))

                    Label1_dBuV.Visible = True
                    ProgressBar1_dBuV.Visible = True

                    ProgressBar1_dBuV.Maximum = UBound(x_data_den_ich_nutze) + 10
                    ProgressBar1_dBuV.Minimum = 0

                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Threading.Thread.Sleep(50)
                    Label1_dBuV.Refresh()
                    ProgressBar1_dBuV.Refresh()
                    Label1_dBuV.Text = "calculate :" & Sel_Knoten(counter).Text
                    Label1_dBuV.Refresh()

                    For counter2 = 0 To UBound(Sel_Knoten(counter).x_data_Node)

                        ProgressBar1_dBuV.Value = counter2
                        ProgressBar1_dBuV.Refresh()

                        ' The factor shifts every sample up. For example, with factor 3, a sample
                        ' of 10 becomes 13.
                        neuer_y_Array(counter2) = Sel_Knoten(counter).y1_data_Node(counter2) + faktor
                        If neuer_y_Array(counter2) < min_y_Wert Then min_y_Wert = (neuer_y_Array(counter2))
                        If neuer_y_Array(counter2) > max_y_Wert Then max_y_Wert = (neuer_y_Array(counter2))

                    Next

            End Select

            ' A result that is exactly zero everywhere gets a range of ±0.001, so the new node
            ' does not receive an empty y range.
            If (min_y_Wert = 0 And max_y_Wert = 0) Then
                min_y_Wert = -0.001
                max_y_Wert = +0.001
            End If

            ' Dots in the name, for example from a fractional factor, become underscores. So
            ' "U1_addition_2.5" becomes "U1_addition_2_5".
            neuer_Knoten_name = Replace(neuer_Knoten_name, ".", "_")
            ' One node is created per selected signal, inside the loop, using the x array and the
            ' range values of this pass.
            erzeuge_einen_Knoten_Zeitsignal(neuer_Knoten_name, x_data_den_ich_nutze, neuer_y_Array, min_y_Wert, max_y_Wert, "", neuer_start_x_Wert, neuer_end_x_Wert)

            ' Progress controls are hidden after each signal and shown again by the next pass.
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False
            Threading.Thread.Sleep(50)
        Next

    End Sub
    ''' <summary>
    ''' Applies the operation from dbuV_Mathe_Zeitsignale_Form.ComboBox1 to the two selected time
    ''' signals A and B, sample by sample, and adds one new time-signal node. A and B must have the
    ''' same time points.
    ''' </summary>
    Public Sub Mathe_Zeitsignale_zwei_Signale()
        Dim Welche_Rechenoperation As String
        Dim Knoten_a As My_dBuV_Node = Nothing
        Dim Knoten_b As My_dBuV_Node = Nothing
        Dim i As Integer

        Nachrichten_ListView_dBuV.Items.Clear()

        ' This routine reads ComboBox1, while the single-signal routine reads ComboBox2 of the
        ' same form.
        Welche_Rechenoperation = dbuV_Mathe_Zeitsignale_Form.ComboBox1.SelectedItem
        If IsNothing(Welche_Rechenoperation) = True Then
            MessageBox.Show("no operation select !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        For Each mein_Knoten As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
            ' Operands are found by matching node text against the first and second entries of
            ' Welche_dBuV_Zeitsignale_wurden_Selektiert, so that list needs at least two entries.
            ' The IsNothing guards keep the first node found when names repeat.
            If IsNothing(Knoten_a) AndAlso mein_Knoten.Text = Welche_dBuV_Zeitsignale_wurden_Selektiert(0).ToString() Then Knoten_a = mein_Knoten
            If IsNothing(Knoten_b) AndAlso mein_Knoten.Text = Welche_dBuV_Zeitsignale_wurden_Selektiert(1).ToString() Then Knoten_b = mein_Knoten
        Next

        ' Both signals must share the time grid; otherwise the user resamples first.
        If UBound(Knoten_a.x_data_Node) <> UBound(Knoten_b.x_data_Node) Then
            MessageBox.Show("array A length <> array B length, please resample signals...exit", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Equal length alone is not enough. The first index where the time values differ is
        ' reported, and the routine returns without creating a node.
        For i = 0 To UBound(Knoten_a.x_data_Node)
            If Knoten_a.x_data_Node(i) <> Knoten_b.x_data_Node(i) Then
                Nachricht_short_text_dBuv = "time point @ line : " & i & " time point A <> time point B "
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub
            End If
        Next

        ' Cloning gives the new node its own x array instead of sharing A's.
        Dim x_data() As Decimal = Knoten_a.x_data_Node.Clone
        Dim y_data(UBound(x_data)) As Decimal
        Dim String_Ergebnis_Versuch As String = ""
        Dim a, b As Decimal

        ' The result name joins both operand names. For example, "U1" and "U2" with "A-B" give
        ' "U1_minus_U2".
        Select Case Welche_Rechenoperation
            Case "A-B"
                String_Ergebnis_Versuch = Knoten_a.Text & "_minus_" & Knoten_b.Text
            Case "A+B"
                String_Ergebnis_Versuch = Knoten_a.Text & "_plus_" & Knoten_b.Text
            Case "maxhold(A,B)"
                String_Ergebnis_Versuch = Knoten_a.Text & "_maxhold_" & Knoten_b.Text
            Case "minhold(A,B)"
                String_Ergebnis_Versuch = Knoten_a.Text & "_minhold_" & Knoten_b.Text
        End Select

        ' Starting at the Decimal extremes lets the first sample set both y_min and y_max.
        Dim y_min As Decimal = Decimal.MaxValue
        Dim y_max As Decimal = Decimal.MinValue
        For i = 0 To UBound(x_data)
            a = Knoten_a.y1_data_Node(i)
            b = Knoten_b.y1_data_Node(i)
            Select Case Welche_Rechenoperation
                Case "A-B"
                    y_data(i) = a - b
                Case "A+B"
                    y_data(i) = a + b
                Case "maxhold(A,B)"
                    ' With a = 3 and b = 5, maxhold gives 5, minhold gives 3, A-B gives -2 and A+B
                    ' gives 8. On a tie, both holds take a.
                    If a >= b Then y_data(i) = a Else y_data(i) = b
                Case "minhold(A,B)"
                    If a <= b Then y_data(i) = a Else y_data(i) = b
            End Select
            If y_data(i) < y_min Then y_min = y_data(i)
            If y_data(i) > y_max Then y_max = y_data(i)
        Next

        ' Because the grids were checked to be identical, A's minimum and maximum time steps
        ' describe the result as well.
        erzeuge_einen_Knoten_Zeitsignal(String_Ergebnis_Versuch, x_data, y_data, y_min, y_max, "", Knoten_a.x_data_Node_minimaler_Zeitschritt, Knoten_a.x_data_Node_maximaler_Zeitschritt)

    End Sub
    ''' <summary>
    ''' Runs the transducer correction on every selected node under root 3 and creates one result
    ''' node per success. The first failure ends the loop, and the panel is hidden afterwards in
    ''' both cases.
    ''' </summary>
    Private Sub Transducer_Panel_Start_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Transducer_Panel_Start_Button.Click


        Dim mein_Knoten As My_dBuV_Node


        ' The loop enumerates a snapshot array of the child nodes, so nodes added to that
        ' collection during the loop do not disturb the enumeration.
        For Each mein_Knoten In TreeView_dBuV.Nodes(3).Nodes.Cast(Of TreeNode).ToArray()

            If mein_Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then

                ' The correction is given copies of the x and y1..y4 data, so the source node
                ' keeps its own values.
                Dim x_data_von_neu_zu_erzeugenden_Knoten() As Decimal = mein_Knoten.x_data_Node.Clone
                Dim y1_data_von_neu_zu_erzeugenden_Knoten() As Decimal = mein_Knoten.y1_data_Node.Clone
                Dim y2_data_von_neu_zu_erzeugenden_Knoten() As Decimal = mein_Knoten.y2_data_Node.Clone
                Dim y3_data_von_neu_zu_erzeugenden_Knoten() As Decimal = mein_Knoten.y3_data_Node.Clone
                Dim y4_data_von_neu_zu_erzeugenden_Knoten() As Decimal = mein_Knoten.y4_data_Node.Clone

                Dim y_max_data_von_neu_zu_erzeugenden_Knoten_y1 As Decimal = -1.0E+21
                Dim y_min_data_von_neu_zu_erzeugenden_Knoten_y1 As Decimal = +1.0E+21

                Dim y_max_data_von_neu_zu_erzeugenden_Knoten_y2 As Decimal = -1.0E+21
                Dim y_min_data_von_neu_zu_erzeugenden_Knoten_y2 As Decimal = +1.0E+21

                Dim y_max_data_von_neu_zu_erzeugenden_Knoten_y3 As Decimal = -1.0E+21
                Dim y_min_data_von_neu_zu_erzeugenden_Knoten_y3 As Decimal = +1.0E+21

                Dim y_max_data_von_neu_zu_erzeugenden_Knoten_y4 As Decimal = -1.0E+21
                Dim y_min_data_von_neu_zu_erzeugenden_Knoten_y4 As Decimal = +1.0E+21

                Dim Einheit_von_einer_Mathe_Functionen As String = "unknown"

                Dim Fehler_bei_der_Korrektur As Boolean = False

                Dim y2_data_phase_oder_amp As Boolean

                ' y2 is treated as phase data when the node marks it "phase", and as amplitude
                ' otherwise.
                If mein_Knoten.y2_data_Node_AVG_Phase = "phase" Then
                    y2_data_phase_oder_amp = True
                Else
                    y2_data_phase_oder_amp = False
                End If

                ' A first x value of exactly 1e-12 also forces y2 to be treated as phase, whatever
                ' the node's marker says.
                If x_data_von_neu_zu_erzeugenden_Knoten(0) = +0.000000000001 Then y2_data_phase_oder_amp = True

                berechne_Korrektur_Ergebnis_neu_x_y(x_data_von_neu_zu_erzeugenden_Knoten,
                                                       y1_data_von_neu_zu_erzeugenden_Knoten,
                                                       y2_data_von_neu_zu_erzeugenden_Knoten,
                                                       y3_data_von_neu_zu_erzeugenden_Knoten,
                                                       y4_data_von_neu_zu_erzeugenden_Knoten,
                                                       Fehler_bei_der_Korrektur,
                                                       Einheit_von_einer_Mathe_Functionen,
                                                       y2_data_phase_oder_amp,
                                                       mein_Knoten.Text)

                ' An error stops processing of all remaining selected nodes, not just the current
                ' one.
                If Fehler_bei_der_Korrektur Then
                    Nachricht_short_text_dBuv = "abort : " & Date.Now & "error in corction !"
                    Nachricht_full_text_dBuv = "abort : " & Date.Now & "fehler in der Korrektur !"
                    Nachricht_symbol_dBuv = 5
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Exit For
                End If

                Dim mein_Settings_Array() As String

                mein_Settings_Array = mein_Knoten.Settings

                Dim mein_Name_neu As String = mein_Knoten.Text

                ' In constant mode, minus signs are removed from the typed value before it goes
                ' into the name. So a node "R1" with -6 becomes "R1_const_6".
                If Transducer_const_RadioButton.Checked Then mein_Name_neu = mein_Knoten.Text & "_const_" & Replace(Transduce_const_Wert_TextBox.Text, "-", "")

                If Transducer_file_RadioButton.Checked Then
                    ' In file mode, the name uses the text of TreeView_dBuV.Nodes(1).Nodes(1) only
                    ' when that node has exactly one direct child, and "unbekannt" otherwise.
                    If TreeView_dBuV.Nodes(1).Nodes(1).GetNodeCount(False) = 1 Then
                        mein_Name_neu = mein_Knoten.Text & "_data_" & TreeView_dBuV.Nodes(1).Nodes(1).Text
                    Else
                        mein_Name_neu = mein_Knoten.Text & "_data_" & "unbekannt"
                    End If
                End If

                Dim amp_oder_phase As String = mein_Knoten.y2_data_Node_AVG_Phase

                ' The result keeps the source node's settings array and its amp/phase marker, but
                ' gets the new name and the corrected arrays.
                erzeuge_einen_Knoten_Ergebnis_dBuV(mein_Name_neu, "Transducer_auf" & mein_Name_neu, "Settings noch hinzufügen", x_data_von_neu_zu_erzeugenden_Knoten, y1_data_von_neu_zu_erzeugenden_Knoten, y_min_data_von_neu_zu_erzeugenden_Knoten_y1, y_max_data_von_neu_zu_erzeugenden_Knoten_y1, y2_data_von_neu_zu_erzeugenden_Knoten, y_min_data_von_neu_zu_erzeugenden_Knoten_y2, y_max_data_von_neu_zu_erzeugenden_Knoten_y2, y3_data_von_neu_zu_erzeugenden_Knoten, y_min_data_von_neu_zu_erzeugenden_Knoten_y3, y_max_data_von_neu_zu_erzeugenden_Knoten_y3, y4_data_von_neu_zu_erzeugenden_Knoten, y_min_data_von_neu_zu_erzeugenden_Knoten_y4, y_max_data_von_neu_zu_erzeugenden_Knoten_y4, mein_Settings_Array, amp_oder_phase)
                Nachricht_short_text_dBuv = "end : " & Date.Now
                Nachricht_full_text_dBuv = "ende : " & Date.Now
                Nachricht_symbol_dBuv = 2

                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If

        Next

        ' Runs after the loop whether it finished or was ended by an error.
        Transducer_Panel.Dock = DockStyle.Fill
        Transducer_Panel.Visible = False

    End Sub
    ''' <summary>
    ''' Posts an info message before opening the LTSpice export dialog modally. Unlike the other
    ''' menu entry, it keeps the earlier messages.
    ''' </summary>
    Private Sub ToLTSpiceDataForPlotSettingsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToLTSpiceDataForPlotSettingsToolStripMenuItem1.Click
        Nachricht_short_text_dBuv = "create data for LTSpice plt-format "
        Nachricht_full_text_dBuv = "create data for LTSpice plt-format, please wait...."
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        LT_Spice_Plot_Data.ShowDialog()
    End Sub
    ''' <summary>
    ''' When a bandwidth is picked for the active cell, it is written into that cell. Half of it
    ''' goes into column 3 as the step size, and column 4 is set to "auto". For example, picking 10
    ''' gives a step of 5.
    ''' </summary>
    Private Sub ComboBox_für_Bandbreite_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_für_Bandbreite.SelectedValueChanged

        ' 99 in aktuell_col_new means no grid cell is being edited, so the handler does nothing.
        If aktuell_col_new <> 99 Then

            If ComboBox_für_Bandbreite.Items.Count > 1 Then

                DataGridView1.Rows(aktuell_row_new).Cells(aktuell_col_new).Value = sender.SelectedItem.ToString

                ' SelectedItem is converted to a number at run time for the division, so items
                ' must be numeric text.
                Dim step_size As Single = (sender.SelectedItem) / 2
                DataGridView1.Rows(aktuell_row_new).Cells(3).Value = CStr(step_size)
                DataGridView1.Rows(aktuell_row_new).Cells(4).Value = "auto"

                ComboBox_für_Bandbreite.Visible = False
                TextBox_für_Schrittweite.Text = CStr(step_size)

            End If

        End If

    End Sub
    ''' <summary>
    ''' Mirrors typed bandwidth text into the active cell on every key release. Column 3 and the
    ''' step box are updated only once the text is numeric, and Enter closes the editor.
    ''' </summary>
    Private Sub ComboBox_für_Bandbreite_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_für_Bandbreite.KeyUp

        If aktuell_col_new <> 99 Then

            If ComboBox_für_Bandbreite.Items.Count > 1 Then

                ' Filled with the raw text first and overwritten by the computed half step when
                ' the text is numeric.
                TextBox_für_Schrittweite.Text = Replace(ComboBox_für_Bandbreite.Text, ",", ".")

                DataGridView1.Rows(aktuell_row_new).Cells(aktuell_col_new).Value = ComboBox_für_Bandbreite.Text

                ' Unlike the selection handler, typing does not reset column 4 to "auto".
                If IsNumeric(ComboBox_für_Bandbreite.Text) Then
                    Dim step_size As Single = CDbl(ComboBox_für_Bandbreite.Text) / 2
                    DataGridView1.Rows(aktuell_row_new).Cells(3).Value = CStr(step_size)
                    TextBox_für_Schrittweite.Text = CStr(step_size)

                End If

                If e.KeyCode = Keys.Enter Then ComboBox_für_Bandbreite.Visible = False


            End If

        End If

    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached to an event elsewhere. It writes
    ''' a numeric step size into the active cell.
    ''' </summary>
    Private Sub TextBox_für_Schrittweite_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If aktuell_col_new <> 99 Then

            If ComboBox_für_Bandbreite.Items.Count > 1 Then

                Dim neue_Schrittweite As Double = 0

                ' Writing the replaced text back changes the box itself, so a typed comma turns
                ' into a dot as the user types.
                TextBox_für_Schrittweite.Text = Replace(TextBox_für_Schrittweite.Text, ",", ".")

                If IsNumeric(TextBox_für_Schrittweite.Text) Then
                    neue_Schrittweite = CDbl(TextBox_für_Schrittweite.Text)
                    DataGridView1.Rows(aktuell_row_new).Cells(aktuell_col_new).Value = neue_Schrittweite.ToString
                Else
                    ' Fires on every key release while the text is not numeric, for example after
                    ' typing only a minus sign.
                    MessageBox.Show("step size is not valid ! ", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                If e.KeyCode = Keys.Enter Then TextBox_für_Schrittweite.Visible = False

            End If

        End If

    End Sub
    ''' <summary>
    ''' Adds a message to the given ListView as one row per 70-character piece returned by
    ''' Module_Allgemein.SplitInParts. Only the first row carries the Wichtigkeit icon, and later
    ''' rows get icon 0 so the block reads as one message.
    ''' </summary>
    Public Sub Meine_Nachricht_dBuV(ByVal my_ListView As ListView, ByVal Wichtigkeit As Integer, ByVal Nachricht As String, ByVal Gesamte_Nachricht As String)

        Dim zeilen_array As List(Of String) = Module_Allgemein.SplitInParts(Nachricht, 70).ToList()
        Dim i As Integer

        For i = 0 To zeilen_array.Count - 1

            Dim itm As ListViewItem = New ListViewItem()

            If i = 0 Then
                itm.ImageIndex = Wichtigkeit
            Else
                itm.ImageIndex = 0
            End If

            ' The text goes into a sub-item, so it appears in the second column while the item's
            ' own text stays empty.
            itm.SubItems.Add(zeilen_array(i))

            my_ListView.Items.Add(itm)

        Next

        ' Scrolls so that the newest row is visible.
        my_ListView.EnsureVisible(my_ListView.Items.Count - 1)

    End Sub
    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub
    Private Sub Nachrichten_clear_ToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nachrichten_clear_ToolStripButton.Click
        Nachrichten_ListView_dBuV.Items.Clear()
    End Sub
    ''' <summary>
    ''' Posts a long fixed text with the icon index typed into TextBox2, which exercises the line
    ''' splitting and icon choice of Meine_Nachricht_dBuV.
    ''' </summary>
    Private Sub Button_test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_test.Click

        Nachricht_short_text_dBuv = "mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb "
        Nachricht_full_text_dBuv = "mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb mausi hab dich lieb "
        Nachricht_symbol_dBuv = CInt(TextBox2.Text)
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

    End Sub
    ''' <summary>
    ''' Same as the other LTSpice menu entry, except that the message list is cleared first.
    ''' </summary>
    Private Sub ToLTSpiceDataForPlotSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToLTSpiceDataForPlotSettingsToolStripMenuItem.Click
        Nachrichten_ListView_dBuV.Items.Clear()

        Nachricht_short_text_dBuv = "create data for LTSpice plt-format "
        Nachricht_full_text_dBuv = "create data for LTSpice plt-format, please wait...."
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        LT_Spice_Plot_Data.ShowDialog()
    End Sub
    ''' <summary>
    ''' Starts Solver\EMC_receiver.exe from the application folder with settings (-s), input (-i)
    ''' and output (-o) arguments. It waits up to 10 seconds for the process to become input-idle,
    ''' then disposes the Process object, which does not end the child process.
    ''' </summary>
    Private Sub Start_Parallel_Analyse_zum_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start_Parallel_Analyse_zum_Test.Click

        Dim EMC_receiver_exe As String = Application.StartupPath & "\" & "Solver\EMC_receiver.exe"

        Dim myp As New Process()

        Dim counter As Integer = 0

        Dim input_file(counter) As String
        Dim output_file(counter) As String
        Dim input_param_file As String = "D:\" & "Set.ini"

        Dim myinfo As System.Diagnostics.ProcessStartInfo = myp.StartInfo

        myinfo.FileName = EMC_receiver_exe
        myinfo.Arguments = "SOLVER_KEY_PLACEHOLDER " & "-s " & input_param_file & " -i " & input_file(counter) & " -o " & output_file(counter)

        myp.Start()

        myp.WaitForInputIdle(10000)
        myp.Dispose()

    End Sub
    ''' <summary>
    ''' The frequency-signal math dialog opens only when exactly two results are selected, with
    ''' their names shown as operands A and B.
    ''' </summary>
    Private Sub MathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathToolStripMenuItem.Click

        Nachrichten_ListView_dBuV.Items.Clear()

        If Welche_dBuV_Ergebnisse_wurden_Selektiert.Count = 2 Then
            dbuV_Mathe_Frequenzsignale_Form.calculate_A_Label.Text = Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(0).ToString
            dbuV_Mathe_Frequenzsignale_Form.calculate_B_Label.Text = Welche_dBuV_Ergebnisse_wurden_Selektiert.Item(1).ToString
            dbuV_Mathe_Frequenzsignale_Form.ShowDialog()
        Else
            MessageBox.Show("please, select 2 result !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
End Class
