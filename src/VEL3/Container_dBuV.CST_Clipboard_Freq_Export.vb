' Reads CST XY export text from the clipboard, turns the real and imaginary columns of each data
' line into two converted values, and stores the curve as a new result node in the dBuV tree. Two
' import handlers do this; they differ mainly in whether 120 is added to the first converted
' value. Data moves from clipboard text into a line array, then through frequency scaling chosen
' from the header and a per-line conversion through Modul_Komplex_Rechnen, and finally into
' erzeuge_einen_Knoten_Ergebnis_dBuV and a redraw of the selected results. While a handler runs it
' sets Linke_Maus_Taste_blockiert and shows Label1_dBuV and ProgressBar1_dBuV, and it clears the
' flag again on its exits. Two export methods go the other way: they take a My_dBuV_Node, turn its
' y1 values into linear magnitudes with 10^(y/20) * 1e-6, multiply its x values by 1e6, and write
' one CSV row per point, either as real and imaginary parts or as magnitude and phase.
Imports System.IO

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ' das linke Taste der Maus wird durch diese Variable blockiert. 
    ' damit kann man immer nur nach einander klicken oder ziehen 



#Region "CST   "


    ''' <summary>
    ''' Imports the clipboard curve and adds 120 to the first converted value of every point before
    ''' storing it. Clipboard text must have at least 31 lines, and its first line must contain "CST
    ''' XY Data"; otherwise the method only resets the flag and the UI.
    ''' </summary>
    Private Sub CSTDataFromClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs)

        'ist verdacht, diese version ist nicht oft funktioniert hat
        ' die mit locale setting zu tun hat 12,121212 und 12.1212har nicht funktioniert 
        ' die 2 version von CST_Data_From_Clipboard ist besser! 


        Linke_Maus_Taste_blockiert = True

        ' The status label and progress bar stay visible until one of the exit paths hides them
        ' again.
        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True

        Label1_dBuV.Text = "copy data from clipboard to tmp array, please wait...."

        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = 1000
        ProgressBar1_dBuV.Value = 0

        ' The wait cursor covers only the clipboard read and split; it is reset right after.
        Me.Cursor = Cursors.WaitCursor

        Dim clip_XY_Data() As String
        ' Each element of clip_XY_Data is one text line, and index 0 must be the CST header line
        ' that the check below looks for.
        clip_XY_Data = Clipboard.GetText().Split(Environment.NewLine)

        Me.Cursor = Cursors.Default

        Label1_dBuV.Text = "copy data from clipboard to tmp array, end !!"

        Label1_dBuV.Refresh()
        ' Refresh followed by a 200 ms pause lets the status text be painted and seen before the
        ' next step, because the UI thread does all the work.
        System.Threading.Thread.Sleep(200)

        Label1_dBuV.Text = "read data from tmp array to treeview, start ...."
        Label1_dBuV.Refresh()

        Dim faktor_f_andern As Double
        Dim temp() As String
        ' Tokens are separated by spaces or tabs. With RemoveEmptyEntries a run of several
        ' separators counts as one, so "1.0   2.0<tab>3.0" gives three tokens.
        Dim Seperator() As String = {" ", vbTab}
        Dim Plotlabel_x As String = ""

        'die CST result (clipboard)sollte mehr den 30 linien 
        If UBound(clip_XY_Data) >= 30 AndAlso InStr(clip_XY_Data(0), "CST XY Data") <> 0 Then

            ' erstes Datenzeile suchen 
            Dim start As Integer = 0
            For i As Integer = 0 To 50 Step 1

                temp = clip_XY_Data(i).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)

                If UBound(temp) >= 2 Then
                    ' And (not AndAlso) evaluates all three IsNumeric calls; a line counts only if
                    ' every one of the three tokens parses as a number.
                    If (IsNumeric(temp(0)) And IsNumeric(temp(1)) And IsNumeric(temp(2))) Then
                        start = i
                        Exit For
                    End If
                End If
            Next

            ' wenn es ist nicht gefunden
            If start = 0 Then
                MessageBox.Show("no start data line found !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Linke_Maus_Taste_blockiert = False
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Exit Sub
            End If

            'bei 'Real' Data wird abgebrochen
            For k As Integer = 0 To Math.Min(50, UBound(clip_XY_Data))
                If InStr(clip_XY_Data(k), "Plot type") Then

                    temp = clip_XY_Data(k).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)

                    If temp(2) = "Real" Then
                        Linke_Maus_Taste_blockiert = False
                        Label1_dBuV.Visible = False
                        ProgressBar1_dBuV.Visible = False
                        Exit Sub
                    End If
                End If
            Next

            ' This sets the factor to MHz. A "Frequency / MHz" header keeps the value, "Frequency
            ' / Hz" scales by 1e-6 (2500000 Hz gives 2.5), and any other header, such as CST's usual
            ' "Frequency / GHz", multiplies by 1000. Only lines up to the first data line are searched.
            faktor_f_andern = 1000

            For i As Integer = 1 To start
                If InStr(clip_XY_Data(i), "Frequency / MHz") Then
                    faktor_f_andern = 1
                End If
            Next

            For i As Integer = 1 To start
                If InStr(clip_XY_Data(i), "Frequency / Hz") Then
                    faktor_f_andern = 0.000001
                End If
            Next

            ' Plotlabel suchen 
            For i As Integer = 1 To start
                ' The last "Curvelabel" line before the data wins. With more than seven tokens,
                ' tokens 2 to 5 are joined without spaces and tokens 6 and 7 follow with spaces;
                ' otherwise only token 2 is used.
                If InStr(clip_XY_Data(i), "Curvelabel") Then

                    temp = clip_XY_Data(i).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)

                    If UBound(temp) > 6 Then
                        Plotlabel_x = "CST import " & temp(2) & temp(3) & temp(4) & temp(5) & " " & temp(6) & " " & temp(7)
                    Else
                        Plotlabel_x = "CST import " & temp(2)
                    End If

                End If
            Next

            ' Each array holds (UBound - start) entries, one for each data line the loop below
            ' fills. For example, 100 lines with start 25 give 74 entries.
            Dim Array_x(UBound(clip_XY_Data) - start - 1) As Decimal
            Dim Array_y1(UBound(clip_XY_Data) - start - 1) As Decimal
            Dim Array_y2(UBound(clip_XY_Data) - start - 1) As Decimal

            Dim phase_fehler() As Decimal = New Decimal(UBound(clip_XY_Data) - start - 1) {}
            Dim frequ_fehler() As Decimal = New Decimal(UBound(clip_XY_Data) - start - 1) {}

            Dim beschreibung_array(25) As String

            ' The bar's maximum is the last line index. Both loops below set Value to the current
            ' index i, which stays below that maximum.
            ProgressBar1_dBuV.Maximum = UBound(clip_XY_Data)
            ProgressBar1_dBuV.Value = 0

            ' This loop and the next one stop at UBound - 1, so the last element of the split, the
            ' text after the final line break, is not read.
            For i As Integer = start To UBound(clip_XY_Data) - 1

                ' DoEvents lets the form repaint the progress bar during long pastes;
                ' Linke_Maus_Taste_blockiert is still True at this point.
                My.Application.DoEvents()

                ' Decimal commas become dots before the split, so "12,5" and "12.5" give the same
                ' text. Lines before the first data line are left as they are.
                clip_XY_Data(i) = Replace(clip_XY_Data(i), ",", ".")

                ProgressBar1_dBuV.Value = i

            Next

            For i As Integer = start To UBound(clip_XY_Data) - 1

                My.Application.DoEvents()
                ProgressBar1_dBuV.Value = i

                ' temp1 is late bound (Object), so its string tokens are converted to numbers at
                ' run time. Token 0 is the frequency, and tokens 1 and 2 are the real and
                ' imaginary parts.
                Dim temp1 As Object = clip_XY_Data(i).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)
                Dim re_str As String = temp1(1)
                Dim im_str As String = temp1(2)
                ' Real and imaginary text are joined as re & "i" & im (for example "0.5i-0.5") for
                ' Modul_Komplex_Rechnen, and its result is split at "i" again: part 0 goes to y1
                ' and part 1 goes to y2.
                Dim temp_mag_phase() As String = Modul_Komplex_Rechnen.re_im_nach_Mag_dB_Phase_Complex(re_str & "i" & im_str).Split("i")

                ' Index i - start puts the first data line at 0. With the default factor of 1000,
                ' a frequency token of 2.5 becomes 2500.
                Array_x(i - start) = temp1(0) * faktor_f_andern
                ' The +120 is undone by the export methods below, since 10^(120/20) * 1e-6 = 1. A
                ' converted value of -20 is stored as 100 and exported as 10^5 * 1e-6 = 0.1, which
                ' is 10^(-20/20).
                Array_y1(i - start) = CDbl(temp_mag_phase(0)) + 120
                Array_y2(i - start) = temp_mag_phase(1)

                ' Both error arrays are filled with zeros. They go to the node alongside x, y1 and
                ' y2 and have the same length.
                phase_fehler(i - start) = 0
                frequ_fehler(i - start) = 0
            Next

            ' Fixed 26-line description block for the node. Only entry 5 depends on the clipboard:
            ' it holds the Curvelabel text, or stays empty when no Curvelabel line was found.
            ' Entry 25 is a tab-separated column header naming f[MHz], peak and phase.
            beschreibung_array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
            beschreibung_array(1) = "chksum = &HH00"
            beschreibung_array(2) = "scan settings for RE v3.0"
            beschreibung_array(3) = "09-18-2015"
            beschreibung_array(4) = "---"
            beschreibung_array(5) = Plotlabel_x
            beschreibung_array(6) = "|||||0|0|res|res|res|"
            beschreibung_array(7) = "|||||0|0|res|res|res|"
            beschreibung_array(8) = "|||||0|0|res|res|res|"
            beschreibung_array(9) = "|||||0|0|res|res|res|"
            beschreibung_array(10) = "|||||0|0|res|res|res|"
            beschreibung_array(11) = "|||||0|0|res|res|res|"
            beschreibung_array(12) = "|||||0|0|res|res|res|"
            beschreibung_array(13) = "|||||0|0|res|res|res|"
            beschreibung_array(14) = "results for CST"
            beschreibung_array(15) = "time signal : ---"
            beschreibung_array(16) = "---"
            beschreibung_array(17) = "0&H000"
            beschreibung_array(18) = "1&H000"
            beschreibung_array(19) = "2&H000"
            beschreibung_array(20) = "3&H000"
            beschreibung_array(21) = "4&H000"
            beschreibung_array(22) = "5&H000"
            beschreibung_array(23) = "6&H000"
            beschreibung_array(24) = "7&H000"
            beschreibung_array(25) = "f[MHz]" + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + "peak" + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + _
                                     ControlChars.Tab + ControlChars.Tab + "phase" + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab _
                                   + ControlChars.Tab + "----"

            Label1_dBuV.Text = "read data from tmp array to treeview, end !"
            Label1_dBuV.Refresh()
            System.Threading.Thread.Sleep(200)

            Label1_dBuV.Text = "create new data node , start ... "
            Dim scan_parameter_Frequenz As Decimal
            Dim scan_parameter_Antenna_Polarisation As Decimal
            Dim scan_parameter_Antenna_Distance As Decimal
            Dim scan_parameter_Antenna_Rotation As Decimal

            ' These eight Decimal values are the same constants for every import and go straight
            ' to erzeuge_einen_Knoten_Ergebnis_dBuV; nothing in this method reads them.
            scan_parameter_Frequenz = 1000000000000000D
            scan_parameter_Antenna_Polarisation = 0.000000000000001D
            scan_parameter_Antenna_Distance = 1000000000000000D
            scan_parameter_Antenna_Rotation = 0.000000000000001D

            Dim scan_parameter_Disp_Line_1 As Decimal
            Dim scan_parameter_Disp_Line_2 As Decimal
            Dim scan_parameter_Disp_Line_3 As Decimal
            Dim scan_parameter_Disp_Line_4 As Decimal

            scan_parameter_Disp_Line_1 = 1000000000000000D
            scan_parameter_Disp_Line_2 = 0.000000000000001D
            scan_parameter_Disp_Line_3 = 1000000000000000D
            scan_parameter_Disp_Line_4 = 0.000000000000001D

            Dim phase_avg As String

            ' Passed as "phase", not "avg". The export methods below write y2 as phase unless the
            ' node's y2_data_Node_AVG_Phase equals "avg".
            phase_avg = "phase"

            ' The argument order interleaves arrays and scalars: x, y1, two scalars, y2, two
            ' scalars, phase_fehler, two display-line values, frequ_fehler, two more values, the
            ' description block and phase_avg. Keep that order if the signature changes.
            erzeuge_einen_Knoten_Ergebnis_dBuV("CST import", "CST import", "Settings noch hinzufügen", Array_x, Array_y1, _
                                            scan_parameter_Frequenz, scan_parameter_Antenna_Polarisation, Array_y2, _
                                            scan_parameter_Antenna_Distance, scan_parameter_Antenna_Rotation, phase_fehler, _
                                            scan_parameter_Disp_Line_1, scan_parameter_Disp_Line_2, frequ_fehler, _
                                            scan_parameter_Disp_Line_3, scan_parameter_Disp_Line_4, beschreibung_array, phase_avg)

            Label1_dBuV.Text = "create new data node , end"
            Label1_dBuV.Refresh()
            System.Threading.Thread.Sleep(200)
            ProgressBar1_dBuV.Value = 0

            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

            ' Nodes(3) is the fourth root node of TreeView_dBuV, and the redraw into
            ' PictureBox_dBuV_Ergebnisse runs with that node selected.
            TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes(3)
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

            Linke_Maus_Taste_blockiert = False

        End If

        ' Common end for the success path and for clipboard text that fails the header check. The
        ' flag and visibility are reset again here, which only repeats what the success path
        ' already did.
        Linke_Maus_Taste_blockiert = False
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub


    ''' <summary>
    ''' Same import steps as the handler above, except that y1 receives the first converted value
    ''' unchanged, with no 120 added; the guards, frequency scaling and node creation match.
    ''' </summary>
    Private Sub CSTData_dBuV_FromClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Linke_Maus_Taste_blockiert = True

        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True

        Label1_dBuV.Text = "copy data from clipboard to tmp array, please wait...."

        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = 1000
        ProgressBar1_dBuV.Value = 0

        Me.Cursor = Cursors.WaitCursor

        Dim clip_XY_Data() As String
        clip_XY_Data = Clipboard.GetText().Split(Environment.NewLine)

        Me.Cursor = Cursors.Default

        Label1_dBuV.Text = "copy data from clipboard to tmp array, end !!"

        Label1_dBuV.Refresh()
        System.Threading.Thread.Sleep(200)

        Label1_dBuV.Text = "read data from tmp array to treeview, start ...."
        Label1_dBuV.Refresh()

        Dim faktor_f_andern As Double
        Dim temp() As String
        Dim Seperator() As String = {" ", vbTab}
        Dim Plotlabel_x As String = ""

        'die CST result (clipboard)sollte mehr den 30 linien 
        If UBound(clip_XY_Data) >= 30 AndAlso InStr(clip_XY_Data(0), "CST XY Data") <> 0 Then

            ' erstes Datenzeile suchen 
            Dim start As Integer = 0
            For i As Integer = 0 To 50 Step 1

                temp = clip_XY_Data(i).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)

                If UBound(temp) >= 2 Then
                    If (IsNumeric(temp(0)) And IsNumeric(temp(1)) And IsNumeric(temp(2))) Then
                        start = i
                        Exit For
                    End If
                End If
            Next

            ' wenn es ist nicht gefunden
            If start = 0 Then
                MessageBox.Show("no start data line found !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Linke_Maus_Taste_blockiert = False
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Exit Sub
            End If

            'bei 'Real' Data wird abgebrochen
            For k As Integer = 0 To Math.Min(50, UBound(clip_XY_Data))
                If InStr(clip_XY_Data(k), "Plot type") Then

                    temp = clip_XY_Data(k).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)

                    ' A "Real" plot type aborts here too, with no message.
                    If temp(2) = "Real" Then
                        Linke_Maus_Taste_blockiert = False
                        Label1_dBuV.Visible = False
                        ProgressBar1_dBuV.Visible = False
                        Exit Sub
                    End If
                End If
            Next

            faktor_f_andern = 1000

            For i As Integer = 1 To start
                If InStr(clip_XY_Data(i), "Frequency / MHz") Then
                    faktor_f_andern = 1
                End If
            Next

            For i As Integer = 1 To start
                If InStr(clip_XY_Data(i), "Frequency / Hz") Then
                    faktor_f_andern = 0.000001
                End If
            Next

            ' Plotlabel suchen 
            For i As Integer = 1 To start
                If InStr(clip_XY_Data(i), "Curvelabel") Then

                    temp = clip_XY_Data(i).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)

                    If UBound(temp) > 6 Then
                        Plotlabel_x = "CST import " & temp(2) & temp(3) & temp(4) & temp(5) & " " & temp(6) & " " & temp(7)
                    Else
                        Plotlabel_x = "CST import " & temp(2)
                    End If

                End If
            Next

            ' One array entry for each line from start to UBound - 1.
            Dim Array_x(UBound(clip_XY_Data) - start - 1) As Decimal
            Dim Array_y1(UBound(clip_XY_Data) - start - 1) As Decimal
            Dim Array_y2(UBound(clip_XY_Data) - start - 1) As Decimal

            Dim phase_fehler() As Decimal = New Decimal(UBound(clip_XY_Data) - start - 1) {}
            Dim frequ_fehler() As Decimal = New Decimal(UBound(clip_XY_Data) - start - 1) {}

            Dim beschreibung_array(25) As String

            ProgressBar1_dBuV.Maximum = UBound(clip_XY_Data)
            ProgressBar1_dBuV.Value = 0

            For i As Integer = start To UBound(clip_XY_Data) - 1

                My.Application.DoEvents()

                ' Commas become dots only from line start onward, as in the first handler.
                clip_XY_Data(i) = Replace(clip_XY_Data(i), ",", ".")

                ProgressBar1_dBuV.Value = i

            Next

            For i As Integer = start To UBound(clip_XY_Data) - 1

                My.Application.DoEvents()
                ProgressBar1_dBuV.Value = i

                Dim temp1 As Object = clip_XY_Data(i).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)
                Dim re_str As String = temp1(1)
                Dim im_str As String = temp1(2)
                Dim temp_mag_phase() As String = Modul_Komplex_Rechnen.re_im_nach_Mag_dB_Phase_Complex(re_str & "i" & im_str).Split("i")

                Array_x(i - start) = temp1(0) * faktor_f_andern
                ' Unlike the first handler, y1 stores the converted value as is. Exporting this
                ' node therefore gives 10^(y1/20) * 1e-6, a value 1e6 times smaller than for the
                ' same clipboard data imported with the first handler.
                Array_y1(i - start) = temp_mag_phase(0)
                Array_y2(i - start) = temp_mag_phase(1)

                phase_fehler(i - start) = 0
                frequ_fehler(i - start) = 0
            Next

            ' The description block is identical to the first handler's.
            beschreibung_array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
            beschreibung_array(1) = "chksum = &HH00"
            beschreibung_array(2) = "scan settings for RE v3.0"
            beschreibung_array(3) = "09-18-2015"
            beschreibung_array(4) = "---"
            beschreibung_array(5) = Plotlabel_x
            beschreibung_array(6) = "|||||0|0|res|res|res|"
            beschreibung_array(7) = "|||||0|0|res|res|res|"
            beschreibung_array(8) = "|||||0|0|res|res|res|"
            beschreibung_array(9) = "|||||0|0|res|res|res|"
            beschreibung_array(10) = "|||||0|0|res|res|res|"
            beschreibung_array(11) = "|||||0|0|res|res|res|"
            beschreibung_array(12) = "|||||0|0|res|res|res|"
            beschreibung_array(13) = "|||||0|0|res|res|res|"
            beschreibung_array(14) = "results for CST"
            beschreibung_array(15) = "time signal : ---"
            beschreibung_array(16) = "---"
            beschreibung_array(17) = "0&H000"
            beschreibung_array(18) = "1&H000"
            beschreibung_array(19) = "2&H000"
            beschreibung_array(20) = "3&H000"
            beschreibung_array(21) = "4&H000"
            beschreibung_array(22) = "5&H000"
            beschreibung_array(23) = "6&H000"
            beschreibung_array(24) = "7&H000"
            beschreibung_array(25) = "f[MHz]" + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + "peak" + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + _
                                     ControlChars.Tab + ControlChars.Tab + "phase" + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab + ControlChars.Tab _
                                   + ControlChars.Tab + "----"


            Label1_dBuV.Text = "read data from tmp array to treeview, end !"
            Label1_dBuV.Refresh()
            System.Threading.Thread.Sleep(200)

            Label1_dBuV.Text = "create new data node , start ... "
            Dim scan_parameter_Frequenz As Decimal
            Dim scan_parameter_Antenna_Polarisation As Decimal
            Dim scan_parameter_Antenna_Distance As Decimal
            Dim scan_parameter_Antenna_Rotation As Decimal

            scan_parameter_Frequenz = 1000000000000000D
            scan_parameter_Antenna_Polarisation = 0.000000000000001D
            scan_parameter_Antenna_Distance = 1000000000000000D
            scan_parameter_Antenna_Rotation = 0.000000000000001D

            Dim scan_parameter_Disp_Line_1 As Decimal
            Dim scan_parameter_Disp_Line_2 As Decimal
            Dim scan_parameter_Disp_Line_3 As Decimal
            Dim scan_parameter_Disp_Line_4 As Decimal

            scan_parameter_Disp_Line_1 = 1000000000000000D
            scan_parameter_Disp_Line_2 = 0.000000000000001D
            scan_parameter_Disp_Line_3 = 1000000000000000D
            scan_parameter_Disp_Line_4 = 0.000000000000001D

            Dim phase_avg As String

            phase_avg = "phase"

            ' Creates the node with the same argument layout as the first handler.
            erzeuge_einen_Knoten_Ergebnis_dBuV("CST import", "CST import", "Settings noch hinzufügen", Array_x, Array_y1, _
                                            scan_parameter_Frequenz, scan_parameter_Antenna_Polarisation, Array_y2, _
                                            scan_parameter_Antenna_Distance, scan_parameter_Antenna_Rotation, phase_fehler, _
                                            scan_parameter_Disp_Line_1, scan_parameter_Disp_Line_2, frequ_fehler, _
                                            scan_parameter_Disp_Line_3, scan_parameter_Disp_Line_4, beschreibung_array, phase_avg)

            Label1_dBuV.Text = "create new data node , end"
            Label1_dBuV.Refresh()
            System.Threading.Thread.Sleep(200)
            ProgressBar1_dBuV.Value = 0

            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

            ' Selects root node 3 and redraws, as the first handler does.
            TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes(3)
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)


            Linke_Maus_Taste_blockiert = False

        End If

        ' Clears the flag both after a successful import and for text that fails the header check.
        Linke_Maus_Taste_blockiert = False

    End Sub

#End Region

    ''' <summary>
    ''' Freq_RE_IM_file_erstellen(path,filename,signal)
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="filename"></param>
    ''' <param name="SignalFrequenz_Array"></param>
    ''' <remarks></remarks>
    Public Sub Freq_RE_IM_file_erstellen(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)

        'path muss immer mit Backslash bekendet werden 

        Dim datei_bezeichnung As String
        ' The name is built by plain concatenation, so path needs its trailing separator: "out\"
        ' with "run1" gives "out\run1.csv".
        datei_bezeichnung = path & filename & ".csv"

        Dim FStr_f As FileStream   'Filestream-Variable deklarieren
        Dim Writer_f As StreamWriter   'Filewriter-variable deklarieren
        ' FileMode.Create replaces an existing file of that name, and FileShare.Read lets other
        ' programs read the file while it is being written.
        FStr_f = New FileStream(datei_bezeichnung, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Writer_f = New StreamWriter(FStr_f)  'Datei zum Schreiben öffnen

        'erstzeile schreiben 
        Writer_f.WriteLine("#    Hz  RE   IM")

        Dim frequenz_letzte_zeile As Integer
        Dim teilnehmer As Integer

        ' Frequenz array in csv file schreiben 
        frequenz_letzte_zeile = UBound(SignalFrequenz_Array.x_data_Node)

        Dim text_zeile_abziehen As Integer = 0
        ' If the last x entry is not numeric, it is treated as a trailing text row and left out by
        ' lowering the loop end by one. x_data_Node must hold at least one entry for this index to
        ' exist.
        If IsNumeric(SignalFrequenz_Array.x_data_Node(frequenz_letzte_zeile)) Then
            text_zeile_abziehen = 0
        Else
            text_zeile_abziehen = 1
        End If

        Dim temp_B As Double 'als lin 
        Dim temp_phase As Double

        Dim re_Wert As Double
        Dim im_Wert As Double

        ' When y2_data_Node_AVG_Phase equals "avg", y2 is ignored and a phase of 0 is used for
        ' every point; any other value uses y2 as the phase.
        If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then

            For teilnehmer = 0 To UBound(SignalFrequenz_Array.x_data_Node) - text_zeile_abziehen
                ' y1 becomes a linear magnitude as 10^(y1/20) * 1e-6, so y1 = 120 gives 1 and y1 =
                ' 60 gives 0.001.
                temp_B = 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(teilnehmer)) / 20)
                temp_B = temp_B * 0.000001

                temp_phase = 0

                ' Magnitude and phase are passed as one mag & "i" & phase string, the same joined
                ' form the import uses. The real and imaginary parts come back from two separate
                ' calls.
                re_Wert = Modul_Komplex_Rechnen.Mag_lin_Phase_in_re_complex(temp_B & "i" & temp_phase)
                im_Wert = Modul_Komplex_Rechnen.Mag_lin_Phase_in_im_complex(temp_B & "i" & temp_phase)

                ' x is multiplied by 1e6 for the Hz column, so 2500 becomes 2500000000. Each row
                ' is frequency, real part and imaginary part joined by commas.
                Writer_f.WriteLine(SignalFrequenz_Array.x_data_Node(teilnehmer) * 1000000.0 & "," & re_Wert & "," & im_Wert)
            Next
        Else
            For teilnehmer = 0 To UBound(SignalFrequenz_Array.x_data_Node) - text_zeile_abziehen

                temp_B = 10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(teilnehmer)) / 20)
                temp_B = temp_B * 0.000001


                ' y2 is indexed like x, so it must cover the whole written x range.
                temp_phase = SignalFrequenz_Array.y2_data_Node(teilnehmer)

                re_Wert = Modul_Komplex_Rechnen.Mag_lin_Phase_in_re_complex(temp_B & "i" & temp_phase)
                im_Wert = Modul_Komplex_Rechnen.Mag_lin_Phase_in_im_complex(temp_B & "i" & temp_phase)

                Writer_f.WriteLine(SignalFrequenz_Array.x_data_Node(teilnehmer) * 1000000.0 & "," & re_Wert & "," & im_Wert)

            Next

        End If

        ' Closing the writer flushes its buffered rows to the file and closes the file stream
        ' beneath it; the later Close and Dispose calls find that stream already closed.
        Writer_f.Close()
        FStr_f.Close()
        Writer_f.Dispose()  'Speicher den der IO-Writer-Funktion zugeteilt war wieder freigeben
        FStr_f.Dispose() 'Speicher den der IO-Writer-Funktion zugeteilt war wieder freigeben

    End Sub

    ''' <summary>
    ''' Freq_MAG_Phase_file_erstellen(path,filename,signal)
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="filename"></param>
    ''' <param name="SignalFrequenz_Array"></param>
    ''' <remarks></remarks>
    Public Sub Freq_MAG_Phase_file_erstellen(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)

        'path muss immer mit Backslash bekendet werden 

        Dim datei_bezeichnung As String
        datei_bezeichnung = path & filename & ".csv"

        Dim FStr_f As FileStream   'Filestream-Variable deklarieren
        Dim Writer_f As StreamWriter   'Filewriter-variable deklarieren
        ' Same file naming and overwrite behaviour as Freq_RE_IM_file_erstellen.
        FStr_f = New FileStream(datei_bezeichnung, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Writer_f = New StreamWriter(FStr_f)  'Datei zum Schreiben öffnen

        'erstzeile schreiben 
        Writer_f.WriteLine("#    Hz  Mag Phase")

        Dim frequenz_letzte_zeile As Integer
        Dim teilnehmer As Integer

        ' Frequenz array in csv file schreiben 
        frequenz_letzte_zeile = UBound(SignalFrequenz_Array.x_data_Node)

        Dim text_zeile_abziehen As Integer = 0
        ' A trailing non-numeric x entry is skipped here, as in the RE/IM export.
        If IsNumeric(SignalFrequenz_Array.x_data_Node(frequenz_letzte_zeile)) Then
            text_zeile_abziehen = 0
        Else
            text_zeile_abziehen = 1
        End If

        ' For "avg" nodes the phase column is the literal "0"; otherwise y2 is written as stored,
        ' with no conversion.
        If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
            For teilnehmer = 0 To UBound(SignalFrequenz_Array.x_data_Node) - text_zeile_abziehen

                ' Each row holds the frequency in Hz, the linear magnitude and the phase. An x of
                ' 30 with a y1 of 80 gives 30000000, 0.01 and 0.
                Writer_f.WriteLine(SignalFrequenz_Array.x_data_Node(teilnehmer) * 1000000.0 & "," & (10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(teilnehmer)) / 20)) * 0.000001 & "," & "0")
            Next
        Else
            For teilnehmer = 0 To UBound(SignalFrequenz_Array.x_data_Node) - text_zeile_abziehen

                Writer_f.WriteLine(SignalFrequenz_Array.x_data_Node(teilnehmer) * 1000000.0 & "," & (10 ^ (CDbl(SignalFrequenz_Array.y1_data_Node(teilnehmer)) / 20)) * 0.000001 & "," & SignalFrequenz_Array.y2_data_Node(teilnehmer))

            Next

        End If

        ' Closing the writer first flushes the last rows before the stream is released.
        Writer_f.Close()
        FStr_f.Close()
        Writer_f.Dispose()  'Speicher den der IO-Writer-Funktion zugeteilt war wieder freigeben
        FStr_f.Dispose() 'Speicher den der IO-Writer-Funktion zugeteilt war wieder freigeben

    End Sub

End Class
