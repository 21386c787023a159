' Merges several marked measurement results into one max-hold result, and exports time-signal
' graphics to an SVG file, each from a form event handler. The merge reads the marked children of
' the fourth top-level tree node and checks that their frequency start, end, step and point count
' agree. It then takes the point-by-point maximum of four y series and hands them, with a header
' block, to erzeuge_einen_Knoten_Ergebnis_dBuV, which creates a new result node. The export asks
' for a file name, sizes a hidden picture box from the message window's text boxes, and passes it
' with the current node text and the path to alle_Selektierten_Zeitsignale_darstellen_dBuV_SVG.
' Both handlers report progress through Meine_Nachricht_dBuV, using the shared Nachricht_* fields,
' with symbol 5 for errors and 2 for success in this file.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works on results marked by their background colour, not on the tree's own selection. It
    ''' stops at the first failed check with an error message and creates no node.
    ''' </summary>
    Private Sub calculate_max_hold_from_selected_results_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles calculate_max_hold_from_selected_results.Click
        Dim Knoten_1 As My_dBuV_Node
        Dim s As Integer, s1 As Integer, s2 As Integer

        ' Starts with one empty slot. Each match fills the last slot and then adds a new empty
        ' one, so after the loop UBound equals the number of marked results and the last slot is
        ' always Nothing. Example: three matches fill indices 0 to 2, leave 3 empty, and UBound is
        ' 3.
        Dim selektierte_Ergebnisse_node() As My_dBuV_Node = New My_dBuV_Node(0) {}
        Dim merke_f_step() As Decimal
        Dim merke_f_start() As Decimal
        Dim merke_f_end() As Decimal
        Dim merke_array_count() As Decimal

        Dim check As Integer

        Nachrichten_ListView_dBuV.Items.Clear()

        For Each Knoten_1 In TreeView_dBuV.Nodes(3).Nodes
            If Knoten_1.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then

                selektierte_Ergebnisse_node(UBound(selektierte_Ergebnisse_node)) = Knoten_1

                ReDim Preserve selektierte_Ergebnisse_node(UBound(selektierte_Ergebnisse_node) + 1)
            End If
        Next

        ' Slot 0 is still Nothing only when no node matched.
        If selektierte_Ergebnisse_node(0) Is Nothing Then
            Nachricht_short_text_dBuv = "error, no results selected !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


            Exit Sub

        End If

        ' UBound 1 means exactly one result. A max hold needs at least two, and this also keeps
        ' UBound of the arrays below at 1 or more, so the divisions in the checks never divide by
        ' zero.
        If UBound(selektierte_Ergebnisse_node) <= 1 Then

            Nachricht_short_text_dBuv = "error, please select more results..!"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Exit Sub

        End If


        Nachrichten_ListView_dBuV.Items.Clear()

        ' The upper bound UBound - 1 skips the trailing empty slot, so each array holds exactly
        ' one entry per marked result.
        ReDim merke_f_start(UBound(selektierte_Ergebnisse_node) - 1)
        ReDim merke_f_end(UBound(selektierte_Ergebnisse_node) - 1)
        ReDim merke_f_step(UBound(selektierte_Ergebnisse_node) - 1)
        ReDim merke_array_count(UBound(selektierte_Ergebnisse_node) - 1)
        ' Reads x_data_Node(1), so every marked result needs at least two x points. The step is
        ' taken only from the first two points and is not checked along the rest of the array.
        For s = 0 To UBound(selektierte_Ergebnisse_node) - 1

            merke_f_start(s) = selektierte_Ergebnisse_node(s).x_data_Node(0)


            merke_f_end(s) = selektierte_Ergebnisse_node(s).x_data_Node(UBound(selektierte_Ergebnisse_node(s).x_data_Node))

            ' Stores the upper bound rather than the length, which is consistent because every
            ' result is measured the same way.
            merke_array_count(s) = UBound(selektierte_Ergebnisse_node(s).x_data_Node)

            merke_f_step(s) = selektierte_Ergebnisse_node(s).x_data_Node(1) - selektierte_Ergebnisse_node(s).x_data_Node(0)

        Next

        check = 0
        check = 0
        ' Counts ordered pairs of different results whose start values are exactly equal, using
        ' Decimal equality with no tolerance. For n results that all agree, check is n*(n-1), so
        ' check divided by (n-1) equals n, which is UBound + 1. Example with 3 results: all equal
        ' gives 6/2 = 3 and passes; one differing start gives 2/2 = 1 and fails.
        For s1 = 0 To UBound(merke_f_start)
            For s2 = 0 To UBound(merke_f_start)
                If s1 = s2 Then
                Else
                    If merke_f_start(s1) = merke_f_start(s2) Then
                        check += 1
                    End If
                End If
            Next s2
        Next s1

        ' Passes only when check equals n*(n-1), that is, when every pair matched.
        If (check / UBound(merke_f_start)) = (UBound(merke_f_start) + 1) Then

            Nachricht_short_text_dBuv = "check f start for all results, ok !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Else
            Nachricht_short_text_dBuv = "error, please check f start for all results"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub

        End If

        ' Same pairwise count as for the start values, applied to the last x value of each result.
        check = 0
        For s1 = 0 To UBound(merke_f_end)
            For s2 = 0 To UBound(merke_f_end)
                If s1 = s2 Then
                Else
                    If merke_f_end(s1) = merke_f_end(s2) Then
                        check += 1
                    End If
                End If
            Next s2
        Next s1
        If (check / UBound(merke_f_end)) = (UBound(merke_f_end) + 1) Then
            Nachricht_short_text_dBuv = "check f end for all results, ok !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Else
            Nachricht_short_text_dBuv = "error, please check f end for all results"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub

        End If

        ' Same test for the x upper bound. The element-wise loops below rely on it, assuming each
        ' result's y arrays are as long as its x array.
        check = 0
        For s1 = 0 To UBound(merke_array_count)
            For s2 = 0 To UBound(merke_array_count)
                If s1 = s2 Then
                Else
                    If merke_array_count(s1) = merke_array_count(s2) Then
                        check += 1
                    End If
                End If
            Next s2
        Next s1
        If (check / UBound(merke_array_count)) = (UBound(merke_array_count) + 1) Then

            Nachricht_short_text_dBuv = "check array size for all results, ok !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Else
            Nachricht_short_text_dBuv = "error, please check data array size"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub

        End If

        ' Same test for the step between the first two x points.
        check = 0
        For s1 = 0 To UBound(merke_f_step)
            For s2 = 0 To UBound(merke_f_step)
                If s1 = s2 Then
                Else
                    If merke_f_step(s1) = merke_f_step(s2) Then
                        check += 1
                    End If
                End If
            Next s2
        Next s1
        If (check / UBound(merke_f_step)) = (UBound(merke_f_step) + 1) Then

            Nachricht_short_text_dBuv = "check f step for all results, ok !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Else
            Nachricht_short_text_dBuv = "error, please check f step for all results"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5

            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub

        End If


        'we need 4 temporäre array's
        Dim y_1(UBound(selektierte_Ergebnisse_node(0).x_data_Node)) As Decimal 'these 4 array's for the daten only
        Dim y_2(UBound(selektierte_Ergebnisse_node(0).x_data_Node)) As Decimal
        Dim y_3(UBound(selektierte_Ergebnisse_node(0).x_data_Node)) As Decimal
        Dim y_4(UBound(selektierte_Ergebnisse_node(0).x_data_Node)) As Decimal

        Dim my_array As Integer = 0


        ' Every element set here is overwritten from the first result in the next loop.
        For s = 0 To UBound(selektierte_Ergebnisse_node(0).x_data_Node)

            y_1(s) = 0.000000001D
            y_2(s) = 0.000000001D
            y_3(s) = 0.000000001D
            y_4(s) = 0.000000001D
        Next

        ' The first marked result seeds the maxima, which is why the merge loop starts at index 1.
        For my_array = 0 To UBound(selektierte_Ergebnisse_node(0).x_data_Node)


            y_1(my_array) = selektierte_Ergebnisse_node(0).y1_data_Node(my_array)
            y_2(my_array) = selektierte_Ergebnisse_node(0).y2_data_Node(my_array)
            y_3(my_array) = selektierte_Ergebnisse_node(0).y3_data_Node(my_array)
            y_4(my_array) = selektierte_Ergebnisse_node(0).y4_data_Node(my_array)

        Next


        ' Runs to UBound - 1 to skip the trailing empty slot. Each of the four series is maximised
        ' on its own at each point. For example, values 40 and 45 at one point give 45, and at
        ' that same point the other series may take their maxima from different results.
        For s = 1 To UBound(selektierte_Ergebnisse_node) - 1 'this for max hold diagram

            For my_array = 0 To UBound(selektierte_Ergebnisse_node(0).x_data_Node)

                If selektierte_Ergebnisse_node(s).y1_data_Node(my_array) > y_1(my_array) Then
                    y_1(my_array) = selektierte_Ergebnisse_node(s).y1_data_Node(my_array)
                End If
                If selektierte_Ergebnisse_node(s).y2_data_Node(my_array) > y_2(my_array) Then
                    y_2(my_array) = selektierte_Ergebnisse_node(s).y2_data_Node(my_array)
                End If
                If selektierte_Ergebnisse_node(s).y3_data_Node(my_array) > y_3(my_array) Then
                    y_3(my_array) = selektierte_Ergebnisse_node(s).y3_data_Node(my_array)
                End If
                If selektierte_Ergebnisse_node(s).y4_data_Node(my_array) > y_4(my_array) Then
                    y_4(my_array) = selektierte_Ergebnisse_node(s).y4_data_Node(my_array)
                End If
            Next

        Next s


        ' These bounds are not computed from y_1 to y_4 here; they are passed on at their opposite
        ' extreme starting values.
        Dim y1_Daten_min As Decimal = 1000000000000000000D
        Dim y1_Daten_max As Decimal = -1000000000000000000D
        Dim y3_Daten_min As Decimal = 1000000000000000000D
        Dim y2_Daten_max As Decimal = -1000000000000000000D
        Dim y2_Daten_min As Decimal = 1000000000000000000D
        Dim y3_Daten_max As Decimal = -1000000000000000000D
        Dim y4_Daten_min As Decimal = 1000000000000000000D
        Dim y4_Daten_max As Decimal = -1000000000000000000D



        ' Passed as the last argument, and store_name becomes the new node's name.
        Dim y2_phase_oder_avg As String = "avg"
        Dim store_name As String = "my_max_hold"

        Dim my_text As String = ""
        ' The names are taken from every selected result. Each name is prefixed with "
        ' , ".
        For s = 0 To UBound(selektierte_Ergebnisse_node) - 1
            my_text = my_text & " , " & selektierte_Ergebnisse_node(s).Text
        Next


        Dim Kopfdaten(25) As String

        Kopfdaten(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
        Kopfdaten(1) = "chksum = &HH00"
        Kopfdaten(2) = "scan settings for RE v3.0"

        Kopfdaten(4) = "---"


        Kopfdaten(5) = "max hold data"
        Kopfdaten(6) = "|||||0|0|res|res|res|"
        Kopfdaten(7) = "|||||0|0|res|res|res|"
        Kopfdaten(8) = "|||||0|0|res|res|res|"
        Kopfdaten(9) = "|||||0|0|res|res|res|"
        Kopfdaten(10) = "|||||0|0|res|res|res|"
        Kopfdaten(11) = "|||||0|0|res|res|res|"
        Kopfdaten(12) = "|||||0|0|res|res|res|"
        Kopfdaten(13) = "|||||0|0|res|res|res|"
        Kopfdaten(14) = "results from " & my_text
        Kopfdaten(15) = "time signal : ---"

        Kopfdaten(16) = "---"
        Kopfdaten(17) = "0" & "&H000"
        Kopfdaten(18) = "1" & "&H000"
        Kopfdaten(19) = "2" & "&H000"
        Kopfdaten(20) = "3" & "&H000"
        Kopfdaten(21) = "4" & "&H000"
        Kopfdaten(22) = "5" & "&H000"
        Kopfdaten(23) = "6" & "&H000"
        Kopfdaten(24) = "7" & "&H000"
        Kopfdaten(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak" & vbTab & vbTab & vbTab & vbTab & vbTab & "avg" & vbTab & vbTab & vbTab & vbTab & vbTab & "qpeak" & vbTab & vbTab & vbTab & vbTab & vbTab & "rms"

        ' Only the first result supplies the x axis, which the checks above made agree with the
        ' others in start, end, step and size.
        erzeuge_einen_Knoten_Ergebnis_dBuV(store_name, "max_hold_by_user", "Settings noch hinzufügen", selektierte_Ergebnisse_node(0).x_data_Node, y_1, y1_Daten_min, y1_Daten_max, y_2, y2_Daten_min, y2_Daten_max, y_3, y3_Daten_min, y3_Daten_max, y_4, y4_Daten_min, y4_Daten_max, Kopfdaten, y2_phase_oder_avg)

    End Sub

    ''' <summary>
    ''' Cancelling the dialog or confirming an empty name returns before anything is changed or
    ''' drawn.
    ''' </summary>
    Private Sub SaveToFileToolStripMenuItem_ZeitSignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToFileToolStripMenuItem_ZeitSignal.Click

        SaveFileDialog2.Filter = ("SVG files (*.svg)|*.svg|All files (*.*)|*.*")
        SaveFileDialog2.FilterIndex = 1
        SaveFileDialog2.RestoreDirectory = False
        ' Clearing the name each time stops the dialog from proposing the previously chosen file.
        SaveFileDialog2.FileName = ""

        If SaveFileDialog2.ShowDialog() = DialogResult.OK Then
            If SaveFileDialog2.FileName <> "" Then


            Else
                Exit Sub

            End If
        Else
            Exit Sub

        End If

        Dim tmp_filename As String

        tmp_filename = SaveFileDialog2.FileName


        ' The size comes from the text boxes in the message window. Text that is not a number
        ' keeps the current size.
        Dim Clip_Wert As Double
        ' CInt rounds to the nearest integer, with halves going to the even number.
        If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_y_TextBox_Zeit.Text, Clip_Wert) Then PictureBox_dBuV_clipboard_Zeitdaten.Height = CInt(Clip_Wert)
        If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_x_TextBox_Zeit.Text, Clip_Wert) Then PictureBox_dBuV_clipboard_Zeitdaten.Width = CInt(Clip_Wert)


        ' The picture box stays hidden, so nothing appears on screen. It is passed as the drawing
        ' target together with the file path.
        PictureBox_dBuV_clipboard_Zeitdaten.BackColor = Color.Aqua
        PictureBox_dBuV_clipboard_Zeitdaten.Visible = False

        Me.Cursor = Cursors.WaitCursor


        Nachricht_short_text_dBuv = "create graphic start  ........"
        Nachricht_full_text_dBuv = "erstelle Grafik start  ........"
        Nachricht_symbol_dBuv = 2

        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        Dim tmp_aktueller_Node_Text As String = ""

        ' Without a current node, an empty text is passed instead of reading Text from Nothing.
        If Not IsNothing(aktueller_Node) Then

            tmp_aktueller_Node_Text = aktueller_Node.Text

        End If

        ' The cursor reset and the end message run only if this call returns normally; an
        ' exception here leaves the wait cursor showing.
        alle_Selektierten_Zeitsignale_darstellen_dBuV_SVG(PictureBox_dBuV_clipboard_Zeitdaten, tmp_aktueller_Node_Text, tmp_filename)

        Me.Cursor = Cursors.Default

        Nachricht_short_text_dBuv = "create graphic end !!!!!!!"
        Nachricht_full_text_dBuv = "create graphic end !!!!!!!"
        Nachricht_symbol_dBuv = 2

        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        Me.Cursor = Cursors.Default

    End Sub
End Class
