' Handles the results plot of the Container_dBuV form: autoscaling its axes, switching the
' data-point and cursor modes, and turning double-clicked cursor positions into readings for each
' selected measurement. The autoscale and the marker evaluation rebuild the same node list from
' the children of the fourth root node of TreeView_dBuV. They take all children when that parent
' carries the selection colour, or else only the children that carry it, and the list always ends
' in one empty slot. The caption of marker_ToolStripMenuItem_dBuV_Ergebnisse serves as the
' cursor-mode state: "cursor off" means cursors are being placed, and the autoscale sets it back
' to "cursor on". Each double-click in cursor mode appends a pixel point to
' pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array. Every point is then mapped to a frequency,
' and the y1 to y4 levels of each selected measurement are interpolated there and handed to the
' marker picture box.
Option Explicit On

Imports System.Threading.Thread


Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Ergebnisse
    Dim x_Achse_Start_Wert_dBuV_Ergebnisse As Double
    ''' <summary>
    ''' Passed as the current x axis range whenever cursor pixels are converted to frequencies.
    ''' </summary>
    Dim x_Achse_Ende_Wert_dBuV_Ergebnisse As Double

    ''' <summary>
    ''' Passed as the current y axis range in the same pixel-to-value conversion.
    ''' </summary>
    Dim y_Achse_Start_Wert_Mag_dBuV_Ergebnisse As Double
    Dim y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse As Double

    ''' <summary>
    ''' Background colour that marks a tree node as selected; the node lists below are built by
    ''' comparing against it.
    ''' </summary>
    Dim Knoten_Selektiert_Back_Farbe_dBuV As Drawing.Color

    ''' <summary>
    ''' Each flag lets its trace join the autoscale y range: peak uses the y1 limits, Avg y2,
    ''' quasipeak y3 and rms y4.
    ''' </summary>
    Dim Sollen_die_Peak_Ergebnisse_Angezeigt_werden As Boolean
    Dim Sollen_die_Avg_Ergebnisse_Angezeigt_werden As Boolean
    Dim Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden As Boolean
    Dim Sollen_die_rms_Ergebnisse_Angezeigt_werden As Boolean

    ''' <summary>
    ''' Fits the results plot to the selected measurements. was_zoom "xy" writes all four limit text
    ''' boxes, "x" writes only the frequency ones and "y" only the amplitude ones. Any other value
    ''' writes none, but the plot is still redrawn whenever a measurement is selected.
    ''' </summary>
    Public Sub dBuV_Autoscale_Ergebnisse(was_zoom As String)

        ' Resetting the caption ends cursor mode, so double-clicks in the plot are ignored until
        ' the marker item is clicked again; placed marker points are not cleared here.
        marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "cursor on"
        Dim akt_Ergebnis_Knoten As My_dBuV_Node


        ' The array starts with one empty slot, and each added node fills the last slot and then
        ' grows the array. The last element is therefore always Nothing, and valid entries run
        ' from 0 to UBound - 1.
        Dim selektierte_Knoten(0) As My_dBuV_Node
        ' Item(3) below needs at least four root nodes; this check only rules out an empty tree.
        If TreeView_dBuV.Nodes.Count <> 0 Then
            If TreeView_dBuV.Nodes.Item(3).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then    'wenn nur ein Knten selektiert wurde(Hauptknoten)
                For Each akt_Ergebnis_Knoten In TreeView_dBuV.Nodes.Item(3).Nodes
                    selektierte_Knoten(UBound(selektierte_Knoten)) = akt_Ergebnis_Knoten
                    ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                Next
            Else    'wenn Unterknoten selektiert wurde
                For Each akt_Ergebnis_Knoten In TreeView_dBuV.Nodes.Item(3).Nodes
                    If akt_Ergebnis_Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        selektierte_Knoten(UBound(selektierte_Knoten)) = akt_Ergebnis_Knoten
                        ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                    End If
                Next
            End If

            ' An empty first slot means nothing was selected, and then neither the text boxes nor
            ' the plot change.
            If selektierte_Knoten(0) IsNot Nothing Then

                ' groesste_End_Frequenz starts low and collects the highest end frequency of all
                ' measurements. kleinste_Start_Frequenz starts high and collects the lowest start
                ' frequency.
                Dim groesste_End_Frequenz As Double = -1.0
                Dim kleinste_Start_Frequenz As Double = 1000000000000000000000.0
                ' The level range works the same way: the first enabled trace replaces both
                ' limits. With no flag set they keep these start values, and the flat-range rule
                ' below then sets y_Min to y_Max - 1.
                Dim y_Max As Double = -1000000000000000000000.0
                Dim y_Min As Double = 1000000000000000000000.0
                Dim a_Wert As Decimal
                Dim index As Integer
                Dim b_Wert As Decimal


                For i = 0 To UBound(selektierte_Knoten) - 1
                    ' The end frequency of a measurement comes from its last x sample, or from the
                    ' sample before it when this test fails.
                    If IsNumeric(a_Wert = selektierte_Knoten(i).x_data_Node(UBound(selektierte_Knoten(i).x_data_Node))) Then
                        a_Wert = selektierte_Knoten(i).x_data_Node(UBound(selektierte_Knoten(i).x_data_Node))
                    Else
                        a_Wert = selektierte_Knoten(i).x_data_Node(UBound(selektierte_Knoten(i).x_data_Node) - 1)
                    End If
                    'Rausfinden ob 0 vorhanden ist
                    If a_Wert = 0 Then
                        ' The search starts at 1, as the first sample may be 0 Hz.
                        For index = 1 To UBound(selektierte_Knoten(i).x_data_Node) - 1
                            If selektierte_Knoten(i).x_data_Node(index) = 0 Then
                                Exit For
                            End If
                        Next

                        ' Example: x = {150, 200, 250, 0, 0} stops the search at index 3, so
                        ' a_Wert = 250. When no zero is found, the loop leaves index at UBound and
                        ' the sample before the last one is used.
                        a_Wert = selektierte_Knoten(i).x_data_Node(index - 1)
                    End If

                    If groesste_End_Frequenz < a_Wert Then
                        groesste_End_Frequenz = a_Wert
                    End If
                    ' The start frequency is always the first x sample.
                    b_Wert = selektierte_Knoten(i).x_data_Node(LBound(selektierte_Knoten(i).x_data_Node))
                    If kleinste_Start_Frequenz > b_Wert Then
                        kleinste_Start_Frequenz = b_Wert
                    End If

                    ' Only the limits of enabled traces are compared, so a disabled trace can lie
                    ' outside the fitted range.
                    If Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True Then
                        If selektierte_Knoten(i).y1_max_data_Node > y_Max Then
                            y_Max = selektierte_Knoten(i).y1_max_data_Node
                        End If
                        If selektierte_Knoten(i).y1_min_data_Node < y_Min Then
                            y_Min = selektierte_Knoten(i).y1_min_data_Node
                        End If
                    End If
                    If Sollen_die_Avg_Ergebnisse_Angezeigt_werden = True Then
                        If selektierte_Knoten(i).y2_max_data_Node > y_Max Then
                            y_Max = selektierte_Knoten(i).y2_max_data_Node
                        End If
                        If selektierte_Knoten(i).y2_min_data_Node < y_Min Then
                            y_Min = selektierte_Knoten(i).y2_min_data_Node
                        End If
                    End If
                    If Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = True Then
                        If selektierte_Knoten(i).y3_max_data_Node > y_Max Then
                            y_Max = selektierte_Knoten(i).y3_max_data_Node
                        End If
                        If selektierte_Knoten(i).y3_min_data_Node < y_Min Then
                            y_Min = selektierte_Knoten(i).y3_min_data_Node
                        End If
                    End If
                    If Sollen_die_rms_Ergebnisse_Angezeigt_werden = True Then
                        If selektierte_Knoten(i).y4_max_data_Node > y_Max Then
                            y_Max = selektierte_Knoten(i).y4_max_data_Node
                        End If
                        If selektierte_Knoten(i).y4_min_data_Node < y_Min Then
                            y_Min = selektierte_Knoten(i).y4_min_data_Node
                        End If
                    End If

                Next


                ' A zero start frequency is lifted to 1e-12 so the lower limit stays above zero,
                ' since Log10(0) is negative infinity on a logarithmic axis.
                If kleinste_Start_Frequenz = 0 Then
                    kleinste_Start_Frequenz = 1 * 10 ^ -12
                End If

                ' A flat or empty level range would give a zero-height axis. For example, a flat
                ' 40 dBµV trace gets 4 as minimum and 40 as maximum; a maximum at or below zero
                ' gets a minimum 1 below it.
                If my_round(y_Min, "ab", 1.0) >= my_round(y_Max, "auf", 1.0) Then
                    If y_Max > 0 Then
                        y_Min = y_Max / 10
                    Else
                        y_Min = y_Max - 1
                    End If
                End If

                ' Minima pass through my_round with "ab" and maxima with "auf", and the text boxes
                ' receive the rounded values as strings.
                If was_zoom = "xy" Then  'autoscale
                    TextBox_dBuV_Ergebnisse_Amplitue_min.Text = my_round(y_Min, "ab", 1.0).ToString
                    TextBox_dBuV_Ergebnisse_Amplitue_max.Text = my_round(y_Max, "auf", 1.0).ToString
                    TextBox_dBuV_Ergebnisse_Frequenz_min.Text = my_round(kleinste_Start_Frequenz, "ab", 1.0).ToString
                    TextBox_dBuV_Ergebnisse_Frequenz_max.Text = my_round(groesste_End_Frequenz, "auf", 1.0).ToString
                End If
                If was_zoom = "x" Then    'autoscale x
                    TextBox_dBuV_Ergebnisse_Frequenz_min.Text = my_round(kleinste_Start_Frequenz, "ab", 1.0).ToString
                    TextBox_dBuV_Ergebnisse_Frequenz_max.Text = my_round(groesste_End_Frequenz, "auf", 1.0).ToString
                End If
                If was_zoom = "y" Then    'autoscale y
                    TextBox_dBuV_Ergebnisse_Amplitue_min.Text = my_round(y_Min, "ab", 1.0).ToString
                    TextBox_dBuV_Ergebnisse_Amplitue_max.Text = my_round(y_Max, "auf", 1.0).ToString

                End If



                ' Redraws the selected measurements after the limit text boxes have been written.
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Context menu entry for a full autoscale of both axes.
    ''' </summary>
    Private Sub autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse.Click
        'Ergebnisse
        dBuV_Autoscale_Ergebnisse("xy")
    End Sub

    ''' <summary>
    ''' The caption itself holds the data-point state: each click swaps "data points on" and "data
    ''' points off" and then redraws the plot.
    ''' </summary>
    Private Sub ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Click
        If ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Text = "data points on" Then
            ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Text = "data points off"
        Else
            ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Text = "data points on"
        End If
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
    End Sub

    Private Sub marker_ToolStripMenuItem_dBuV_Ergebnisse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles marker_ToolStripMenuItem_dBuV_Ergebnisse.Click
        ' The caption "cursor on" means cursor mode is off. This branch clears the old markers and
        ' enters cursor mode, and the Else branch leaves it.
        If marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "cursor on" Then
            ' The marker list is reset to one empty slot, which the double-click handler fills and
            ' then grows. An empty slot 0 also makes the marker evaluation exit early.
            ReDim pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0)
            ReDim pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)

            pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0.0#
            pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0.0#
            pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0) = Nothing
            ' Hiding the marker box and refreshing the plot removes the old cursor readings from
            ' view.
            PictureBox_dBuV_Ergebnisse_Marker.Visible = False

            PictureBox_dBuV_Ergebnisse.Refresh()

            Dim akt_Node As TreeNode
            Dim selektierte_Knoten(0) As TreeNode

            If TreeView_dBuV.SelectedNode IsNot Nothing Then
                ' A selected node whose name contains "Hauptknoten" selects all children of the
                ' fourth root node; otherwise only children in the selection colour are taken.
                If InStr(TreeView_dBuV.SelectedNode.Name, "Hauptknoten") <> 0 Then
                    'es ist ein Hauptknoten
                    For Each akt_Node In TreeView_dBuV.Nodes.Item(3).Nodes
                        selektierte_Knoten(UBound(selektierte_Knoten)) = akt_Node
                        ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                    Next
                Else
                    'es ist ein Unterknoten
                    For Each akt_Node In TreeView_dBuV.Nodes.Item(3).Nodes
                        If akt_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                            selektierte_Knoten(UBound(selektierte_Knoten)) = akt_Node
                            ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                        End If
                    Next
                End If
            End If
            ' Without a selected node only the colour test applies, and an empty tree ends the
            ' handler with the caption unchanged.
            If TreeView_dBuV.SelectedNode Is Nothing Then
                If TreeView_dBuV.Nodes.Count = 0 Then Exit Sub
                For Each akt_Node In TreeView_dBuV.Nodes.Item(3).Nodes
                    If akt_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        selektierte_Knoten(UBound(selektierte_Knoten)) = akt_Node
                        ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                    End If
                Next
            End If
            ' Cursor mode starts only when at least one measurement was found, with the converted
            ' array sized to three rows, one column per measurement and one cursor. Otherwise the
            ' caption stays "cursor on".
            If selektierte_Knoten(0) IsNot Nothing Then
                ReDim pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(2, UBound(selektierte_Knoten) - 1, 0)
                marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "cursor off"
            End If

        Else
            ' Leaving cursor mode re-enables the tree view; the marker array is not touched here.
            TreeView_dBuV.Enabled = True
            marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "cursor on"
        End If

    End Sub

    ''' <summary>
    ''' Turns each placed cursor into readings for every selected measurement and draws them in the
    ''' marker picture box. Row 0 of werte_Array_ holds the cursor frequency and rows 1 to 4 the
    ''' interpolated y1 to y4 levels. The second index is the measurement and the third the cursor.
    ''' </summary>
    Public Sub berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_dBuV_Ergebnisse()

        ' The marker box stays hidden if the method exits early below.
        PictureBox_dBuV_Ergebnisse_Marker.Visible = False
        ' No cursor has been placed yet, because slot 0 is still the empty entry.
        If pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0) = Nothing Then Exit Sub

        Dim selektierte_Knoten(0) As My_dBuV_Node

        Dim akt_Ergebnis_Knoten As My_dBuV_Node
        ' The node selection rule matches the autoscale, but Item(3) is accessed here without the
        ' empty-tree check.
        If TreeView_dBuV.Nodes.Item(3).BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then    'wenn nur ein Knoten selektiert wurde(Hauptknoten)
            For Each akt_Ergebnis_Knoten In TreeView_dBuV.Nodes.Item(3).Nodes
                selektierte_Knoten(UBound(selektierte_Knoten)) = akt_Ergebnis_Knoten
                ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
            Next
        Else    'wenn Unterknoten selektiert wurde
            For Each akt_Ergebnis_Knoten In TreeView_dBuV.Nodes.Item(3).Nodes
                If akt_Ergebnis_Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    selektierte_Knoten(UBound(selektierte_Knoten)) = akt_Ergebnis_Knoten
                    ReDim Preserve selektierte_Knoten(UBound(selektierte_Knoten) + 1)
                End If
            Next
        End If
        If selektierte_Knoten(0) Is Nothing Then Exit Sub

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim dat_x_Wert As Double
        Dim dat_y_Wert As Double
        Dim vorheriger_data_x_Wert As Double
        Dim danach_data_x_Wert As Double
        Dim vorheriger_data_y_Wert As Double
        Dim danach_data_y_Wert As Double
        Dim gerade_x As Double

        ' Both counts are upper indices, and the -1 skips the empty slot that ends each list.
        ' Example: two measurements and three placed cursors give UBound 2 and 3, so anzahl_grafen
        ' = 1 and anz_cursor = 2.
        Dim anzahl_grafen As Integer = UBound(selektierte_Knoten) - 1
        Dim anz_cursor As Integer = UBound(pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array) - 1


        ' Values are stored as strings, and each Double is converted when it is assigned.
        Dim werte_Array_(,,) As String = New String(4, anzahl_grafen, anz_cursor) {}

        Dim Grafen_namen_Array(anzahl_grafen) As String
        For k = 0 To anz_cursor
            ' The cursor pixel becomes a data point using the current axis limits. The x scale is
            ' logarithmic when RadioButton_dBuV_Ergebniss_log is checked, the y scale is always
            ' passed as linear, and only the x result is used.
            Berechne_Markerdaten_aus_pixel_in_Werte(PictureBox_dBuV_Ergebnisse, pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(k).X, pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(k).Y, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, RadioButton_dBuV_Ergebniss_log.Checked, False, x_Achse_Start_Wert_dBuV_Ergebnisse, x_Achse_Ende_Wert_dBuV_Ergebnisse, y_Achse_Start_Wert_Mag_dBuV_Ergebnisse, y_Achse_Ende_Wert_Mag_dBuV_Ergebnisse, dat_x_Wert, dat_y_Wert)
            gerade_x = dat_x_Wert
            For j = 0 To UBound(selektierte_Knoten) - 1
                ' Names are rewritten for every cursor but depend only on j.
                Grafen_namen_Array(j) = selektierte_Knoten(j).Text
                'Suche den x_Wert
                For i = 1 To UBound(selektierte_Knoten(j).x_data_Node)
                    ' This stops at the first sample after the first one at or above the cursor
                    ' frequency, so x_data_Node has to be ascending.
                    If gerade_x <= selektierte_Knoten(j).x_data_Node(i) Then    'x_Wert gefunden
                        Exit For
                    End If
                Next
                ' The cursor lies beyond the last or left of the first sample of this measurement.
                ' Its frequency is still reported, but all four detector values are set to 0.
                If i > UBound(selektierte_Knoten(j).x_data_Node) OrElse gerade_x < selektierte_Knoten(j).x_data_Node(0) Then
                    i = UBound(selektierte_Knoten(j).x_data_Node)
                    '*****************achtung****************************
                    'Ergebnisse
                    werte_Array_(0, j, k) = gerade_x
                    werte_Array_(1, j, k) = 0
                    werte_Array_(2, j, k) = 0
                    werte_Array_(3, j, k) = 0
                    werte_Array_(4, j, k) = 0
                    'Ergebnisse
                    '*****************bis hier****************************
                Else
                    'Ergebnisse
                    '*****************achtung****************************
                    werte_Array_(0, j, k) = gerade_x
                    ' Linear interpolation between samples i - 1 and i. Example: x 100 and 200, y
                    ' 30 and 40, and a cursor at 150 give a slope of 0.1 times 50 plus 30, which
                    ' is 35. The same formula is applied to y2, y3 and y4 below.
                    vorheriger_data_x_Wert = selektierte_Knoten(j).x_data_Node(i - 1)
                    ' Equal neighbouring frequencies make the divisor zero, and in Double
                    ' arithmetic that gives infinity or NaN rather than an exception.
                    danach_data_x_Wert = selektierte_Knoten(j).x_data_Node(i)
                    vorheriger_data_y_Wert = selektierte_Knoten(j).y1_data_Node(i - 1)
                    danach_data_y_Wert = selektierte_Knoten(j).y1_data_Node(i)
                    'Die Gerade in Daten Werte umrechnen
                    werte_Array_(1, j, k) = ((danach_data_y_Wert - vorheriger_data_y_Wert) / (danach_data_x_Wert - vorheriger_data_x_Wert)) * (gerade_x - vorheriger_data_x_Wert) + vorheriger_data_y_Wert

                    vorheriger_data_x_Wert = selektierte_Knoten(j).x_data_Node(i - 1)
                    danach_data_x_Wert = selektierte_Knoten(j).x_data_Node(i)
                    vorheriger_data_y_Wert = selektierte_Knoten(j).y2_data_Node(i - 1)
                    danach_data_y_Wert = selektierte_Knoten(j).y2_data_Node(i)
                    'Die Gerade in Daten Werte umrechnen
                    werte_Array_(2, j, k) = ((danach_data_y_Wert - vorheriger_data_y_Wert) / (danach_data_x_Wert - vorheriger_data_x_Wert)) * (gerade_x - vorheriger_data_x_Wert) + vorheriger_data_y_Wert

                    vorheriger_data_x_Wert = selektierte_Knoten(j).x_data_Node(i - 1)
                    danach_data_x_Wert = selektierte_Knoten(j).x_data_Node(i)
                    vorheriger_data_y_Wert = selektierte_Knoten(j).y3_data_Node(i - 1)
                    danach_data_y_Wert = selektierte_Knoten(j).y3_data_Node(i)
                    'Die Gerade in Daten Werte umrechnen
                    werte_Array_(3, j, k) = ((danach_data_y_Wert - vorheriger_data_y_Wert) / (danach_data_x_Wert - vorheriger_data_x_Wert)) * (gerade_x - vorheriger_data_x_Wert) + vorheriger_data_y_Wert

                    vorheriger_data_x_Wert = selektierte_Knoten(j).x_data_Node(i - 1)
                    danach_data_x_Wert = selektierte_Knoten(j).x_data_Node(i)
                    vorheriger_data_y_Wert = selektierte_Knoten(j).y4_data_Node(i - 1)
                    danach_data_y_Wert = selektierte_Knoten(j).y4_data_Node(i)
                    'Die Gerade in Daten Werte umrechnen
                    werte_Array_(4, j, k) = ((danach_data_y_Wert - vorheriger_data_y_Wert) / (danach_data_x_Wert - vorheriger_data_x_Wert)) * (gerade_x - vorheriger_data_x_Wert) + vorheriger_data_y_Wert

                    'Ergebnisse
                    '*****************bis hier****************************

                End If

            Next


        Next

        ' The box is shown only after all readings are computed, and is then drawn with the value
        ' table and the measurement names.
        PictureBox_dBuV_Ergebnisse_Marker.Visible = True
        Marker_Picture_Box_Zeichnen_dBuV_Ergebnisse(PictureBox_dBuV_Ergebnisse_Marker, werte_Array_, Grafen_namen_Array)
    End Sub

    ''' <summary>
    ''' Maps a pixel in p_box to data coordinates inside the drawing area left after subtracting the
    ''' four offsets; the results come back through data_x and data_y.
    ''' </summary>
    Public Sub Berechne_Markerdaten_aus_pixel_in_Werte_Ergebnisse(ByVal p_box As PictureBox, ByVal x As Integer, ByVal y As Integer,
                                                      ByVal Pixel_offset_zeichenbereich_links As Integer,
                                                      ByVal Pixel_offset_zeichenbereich_rechts As Integer,
                                                      ByVal Pixel_offset_zeichenbereich_oben As Integer,
                                                      ByVal Pixel_offset_zeichenbereich_unten As Integer,
                                                      ByVal xLog As Boolean, ByVal yLog As Boolean, ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double, ByVal y_Start_Value As Double, ByVal y_Ende_Value As Double, ByRef data_x As Double, ByRef data_y As Double)

        Dim zeichenbereich_breite As Integer = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        Dim zeichenbereich_hoehe As Integer = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten


        zeichenbereich_breite = p_box.Width - Pixel_offset_zeichenbereich_links - Pixel_offset_zeichenbereich_rechts
        zeichenbereich_hoehe = p_box.Height - Pixel_offset_zeichenbereich_oben - Pixel_offset_zeichenbereich_unten
        ' The bitmap supplies the drawing area's width and height for the formulas. A width or
        ' height of zero or less makes the Bitmap constructor throw.
        Dim bmap As New Bitmap(zeichenbereich_breite, zeichenbereich_hoehe)
        Dim graf As Graphics = Graphics.FromImage(bmap)

        ' Pixel positions become relative to the top-left corner of the drawing area.
        y = y - Pixel_offset_zeichenbereich_oben
        x = x - Pixel_offset_zeichenbereich_links

        If yLog = False Then
            If xLog = False Then
                ' On a linear x axis, the range per pixel times x is added to the start. Example:
                ' width 500, range 0 to 1000 and x 250 give 500.
                data_x = x / (bmap.Width / (x_Ende_Value - x_Start_Value)) + x_Start_Value
                ' Pixel rows grow downward, so y is flipped: row 0 maps to y_Ende_Value and row
                ' bmap.Height to y_Start_Value.
                data_y = (y - bmap.Height) * -1 / (bmap.Height / (y_Ende_Value - y_Start_Value)) + y_Start_Value
            Else
                ' On a logarithmic x axis the interpolation runs in decades, so both limits must
                ' be above zero. Example: width 400, range 1e5 to 1e7 and x 200 give 10^(200 / 200
                ' + 5) = 1e6.
                data_x = 10 ^ (x / (bmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) + Math.Log10(x_Start_Value))
                data_y = (y - bmap.Height) * -1 / (bmap.Height / (y_Ende_Value - y_Start_Value)) + y_Start_Value
            End If
        Else
            If xLog = False Then
                data_x = x / (bmap.Width / (x_Ende_Value - x_Start_Value)) + x_Start_Value
                ' A logarithmic y axis uses Height - y - 1, so the bottom row Height - 1 maps
                ' exactly to y_Start_Value, while the linear case uses Height - y.
                data_y = 10 ^ ((bmap.Height - y - 1) / (bmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) + Math.Log10(y_Start_Value))
            Else
                data_x = 10 ^ (x / (bmap.Width / (Math.Log10(x_Ende_Value) - Math.Log10(x_Start_Value))) + Math.Log10(x_Start_Value))
                data_y = 10 ^ ((bmap.Height - y - 1) / (bmap.Height / (Math.Log10(y_Ende_Value) - Math.Log10(y_Start_Value))) + Math.Log10(y_Start_Value))
            End If
        End If
    End Sub

    Private Sub PictureBox_dBuV_Ergebnisse_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse.MouseClick
        ' Only the right button opens the context menu, at the click position.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Container_dBuV_rechts_click_picture_Box_Ergebnisse_ContextMenuStrip.Show(PictureBox_dBuV_Ergebnisse, e.X, e.Y)
        End If
    End Sub

    Private Sub PictureBox_dBuV_Ergebnisse_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_dBuV_Ergebnisse.MouseDoubleClick

        ' Double-clicks place cursors only in cursor mode, whose caption is "cursor off".
        If marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "cursor on" Then Exit Sub

        ' The click fills the trailing empty slot, and the ReDim below adds a new one, so the last
        ' entry stays free for the next cursor.
        pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(UBound(pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array)).X = e.X
        pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(UBound(pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array)).Y = e.Y

        ReDim Preserve pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(UBound(pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array) + 1)
        ' The plot is refreshed first, and then the readings are recomputed for all cursors,
        ' including the new one.
        PictureBox_dBuV_Ergebnisse.Refresh()
        berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_dBuV_Ergebnisse()
    End Sub

End Class
