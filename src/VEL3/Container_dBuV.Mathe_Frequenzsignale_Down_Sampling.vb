' Combines two measured frequency results from the fourth root node of TreeView_dBuV, and handles
' the damping and CSV export menu actions. Mathe_Frequenzsignale copies the two selected results
' without their zero-frequency points. It has Down_Sampling_Frequenz_Ergebniss resample the longer
' one onto the shorter one's frequencies and checks that both grids match point by point. It then
' applies the chosen operation to each of the four Y channels and hands the result to
' erzeuge_einen_Knoten_Ergebnis_dBuV. Progress goes to Label1_dBuV, ProgressBar1_dBuV and the
' message list, which is cleared at the start.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Welche_dBuV_Ergebnisse_wurden_Selektiert must hold at least two entries whose text names
    ''' nodes under TreeView_dBuV.Nodes(3). Entry 0 is A and entry 1 is B, so A-B subtracts B from
    ''' A, and the result inherits A's settings and average phase.
    ''' </summary>
    Public Sub Mathe_Frequenzsignale()
        Dim Welche_Rechenoperation As String
        Dim f_data_a() As Decimal = Nothing
        Dim f_data_b() As Decimal = Nothing
        Dim y1_data_a() As Decimal = Nothing
        Dim y1_data_b() As Decimal = Nothing
        Dim y2_data_a() As Decimal = Nothing
        Dim y2_data_b() As Decimal = Nothing
        Dim y3_data_a() As Decimal = Nothing
        Dim y3_data_b() As Decimal = Nothing
        Dim y4_data_a() As Decimal = Nothing
        Dim y4_data_b() As Decimal = Nothing
        ' Keeps this default only when no node matches A; otherwise it is replaced by A's value
        ' and passed on to the result node.
        Dim y2_data_Node_Letztes_Average_Phase_a As String = "avg"

        Dim FBuV_Node As My_dBuV_Node
        Dim Anzahl_Subtraktionen As Integer = 0
        Dim Settings_a As Array = Nothing

        ' The selected text picks a branch of the Select Case below, so it must match one of the
        ' four Case strings exactly. Any other text leaves the result arrays at zero and the
        ' result name empty.
        Welche_Rechenoperation = dbuV_Mathe_Frequenzsignale_Form.ComboBox1.SelectedItem
        If IsNothing(Welche_Rechenoperation) = True Then
            MessageBox.Show("no operation select !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Nachrichten_ListView_dBuV.Items.Clear() 'Lösch den Inhalt der ListView
        Nachricht_short_text_dBuv = "start... copy data..."
        Nachricht_full_text_dBuv = "start... copy data..."
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        Label1_dBuV.Text = "copy data array a & b"
        ' Only the first node whose text matches is copied, because Exit For ends the search
        ' there.
        For Each FBuV_Node In TreeView_dBuV.Nodes(3).Nodes
            If FBuV_Node.Text = Welche_dBuV_Ergebnisse_wurden_Selektiert(0).ToString() Then
                ' Points with frequency 0 are dropped, so the copied arrays are compacted and
                ' can be shorter than the node arrays. If no point is nonzero, ReDim (-1) gives
                ' an empty array.
                For j = 0 To UBound(FBuV_Node.x_data_Node)
                    If FBuV_Node.x_data_Node(j) <> 0 Then Anzahl_Subtraktionen = Anzahl_Subtraktionen + 1
                Next
                ReDim f_data_a(Anzahl_Subtraktionen - 1)
                ReDim y1_data_a(Anzahl_Subtraktionen - 1)
                ReDim y2_data_a(Anzahl_Subtraktionen - 1)
                ReDim y3_data_a(Anzahl_Subtraktionen - 1)
                ReDim y4_data_a(Anzahl_Subtraktionen - 1)

                ' The counter is reused as the write index for the compaction pass, so kept points
                ' stay in their original order.
                Anzahl_Subtraktionen = 0
                For j = 0 To UBound(FBuV_Node.x_data_Node)
                    If FBuV_Node.x_data_Node(j) <> 0 Then
                        f_data_a(Anzahl_Subtraktionen) = FBuV_Node.x_data_Node(j)
                        y1_data_a(Anzahl_Subtraktionen) = FBuV_Node.y1_data_Node(j)
                        y2_data_a(Anzahl_Subtraktionen) = FBuV_Node.y2_data_Node(j)
                        y3_data_a(Anzahl_Subtraktionen) = FBuV_Node.y3_data_Node(j)
                        y4_data_a(Anzahl_Subtraktionen) = FBuV_Node.y4_data_Node(j)
                        Anzahl_Subtraktionen = Anzahl_Subtraktionen + 1
                    End If
                Next
                ' Only A supplies the phase label and the settings; B's values are never read.
                y2_data_Node_Letztes_Average_Phase_a = FBuV_Node.y2_data_Node_AVG_Phase
                Settings_a = FBuV_Node.Settings
                Exit For
            End If
        Next
        ' This reset is needed because the counter still holds A's final write index, which would
        ' inflate B's count.
        Anzahl_Subtraktionen = 0
        For Each FBuV_Node In TreeView_dBuV.Nodes(3).Nodes
            If FBuV_Node.Text = Welche_dBuV_Ergebnisse_wurden_Selektiert(1).ToString() Then
                For j = 0 To UBound(FBuV_Node.x_data_Node)
                    If FBuV_Node.x_data_Node(j) <> 0 Then Anzahl_Subtraktionen = Anzahl_Subtraktionen + 1
                Next
                ReDim f_data_b(Anzahl_Subtraktionen - 1)
                ReDim y1_data_b(Anzahl_Subtraktionen - 1)
                ReDim y2_data_b(Anzahl_Subtraktionen - 1)
                ReDim y3_data_b(Anzahl_Subtraktionen - 1)
                ReDim y4_data_b(Anzahl_Subtraktionen - 1)

                Anzahl_Subtraktionen = 0
                For j = 0 To UBound(FBuV_Node.x_data_Node)
                    If FBuV_Node.x_data_Node(j) <> 0 Then
                        f_data_b(Anzahl_Subtraktionen) = FBuV_Node.x_data_Node(j)
                        y1_data_b(Anzahl_Subtraktionen) = FBuV_Node.y1_data_Node(j)
                        y2_data_b(Anzahl_Subtraktionen) = FBuV_Node.y2_data_Node(j)
                        y3_data_b(Anzahl_Subtraktionen) = FBuV_Node.y3_data_Node(j)
                        y4_data_b(Anzahl_Subtraktionen) = FBuV_Node.y4_data_Node(j)

                        Anzahl_Subtraktionen = Anzahl_Subtraktionen + 1
                    End If
                Next
                Exit For
            End If
        Next
        Nachricht_short_text_dBuv = "end... copy data..."
        Nachricht_full_text_dBuv = "end... copy data..."
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        'zusatzeinbau (letzten frequenzpunkt down sampling)
        Dim y1_f1 As Double = 0.0
        Dim y2_f1 As Double = 0.0
        Dim y3_f1 As Double = 0.0
        Dim y4_f1 As Double = 0.0
        ' When A has more points, A is resampled onto B's frequencies. A's last amplitudes are
        ' saved first and written back afterwards, so the final result point always carries A's
        ' own last values, even when interpolation found one. Example: A at 100, 150, 200, 250 and
        ' B at 100, 200, 250 leave A with three points at B's frequencies.
        If UBound(y1_data_a) > UBound(y1_data_b) Then
            y1_f1 = y1_data_a(UBound(y1_data_a))
            y2_f1 = y2_data_a(UBound(y2_data_a))
            y3_f1 = y3_data_a(UBound(y3_data_a))
            y4_f1 = y4_data_a(UBound(y4_data_a))
            Down_Sampling_Frequenz_Ergebniss(f_data_b, f_data_a, y1_data_a, y2_data_a, y3_data_a, y4_data_a)
            y1_data_a(UBound(y1_data_a)) = y1_f1
            y2_data_a(UBound(y2_data_a)) = y2_f1
            y3_data_a(UBound(y3_data_a)) = y3_f1
            y4_data_a(UBound(y4_data_a)) = y4_f1
            Nachricht_short_text_dBuv = "down sampling data A"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If
        ' This mirrors the case above for B. When both sets have equal length, neither branch runs
        ' even if their frequencies differ, and the grid check below rejects that case.
        If UBound(y1_data_b) > UBound(y1_data_a) Then
            y1_f1 = y1_data_b(UBound(y1_data_b))
            y2_f1 = y2_data_b(UBound(y2_data_b))
            y3_f1 = y3_data_b(UBound(y3_data_b))
            y4_f1 = y4_data_b(UBound(y4_data_b))
            Down_Sampling_Frequenz_Ergebniss(f_data_a, f_data_b, y1_data_b, y2_data_b, y3_data_b, y4_data_b)
            y1_data_b(UBound(y1_data_b)) = y1_f1
            y2_data_b(UBound(y2_data_b)) = y2_f1
            y3_data_b(UBound(y3_data_b)) = y3_f1
            y4_data_b(UBound(y4_data_b)) = y4_f1
            Nachricht_short_text_dBuv = "down sampling data B"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If

        If UBound(y1_data_a) <> UBound(y1_data_b) Then
            MessageBox.Show("array A length <> array B length, please resample signals...exit", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False
            Exit Sub
        End If

        Dim i As Integer = Nothing

        ' Both sets now have the same length, so sizing from A also fits B.
        Dim y1_data_a_temp(UBound(y1_data_a)) As Decimal
        Dim y2_data_a_temp(UBound(y1_data_a)) As Decimal
        Dim y3_data_a_temp(UBound(y1_data_a)) As Decimal
        Dim y4_data_a_temp(UBound(y1_data_a)) As Decimal
        Dim String_Ergebnis_Versuch As String = ""

        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        ' The maximum is the last index, so setting Value to the loop index stays in range in
        ' every loop below.
        ProgressBar1_dBuV.Maximum = UBound(f_data_a)
        ProgressBar1_dBuV.Minimum = 0
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Refresh()
        ' The refreshes and the short pause let the label and bar repaint before the loops, which
        ' run on the UI thread.
        System.Threading.Thread.Sleep(50)
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Refresh()
        Label1_dBuV.Text = "check frequency data array if a <> b"
        ' Exact Decimal equality is required. After resampling, the resampled set's frequencies
        ' are copied from the other set, so they match unless a target point found no
        ' interpolation pair and was left at 0.
        For i = 0 To UBound(f_data_a)
            ProgressBar1_dBuV.Refresh()
            If f_data_a(i) <> f_data_b(i) Then
                Nachricht_short_text_dBuv = "frequency point @ line : " & i & " frequency point A <> frequency point B "
                Nachricht_full_text_dBuv = "frequency point @ line : " & i & " frequency point A <> frequency point B "
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Exit Sub
            End If
            ProgressBar1_dBuV.Value = i
            ProgressBar1_dBuV.Refresh()
        Next

        Select Case Welche_Rechenoperation
            Case "A-B"
                ' With selected names R1 and R2 the result is named R1_minus_R2; the other cases
                ' use _plus_, _maxhold_ and _minhold_ the same way.
                String_Ergebnis_Versuch = Welche_dBuV_Ergebnisse_wurden_Selektiert(0).ToString & "_minus_" & Welche_dBuV_Ergebnisse_wurden_Selektiert(1).ToString
                Label1_dBuV.Text = "calculate A-B"
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                System.Threading.Thread.Sleep(50)
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                ' The operation is applied pointwise to all four channels. With A at 40 and B at
                ' 42 at one point, the result there is -2.
                For i = 0 To UBound(f_data_a)
                    y1_data_a_temp(i) = y1_data_a(i) - y1_data_b(i)
                    y2_data_a_temp(i) = y2_data_a(i) - y2_data_b(i)
                    y3_data_a_temp(i) = y3_data_a(i) - y3_data_b(i)
                    y4_data_a_temp(i) = y4_data_a(i) - y4_data_b(i)
                    ProgressBar1_dBuV.Value = i
                    ProgressBar1_dBuV.Refresh()
                Next
            Case "A+B"
                Label1_dBuV.Text = "calculate  A+B"
                String_Ergebnis_Versuch = Welche_dBuV_Ergebnisse_wurden_Selektiert(0).ToString & "_plus_" & Welche_dBuV_Ergebnisse_wurden_Selektiert(1).ToString
                Label1_dBuV.Text = "A+B"
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                System.Threading.Thread.Sleep(50)
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                For i = 0 To UBound(f_data_a)
                    y1_data_a_temp(i) = y1_data_a(i) + y1_data_b(i)
                    y2_data_a_temp(i) = y2_data_a(i) + y2_data_b(i)
                    y3_data_a_temp(i) = y3_data_a(i) + y3_data_b(i)
                    y4_data_a_temp(i) = y4_data_a(i) + y4_data_b(i)
                    ProgressBar1_dBuV.Value = i
                    ProgressBar1_dBuV.Refresh()
                Next
            Case "maxhold(A,B)"
                Label1_dBuV.Text = "calculate  maxhold(A,B)"
                String_Ergebnis_Versuch = Welche_dBuV_Ergebnisse_wurden_Selektiert(0).ToString & "_maxhold_" & Welche_dBuV_Ergebnisse_wurden_Selektiert(1).ToString
                Label1_dBuV.Text = "A,B"
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                System.Threading.Thread.Sleep(50)
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                ' A tie keeps A's value, which equals B's anyway. With A at 40 and B at 42,
                ' maxhold gives 42 and minhold gives 40.
                For i = 0 To UBound(f_data_a)
                    If y1_data_a(i) >= y1_data_b(i) Then y1_data_a_temp(i) = y1_data_a(i) Else y1_data_a_temp(i) = y1_data_b(i)
                    If y2_data_a(i) >= y2_data_b(i) Then y2_data_a_temp(i) = y2_data_a(i) Else y2_data_a_temp(i) = y2_data_b(i)
                    If y3_data_a(i) >= y3_data_b(i) Then y3_data_a_temp(i) = y3_data_a(i) Else y3_data_a_temp(i) = y3_data_b(i)
                    If y4_data_a(i) >= y4_data_b(i) Then y4_data_a_temp(i) = y4_data_a(i) Else y4_data_a_temp(i) = y4_data_b(i)
                    ProgressBar1_dBuV.Value = i
                    ProgressBar1_dBuV.Refresh()
                Next
            Case "minhold(A,B)"
                Label1_dBuV.Text = "calculate  minhold(A,B)"
                String_Ergebnis_Versuch = Welche_dBuV_Ergebnisse_wurden_Selektiert(0).ToString & "_minhold_" & Welche_dBuV_Ergebnisse_wurden_Selektiert(1).ToString
                Label1_dBuV.Text = "A,B"
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                System.Threading.Thread.Sleep(50)
                Label1_dBuV.Refresh()
                ProgressBar1_dBuV.Refresh()
                For i = 0 To UBound(f_data_a)
                    If y1_data_a(i) <= y1_data_b(i) Then y1_data_a_temp(i) = y1_data_a(i) Else y1_data_a_temp(i) = y1_data_b(i)
                    If y2_data_a(i) <= y2_data_b(i) Then y2_data_a_temp(i) = y2_data_a(i) Else y2_data_a_temp(i) = y2_data_b(i)
                    If y3_data_a(i) <= y3_data_b(i) Then y3_data_a_temp(i) = y3_data_a(i) Else y3_data_a_temp(i) = y3_data_b(i)
                    If y4_data_a(i) <= y4_data_b(i) Then y4_data_a_temp(i) = y4_data_a(i) Else y4_data_a_temp(i) = y4_data_b(i)
                    ProgressBar1_dBuV.Value = i
                    ProgressBar1_dBuV.Refresh()
                Next
        End Select
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

        ' The frequencies come from A, which equal B's after the check above. The result node
        ' keeps A's Settings and average-phase label.
        erzeuge_einen_Knoten_Ergebnis_dBuV(String_Ergebnis_Versuch, "Name", "Settings noch hinzufügen", f_data_a, y1_data_a_temp, 1000000000000000D, 0.000000000000001D, y2_data_a_temp, 1000000000000000D, 0.000000000000001D, y3_data_a_temp, 1000000000000000D, 0.000000000000001D, y4_data_a_temp, 1000000000000000D, 0.000000000000001D, Settings_a, y2_data_Node_Letztes_Average_Phase_a)
    End Sub

    ''' <summary>
    ''' Replaces the caller's actual arrays with new ones that have the target's length, one point
    ''' per target frequency. Both frequency arrays must be ascending, because F_Punkt_vorher lets
    ''' each target resume its search at the segment the previous target used instead of index 0. A
    ''' target below the first actual point still uses the first pair.
    ''' </summary>
    Public Sub Down_Sampling_Frequenz_Ergebniss(ByVal F_Punkte_Soll() As Decimal, ByRef F_Punkte_ist() As Decimal, ByRef Y1_Punkte_ist() As Decimal, ByRef Y2_Punkte_ist() As Decimal, ByRef Y3_Punkte_ist() As Decimal, ByRef Y4_Punkte_ist() As Decimal)
        Dim F_Punkt As Integer
        Dim F_Punkt_zwischen As Integer
        Dim F_Punkte_ist_temp(UBound(F_Punkte_Soll)) As Decimal
        Dim Y1_Punkte_ist_temp(UBound(F_Punkte_Soll)) As Decimal
        Dim Y2_Punkte_ist_temp(UBound(F_Punkte_Soll)) As Decimal
        Dim Y3_Punkte_ist_temp(UBound(F_Punkte_Soll)) As Decimal
        Dim Y4_Punkte_ist_temp(UBound(F_Punkte_Soll)) As Decimal
        Dim F_Punkt_vorher As Integer = 0

        For F_Punkt = 0 To UBound(F_Punkte_Soll)
            ' The loop tests each segment's upper end. With fewer than two actual points it never
            ' runs, and every target keeps amplitude 0 and frequency 0, except the last frequency,
            ' which is set below.
            For F_Punkt_zwischen = F_Punkt_vorher To UBound(F_Punkte_ist) - 1
                ' With actual points 100, 200, 300 and targets 150, 300: target 150 stops at
                ' segment 0 and uses the pair 100/200. Target 300 starts at 0, finds 200 below
                ' 300, and uses the pair 200/300 at segment 1.
                If F_Punkte_ist(F_Punkt_zwischen + 1) >= F_Punkte_Soll(F_Punkt) Then
                    F_Punkte_ist_temp(F_Punkt) = F_Punkte_Soll(F_Punkt)
                    ' The point pair passed is the actual point before the first one at or above
                    ' the target frequency and that point. All four Y channels use the same pair.
                    Y1_Punkte_ist_temp(F_Punkt) = berechne_Amplitude(F_Punkte_ist(F_Punkt_zwischen), F_Punkte_ist(F_Punkt_zwischen + 1), Y1_Punkte_ist(F_Punkt_zwischen), Y1_Punkte_ist(F_Punkt_zwischen + 1), F_Punkte_Soll(F_Punkt))
                    Y2_Punkte_ist_temp(F_Punkt) = berechne_Amplitude(F_Punkte_ist(F_Punkt_zwischen), F_Punkte_ist(F_Punkt_zwischen + 1), Y2_Punkte_ist(F_Punkt_zwischen), Y2_Punkte_ist(F_Punkt_zwischen + 1), F_Punkte_Soll(F_Punkt))
                    Y3_Punkte_ist_temp(F_Punkt) = berechne_Amplitude(F_Punkte_ist(F_Punkt_zwischen), F_Punkte_ist(F_Punkt_zwischen + 1), Y3_Punkte_ist(F_Punkt_zwischen), Y3_Punkte_ist(F_Punkt_zwischen + 1), F_Punkte_Soll(F_Punkt))
                    Y4_Punkte_ist_temp(F_Punkt) = berechne_Amplitude(F_Punkte_ist(F_Punkt_zwischen), F_Punkte_ist(F_Punkt_zwischen + 1), Y4_Punkte_ist(F_Punkt_zwischen), Y4_Punkte_ist(F_Punkt_zwischen + 1), F_Punkte_Soll(F_Punkt))
                    ' The search resumes at the segment's start rather than the next segment, so
                    ' two targets inside the same segment both find it.
                    F_Punkt_vorher = F_Punkt_zwischen
                    Exit For
                End If
            Next
        Next

        ' This is why the caller restores the last Y values. The last target point finds no match
        ' when it lies above the last actual point. Only its frequency is set here.
        F_Punkte_ist_temp(UBound(F_Punkte_ist_temp)) = F_Punkte_Soll(UBound(F_Punkte_Soll))
        ' The caller's variables are rebound to copies of the new arrays, so they now have the
        ' target's length.
        F_Punkte_ist = F_Punkte_ist_temp.Clone
        Y1_Punkte_ist = Y1_Punkte_ist_temp.Clone
        Y2_Punkte_ist = Y2_Punkte_ist_temp.Clone
        Y3_Punkte_ist = Y3_Punkte_ist_temp.Clone
        Y4_Punkte_ist = Y4_Punkte_ist_temp.Clone
    End Sub

    ''' <summary>
    ''' Each radio button is tested on its own, and every checked one starts a calculation for its
    ''' channel, in the order y1, y2, y3, y4.
    ''' </summary>
    Private Sub Berechne_Damping_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Berechne_Damping_Button.Click
        If calculate_damping_from_Limitline_for_peak_results_RadioButton.Checked = True Then
            Berechne_Damping_from_Limit_Line("y1")
        End If
        If calculate_damping_from_Limitline_for_average_results_RadioButton.Checked = True Then
            Berechne_Damping_from_Limit_Line("y2")
        End If
        If calculate_damping_from_Limitline_for_rms_results_RadioButton.Checked = True Then
            Berechne_Damping_from_Limit_Line("y3")
        End If
        If calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.Checked = True Then
            Berechne_Damping_from_Limit_Line("y4")
        End If
    End Sub

    Private Sub CalculateDToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CalculateDToolStripMenuItem.Click
        ' Fill docking stretches the panel over its parent container before it is shown.
        Berechne_Damping_Panel.Dock = DockStyle.Fill
        Berechne_Damping_Panel.Visible = True
    End Sub

    Private Sub FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem.Click
        Nachrichten_ListView_dBuV.Items.Clear() 'Lösch den Inhalt der ListView
        Dim Mag_in As String = "V"
        Dim Wert_als_Speichern As String = "PAQR"
        Dim t1 As My_dBuV_Node
        ' The array is always one slot longer than the selection, because each match fills the
        ' last slot and then appends an empty one. UBound therefore equals the number of selected
        ' nodes.
        Dim Selected_Node_dBuV(0) As My_dBuV_Node

        For Each t1 In TreeView_dBuV.Nodes(3).Nodes
            If t1.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Selected_Node_dBuV(UBound(Selected_Node_dBuV)) = t1
                ReDim Preserve Selected_Node_dBuV(UBound(Selected_Node_dBuV) + 1)
            End If
        Next

        ' An empty first slot means no node carries the selection colour, so nothing is exported.
        If Selected_Node_dBuV(0) Is Nothing Then
            Exit Sub
        End If

        ' UBound above 1 means two or more nodes are selected, which switches to a folder choice;
        ' a single selection gives 1 and uses the save dialog.
        If UBound(Selected_Node_dBuV) > 1 Then
            If Letzter_Pfad <> "" Then
                FolderBrowserDialog1.SelectedPath = Letzter_Pfad
            End If
            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim selectierter_Pfad As String = FolderBrowserDialog1.SelectedPath
                Letzter_Pfad = FolderBrowserDialog1.SelectedPath
                Dim selectierte_Datei As String
                For i = 0 To UBound(Selected_Node_dBuV) - 1
                    selectierte_Datei = Selected_Node_dBuV(i).Text
                    ' Each file is named after its node's text. The backslash is appended here
                    ' because the single-file branch gets its path from Replace, which keeps the
                    ' separator.
                    CSV_file_erstellen(selectierter_Pfad & "\", selectierte_Datei, Selected_Node_dBuV(i), Mag_in, Wert_als_Speichern)
                Next
            End If
        Else
            SaveFileDialog1.FileName = Selected_Node_dBuV(0).Text
            SaveFileDialog1.Filter = "export (*.csv)|*.csv"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Mag_in and Wert_als_Speichern are passed to CSV_file_erstellen unchanged in both
                ' branches.
                Dim selectierte_Datei As String = Modul_Datei_Operation.nur_FileName(SaveFileDialog1.FileName)
                ' The path is what remains after the file name text is removed. For
                ' D:\meas\run1.csv, if nur_FileName yields run1.csv, the path is D:\meas\ and the
                ' name becomes run1 after the next line.
                Dim selectierter_Pfad As String = Replace(SaveFileDialog1.FileName, selectierte_Datei, "")
                selectierte_Datei = Replace(selectierte_Datei, ".csv", "")
                Letzter_Pfad = selectierter_Pfad
                CSV_file_erstellen(selectierter_Pfad, selectierte_Datei, Selected_Node_dBuV(0), Mag_in, Wert_als_Speichern)
            End If
        End If
    End Sub

End Class
