' Cuts time-domain signals held by this form and previews resampling settings. Two cut variants
' work on Double arrays of (time, value) rows, and two work on a node's parallel Decimal time and
' value arrays. The "ausserhalb" methods drop the samples strictly between start and stop and
' close the gap. The "innerhalb" methods keep only the window and move its end samples onto the
' cut times by linear interpolation. Each cut method shows Label1_dBuV and ProgressBar1_dBuV while
' it runs, passes its result through schiebe_Zeit_auf_Null or schiebe_Zeit_auf_Null_neu_x_y, and
' then hides both controls; the resample menu handler fills its panel from two calculators that
' convert between a MHz entry and a point count, each capped at 50e6 points.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Public Sub schneide_Zeit_Signal_ausserhalb(ByVal schneide_Start As Double, ByVal schneide_Stop As Double, ByVal SignalTimeArray(,) As Double, ByRef SignalTimeArray_out(,) As Double, ByVal KnotenText As String)

        ' The array parameter is ByVal, so the ReDim below binds SignalTimeArray to a new, empty
        ' array; this second reference is what keeps the original samples for the copy pass.
        Dim SignalTimeArray_old(,) As Double = SignalTimeArray

        Application.DoEvents()

        ' Both counters only ever hold whole numbers; as Doubles they are converted to Integer
        ' wherever they index an array.
        Dim i_In_Fenster As Double
        Dim Rest_zeit As Double

        Rest_zeit = 0

        ' This first pass only counts the rows to keep. Both bounds are inclusive, so a sample
        ' lying exactly at start or at stop survives, and only samples strictly inside (start,
        ' stop) are dropped.
        For i_In_Fenster = 0 To UBound(SignalTimeArray, 1)
            If SignalTimeArray(i_In_Fenster, 0) <= schneide_Start Then
                Rest_zeit += 1
            ElseIf SignalTimeArray(i_In_Fenster, 0) >= schneide_Stop Then
                Rest_zeit += 1
            End If
        Next

        ' The result is sized from the count; column 0 holds the time and column 1 the value.
        ReDim SignalTimeArray(Rest_zeit - 1, 1)
        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "cut data " & KnotenText & " start....."
        ' Refresh redraws the label at once, because the copy loop below does not pump window
        ' messages.
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ' Maximum is the last index of the new array, so the Value set from Rest_zeit in the loop
        ' stays in range.
        ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray)
        ProgressBar1_dBuV.Value = 0

        Form_Protokol.TextBox1.Text &= "start cut copy : " & TimeOfDay & vbCrLf

        Rest_zeit = 0
        ' Example: times 0,1,2,3,4,5 with start 1.5 and stop 3.5 keep 0,1,4,5; the last two are
        ' shifted down by 2, giving 0,1,2,3.
        For i_In_Fenster = 0 To UBound(SignalTimeArray_old, 1)
            If SignalTimeArray_old(i_In_Fenster, 0) <= schneide_Start Then
                ProgressBar1_dBuV.Value = Rest_zeit
                SignalTimeArray(Rest_zeit, 0) = SignalTimeArray_old(i_In_Fenster, 0)
                SignalTimeArray(Rest_zeit, 1) = SignalTimeArray_old(i_In_Fenster, 1)
                Rest_zeit += 1
            ElseIf SignalTimeArray_old(i_In_Fenster, 0) >= schneide_Stop Then
                ProgressBar1_dBuV.Value = Rest_zeit
                ' Subtracting the width of the removed interval keeps the spacing of the later
                ' samples and joins them directly onto the part before start.
                SignalTimeArray(Rest_zeit, 0) = SignalTimeArray_old(i_In_Fenster, 0) - (schneide_Stop - schneide_Start)
                SignalTimeArray(Rest_zeit, 1) = SignalTimeArray_old(i_In_Fenster, 1)
                Rest_zeit += 1
            End If
        Next
        Form_Protokol.TextBox1.Text &= "end cut : " & TimeOfDay & vbCrLf

        ProgressBar1_dBuV.Value = 0
        Label1_dBuV.Text = "cut data end"

        ' Only the new array is written, so the caller's input is untouched by this method's own
        ' code; the output comes from schiebe_Zeit_auf_Null.
        SignalTimeArray_out = schiebe_Zeit_auf_Null(SignalTimeArray)

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub

    Public Sub schneide_Zeit_Signal_innerhalb(ByVal schneide_Start As Double, ByVal schneide_Stop As Double, ByVal SignalTimeArray(,) As Double, ByRef SignalTimeArrayFenster(,) As Double, ByVal KnotenText As String)

        Dim i As Integer
        Dim j_out_Fenster As Integer
        Dim k_diff_anfang As Double
        Dim k_diff_ende As Double
        Dim signal_Y_Diff_anfang As Double
        Dim signal_Y_Diff_ende As Double
        Dim i_out_Fenster As Integer

        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "suche data " & KnotenText & " start....."
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Value = 0
        ProgressBar1_dBuV.Maximum = UBound(SignalTimeArray)

        ' For start > 0, the scan finds the first sample at or after start and steps back one, so
        ' the window begins with the last sample before start, which the interpolation further
        ' down uses as its left point. For start <= 0, the window begins at index 0.
        If schneide_Start > 0 Then
            For i = 0 To UBound(SignalTimeArray)
                ProgressBar1_dBuV.Value = i
                My.Application.DoEvents()
                ' The comparison is strict, so a sample lying exactly at start also ends the scan.
                If SignalTimeArray(i, 0) < CDbl(CStr(schneide_Start)) Then
                Else
                    i -= 1
                    Exit For
                End If
            Next i
        Else
            i = 0
        End If

        i_out_Fenster = i

        ' The counting pass runs from i_out_Fenster through the first sample at or after stop,
        ' inclusive; j_out_Fenster starts from its default of 0.
        For i = i_out_Fenster To UBound(SignalTimeArray)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = i
            j_out_Fenster += 1
            If SignalTimeArray(i, 0) >= CDbl(CStr(schneide_Stop)) Then Exit For
        Next

        Label1_dBuV.Text = "copy data " & KnotenText & " start....."
        ' Example: times 0,1,2,3,4 with start 1.5 and stop 2.5. The scan stops at index 2 and
        ' steps back to 1, and the count covers indices 1,2,3, giving 3 rows.
        ReDim SignalTimeArrayFenster(j_out_Fenster - 1, 1)

        j_out_Fenster = 0
        ' The copy pass repeats the same bounds and exit test, so it fills exactly the rows
        ' counted.
        For i = i_out_Fenster To UBound(SignalTimeArray)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = i
            SignalTimeArrayFenster(j_out_Fenster, 0) = SignalTimeArray(i, 0)
            SignalTimeArrayFenster(j_out_Fenster, 1) = SignalTimeArray(i, 1)
            j_out_Fenster += 1
            If SignalTimeArray(i, 0) >= CDbl(CStr(schneide_Stop)) Then Exit For
        Next

        ProgressBar1_dBuV.Value = 0

        Label1_dBuV.Text = "berechne data start, end " & KnotenText & " start....."
        ' k_diff_anfang is zero by construction, so the slope is (y1-y0)/(x1-x0) and row 0 gets
        ' the straight-line value at start. The window must hold at least two rows. Example:
        ' values 10 and 20 at times 1 and 2 with start 1.5 give 15.
        k_diff_anfang = SignalTimeArrayFenster(0, 0) - SignalTimeArrayFenster(0, 0)
        k_diff_ende = SignalTimeArrayFenster(1, 0) - SignalTimeArrayFenster(0, 0)
        signal_Y_Diff_anfang = SignalTimeArrayFenster(0, 1)
        signal_Y_Diff_ende = SignalTimeArrayFenster(1, 1)

        SignalTimeArrayFenster(0, 1) = ((signal_Y_Diff_ende - signal_Y_Diff_anfang) / (k_diff_ende - k_diff_anfang)) * ((schneide_Start) - SignalTimeArrayFenster(0, 0)) + signal_Y_Diff_anfang
        ' The time is overwritten only after the value, because the formula above reads the old
        ' time of row 0.
        SignalTimeArrayFenster(0, 0) = schneide_Start

        ' The same is done with the last two rows. The differences and values are captured here,
        ' before the stop time overwrites the last time; the value formula measures from the
        ' second-to-last time, which stays unchanged.
        k_diff_anfang = SignalTimeArrayFenster(UBound(SignalTimeArrayFenster) - 1, 0) - SignalTimeArrayFenster(UBound(SignalTimeArrayFenster) - 1, 0)
        k_diff_ende = SignalTimeArrayFenster(UBound(SignalTimeArrayFenster), 0) - SignalTimeArrayFenster(UBound(SignalTimeArrayFenster) - 1, 0)
        signal_Y_Diff_anfang = SignalTimeArrayFenster(UBound(SignalTimeArrayFenster) - 1, 1)
        signal_Y_Diff_ende = SignalTimeArrayFenster(UBound(SignalTimeArrayFenster), 1)

        SignalTimeArrayFenster(UBound(SignalTimeArrayFenster), 0) = schneide_Stop
        SignalTimeArrayFenster(UBound(SignalTimeArrayFenster), 1) = ((signal_Y_Diff_ende - signal_Y_Diff_anfang) / (k_diff_ende - k_diff_anfang)) * ((schneide_Stop) - SignalTimeArrayFenster(UBound(SignalTimeArrayFenster) - 1, 0)) + signal_Y_Diff_anfang

        Label1_dBuV.Text = "schiebe daten auf null start....."
        ' The window reaches the caller through the ByRef parameter after passing through
        ' schiebe_Zeit_auf_Null.
        SignalTimeArrayFenster = schiebe_Zeit_auf_Null(SignalTimeArrayFenster)

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub
    ''' <summary>
    ''' Window cut on the node's x_data_Node and y1_data_Node, returned as two parallel Decimal
    ''' arrays built in the same search, count and copy passes as the Double version.
    ''' </summary>
    Public Sub schneide_Zeit_Signal_innerhalb_neu_x_y(ByVal schneide_Start As Decimal, ByVal schneide_Stop As Decimal, ByVal knoten_bearbeite_Schneiden As My_dBuV_Node, ByRef x_Data_Schneide_neu() As Decimal, ByRef y_Data_Schneide_neu() As Decimal)

        Dim i As Integer
        Dim j_out_Fenster As Integer
        Dim k_diff_anfang As Decimal
        Dim k_diff_ende As Decimal
        Dim signal_Y_Diff_anfang As Decimal
        Dim signal_Y_Diff_ende As Decimal
        Dim steigung As Double
        Dim i_out_Fenster As Integer


        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "suche data " & knoten_bearbeite_Schneiden.Text & " start....."
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Value = 0
        ProgressBar1_dBuV.Maximum = UBound(knoten_bearbeite_Schneiden.x_data_Node)

        If schneide_Start > 0 Then
            For i = 0 To UBound(knoten_bearbeite_Schneiden.x_data_Node)
                ProgressBar1_dBuV.Value = i
                My.Application.DoEvents()

                ' Unlike the Double version this test is <=, so the window begins at the last
                ' sample at or before start.
                If knoten_bearbeite_Schneiden.x_data_Node(i) <= schneide_Start Then
                Else
                    i -= 1
                    Exit For
                End If

            Next i
        Else
            i = 0
        End If

        i_out_Fenster = i

        For i = i_out_Fenster To UBound(knoten_bearbeite_Schneiden.x_data_Node)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = i
            j_out_Fenster += 1
            If knoten_bearbeite_Schneiden.x_data_Node(i) >= CDbl(CStr(schneide_Stop)) Then Exit For

        Next

        Label1_dBuV.Text = "copy data " & knoten_bearbeite_Schneiden.Text & " start....."
        ReDim x_Data_Schneide_neu(j_out_Fenster - 1)
        ReDim y_Data_Schneide_neu(j_out_Fenster - 1)

        j_out_Fenster = 0
        For i = i_out_Fenster To UBound(knoten_bearbeite_Schneiden.x_data_Node)
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = i
            x_Data_Schneide_neu(j_out_Fenster) = knoten_bearbeite_Schneiden.x_data_Node(i)
            y_Data_Schneide_neu(j_out_Fenster) = knoten_bearbeite_Schneiden.y1_data_Node(i)
            j_out_Fenster += 1
            If knoten_bearbeite_Schneiden.x_data_Node(i) >= schneide_Stop Then Exit For

        Next

        ProgressBar1_dBuV.Value = 0
        Label1_dBuV.Text = "berechne data start, end " & knoten_bearbeite_Schneiden.Text & " start....."
        ' The first row is interpolated only when it lies strictly before start; a sample exactly
        ' at start is kept as it is.
        If x_Data_Schneide_neu(0) < schneide_Start Then
            k_diff_anfang = x_Data_Schneide_neu(0)
            k_diff_ende = x_Data_Schneide_neu(1)
            signal_Y_Diff_anfang = y_Data_Schneide_neu(0)
            signal_Y_Diff_ende = y_Data_Schneide_neu(1)

            ' steigung is a Double, so the interpolated value passes through Double precision
            ' before it is stored back into the Decimal array.
            steigung = (signal_Y_Diff_ende - signal_Y_Diff_anfang) / (k_diff_ende - k_diff_anfang)
            y_Data_Schneide_neu(0) = steigung * ((schneide_Start) - x_Data_Schneide_neu(0)) + signal_Y_Diff_anfang
            x_Data_Schneide_neu(0) = schneide_Start
        End If

        ' The end is handled the same way, only when the last row lies strictly past stop. Its
        ' neighbours are captured before the stop time overwrites the last time, and the formula
        ' measures from the unchanged second-to-last time.
        If x_Data_Schneide_neu(UBound(x_Data_Schneide_neu)) > schneide_Stop Then
            k_diff_anfang = x_Data_Schneide_neu(UBound(x_Data_Schneide_neu) - 1)
            k_diff_ende = x_Data_Schneide_neu(UBound(x_Data_Schneide_neu))
            signal_Y_Diff_anfang = y_Data_Schneide_neu(UBound(x_Data_Schneide_neu) - 1)
            signal_Y_Diff_ende = y_Data_Schneide_neu(UBound(x_Data_Schneide_neu))

            x_Data_Schneide_neu(UBound(x_Data_Schneide_neu)) = schneide_Stop
            steigung = (signal_Y_Diff_ende - signal_Y_Diff_anfang) / (k_diff_ende - k_diff_anfang)
            y_Data_Schneide_neu(UBound(y_Data_Schneide_neu)) = steigung * ((schneide_Stop) - x_Data_Schneide_neu(UBound(x_Data_Schneide_neu) - 1)) + signal_Y_Diff_anfang
        End If

        Label1_dBuV.Text = "schiebe daten auf null start....."
        ' Only the time array is handed on; the values stay as copied and interpolated.
        schiebe_Zeit_auf_Null_neu_x_y(x_Data_Schneide_neu)

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub

    ''' <summary>
    ''' Decimal gap cut on the node's arrays, using the same two passes, the same inclusive bounds
    ''' and the same shift by (stop - start) as schneide_Zeit_Signal_ausserhalb.
    ''' </summary>
    Public Sub schneide_Zeit_Signal_ausserhalb_neu_x_y(ByVal schneide_Start As Decimal, ByVal schneide_Stop As Decimal, ByVal knoten_bearbeite_Schneiden As My_dBuV_Node, ByRef x_Data_Schneide_neu() As Decimal, ByRef y_Data_Schneide_neu() As Decimal)

        Application.DoEvents()

        Dim i_In_Fenster As Integer
        Dim Rest_zeit As Integer

        Rest_zeit = 0

        ' Counting pass: it keeps samples at or before start and at or after stop.
        For i_In_Fenster = 0 To UBound(knoten_bearbeite_Schneiden.x_data_Node)
            If knoten_bearbeite_Schneiden.x_data_Node(i_In_Fenster) <= schneide_Start Then
                Rest_zeit += 1
            ElseIf knoten_bearbeite_Schneiden.x_data_Node(i_In_Fenster) >= schneide_Stop Then
                Rest_zeit += 1
            End If
        Next

        ' Both outputs are sized from one count, so they stay parallel.
        ReDim x_Data_Schneide_neu(Rest_zeit - 1)
        ReDim y_Data_Schneide_neu(Rest_zeit - 1)

        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "cut data " & knoten_bearbeite_Schneiden.Text & " start....."
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(x_Data_Schneide_neu)
        ProgressBar1_dBuV.Value = 0

        Form_Protokol.TextBox1.Text &= "start cut copy : " & TimeOfDay & vbCrLf

        Rest_zeit = 0
        For i_In_Fenster = 0 To UBound(knoten_bearbeite_Schneiden.x_data_Node)
            If knoten_bearbeite_Schneiden.x_data_Node(i_In_Fenster) <= schneide_Start Then
                ProgressBar1_dBuV.Value = Rest_zeit
                x_Data_Schneide_neu(Rest_zeit) = knoten_bearbeite_Schneiden.x_data_Node(i_In_Fenster)
                y_Data_Schneide_neu(Rest_zeit) = knoten_bearbeite_Schneiden.y1_data_Node(i_In_Fenster)
                Rest_zeit += 1
            ElseIf knoten_bearbeite_Schneiden.x_data_Node(i_In_Fenster) >= schneide_Stop Then
                ProgressBar1_dBuV.Value = Rest_zeit
                ' Samples after the gap move down by its width so that they follow on from the
                ' part before start.
                x_Data_Schneide_neu(Rest_zeit) = knoten_bearbeite_Schneiden.x_data_Node(i_In_Fenster) - (schneide_Stop - schneide_Start)
                y_Data_Schneide_neu(Rest_zeit) = knoten_bearbeite_Schneiden.y1_data_Node(i_In_Fenster)
                Rest_zeit += 1
            End If
        Next
        Form_Protokol.TextBox1.Text &= "end cut : " & TimeOfDay & vbCrLf

        ProgressBar1_dBuV.Value = 0
        Label1_dBuV.Text = "cut data end"

        ' The time array is passed on only after every row has been copied and shifted.
        schiebe_Zeit_auf_Null_neu_x_y(x_Data_Schneide_neu)

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub
    Private Sub re_Sample_Zeit_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles re_Sample_Zeit_Daten_ToolStripMenuItem.Click

        Dim node As My_dBuV_Node = Nothing

        ' When no child has the selection colour, node keeps the last child enumerated. The check
        ' below therefore also tests the colour of the node found.
        For Each node In TreeView_dBuV.Nodes(0).Nodes
            If node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Exit For
            End If
        Next

        ' An empty child list also leaves node as Nothing; in either case the panel opens only for
        ' a node found with the selection colour.
        If node Is Nothing OrElse node.BackColor <> Knoten_Selektiert_Back_Farbe_dBuV Then Exit Sub

        re_Sample_Zeit_Daten_Panel5.Dock = DockStyle.Fill
        re_Sample_Zeit_Daten_Panel5.Visible = True
        re_Sample_Zeit_Daten_Panel5.BringToFront()

        re_sample_Label3.Text = "array size : " & UBound(node.x_data_Node).ToString
        re_sample_Label3.Text = "data points : " & node.x_data_Node.Length.ToString
        re_sample_Label_time_step_min.Text = "time step min.: " & FindePräfix(node.x_data_Node_minimaler_Zeitschritt) & "s"
        ' The highest frequency is half the reciprocal of the smallest time step; for example, a 1
        ' ns step gives 1e9 / 2 = 500 MHz.
        re_sample_Label_frequency_max.Text = "frequency max : " & FindePräfix((1 / node.x_data_Node_minimaler_Zeitschritt) / 2) & "Hz"

        ' Both previews read the current textbox entries and use only the first and last time of
        ' the node as the span.
        berechne_punkte_aus_frequenz_neu_X_Y(node.x_data_Node, node.y1_data_Node)
        berechne_frequenz_aus_punkte_neu_X_Y(node.x_data_Node, node.y1_data_Node)

        re_Sample_Zeit_Daten_Panel5.Visible = True

        node = Nothing
        GC.Collect()

    End Sub

    ''' <summary>
    ''' Turns the MHz entry into a point count over the time span at two points per period, writing
    ''' "-" placeholders when the entry is not a positive number.
    ''' </summary>
    Sub berechne_punkte_aus_frequenz_neu_X_Y(ByVal SignalTimeArray_x() As Decimal, ByVal SignalTimeArray_y() As Decimal)

        Dim delta_time As Decimal
        Dim punkte As Decimal


        If IsNumeric(re_sample_TextBox_eingabe_in_MHz.Text) = False Then
            re_sample_Label4.Text = "=> --- points"
            re_sampling_Label_pkt_aus_f.Text = "-"
            Exit Sub
        End If

        If CDbl(re_sample_TextBox_eingabe_in_MHz.Text) <= 0 Then
            re_sample_Label4.Text = "=> --- points"
            re_sampling_Label_pkt_aus_f.Text = "-"
            Exit Sub
        End If

        ' The step is half the period of the entered frequency. Example: a 1 ms span at 10 MHz
        ' gives a period of 1e-7 s, a step of 5e-8 s and 20000 points.
        delta_time = 1 / (CDbl(re_sample_TextBox_eingabe_in_MHz.Text) * 1000000)

        delta_time /= 2
        punkte = (SignalTimeArray_x(UBound(SignalTimeArray_x)) - SignalTimeArray_x(LBound(SignalTimeArray_x))) / delta_time
        ' Rounding up makes the points cover the whole span.
        punkte = Math.Ceiling(punkte)
        ' Above 50e6 points the count is capped and the step is taken from span / points. Example:
        ' a 1 s span at 100 MHz needs 2e8 points; this is capped to 5e7, the step becomes 2e-8 s,
        ' and the box is rewritten as 25 MHz.
        If punkte > 50000000 Then
            MessageBox.Show("max sample points... 50e6", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            punkte = 50000000
            delta_time = (SignalTimeArray_x(UBound(SignalTimeArray_x)) - SignalTimeArray_x(LBound(SignalTimeArray_x))) / punkte
            ' CInt rounds the rewritten frequency to whole MHz.
            re_sample_TextBox_eingabe_in_MHz.Text = CInt(1 / delta_time / 2 / 1000000.0)
        End If

        re_sample_Label4.Text = "=> " & Convert.ToInt32(punkte).ToString & " points"
        re_sampling_Label_pkt_aus_f.Text = Convert.ToInt32(punkte).ToString

    End Sub

    ''' <summary>
    ''' The inverse of the point calculator: it takes a point count and shows the frequency whose
    ''' half period equals the span divided by that count.
    ''' </summary>
    Sub berechne_frequenz_aus_punkte_neu_X_Y(ByVal SignalTimeArray_x() As Decimal, ByVal SignalTimeArray_y() As Decimal)

        Dim delta_time As Decimal
        Dim punkte As Decimal

        If IsNumeric(re_sample_TextBox_eingabe_in_punkte.Text) = False Then
            re_sample_Label5.Text = "=> --- MHz"
            re_sampling_Label_pkt.Text = "-"

            Exit Sub
        End If

        If CDbl(re_sample_TextBox_eingabe_in_punkte.Text) = 0 Then
            re_sample_Label5.Text = "=> --- MHz"
            re_sampling_Label_pkt.Text = "-"

            Exit Sub
        End If

        punkte = CDbl(re_sample_TextBox_eingabe_in_punkte.Text)
        ' Counts below 100 are rejected, and negative entries fall under this test too.
        If punkte < 100 Then
            re_sample_Label5.Text = "=> --- MHz"
            re_sampling_Label_pkt.Text = "-"

            Exit Sub
        End If

        delta_time = (SignalTimeArray_x(UBound(SignalTimeArray_x)) - SignalTimeArray_x(LBound(SignalTimeArray_x))) / punkte
        Dim sampl_mult As Decimal

        ' Example: a 1 ms span with 20000 points gives a step of 5e-8 s and 1e7 Hz, matching the
        ' 10 MHz case of the other calculator.
        sampl_mult = 1 / delta_time
        sampl_mult = sampl_mult / 2

        ' The cap mirrors the frequency calculator: the count becomes 50e6, the frequency is
        ' recomputed from it, and the textbox is rewritten with the capped count.
        If punkte > 50000000 Then
            MessageBox.Show("max sample points... 50e6", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            punkte = 50000000
            delta_time = (SignalTimeArray_x(UBound(SignalTimeArray_x)) - SignalTimeArray_x(LBound(SignalTimeArray_x))) / punkte

            sampl_mult = 1 / delta_time
            sampl_mult = sampl_mult / 2
            re_sample_TextBox_eingabe_in_punkte.Text = CStr(punkte)
        End If

        ' "eg" is removed from the FindePräfix text before "Hz" is appended.
        re_sample_Label5.Text = "=> " & Replace(FindePräfix(sampl_mult), "eg", "") & "Hz"
        re_sampling_Label_pkt.Text = CStr(punkte)

    End Sub

    ''' <summary>
    ''' Clears both cut-line positions and hides the four cut marker boxes before opening the noise
    ''' panel. Invalidate makes the time plot repaint without the cut lines.
    ''' </summary>
    Private Sub rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem.Click

        Zeichne_Start_Linie_Zeitsignale_Schneiden = 0
        Zeichne_ende_Linie_Zeitsignale_Schneiden = 0
        inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        PictureBox_dBuV_Zeitdaten.Invalidate()
        rauschen_hinzu_Zeit_Signal_Panel5.Dock = DockStyle.Fill
        rauschen_hinzu_Zeit_Signal_Panel5.Visible = True

    End Sub

    ''' <summary>
    ''' Hides both status labels and both progress bars, while the cut methods hide only Label1_dBuV
    ''' and ProgressBar1_dBuV themselves.
    ''' </summary>
    Sub Status_Label_Progress_aus()

        Label1_dBuV.Visible = False
        Label2_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False
        ProgressBar2_dBuV.Visible = False

    End Sub

End Class
