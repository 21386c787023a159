' Reduces the measurement traces of the tree nodes the user has highlighted to fewer points, and
' adds each reduced trace as a new result node. One click handler drives the whole path: it
' gathers the highlighted nodes, checks the point-count text boxes, then handles each node in
' turn. For each node it copies the samples whose x is non-zero, builds a target frequency grid
' (from Resample_Frequenzverteilung or from the form field Frequenz_Punkte_Array_neu_from_File),
' and fills that grid by log interpolation, max hold or min hold over a sample window. A separate
' peak-picking mode instead keeps the strict local maxima of y1, taken from the node's raw arrays.
' Results and errors go through the shared Nachricht_* fields and Meine_Nachricht_dBuV, and every
' Exit Sub inside the per-node loop ends the whole run.
Imports System.Threading.Thread
Imports System.IO

Imports System.Runtime.InteropServices

Imports System.Drawing.SystemIcons
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports VelNetlib

Imports System.Object
Imports System.Math
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.AccessControl
Imports System.Security.Authentication
Imports System.Management
Imports Microsoft.Win32.Registry
Imports VEL_3M.MDI_Parent

Imports PresentationCore
Imports System.Windows.Controls
Imports System.Windows.Forms.Integration
Imports MathNet.Numerics
Imports System.Numerics


Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the reduce button click, synchronously on the UI thread, so the form stays busy
    ''' until every highlighted node is done; the only break is the single DoEvents call in the
    ''' peak-picking mode.
    ''' </summary>
    Private Sub Reduziere_Daren_Ergebniss_Start_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reduziere_Daren_Ergebniss_Start_Button.Click
        Dim Knoten_X As My_dBuV_Node
        ' Grown with a trailing empty slot: each hit is written into the last slot, then the array
        ' is extended by one. After the loop UBound equals the number of selected nodes and the
        ' last slot stays Nothing; two highlighted nodes fill slots 0 and 1 and leave slot 2
        ' empty.
        Dim Ausgewählte_Nodes_Collection(0 To 0) As My_dBuV_Node

        Dim x_data_filtered() As Decimal
        Dim y1_data_filtered() As Decimal
        Dim y2_data_filtered() As Decimal
        Dim y3_data_filtered() As Decimal
        Dim y4_data_filtered() As Decimal

        ' Only the children of the fourth root node (index 3) are scanned, and a node counts as
        ' selected purely by its background colour Knoten_Selektiert_Back_Farbe_dBuV, not by the
        ' TreeView's own selection.
        For Each Knoten_X In TreeView_dBuV.Nodes(3).Nodes
            If Knoten_X.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Ausgewählte_Nodes_Collection(UBound(Ausgewählte_Nodes_Collection)) = Knoten_X
                ReDim Preserve Ausgewählte_Nodes_Collection(0 To UBound(Ausgewählte_Nodes_Collection) + 1) ' neue letzte grösse erzeugen
            End If
        Next

        ' Slot 0 is still Nothing only when no child matched the selection colour, because the
        ' first hit is always written there.
        If Ausgewählte_Nodes_Collection(0) Is Nothing Then
            Exit Sub ' es ist keiner selektiert !
        End If

        ' Cleared before the checks so that only messages from this run are listed.
        Nachrichten_ListView_dBuV.Items.Clear() ' alle Nachrichten löschen


        ' All three point-count boxes must be numeric even when the chosen mode does not use them.
        ' Each failure posts an error (symbol 5) and ends the handler before any node is touched.
        ' IsNumeric only checks that the text parses, so decimals pass here and are rounded later
        ' by CInt.
        If Not IsNumeric(Lin_reduziere_in_Punkten_TextBox.Text) Then
            Nachricht_short_text_dBuv = "Lin point value is not numeric !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Exit Sub ' es ist kein numerischer wert !
        End If
        If Not IsNumeric(Log_reduziere_in_Punkten_TextBox.Text) Then
            Nachricht_short_text_dBuv = "Log point value is not numeric !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Exit Sub ' es ist kein numerischer wert !
        End If

        If Not IsNumeric(reduziere_Span_in_Punkten_TextBox.Text) Then
            Nachricht_short_text_dBuv = "span data point value is not numeric !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Exit Sub ' es ist kein numerischer wert !
        End If

        ' Runs to UBound - 1 to skip the trailing empty slot of the selection array.
        For Ausgewählter_Index = 0 To UBound(Ausgewählte_Nodes_Collection) - 1 'Auswahl funktioniert
            ' The filtered arrays are declared outside the loop, so Erase resets them to Nothing
            ' and a node never inherits the previous node's result.
            Erase x_data_filtered
            Erase y1_data_filtered
            Erase y2_data_filtered
            Erase y3_data_filtered
            Erase y4_data_filtered

            Dim x_data_clone() As Decimal = Nothing
            Dim y1_data_clone() As Decimal = Nothing
            Dim y2_data_clone() As Decimal = Nothing
            Dim y3_data_clone() As Decimal = Nothing
            Dim y4_data_clone() As Decimal = Nothing

            ' These start values are never used; all eight are overwritten from the source node's
            ' stored limits before the result node is created.
            Dim y1_min_Hold As Decimal = 1.0E+18 : Dim y1_max_Hold As Decimal = -1.0E+18
            Dim y2_min_Hold As Decimal = 1.0E+18 : Dim y2_max_Hold As Decimal = -1.0E+18
            Dim y3_min_Hold As Decimal = 1.0E+18 : Dim y3_max_Hold As Decimal = -1.0E+18
            Dim y4_min_Hold As Decimal = 1.0E+18 : Dim y4_max_Hold As Decimal = -1.0E+18

            Dim frequenz_punkt_count As Integer
            Dim frequenz_find_start_index As Integer = 0
            Dim frequenz_find_stop_index As Integer = 0
            Dim x_data_index As Integer = 0
            Dim Frequenz_Punkte_Array() As Double

            ' nun auch noch die Null Daten auschliessen ........
            For originales_x_data_index = 0 To UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node)
                ' The first pass only counts samples whose x is non-zero, so the clone arrays can
                ' be sized exactly; the y values at zero-x positions are dropped together with
                ' their x.
                If Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(originales_x_data_index) <> 0 Then
                    x_data_index += 1
                End If
            Next
            ' Turns the count into an upper bound: 250 non-zero samples give x_data_index 249 and
            ' clone arrays 0 To 249.
            x_data_index -= 1 ' da es ein index ist, eins zurückschrauben.......

            ReDim x_data_clone(0 To x_data_index)
            ReDim y1_data_clone(0 To x_data_index)
            ReDim y2_data_clone(0 To x_data_index)
            ReDim y3_data_clone(0 To x_data_index)
            ReDim y4_data_clone(0 To x_data_index)

            ' The second pass copies the surviving samples in their original order, reusing
            ' x_data_index as the write position, so all five clone arrays stay index-aligned.
            x_data_index = 0
            For originales_x_data_index = 0 To UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node)
                If Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(originales_x_data_index) <> 0 Then

                    x_data_clone(x_data_index) = Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(originales_x_data_index)
                    y1_data_clone(x_data_index) = Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(originales_x_data_index)
                    y2_data_clone(x_data_index) = Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node(originales_x_data_index)
                    y3_data_clone(x_data_index) = Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_data_Node(originales_x_data_index)
                    y4_data_clone(x_data_index) = Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_data_Node(originales_x_data_index)

                    x_data_index += 1
                End If
            Next

            ' A local declared in a VB loop body without an initializer keeps its value into the
            ' next iteration, so these explicit resets stop one node's frequency grid from leaking
            ' into the next.
            frequenz_punkt_count = 0
            Frequenz_Punkte_Array = Nothing

            Dim lin_anteil As Integer = 0
            Dim log_anteil As Integer = 0
            Dim lin_bereiche As Integer = 0
            ' The grid-based modes run only when the target frequencies come from lin/log stepping
            ' or from a user file; otherwise only the peak-picking block below can fill the result
            ' arrays.
            If frequency_steps_Lin_Log_RadioButton.Checked Or user_file_with_frequency_points_RadioButton.Checked Then

                If frequency_steps_Lin_Log_RadioButton.Checked Then
                    ' Start and stop are the first and last remaining samples, multiplied by
                    ' 1,000,000 before being passed on; for example, 30 and 1000 become 30,000,000
                    ' and 1,000,000,000.
                    Dim Frequenz_start As Double = CDbl(x_data_clone(LBound(x_data_clone))) * 1000000.0
                    Dim Frequenz_stop As Double = CDbl(x_data_clone(UBound(x_data_clone))) * 1000000.0

                    ' CInt rounds numeric text half to even ("2.5" gives 2) and throws
                    ' OverflowException for values outside the Integer range.
                    lin_anteil = CInt(Lin_reduziere_in_Punkten_TextBox.Text)
                    log_anteil = CInt(Log_reduziere_in_Punkten_TextBox.Text)

                    Dim Meldung As String = ""
                    ' Frequenz_Punkte_Array and Meldung are read back after this call; the checks
                    ' below treat a Nothing array or a non-empty Meldung as failure.
                    Call Resample_Frequenzverteilung.Frequenz_Punkte_Array_Lin_Log_Kombiniert(Frequenz_start, Frequenz_stop, lin_anteil, log_anteil, Frequenz_Punkte_Array, Meldung) ' ourdaten ist hierbei ab 1 !!!

                    ' AndAlso keeps CDbl from running on non-numeric text. A value below 2 skips
                    ' this second step and leaves the lin/log grid unchanged.
                    If IsNumeric(Lin_reduziere_in_Bereiche_TextBox.Text) AndAlso CDbl(Lin_reduziere_in_Bereiche_TextBox.Text) >= 2 Then
                        ' Clearing Meldung here discards any message from the lin/log call, so
                        ' only this call's message is checked below.
                        Meldung = ""
                        lin_bereiche = CInt(Lin_reduziere_in_Bereiche_TextBox.Text)
                        ' Defaults to "Max"; only a checked min-hold radio button switches it to
                        ' "Min", so every other reduce mode passes "Max".
                        Dim lin_bereiche_mode As String = "Max"
                        If reduziere_Daten_maxHold_RadioButton.Checked Then lin_bereiche_mode = "Max"
                        If reduziere_Daten_minHold_RadioButton.Checked Then lin_bereiche_mode = "Min"

                        Call Resample_Frequenzverteilung.Frequenz_Punkte_Array_Lin_Bereiche(x_data_clone, y1_data_clone, y2_data_clone, y3_data_clone, y4_data_clone, lin_bereiche, lin_bereiche_mode, Frequenz_Punkte_Array, Meldung) ' ourdaten ist hierbei ab 1 !!!
                    End If

                    ' Both failure checks exit the whole handler, so later selected nodes are not
                    ' reduced either.
                    If IsNothing(Frequenz_Punkte_Array) Then
                        Nachricht_short_text_dBuv = "no frequency data calculated!"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    Else
                        If Meldung <> "" Then
                            Nachricht_short_text_dBuv = Meldung
                            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                            Nachricht_symbol_dBuv = 5
                            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                            Exit Sub
                        End If
                    End If
                End If
                ' kann sein, das neue frequenz punkte aus einer lin  1 2 3 4.5 datei da sind:
                If user_file_with_frequency_points_RadioButton.Checked Then
                    ' kann sein, das die neuen datenpunkte nicht mehr da sind ...
                    If IsNothing(Frequenz_Punkte_Array_neu_from_File) Then
                        Nachricht_short_text_dBuv = "no data points from file found.."
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                        Exit Sub
                    Else
                        ' The points loaded from file replace any grid computed above, and Clone
                        ' gives this run its own copy of the shared field.
                        Frequenz_Punkte_Array = Frequenz_Punkte_Array_neu_from_File.Clone
                    End If
                End If

                ' Catches the case where neither source produced a grid.
                If IsNothing(Frequenz_Punkte_Array) Then
                    Nachricht_short_text_dBuv = "no data points found.."
                    Nachricht_full_text_dBuv = "no data points found.."
                    Nachricht_symbol_dBuv = 5
                    Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Exit Sub
                End If

                ' Example: a grid with UBound 99 gives 100 target points.
                frequenz_punkt_count = UBound(Frequenz_Punkte_Array) + 1

                ' One result slot per target point; any slot a mode does not write keeps the
                ' Decimal default of 0.
                ReDim x_data_filtered(0 To UBound(Frequenz_Punkte_Array))
                ReDim y1_data_filtered(0 To UBound(Frequenz_Punkte_Array))
                ReDim y2_data_filtered(0 To UBound(Frequenz_Punkte_Array))
                ReDim y3_data_filtered(0 To UBound(Frequenz_Punkte_Array))
                ReDim y4_data_filtered(0 To UBound(Frequenz_Punkte_Array))

                ' Label and progress bar stay visible while the node is reduced and are hidden
                ' again before the point-count check.
                Label1_dBuV.Visible = True
                ProgressBar1_dBuV.Visible = True

                Label1_dBuV.Text = "reduce data to : " & frequenz_punkt_count
                ProgressBar1_dBuV.Minimum = 0
                ProgressBar1_dBuV.Maximum = frequenz_punkt_count

                x_data_index = 0

                frequenz_find_start_index = 0
                frequenz_find_stop_index = 0
                Dim messdaten_index_stop As Integer = 0
                ' Width of the sample window searched around each target point, counted in
                ' samples; half of it is applied on each side below.
                Dim Test_Count As Integer = CInt(reduziere_Span_in_Punkten_TextBox.Text)

                ' Mixed mode: target points up to the split frequency get y1 interpolated on a
                ' log-frequency axis, and points above it get a max hold over the sample window.
                If reduziere_Daten_Welvetia_test_Value_Split_RadioButton.Checked Then
                    Dim Resample_Split_Frequenz As Double = 1
                    If Not IsNumeric(Resample_Split_Frequenz_TextBox4.Text) Then
                        ' Without a numeric split value, the split becomes twice the x of the
                        ' second-to-last sample; for example, 999 gives 1998.
                        Resample_Split_Frequenz = CDbl(x_data_clone(UBound(x_data_clone) - 1))
                        Resample_Split_Frequenz *= 2
                    Else
                        Resample_Split_Frequenz = CDbl(Resample_Split_Frequenz_TextBox4.Text)
                    End If
                    ' Every result x is taken from the grid, including both end points.
                    For data_Index = 0 To UBound(Frequenz_Punkte_Array)

                        x_data_filtered(data_Index) = CDec(Frequenz_Punkte_Array(data_Index))

                    Next

                    ' End points are not interpolated: y1 at both ends is copied from the first
                    ' and last clone sample, and y2 to y4 there stay 0.
                    y1_data_filtered(0) = y1_data_clone(0)

                    ' Only inner grid points are processed here, index 1 to UBound - 1.
                    For Frequenzpunkt_Index = 1 To UBound(Frequenz_Punkte_Array) - 1

                        Dim Resample_Frequenz As Double = Frequenz_Punkte_Array(Frequenzpunkt_Index)

                        ' The start index is the sample just before the first sample at or above
                        ' the target. With x = 100, 200, 300 and a target of 250 it becomes 1 (x =
                        ' 200). If no sample reaches the target, the index keeps its value from
                        ' the previous point.
                        For messdaten_index = 0 To UBound(x_data_clone)
                            If CDbl(x_data_clone(messdaten_index)) >= Resample_Frequenz Then
                                frequenz_find_start_index = messdaten_index - 1
                                Exit For
                            End If
                        Next

                        ' The stop index is one past the last sample at or below the target, found
                        ' by scanning from the end. For target 250 above it becomes 2 (x = 300),
                        ' giving the bracket 200..300; a target exactly on 200 gives start 0 and
                        ' stop 2.
                        For messdaten_index = UBound(x_data_clone) To 0 Step -1 'ok
                            If Resample_Frequenz >= CDbl(x_data_clone(messdaten_index)) Then
                                frequenz_find_stop_index = messdaten_index + 1
                                Exit For
                            End If
                        Next


                        ' Points at or below the split are interpolated; the rest take the window
                        ' maximum.
                        If Resample_Frequenz <= Resample_Split_Frequenz Then
                            Dim Interpolierter_amplituden_wert As Double = 0

                            Dim y_low As Double
                            Dim y_high As Double
                            Dim x_low As Double = CDbl(x_data_clone(frequenz_find_start_index))
                            Dim x_high As Double = CDbl(x_data_clone(frequenz_find_stop_index))

                            y_low = (CDbl(y1_data_clone(frequenz_find_start_index)))
                            y_high = (CDbl(y1_data_clone(frequenz_find_stop_index)))

                            ' Linear in log10 of the frequency: with x_low 100, x_high 1000 and y
                            ' values 40 and 60, a target of 316.23 lies half way in log10 and
                            ' gives 50.
                            Dim factor As Double = (y_high - y_low) / Math.Log10(x_high / x_low)
                            Interpolierter_amplituden_wert = Math.Log10(Resample_Frequenz / x_low) * factor + y_low

                            y1_data_filtered(Frequenzpunkt_Index) = CDec(Interpolierter_amplituden_wert)
                            ' Only y1 is interpolated; y2 to y4 are set to 0 for these points.
                            y2_data_filtered(Frequenzpunkt_Index) = 0
                            y3_data_filtered(Frequenzpunkt_Index) = 0
                            y4_data_filtered(Frequenzpunkt_Index) = 0
                        Else
                            ' The scan resumes at x_data_index, the hit for the previous point, so
                            ' it only moves forward and relies on ascending target points. The
                            ' inner loop starts at an index that already meets the condition, so
                            ' messdaten_index_stop equals x_data_index whenever a hit is found;
                            ' without a hit, both keep their previous values.
                            For messdaten_index = x_data_index To UBound(x_data_clone)
                                If CDbl(x_data_clone(messdaten_index)) >= Resample_Frequenz Then
                                    x_data_index = messdaten_index
                                    For Ermittle_Stop_index = x_data_index To UBound(x_data_clone)
                                        If CDbl(x_data_clone(Ermittle_Stop_index)) >= Resample_Frequenz Then
                                            messdaten_index_stop = Ermittle_Stop_index
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next

                            x_data_filtered(Frequenzpunkt_Index) = CDec(Resample_Frequenz)

                            ' Test_Count / 2 is a Double and CInt rounds half to even. With
                            ' x_data_index 40 and Test_Count 5, 37.5 gives 38 and 42.5 gives 42,
                            ' so the window is 38..42; Test_Count 4 gives the same window.
                            frequenz_find_start_index = CInt(x_data_index - (Test_Count / 2))
                            frequenz_find_stop_index = CInt(messdaten_index_stop + (Test_Count / 2))

                            ' Clamps the window to the clone arrays. A negative Test_Count makes
                            ' start exceed stop, so the loop below runs zero times and the
                            ' -10,000,000 start value is stored.
                            If frequenz_find_start_index <= 0 Then frequenz_find_start_index = 0
                            If frequenz_find_stop_index >= UBound(x_data_clone) Then frequenz_find_stop_index = UBound(x_data_clone)

                            ' Suche nun nach den werten im findbereich ....

                            Dim y1_found_amp_max As Decimal = CDec(-10000000)
                            ' Each channel's maximum is found on its own, so the four stored
                            ' maxima can come from different samples inside the same window.
                            Dim y2_found_amp_max As Decimal = CDec(-10000000)
                            Dim y3_found_amp_max As Decimal = CDec(-10000000)
                            Dim y4_found_amp_max As Decimal = CDec(-10000000)

                            For wert_index = frequenz_find_start_index To frequenz_find_stop_index
                                If y1_data_clone(wert_index) >= y1_found_amp_max Then
                                    y1_found_amp_max = y1_data_clone(wert_index)
                                End If
                                If y2_data_clone(wert_index) >= y2_found_amp_max Then
                                    y2_found_amp_max = y2_data_clone(wert_index)
                                End If
                                If y3_data_clone(wert_index) >= y3_found_amp_max Then
                                    y3_found_amp_max = y3_data_clone(wert_index)
                                End If
                                If y4_data_clone(wert_index) >= y4_found_amp_max Then
                                    y4_found_amp_max = y4_data_clone(wert_index)
                                End If
                            Next

                            y1_data_filtered(Frequenzpunkt_Index) = y1_found_amp_max
                            y2_data_filtered(Frequenzpunkt_Index) = y2_found_amp_max
                            y3_data_filtered(Frequenzpunkt_Index) = y3_found_amp_max
                            y4_data_filtered(Frequenzpunkt_Index) = y4_found_amp_max

                        End If

                    Next ' frequenzpunkt_lesen

                    ' The last y1 is copied from the last clone sample, matching the handling of
                    ' the first point.
                    y1_data_filtered(UBound(y1_data_filtered)) = y1_data_clone(UBound(y1_data_clone))
                End If

                ' Repeats the split-mode procedure above step for step, driven by the second
                ' test-value radio button.
                If reduziere_Daten_Welvetia_test_Value_RadioButton.Checked Then
                    Dim Resample_Split_Frequenz As Double = 1
                    If Not IsNumeric(Resample_Split_Frequenz_TextBox4.Text) Then
                        Resample_Split_Frequenz = CDbl(x_data_clone(UBound(x_data_clone) - 1))
                        Resample_Split_Frequenz *= 2
                    Else
                        Resample_Split_Frequenz = CDbl(Resample_Split_Frequenz_TextBox4.Text)
                    End If
                    For data_Index = 0 To UBound(Frequenz_Punkte_Array)

                        x_data_filtered(data_Index) = CDec(Frequenz_Punkte_Array(data_Index))

                    Next

                    y1_data_filtered(0) = y1_data_clone(0)

                    For Frequenzpunkt_Index = 1 To UBound(Frequenz_Punkte_Array) - 1

                        Dim Resample_Frequenz As Double = Frequenz_Punkte_Array(Frequenzpunkt_Index)

                        For messdaten_index = 0 To UBound(x_data_clone)
                            If CDbl(x_data_clone(messdaten_index)) >= Resample_Frequenz Then
                                frequenz_find_start_index = messdaten_index - 1
                                Exit For
                            End If
                        Next

                        For messdaten_index = UBound(x_data_clone) To 0 Step -1 'ok
                            If Resample_Frequenz >= CDbl(x_data_clone(messdaten_index)) Then
                                frequenz_find_stop_index = messdaten_index + 1
                                Exit For
                            End If
                        Next


                        If Resample_Frequenz <= Resample_Split_Frequenz Then
                            Dim Interpolierter_amplituden_wert As Double = 0

                            Dim y_low As Double
                            Dim y_high As Double
                            Dim x_low As Double = CDbl(x_data_clone(frequenz_find_start_index))
                            Dim x_high As Double = CDbl(x_data_clone(frequenz_find_stop_index))

                            y_low = (CDbl(y1_data_clone(frequenz_find_start_index)))
                            y_high = (CDbl(y1_data_clone(frequenz_find_stop_index)))

                            Dim factor As Double = (y_high - y_low) / Math.Log10(x_high / x_low)
                            Interpolierter_amplituden_wert = Math.Log10(Resample_Frequenz / x_low) * factor + y_low

                            y1_data_filtered(Frequenzpunkt_Index) = CDec(Interpolierter_amplituden_wert)
                            y2_data_filtered(Frequenzpunkt_Index) = 0
                            y3_data_filtered(Frequenzpunkt_Index) = 0
                            y4_data_filtered(Frequenzpunkt_Index) = 0
                        Else
                            For messdaten_index = x_data_index To UBound(x_data_clone)
                                If CDbl(x_data_clone(messdaten_index)) >= Resample_Frequenz Then
                                    x_data_index = messdaten_index
                                    For Ermittle_Stop_index = x_data_index To UBound(x_data_clone)
                                        If CDbl(x_data_clone(Ermittle_Stop_index)) >= Resample_Frequenz Then
                                            messdaten_index_stop = Ermittle_Stop_index
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next

                            x_data_filtered(Frequenzpunkt_Index) = CDec(Resample_Frequenz)

                            frequenz_find_start_index = CInt(x_data_index - (Test_Count / 2))
                            frequenz_find_stop_index = CInt(messdaten_index_stop + (Test_Count / 2))

                            If frequenz_find_start_index <= 0 Then frequenz_find_start_index = 0
                            If frequenz_find_stop_index >= UBound(x_data_clone) Then frequenz_find_stop_index = UBound(x_data_clone)

                            ' Suche nun nach den werten im findbereich ....

                            Dim y1_found_amp_max As Decimal = CDec(-10000000)
                            Dim y2_found_amp_max As Decimal = CDec(-10000000)
                            Dim y3_found_amp_max As Decimal = CDec(-10000000)
                            Dim y4_found_amp_max As Decimal = CDec(-10000000)

                            For wert_index = frequenz_find_start_index To frequenz_find_stop_index
                                If y1_data_clone(wert_index) >= y1_found_amp_max Then
                                    y1_found_amp_max = y1_data_clone(wert_index)
                                End If
                                If y2_data_clone(wert_index) >= y2_found_amp_max Then
                                    y2_found_amp_max = y2_data_clone(wert_index)
                                End If
                                If y3_data_clone(wert_index) >= y3_found_amp_max Then
                                    y3_found_amp_max = y3_data_clone(wert_index)
                                End If
                                If y4_data_clone(wert_index) >= y4_found_amp_max Then
                                    y4_found_amp_max = y4_data_clone(wert_index)
                                End If
                            Next

                            y1_data_filtered(Frequenzpunkt_Index) = y1_found_amp_max
                            y2_data_filtered(Frequenzpunkt_Index) = y2_found_amp_max
                            y3_data_filtered(Frequenzpunkt_Index) = y3_found_amp_max
                            y4_data_filtered(Frequenzpunkt_Index) = y4_found_amp_max

                        End If

                    Next ' frequenzpunkt_lesen

                    y1_data_filtered(UBound(y1_data_filtered)) = y1_data_clone(UBound(y1_data_clone))

                End If

                ' Max hold over the whole grid, end points included: each target point gets the
                ' per-channel maximum of the window around the first sample at or above it.
                If reduziere_Daten_maxHold_RadioButton.Checked Then
                    For Frequenzpunkt_Index = 0 To UBound(Frequenz_Punkte_Array)
                        Dim Resample_Frequenz As Double
                        Resample_Frequenz = Frequenz_Punkte_Array(Frequenzpunkt_Index)

                        For messdaten_index = x_data_index To UBound(x_data_clone)
                            If CDbl(x_data_clone(messdaten_index)) >= Resample_Frequenz Then
                                x_data_index = messdaten_index
                                For Ermittle_Stop_index = x_data_index To UBound(x_data_clone)
                                    If CDbl(x_data_clone(Ermittle_Stop_index)) >= Resample_Frequenz Then
                                        messdaten_index_stop = Ermittle_Stop_index
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next

                        x_data_filtered(Frequenzpunkt_Index) = CDec(Resample_Frequenz)

                        ' For targets beyond the last sample the previous window is reused, so
                        ' several trailing grid points can receive the same values.
                        frequenz_find_start_index = CInt(x_data_index - (Test_Count / 2))
                        frequenz_find_stop_index = CInt(messdaten_index_stop + (Test_Count / 2))

                        If frequenz_find_start_index <= 0 Then frequenz_find_start_index = 0
                        If frequenz_find_stop_index >= UBound(x_data_clone) Then frequenz_find_stop_index = UBound(x_data_clone)

                        ' Suche nun nach den werten im findbereich ....

                        Dim y1_found_amp_max As Decimal = CDec(-10000000)
                        Dim y2_found_amp_max As Decimal = CDec(-10000000)
                        Dim y3_found_amp_max As Decimal = CDec(-10000000)
                        Dim y4_found_amp_max As Decimal = CDec(-10000000)

                        For wert_index = frequenz_find_start_index To frequenz_find_stop_index
                            If y1_data_clone(wert_index) >= y1_found_amp_max Then
                                y1_found_amp_max = y1_data_clone(wert_index)
                            End If
                            If y2_data_clone(wert_index) >= y2_found_amp_max Then
                                y2_found_amp_max = y2_data_clone(wert_index)
                            End If
                            If y3_data_clone(wert_index) >= y3_found_amp_max Then
                                y3_found_amp_max = y3_data_clone(wert_index)
                            End If
                            If y4_data_clone(wert_index) >= y4_found_amp_max Then
                                y4_found_amp_max = y4_data_clone(wert_index)
                            End If
                        Next

                        y1_data_filtered(Frequenzpunkt_Index) = y1_found_amp_max
                        y2_data_filtered(Frequenzpunkt_Index) = y2_found_amp_max
                        y3_data_filtered(Frequenzpunkt_Index) = y3_found_amp_max
                        y4_data_filtered(Frequenzpunkt_Index) = y4_found_amp_max


                    Next ' frequenzpunkt_lesen
                End If

                ' Min hold mirrors max hold, with a +10,000,000 start value and <= comparisons; a
                ' window with no samples stores that start value.
                If reduziere_Daten_minHold_RadioButton.Checked Then
                    For Frequenzpunkt_Index = 0 To UBound(Frequenz_Punkte_Array)
                        Dim Resample_Frequenz As Double
                        Resample_Frequenz = Frequenz_Punkte_Array(Frequenzpunkt_Index)

                        For messdaten_index = x_data_index To UBound(x_data_clone)
                            If CDbl(x_data_clone(messdaten_index)) >= Resample_Frequenz Then
                                x_data_index = messdaten_index
                                For Ermittle_Stop_index = x_data_index To UBound(x_data_clone)
                                    If CDbl(x_data_clone(Ermittle_Stop_index)) >= Resample_Frequenz Then
                                        messdaten_index_stop = Ermittle_Stop_index
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next

                        x_data_filtered(Frequenzpunkt_Index) = CDec(Resample_Frequenz)

                        frequenz_find_start_index = CInt(x_data_index - (Test_Count / 2))
                        frequenz_find_stop_index = CInt(messdaten_index_stop + (Test_Count / 2))

                        If frequenz_find_start_index <= 0 Then frequenz_find_start_index = 0
                        If frequenz_find_stop_index >= UBound(x_data_clone) Then frequenz_find_stop_index = UBound(x_data_clone)

                        ' Suche nun nach den werten im findbereich ....

                        Dim y1_found_amp_min As Decimal = CDec(10000000)
                        Dim y2_found_amp_min As Decimal = CDec(10000000)
                        Dim y3_found_amp_min As Decimal = CDec(10000000)
                        Dim y4_found_amp_min As Decimal = CDec(10000000)

                        For wert_index = frequenz_find_start_index To frequenz_find_stop_index
                            If y1_data_clone(wert_index) <= y1_found_amp_min Then
                                y1_found_amp_min = y1_data_clone(wert_index)
                            End If
                            If y2_data_clone(wert_index) <= y2_found_amp_min Then
                                y2_found_amp_min = y2_data_clone(wert_index)
                            End If
                            If y3_data_clone(wert_index) <= y3_found_amp_min Then
                                y3_found_amp_min = y3_data_clone(wert_index)
                            End If
                            If y4_data_clone(wert_index) <= y4_found_amp_min Then
                                y4_found_amp_min = y4_data_clone(wert_index)
                            End If
                        Next

                        y1_data_filtered(Frequenzpunkt_Index) = y1_found_amp_min
                        y2_data_filtered(Frequenzpunkt_Index) = y2_found_amp_min
                        y3_data_filtered(Frequenzpunkt_Index) = y3_found_amp_min
                        y4_data_filtered(Frequenzpunkt_Index) = y4_found_amp_min


                    Next ' frequenzpunkt_Lesen
                End If

            End If


            ' Index where the peak scan begins when the samples below a start frequency are kept
            ' verbatim.
            Dim Such_Start_Index As Integer = 0

            ' Peak picking replaces any grid result: the result arrays are recreated and filled
            ' from the node's raw arrays, not from the zero-free clones.
            If Calnotor_Tellelia_algo_RadioButton.Checked Then
                ' Grosse Differenzen von min zu max in <+-1 Bereich finden
                ' ist machbar !! und recht schnell !!!
                ReDim x_data_filtered(0 To 0)
                ' Starts with one free slot. The append pattern below always writes into the last
                ' slot and then grows the array by one, so the last slot stays empty until the end
                ' handling fills or drops it.
                ReDim y1_data_filtered(0 To 0)
                ReDim y2_data_filtered(0 To 0)
                ReDim y3_data_filtered(0 To 0)
                ReDim y4_data_filtered(0 To 0)

                Label1_dBuV.Text = ""
                ' The maximum is set to the raw upper bound plus a margin, so the Value
                ' assignments below, which reach at most UBound - 1, stay within range.
                ProgressBar1_dBuV.Maximum = UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node) + 10
                ' One DoEvents lets the cleared label paint before the loop; the loop itself only
                ' calls Refresh on the progress bar.
                My.Application.DoEvents()
                Dim Messwert_prewalue As Double ' der letzte
                Dim Messwert_value As Double ' der jetztige
                Dim Messwert_nextvalue As Double ' der nächste

                Dim messdaten_find_start_index As Integer = 0

                ' The comma is replaced by a dot in the box itself, so the user sees the
                ' normalised text.
                TextBox_F_Start_for_reduce.Text = Replace(TextBox_F_Start_for_reduce.Text, ",", ".")

                If IsNumeric(TextBox_F_Start_for_reduce.Text) Then
                    ' A start frequency of 0 is replaced by the non-numeric "--", which sends the
                    ' run into the branch without a start frequency.
                    If CDbl(TextBox_F_Start_for_reduce.Text) = 0 Then TextBox_F_Start_for_reduce.Text = "--"
                End If

                If IsNumeric(TextBox_F_Start_for_reduce.Text) Then
                    ' erster wert kann immer als 1ter punkt übernommen werden
                    For messdaten_find_start_index = 0 To UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node) - 1
                        ' Copies every leading sample whose x is below the start frequency
                        ' unchanged and stops at the first one at or above it; this loop never
                        ' reaches the last raw sample.
                        If Not (Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(messdaten_find_start_index) < CDbl(TextBox_F_Start_for_reduce.Text)) Then
                            Exit For
                        End If

                        x_data_filtered(UBound(x_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(messdaten_find_start_index))
                        ReDim Preserve x_data_filtered(0 To UBound(x_data_filtered) + 1)
                        y1_data_filtered(UBound(y1_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                        ReDim Preserve y1_data_filtered(0 To UBound(y1_data_filtered) + 1)
                        y2_data_filtered(UBound(y2_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node(messdaten_find_start_index))
                        ReDim Preserve y2_data_filtered(0 To UBound(y2_data_filtered) + 1)
                        y3_data_filtered(UBound(y3_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_data_Node(messdaten_find_start_index))
                        ReDim Preserve y3_data_filtered(0 To UBound(y3_data_filtered) + 1)
                        y4_data_filtered(UBound(y4_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_data_Node(messdaten_find_start_index))
                        ReDim Preserve y4_data_filtered(0 To UBound(y4_data_filtered) + 1)
                        ' Remembers the last copied index so the peak scan continues from there.
                        Such_Start_Index = messdaten_find_start_index
                    Next

                    ' Kept at least 1, because the peak test reads the sample before the current
                    ' one.
                    If Such_Start_Index = 0 Then Such_Start_Index = 1

                    ' Stops at UBound - 1 because the test also reads the next sample.
                    For messdaten_find_start_index = Such_Start_Index To UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node) - 1

                        ProgressBar1_dBuV.Value = messdaten_find_start_index
                        ProgressBar1_dBuV.Refresh()

                        ' Only y1 decides whether a sample is a peak; y2 to y4 are taken from the
                        ' same sample.
                        Messwert_prewalue = CDbl(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index - 1))
                        Messwert_value = CDbl(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                        Messwert_nextvalue = CDbl(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index + 1))

                        ' Strict comparison: in y1 = 10, 14, 12 the 14 is kept, but in 10, 14, 14,
                        ' 12 neither 14 qualifies, because plateaus are not peaks. And evaluates
                        ' both sides of the test.
                        If Messwert_prewalue < Messwert_value And Messwert_nextvalue < Messwert_value Then ' Spur maxima finden !
                            ' start punkt übernehmen...
                            x_data_filtered(UBound(x_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(messdaten_find_start_index))
                            ReDim Preserve x_data_filtered(0 To UBound(x_data_filtered) + 1)
                            y1_data_filtered(UBound(y1_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                            ReDim Preserve y1_data_filtered(0 To UBound(y1_data_filtered) + 1)
                            y2_data_filtered(UBound(y2_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node(messdaten_find_start_index))
                            ReDim Preserve y2_data_filtered(0 To UBound(y2_data_filtered) + 1)
                            y3_data_filtered(UBound(y3_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_data_Node(messdaten_find_start_index))
                            ReDim Preserve y3_data_filtered(0 To UBound(y3_data_filtered) + 1)
                            y4_data_filtered(UBound(y4_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_data_Node(messdaten_find_start_index))
                            ReDim Preserve y4_data_filtered(0 To UBound(y4_data_filtered) + 1)
                        End If

                    Next

                    ' With the checkbox on, the trailing free slot receives the last raw sample,
                    ' so the trace keeps its stop point; without it, the free slot is removed.
                    If Behalte_F_Start_Stop_CheckBox.Checked Then
                        messdaten_find_start_index = UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node)
                        x_data_filtered(UBound(x_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(messdaten_find_start_index))
                        y1_data_filtered(UBound(y1_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                        y2_data_filtered(UBound(y2_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node(messdaten_find_start_index))
                        y3_data_filtered(UBound(y3_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_data_Node(messdaten_find_start_index))
                        y4_data_filtered(UBound(y4_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_data_Node(messdaten_find_start_index))
                    Else
                        ' If nothing was appended, this shrinks the arrays to 0 To -1, an empty
                        ' array, which the point-count check below rejects.
                        ReDim Preserve x_data_filtered(0 To UBound(x_data_filtered) - 1)
                        ReDim Preserve y1_data_filtered(0 To UBound(y1_data_filtered) - 1)
                        ReDim Preserve y2_data_filtered(0 To UBound(y2_data_filtered) - 1)
                        ReDim Preserve y3_data_filtered(0 To UBound(y3_data_filtered) - 1)
                        ReDim Preserve y4_data_filtered(0 To UBound(y4_data_filtered) - 1)
                    End If
                Else
                    ' Without a start frequency, the first raw sample is kept only when the
                    ' checkbox asks for it.
                    messdaten_find_start_index = 0
                    If Behalte_F_Start_Stop_CheckBox.Checked Then
                        ' erster wert kann immer als 1ter punkt übernommen werden
                        x_data_filtered(UBound(x_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(messdaten_find_start_index))
                        ReDim Preserve x_data_filtered(0 To UBound(x_data_filtered) + 1)
                        y1_data_filtered(UBound(y1_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                        ReDim Preserve y1_data_filtered(0 To UBound(y1_data_filtered) + 1)
                        y2_data_filtered(UBound(y2_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node(messdaten_find_start_index))
                        ReDim Preserve y2_data_filtered(0 To UBound(y2_data_filtered) + 1)
                        y3_data_filtered(UBound(y3_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_data_Node(messdaten_find_start_index))
                        ReDim Preserve y3_data_filtered(0 To UBound(y3_data_filtered) + 1)
                        y4_data_filtered(UBound(y4_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_data_Node(messdaten_find_start_index))
                        ReDim Preserve y4_data_filtered(0 To UBound(y4_data_filtered) + 1)
                    End If

                    ' Peak scan over all inner raw samples, index 1 to UBound - 1.
                    For messdaten_find_start_index = 1 To UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node) - 1

                        ProgressBar1_dBuV.Value = messdaten_find_start_index
                        ProgressBar1_dBuV.Refresh()

                        Messwert_prewalue = CDbl(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index - 1))
                        Messwert_value = CDbl(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                        Messwert_nextvalue = CDbl(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index + 1))

                        If Messwert_prewalue < Messwert_value And Messwert_nextvalue < Messwert_value Then ' Spur maxima finden !
                            ' start punkt übernehmen...
                            x_data_filtered(UBound(x_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(messdaten_find_start_index))
                            ReDim Preserve x_data_filtered(0 To UBound(x_data_filtered) + 1)
                            y1_data_filtered(UBound(y1_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                            ReDim Preserve y1_data_filtered(0 To UBound(y1_data_filtered) + 1)
                            y2_data_filtered(UBound(y2_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node(messdaten_find_start_index))
                            ReDim Preserve y2_data_filtered(0 To UBound(y2_data_filtered) + 1)
                            y3_data_filtered(UBound(y3_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_data_Node(messdaten_find_start_index))
                            ReDim Preserve y3_data_filtered(0 To UBound(y3_data_filtered) + 1)
                            y4_data_filtered(UBound(y4_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_data_Node(messdaten_find_start_index))
                            ReDim Preserve y4_data_filtered(0 To UBound(y4_data_filtered) + 1)
                        End If

                    Next

                    ' Same end handling as in the start-frequency branch.
                    If Behalte_F_Start_Stop_CheckBox.Checked Then
                        messdaten_find_start_index = UBound(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node)
                        x_data_filtered(UBound(x_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).x_data_Node(messdaten_find_start_index))
                        y1_data_filtered(UBound(y1_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_data_Node(messdaten_find_start_index))
                        y2_data_filtered(UBound(y2_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node(messdaten_find_start_index))
                        y3_data_filtered(UBound(y3_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_data_Node(messdaten_find_start_index))
                        y4_data_filtered(UBound(y4_data_filtered)) = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_data_Node(messdaten_find_start_index))
                    Else
                        ReDim Preserve x_data_filtered(0 To UBound(x_data_filtered) - 1)
                        ReDim Preserve y1_data_filtered(0 To UBound(y1_data_filtered) - 1)
                        ReDim Preserve y2_data_filtered(0 To UBound(y2_data_filtered) - 1)
                        ReDim Preserve y3_data_filtered(0 To UBound(y3_data_filtered) - 1)
                        ReDim Preserve y4_data_filtered(0 To UBound(y4_data_filtered) - 1)
                    End If
                End If

            End If ' Calnotor_Tellelia_algo_RadioButton.Checked

            ' Hidden before the point-count check, so an abort leaves no stale progress display.
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

            ' Holds the upper bound, not the length: five points give 4.
            frequenz_punkt_count = UBound(x_data_filtered)
            ' Four points or fewer abort the whole handler with an error. Result nodes already
            ' created stay in place, and the remaining selected nodes are not processed.
            If frequenz_punkt_count <= 3 Then
                Nachricht_short_text_dBuv = "error, for resampling in data :  " & Ausgewählte_Nodes_Collection(Ausgewählter_Index).Text & "  sample points is < 3"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Exit Sub
            End If

            ' CType requires Settings to hold a String array and throws InvalidCastException
            ' otherwise; the array is passed on as is to the new node.
            Dim Knoten_Settings_Mittel As String() = CType(Ausgewählte_Nodes_Collection(Ausgewählter_Index).Settings, String())
            ' Adding 1 turns the upper bound back into the point count: a node "Scan1" reduced to
            ' 101 points becomes "Scan1_reduce_data_to_101pts".
            Dim Knoten_Text As String = Ausgewählte_Nodes_Collection(Ausgewählter_Index).Text & "_reduce_data_to_" & CStr((frequenz_punkt_count + 1)) & "pts"  ' Text der Items , dewegen wird sie angelegt ??????

            ' The y2 AVG phase value is carried over from the source node.
            Dim y2_node_avg_phase_logic As String = Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_data_Node_AVG_Phase

            ' Limits are taken from the source node rather than recomputed from the reduced
            ' arrays, so the new node keeps the original trace's y ranges.
            y1_min_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_min_data_Node)
            y1_max_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y1_max_data_Node)
            y2_min_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_min_data_Node)
            y2_max_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y2_max_data_Node)
            y3_min_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_min_data_Node)
            y3_max_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y3_max_data_Node)
            y4_min_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_min_data_Node)
            y4_max_Hold = CDec(Ausgewählte_Nodes_Collection(Ausgewählter_Index).y4_max_data_Node)

            ' The new node's key is its text prefixed with "reduziere_daten_". All four reduced
            ' channels are passed with their limits, the source settings and the phase value.
            Call erzeuge_einen_Knoten_Ergebnis_dBuV(Knoten_Text, "reduziere_daten_" & Knoten_Text, "Settings noch hinzufügen", x_data_filtered, y1_data_filtered, y1_min_Hold, y1_max_Hold, y2_data_filtered, y2_min_Hold, y2_max_Hold, y3_data_filtered, y3_min_Hold, y3_max_Hold, y4_data_filtered, y4_min_Hold, y4_max_Hold, Knoten_Settings_Mittel, y2_node_avg_phase_logic)

            ' One completion message per node, stamped with DateTime.Now in the current culture's
            ' format.
            Nachricht_short_text_dBuv = "reduce end : " & DateTime.Now
            Nachricht_full_text_dBuv = "reduce ende : " & DateTime.Now
            Nachricht_symbol_dBuv = 2
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        Next

    End Sub


End Class
