' Builds one new result node per selected result spectrum in the form's tree, holding the
' difference between a combined limit line and the spectrum's four amplitude channels. The
' selected limit nodes go to Suche_min_limit, and its output curve is written onto a clone of the
' first limit node. Each spectrum's frequency grid is then densified with extra points wherever a
' limit frequency falls strictly between two neighbouring frequencies, their amplitudes coming
' from berechne_Amplitude. For every grid point inside a limit segment, all four channels become
' limit value minus measured value, and points outside every segment stay zero. Errors go through
' the shared Nachricht_* fields and Meine_Nachricht_dBuV into Nachrichten_ListView_dBuV, and each
' finished curve is handed to erzeuge_einen_Knoten_Ergebnis_dBuV.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Welcher_Wert must be "y1", "y2", "y3" or "y4" for any difference to be written. Any other
    ''' string, including "y", leaves every output amplitude at zero, but the result node is still
    ''' created. Results appear only as new tree nodes, and each failure ends the method after
    ''' posting one message.
    ''' </summary>
    Public Sub Berechne_Damping_from_Limit_Line(Welcher_Wert As String)
        ' Old messages are cleared first so the list shows only the errors from this run.
        Nachrichten_ListView_dBuV.Items.Clear()

        ' Lese von der TreeView aus, welche Knoten selektiert sind

        Dim lese_selektierte_knoten_limits(0) As My_dBuV_Node
        ' Children of root node index 2 are the limit lines. A node counts as selected only when
        ' its BackColor equals Knoten_Selektiert_Back_Farbe_dBuV, not through TreeView selection.
        For Each element In TreeView_dBuV.Nodes(2).Nodes()
            If DirectCast(element, My_dBuV_Node).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                ' The array always keeps one empty slot at the end: the match fills the current
                ' last slot, then ReDim Preserve adds a fresh one. With two matches the array ends
                ' as {A, B, Nothing}, so the real count is UBound, not UBound + 1.
                lese_selektierte_knoten_limits(UBound(lese_selektierte_knoten_limits)) = DirectCast(element, My_dBuV_Node)
                ReDim Preserve lese_selektierte_knoten_limits(UBound(lese_selektierte_knoten_limits) + 1)
            End If
        Next

        ' Slot 0 is still Nothing only when no child matched, because the first match always fills
        ' it.
        If lese_selektierte_knoten_limits(0) Is Nothing Then
            Nachricht_short_text_dBuv = "error, no limit line selected"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            ' Symbol 5 is the value each error path in this method passes to Meine_Nachricht_dBuV.
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        Dim lese_selektierte_knoten(0) As My_dBuV_Node
        ' Children of root node index 3 are the result spectra to process, gathered with the same
        ' trailing-empty-slot pattern.
        For Each element In TreeView_dBuV.Nodes(3).Nodes()
            If DirectCast(element, My_dBuV_Node).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                lese_selektierte_knoten(UBound(lese_selektierte_knoten)) = DirectCast(element, My_dBuV_Node)
                ReDim Preserve lese_selektierte_knoten(UBound(lese_selektierte_knoten) + 1)
            End If
        Next

        If lese_selektierte_knoten(0) Is Nothing Then
            Nachricht_short_text_dBuv = "error, no results selected"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If


        Dim Y_Wert_Schwelle As Boolean = False
        Dim I_X() As Double = Nothing
        Dim I_Y() As Double = Nothing
        ' I_X and I_Y start as Nothing and are written onto the clone right after this call. The
        ' limit curve used below is therefore whatever Suche_min_limit leaves in them.
        ' Y_Wert_Schwelle is not read again in this method.
        Suche_min_limit(lese_selektierte_knoten_limits, I_X, I_Y, Y_Wert_Schwelle)
        Dim temp_knoten_kopie As My_dBuV_Node

        ' The first selected limit node is cloned and the array shrinks to hold just that clone.
        ' From here on lese_selektierte_knoten_limits(0) means this single combined limit, and the
        ' new curve is written onto the copy.
        temp_knoten_kopie = DirectCast(lese_selektierte_knoten_limits(0).Clone, My_dBuV_Node)
        ReDim lese_selektierte_knoten_limits(0)
        lese_selektierte_knoten_limits(0) = temp_knoten_kopie

        ' Only x and y1 are replaced. The comparison further down reads just these two arrays,
        ' taken pairwise as segments (indices 0-1, 2-3, ...).
        lese_selektierte_knoten_limits(0).x_data_Node = I_X
        lese_selektierte_knoten_limits(0).y1_data_Node = I_Y


        '-----------------------------------------------------------------------------------

        ' begin with
        '   a)  first frequency of first time spektrum
        '       first frequency of the limit line pre/max/avg

        Dim i_freqs As New Integer
        Dim j_freqs As New Integer
        Dim x_v1 As Double
        Dim x_v2 As Double
        i_freqs = 0
        ' UBound - 1 skips the trailing empty slot, so each selected spectrum is processed exactly
        ' once.
        For lese_selektierte_knoten_i = 0 To UBound(lese_selektierte_knoten) - 1
            ' These five arrays grow in lockstep with the trailing-slot pattern, so index k in
            ' each refers to the same grid point. The grid may gain points the spectrum lacks, and
            ' each such point also gets an amplitude in all four y arrays.
            Dim y_new_x_scan_values(0) As Decimal
            Dim y_new_y1_values(0) As Decimal
            Dim y_new_y2_values(0) As Decimal
            Dim y_new_y3_values(0) As Decimal
            Dim y_new_y4_values(0) As Decimal

            Dim x_lim1 As Double = 0
            Dim x_lim2 As Double = 0
            Dim y_v1 As Double = 0
            Dim y_v2 As Double = 0
            Dim x_v As Double = 0
            Dim y_v(0) As Double
            y_v(0) = 0


            '----
            For j_freqs = 0 To UBound(lese_selektierte_knoten(lese_selektierte_knoten_i).x_data_Node) - 1
                ' x-Werte
                x_v1 = lese_selektierte_knoten(lese_selektierte_knoten_i).x_data_Node(j_freqs)
                ' The loop stops one short of the last spectrum point because each step also reads
                ' the next frequency. Each step first copies the original point, then appends any
                ' points inserted in the gap up to the next frequency.
                y_new_x_scan_values(UBound(y_new_x_scan_values)) = CDec(x_v1)
                ReDim Preserve y_new_x_scan_values(UBound(y_new_x_scan_values) + 1)

                ' y-Werte
                y_new_y1_values(UBound(y_new_y1_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs))
                ReDim Preserve y_new_y1_values(UBound(y_new_y1_values) + 1)
                y_new_y2_values(UBound(y_new_y2_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs))
                ReDim Preserve y_new_y2_values(UBound(y_new_y2_values) + 1)
                y_new_y3_values(UBound(y_new_y3_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs))
                ReDim Preserve y_new_y3_values(UBound(y_new_y3_values) + 1)
                y_new_y4_values(UBound(y_new_y4_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs))
                ReDim Preserve y_new_y4_values(UBound(y_new_y4_values) + 1)


                ' The next frequency closes the gap that is searched for a limit breakpoint. After
                ' the final step it is the spectrum's last frequency, which the closing point
                ' below uses.
                x_v2 = lese_selektierte_knoten(lese_selektierte_knoten_i).x_data_Node(j_freqs + 1)

                ' A gap with a zero frequency at either end gets no inserted points; only the
                ' original point added above remains.
                If x_v1 = 0 = True Or x_v2 = 0 = True Then

                Else
                    ' Any exception inside the breakpoint search posts a calculation error and
                    ' leaves the whole method. Later spectra are then skipped, while nodes already
                    ' created for earlier spectra remain.
                    Try
                        ' Only the first limit frequency lying strictly inside (x_v1, x_v2) is
                        ' handled, because both branches end with Exit For. A breakpoint exactly
                        ' equal to a spectrum frequency matches no gap and adds nothing.
                        For i_limit = 0 To UBound(lese_selektierte_knoten_limits(0).x_data_Node)
                            x_v = lese_selektierte_knoten_limits(0).x_data_Node(i_limit)
                            ' restindex is 0 for even indices, which start a limit segment, and 1
                            ' for odd indices, which end one. This matches the Step 2 pairing used
                            ' in the comparison below.
                            Dim restindex As Integer = i_limit Mod 2 'to get only odd numbers
                            If x_v > x_v1 And x_v < x_v2 Then
                                ' found the segment in the spektrum
                                ' now add the middle to the data series
                                Dim Temp_new_x As Double = (x_v2 - x_v1) / 1000
                                ' Temp_new_x is a thousandth of the gap; for x_v1 = 100 and x_v2 =
                                ' 200 it is 0.1. A segment start at 150 inserts 149.9 and 150, and
                                ' a segment end at 150 inserts 150 and 150.1. Each boundary thus
                                ' gets one point on it and one just outside the segment, so the
                                ' inclusive range test below writes a difference exactly at the
                                ' boundary but not beside it.
                                If restindex = 0 Then
                                    ' old
                                    y_v(0) = (x_v - Temp_new_x)
                                    ' First inserted point for a segment start: one thousandth of
                                    ' the gap below the breakpoint.
                                    y_new_x_scan_values(UBound(y_new_x_scan_values)) = CDec(y_v(0))
                                    ReDim Preserve y_new_x_scan_values(UBound(y_new_x_scan_values) + 1)
                                    ' new
                                    '2nd segment
                                    Dim xn11 As Double = x_v1
                                    Dim xn12 As Double = x_v2
                                    Dim yn_11 As Double = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs)
                                    Dim yn_12 As Double = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs + 1)
                                    ' Each inserted point gets its amplitude from
                                    ' berechne_Amplitude, called with the gap's two frequencies,
                                    ' that channel's levels at those frequencies, and the new x.
                                    ' There is one call per channel, y1 to y4.
                                    Dim New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y1_values(UBound(y_new_y1_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y1_values(UBound(y_new_y1_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y2_values(UBound(y_new_y2_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y2_values(UBound(y_new_y2_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y3_values(UBound(y_new_y3_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y3_values(UBound(y_new_y3_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y4_values(UBound(y_new_y4_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y4_values(UBound(y_new_y4_values) + 1)

                                    ' Second inserted point: the breakpoint itself, with its four
                                    ' amplitudes obtained the same way.
                                    y_v(0) = (x_v)
                                    y_new_x_scan_values(UBound(y_new_x_scan_values)) = CDec(y_v(0))
                                    ReDim Preserve y_new_x_scan_values(UBound(y_new_x_scan_values) + 1)
                                    xn11 = x_v1
                                    xn12 = x_v2
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y1_values(UBound(y_new_y1_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y1_values(UBound(y_new_y1_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y2_values(UBound(y_new_y2_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y2_values(UBound(y_new_y2_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y3_values(UBound(y_new_y3_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y3_values(UBound(y_new_y3_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y4_values(UBound(y_new_y4_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y4_values(UBound(y_new_y4_values) + 1)
                                    ' Leaving after one breakpoint means a gap containing several
                                    ' limit frequencies only gets points for the lowest-index one.
                                    Exit For
                                Else
                                    ' old
                                    y_v(0) = (x_v)
                                    ' Odd index, a segment end: the breakpoint itself goes first,
                                    ' then a point one thousandth of the gap above it.
                                    y_new_x_scan_values(UBound(y_new_x_scan_values)) = CDec(y_v(0))
                                    ReDim Preserve y_new_x_scan_values(UBound(y_new_x_scan_values) + 1)
                                    ' new
                                    '2nd segment
                                    Dim xn11 As Double = x_v1
                                    Dim xn12 As Double = x_v2
                                    Dim yn_11 As Double = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs)
                                    Dim yn_12 As Double = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs + 1)
                                    Dim New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y1_values(UBound(y_new_y1_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y1_values(UBound(y_new_y1_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y2_values(UBound(y_new_y2_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y2_values(UBound(y_new_y2_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y3_values(UBound(y_new_y3_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y3_values(UBound(y_new_y3_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y4_values(UBound(y_new_y4_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y4_values(UBound(y_new_y4_values) + 1)

                                    ' Point just past the segment end; with a gap from 100 to 200
                                    ' and x_v = 150 this is 150.1.
                                    y_v(0) = (x_v + Temp_new_x)
                                    y_new_x_scan_values(UBound(y_new_x_scan_values)) = CDec(y_v(0))
                                    ReDim Preserve y_new_x_scan_values(UBound(y_new_x_scan_values) + 1)
                                    xn11 = x_v1
                                    xn12 = x_v2
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y1_values(UBound(y_new_y1_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y1_values(UBound(y_new_y1_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y2_values(UBound(y_new_y2_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y2_values(UBound(y_new_y2_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y3_values(UBound(y_new_y3_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y3_values(UBound(y_new_y3_values) + 1)
                                    yn_11 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs)
                                    yn_12 = lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs + 1)
                                    New_amp = berechne_Amplitude(xn11, xn12, yn_11, yn_12, y_v(0))
                                    y_new_y4_values(UBound(y_new_y4_values)) = CDec(New_amp)
                                    ReDim Preserve y_new_y4_values(UBound(y_new_y4_values) + 1)
                                    Exit For
                                End If

                            Else

                            End If
                        Next
                    Catch ex As Exception
                        Nachricht_short_text_dBuv = "error, calculation not possible"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    End Try

                End If
            Next

            '------------------------------------

            y_new_x_scan_values(UBound(y_new_x_scan_values)) = CDec(x_v2)
            ' Closing point: after the For loop, j_freqs equals the spectrum's last index. The
            ' trailing slot each array kept open therefore receives the last frequency (x_v2 from
            ' the final step) and the last four levels, leaving no empty slot.
            y_new_y1_values(UBound(y_new_y1_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y1_data_Node(j_freqs))
            y_new_y2_values(UBound(y_new_y2_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node(j_freqs))
            y_new_y3_values(UBound(y_new_y3_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y3_data_Node(j_freqs))
            y_new_y4_values(UBound(y_new_y4_values)) = CDec(lese_selektierte_knoten(lese_selektierte_knoten_i).y4_data_Node(j_freqs))

            ' Copies of the densified arrays. The x copy becomes the result's frequency grid, and
            ' the y copies are cleared and refilled with differences, so y_new_*_values stay
            ' intact as the measured source.
            Dim temp_redced_dBuV_x_values = CType(y_new_x_scan_values.Clone, Decimal())
            Dim temp_redced_dBuV_y1_values = CType(y_new_y1_values.Clone, Decimal())
            Dim temp_redced_dBuV_y2_values = CType(y_new_y2_values.Clone, Decimal())
            Dim temp_redced_dBuV_y3_values = CType(y_new_y3_values.Clone, Decimal())
            Dim temp_redced_dBuV_y4_values = CType(y_new_y4_values.Clone, Decimal())
            '------------------------------

            Dim start_limit As Decimal = 1000000000000000000D
            Dim END_limit As Decimal = -1000000000000000000D
            Dim Low_PICO As Decimal = 1000000000000000000D
            Dim High_PICO As Decimal = -1000000000000000000D

            Dim start_limit_y2 As Decimal = 1000000000000000000D
            Dim END_limit_2 As Decimal = -1000000000000000000D
            Dim Low_PICO_2 As Decimal = 1000000000000000000D
            Dim High_PICO_2 As Decimal = -1000000000000000000D

            ' Compare x bzw x

            ' set all back to default 

            For i_freqs = 0 To UBound(temp_redced_dBuV_y1_values)
                ' Assigning Nothing sets a Decimal to 0, so every grid point outside all limit
                ' segments ends with 0 in all four channels.
                temp_redced_dBuV_y1_values(i_freqs) = Nothing
                temp_redced_dBuV_y2_values(i_freqs) = Nothing
                temp_redced_dBuV_y3_values(i_freqs) = Nothing
                temp_redced_dBuV_y4_values(i_freqs) = Nothing
            Next

            ' read all frequencies of the limit segments
            For j_freqs = 0 To UBound(lese_selektierte_knoten_limits(0).x_data_Node) Step 2
                ' x-Werte
                x_lim1 = lese_selektierte_knoten_limits(0).x_data_Node(j_freqs)
                ' Limit points are read in pairs (0-1, 2-3, ...), each pair being one independent
                ' segment, so the span between one pair's end and the next pair's start is not
                ' covered. A grid point inside two segments, such as one on a shared boundary,
                ' ends with the later segment's values.
                x_lim2 = lese_selektierte_knoten_limits(0).x_data_Node(j_freqs + 1)

                Dim x1 As Double = x_lim1
                Dim x2 As Double = x_lim2

                ' Only y1 of the limit is read, which is the curve written onto the clone earlier.
                Dim y11 As Double = lese_selektierte_knoten_limits(0).y1_data_Node(j_freqs)
                Dim y12 As Double = lese_selektierte_knoten_limits(0).y1_data_Node(j_freqs + 1)

                ' compare the frequencies and subtract on top
                For j_freqs_2 = 0 To UBound(temp_redced_dBuV_x_values)
                    ' Every grid point, original or inserted, is tested against the segment with
                    ' both ends included.
                    y_v1 = temp_redced_dBuV_x_values(j_freqs_2)
                    If y_v1 >= x_lim1 And y_v1 <= x_lim2 Then
                        'get the y-Value of the limit line at the x-Value of "y_V" of the time spectrum
                        'in dBuV
                        Dim y_frequenz_of_limit = berechne_Amplitude(x1, x2, y11, y12, y_v1)

                        ' Worked example: a limit of 60 at this x and a measured value of 45 give
                        ' 15, while a measured value of 70 gives -10. Both branches of the
                        ' comparison compute limit minus measured value for all four channels. Any
                        ' of "y1" to "y4" therefore yields the same numbers; the chosen string
                        ' only decides that the point is written.
                        If Welcher_Wert = "y1" Then
                            If CDbl(y_new_y1_values(j_freqs_2)) > y_frequenz_of_limit Then
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            Else
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            End If
                        End If

                        ' Same computation entered for "y2". The four If blocks test distinct
                        ' strings, so at most one of them runs per point.
                        If Welcher_Wert = "y2" Then
                            If CDbl(y_new_y2_values(j_freqs_2)) > y_frequenz_of_limit Then
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            Else
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            End If
                        End If

                        If Welcher_Wert = "y3" Then
                            If CDbl(y_new_y3_values(j_freqs_2)) > y_frequenz_of_limit Then
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            Else
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            End If
                        End If

                        If Welcher_Wert = "y4" Then
                            If CDbl(y_new_y4_values(j_freqs_2)) > y_frequenz_of_limit Then
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            Else
                                temp_redced_dBuV_y1_values(j_freqs_2) = CDec(CDbl(y_new_y1_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y2_values(j_freqs_2) = CDec(CDbl(y_new_y2_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y3_values(j_freqs_2) = CDec(CDbl(y_new_y3_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                                temp_redced_dBuV_y4_values(j_freqs_2) = CDec(CDbl(y_new_y4_values(j_freqs_2) - y_frequenz_of_limit) * -1)
                            End If
                        End If

                        ' For "y" nothing is written into the result arrays, so the point keeps
                        ' its 0.
                        If Welcher_Wert = "y" Then
                            Dim y_frequenz_of_spectr As Double = y_new_y1_values(j_freqs_2)
                        End If

                    End If
                Next

            Next

            ' The name joins the spectrum's text and the limit clone's text, which comes from the
            ' first selected limit node; for example, spectrum A and limit B give "A_damp_B".
            Dim newName As String = lese_selektierte_knoten(lese_selektierte_knoten_i).Text & "_damp_" & lese_selektierte_knoten_limits(0).Text

            ' One node per spectrum is created from the densified x grid, the four difference
            ' channels and the unchanged bounds. It also receives the spectrum's Settings cast to
            ' a String array and its y2_data_Node_AVG_Phase as is, and the second argument is the
            ' name prefixed with "reduziere_daten_".
            erzeuge_einen_Knoten_Ergebnis_dBuV(newName,
                        "reduziere_daten_" & newName, "Settings noch hinzufügen",
           temp_redced_dBuV_x_values, temp_redced_dBuV_y1_values,
            start_limit, END_limit,
            temp_redced_dBuV_y2_values,
            Low_PICO, High_PICO,
            temp_redced_dBuV_y3_values,
            start_limit_y2, END_limit_2,
            temp_redced_dBuV_y4_values,
            Low_PICO_2, High_PICO_2,
            DirectCast(lese_selektierte_knoten(lese_selektierte_knoten_i).Settings, String()),
            lese_selektierte_knoten(lese_selektierte_knoten_i).y2_data_Node_AVG_Phase)
        Next
    End Sub

End Class
